''' <summary>
''' Drives a firmware download to an embedded device over a serial port, using one of two COM
''' programming wrappers: DownloadDMC02 uses the ATM wrapper and DownloadDMC14 uses the LPC wrapper.
''' Each download shows this form modelessly over frmMain and runs its init, open, sync, erase and
''' program steps in order on the UI thread. SignalOperation, LogOperation and ReportError log every
''' step to the Journal list. ProgressBar2 marks the overall step reached, while ProgressBar1
''' follows the wrapper's CompletionPercentChanged events. Cancellation is a shared flag: cmdCancel
''' sets m_bCancel, the event handlers and the DMC14 sync loop poll it, and Application.DoEvents
''' calls let that click be handled mid-download.
''' </summary>
Public Class frmFWDownload

    ''' <summary>
    ''' Each download creates one of these two wrapper objects at its start and sets it to Nothing
    ''' after ispDeinit at its end. WithEvents routes their CompletionPercentChanged events to the
    ''' handlers below.
    ''' </summary>
    Dim WithEvents oLPCISP As LPCISPWRAPPERLib.LPCProg
    Dim WithEvents oATMISP As ATMISPWRAPPERLib.ATMProg
    ''' <summary>
    ''' Copy of the file passed to the current download; the hex file parsing step reads it from
    ''' here.
    ''' </summary>
    Dim sFilename As String
    ''' <summary>
    ''' Set only when every step of the last download succeeded; OK_Button uses it to decide whether
    ''' to start the main form's speed scan.
    ''' </summary>
    Dim m_bSuccess As Boolean = False
    ''' <summary>
    ''' Raised by cmdCancel and cleared by EnableCancelButton, so a click only counts if it arrives
    ''' after the current cancellable step began.
    ''' </summary>
    Dim m_bCancel As Boolean = False
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' After a successful download, the main form's ComSpeedScan_Click handler runs with this
        ' click's sender and arguments before the dialog closes; after a failure it is skipped.
        If m_bSuccess Then frmMain.ComSpeedScan_Click(sender, e)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmFWDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GetNLSStrings(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Programs the device through the ATM wrapper in this order: init, open port, sync, read
    ''' bootloader version, erase, blank check, parse hex file, program, enter application mode. A
    ''' failing step logs its error through ReportError and jumps to the shared exit, which still
    ''' deinitializes the wrapper and re-enables OK. The caller gets no return value and must rely
    ''' on the journal or m_bSuccess.
    ''' </summary>
    Public Sub DownloadDMC02(ByVal FileName As String)
        Dim AtmError As Integer
        Dim strQueryResult As String = ""
        Dim FileInf As IO.FileInfo
        Dim i As Integer

        ' OK stays disabled for the whole download so the dialog cannot be closed mid-programming;
        ' only the shared exit re-enables it.
        OK_Button.Enabled = False

        m_bSuccess = False
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0

        lblFileName.Text = FileName
        FileInf = New IO.FileInfo(FileName)
        lblFileDate.Text = FileInf.LastWriteTime.ToString
        lblBaudrate.Text = PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02") & " kb/s"
        FileInf = Nothing
        sFilename = FileName

        Journal.Items.Clear()
        ' Shown modeless with frmMain as owner; the rest of this method runs synchronously, so
        ' screen updates depend on the DoEvents calls in LogOperation and the progress handlers.
        Me.Show(frmMain)
        LogOperation(GetNLSString("STARTDOWNLOAD"), 1)

        Try
            oATMISP = New ATMISPWRAPPERLib.ATMProgClass()

            ' The wrapper reports failure as a non-zero code, which GetErrorText turns into the
            ' description logged by ReportError.
            AtmError = oATMISP.ispInit()
            If AtmError <> 0 Then
                ReportError(GetNLSString("ISPINITFAILED"), oATMISP.GetErrorText(AtmError))
                GoTo FirmwareDownloadFailed
            End If

            LogOperation(GetNLSString("COMMUNICATIONLIBRARY") & " " & oATMISP.GetVersion() & " " & GetNLSString("INITIALIZED"), 0)
        Catch ex As Exception
            ' Reached if creating or initializing the COM object throws; oATMISP may then still be
            ' Nothing, which the exit block checks before calling ispDeinit.
            MessageBox.Show(GetNLSString("LIBRARYINITFAILED") & vbCrLf + ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo FirmwareDownloadFailed
        End Try

        ProgressBar2.Value = 1

        'Open port for communication with embedded.
        SignalOperation(GetNLSString("OPENINGPORT"))
        AtmError = oATMISP.ispOpenPort(PropertyLib.GetParameter("COMMUNICATIONPORT"), PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02"))
        If AtmError <> 0 Then
            ReportError(GetNLSString("OPENPORTFORPORT") & " " & PropertyLib.GetParameter("COMMUNICATIONPORT") & " Speed " & PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02") & " " & GetNLSString("FAILED"), oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If

        'Sync with target device
        SignalOperation(GetNLSString("SYNCHRONIZING"))
        ' Trace: with i starting at 2, the loop makes at most three ispSyncTarget calls. After
        ' each failure the user is asked to repower and may cancel. After the third failure i is
        ' 0, so the error is reported and the download exits even if the user chose OK.
        i = 2 : 'Try 2 times until user must repower device.
        Do
            AtmError = oATMISP.ispSyncTarget()
            If AtmError <> 0 Then
                If MessageBox.Show(GetNLSString("SYNCHRONIZEREPOWER"), GetNLSString("APPNAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then
                    ReportError(GetNLSString("SYNCHRONIZETARGET") & " " & GetNLSString("FAILED"), oATMISP.GetErrorText(AtmError))
                    GoTo FirmwareDownloadExit
                End If
            End If
            If AtmError <> 0 And i <= 0 Then
                ReportError(GetNLSString("SYNCHRONIZETARGET") & " " & GetNLSString("FAILED"), oATMISP.GetErrorText(AtmError))
                GoTo FirmwareDownloadExit
            End If
            i = i - 1
        Loop Until AtmError = 0
        LogOperation(GetNLSString("SYNCHRONIZETARGETSUCCEEDED") & " " & strQueryResult, 0)

        ProgressBar2.Value = 10

        'Read bootloader
        SignalOperation(GetNLSString("READBOOTLOADER"))
        AtmError = oATMISP.ispReadBootloaderVersion(strQueryResult)
        If AtmError <> 0 Then
            ReportError(GetNLSString("READBOOTLOADERFAILED"), oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("BOOTLOADERVERSION") & " " & strQueryResult, 0)

        ProgressBar2.Value = 15

        'Erase entire device
        SignalOperation(GetNLSString("ERASEDEVICE"))
        AtmError = oATMISP.ispEraseDevice()
        If AtmError <> 0 Then
            ReportError(GetNLSString("ERASEDEVICEFAILED"), oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("ERASEDEVICESUCCEEDED"), 0)

        ProgressBar2.Value = 35

        'Blank check device
        SignalOperation(GetNLSString("BLANKCHECKDEVICE"))
        AtmError = oATMISP.ispBlankCheckDevice(strQueryResult)
        If AtmError <> 0 Then
            ReportError(GetNLSString("BLANKCHECKDEVICEFAILED") & " " & strQueryResult, oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("BLANKCHECKDEVICESUCCEEDED"), 0)

        ProgressBar2.Value = 40

        'Call ispParseHexFile to read hexfile. Check strQueryResult for the comma
        'seperated page numbers of the blocks that were read from hexfile and were erased.
        SignalOperation(GetNLSString("PARSEHEXFILE"))
        AtmError = oATMISP.ispParseHexFile(sFilename, strQueryResult)
        If AtmError <> 0 Then
            ReportError(GetNLSString("PARSEHEXFILEFAILED") & " " & strQueryResult, oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("PARSEHEXFILESUCCEEDED") & " " & strQueryResult, 0)

        ' Cancel is enabled only around programming, where a click makes the progress handler call
        ' ispAsyncCancel; EnableCancelButton also clears any earlier click.
        EnableCancelButton()
        ProgressBar2.Value = 45
        'Program the device Call ispProgramDevice
        SignalOperation(GetNLSString("PROGRAMDEVICE"))
        AtmError = oATMISP.ispProgramDevice()
        If AtmError <> 0 Then
            ReportError(GetNLSString("PROGRAMDEVICEFAILED"), oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("PROGRAMDEVICESUCCEEDED"), 0)
        DisableCancelButton()

        ProgressBar2.Value = 95

        'Leaving bootloader area
        SignalOperation(GetNLSString("STARTAPPLICATION"))
        AtmError = oATMISP.ispEnterAppliMode()
        If AtmError <> 0 Then
            ReportError(GetNLSString("STARTAPPLICATIONFAILED"), oATMISP.GetErrorText(AtmError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("STARTAPPLICATIONSUCCEEDED"), 0)

        lblOperation.Text = GetNLSString("FWDOWNLOADFINISHED")
        LogOperation(lblOperation.Text, 0)
        m_bSuccess = True
        ProgressBar1.Value = 100
        ProgressBar2.Value = 100
' Both labels mark the same point, so failure, early exit and success all share this one cleanup
' path.
FirmwareDownloadFailed:
FirmwareDownloadExit:
        'De-initialize communication library
        DisableCancelButton()

        If Not oATMISP Is Nothing Then
            oATMISP.ispDeinit()
        End If

        oATMISP = Nothing

        OK_Button.Enabled = True
    End Sub


    ''' <summary>
    ''' Programs the device through the LPC wrapper. Unlike DownloadDMC02, it parses the hex file
    ''' before opening the port, so an unreadable file fails before the device is touched. It also
    ''' sets the oscillator frequency from OSCILLATORDMC14 before syncing and reads the device ID.
    ''' There is no blank check or enter-application step.
    ''' </summary>
    Public Sub DownloadDMC14(ByVal FileName As String)
        Dim LpcError As Integer
        Dim strQueryResult As String = ""
        Dim FileInf As IO.FileInfo
        Dim i As Integer

        OK_Button.Enabled = False

        m_bSuccess = False
        ' Cleared here as well as in EnableCancelButton, so a click left over from an earlier
        ' download cannot make an init failure log USERABORT at FirmwareDownloadFailed.
        m_bCancel = False
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0

        lblFileName.Text = FileName
        FileInf = New IO.FileInfo(FileName)
        lblFileDate.Text = FileInf.LastWriteTime.ToString
        lblBaudrate.Text = PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC14") & " kb/s"
        FileInf = Nothing
        sFilename = FileName

        Journal.Items.Clear()
        Me.Show(frmMain)
        LogOperation(GetNLSString("STARTDOWNLOAD"), 1)

        Try
            oLPCISP = New LPCISPWRAPPERLib.LPCProgClass()

            LpcError = oLPCISP.ispInit()
            If LpcError <> 0 Then
                ReportError(GetNLSString("ISPINITFAILED"), oLPCISP.GetErrorText(LpcError))
                GoTo FirmwareDownloadFailed
            End If

            LogOperation(GetNLSString("COMMUNICATIONLIBRARY") & " " & oLPCISP.GetVersion() & " " & GetNLSString("INITIALIZED"), 0)
        Catch ex As Exception
            MessageBox.Show(GetNLSString("LIBRARYINITFAILED") & vbCrLf + ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo FirmwareDownloadFailed
        End Try


        ProgressBar2.Value = 10

        'Parse hexfile
        SignalOperation(GetNLSString("PARSEHEXFILE"))
        LpcError = oLPCISP.ispParseHexFile(sFilename, strQueryResult)
        If LpcError <> 0 Then
            ReportError(GetNLSString("PARSEHEXFILEFAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("PARSEHEXFILESUCCEEDED") & " " & strQueryResult, 0)

        ProgressBar2.Value = 11

        'Open port for communication with embedded.
        SignalOperation(GetNLSString("OPENINGPORT"))
        LpcError = oLPCISP.ispOpenPort(PropertyLib.GetParameter("COMMUNICATIONPORT"), PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC14"))
        If LpcError <> 0 Then
            ReportError(GetNLSString("OPENPORTFORPORT") & " " & PropertyLib.GetParameter("COMMUNICATIONPORT") & " Speed " & PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC14") & " " & GetNLSString("FAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If

        ' Cancel is offered during synchronization, which can retry many times, and again later
        ' during programming.
        EnableCancelButton()
        ProgressBar2.Value = 13

        'Sync with target device
        SignalOperation(GetNLSString("SYNCHRONIZING"))
        LpcError = oLPCISP.ispSetOscFrequency(PropertyLib.GetParameter("OSCILLATORDMC14"))
        If LpcError <> 0 Then
            ReportError(GetNLSString("SYNCHRONIZETARGET") & " " & GetNLSString("FAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If

        ' Up to 30 ispSyncTarget attempts are made. Each failure uses one attempt and lets
        ' DoEvents process a cancel click, which ends the loop at its next test. The thirtieth
        ' failure reports the error and jumps to FirmwareDownloadFailed.
        i = 30
        Do While Not m_bCancel
            LpcError = oLPCISP.ispSyncTarget()
            If LpcError = 0 Then Exit Do
            i = i - 1
            If i <= 0 Then
                ReportError(GetNLSString("SYNCHRONIZETARGET") & " " & GetNLSString("FAILED"), oLPCISP.GetErrorText(LpcError))
                GoTo FirmwareDownloadFailed
            End If
            Application.DoEvents()
        Loop
        ' A cancel during sync takes the Failed path so USERABORT is logged.
        If m_bCancel Then GoTo FirmwareDownloadFailed
        LogOperation(GetNLSString("SYNCHRONIZETARGETSUCCEEDED"), 0)
        DisableCancelButton()

        ProgressBar2.Value = 15

        'Read bootloader
        SignalOperation(GetNLSString("READBOOTLOADER"))
        LpcError = oLPCISP.ispReadBootloaderVersion(strQueryResult)
        If LpcError <> 0 Then
            ReportError(GetNLSString("READBOOTLOADERFAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("BOOTLOADERVERSION") & " " & strQueryResult, 0)

        ProgressBar2.Value = 20

        SignalOperation(GetNLSString("READDEVICEID"))
        LpcError = oLPCISP.ispReadDeviceId(strQueryResult)
        If LpcError <> 0 Then
            ReportError(GetNLSString("READDEVICEIDFAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("DEVICEID") & ": " & strQueryResult, 0)

        ProgressBar2.Value = 25

        'Erase entire device
        SignalOperation(GetNLSString("ERASEDEVICE"))
        LpcError = oLPCISP.ispEraseDevice()
        If LpcError <> 0 Then
            ReportError(GetNLSString("ERASEDEVICEFAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If
        LogOperation(GetNLSString("ERASEDEVICESUCCEEDED"), 0)

        ' Clears any click made since sync finished, so only clicks during programming count from
        ' here.
        EnableCancelButton()
        ProgressBar2.Value = 45

        'Program the device
        SignalOperation(GetNLSString("PROGRAMDEVICE"))
        LpcError = oLPCISP.ispProgramDevice()
        If LpcError <> 0 Then
            ReportError(GetNLSString("PROGRAMDEVICEFAILED"), oLPCISP.GetErrorText(LpcError))
            GoTo FirmwareDownloadExit
        End If
        DisableCancelButton()

        ' Even when ispProgramDevice returns zero, a cancel raised while it ran sends control to
        ' the Failed path instead of declaring success.
        If m_bCancel Then GoTo FirmwareDownloadFailed

        LogOperation(GetNLSString("PROGRAMDEVICESUCCEEDED"), 0)

        lblOperation.Text = GetNLSString("FWDOWNLOADFINISHED")
        LogOperation(lblOperation.Text, 0)
        m_bSuccess = True
        ProgressBar1.Value = 100
        ProgressBar2.Value = 100

FirmwareDownloadFailed:
        ' Both the jumps to this label and the success fall-through pass here. The abort entry is
        ' added only when the cancel flag is raised, and it is logged with type 2, the same as
        ' errors.
        If m_bCancel Then LogOperation(GetNLSString("USERABORT"), 2)
FirmwareDownloadExit:
        DisableCancelButton()

        If Not oLPCISP Is Nothing Then oLPCISP.ispDeinit()
        oLPCISP = Nothing

        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds an entry to the Journal list with lType as its image index (0 for results, 1 for a
    ''' started step, 2 for errors, as used here). It then scrolls the entry into view and pumps
    ''' messages so the form repaints and cancel clicks are handled during the blocking download.
    ''' </summary>
    Sub LogOperation(ByVal sText As String, ByVal lType As Integer)
        Call Journal.Items.Add(sText, lType).EnsureVisible()
        Call Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Logs two error entries: the step's failure text, then the wrapper's description of the error
    ''' code.
    ''' </summary>
    Sub ReportError(ByVal sText As String, ByVal sAddText As String)
        LogOperation(sText, 2)
        LogOperation(GetNLSString("DESCRIPTION") & " " & sAddText, 2)
    End Sub
    ''' <summary>
    ''' Shows the current step in lblOperation and journals it as a started step.
    ''' </summary>
    Sub SignalOperation(ByVal sText As String)
        lblOperation.Text = sText
        LogOperation(sText, 1)
    End Sub

    ''' <summary>
    ''' Called by the LPC wrapper as an operation progresses; ProgressBar1 shows the per-step
    ''' percentage while ProgressBar2 keeps the overall milestone. DoEvents lets a cancel click
    ''' land, and on each event a raised flag asks the wrapper to stop through ispAsyncCancel.
    ''' </summary>
    Private Sub oLPCISP_CompletionPercentChanged(ByVal lPercent As Integer) Handles oLPCISP.CompletionPercentChanged
        ProgressBar1.Value = lPercent
        Application.DoEvents()
        If m_bCancel Then oLPCISP.ispAsyncCancel()
    End Sub

    ''' <summary>
    ''' Same as the LPC handler, for the ATM wrapper.
    ''' </summary>
    Private Sub oATMISP_CompletionPercentChanged(ByVal lPercent As Integer) Handles oATMISP.CompletionPercentChanged
        ProgressBar1.Value = lPercent
        Application.DoEvents()
        If m_bCancel Then oATMISP.ispAsyncCancel()
    End Sub

    ''' <summary>
    ''' Only sets the flag; the download reacts at its next poll in the sync loop or a progress
    ''' event.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        m_bCancel = True
    End Sub

    Private Sub EnableCancelButton()
        m_bCancel = False
        cmdCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves m_bCancel as it is, so DownloadDMC14 can still test it after disabling the button.
    ''' </summary>
    Private Sub DisableCancelButton()
        cmdCancel.Enabled = False
    End Sub

End Class
