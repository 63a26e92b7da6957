' A three-step modal wizard that writes a hex firmware file to a module over the serial port.
' InitWizardStep shows one tab page per step and relabels the Back and Next buttons. The two
' button handlers move between steps based on m_eActualStep, which is the state every handler
' shares. Entering the Introduction step probes the bus for the module type and its firmware text.
' Entering DownloadFirmware switches the module to boot mode and runs DownloadDMC02 or
' DownloadDMC14 synchronously on the UI thread, while DoEvents calls let the Cancel button set
' m_bDownloadCancel during the run.
Imports System.IO
Imports DrehmomentBase
Imports DrehmomentLib
Imports DrehmomentBase.Base
Imports DrehmomentBase.CommunicationBase
Imports DrehmomentBase.I18N
Imports DrehmomentLib.SerialBusI18N
Imports DrehmomentLib.SerialBusFunctions

Public Class frmFWDownloadWizard

    ''' <summary>
    ''' CStr of a step gives its number, so the tab caption reads as the translated word STEP
    ''' followed by 1, 2 or 3.
    ''' </summary>
    Public Enum DownloadWizardSteps
        Introduction = 1
        ChooseFirmware = 2
        DownloadFirmware = 3
    End Enum

    ''' <summary>
    ''' GetDMCType's integer result is cast straight into this enum. ToString gives the member name,
    ''' which is used to build keys such as FWDOWNLOADFILEDMC14 and WIZARDCHOOSEDMC02 and is also
    ''' shown in the device combo box.
    ''' </summary>
    Public Enum TargetModule
        Unknown = -1
        DMC02 = 2
        DMC14 = 14
    End Enum

    ''' <summary>
    ''' Declared WithEvents so that CompletionPercentChanged reaches the handlers at the end of the
    ''' class. Each wrapper is created at the start of its download routine and set to Nothing in
    ''' that routine's Cleanup.
    ''' </summary>
    Private WithEvents m_coLPCISP As LPCISPWRAPPERLib.LPCProg
    Private WithEvents m_coATMISP As ATMISPWRAPPERLib.ATMProg

    ''' <summary>
    ''' Both button handlers dispatch on this value, so it must be set only through InitWizardStep.
    ''' </summary>
    Public m_eActualStep As DownloadWizardSteps
    ''' <summary>
    ''' Set by detection in the Introduction step and overwritten by the combo box handler. It
    ''' selects the download routine and the saved-path parameter key.
    ''' </summary>
    Public m_eTargetModule As TargetModule
    ''' <summary>
    ''' Handed to GetDMCType during the Introduction step and then shown in TbConnectedFirmware.
    ''' </summary>
    Public m_sConnectedModuleFW As String = ""
    ''' <summary>
    ''' Reset each time the download step is entered and set by Back during a download. The DMC14
    ''' sync loop and both progress handlers read it, and the handlers call ispAsyncCancel when it
    ''' is set.
    ''' </summary>
    Public m_bDownloadCancel As Boolean

    Public Sub ShowWizard()
        ' Translation runs before the first step because that step already probes the device and
        ' fills controls before ShowDialog displays the form.
        LanguageSupport.GetNLSStrings(Me, Nothing)
        InitWizardStep(DownloadWizardSteps.Introduction)
        Me.ShowDialog()
    End Sub

    '========
    '= Init Wizardstep
    Private Sub InitWizardStep(valActualStep As DownloadWizardSteps)
        Dim sPort As String
        Dim lBaudrate As Integer
        ' Both values are read whenever any step is entered, although only Introduction and
        ' DownloadFirmware use them. CInt throws if the speed parameter is not numeric.
        sPort = PropertyLib.GetParameter("COMMUNICATIONPORT")
        lBaudrate = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))

        m_eActualStep = valActualStep
        Select Case m_eActualStep
            Case DownloadWizardSteps.Introduction
                ' Probing blocks the UI thread, so a marquee wait form is shown until the module
                ' type has been read.
                frmWait.ShowWait(False, ProgressBarStyle.Marquee, "", "")
                SerialBusFunctions.SwitchToDMC(sPort, lBaudrate, TargetModule.DMC14)
                m_eTargetModule = CType(SerialBusFunctions.GetDMCType(sPort, lBaudrate, m_sConnectedModuleFW), TargetModule)
                frmWait.Close()

                ' Each step clears all tabs and adds only its own page, so the user can move
                ' between steps only with Back and Next.
                TabControl_WizardSteps.TabPages.Clear()
                TabControl_WizardSteps.TabPages.Add(TabIntroduction)
                LanguageSupport.TranslateControl(TabControl_WizardSteps, Nothing)
                TabControl_WizardSteps.SelectedTab.Text = LanguageSupport.GetNLSString("STEP") & " " & CStr(valActualStep)

                BtnBack.Text = LanguageSupport.GetNLSString("CMDCANCEL")
                BtnBack.Enabled = True
                BtnNext.Text = LanguageSupport.GetNLSString("CMDNEXT")
                ' Next starts disabled and is enabled by cbConnectedDevice_SelectedValueChanged
                ' once the selection is not Unknown.
                BtnNext.Enabled = False

                cbConnectedDevice.Items.Clear()
                ' When detection fails, all three values are offered on a window-coloured
                ' background so the user picks the module by hand. Next stays disabled while
                ' Unknown is selected.
                If m_eTargetModule = TargetModule.Unknown Then
                    cbConnectedDevice.BackColor = Drawing.SystemColors.Window
                    cbConnectedDevice.Items.Add(TargetModule.Unknown)
                    cbConnectedDevice.Items.Add(TargetModule.DMC02)
                    cbConnectedDevice.Items.Add(TargetModule.DMC14)
                    cbConnectedDevice.SelectedItem = TargetModule.Unknown
                Else
                    cbConnectedDevice.BackColor = Drawing.SystemColors.Control
                    cbConnectedDevice.Items.Add(m_eTargetModule)
                    ' Setting SelectedItem changes the selection and raises SelectedValueChanged,
                    ' which copies the value back into m_eTargetModule and enables Next for a
                    ' detected module.
                    cbConnectedDevice.SelectedItem = m_eTargetModule
                End If
                TbConnectedFirmware.Text = m_sConnectedModuleFW
            Case DownloadWizardSteps.ChooseFirmware
                TabControl_WizardSteps.TabPages.Clear()
                TabControl_WizardSteps.TabPages.Add(TabChooseFirmware)
                LanguageSupport.TranslateControl(TabControl_WizardSteps, Nothing)
                TabControl_WizardSteps.SelectedTab.Text = LanguageSupport.GetNLSString("STEP") & " " & CStr(valActualStep)

                BtnBack.Text = LanguageSupport.GetNLSString("CMDBACK")
                BtnBack.Enabled = True
                BtnNext.Text = LanguageSupport.GetNLSString("CMDSTART")
                BtnNext.Enabled = False

                tbFirmwarePath.Text = ""
                Rtb_ChooseFWInfo.Text = ""
                ' The saved path for the module is loaded, or the shared documents folder if none
                ' was saved. A folder fails File.Exists in tbFirmwarePath_TextChanged, so Start
                ' stays disabled until a file is chosen.
                If m_eTargetModule <> TargetModule.Unknown Then
                    Rtb_ChooseFWInfo.Text = LanguageSupport.GetNLSString("WIZARDCHOOSE" & m_eTargetModule.ToString)
                    tbFirmwarePath.Text = PropertyLib.GetParameter("FWDOWNLOADFILE" & m_eTargetModule.ToString)
                    If tbFirmwarePath.Text.Length = 0 Then tbFirmwarePath.Text = GeneralFunctions.GetSharedDocumentsDir()
                End If
            Case DownloadWizardSteps.DownloadFirmware
                TabControl_WizardSteps.TabPages.Clear()
                TabControl_WizardSteps.TabPages.Add(TabDownloadFirmware)
                LanguageSupport.TranslateControl(TabControl_WizardSteps, Nothing)
                TabControl_WizardSteps.SelectedTab.Text = LanguageSupport.GetNLSString("STEP") & " " & CStr(valActualStep)

                ' Both buttons are disabled while downloading. DownloadDMC14 re-enables Back, now
                ' labelled Cancel, only during its cancellable phases, and both routines enable
                ' Next, labelled OK, when they finish.
                BtnBack.Enabled = False
                BtnBack.Text = LanguageSupport.GetNLSString("CMDCANCEL")
                BtnNext.Enabled = False
                BtnNext.Text = LanguageSupport.GetNLSString("CMDOK")

                lvJournal.Items.Clear()

                ' Cleared before every run so that a cancel from an earlier attempt does not stop
                ' this one at once.
                m_bDownloadCancel = False
                ' The boot mode switch uses the terminal baud rate. Each download routine then
                ' opens the port again through its ISP wrapper at its own firmware speed.
                SerialBusFunctions.SwitchToBootmode(sPort, lBaudrate)
                ' The whole download runs inside this call, which itself runs inside
                ' BtnNext_Click. The form responds only through DoEvents in LogOperation and the
                ' progress handlers.
                If m_eTargetModule = TargetModule.DMC02 Then DownloadDMC02(tbFirmwarePath.Text)
                If m_eTargetModule = TargetModule.DMC14 Then DownloadDMC14(tbFirmwarePath.Text)
            Case Else
                'Do Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Back closes the wizard from Introduction and returns from ChooseFirmware to Introduction,
    ''' which probes the device again. During a download it only sets the cancel flag, because the
    ''' download routine is still on the call stack and acts on the flag itself.
    ''' </summary>
    Private Sub BtnBack_Click(sender As Object, e As EventArgs) Handles BtnBack.Click
        Select Case m_eActualStep
            Case DownloadWizardSteps.Introduction
                Me.Close()
            Case DownloadWizardSteps.ChooseFirmware
                InitWizardStep(DownloadWizardSteps.Introduction)
            Case DownloadWizardSteps.DownloadFirmware
                ' This case runs while a download routine is active and is reached through a
                ' DoEvents call made inside that routine.
                m_bDownloadCancel = True
            Case Else
                'Do Nothing
        End Select
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        Select Case m_eActualStep
            Case DownloadWizardSteps.Introduction
                InitWizardStep(DownloadWizardSteps.ChooseFirmware)
            Case DownloadWizardSteps.ChooseFirmware
                ' The chosen path is saved under a per-module key such as FWDOWNLOADFILEDMC02
                ' before the download starts, so it is kept even if flashing fails.
                If m_eTargetModule <> TargetModule.Unknown Then PropertyLib.SetParameter("FWDOWNLOADFILE" & m_eTargetModule.ToString, tbFirmwarePath.Text)
                InitWizardStep(DownloadWizardSteps.DownloadFirmware)
            Case DownloadWizardSteps.DownloadFirmware
                If m_eTargetModule = TargetModule.DMC02 Then
                    ' Only after a DMC02 download does the main form run its communication speed
                    ' scan before the wizard closes.
                    frmMain.CompleteComSpeedScan(True)
                End If
                Me.Close()
            Case Else
                'Do Nothing
        End Select
    End Sub

    Private Sub cbConnectedDevice_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbConnectedDevice.SelectedValueChanged
        ' SelectedItem holds a boxed TargetModule, and CInt and CType convert it back. Choosing
        ' DMC14, for example, gives 14 and enables Next.
        m_eTargetModule = CType(CInt(cbConnectedDevice.SelectedItem), TargetModule)
        BtnNext.Enabled = (m_eTargetModule <> TargetModule.Unknown)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Refresh repeats the whole Introduction step, including the blocking device probe and the
        ' rebuild of the combo box.
        InitWizardStep(DownloadWizardSteps.Introduction)
    End Sub

    Private Sub tbFirmwarePath_TextChanged(sender As Object, e As EventArgs) Handles tbFirmwarePath.TextChanged
        ' Next, labelled Start in this step, is enabled only for an existing file. Empty text or a
        ' folder path gives False.
        BtnNext.Enabled = File.Exists(tbFirmwarePath.Text)
    End Sub

    Private Sub btnFirmwarePath_Click(sender As Object, e As EventArgs) Handles btnFirmwarePath.Click
        Dim coFileDialog As OpenFileDialog

        ' The dialog opens at the current path text, so it starts in the saved location or the
        ' shared documents folder.
        coFileDialog = DialogFunctions.CreateOpenFileDialog(LanguageSupport.GetNLSString("SELECTHEXFILE"), LanguageSupport.GetNLSString("HEXFILEFILTER"), tbFirmwarePath.Text)
        If coFileDialog.ShowDialog(Me) = DialogResult.OK Then
            tbFirmwarePath.Text = coFileDialog.FileName
        End If
    End Sub
    '= Init Wizardstep
    '========

