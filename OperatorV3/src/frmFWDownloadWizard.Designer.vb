<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFWDownloadWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFWDownloadWizard))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Warning = New System.Windows.Forms.Panel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.PBWarning = New System.Windows.Forms.PictureBox()
        Me.TabControl_WizardSteps = New System.Windows.Forms.TabControl()
        Me.TabIntroduction = New System.Windows.Forms.TabPage()
        Me.Rtb_IntroductionInfo = New System.Windows.Forms.RichTextBox()
        Me.gbConnected = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblConnectedDevice = New System.Windows.Forms.Label()
        Me.cbConnectedDevice = New System.Windows.Forms.ComboBox()
        Me.TbConnectedFirmware = New System.Windows.Forms.TextBox()
        Me.lblConnectedFirmware = New System.Windows.Forms.Label()
        Me.TabChooseFirmware = New System.Windows.Forms.TabPage()
        Me.Rtb_ChooseFWInfo = New System.Windows.Forms.RichTextBox()
        Me.gbNewFirmware = New System.Windows.Forms.GroupBox()
        Me.btnFirmwarePath = New System.Windows.Forms.Button()
        Me.tbFirmwarePath = New System.Windows.Forms.TextBox()
        Me.TabDownloadFirmware = New System.Windows.Forms.TabPage()
        Me.gbJournal = New System.Windows.Forms.GroupBox()
        Me.lvJournal = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList_JournalIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.gbStatus = New System.Windows.Forms.GroupBox()
        Me.lblBaudrate = New System.Windows.Forms.Label()
        Me.lblFileDate = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.lblOperation = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_Logo = New System.Windows.Forms.Panel()
        Me.LblLogotext2 = New System.Windows.Forms.Label()
        Me.LblLogotext1 = New System.Windows.Forms.Label()
        Me.PbLogo = New System.Windows.Forms.PictureBox()
        Me.Panel_Buttons = New System.Windows.Forms.Panel()
        Me.BtnBack = New System.Windows.Forms.Button()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel_Warning.SuspendLayout()
        CType(Me.PBWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_WizardSteps.SuspendLayout()
        Me.TabIntroduction.SuspendLayout()
        Me.gbConnected.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabChooseFirmware.SuspendLayout()
        Me.gbNewFirmware.SuspendLayout()
        Me.TabDownloadFirmware.SuspendLayout()
        Me.gbJournal.SuspendLayout()
        Me.gbStatus.SuspendLayout()
        Me.Panel_Logo.SuspendLayout()
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.91022!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 77.08978!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_Warning, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl_WizardSteps, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_Logo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_Buttons, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.63964!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.36036!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(825, 466)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel_Warning
        '
        Me.Panel_Warning.BackColor = System.Drawing.Color.White
        Me.Panel_Warning.Controls.Add(Me.lblWarning)
        Me.Panel_Warning.Controls.Add(Me.PBWarning)
        Me.Panel_Warning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Warning.Location = New System.Drawing.Point(0, 417)
        Me.Panel_Warning.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_Warning.Name = "Panel_Warning"
        Me.Panel_Warning.Size = New System.Drawing.Size(189, 49)
        Me.Panel_Warning.TabIndex = 2
        '
        'lblWarning
        '
        Me.lblWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblWarning.Location = New System.Drawing.Point(51, 0)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(138, 49)
        Me.lblWarning.TabIndex = 4
        Me.lblWarning.Tag = "WIZARDWARNING"
        Me.lblWarning.Text = "Nur für qualifiziertes Fachpersonal!"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PBWarning
        '
        Me.PBWarning.Dock = System.Windows.Forms.DockStyle.Left
        Me.PBWarning.Image = CType(resources.GetObject("PBWarning.Image"), System.Drawing.Image)
        Me.PBWarning.Location = New System.Drawing.Point(0, 0)
        Me.PBWarning.Name = "PBWarning"
        Me.PBWarning.Size = New System.Drawing.Size(51, 49)
        Me.PBWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBWarning.TabIndex = 3
        Me.PBWarning.TabStop = False
        '
        'TabControl_WizardSteps
        '
        Me.TabControl_WizardSteps.Controls.Add(Me.TabIntroduction)
        Me.TabControl_WizardSteps.Controls.Add(Me.TabChooseFirmware)
        Me.TabControl_WizardSteps.Controls.Add(Me.TabDownloadFirmware)
        Me.TabControl_WizardSteps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_WizardSteps.Location = New System.Drawing.Point(192, 3)
        Me.TabControl_WizardSteps.Name = "TabControl_WizardSteps"
        Me.TabControl_WizardSteps.SelectedIndex = 0
        Me.TabControl_WizardSteps.Size = New System.Drawing.Size(630, 411)
        Me.TabControl_WizardSteps.TabIndex = 0
        '
        'TabIntroduction
        '
        Me.TabIntroduction.Controls.Add(Me.Rtb_IntroductionInfo)
        Me.TabIntroduction.Controls.Add(Me.gbConnected)
        Me.TabIntroduction.Location = New System.Drawing.Point(4, 22)
        Me.TabIntroduction.Name = "TabIntroduction"
        Me.TabIntroduction.Padding = New System.Windows.Forms.Padding(15)
        Me.TabIntroduction.Size = New System.Drawing.Size(622, 385)
        Me.TabIntroduction.TabIndex = 0
        Me.TabIntroduction.Text = "1"
        Me.TabIntroduction.UseVisualStyleBackColor = True
        '
        'Rtb_IntroductionInfo
        '
        Me.Rtb_IntroductionInfo.BackColor = System.Drawing.SystemColors.Info
        Me.Rtb_IntroductionInfo.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Rtb_IntroductionInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Rtb_IntroductionInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rtb_IntroductionInfo.Location = New System.Drawing.Point(15, 15)
        Me.Rtb_IntroductionInfo.Name = "Rtb_IntroductionInfo"
        Me.Rtb_IntroductionInfo.ReadOnly = True
        Me.Rtb_IntroductionInfo.Size = New System.Drawing.Size(592, 255)
        Me.Rtb_IntroductionInfo.TabIndex = 2
        Me.Rtb_IntroductionInfo.Tag = "WIZARDINTRODUCTION"
        Me.Rtb_IntroductionInfo.Text = "Einführungsstext"
        '
        'gbConnected
        '
        Me.gbConnected.Controls.Add(Me.btnRefresh)
        Me.gbConnected.Controls.Add(Me.TableLayoutPanel2)
        Me.gbConnected.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbConnected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbConnected.Location = New System.Drawing.Point(15, 270)
        Me.gbConnected.Name = "gbConnected"
        Me.gbConnected.Size = New System.Drawing.Size(592, 100)
        Me.gbConnected.TabIndex = 0
        Me.gbConnected.TabStop = False
        Me.gbConnected.Tag = "ACTUALCONNECTED"
        Me.gbConnected.Text = "Aktuell Verbunden:"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackgroundImage = CType(resources.GetObject("btnRefresh.BackgroundImage"), System.Drawing.Image)
        Me.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRefresh.Location = New System.Drawing.Point(529, 16)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 81)
        Me.btnRefresh.TabIndex = 6
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.55133!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.44867!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblConnectedDevice, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbConnectedDevice, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TbConnectedFirmware, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblConnectedFirmware, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(526, 81)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'lblConnectedDevice
        '
        Me.lblConnectedDevice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConnectedDevice.AutoSize = True
        Me.lblConnectedDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectedDevice.Location = New System.Drawing.Point(78, 13)
        Me.lblConnectedDevice.Name = "lblConnectedDevice"
        Me.lblConnectedDevice.Size = New System.Drawing.Size(105, 13)
        Me.lblConnectedDevice.TabIndex = 0
        Me.lblConnectedDevice.Tag = "DEVICEID"
        Me.lblConnectedDevice.Text = "Geräte Identifikation:"
        '
        'cbConnectedDevice
        '
        Me.cbConnectedDevice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbConnectedDevice.BackColor = System.Drawing.SystemColors.Control
        Me.cbConnectedDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConnectedDevice.FormattingEnabled = True
        Me.cbConnectedDevice.Items.AddRange(New Object() {"?"})
        Me.cbConnectedDevice.Location = New System.Drawing.Point(189, 9)
        Me.cbConnectedDevice.Name = "cbConnectedDevice"
        Me.cbConnectedDevice.Size = New System.Drawing.Size(334, 21)
        Me.cbConnectedDevice.TabIndex = 3
        '
        'TbConnectedFirmware
        '
        Me.TbConnectedFirmware.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TbConnectedFirmware.Location = New System.Drawing.Point(189, 50)
        Me.TbConnectedFirmware.Name = "TbConnectedFirmware"
        Me.TbConnectedFirmware.ReadOnly = True
        Me.TbConnectedFirmware.Size = New System.Drawing.Size(334, 20)
        Me.TbConnectedFirmware.TabIndex = 2
        '
        'lblConnectedFirmware
        '
        Me.lblConnectedFirmware.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConnectedFirmware.AutoSize = True
        Me.lblConnectedFirmware.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectedFirmware.Location = New System.Drawing.Point(9, 54)
        Me.lblConnectedFirmware.Name = "lblConnectedFirmware"
        Me.lblConnectedFirmware.Size = New System.Drawing.Size(174, 13)
        Me.lblConnectedFirmware.TabIndex = 1
        Me.lblConnectedFirmware.Tag = "FWVERSION"
        Me.lblConnectedFirmware.Text = "Die aktuelle Firmwareversion lautet:"
        '
        'TabChooseFirmware
        '
        Me.TabChooseFirmware.Controls.Add(Me.Rtb_ChooseFWInfo)
        Me.TabChooseFirmware.Controls.Add(Me.gbNewFirmware)
        Me.TabChooseFirmware.Location = New System.Drawing.Point(4, 22)
        Me.TabChooseFirmware.Name = "TabChooseFirmware"
        Me.TabChooseFirmware.Padding = New System.Windows.Forms.Padding(15)
        Me.TabChooseFirmware.Size = New System.Drawing.Size(622, 385)
        Me.TabChooseFirmware.TabIndex = 1
        Me.TabChooseFirmware.Text = "2"
        Me.TabChooseFirmware.UseVisualStyleBackColor = True
        '
        'Rtb_ChooseFWInfo
        '
        Me.Rtb_ChooseFWInfo.BackColor = System.Drawing.SystemColors.Info
        Me.Rtb_ChooseFWInfo.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Rtb_ChooseFWInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Rtb_ChooseFWInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rtb_ChooseFWInfo.Location = New System.Drawing.Point(15, 15)
        Me.Rtb_ChooseFWInfo.Name = "Rtb_ChooseFWInfo"
        Me.Rtb_ChooseFWInfo.ReadOnly = True
        Me.Rtb_ChooseFWInfo.Size = New System.Drawing.Size(592, 303)
        Me.Rtb_ChooseFWInfo.TabIndex = 4
        Me.Rtb_ChooseFWInfo.Tag = ""
        Me.Rtb_ChooseFWInfo.Text = "Auswahltext"
        '
        'gbNewFirmware
        '
        Me.gbNewFirmware.Controls.Add(Me.btnFirmwarePath)
        Me.gbNewFirmware.Controls.Add(Me.tbFirmwarePath)
        Me.gbNewFirmware.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbNewFirmware.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNewFirmware.Location = New System.Drawing.Point(15, 318)
        Me.gbNewFirmware.Name = "gbNewFirmware"
        Me.gbNewFirmware.Size = New System.Drawing.Size(592, 52)
        Me.gbNewFirmware.TabIndex = 3
        Me.gbNewFirmware.TabStop = False
        Me.gbNewFirmware.Tag = "WIZARDNEWFW"
        Me.gbNewFirmware.Text = "Neue Firmware:"
        '
        'btnFirmwarePath
        '
        Me.btnFirmwarePath.Location = New System.Drawing.Point(517, 17)
        Me.btnFirmwarePath.Name = "btnFirmwarePath"
        Me.btnFirmwarePath.Size = New System.Drawing.Size(69, 23)
        Me.btnFirmwarePath.TabIndex = 4
        Me.btnFirmwarePath.Text = "..."
        Me.btnFirmwarePath.UseVisualStyleBackColor = True
        '
        'tbFirmwarePath
        '
        Me.tbFirmwarePath.Location = New System.Drawing.Point(6, 19)
        Me.tbFirmwarePath.Name = "tbFirmwarePath"
        Me.tbFirmwarePath.Size = New System.Drawing.Size(505, 20)
        Me.tbFirmwarePath.TabIndex = 3
        '
        'TabDownloadFirmware
        '
        Me.TabDownloadFirmware.Controls.Add(Me.gbJournal)
        Me.TabDownloadFirmware.Controls.Add(Me.gbStatus)
        Me.TabDownloadFirmware.Location = New System.Drawing.Point(4, 22)
        Me.TabDownloadFirmware.Name = "TabDownloadFirmware"
        Me.TabDownloadFirmware.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDownloadFirmware.Size = New System.Drawing.Size(622, 385)
        Me.TabDownloadFirmware.TabIndex = 2
        Me.TabDownloadFirmware.Text = "3"
        Me.TabDownloadFirmware.UseVisualStyleBackColor = True
        '
        'gbJournal
        '
        Me.gbJournal.Controls.Add(Me.lvJournal)
        Me.gbJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbJournal.Location = New System.Drawing.Point(3, 152)
        Me.gbJournal.Name = "gbJournal"
        Me.gbJournal.Size = New System.Drawing.Size(616, 230)
        Me.gbJournal.TabIndex = 4
        Me.gbJournal.TabStop = False
        Me.gbJournal.Tag = "JOURNAL"
        Me.gbJournal.Text = "Journal"
        '
        'lvJournal
        '
        Me.lvJournal.AutoArrange = False
        Me.lvJournal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvJournal.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvJournal.LabelWrap = False
        Me.lvJournal.Location = New System.Drawing.Point(3, 16)
        Me.lvJournal.Name = "lvJournal"
        Me.lvJournal.Size = New System.Drawing.Size(610, 211)
        Me.lvJournal.SmallImageList = Me.ImageList_JournalIcons
        Me.lvJournal.TabIndex = 0
        Me.lvJournal.UseCompatibleStateImageBehavior = False
        Me.lvJournal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 500
        '
        'ImageList_JournalIcons
        '
        Me.ImageList_JournalIcons.ImageStream = CType(resources.GetObject("ImageList_JournalIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_JournalIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_JournalIcons.Images.SetKeyName(0, "ok_16_16.bmp")
        Me.ImageList_JournalIcons.Images.SetKeyName(1, "info_16_16.bmp")
        Me.ImageList_JournalIcons.Images.SetKeyName(2, "fail_16_16.bmp")
        '
        'gbStatus
        '
        Me.gbStatus.Controls.Add(Me.lblBaudrate)
        Me.gbStatus.Controls.Add(Me.lblFileDate)
        Me.gbStatus.Controls.Add(Me.ProgressBar2)
        Me.gbStatus.Controls.Add(Me.lblOperation)
        Me.gbStatus.Controls.Add(Me.Label2)
        Me.gbStatus.Controls.Add(Me.ProgressBar1)
        Me.gbStatus.Controls.Add(Me.lblFileName)
        Me.gbStatus.Controls.Add(Me.Label1)
        Me.gbStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbStatus.Location = New System.Drawing.Point(3, 3)
        Me.gbStatus.Name = "gbStatus"
        Me.gbStatus.Size = New System.Drawing.Size(616, 149)
        Me.gbStatus.TabIndex = 3
        Me.gbStatus.TabStop = False
        Me.gbStatus.Tag = "STATE"
        Me.gbStatus.Text = "Status"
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
        Me.ProgressBar2.Size = New System.Drawing.Size(604, 20)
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
        Me.ProgressBar1.Size = New System.Drawing.Size(604, 20)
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
        'Panel_Logo
        '
        Me.Panel_Logo.BackColor = System.Drawing.Color.White
        Me.Panel_Logo.Controls.Add(Me.LblLogotext2)
        Me.Panel_Logo.Controls.Add(Me.LblLogotext1)
        Me.Panel_Logo.Controls.Add(Me.PbLogo)
        Me.Panel_Logo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Logo.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Logo.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_Logo.Name = "Panel_Logo"
        Me.Panel_Logo.Size = New System.Drawing.Size(189, 417)
        Me.Panel_Logo.TabIndex = 1
        '
        'LblLogotext2
        '
        Me.LblLogotext2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblLogotext2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLogotext2.Location = New System.Drawing.Point(0, 240)
        Me.LblLogotext2.Name = "LblLogotext2"
        Me.LblLogotext2.Size = New System.Drawing.Size(189, 49)
        Me.LblLogotext2.TabIndex = 2
        Me.LblLogotext2.Tag = "WIZARDCAPTION"
        Me.LblLogotext2.Text = "Firmwaredownload Wizard"
        Me.LblLogotext2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogotext1
        '
        Me.LblLogotext1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblLogotext1.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLogotext1.ForeColor = System.Drawing.Color.Blue
        Me.LblLogotext1.Location = New System.Drawing.Point(0, 173)
        Me.LblLogotext1.Name = "LblLogotext1"
        Me.LblLogotext1.Size = New System.Drawing.Size(189, 67)
        Me.LblLogotext1.TabIndex = 1
        Me.LblLogotext1.Text = "Matic C"
        Me.LblLogotext1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PbLogo
        '
        Me.PbLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PbLogo.Image = CType(resources.GetObject("PbLogo.Image"), System.Drawing.Image)
        Me.PbLogo.Location = New System.Drawing.Point(0, 0)
        Me.PbLogo.Name = "PbLogo"
        Me.PbLogo.Size = New System.Drawing.Size(189, 173)
        Me.PbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbLogo.TabIndex = 0
        Me.PbLogo.TabStop = False
        '
        'Panel_Buttons
        '
        Me.Panel_Buttons.Controls.Add(Me.BtnBack)
        Me.Panel_Buttons.Controls.Add(Me.BtnNext)
        Me.Panel_Buttons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Buttons.Location = New System.Drawing.Point(192, 420)
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Buttons.Size = New System.Drawing.Size(630, 43)
        Me.Panel_Buttons.TabIndex = 3
        '
        'BtnBack
        '
        Me.BtnBack.Image = My.Resources.Resources.cancel_small
        Me.BtnBack.Location = New System.Drawing.Point(493, 11)
        Me.BtnBack.Name = "BtnBack"
        Me.BtnBack.Size = New System.Drawing.Size(128, 24)
        Me.BtnBack.TabIndex = 1
        Me.BtnBack.Text = "Zurück"
        Me.BtnBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnBack.UseVisualStyleBackColor = True
        '
        'BtnNext
        '
        Me.BtnNext.Image = My.Resources.Resources.ok_small
        Me.BtnNext.Location = New System.Drawing.Point(359, 11)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(128, 24)
        Me.BtnNext.TabIndex = 0
        Me.BtnNext.Text = "Weiter"
        Me.BtnNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'frmFWDownloadWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(825, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFWDownloadWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "WIZARDCAPTION"
        Me.Text = "Firmwaredownload Wizard"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel_Warning.ResumeLayout(False)
        CType(Me.PBWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_WizardSteps.ResumeLayout(False)
        Me.TabIntroduction.ResumeLayout(False)
        Me.gbConnected.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabChooseFirmware.ResumeLayout(False)
        Me.gbNewFirmware.ResumeLayout(False)
        Me.gbNewFirmware.PerformLayout()
        Me.TabDownloadFirmware.ResumeLayout(False)
        Me.gbJournal.ResumeLayout(False)
        Me.gbStatus.ResumeLayout(False)
        Me.gbStatus.PerformLayout()
        Me.Panel_Logo.ResumeLayout(False)
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl_WizardSteps As System.Windows.Forms.TabControl
    Friend WithEvents TabIntroduction As System.Windows.Forms.TabPage
    Friend WithEvents TabChooseFirmware As System.Windows.Forms.TabPage
    Friend WithEvents Panel_Logo As Panel
    Friend WithEvents PbLogo As PictureBox
    Friend WithEvents LblLogotext1 As Label
    Friend WithEvents LblLogotext2 As Label
    Friend WithEvents Panel_Warning As System.Windows.Forms.Panel
    Friend WithEvents gbConnected As System.Windows.Forms.GroupBox
    Friend WithEvents Panel_Buttons As System.Windows.Forms.Panel
    Friend WithEvents BtnBack As System.Windows.Forms.Button
    Friend WithEvents BtnNext As System.Windows.Forms.Button
    Friend WithEvents Rtb_IntroductionInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents TabDownloadFirmware As System.Windows.Forms.TabPage
    Friend WithEvents gbJournal As System.Windows.Forms.GroupBox
    Friend WithEvents lvJournal As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblBaudrate As System.Windows.Forms.Label
    Friend WithEvents lblFileDate As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOperation As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Rtb_ChooseFWInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents gbNewFirmware As System.Windows.Forms.GroupBox
    Friend WithEvents tbFirmwarePath As System.Windows.Forms.TextBox
    Friend WithEvents btnFirmwarePath As System.Windows.Forms.Button
    Friend WithEvents PBWarning As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents ImageList_JournalIcons As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblConnectedDevice As System.Windows.Forms.Label
    Friend WithEvents cbConnectedDevice As System.Windows.Forms.ComboBox
    Friend WithEvents TbConnectedFirmware As System.Windows.Forms.TextBox
    Friend WithEvents lblConnectedFirmware As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
End Class
