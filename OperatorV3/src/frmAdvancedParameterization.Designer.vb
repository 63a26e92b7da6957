<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedParameterization
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cbNewConfig = New System.Windows.Forms.ComboBox()
        Me.lblNewMode = New System.Windows.Forms.Label()
        Me.lblActualConfiguration = New System.Windows.Forms.Label()
        Me.lblActualStartupBriding = New System.Windows.Forms.Label()
        Me.lblNewStartupBriding = New System.Windows.Forms.Label()
        Me.cbNewStartupBriding = New System.Windows.Forms.ComboBox()
        Me.gbOutputConfiguration = New System.Windows.Forms.GroupBox()
        Me.txtActualConfiguration = New System.Windows.Forms.TextBox()
        Me.txtNew13 = New System.Windows.Forms.TextBox()
        Me.txtNew15 = New System.Windows.Forms.TextBox()
        Me.txtActual15 = New System.Windows.Forms.TextBox()
        Me.txtActual13 = New System.Windows.Forms.TextBox()
        Me.txtActual14 = New System.Windows.Forms.TextBox()
        Me.txtNew14 = New System.Windows.Forms.TextBox()
        Me.txtNew12 = New System.Windows.Forms.TextBox()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.txtActual12 = New System.Windows.Forms.TextBox()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lblX3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtActualStartupBriding = New System.Windows.Forms.TextBox()
        Me.GroupBoxAnaCorr = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonAINGain = New System.Windows.Forms.Button()
        Me.ButtonAINOffset = New System.Windows.Forms.Button()
        Me.TextBoxAINGain = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxAINOffset = New System.Windows.Forms.TextBox()
        Me.GroupBoxWegSoll = New System.Windows.Forms.GroupBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtWegSollOProz = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtWegSollOmA = New System.Windows.Forms.TextBox()
        Me.txtWegSollOBit = New System.Windows.Forms.TextBox()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbOutputConfiguration.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxAnaCorr.SuspendLayout()
        Me.GroupBoxWegSoll.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(662, 182)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(191, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Image = My.Resources.Resources.ok_small
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Tag = "CMDOK"
        Me.OK_Button.Text = "OK"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OK_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Image = My.Resources.Resources.cancel_small
        Me.Cancel_Button.Location = New System.Drawing.Point(98, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Tag = "CMDCANCEL"
        Me.Cancel_Button.Text = "Abbrechen"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cancel_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cbNewConfig
        '
        Me.cbNewConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewConfig.FormattingEnabled = True
        Me.cbNewConfig.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.cbNewConfig.Location = New System.Drawing.Point(172, 60)
        Me.cbNewConfig.Name = "cbNewConfig"
        Me.cbNewConfig.Size = New System.Drawing.Size(46, 21)
        Me.cbNewConfig.TabIndex = 1
        '
        'lblNewMode
        '
        Me.lblNewMode.AutoSize = True
        Me.lblNewMode.Location = New System.Drawing.Point(5, 63)
        Me.lblNewMode.Name = "lblNewMode"
        Me.lblNewMode.Size = New System.Drawing.Size(101, 13)
        Me.lblNewMode.TabIndex = 2
        Me.lblNewMode.Tag = "NEWCONFIG"
        Me.lblNewMode.Text = "Neue Konfiguration:"
        '
        'lblActualConfiguration
        '
        Me.lblActualConfiguration.AutoSize = True
        Me.lblActualConfiguration.Location = New System.Drawing.Point(5, 33)
        Me.lblActualConfiguration.Name = "lblActualConfiguration"
        Me.lblActualConfiguration.Size = New System.Drawing.Size(113, 13)
        Me.lblActualConfiguration.TabIndex = 3
        Me.lblActualConfiguration.Tag = "ACTUALCONFIG"
        Me.lblActualConfiguration.Text = "Aktuelle Konfiguration:"
        '
        'lblActualStartupBriding
        '
        Me.lblActualStartupBriding.AutoSize = True
        Me.lblActualStartupBriding.Location = New System.Drawing.Point(6, 25)
        Me.lblActualStartupBriding.Name = "lblActualStartupBriding"
        Me.lblActualStartupBriding.Size = New System.Drawing.Size(113, 13)
        Me.lblActualStartupBriding.TabIndex = 7
        Me.lblActualStartupBriding.Tag = "ACTUALCONFIG"
        Me.lblActualStartupBriding.Text = "Aktuelle Konfiguration:"
        '
        'lblNewStartupBriding
        '
        Me.lblNewStartupBriding.AutoSize = True
        Me.lblNewStartupBriding.Location = New System.Drawing.Point(6, 52)
        Me.lblNewStartupBriding.Name = "lblNewStartupBriding"
        Me.lblNewStartupBriding.Size = New System.Drawing.Size(101, 13)
        Me.lblNewStartupBriding.TabIndex = 6
        Me.lblNewStartupBriding.Tag = "NEWCONFIG"
        Me.lblNewStartupBriding.Text = "Neue Konfiguration:"
        '
        'cbNewStartupBriding
        '
        Me.cbNewStartupBriding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewStartupBriding.FormattingEnabled = True
        Me.cbNewStartupBriding.Items.AddRange(New Object() {"Default (3s)", "1s", "2s", "3s", "4s", "5s"})
        Me.cbNewStartupBriding.Location = New System.Drawing.Point(172, 49)
        Me.cbNewStartupBriding.Name = "cbNewStartupBriding"
        Me.cbNewStartupBriding.Size = New System.Drawing.Size(195, 21)
        Me.cbNewStartupBriding.TabIndex = 5
        '
        'gbOutputConfiguration
        '
        Me.gbOutputConfiguration.Controls.Add(Me.txtActualConfiguration)
        Me.gbOutputConfiguration.Controls.Add(Me.txtNew13)
        Me.gbOutputConfiguration.Controls.Add(Me.txtNew15)
        Me.gbOutputConfiguration.Controls.Add(Me.txtActual15)
        Me.gbOutputConfiguration.Controls.Add(Me.txtActual13)
        Me.gbOutputConfiguration.Controls.Add(Me.txtActual14)
        Me.gbOutputConfiguration.Controls.Add(Me.txtNew14)
        Me.gbOutputConfiguration.Controls.Add(Me.txtNew12)
        Me.gbOutputConfiguration.Controls.Add(Me.lbl15)
        Me.gbOutputConfiguration.Controls.Add(Me.lbl12)
        Me.gbOutputConfiguration.Controls.Add(Me.lbl14)
        Me.gbOutputConfiguration.Controls.Add(Me.txtActual12)
        Me.gbOutputConfiguration.Controls.Add(Me.lbl13)
        Me.gbOutputConfiguration.Controls.Add(Me.lblX3)
        Me.gbOutputConfiguration.Controls.Add(Me.lblActualConfiguration)
        Me.gbOutputConfiguration.Controls.Add(Me.cbNewConfig)
        Me.gbOutputConfiguration.Controls.Add(Me.lblNewMode)
        Me.gbOutputConfiguration.Location = New System.Drawing.Point(12, 12)
        Me.gbOutputConfiguration.Name = "gbOutputConfiguration"
        Me.gbOutputConfiguration.Size = New System.Drawing.Size(838, 89)
        Me.gbOutputConfiguration.TabIndex = 17
        Me.gbOutputConfiguration.TabStop = False
        Me.gbOutputConfiguration.Tag = "OUTPUTCONFIG"
        Me.gbOutputConfiguration.Text = "Konfiguration der Meldeausgänge"
        '
        'txtActualConfiguration
        '
        Me.txtActualConfiguration.Location = New System.Drawing.Point(173, 33)
        Me.txtActualConfiguration.Name = "txtActualConfiguration"
        Me.txtActualConfiguration.ReadOnly = True
        Me.txtActualConfiguration.Size = New System.Drawing.Size(45, 20)
        Me.txtActualConfiguration.TabIndex = 30
        '
        'txtNew13
        '
        Me.txtNew13.Location = New System.Drawing.Point(373, 60)
        Me.txtNew13.Name = "txtNew13"
        Me.txtNew13.ReadOnly = True
        Me.txtNew13.Size = New System.Drawing.Size(140, 20)
        Me.txtNew13.TabIndex = 29
        '
        'txtNew15
        '
        Me.txtNew15.Location = New System.Drawing.Point(668, 60)
        Me.txtNew15.Name = "txtNew15"
        Me.txtNew15.ReadOnly = True
        Me.txtNew15.Size = New System.Drawing.Size(140, 20)
        Me.txtNew15.TabIndex = 25
        '
        'txtActual15
        '
        Me.txtActual15.Location = New System.Drawing.Point(668, 33)
        Me.txtActual15.Name = "txtActual15"
        Me.txtActual15.ReadOnly = True
        Me.txtActual15.Size = New System.Drawing.Size(140, 20)
        Me.txtActual15.TabIndex = 24
        '
        'txtActual13
        '
        Me.txtActual13.Location = New System.Drawing.Point(373, 33)
        Me.txtActual13.Name = "txtActual13"
        Me.txtActual13.ReadOnly = True
        Me.txtActual13.Size = New System.Drawing.Size(140, 20)
        Me.txtActual13.TabIndex = 28
        '
        'txtActual14
        '
        Me.txtActual14.Location = New System.Drawing.Point(519, 33)
        Me.txtActual14.Name = "txtActual14"
        Me.txtActual14.ReadOnly = True
        Me.txtActual14.Size = New System.Drawing.Size(140, 20)
        Me.txtActual14.TabIndex = 23
        '
        'txtNew14
        '
        Me.txtNew14.Location = New System.Drawing.Point(519, 60)
        Me.txtNew14.Name = "txtNew14"
        Me.txtNew14.ReadOnly = True
        Me.txtNew14.Size = New System.Drawing.Size(140, 20)
        Me.txtNew14.TabIndex = 22
        '
        'txtNew12
        '
        Me.txtNew12.Location = New System.Drawing.Point(224, 60)
        Me.txtNew12.Name = "txtNew12"
        Me.txtNew12.ReadOnly = True
        Me.txtNew12.Size = New System.Drawing.Size(140, 20)
        Me.txtNew12.TabIndex = 27
        '
        'lbl15
        '
        Me.lbl15.Location = New System.Drawing.Point(665, 14)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(143, 13)
        Me.lbl15.TabIndex = 19
        Me.lbl15.Text = "15"
        Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl12
        '
        Me.lbl12.Location = New System.Drawing.Point(221, 14)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(143, 13)
        Me.lbl12.TabIndex = 20
        Me.lbl12.Text = "12"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl14
        '
        Me.lbl14.Location = New System.Drawing.Point(516, 14)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(143, 13)
        Me.lbl14.TabIndex = 18
        Me.lbl14.Text = "14"
        Me.lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtActual12
        '
        Me.txtActual12.Location = New System.Drawing.Point(224, 33)
        Me.txtActual12.Name = "txtActual12"
        Me.txtActual12.ReadOnly = True
        Me.txtActual12.Size = New System.Drawing.Size(140, 20)
        Me.txtActual12.TabIndex = 26
        '
        'lbl13
        '
        Me.lbl13.Location = New System.Drawing.Point(370, 14)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(143, 13)
        Me.lbl13.TabIndex = 21
        Me.lbl13.Text = "13"
        Me.lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblX3
        '
        Me.lblX3.Location = New System.Drawing.Point(172, 14)
        Me.lblX3.Name = "lblX3"
        Me.lblX3.Size = New System.Drawing.Size(46, 13)
        Me.lblX3.TabIndex = 17
        Me.lblX3.Text = "X3"
        Me.lblX3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtActualStartupBriding)
        Me.GroupBox1.Controls.Add(Me.lblActualStartupBriding)
        Me.GroupBox1.Controls.Add(Me.cbNewStartupBriding)
        Me.GroupBox1.Controls.Add(Me.lblNewStartupBriding)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 107)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 104)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "STARTUPCONFIG"
        Me.GroupBox1.Text = "Konfiguration der Anfahrüberbrückung"
        '
        'txtActualStartupBriding
        '
        Me.txtActualStartupBriding.Location = New System.Drawing.Point(172, 22)
        Me.txtActualStartupBriding.Name = "txtActualStartupBriding"
        Me.txtActualStartupBriding.ReadOnly = True
        Me.txtActualStartupBriding.Size = New System.Drawing.Size(195, 20)
        Me.txtActualStartupBriding.TabIndex = 31
        '
        'GroupBoxAnaCorr
        '
        Me.GroupBoxAnaCorr.Controls.Add(Me.Label3)
        Me.GroupBoxAnaCorr.Controls.Add(Me.Label2)
        Me.GroupBoxAnaCorr.Controls.Add(Me.TextBoxAINOffset)
        Me.GroupBoxAnaCorr.Controls.Add(Me.Label1)
        Me.GroupBoxAnaCorr.Controls.Add(Me.ButtonAINGain)
        Me.GroupBoxAnaCorr.Controls.Add(Me.ButtonAINOffset)
        Me.GroupBoxAnaCorr.Controls.Add(Me.TextBoxAINGain)
        Me.GroupBoxAnaCorr.Location = New System.Drawing.Point(398, 107)
        Me.GroupBoxAnaCorr.Name = "GroupBoxAnaCorr"
        Me.GroupBoxAnaCorr.Size = New System.Drawing.Size(149, 101)
        Me.GroupBoxAnaCorr.TabIndex = 19
        Me.GroupBoxAnaCorr.TabStop = False
        Me.GroupBoxAnaCorr.Tag = "AINCORR"
        Me.GroupBoxAnaCorr.Text = "Korrektur Analogeingang"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Tag = "AINCORRGAIN"
        Me.Label1.Text = "Gain:"
        '
        'ButtonAINGain
        '
        Me.ButtonAINGain.Location = New System.Drawing.Point(102, 70)
        Me.ButtonAINGain.Name = "ButtonAINGain"
        Me.ButtonAINGain.Size = New System.Drawing.Size(31, 19)
        Me.ButtonAINGain.TabIndex = 34
        Me.ButtonAINGain.Text = "..."
        Me.ButtonAINGain.UseVisualStyleBackColor = True
        '
        'ButtonAINOffset
        '
        Me.ButtonAINOffset.Location = New System.Drawing.Point(102, 43)
        Me.ButtonAINOffset.Name = "ButtonAINOffset"
        Me.ButtonAINOffset.Size = New System.Drawing.Size(31, 19)
        Me.ButtonAINOffset.TabIndex = 33
        Me.ButtonAINOffset.Text = "..."
        Me.ButtonAINOffset.UseVisualStyleBackColor = True
        '
        'TextBoxAINGain
        '
        Me.TextBoxAINGain.Location = New System.Drawing.Point(62, 70)
        Me.TextBoxAINGain.Name = "TextBoxAINGain"
        Me.TextBoxAINGain.ReadOnly = True
        Me.TextBoxAINGain.Size = New System.Drawing.Size(34, 20)
        Me.TextBoxAINGain.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Tag = "AINCORROFFSET"
        Me.Label2.Text = "Offset:"
        '
        'TextBoxAINOffset
        '
        Me.TextBoxAINOffset.Location = New System.Drawing.Point(62, 43)
        Me.TextBoxAINOffset.Name = "TextBoxAINOffset"
        Me.TextBoxAINOffset.ReadOnly = True
        Me.TextBoxAINOffset.Size = New System.Drawing.Size(34, 20)
        Me.TextBoxAINOffset.TabIndex = 36
        '
        'GroupBoxWegSoll
        '
        Me.GroupBoxWegSoll.Controls.Add(Me.Label86)
        Me.GroupBoxWegSoll.Controls.Add(Me.txtWegSollOProz)
        Me.GroupBoxWegSoll.Controls.Add(Me.Label81)
        Me.GroupBoxWegSoll.Controls.Add(Me.Label82)
        Me.GroupBoxWegSoll.Controls.Add(Me.txtWegSollOmA)
        Me.GroupBoxWegSoll.Controls.Add(Me.txtWegSollOBit)
        Me.GroupBoxWegSoll.Location = New System.Drawing.Point(553, 107)
        Me.GroupBoxWegSoll.Name = "GroupBoxWegSoll"
        Me.GroupBoxWegSoll.Size = New System.Drawing.Size(106, 101)
        Me.GroupBoxWegSoll.TabIndex = 22
        Me.GroupBoxWegSoll.TabStop = False
        Me.GroupBoxWegSoll.Tag = "DIAG_SETPOINT"
        Me.GroupBoxWegSoll.Text = "Weg Soll"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(76, 74)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(15, 13)
        Me.Label86.TabIndex = 8
        Me.Label86.Text = "%"
        '
        'txtWegSollOProz
        '
        Me.txtWegSollOProz.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollOProz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollOProz.Location = New System.Drawing.Point(6, 70)
        Me.txtWegSollOProz.Name = "txtWegSollOProz"
        Me.txtWegSollOProz.ReadOnly = True
        Me.txtWegSollOProz.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollOProz.TabIndex = 7
        Me.txtWegSollOProz.Tag = "$DIAG_SETPOINT_PERCENT_TOOLTIP"
        Me.txtWegSollOProz.Text = "0"
        Me.txtWegSollOProz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(76, 49)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(22, 13)
        Me.Label81.TabIndex = 4
        Me.Label81.Text = "mA"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(76, 22)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(18, 13)
        Me.Label82.TabIndex = 3
        Me.Label82.Text = "bit"
        '
        'txtWegSollOmA
        '
        Me.txtWegSollOmA.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollOmA.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollOmA.Location = New System.Drawing.Point(6, 45)
        Me.txtWegSollOmA.Name = "txtWegSollOmA"
        Me.txtWegSollOmA.ReadOnly = True
        Me.txtWegSollOmA.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollOmA.TabIndex = 2
        Me.txtWegSollOmA.Tag = "$DIAG_SETPOINT_MA_TOOLTIP"
        Me.txtWegSollOmA.Text = "0"
        Me.txtWegSollOmA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWegSollOBit
        '
        Me.txtWegSollOBit.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollOBit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollOBit.Location = New System.Drawing.Point(6, 19)
        Me.txtWegSollOBit.Name = "txtWegSollOBit"
        Me.txtWegSollOBit.ReadOnly = True
        Me.txtWegSollOBit.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollOBit.TabIndex = 1
        Me.txtWegSollOBit.Tag = "$DIAG_SETPOINT_BIT_TOOLTIP"
        Me.txtWegSollOBit.Text = "0"
        Me.txtWegSollOBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 1000
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(665, 129)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 23
        Me.lblVersion.Text = "Version"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "[ 184 .. 920 ]"
        '
        'frmAdvancedParameterization
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(865, 223)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.GroupBoxWegSoll)
        Me.Controls.Add(Me.GroupBoxAnaCorr)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbOutputConfiguration)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdvancedParameterization"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "ADVPARAMETERIZATION"
        Me.Text = "Erweiterte Parametrierung"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbOutputConfiguration.ResumeLayout(False)
        Me.gbOutputConfiguration.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxAnaCorr.ResumeLayout(False)
        Me.GroupBoxAnaCorr.PerformLayout()
        Me.GroupBoxWegSoll.ResumeLayout(False)
        Me.GroupBoxWegSoll.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cbNewConfig As System.Windows.Forms.ComboBox
    Friend WithEvents lblNewMode As System.Windows.Forms.Label
    Friend WithEvents lblActualConfiguration As System.Windows.Forms.Label
    Friend WithEvents lblActualStartupBriding As System.Windows.Forms.Label
    Friend WithEvents lblNewStartupBriding As System.Windows.Forms.Label
    Friend WithEvents cbNewStartupBriding As System.Windows.Forms.ComboBox
    Friend WithEvents gbOutputConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lblX3 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNew13 As System.Windows.Forms.TextBox
    Friend WithEvents txtActual13 As System.Windows.Forms.TextBox
    Friend WithEvents txtNew12 As System.Windows.Forms.TextBox
    Friend WithEvents txtActual12 As System.Windows.Forms.TextBox
    Friend WithEvents txtNew15 As System.Windows.Forms.TextBox
    Friend WithEvents txtActual15 As System.Windows.Forms.TextBox
    Friend WithEvents txtActual14 As System.Windows.Forms.TextBox
    Friend WithEvents txtNew14 As System.Windows.Forms.TextBox
    Friend WithEvents txtActualConfiguration As System.Windows.Forms.TextBox
    Friend WithEvents txtActualStartupBriding As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxAnaCorr As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonAINGain As System.Windows.Forms.Button
    Friend WithEvents ButtonAINOffset As System.Windows.Forms.Button
    Friend WithEvents TextBoxAINGain As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAINOffset As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxWegSoll As System.Windows.Forms.GroupBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtWegSollOProz As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtWegSollOmA As System.Windows.Forms.TextBox
    Friend WithEvents txtWegSollOBit As System.Windows.Forms.TextBox
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
