' Main window of a service tool that talks to a device over a configured COM port and applies
' settings read from a property library. Startup pings a host to decide whether to start the
' application services. It then loads language resources, restores the window layout and shows or
' hides menu groups according to stored flags. Most device actions follow the same sequence: check
' that the port exists, optionally rerun baud-rate detection, show the wait dialog, read port and
' speed, optionally switch the device to type 2 or 14, query the type, close the wait dialog, then
' open the action only if the type matches. Parameter-file generation runs a parameter query on a
' worker thread, writes the result as a .mc2 file and downloads it over the port. The worker
' shares three private fields with the UI thread, which spins on DoEvents until the worker ends.
Imports System.Text
Imports System.Threading
Imports SyviRen.Pridatra.Tools
Imports IxteNix.Business
Imports IxteNix.Data
Imports IxteNix.Serials
Imports PropertyLibrary.PropertyLib
Imports SAM
Imports System.Net.NetworkInformation


''' <summary>
''' The private fields carry data between GenerateParameterFile_Click and its worker thread. The
''' serial number is written before the thread starts. IfaxQueryResult and sDownloadFileName are
''' written by the worker and read only after IsAlive turns false. oCfgService is created in Load
''' only when manufacturing mode is on; if it is Nothing, StoreMC2File throws, reports the exception
''' and returns False.
''' </summary>
Public Class frmMain
#Region "Private fields"
    ''' <summary>
    ''' Ifax Webservice call runs in an external thread
    ''' </summary>
    Private IfaxThread As Thread
    ''' <summary>
    ''' Recent Workstation AppConfig
    ''' </summary>
    Private oCfgService As SyviRen.ConfigurationService = Nothing
    ''' <summary>
    ''' Ifax Webservice Request serial number variable
    ''' </summary>
    Private sActuatorSerialnumber As String
    ''' <summary>
    ''' Ifax Webservice download parameterfile
    ''' </summary>
    Private sDownloadFileName As String
    ''' <summary>
    ''' Ifax Webservice Result variable
    ''' </summary>
    Private IfaxQueryResult As Boolean
#End Region

#Region "Functions"
    ''' <summary>
    ''' Detects the line speed and, on success, stores it under COMMUNICATIONSPEEDTERMINAL so later
    ''' GetParameter reads use it. Passing False lets the device action handlers run the scan
    ''' silently before each operation. The wait dialog stays up for the whole scan and is closed on
    ''' both paths.
    ''' </summary>
    Public Sub CompleteComSpeedScan(ByVal valShowMessages As Boolean)
        Dim iComSpeed As Integer
        Dim sComPort As String
        ' Never assigned here, so it can only become True through the detection call.
        Dim bDMC02Detected As Boolean

        ' Show the wait dialog
        frmWait.ShowWait()

        ' get communication parameters
        iComSpeed = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        sComPort = GetParameter("COMMUNICATIONPORT")

        ' single device is expected at power on
        If (AutomaticBaudrateDetection(sComPort, iComSpeed, bDMC02Detected)) Then

            ' DMC02 detected ?
            If bDMC02Detected Then
                ' A failed speed increase only warns; the scan still counts as successful and the
                ' speed is still saved below.
                If Not IncreaseDMC02Baudrate(sComPort, iComSpeed) Then
                    If valShowMessages Then
                        MsgBox(LanguageSupport.GetNLSString("COMSPEEDINCREASEFAILED"), MsgBoxStyle.Exclamation)
                    End If
                End If
            End If

            ' successful
            frmWait.ProgressBar.Style = ProgressBarStyle.Continuous
            If valShowMessages Then
                MsgBox(LanguageSupport.GetNLSString("DETECTEDCOMSPEED") & iComSpeed, MsgBoxStyle.Information)
            End If
            ' Baudrate im Properytfile speichern
            SetParameter("COMMUNICATIONSPEEDTERMINAL", iComSpeed)
        Else
            ' On failure nothing is saved, so the previously stored speed stays in effect for the
            ' next operation.
            If valShowMessages Then
                MsgBox(LanguageSupport.GetNLSString("COMSPEEDDETECTIONFAILED"), MsgBoxStyle.Critical)
            End If
        End If

        frmWait.Close()

    End Sub
#End Region



