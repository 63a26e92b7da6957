<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFWDownload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFWDownload))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Gb_Status = New System.Windows.Forms.GroupBox()
        Me.lblBaudrate = New System.Windows.Forms.Label()
        Me.lblFileDate = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.lblOperation = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Gb_Journal = New System.Windows.Forms.GroupBox()
        Me.Journal = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Gb_Status.SuspendLayout()
        Me.Gb_Journal.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(399, 412)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(162, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.Enabled = False
        Me.cmdCancel.Location = New System.Drawing.Point(3, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Tag = "CMDCANCEL"
        Me.cmdCancel.Text = "Abbruch"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(84, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Tag = "CMDOK"
        Me.OK_Button.Text = "OK"
        '
        'Gb_Status
        '
        Me.Gb_Status.Controls.Add(Me.lblBaudrate)
        Me.Gb_Status.Controls.Add(Me.lblFileDate)
        Me.Gb_Status.Controls.Add(Me.ProgressBar2)
        Me.Gb_Status.Controls.Add(Me.lblOperation)
        Me.Gb_Status.Controls.Add(Me.Label2)
        Me.Gb_Status.Controls.Add(Me.ProgressBar1)
        Me.Gb_Status.Controls.Add(Me.lblFileName)
        Me.Gb_Status.Controls.Add(Me.Label1)
        Me.Gb_Status.Location = New System.Drawing.Point(12, 12)
        Me.Gb_Status.Name = "Gb_Status"
        Me.Gb_Status.Size = New System.Drawing.Size(549, 149)
        Me.Gb_Status.TabIndex = 1
        Me.Gb_Status.TabStop = False
        Me.Gb_Status.Tag = "STATE"
        Me.Gb_Status.Text = "Status"
        '
        'lblBaudrate
        '
        Me.lblBaudrate.Location = New System.Drawing.Point(92, 54)
        Me.lblBaudrate.Name = "lblBaudrate"
        Me.lblBaudrate.Size = New System.Drawing.Size(449, 15)
        Me.lblBaudrate.TabIndex = 7
        Me.lblBaudrate.Text = "Baudrate"
        '
        'lblFileDate
        '
        Me.lblFileDate.Location = New System.Drawing.Point(92, 34)
        Me.lblFileDate.Name = "lblFileDate"
        Me.lblFileDate.Size = New System.Drawing.Size(449, 15)
        Me.lblFileDate.TabIndex = 6
        Me.lblFileDate.Text = "Filedate"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(6, 72)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(535, 20)
        Me.ProgressBar2.TabIndex = 5
        '
        'lblOperation
        '
        Me.lblOperation.Location = New System.Drawing.Point(92, 102)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(449, 15)
        Me.lblOperation.TabIndex = 4
        Me.lblOperation.Text = "Operation"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Tag = "ACTUALSTEP"
        Me.Label2.Text = "Aktueller Schritt:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 120)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(535, 20)
        Me.ProgressBar1.TabIndex = 2
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(92, 16)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(449, 15)
        Me.lblFileName.TabIndex = 1
        Me.lblFileName.Text = "Filename"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "TRANSFEROF"
        Me.Label1.Text = "Transfer von:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Gb_Journal
        '
        Me.Gb_Journal.Controls.Add(Me.Journal)
        Me.Gb_Journal.Location = New System.Drawing.Point(12, 167)
        Me.Gb_Journal.Name = "Gb_Journal"
        Me.Gb_Journal.Size = New System.Drawing.Size(549, 231)
        Me.Gb_Journal.TabIndex = 2
        Me.Gb_Journal.TabStop = False
        Me.Gb_Journal.Tag = "JOURNAL"
        Me.Gb_Journal.Text = "Journal"
        '
        'Journal
        '
        Me.Journal.AutoArrange = False
        Me.Journal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.Journal.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Journal.LabelWrap = False
        Me.Journal.Location = New System.Drawing.Point(6, 19)
        Me.Journal.Name = "Journal"
        Me.Journal.Size = New System.Drawing.Size(535, 210)
        Me.Journal.SmallImageList = Me.ImageList1
        Me.Journal.TabIndex = 0
        Me.Journal.UseCompatibleStateImageBehavior = False
        Me.Journal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 500
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ok_16_16.bmp")
        Me.ImageList1.Images.SetKeyName(1, "info_16_16.bmp")
        Me.ImageList1.Images.SetKeyName(2, "fail_16_16.bmp")
        '
        'frmFWDownload
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(573, 453)
        Me.Controls.Add(Me.Gb_Journal)
        Me.Controls.Add(Me.Gb_Status)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFWDownload"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "MNUSERVICEFWDOWNLOAD"
        Me.Text = "Firmware download..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Gb_Status.ResumeLayout(False)
        Me.Gb_Status.PerformLayout()
        Me.Gb_Journal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Gb_Journal As System.Windows.Forms.GroupBox
    Friend WithEvents Journal As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblOperation As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFileDate As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblBaudrate As System.Windows.Forms.Label
    Friend WithEvents Gb_Status As System.Windows.Forms.GroupBox
End Class