#Region "Download DMC02"
    '====================================================
    'DMC02

    Public Sub DownloadDMC02(valFileName As String)
        ' Drives the ATM wrapper through init, open port, sync, bootloader read, erase, blank
        ' check, hex parse, program and start application. Any nonzero return is logged by
        ' ReportError and jumps to Cleanup. ProgressBar2 shows step milestones, and ProgressBar1
        ' follows the wrapper's percent events.
        Dim lRet As Integer
        Dim sData As String = ""
        Dim iRetries As Integer

        ProgressBar1.Value = 0
        ProgressBar2.Value = 0
        lblFileName.Text = valFileName
        ' The file's existence was checked by tbFirmwarePath_TextChanged before Start could be
        ' pressed.
        lblFileDate.Text = (New IO.FileInfo(valFileName)).LastWriteTime.ToString
        ' Display only. The speed is read again from the parameter when the port is opened.
        lblBaudrate.Text = PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02") & " kb/s"

        LogOperation(LanguageSupport.GetNLSString("STARTDOWNLOAD"), 1)

        ' Only wrapper creation and ispInit are inside the Try. An exception there is shown in a
        ' message box instead of the journal.
        Try
            m_coATMISP = New ATMISPWRAPPERLib.ATMProg
            lRet = m_coATMISP.ispInit
            If lRet <> 0 Then
                ReportError(LanguageSupport.GetNLSString("ISPINITFAILED"), m_coATMISP.GetErrorText(lRet))
                GoTo Cleanup
            End If

            LogOperation(LanguageSupport.GetNLSString("COMMUNICATIONLIBRARY") & " " & m_coATMISP.GetVersion & " " & LanguageSupport.GetNLSString("INITIALIZED"), 0)
        Catch ex As Exception
            MessageBox.Show(LanguageSupport.GetNLSString("LIBRARYINITFAILED") & vbNewLine & ex.Message, LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo Cleanup
        End Try

        ProgressBar2.Value = 1

        SignalOperation(LanguageSupport.GetNLSString("OPENINGPORT"))
        lRet = m_coATMISP.ispOpenPort(PropertyLib.GetParameter("COMMUNICATIONPORT"), CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02")))
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("OPENPORTFORPORT") & " " & PropertyLib.GetParameter("COMMUNICATIONPORT") & " Speed " & PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02") & " " & LanguageSupport.GetNLSString("FAILED"), m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        End If

        'Retry to synchronize 
        SignalOperation(LanguageSupport.GetNLSString("SYNCHRONIZING"))
        ' Three sync attempts at most. Iteration one fails, the user presses OK and iRetries drops
        ' 2→1. Iteration two fails and it drops 1→0. A third failure finds iRetries at 0 and
        ' aborts. Pressing Cancel at any prompt aborts at once.
        iRetries = 2
        Do
            lRet = m_coATMISP.ispSyncTarget()
            If lRet <> 0 Then
                If MessageBox.Show(LanguageSupport.GetNLSString("SYNCHRONIZEREPOWER"), LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = DialogResult.Cancel Then
                    ReportError(LanguageSupport.GetNLSString("SYNCHRONIZETARGET") & " " & LanguageSupport.GetNLSString("FAILED"), m_coATMISP.GetErrorText(lRet))
                    GoTo Cleanup
                End If
            End If

            If (lRet <> 0) And (iRetries <= 0) Then
                ReportError(LanguageSupport.GetNLSString("SYNCHRONIZETARGET") & " " & LanguageSupport.GetNLSString("FAILED"), m_coATMISP.GetErrorText(lRet))
                GoTo Cleanup
            End If

            iRetries -= 1
        Loop Until (lRet = 0)
        LogOperation(LanguageSupport.GetNLSString("SYNCHRONIZETARGETSUCCEEDED") & " " & sData, 0)
        ProgressBar2.Value = 10

        SignalOperation(LanguageSupport.GetNLSString("READBOOTLOADER"))
        lRet = m_coATMISP.ispReadBootloaderVersion(sData)
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("READBOOTLOADERFAILED"), m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("BOOTLOADERVERSION") & " " & sData, 0)
        ProgressBar2.Value = 15

        SignalOperation(LanguageSupport.GetNLSString("ERASEDEVICE"))
        lRet = m_coATMISP.ispEraseDevice()
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("ERASEDEVICEFAILED"), m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("ERASEDEVICESUCCEEDED"), 0)
        ProgressBar2.Value = 35

        SignalOperation(LanguageSupport.GetNLSString("BLANKCHECKDEVICE"))
        lRet = m_coATMISP.ispBlankCheckDevice(sData)
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("BLANKCHECKDEVICEFAILED") & " " & sData, m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("BLANKCHECKDEVICESUCCEEDED"), 0)
        ProgressBar2.Value = 40

        SignalOperation(LanguageSupport.GetNLSString("PARSEHEXFILE"))
        ' For this module the hex file is parsed only after erase and blank check, so a bad file
        ' is found after the device has already been erased.
        lRet = m_coATMISP.ispParseHexFile(valFileName, sData)
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("PARSEHEXFILEFAILED") & " " & sData, m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("PARSEHEXFILESUCCEEDED") & " " & sData, 0)
        ProgressBar2.Value = 45

        SignalOperation(LanguageSupport.GetNLSString("PROGRAMDEVICE"))
        lRet = m_coATMISP.ispProgramDevice()
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("PROGRAMDEVICEFAILED"), m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("PROGRAMDEVICESUCCEEDED"), 0)
        ProgressBar2.Value = 95

        SignalOperation(LanguageSupport.GetNLSString("STARTAPPLICATION"))
        ' Leaves boot mode and starts the new firmware. Reaching the lines after this is the only
        ' path that logs the finished message.
        lRet = m_coATMISP.ispEnterAppliMode()
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("STARTAPPLICATIONFAILED"), m_coATMISP.GetErrorText(lRet))
            GoTo Cleanup
        Else
            LogOperation(LanguageSupport.GetNLSString("STARTAPPLICATIONSUCCEEDED"), 0)
        End If

        lblOperation.Text = LanguageSupport.GetNLSString("FWDOWNLOADFINISHED")
        LogOperation(lblOperation.Text, 0)
        ProgressBar1.Value = 100
        ProgressBar2.Value = 100