#Region "Event handlers"

    ''' <summary>
    ''' The order of startup steps matters. Language resources must load before any GetNLSString
    ''' call, and the property library must load before the GetParameter reads for window state,
    ''' menus and port. bOnline records whether the application services started; it later decides
    ''' whether configuration-loading errors are shown.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim bOnline As Boolean = False

        Dim sTempLanguageID As String = ""
        Dim sDictionaryFile As String
        Dim sWindowPosition As String

        Try

            ' The reachability probe sends a 32-byte ASCII payload with DontFragment set and a 250
            ' ms timeout.
            Dim serverPing As New Ping()
            Dim serverPingOptions As New PingOptions()
            serverPingOptions.DontFragment = True
            ' Create a buffer of 32 bytes of data to be transmitted.
            Dim serverPingData As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
            Dim serverPingBuffer As Byte() = Encoding.ASCII.GetBytes(serverPingData)

            Dim serverPingReply As PingReply = Nothing

            Try
                ' Any exception from Send leaves the reply Nothing, which is handled like a failed
                ' ping, so the form continues without the services.
                serverPingReply = serverPing.Send("appserver.example", 250, serverPingBuffer, serverPingOptions)
            Catch
                'testreply remanins NULL
            End Try

            ' Only a successful reply starts the services; if Startup returns False the form
            ' closes and Load stops here.
            If (Not serverPingReply Is Nothing) AndAlso (serverPingReply.Status = IPStatus.Success) Then
                Dim startArgs As String() = {"dTopfprüfung"}

                If Not SAM.AppServices.Startup(False,
                                           New SyviRen.ConfigurationService,
                                           startArgs,
                                           Nothing,
                                           Nothing,
                                           Nothing,
                                           Nothing,
                                           Nothing,
                                           New dPlatform.WindowsForms.dAppGUI, False) Then

                    Me.Close()
                    Exit Sub
                End If
                bOnline = True
            End If

        Catch ex As Exception
            ' Exceptions from the startup block are shown in the reporter dialog, and the form
            ' then closes.
            Dim edgui = New dPlatform.WindowsForms.ExceptionReporterDialog(ex)
            edgui.ShowDialog()
            edgui.Dispose()
            Me.Close()
            Exit Sub
        End Try

        ' dictionary file overwritten by update process ?
        sDictionaryFile = Application.StartupPath & "\Dictionary.xml"

        ' End terminates the process at once, so no later step runs without a dictionary.
        If Not LanguageSupport.InitLanguageSupport(sDictionaryFile) Then
            MsgBox("Unable to initialize language support! Please reinstall application!")
            End
        End If
        ' Sprache ermitteln - sHKCU
        sTempLanguageID = MyRegistry.RegReadValue("Language", LanguageSupport.CONST_LCID_DEFAULT)

        ' Wenn Sprache nicht im Dictionary-File steht, dann Default-Language eintragen
        If Not LanguageSupport.IsLanguageAvailable(sDictionaryFile, sTempLanguageID) Then
            ' An unknown language from the registry is replaced by the default and written back,
            ' so the next start does not warn again.
            MsgBox("Illegal language id. Resetting to default!")
            sTempLanguageID = LanguageSupport.CONST_LCID_DEFAULT
            MyRegistry.RegWriteValue("Language", sTempLanguageID)
        End If

        'Ressourcen setzen
        If Not LanguageSupport.SetLanguageFromFile(sDictionaryFile, sTempLanguageID) Then
            MsgBox("Unable to initialize language support! Please reinstall application!")
            End
        End If

        ' Pushes the localized strings onto this form's controls.
        LanguageSupport.GetNLSStrings(Me, Nothing)

        'Init PropertyLibrary 
        If Not InitPropertyLib() Then
            Application.Exit()
        End If

        ' Get last state
        Me.WindowState = CInt(GetParameter("WINDOWSTATE"))
        ' WINDOWPOSITION holds "X;Y;W;H", as written by FormClosing. For "100;50;800;600", InStr
        ' returns the 1-based position 4, Substring(0, 3) gives "100", and Substring(4) leaves
        ' "50;800;600"; the same steps repeat down to "600" for Height.
        sWindowPosition = GetParameter("WINDOWPOSITION")
        ' A missing or malformed value throws partway through. Properties set before the failure
        ' keep their new values, and the rest keep their designer values.
        Try
            Me.Left = CInt(sWindowPosition.Substring(0, InStr(sWindowPosition, ";") - 1))
            sWindowPosition = sWindowPosition.Substring(InStr(sWindowPosition, ";"))
            Me.Top = CInt(sWindowPosition.Substring(0, InStr(sWindowPosition, ";") - 1))
            sWindowPosition = sWindowPosition.Substring(InStr(sWindowPosition, ";"))
            Me.Width = CInt(sWindowPosition.Substring(0, InStr(sWindowPosition, ";") - 1))
            sWindowPosition = sWindowPosition.Substring(InStr(sWindowPosition, ";"))
            Me.Height = CInt(sWindowPosition)
        Catch
            ' Ignore
        End Try
        ' Menus and the status line depend on parameters, so they are refreshed only after the
        ' property library is initialized.
        UpdateMenuAndToolStrip()
        UpdateStatusStrip()

        ' Update date time 
        UpdateTimer_Tick(sender, e)

        ' load configuration
        If CBool(CInt(GetParameter("MANUFACTURINGENABLED"))) Or GeneralFunctions.CheckForFlagfile("teststation.dat") Then
            ' Manufacturing mode is either the MANUFACTURINGENABLED parameter or the
            ' teststation.dat flag file, the same test UpdateMenuAndToolStrip uses. Only this
            ' branch creates oCfgService, which StoreMC2File reads later.
            Try
                ' new configuration
                oCfgService = New SyviRen.ConfigurationService()
                Dim loader As New ConfigurationLoader(oCfgService)
                'load config for "dPlatform" application
                loader.Load("dPlatform", Nothing)

            Catch ex As Exception
                ' Configuration errors are reported only when the services started; without them a
                ' failure is silently ignored.
                If bOnline Then
                    Dim edgui = New dPlatform.WindowsForms.ExceptionReporterDialog(ex)
                    edgui.ShowDialog()
                    edgui.Dispose()
                End If
            End Try
        End If

        ' Check existence of COM port
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            ' A missing port only warns here; each device action checks the port again before it
            ' uses it.
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Geometry is saved only when the window is not minimized, so a minimized window never becomes
    ''' the restored size or state. The string format matches the parser in Load.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Save last window state and size

        If Me.WindowState <> FormWindowState.Minimized Then
            SetParameter("WINDOWSTATE", CInt(Me.WindowState))
            SetParameter("WINDOWPOSITION", CStr(Me.Location.X) & ";" & _
                                CStr(Me.Location.Y) & ";" & _
                                CStr(Me.Size.Width) & ";" & _
                                CStr(Me.Size.Height))
        End If

    End Sub

    ''' <summary>
    ''' Load also calls this handler directly, so the clock shows before the first timer tick.
    ''' </summary>
    Private Sub UpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateTimer.Tick
        ' Aktuelle Zeit im Statusbar anzeigen
        tssDateTime.Text = Now.ToString()

    End Sub

    ''' <summary>
    ''' Each of three stored flags controls a group of menu items, toolbar buttons and separators.
    ''' Flags are numeric strings read through CBool(CInt()), so any nonzero number enables the
    ''' group and a non-numeric value throws InvalidCastException.
    ''' </summary>
    Private Sub UpdateMenuAndToolStrip()

        ' Enable / disable menu and toolstrip according state of flag file
        Dim bDPV1Parameterization As Boolean = CBool(CInt(GetParameter("DPV1PARAMETERIZATION")))
        tsDPV1Parameterization.Visible = bDPV1Parameterization
        tsbOnlineParameterEdit.Visible = bDPV1Parameterization
        tsiOnlineParameterEdit.Visible = bDPV1Parameterization
        tsbOfflineParameterEdit.Visible = bDPV1Parameterization
        tsiOfflineParameterEdit.Visible = bDPV1Parameterization
        tsbParameterDownload.Visible = bDPV1Parameterization
        tsiParameterDownload.Visible = bDPV1Parameterization
        tsbParameterUpload.Visible = bDPV1Parameterization
        tsiParameterUpload.Visible = bDPV1Parameterization
        DPV1ParameterizationSeperator.Visible = bDPV1Parameterization

        Dim bManufacturingMode As Boolean = CBool(CInt(GetParameter("MANUFACTURINGENABLED"))) Or GeneralFunctions.CheckForFlagfile("teststation.dat")
        tsManufacturing.Visible = bManufacturingMode
        tsbClearFinalPosition.Visible = bManufacturingMode
        tsiClearFinalPosition.Visible = bManufacturingMode
        ManufacturingSeperator.Visible = bManufacturingMode

        Dim bAdvServiceFunctions As Boolean = CBool(CInt(GetParameter("ADVSERVICEFUNCS")))
        tsiServiceSeperator.Visible = bAdvServiceFunctions
        tsiServiceTerminal.Visible = bAdvServiceFunctions
        tsbTerminal.Visible = bAdvServiceFunctions
        tsiServiceFWDownload.Visible = bAdvServiceFunctions
        tsbFWDownload.Visible = bAdvServiceFunctions
        tsiServiceAdvParameterization.Visible = bAdvServiceFunctions
        tsbAdvancedParameterization.Visible = bAdvServiceFunctions
    End Sub

    Private Sub UpdateStatusStrip()

        ' With port COM1 and speed 9600, this produces the localized prefix followed by ": COM1 -
        ' 9600,n,8,1".
        StatusStrip.Items(0).Text = LanguageSupport.GetNLSString("MNUSERVICETERMINAL") & ": " & _
                                        GetParameter("COMMUNICATIONPORT") & " - " & _
                                        GetParameter("COMMUNICATIONSPEEDTERMINAL") & ",n,8,1"

    End Sub

    Private Sub ToolStripStatusLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel.Click

        ' Static keeps the flag across calls, so a click that arrives while the options dialog
        ' from an earlier click is still running is ignored.
        Static bClicked As Boolean = False
        If Not bClicked Then
            bClicked = True
            ShowOptionsDialog("COMMUNICATIONPORT")
            bClicked = False
        End If

    End Sub

    Private Sub ShowOptionsDialog(Optional ByVal valInitial As String = "")

        ' The language is captured before the dialog so that a change made in it can be detected
        ' afterwards.
        Dim lCurLang As Long = GetLanguage()

        oProp.ShowPropertyDlg(Me.Handle, valInitial, 0, 0, False)

        If lCurLang <> GetLanguage() Then
            ' Sprache umgeschaltet -> neue Sprachdatei laden
            If Not LanguageSupport.SetLanguageFromFile(My.Application.Info.DirectoryPath & "\Dictionary.xml", GetLanguage().ToString) Then
                MsgBox("Unable to set language. Reseting to default!")
                ' If the new language cannot be loaded, the default language id is stored so the
                ' next load uses it.
                SetParameter("LANGUAGE", LanguageSupport.CONST_LCID_DEFAULT)
            End If
            'Init PropertyLibrary 
            If Not InitPropertyLib() Then
                Application.Exit()
            End If
            LanguageSupport.GetNLSStrings(Me, Nothing)
        End If

        ' Both refreshes run every time, because the dialog may have changed the port, the speed
        ' or the menu flags.
        UpdateStatusStrip()
        UpdateMenuAndToolStrip()

    End Sub

    Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiFileExit.Click, tsbExit.Click
        Application.Exit()

    End Sub

    Private Sub DiagnosisOffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiDiagnosisOffline.Click, tsbDiagnosisOffline.Click
        ' Offline diagnosis needs no port check or device detection.
        frmDiagnosis.ShowDiagnosis(False)
        frmDiagnosis.Dispose()

    End Sub
    Private Sub DiagnosisOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiDiagnosisOnline.Click, tsbDiagnosisOnline.Click

        Dim loDMCType As Integer

        ' Port exists ?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmWait.ShowWait()

        Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        Dim sComPort As String = GetParameter("COMMUNICATIONPORT")

        loDMCType = GetDMCType(sComPort, iComSpeed)


        ' force close of waitinf form
        frmWait.Close()

        ' Online diagnosis accepts either type 2 or 14 without switching types; any other result,
        ' including a failed detection, shows the connection error.
        If loDMCType = 14 Or loDMCType = 2 Then
            frmDiagnosis.ShowDiagnosis(True)
            frmDiagnosis.Dispose()
        Else
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' The terminal opens without a device-type check, after only the port check and the optional
    ''' speed scan.
    ''' </summary>
    Private Sub Terminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiServiceTerminal.Click, tsbTerminal.Click
        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmTerminal.ShowTerminal()
        frmTerminal.Dispose()

    End Sub

    Private Sub FWDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiServiceFWDownload.Click, tsbFWDownload.Click
        Dim iDMCType As Integer


        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        ' OLDFWDOWNLOAD 0 uses the wizard. Otherwise the user picks a target, types 2 and 14 start
        ' their own download, and any other returned value does nothing.
        If CInt(GetParameter("OLDFWDOWNLOAD")) = 0 Then
            frmFWDownloadWizard.ShowWizard()
            frmFWDownloadWizard.Dispose()
        Else
            iDMCType = frmFWDownloadTarget.GetTarget()

            If iDMCType = 2 Then
                FirmwareDownloadDMC02()
            End If

            If iDMCType = 14 Then
                FirmwareDownloadDMC14()
            End If

        End If
        UpdateStatusStrip()

    End Sub

    Private Sub AdvParameterization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiServiceAdvParameterization.Click, tsbAdvancedParameterization.Click
        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmWait.ShowWait()
        Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        Dim sComPort As String = GetParameter("COMMUNICATIONPORT")

        ' Advanced parameterization needs type 2, so the device is switched first. GetDMCType then
        ' confirms the switch before the dialog opens.
        SwitchToDMC(sComPort, iComSpeed, 2)

        Dim iDMCType As Integer = GetDMCType(sComPort, iComSpeed)

        frmWait.Close()

        If iDMCType = 2 Then
            frmAdvancedParameterization.ShowDialog(Me)
            frmAdvancedParameterization.Dispose()
        Else
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub ParameterUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiParameterUpload.Click, tsbParameterUpload.Click
        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmWait.ShowWait()

        Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        Dim sComPort As String = GetParameter("COMMUNICATIONPORT")

        ' Upload needs type 14; the type query afterwards decides whether the switch took effect.
        SwitchToDMC(sComPort, iComSpeed, 14)

        Dim iDMCType As Integer = GetDMCType(sComPort, iComSpeed)

        frmWait.Close()

        If iDMCType = 14 Then
            ' Get file name
            Dim lFileDialog As SaveFileDialog = CreateSaveFileDialog(LanguageSupport.GetNLSString("SELECTPARAMFILE"), LanguageSupport.GetNLSString("PARAMFILEFILTER"), GetParameter("PARAMUPLOADFILE"))

            If lFileDialog.ShowDialog(Me) = DialogResult.OK Then
                Dim sFileName As String = lFileDialog.FileName

                SetParameter("PARAMUPLOADFILE", sFileName)

                frmParameterTransfer.Upload(sFileName)
            End If
        Else
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub ParameterDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiParameterDownload.Click, tsbParameterDownload.Click
        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmWait.ShowWait()

        Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        Dim sComPort As String = GetParameter("COMMUNICATIONPORT")

        ' Download needs type 14, the same switch-then-confirm sequence as upload.
        SwitchToDMC(sComPort, iComSpeed, 14)

        Dim iDMCType As Integer = GetDMCType(sComPort, iComSpeed)

        frmWait.Close()

        If iDMCType = 14 Then
            ' Get file name
            Dim lFileDialog As OpenFileDialog = CreateOpenFileDialog(LanguageSupport.GetNLSString("SELECTPARAMFILE"), LanguageSupport.GetNLSString("PARAMFILEFILTER"), GetParameter("PARAMDOWNLOADFILE"))

            If lFileDialog.ShowDialog(Me) = DialogResult.OK Then
                Dim sFileName As String = lFileDialog.FileName

                SetParameter("PARAMDOWNLOADFILE", sFileName)

                frmParameterTransfer.Download(sFileName)
            End If
        Else
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)

        End If

    End Sub

    ''' <summary>
    ''' Offline editing only opens a file, so it needs no port or device. It starts from the last
    ''' download path but does not store the chosen file.
    ''' </summary>
    Private Sub OfflineParameterEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiOfflineParameterEdit.Click, tsbOfflineParameterEdit.Click
        ' Offline Parametrierung
        Dim lFileDialog As OpenFileDialog = CreateOpenFileDialog(LanguageSupport.GetNLSString("SELECTPARAMFILE"), LanguageSupport.GetNLSString("PARAMFILEFILTER"), GetParameter("PARAMDOWNLOADFILE"))

        If lFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim sFileName As String = lFileDialog.FileName

            frmParameterExplorer.ShowExplorer(sFileName, False)
        End If
    End Sub

    Private Sub OnlineParameterEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiOnlineParameterEdit.Click, tsbOnlineParameterEdit.Click
        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmWait.ShowWait()

        Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        Dim sComPort As String = GetParameter("COMMUNICATIONPORT")

        SwitchToDMC(sComPort, iComSpeed, 14)

        Dim iDMCType As Integer = GetDMCType(sComPort, iComSpeed)

        frmWait.Close()

        If iDMCType = 14 Then
            ' Direktzugriff. Darstellung aktueller Wert.
            frmParameterExplorer.ShowExplorer("", True)
        Else
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub ReadEM6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiReadEM6.Click
        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Perform continous detection ?
        If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
            CompleteComSpeedScan(False)
        End If

        frmWait.ShowWait()

        Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
        Dim sComPort As String = GetParameter("COMMUNICATIONPORT")


        ' EM6 reading does no type switch and accepts a device of type 2 or 14, like online
        ' diagnosis.
        Dim loDMCType As Integer = GetDMCType(sComPort, iComSpeed)

        frmWait.Close()


        If loDMCType = 14 Or loDMCType = 2 Then
            ReadEM6Data()
        Else
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' The confirmation comes first, so the port check and speed scan run only after the user
    ''' answers Yes.
    ''' </summary>
    Private Sub ClearFinalPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiClearFinalPosition.Click, tsbClearFinalPosition.Click
        Dim iComSpeed As Integer
        Dim sComPort As String
        Dim iReloadDMC As Integer

        Dim lReturnCode As Boolean

        'Abfrage
        If MsgBox(LanguageSupport.GetNLSString("CLEARFINALPOSITIONQUESTION"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            ' Port exists ?
            If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
                MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Perform continous detection ?
            If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
                CompleteComSpeedScan(False)
            End If

            ' get current communication parameters and current loaded DMC
            frmWait.ShowWait()
            iComSpeed = GetParameter("COMMUNICATIONSPEEDTERMINAL")
            sComPort = GetParameter("COMMUNICATIONPORT")

            ' load DMC02
            iReloadDMC = GetDMCType(sComPort, iComSpeed)
            ' Only type 14 is switched to type 2; any other result, including 2 or a failed query,
            ' goes straight to the command.
            If iReloadDMC = 14 Then
                SwitchToDMC(sComPort, iComSpeed, 2)
            End If


            ' execute command
            lReturnCode = ClearFinalPosition(sComPort, iComSpeed)
            ' The progress bar style is changed before the result message, because the message box
            ' blocks while the wait dialog is still open.
            frmWait.ProgressBar.Style = ProgressBarStyle.Continuous
            If lReturnCode Then
                MsgBox(LanguageSupport.GetNLSString("CLEARFINALPOSITIONSUCCESS"), MsgBoxStyle.Information)
            Else
                MsgBox(LanguageSupport.GetNLSString("CLEARFINALPOSITIONFAILED"), MsgBoxStyle.Critical)
            End If

            ' force close of waiting form
            frmWait.Close()

        End If

    End Sub

    Private Sub Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiExtrasOptions.Click, tsbOptions.Click
        ShowOptionsDialog()
    End Sub

    Public Sub ComSpeedScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiComSpeedScan.Click, tsbComSpeedScan.Click

        ' Port exists?
        If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
            MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Communicationspeed detection
        CompleteComSpeedScan(True)

        ' Change Statusstrip
        UpdateStatusStrip()

    End Sub

    Private Sub ViewToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsViewToolbar.Click
        ToolStrip.Visible = tsViewToolbar.Checked
    End Sub

    Private Sub ViewStatusbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsViewStatusbar.Click
        StatusStrip.Visible = tsViewStatusbar.Checked
    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiHelpAbout.Click, tsbAbout.Click
        ' About dialog
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Looks for manual_&lt;LANGUAGE&gt;.pdf first and then for the default-language file.
    ''' Process.Start opens the first one found with its associated viewer, and a message appears
    ''' only if neither exists.
    ''' </summary>
    Private Sub Manual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiManual.Click, tsbManual.Click
        ' Handbuch starten bzw. anzeigen

        Dim sPDFFile As String

        ' Try manual in current language
        sPDFFile = Application.StartupPath & "\manual_" & GetParameter("LANGUAGE") & ".pdf"
        If System.IO.File.Exists(sPDFFile) Then
            System.Diagnostics.Process.Start(sPDFFile)
            Exit Sub
        End If

        ' Try manual in default language
        sPDFFile = Application.StartupPath & "\manual_" & LanguageSupport.CONST_LCID_DEFAULT & ".pdf"
        If System.IO.File.Exists(sPDFFile) Then
            System.Diagnostics.Process.Start(sPDFFile)
            Exit Sub
        End If

        ' Kein Handbuch verfügbar
        MsgBox(LanguageSupport.GetNLSString("MANUALNOTFOUND"), MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' A type 2 download first requires a successful firmware-version read. The start form is
    ''' disposed on both paths before the file dialog opens.
    ''' </summary>
    Private Sub FirmwareDownloadDMC02()

        If Not frmFWDownloadStart.GetFWVersion() Then
            frmFWDownloadStart.Dispose()
            Exit Sub
        End If
        frmFWDownloadStart.Dispose()

        ' Reading of firmware versions successful, get file name
        Dim lFileDialog As OpenFileDialog = CreateOpenFileDialog(LanguageSupport.GetNLSString("SELECTHEXFILE"), LanguageSupport.GetNLSString("HEXFILEFILTER"), GetParameter("FWDOWNLOADFILEDMC02"))

        If lFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim sFileName As String = lFileDialog.FileName

            SetParameter("FWDOWNLOADFILEDMC02", sFileName)

            ' Show firmware download dialog
            frmFWDownload.DownloadDMC02(sFileName)

        End If

    End Sub

    Private Sub FirmwareDownloadDMC14()

        ' Type 14 downloads skip the version read and go straight to file selection, keeping their
        ' own last-path parameter.
        Dim lFileDialog As OpenFileDialog = CreateOpenFileDialog(LanguageSupport.GetNLSString("SELECTHEXFILE"), LanguageSupport.GetNLSString("HEXFILEFILTER"), GetParameter("FWDOWNLOADFILEDMC14"))

        If lFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim sFileName As String = lFileDialog.FileName

            SetParameter("FWDOWNLOADFILEDMC14", sFileName)

            ' Show firmware download dialog
            frmFWDownload.DownloadDMC14(sFileName)

        End If

    End Sub

    ''' <summary>
    ''' Prompts until a valid drive serial is entered or the box is left empty, which cancels. Valid
    ''' serials are 150000 to 400000 inclusive, or 1000000 and above; for example "250000" passes,
    ''' "500000" is rejected and "abc" parses as 0 and is rejected. The last entry is shown again
    ''' after a rejection.
    ''' </summary>
    Public Sub ReadEM6Data()
        Dim sInput As String = ""
        Dim iInput As Integer

        Do
            sInput = InputBox(LanguageSupport.GetNLSString("ENTERDRIVESERIAL"), LanguageSupport.GetNLSString("APPNAME"), sInput)
            If sInput = "" Then
                Exit Sub
            Else
                If Not Integer.TryParse(sInput, iInput) Then
                    iInput = 0
                End If
                If (iInput >= 150000 And iInput <= 400000) Or iInput >= 1000000 Then
                    Exit Do
                Else
                    MessageBox.Show(LanguageSupport.GetNLSString("DRIVESERIALINVALID"), LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Loop

        frmEM6Data.ReadData(iInput)
        frmEM6Data.Dispose()

    End Sub

    ''' <summary>
    ''' Prompts for a serial, stores it, runs the parameter query on a worker thread, and downloads
    ''' the resulting file to a type 14 device. The download happens only if the worker reports
    ''' success.
    ''' </summary>
    Private Sub GenerateParameterFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiGenerateParameterFile.Click

        Dim sLastActuatorSerial As String
        Dim sInput As String
        Dim iInput As Integer

        sLastActuatorSerial = My.Settings.ActuatorSerial

        ' Request dialog for actuator serial number
        Do
            ' Each retry starts again from the saved serial, not from the rejected entry.
            sInput = sLastActuatorSerial
            sInput = InputBox(LanguageSupport.GetNLSString("ENTERDRIVESERIAL"), LanguageSupport.GetNLSString("APPNAME"), sInput)

            If sInput = "" Then
                Exit Sub
            Else

                ' Every "DA" is removed case-insensitively before parsing. For example, "da250000"
                ' becomes "250000", is padded to "0250000" and parses to 250000, which is valid;
                ' "DA12345" gives 12345, which is below range.
                If sInput.ToUpper.Contains("DA") Then
                    sInput = sInput.ToUpper.Replace("DA", "")
                End If

                sInput = sInput.PadLeft(7, "0"c)

                'Check if serial number is valid (do not care if the number START with a "DA")
                If Not Integer.TryParse(sInput, iInput) Then
                    iInput = 0
                End If

                If (iInput >= 150000 And iInput <= 400000) Or iInput >= 1000000 Then
                    Exit Do
                Else
                    MessageBox.Show(LanguageSupport.GetNLSString("DRIVESERIALINVALID"), LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Loop


        ' The serial is saved as seven digits, for example "0250000", so the next prompt shows the
        ' normalized form.
        My.Settings.ActuatorSerial = iInput.ToString("0000000")
        My.Settings.Save()


        'Initialize Waitform and Startup Ifax Thread
        Dim hWork As New dPlatform.WindowsForms.WaitDialogWorker("Abrufen der Antriebsparameter...")


        ' Set before Start, because the worker reads it as soon as it runs.
        sActuatorSerialnumber = iInput.ToString("0000000")

        IfaxThread = New System.Threading.Thread(AddressOf IfaxWebserviceThread)
        IfaxThread.Start()

        'Wait for beeing finished
        Do While IfaxThread.IsAlive
            ' DoEvents keeps the window painting while the loop polls the thread. The results are
            ' read only after IsAlive turns false.
            Application.DoEvents()
        Loop

        ' Close Waiting Dialog
        hWork.Dispose()

        'Transfer Parameterer to Matic C
        If IfaxQueryResult Then


            ' The port check and the speed scan happen only after the file exists, so a missing
            ' port leaves the file written but not downloaded.
            If Not ComPortExists(GetParameter("COMMUNICATIONPORT")) Then
                MsgBox(LanguageSupport.GetNLSString("COMPORTNOTFOUND"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Perform continous detection ?
            If CInt(GetParameter("CONTINOUSCOMSPEEDDETECTION")) = 1 Then
                CompleteComSpeedScan(False)
            End If

            frmWait.ShowWait()

            Dim iComSpeed As Integer = GetParameter("COMMUNICATIONSPEEDTERMINAL")
            Dim sComPort As String = GetParameter("COMMUNICATIONPORT")

            SwitchToDMC(sComPort, iComSpeed, 14)

            Dim iDMCType As Integer = GetDMCType(sComPort, iComSpeed)

            frmWait.Close()

            ' Downloads the file whose path StoreMC2File placed in sDownloadFileName.
            If iDMCType = 14 Then
                'Download File
                frmParameterTransfer.Download(sDownloadFileName)
            Else
                MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), MsgBoxStyle.Critical)

            End If


        End If


    End Sub

#End Region

#Region "Ifax"

    ''' <summary>
    ''' Runs on the worker thread. It resets the result, queries device parameters by "DA" plus the
    ''' serial, converts the parameter names, and sets IfaxQueryResult to True only once the .mc2
    ''' file is stored. An empty answer shows a message and leaves the result False. The function's
    ''' return value is not used by the caller, which reads the shared field instead.
    ''' </summary>
    Private Function IfaxWebserviceThread() As Boolean

        Try
            IfaxQueryResult = False

            Dim aaResults() As NVP = Device.GetDeviceParametersFromSerialNumber("DA" & sActuatorSerialnumber)

            If aaResults Is Nothing Then
                MsgBox("Ifax Abfrage nach Antrieb " & sActuatorSerialnumber & " lieferte keine Daten!", MsgBoxStyle.Critical)
                Exit Function
            End If


            ' The names must be converted before the provider is built from the array.
            NVPNameConverter.ConvertToSISI(aaResults)
            Dim objParameterValueProvider = New ParameterValueProvider(aaResults)

            Dim lDrivePrototype As String = objParameterValueProvider.GetValue("S1I64SI0").CompareTo(ParameterValueProvider.E_PARAMETERRESULT.OK)

            ' Store MC2 File inin order directory
            If StoreMC2File(objParameterValueProvider) Then
                IfaxQueryResult = True
            End If
        Catch ex As ThreadAbortException
            ' Intentionally left empty
        Catch ex As Exception
            Dim edgui = New dPlatform.WindowsForms.ExceptionReporterDialog(ex)
            edgui.ShowDialog()
            edgui.Dispose()
        End Try


    End Function


    ''' <summary>
    ''' Writes the provider's parameter list to &lt;OrderParameterPathMC&gt;\&lt;formatted
    ''' serial&gt;.mc2 and returns True. Any exception, including an unset path or a missing
    ''' oCfgService, is reported and gives False.
    ''' </summary>
    Private Function StoreMC2File(ByRef oPVP As ParameterValueProvider) As Boolean

        Try

            Dim sOrderParameterPath As String = oCfgService.ReadStringOrException("dPlatform.OrderParameterPathMC")

            ' An empty path is turned into an exception so that it is reported through the same
            ' catch as other errors.
            If String.IsNullOrEmpty(sOrderParameterPath) Then
                Throw New ArgumentException("Global Parameter not set!\r\nParameter: Dim sOrderParameterPath As String = ")
            End If

            Dim MC2File As New IM2File
            Dim aMC2Parameters As NVP() = oPVP.GetParameterList()

            ' sDownloadFileName is set before the save. If the save fails it still holds the path,
            ' but the caller reads it only when this function returned True.
            sDownloadFileName = IO.Path.Combine(sOrderParameterPath, MaticTools.SerialNumber(sActuatorSerialnumber) & ".mc2")

            MC2File.SaveToFile(sDownloadFileName, "{00000000-0000-0000-0000-000000000010}", aMC2Parameters)
            Return True

        Catch ex As Exception
            Dim edgui = New dPlatform.WindowsForms.ExceptionReporterDialog(ex)
            edgui.ShowDialog()
            edgui.Dispose()
        End Try

        Return False

    End Function

#End Region

    ''' <summary>
    ''' Opens the configuration dialog on the configuration object held by SAM.AppServices, and
    ''' disposes the dialog once it closes.
    ''' </summary>
    Private Sub GlobalConfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsiGlobalConfiguration.Click

        Dim configDlg As New dPlatform.WindowsForms.ConfigParamDialog

        configDlg.ShowDialog(Me, SAM.AppServices.Config)
        configDlg.Dispose()

    End Sub

End Class
