<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.tsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSerivce = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiDiagnosisOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiDiagnosisOffline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiServiceSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsiServiceTerminal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiServiceFWDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiReadEM6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiServiceAdvParameterization = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDPV1Parameterization = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiParameterDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiParameterUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsiOfflineParameterEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiOnlineParameterEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsManufacturing = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiClearFinalPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsiGenerateParameterFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsiGlobalConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExtras = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiComSpeedScan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsiExtrasOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsViewToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsViewStatusbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsiHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDiagnosisOnline = New System.Windows.Forms.ToolStripButton()
        Me.tsbDiagnosisOffline = New System.Windows.Forms.ToolStripButton()
        Me.tsbTerminal = New System.Windows.Forms.ToolStripButton()
        Me.tsbFWDownload = New System.Windows.Forms.ToolStripButton()
        Me.tsbAdvancedParameterization = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbParameterUpload = New System.Windows.Forms.ToolStripButton()
        Me.tsbParameterDownload = New System.Windows.Forms.ToolStripButton()
        Me.tsbOnlineParameterEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbOfflineParameterEdit = New System.Windows.Forms.ToolStripButton()
        Me.DPV1ParameterizationSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClearFinalPosition = New System.Windows.Forms.ToolStripButton()
        Me.ManufacturingSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbComSpeedScan = New System.Windows.Forms.ToolStripButton()
        Me.tsbOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbManual = New System.Windows.Forms.ToolStripButton()
        Me.tsbAbout = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssDateTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsFile, Me.tsSerivce, Me.tsDPV1Parameterization, Me.tsManufacturing, Me.tsExtras, Me.tsView, Me.tsHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(669, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Tag = "MNUFILE"
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'tsFile
        '
        Me.tsFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiFileExit})
        Me.tsFile.Name = "tsFile"
        Me.tsFile.Size = New System.Drawing.Size(46, 20)
        Me.tsFile.Tag = "MNUFILE"
        Me.tsFile.Text = "&Datei"
        '
        'tsiFileExit
        '
        Me.tsiFileExit.Image = CType(resources.GetObject("tsiFileExit.Image"), System.Drawing.Image)
        Me.tsiFileExit.Name = "tsiFileExit"
        Me.tsiFileExit.Size = New System.Drawing.Size(124, 26)
        Me.tsiFileExit.Tag = "MNUFILEEXIT"
        Me.tsiFileExit.Text = "&Beenden"
        '
        'tsSerivce
        '
        Me.tsSerivce.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiDiagnosisOnline, Me.tsiDiagnosisOffline, Me.tsiServiceSeperator, Me.tsiServiceTerminal, Me.tsiServiceFWDownload, Me.tsiReadEM6, Me.tsiServiceAdvParameterization})
        Me.tsSerivce.Name = "tsSerivce"
        Me.tsSerivce.Size = New System.Drawing.Size(56, 20)
        Me.tsSerivce.Tag = "MNUSERVICE"
        Me.tsSerivce.Text = "&Service"
        '
        'tsiDiagnosisOnline
        '
        Me.tsiDiagnosisOnline.Image = CType(resources.GetObject("tsiDiagnosisOnline.Image"), System.Drawing.Image)
        Me.tsiDiagnosisOnline.Name = "tsiDiagnosisOnline"
        Me.tsiDiagnosisOnline.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tsiDiagnosisOnline.Size = New System.Drawing.Size(256, 26)
        Me.tsiDiagnosisOnline.Tag = "MNUSERVICEDIAGNOSISONLINE"
        Me.tsiDiagnosisOnline.Text = "&Diagnose (Online)"
        '
        'tsiDiagnosisOffline
        '
        Me.tsiDiagnosisOffline.Image = CType(resources.GetObject("tsiDiagnosisOffline.Image"), System.Drawing.Image)
        Me.tsiDiagnosisOffline.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tsiDiagnosisOffline.Name = "tsiDiagnosisOffline"
        Me.tsiDiagnosisOffline.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tsiDiagnosisOffline.Size = New System.Drawing.Size(256, 26)
        Me.tsiDiagnosisOffline.Tag = "MNUSERVICEDIAGNOSISOFFLINE"
        Me.tsiDiagnosisOffline.Text = "&Diagnose (Offline)"
        '
        'tsiServiceSeperator
        '
        Me.tsiServiceSeperator.Name = "tsiServiceSeperator"
        Me.tsiServiceSeperator.Size = New System.Drawing.Size(253, 6)
        '
        'tsiServiceTerminal
        '
        Me.tsiServiceTerminal.Image = CType(resources.GetObject("tsiServiceTerminal.Image"), System.Drawing.Image)
        Me.tsiServiceTerminal.ImageTransparentColor = System.Drawing.Color.White
        Me.tsiServiceTerminal.Name = "tsiServiceTerminal"
        Me.tsiServiceTerminal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tsiServiceTerminal.Size = New System.Drawing.Size(256, 26)
        Me.tsiServiceTerminal.Tag = "MNUSERVICETERMINAL"
        Me.tsiServiceTerminal.Text = "&Terminal"
        '
        'tsiServiceFWDownload
        '
        Me.tsiServiceFWDownload.Image = CType(resources.GetObject("tsiServiceFWDownload.Image"), System.Drawing.Image)
        Me.tsiServiceFWDownload.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tsiServiceFWDownload.Name = "tsiServiceFWDownload"
        Me.tsiServiceFWDownload.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.tsiServiceFWDownload.Size = New System.Drawing.Size(256, 26)
        Me.tsiServiceFWDownload.Tag = "MNUSERVICEFWDOWNLOAD"
        Me.tsiServiceFWDownload.Text = "Firmware download..."
        '
        'tsiReadEM6
        '
        Me.tsiReadEM6.Image = CType(resources.GetObject("tsiReadEM6.Image"), System.Drawing.Image)
        Me.tsiReadEM6.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tsiReadEM6.Name = "tsiReadEM6"
        Me.tsiReadEM6.Size = New System.Drawing.Size(256, 26)
        Me.tsiReadEM6.Tag = "COMBINEDSENSOR"
        Me.tsiReadEM6.Text = "Kombisensor EM6"
        Me.tsiReadEM6.Visible = False
        '
        'tsiServiceAdvParameterization
        '
        Me.tsiServiceAdvParameterization.Image = CType(resources.GetObject("tsiServiceAdvParameterization.Image"), System.Drawing.Image)
        Me.tsiServiceAdvParameterization.ImageTransparentColor = System.Drawing.Color.White
        Me.tsiServiceAdvParameterization.Name = "tsiServiceAdvParameterization"
        Me.tsiServiceAdvParameterization.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.tsiServiceAdvParameterization.Size = New System.Drawing.Size(256, 26)
        Me.tsiServiceAdvParameterization.Tag = "ADVPARAMETERIZATION"
        Me.tsiServiceAdvParameterization.Text = "Erweiterte Parametrierung"
        '
        'tsDPV1Parameterization
        '
        Me.tsDPV1Parameterization.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiParameterDownload, Me.tsiParameterUpload, Me.ToolStripSeparator6, Me.tsiOfflineParameterEdit, Me.tsiOnlineParameterEdit})
        Me.tsDPV1Parameterization.Name = "tsDPV1Parameterization"
        Me.tsDPV1Parameterization.Size = New System.Drawing.Size(132, 20)
        Me.tsDPV1Parameterization.Tag = "MNUDPV1PARAMETERIZATION"
        Me.tsDPV1Parameterization.Text = "DPV1 Parametrierung"
        '
        'tsiParameterDownload
        '
        Me.tsiParameterDownload.Image = CType(resources.GetObject("tsiParameterDownload.Image"), System.Drawing.Image)
        Me.tsiParameterDownload.Name = "tsiParameterDownload"
        Me.tsiParameterDownload.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.tsiParameterDownload.Size = New System.Drawing.Size(240, 26)
        Me.tsiParameterDownload.Tag = "MNUACTUATORPARAMDOWNLOAD"
        Me.tsiParameterDownload.Text = "Parameter &download..."
        '
        'tsiParameterUpload
        '
        Me.tsiParameterUpload.Image = CType(resources.GetObject("tsiParameterUpload.Image"), System.Drawing.Image)
        Me.tsiParameterUpload.Name = "tsiParameterUpload"
        Me.tsiParameterUpload.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.tsiParameterUpload.Size = New System.Drawing.Size(240, 26)
        Me.tsiParameterUpload.Tag = "MNUACTUATORPARAMUPLOAD"
        Me.tsiParameterUpload.Text = "Parameter upload..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(237, 6)
        '
        'tsiOfflineParameterEdit
        '
        Me.tsiOfflineParameterEdit.Image = CType(resources.GetObject("tsiOfflineParameterEdit.Image"), System.Drawing.Image)
        Me.tsiOfflineParameterEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tsiOfflineParameterEdit.Name = "tsiOfflineParameterEdit"
        Me.tsiOfflineParameterEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsiOfflineParameterEdit.Size = New System.Drawing.Size(240, 26)
        Me.tsiOfflineParameterEdit.Tag = "MNUOFFLINEPARAMEDIT"
        Me.tsiOfflineParameterEdit.Text = "Offline..."
        '
        'tsiOnlineParameterEdit
        '
        Me.tsiOnlineParameterEdit.Image = CType(resources.GetObject("tsiOnlineParameterEdit.Image"), System.Drawing.Image)
        Me.tsiOnlineParameterEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tsiOnlineParameterEdit.Name = "tsiOnlineParameterEdit"
        Me.tsiOnlineParameterEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsiOnlineParameterEdit.Size = New System.Drawing.Size(240, 26)
        Me.tsiOnlineParameterEdit.Tag = "MNUONLINEPARAMEDIT"
        Me.tsiOnlineParameterEdit.Text = "Online..."
        '
        'tsManufacturing
        '
        Me.tsManufacturing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiClearFinalPosition, Me.ToolStripMenuItem1, Me.tsiGenerateParameterFile, Me.ToolStripMenuItem2, Me.tsiGlobalConfiguration})
        Me.tsManufacturing.Name = "tsManufacturing"
        Me.tsManufacturing.Size = New System.Drawing.Size(70, 20)
        Me.tsManufacturing.Tag = "MNUMANUFACTURING"
        Me.tsManufacturing.Text = "Fertigung"
        '
        'tsiClearFinalPosition
        '
        Me.tsiClearFinalPosition.Image = CType(resources.GetObject("tsiClearFinalPosition.Image"), System.Drawing.Image)
        Me.tsiClearFinalPosition.Name = "tsiClearFinalPosition"
        Me.tsiClearFinalPosition.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsiClearFinalPosition.Size = New System.Drawing.Size(282, 26)
        Me.tsiClearFinalPosition.Tag = "MNUSERVICECLEARFINALPOSITION"
        Me.tsiClearFinalPosition.Text = "Endlagen löschen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(279, 6)
        '
        'tsiGenerateParameterFile
        '
        Me.tsiGenerateParameterFile.Name = "tsiGenerateParameterFile"
        Me.tsiGenerateParameterFile.Size = New System.Drawing.Size(282, 26)
        Me.tsiGenerateParameterFile.Tag = "MNUSERVICEGENERATEPARAMETER"
        Me.tsiGenerateParameterFile.Text = "Parameterdatei generieren und laden..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(279, 6)
        '
        'tsiGlobalConfiguration
        '
        Me.tsiGlobalConfiguration.Name = "tsiGlobalConfiguration"
        Me.tsiGlobalConfiguration.Size = New System.Drawing.Size(282, 26)
        Me.tsiGlobalConfiguration.Tag = "MNUSERVICEKONFIGURATION"
        Me.tsiGlobalConfiguration.Text = "Konfiguration..."
        '
        'tsExtras
        '
        Me.tsExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiComSpeedScan, Me.ToolStripSeparator8, Me.tsiExtrasOptions})
        Me.tsExtras.Name = "tsExtras"
        Me.tsExtras.Size = New System.Drawing.Size(50, 20)
        Me.tsExtras.Tag = "MNUEXTRAS"
        Me.tsExtras.Text = "&Extras"
        '
        'tsiComSpeedScan
        '
        Me.tsiComSpeedScan.Image = CType(resources.GetObject("tsiComSpeedScan.Image"), System.Drawing.Image)
        Me.tsiComSpeedScan.Name = "tsiComSpeedScan"
        Me.tsiComSpeedScan.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsiComSpeedScan.Size = New System.Drawing.Size(285, 26)
        Me.tsiComSpeedScan.Tag = "MNUEXTRASCOMSPEEDSCAN"
        Me.tsiComSpeedScan.Text = "Automatische Baudratenerkennung"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(282, 6)
        '
        'tsiExtrasOptions
        '
        Me.tsiExtrasOptions.Image = CType(resources.GetObject("tsiExtrasOptions.Image"), System.Drawing.Image)
        Me.tsiExtrasOptions.Name = "tsiExtrasOptions"
        Me.tsiExtrasOptions.Size = New System.Drawing.Size(285, 26)
        Me.tsiExtrasOptions.Tag = "MNUEXTRASOPTIONS"
        Me.tsiExtrasOptions.Text = "&Optionen"
        '
        'tsView
        '
        Me.tsView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsViewToolbar, Me.tsViewStatusbar})
        Me.tsView.Name = "tsView"
        Me.tsView.Size = New System.Drawing.Size(59, 20)
        Me.tsView.Tag = "MNUVIEW"
        Me.tsView.Text = "&Ansicht"
        '
        'tsViewToolbar
        '
        Me.tsViewToolbar.Checked = True
        Me.tsViewToolbar.CheckOnClick = True
        Me.tsViewToolbar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsViewToolbar.Name = "tsViewToolbar"
        Me.tsViewToolbar.Size = New System.Drawing.Size(141, 22)
        Me.tsViewToolbar.Tag = "MNUVIEWTOOLBAR"
        Me.tsViewToolbar.Text = "&Symbolleiste"
        '
        'tsViewStatusbar
        '
        Me.tsViewStatusbar.Checked = True
        Me.tsViewStatusbar.CheckOnClick = True
        Me.tsViewStatusbar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsViewStatusbar.Name = "tsViewStatusbar"
        Me.tsViewStatusbar.Size = New System.Drawing.Size(141, 22)
        Me.tsViewStatusbar.Tag = "MNUVIEWSTATUSBAR"
        Me.tsViewStatusbar.Text = "Status&leiste"
        '
        'tsHelp
        '
        Me.tsHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiManual, Me.ToolStripSeparator2, Me.tsiHelpAbout})
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(44, 20)
        Me.tsHelp.Tag = "MNUHELP"
        Me.tsHelp.Text = "&Hilfe"
        '
        'tsiManual
        '
        Me.tsiManual.Image = CType(resources.GetObject("tsiManual.Image"), System.Drawing.Image)
        Me.tsiManual.Name = "tsiManual"
        Me.tsiManual.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsiManual.Size = New System.Drawing.Size(162, 26)
        Me.tsiManual.Tag = "MNUMANUAL"
        Me.tsiManual.Text = "Handbuch..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'tsiHelpAbout
        '
        Me.tsiHelpAbout.Image = CType(resources.GetObject("tsiHelpAbout.Image"), System.Drawing.Image)
        Me.tsiHelpAbout.Name = "tsiHelpAbout"
        Me.tsiHelpAbout.Size = New System.Drawing.Size(162, 26)
        Me.tsiHelpAbout.Tag = "MNUHELPABOUT"
        Me.tsiHelpAbout.Text = "&Info über..."
        '
        'ToolStrip
        '
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExit, Me.ToolStripSeparator4, Me.tsbDiagnosisOnline, Me.tsbDiagnosisOffline, Me.tsbTerminal, Me.tsbFWDownload, Me.tsbAdvancedParameterization, Me.ToolStripSeparator5, Me.tsbParameterUpload, Me.tsbParameterDownload, Me.tsbOnlineParameterEdit, Me.tsbOfflineParameterEdit, Me.DPV1ParameterizationSeperator, Me.tsbClearFinalPosition, Me.ManufacturingSeperator, Me.tsbComSpeedScan, Me.tsbOptions, Me.ToolStripSeparator1, Me.tsbManual, Me.tsbAbout})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(669, 27)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(24, 24)
        Me.tsbExit.Tag = "MNUFILEEXIT"
        Me.tsbExit.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'tsbDiagnosisOnline
        '
        Me.tsbDiagnosisOnline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDiagnosisOnline.Image = CType(resources.GetObject("tsbDiagnosisOnline.Image"), System.Drawing.Image)
        Me.tsbDiagnosisOnline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDiagnosisOnline.Name = "tsbDiagnosisOnline"
        Me.tsbDiagnosisOnline.Size = New System.Drawing.Size(24, 24)
        Me.tsbDiagnosisOnline.Tag = "MNUSERVICEDIAGNOSISONLINE"
        Me.tsbDiagnosisOnline.Text = "ToolStripButton1"
        '
        'tsbDiagnosisOffline
        '
        Me.tsbDiagnosisOffline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDiagnosisOffline.Image = CType(resources.GetObject("tsbDiagnosisOffline.Image"), System.Drawing.Image)
        Me.tsbDiagnosisOffline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDiagnosisOffline.Name = "tsbDiagnosisOffline"
        Me.tsbDiagnosisOffline.Size = New System.Drawing.Size(24, 24)
        Me.tsbDiagnosisOffline.Tag = "MNUSERVICEDIAGNOSISOFFLINE"
        Me.tsbDiagnosisOffline.Text = "ToolStripButton1"
        '
        'tsbTerminal
        '
        Me.tsbTerminal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTerminal.Image = CType(resources.GetObject("tsbTerminal.Image"), System.Drawing.Image)
        Me.tsbTerminal.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbTerminal.Name = "tsbTerminal"
        Me.tsbTerminal.Size = New System.Drawing.Size(24, 24)
        Me.tsbTerminal.Tag = "MNUSERVICETERMINAL"
        Me.tsbTerminal.Text = "ToolStripButton1"
        '
        'tsbFWDownload
        '
        Me.tsbFWDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFWDownload.Image = CType(resources.GetObject("tsbFWDownload.Image"), System.Drawing.Image)
        Me.tsbFWDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFWDownload.Name = "tsbFWDownload"
        Me.tsbFWDownload.Size = New System.Drawing.Size(24, 24)
        Me.tsbFWDownload.Tag = "MNUSERVICEFWDOWNLOAD"
        Me.tsbFWDownload.Text = "ToolStripButton1"
        '
        'tsbAdvancedParameterization
        '
        Me.tsbAdvancedParameterization.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdvancedParameterization.Image = CType(resources.GetObject("tsbAdvancedParameterization.Image"), System.Drawing.Image)
        Me.tsbAdvancedParameterization.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbAdvancedParameterization.Name = "tsbAdvancedParameterization"
        Me.tsbAdvancedParameterization.Size = New System.Drawing.Size(24, 24)
        Me.tsbAdvancedParameterization.Tag = "ADVPARAMETERIZATION"
        Me.tsbAdvancedParameterization.Text = "Fortgeschrittene Parametrierung"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'tsbParameterUpload
        '
        Me.tsbParameterUpload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbParameterUpload.Image = CType(resources.GetObject("tsbParameterUpload.Image"), System.Drawing.Image)
        Me.tsbParameterUpload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbParameterUpload.Name = "tsbParameterUpload"
        Me.tsbParameterUpload.Size = New System.Drawing.Size(24, 24)
        Me.tsbParameterUpload.Tag = "MNUACTUATORPARAMUPLOAD"
        Me.tsbParameterUpload.Text = "ToolStripButton1"
        '
        'tsbParameterDownload
        '
        Me.tsbParameterDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbParameterDownload.Image = CType(resources.GetObject("tsbParameterDownload.Image"), System.Drawing.Image)
        Me.tsbParameterDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbParameterDownload.Name = "tsbParameterDownload"
        Me.tsbParameterDownload.Size = New System.Drawing.Size(24, 24)
        Me.tsbParameterDownload.Tag = "MNUACTUATORPARAMDOWNLOAD"
        Me.tsbParameterDownload.Text = "ToolStripButton1"
        '
        'tsbOnlineParameterEdit
        '
        Me.tsbOnlineParameterEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOnlineParameterEdit.Image = CType(resources.GetObject("tsbOnlineParameterEdit.Image"), System.Drawing.Image)
        Me.tsbOnlineParameterEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOnlineParameterEdit.Name = "tsbOnlineParameterEdit"
        Me.tsbOnlineParameterEdit.Size = New System.Drawing.Size(24, 24)
        Me.tsbOnlineParameterEdit.Tag = "MNUONLINEPARAMEDIT"
        Me.tsbOnlineParameterEdit.Text = "ToolStripButton1"
        '
        'tsbOfflineParameterEdit
        '
        Me.tsbOfflineParameterEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOfflineParameterEdit.Image = CType(resources.GetObject("tsbOfflineParameterEdit.Image"), System.Drawing.Image)
        Me.tsbOfflineParameterEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOfflineParameterEdit.Name = "tsbOfflineParameterEdit"
        Me.tsbOfflineParameterEdit.Size = New System.Drawing.Size(24, 24)
        Me.tsbOfflineParameterEdit.Tag = "MNUOFFLINEPARAMEDIT"
        Me.tsbOfflineParameterEdit.Text = "ToolStripButton1"
        '
        'DPV1ParameterizationSeperator
        '
        Me.DPV1ParameterizationSeperator.Name = "DPV1ParameterizationSeperator"
        Me.DPV1ParameterizationSeperator.Size = New System.Drawing.Size(6, 27)
        '
        'tsbClearFinalPosition
        '
        Me.tsbClearFinalPosition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClearFinalPosition.Image = CType(resources.GetObject("tsbClearFinalPosition.Image"), System.Drawing.Image)
        Me.tsbClearFinalPosition.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearFinalPosition.Name = "tsbClearFinalPosition"
        Me.tsbClearFinalPosition.Size = New System.Drawing.Size(24, 24)
        Me.tsbClearFinalPosition.Tag = "MNUSERVICECLEARFINALPOSITION"
        Me.tsbClearFinalPosition.Text = "ToolStripButton1"
        '
        'ManufacturingSeperator
        '
        Me.ManufacturingSeperator.Name = "ManufacturingSeperator"
        Me.ManufacturingSeperator.Size = New System.Drawing.Size(6, 27)
        '
        'tsbComSpeedScan
        '
        Me.tsbComSpeedScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbComSpeedScan.Image = CType(resources.GetObject("tsbComSpeedScan.Image"), System.Drawing.Image)
        Me.tsbComSpeedScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbComSpeedScan.Name = "tsbComSpeedScan"
        Me.tsbComSpeedScan.Size = New System.Drawing.Size(24, 24)
        Me.tsbComSpeedScan.Tag = "MNUEXTRASCOMSPEEDSCAN"
        Me.tsbComSpeedScan.Text = "Automatische Baudratenerkennung"
        '
        'tsbOptions
        '
        Me.tsbOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOptions.Image = CType(resources.GetObject("tsbOptions.Image"), System.Drawing.Image)
        Me.tsbOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOptions.Name = "tsbOptions"
        Me.tsbOptions.Size = New System.Drawing.Size(24, 24)
        Me.tsbOptions.Tag = "MNUEXTRASOPTIONS"
        Me.tsbOptions.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'tsbManual
        '
        Me.tsbManual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbManual.Image = CType(resources.GetObject("tsbManual.Image"), System.Drawing.Image)
        Me.tsbManual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbManual.Name = "tsbManual"
        Me.tsbManual.Size = New System.Drawing.Size(24, 24)
        Me.tsbManual.Tag = "MNUMANUAL"
        Me.tsbManual.Text = "Handbuch..."
        '
        'tsbAbout
        '
        Me.tsbAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAbout.Image = CType(resources.GetObject("tsbAbout.Image"), System.Drawing.Image)
        Me.tsbAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAbout.Name = "tsbAbout"
        Me.tsbAbout.Size = New System.Drawing.Size(24, 24)
        Me.tsbAbout.Tag = "MNUHELPABOUT"
        Me.tsbAbout.Text = "ToolStripButton2"
        '
        'StatusStrip
        '
        Me.StatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripProgressBar, Me.ToolStripStatusLabel4, Me.tssDateTime})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 437)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(669, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(530, 17)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.Text = " "
        '
        'ToolStripProgressBar
        '
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar.Visible = False
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(0, 17)
        '
        'tssDateTime
        '
        Me.tssDateTime.Name = "tssDateTime"
        Me.tssDateTime.Size = New System.Drawing.Size(85, 17)
        Me.tssDateTime.Text = "01.01.2007 8:53"
        '
        'UpdateTimer
        '
        Me.UpdateTimer.Enabled = True
        Me.UpdateTimer.Interval = 250
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 459)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "APPNAME"
        Me.Text = "Pridatra - Matic C Operator"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbTerminal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSerivce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiExtrasOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsViewToolbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsViewStatusbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiServiceTerminal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssDateTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents tsiServiceFWDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbFWDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsiDiagnosisOffline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiServiceSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDiagnosisOnline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDPV1Parameterization As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiParameterUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbParameterDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbOfflineParameterEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbOnlineParameterEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbParameterUpload As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tsiParameterDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsiOfflineParameterEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiOnlineParameterEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbDiagnosisOffline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ManufacturingSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsiDiagnosisOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiComSpeedScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbComSpeedScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClearFinalPosition As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsManufacturing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiClearFinalPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DPV1ParameterizationSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsiManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbManual As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsiReadEM6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiServiceAdvParameterization As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbAdvancedParameterization As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsiGenerateParameterFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsiGlobalConfiguration As System.Windows.Forms.ToolStripMenuItem

End Class