' Reached on success and on every failure. After ispInit has run, ispDeinit is called even if it
' failed, and the field is cleared so no more progress events arrive.
Cleanup:
        If m_coATMISP IsNot Nothing Then
            m_coATMISP.ispDeinit()
            m_coATMISP = Nothing
        End If
        ' OK is enabled on every exit so the user can close the wizard. Back is never re-enabled
        ' in this routine, so m_bDownloadCancel stays False here.
        BtnNext.Enabled = True
    End Sub
    'DMC02
    '====================================================
#End Region

#Region "Download DMC14"
    '====================================================
    'DMC14

    Public Sub DownloadDMC14(valFileName As String)
        ' Drives the LPC wrapper through init, hex parse, open port, oscillator setup, sync,
        ' bootloader and device ID reads, erase and program. Back, labelled Cancel, is enabled
        ' only during sync and programming. Failures log and jump to Cleanup, which also reports a
        ' user abort.
        Dim lRet As Integer
        Dim sData As String = ""

        ProgressBar1.Value = 0
        ProgressBar2.Value = 0

        lblFileName.Text = valFileName
        lblFileDate.Text = (New IO.FileInfo(valFileName)).LastWriteTime.ToString
        lblBaudrate.Text = PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC14") & " kb/s"

        LogOperation(LanguageSupport.GetNLSString("STARTDOWNLOAD"), 1)

        Try
            m_coLPCISP = New LPCISPWRAPPERLib.LPCProg
            lRet = m_coLPCISP.ispInit
            If lRet <> 0 Then
                ReportError(LanguageSupport.GetNLSString("ISPINITFAILED"), m_coLPCISP.GetErrorText(lRet))
                GoTo Cleanup
            End If

            LogOperation(LanguageSupport.GetNLSString("COMMUNICATIONLIBRARY") & " " & m_coLPCISP.GetVersion & " " & LanguageSupport.GetNLSString("INITIALIZED"), 0)
        Catch ex As Exception
            MessageBox.Show(LanguageSupport.GetNLSString("LIBRARYINITFAILED") & vbNewLine & ex.Message, LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo Cleanup
        End Try

        ProgressBar2.Value = 10

        SignalOperation(LanguageSupport.GetNLSString("PARSEHEXFILE"))
        ' Here the file is parsed before the port is opened, so a bad file fails before the device
        ' is touched.
        lRet = m_coLPCISP.ispParseHexFile(valFileName, sData)
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("PARSEHEXFILEFAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("PARSEHEXFILESUCCEEDED") & " " & sData, 0)
        ProgressBar2.Value = 11

        SignalOperation(LanguageSupport.GetNLSString("OPENINGPORT"))
        lRet = m_coLPCISP.ispOpenPort(PropertyLib.GetParameter("COMMUNICATIONPORT"), CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC14")))
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("OPENPORTFORPORT") & " " & PropertyLib.GetParameter("COMMUNICATIONPORT") & " Speed " & PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC14") & " " & LanguageSupport.GetNLSString("FAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        ' Cancel becomes available from here through synchronisation. A click sets the flag, which
        ' ends the sync loop before its next attempt.
        BtnBack.Enabled = True
        ProgressBar2.Value = 13

        SignalOperation(LanguageSupport.GetNLSString("SYNCHRONIZING"))
        ' The oscillator frequency from OSCILLATORDMC14 is passed to the wrapper before
        ' synchronising, and a failure here is reported as a sync failure.
        lRet = m_coLPCISP.ispSetOscFrequency(CInt(PropertyLib.GetParameter("OSCILLATORDMC14")))
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("SYNCHRONIZETARGET") & " " & LanguageSupport.GetNLSString("FAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        ' Retries with no count limit. After each failed attempt the user is asked to press reset
        ' and choose Retry, and any other answer aborts with an error. DoEvents lets a Cancel
        ' click set the flag, which this loop condition then sees.
        Do Until m_bDownloadCancel = True
            lRet = m_coLPCISP.ispSyncTarget()
            If lRet = 0 Then Exit Do
            If MsgBox(LanguageSupport.GetNLSString("SYNCHRONIZEPRESSRESET"), MsgBoxStyle.RetryCancel) <> MsgBoxResult.Retry Then
                ReportError(LanguageSupport.GetNLSString("SYNCHRONIZETARGET") & " " & LanguageSupport.GetNLSString("FAILED"), m_coLPCISP.GetErrorText(lRet))
                GoTo Cleanup
            End If
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' A cancelled sync skips the remaining steps. Cleanup then logs USERABORT.
        If m_bDownloadCancel = True Then GoTo Cleanup
        LogOperation(LanguageSupport.GetNLSString("SYNCHRONIZETARGETSUCCEEDED"), 0)
        ' Cancel is disabled during the bootloader read, the device ID read and erase, so those
        ' steps always run to completion or failure.
        BtnBack.Enabled = False
        ProgressBar2.Value = 15

        SignalOperation(LanguageSupport.GetNLSString("READBOOTLOADER"))
        lRet = m_coLPCISP.ispReadBootloaderVersion(sData)
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("READBOOTLOADERFAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("BOOTLOADERVERSION") & " " & sData, 0)
        ProgressBar2.Value = 20

        SignalOperation(LanguageSupport.GetNLSString("READDEVICEID"))
        lRet = m_coLPCISP.ispReadDeviceId(sData)
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("READDEVICEIDFAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("DEVICEID") & ": " & sData, 0)
        ProgressBar2.Value = 25

        SignalOperation(LanguageSupport.GetNLSString("ERASEDEVICE"))
        lRet = m_coLPCISP.ispEraseDevice()
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("ERASEDEVICEFAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        LogOperation(LanguageSupport.GetNLSString("ERASEDEVICESUCCEEDED"), 0)
        ' Cancel is offered again during programming. A click sets the flag, and
        ' LPCISP_CompletionPercentChanged passes it on as ispAsyncCancel.
        BtnBack.Enabled = True
        ProgressBar2.Value = 45

        SignalOperation(LanguageSupport.GetNLSString("PROGRAMDEVICE"))
        lRet = m_coLPCISP.ispProgramDevice()
        If lRet <> 0 Then
            ReportError(LanguageSupport.GetNLSString("PROGRAMDEVICEFAILED"), m_coLPCISP.GetErrorText(lRet))
            GoTo Cleanup
        End If
        BtnBack.Enabled = False
        ' If a cancel was requested but programming still returned 0, no success or finished
        ' message is logged, and Cleanup logs the abort.
        If m_bDownloadCancel = False Then
            LogOperation(LanguageSupport.GetNLSString("PROGRAMDEVICESUCCEEDED"), 0)

            lblOperation.Text = LanguageSupport.GetNLSString("FWDOWNLOADFINISHED")
            LogOperation(lblOperation.Text, 0)
        End If

Cleanup:
        ' Both bars are set to 100 on success, failure and abort alike, whereas DownloadDMC02
        ' leaves them at the last milestone reached when it fails.
        ProgressBar1.Value = 100
        ProgressBar2.Value = 100

        If m_bDownloadCancel = True Then LogOperation(LanguageSupport.GetNLSString("USERABORT"), 2)

        ' Cancel is turned off and OK on, so closing is the only action left.
        BtnBack.Enabled = False
        BtnNext.Enabled = True

        If Not m_coLPCISP Is Nothing Then
            m_coLPCISP.ispDeinit()
            m_coLPCISP = Nothing
        End If

    End Sub

    'DMC14
    '====================================================

#End Region

    '=======================================================================================
    '= Ablaufroutinen für Download
    '=

    Public Sub LogOperation(valText As String, valType As Integer)
        ' The second argument is the ListView image index. The callers use 0 for completed steps,
        ' 1 for started operations and 2 for errors and aborts. DoEvents repaints the form and
        ' handles pending clicks, which is how Cancel is processed during the synchronous
        ' download.
        lvJournal.Items.Add(valText, valType).EnsureVisible()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub ReportError(sText As String, sAddText As String)
        LogOperation(sText, 2)
        ' Writes two error entries: the step that failed, then the wrapper's text for the return
        ' code.
        LogOperation(LanguageSupport.GetNLSString("DESCRIPTION") & " " & sAddText, 2)
    End Sub

    Public Sub SignalOperation(sText As String)
        ' The label shows the current operation, and the same text goes to the journal with the
        ' in-progress icon.
        lblOperation.Text = sText
        LogOperation(sText, 1)
    End Sub

    Private Sub LPCISP_CompletionPercentChanged(lPercent As Integer) Handles m_coLPCISP.CompletionPercentChanged

        ' The percent from the wrapper drives ProgressBar1, while ProgressBar2 shows the step
        ' milestones.
        ProgressBar1.Value = lPercent
        System.Windows.Forms.Application.DoEvents()
        ' The flag is checked after DoEvents, so a Cancel click handled by that same DoEvents is
        ' passed to the wrapper at once.
        If m_bDownloadCancel = True Then
            m_coLPCISP.ispAsyncCancel()
        End If

    End Sub

    Private Sub ATMISP_CompletionPercentChanged(lPercent As Integer) Handles m_coATMISP.CompletionPercentChanged

        ' Mirrors the LPC handler. Back stays disabled throughout DownloadDMC02, so this cancel
        ' branch is not reached from the shown code.
        ProgressBar1.Value = lPercent
        System.Windows.Forms.Application.DoEvents()
        If m_bDownloadCancel = True Then
            m_coATMISP.ispAsyncCancel()
        End If

    End Sub

    '= Ablaufroutinen für Download
    '=======================================================================================


    Private Sub frmFWDownloadWizard_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
