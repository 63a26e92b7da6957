Imports System.Diagnostics
Imports System.Reflection
Imports System.Windows.Forms
Imports OperatorV3

''' <summary>
''' The device jobs of the main window, each started from its menu item as a user does, against the
''' boards' stand-in (stubs/Device); then the parsing rules the jobs rest on.
''' </summary>
Public Class DeviceJobTests
    Implements IDisposable

    ''' <summary>
    ''' Option names passed to SavedOptions when each test's instance is built. That object is
    ''' disposed again in Dispose.
    ''' </summary>
    Private Shared ReadOnly s_asOptions() As String = {"COMMUNICATIONPORT", "COMMUNICATIONSPEEDTERMINAL", "COMMUNICATIONTIMEOUT",
        "COMMUNICATIONRETRIES", "CONTINOUSCOMSPEEDDETECTION", "DMC14FILE", "PROTOCOLFILE", "PARAMUPLOADFILE", "PARAMDOWNLOADFILE",
        "TERMINALMACRO01", "MANUFACTURINGENABLED", "ADVDIAGNOSTICPROTOCOL", "COMMUNICATIONSPEEDFIRMWAREDMC02"}
    Private m_oOptions As SavedOptions
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own temp folder. The
    ''' GUID's "N" form has no hyphens. Dispose deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly m_sDir As String = Path.Combine(Path.GetTempPath(), "devjobs" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds the texts of the message boxes that Msg steps answered, in the order answered. Tests
    ''' compare them with GetNLSString texts, so the language must be set before any job runs.
    ''' </summary>
    Private ReadOnly m_coMessages As New List(Of String)
    ''' <summary>
    ''' Stays Nothing until StartDevice runs. StopDevice checks for Nothing, so tests that never
    ''' start a board (offline file, missing port, EEPROM) still dispose without error.
    ''' </summary>
    Private m_coDevice As DeviceProcess
    Private m_sPort As String
    ''' <summary>
    ''' Set while an Act action runs on its own timer. Act will not start another action while it is
    ''' set. RunJob fails the test if it is still set when the job returns.
    ''' </summary>
    Private m_bActing As Boolean

    ''' <summary>
    ''' The dictionary is loaded from the folder of the program's assembly with language 1033. This
    ''' makes GetNLSString return the same texts that the program's message boxes show. PropertyLib
    ''' is initialised before SavedOptions is built and before any option is set.
    ''' </summary>
    Public Sub New()
        Dim sProgDir As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Directory.CreateDirectory(m_sDir)
        Assert.True(LanguageSupport.InitLanguageSupport(Path.Combine(sProgDir, "Dictionary.xml")))
        Assert.True(LanguageSupport.SetLanguageFromFile(Path.Combine(sProgDir, "Dictionary.xml"), "1033"))
        Assert.True(PropertyLib.InitPropertyLib())
        m_oOptions = New SavedOptions(s_asOptions)
        ' Small timeout and retry values keep the jobs that meet a silent board or a timeout
        ' short. Speed detection, manufacturing and the advanced diagnostic protocol start
        ' switched off.
        SetParameter("COMMUNICATIONTIMEOUT", "500")
        SetParameter("COMMUNICATIONRETRIES", "1")
        SetParameter("CONTINOUSCOMSPEEDDETECTION", "0")
        SetParameter("MANUFACTURINGENABLED", "0")
        SetParameter("ADVDIAGNOSTICPROTOCOL", "0")
        ' The program reads the BMD file from its own folder (Application.StartupPath), which is the test host's here.
        SetParameter("DMC14FILE", FromStartup(Path.Combine(sProgDir, Path.GetFileName(PropertyLib.GetParameter("DMC14FILE")))))
    End Sub

    ''' <summary>
    ''' StopDevice runs first, so the board process is resumed and ended before the folder with its
    ''' data and state files is deleted. A failed delete is ignored and does not fail the test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopDevice()
        m_oOptions.Dispose()
        Try
            Directory.Delete(m_sDir, True)
        Catch
        End Try
    End Sub

#Region "Jobs"

    <Fact>
    Public Sub BaudRateDetectionFindsRaisesAndStoresSpeed()
        ' The board answers at 9600 while the stored terminal speed says 38400, so the scan has to
        ' search for the board. The asserts expect it to end at the firmware setting of 19200: in
        ' the message, in the stored option, on the board and in the status bar.
        StartDevice("dmc02", 9600)
        SetParameter("COMMUNICATIONSPEEDTERMINAL", "38400")
        SetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02", "19200")
        Dim frm As frmMain = MainForm()
        ' A single Msg step means the job may show only one message box. Single() fails if more
        ' were answered.
        RunJob(AddressOf frm.tsiComSpeedScan.PerformClick, Msg())
        Assert.Equal(GetNLSString("DETECTEDCOMSPEED") & "19200", m_coMessages.Single())
        Assert.Equal("19200", PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))
        Assert.Equal("19200", DeviceState("dmc02.speed"))
        Assert.EndsWith("19200,n,8,1", frm.StatusStrip.Items(0).Text)
    End Sub

    ''' <summary>A menu left open on the board (here "F", typed in the terminal) would take the probe's "v".</summary>
    <Fact>
    Public Sub BaudRateDetectionClosesAMenuLeftOpen()
        StartDevice("dmc02", 9600)
        ' The port is opened directly, before any job, to type "F". The 300 ms pause gives the
        ' board time to take the character before the port closes. The scan must still succeed and
        ' report a detected speed.
        Using sp As New IO.Ports.SerialPort(m_sPort, 9600)
            sp.Open()
            sp.Write("F")
            Threading.Thread.Sleep(300)
        End Using
        SetParameter("COMMUNICATIONSPEEDTERMINAL", "38400")
        RunJob(AddressOf MainForm().tsiComSpeedScan.PerformClick, Msg())
        Assert.StartsWith(GetNLSString("DETECTEDCOMSPEED"), m_coMessages.Single())
    End Sub

    <Fact>
    Public Sub TerminalSendsTypedTextAndMacrosShowsAnswers()
        StartDevice("dmc02")
        Dim f As frmTerminal = Nothing
        ' This is a lambda because f is only assigned once the terminal opens in the first step.
        ' Each call looks up the first TextBox inside TerminalCtrl again.
        Dim screen As Func(Of TextBox) = Function() AllControls(f.TerminalCtrl).OfType(Of TextBox)().First()
        RunJob(AddressOf MainForm().tsiServiceTerminal.PerformClick,
               Function()
                   f = OpenForm(Of frmTerminal)()
                   Return f IsNot Nothing AndAlso f.Visible
               End Function,
               Act(Sub() f.tsiOptions.PerformClick()),
               Function()
                   Dim o As frmTerminalOptions = OpenForm(Of frmTerminalOptions)()
                   If o Is Nothing OrElse Not o.Visible Then Return False
                   o.txtMacro0.Text = "Zy"
                   o.OK_Button.PerformClick()
                   Return True
               End Function,
               Act(Sub() GetType(Form).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyPressEventArgs("v"c)})),
               Function() screen().Text.Contains("v:DMC-02 V1.25"),
               Act(Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(screen(), {New KeyEventArgs(Keys.F1)})),
               Function() screen().Text.Contains("OK"),
               Act(Sub() f.tsiClose.PerformClick()))
        ' The first macro box, txtMacro0, is stored under the option TERMINALMACRO01.
        Assert.Equal("Zy", PropertyLib.GetParameter("TERMINALMACRO01"))
        ' The expected line, zero positions with "CW", is also what the clear-final-positions test
        ' expects.
        Assert.Equal("00000000 0000 00000000 0000 00 CW", DeviceState("final"))
    End Sub

    <Fact>
    Public Sub AdvancedParameterizationReadsAndWritesBack()
        StartDevice("dmc14")
        Dim f As frmAdvancedParameterization = Nothing
        Dim sShown As String = ""
        ' The first Act reads the form as it opened. ButtonAINGain then opens an input box,
        ' answered with "5", followed by a message. Choosing configuration 4 and pressing OK gives
        ' a second message. Both messages must be PARAMWRITESUCCESS.
        RunJob(AddressOf MainForm().tsiServiceAdvParameterization.PerformClick,
               Function()
                   f = OpenForm(Of frmAdvancedParameterization)()
                   Return f IsNot Nothing AndAlso f.Visible
               End Function,
               Act(Sub() sShown = String.Join(";", f.lblVersion.Text, f.cbNewConfig.SelectedIndex, f.cbNewStartupBriding.SelectedIndex,
                                               f.TextBoxAINGain.Text, f.TextBoxAINOffset.Text, f.GroupBoxAnaCorr.Visible)),
               Act(Sub() f.ButtonAINGain.PerformClick()), Enter("5"), Msg(),
               Act(Sub()
                       f.cbNewConfig.SelectedIndex = 4
                       f.OK_Button.PerformClick()
                   End Sub), Msg())
        ' The board's version, configuration index 2, bridging index 1, zero gain and offset, and
        ' a visible analog-correction group.
        Assert.Equal("DMC-02 V1.25;2;1;0;0;True", sShown)
        Assert.Equal({GetNLSString("PARAMWRITESUCCESS"), GetNLSString("PARAMWRITESUCCESS")}, m_coMessages)
        Assert.Equal("5", DeviceState("ain.gain"))
        Assert.Equal("4", DeviceState("config"))
        ' Bridging stays at 1: only the configuration was changed before OK, yet the board must
        ' still hold the bridging value.
        Assert.Equal("1", DeviceState("bridge"))
    End Sub

    <Fact>
    Public Sub DiagnosisOnlineShowsResetsSavesWithEm6AndRecords()
        StartDevice("dmc02")
        Dim sDiag As String = Path.Combine(m_sDir, "drive.DIAG")
        Dim sCsv As String = Path.Combine(m_sDir, "drive.csv")
        Dim f As frmDiagnosis = Nothing
        Dim sShown As String = ""
        ' The form counts as open only once txtData starts with "i:", meaning the first monitor
        ' data has arrived. The later steps run in order: reset the counters on tab 3 and confirm
        ' with Yes, save to sDiag, accept the EM6 dialog, record three entries on tab 4, and stop
        ' the recording into sCsv.
        RunJob(AddressOf MainForm().tsiDiagnosisOnline.PerformClick,
               Function()
                   f = OpenForm(Of frmDiagnosis)()
                   Return f IsNot Nothing AndAlso f.txtData.Text.StartsWith("i:")
               End Function,
               Act(Sub() sShown = f.lblVersion.Text & ";" & f.txtWegIstBit.Text & ";" & f.txtFinalPositionClose20Bit.Text),
               Act(Sub()
                       f.TabControl.SelectedIndex = 3
                       f.btnResetCounter.PerformClick()
                   End Sub), Msg(DialogResult.Yes),
               Act(Sub() f.btnSaveAs.PerformClick()), Enter(sDiag), Msg(),
               Function()
                   ' The EM6 dialog appears after the save. Its OK button is pressed only once it
                   ' is enabled, so the step keeps polling until then.
                   Dim e As frmEM6Data = OpenForm(Of frmEM6Data)()
                   If e Is Nothing OrElse Not e.OK_Button.Enabled Then Return False
                   e.OK_Button.PerformClick()
                   Return True
               End Function,
               Act(Sub()
                       f.TabControl.SelectedIndex = 4
                       f.btnRecordStart.PerformClick()
                   End Sub),
               Function() f.txtRecordCount.Text.StartsWith("3 "),
               Act(Sub() f.btnRecordStop.PerformClick()), Enter(sCsv), Msg(),
               Act(Sub() f.btnOK.PerformClick()))
        ' Version, actual travel and the 20-bit close position, as read from the board's answers.
        Assert.Equal("DMC-02 V1.25;552;0001A2B4", sShown)
        Assert.Equal({GetNLSString("DIAG_RESETCOUNTERQUESTION"), GetNLSString("SAVESUCCESFULL"), GetNLSString("SAVESUCCESFULL")}, m_coMessages)
        ' Every one of the seven counters must be zero on the board after the reset.
        Assert.Equal("0 0 0 0 0 0 0", DeviceState("counters"))
        Dim asDiag() As String = File.ReadAllLines(sDiag)
        Assert.StartsWith("DMC-02 V1.25 (", asDiag(0))
        ' Lines three to seven of the saved file must start with the five monitor prefixes in this
        ' order. The first line holds the version followed by " (".
        Assert.Equal({"i:", "o:", "e:", "d:", "k:"}, asDiag.Skip(2).Take(5).Select(Function(l) l.Substring(0, 2)))
        ' Saving also writes a file with the .EM6 extension next to the DIAG file.
        Assert.Contains("<EEPROM>", File.ReadAllText(Path.ChangeExtension(sDiag, ".EM6")))
        ' Recording was stopped once the count began with "3 ". The CSV must then hold at least 13
        ' lines.
        Assert.True(File.ReadAllLines(sCsv).Length >= 13)
    End Sub

    ''' <summary>
    ''' With the DMC14 in front (no dial-through) the board doesn't answer the monitor commands: the
    ''' diagnosis opens without values once its reads have timed out. A read that waits forever would
    ''' hang here, so the board goes away after 60 s.
    ''' </summary>
    <Fact>
    Public Sub DiagnosisThroughDmc14EndsItsReadsAtTheTimeout()
        StartDevice("dmc14")
        ' The board process is taken before the timer starts, so the callback kills this process.
        ' Disposing the timer after RunJob means the kill happens only if the job runs longer than
        ' 60 s.
        Dim oBoard As Process = m_coDevice.Board
        Dim f As frmDiagnosis = Nothing
        Dim sShown As String = Nothing
        Using New Threading.Timer(Sub(o) oBoard.Kill(), Nothing, 60000, Threading.Timeout.Infinite)
            RunJob(AddressOf MainForm().tsiDiagnosisOnline.PerformClick,
                   Function()
                       f = OpenForm(Of frmDiagnosis)()
                       ' The running view timer is taken as the sign that the form is past its
                       ' opening reads.
                       Return f IsNot Nothing AndAlso f.UpdateViewTimer.Enabled
                   End Function,
                   Act(Sub() sShown = f.lblVersion.Text & ";" & f.btnSaveAs.Enabled & ";" & f.gbRecording.Enabled),
                   Act(Sub() f.btnOK.PerformClick()))
        End Using
        ' The version label stays empty and Save As stays enabled while recording is disabled. No
        ' message box may appear.
        Assert.Equal(";True;False", sShown)
        Assert.Empty(m_coMessages)
    End Sub

    <Fact>
    Public Sub DiagnosisOfflineShowsSavedFile()
        Dim sDiag As String = Path.Combine(m_sDir, "saved.DIAG")
        ' Only the i: and e: lines carry monitor data. The values the test expects on the form are
        ' derived from them and from the Sensor line.
        File.WriteAllLines(sDiag, {"DMC-02 V1.25 (01.01.2026)", "Sensor;000A1234;32768;000F5678;33059;5A;CW",
            "i:01020422804500330F817E00F000123401020304", "o:", "e:0A1234F5EDCB80004445+12-34+56807FEM600004205", "d:", "k:"})
        Dim f As frmDiagnosis = Nothing
        Dim sShown As String = ""
        ' Enter answers the open-file dialog with sDiag. This happens before the diagnosis form
        ' exists, and the next step waits for the form to show the travel.
        RunJob(AddressOf MainForm().tsiDiagnosisOffline.PerformClick, Enter(sDiag),
               Function()
                   f = OpenForm(Of frmDiagnosis)()
                   Return f IsNot Nothing AndAlso f.txtWegIstBit.Text = "138"
               End Function,
               Act(Sub() f.TabControl.SelectedIndex = 2),
               Function() f.txtEM6Seriennr.Text <> "",
               Act(Sub()
                       sShown = String.Join(";", f.lblVersion.Text, f.txtFinalPositionOpen20Bit.Text, f.txtWegSollBit.Text, f.txtDrehmoment.Text,
                                            f.txtEM6Seriennr.Text, f.txtRefValSin.Text, f.txtErrorCode.Text)
                       f.btnOK.PerformClick()
                   End Sub))
        ' The error code field shows the number, " = " and that code's dictionary text.
        Assert.Equal("DMC-02 V1.25 (01.01.2026);000F5678;276;51;EM6000042;80;5 = " & GetNLSString("EM6ERRORCODE5"), sShown)
    End Sub

    <Fact>
    Public Sub ParameterUploadReadsEveryParameterIntoMc2()
        StartDevice("dmc14")
        Dim sFile As String = Path.Combine(m_sDir, "up.mc2")
        ' One Enter step answers the save dialog. A successful upload shows no message box, and
        ' CloseTransfer asserts that the transfer ended.
        RunJob(AddressOf MainForm().tsiParameterUpload.PerformClick, Enter(sFile))
        CloseTransfer()
        Dim asLines() As String = File.ReadAllLines(sFile)
        ' Lines have the form S<slot>I<index>SI0="value", matching the slot and index used by
        ' ReadParameter. The board's decimal point is kept as it is.
        Assert.Contains("S2I2SI0=""30.5""", asLines)
        Assert.Contains("S1I110SI0=""VALVE-07""", asLines)
        Assert.DoesNotContain(asLines, Function(l) l.StartsWith("S3I5SI0"))   ' flagged: no upload/download
        ' The file's total line count is checked, so an added or missing parameter fails the test.
        Assert.Equal(15, asLines.Length)
    End Sub

    ''' <summary>
    ''' Without the parameter definitions (DMC14FILE names no file) the upload says that it failed and
    ''' writes no file.
    ''' </summary>
    <Fact>
    Public Sub ParameterUploadWithoutDefinitionsSaysItFailed()
        StartDevice("dmc14")
        ' A relative name that matches no file, so reading the definitions fails after the save
        ' dialog has been answered.
        SetParameter("DMC14FILE", "missing.bmd")
        Dim sFile As String = Path.Combine(m_sDir, "up.mc2")
        RunJob(AddressOf MainForm().tsiParameterUpload.PerformClick, Enter(sFile), Msg())
        Assert.StartsWith(GetNLSString("PARSEXMLFILEFAILED"), m_coMessages.Single())
        ' The transfer form stays open and its label states the failure, which is why
        ' CloseTransfer still follows.
        Assert.StartsWith(GetNLSString("PARAMUPLOADFAILED"), OpenForm(Of frmParameterTransfer)().lblOperation.Text)
        CloseTransfer()
        Assert.False(File.Exists(sFile))
    End Sub

    <Fact>
    Public Sub ParameterDownloadWritesAndVerifiesMc2()
        StartDevice("dmc14")
        Dim sFile As String = Path.Combine(m_sDir, "down.mc2")
        ' The file writes "13,25" with a comma, but the board must receive "13.25", so the
        ' download converts the separator. The S3I5 line is present in the file, yet must not
        ' reach the board.
        File.WriteAllLines(sFile, {"0200123", "S2I2SI0=""13,25""", "S1I110SI0=""VALVE-7""", "S3I5SI0=""99"""})
        RunJob(AddressOf MainForm().tsiParameterDownload.PerformClick, Enter(sFile))
        CloseTransfer()
        Assert.Equal("13.25", DeviceState("param 2 2"))
        Assert.Equal("VALVE-7", DeviceState("param 1 110"))
        ' The board keeps the value from its data file, because that parameter is flagged as not
        ' downloadable.
        Assert.Equal("1520", DeviceState("param 3 5"))   ' flagged: not downloaded
    End Sub

    <Fact>
    Public Sub ClearFinalPositionsThroughDmc14()
        StartDevice("dmc14")
        ' Yes answers the confirmation question and OK answers the success message.
        RunJob(AddressOf MainForm().tsiClearFinalPosition.PerformClick, Msg(DialogResult.Yes), Msg())
        Assert.Equal({GetNLSString("CLEARFINALPOSITIONQUESTION"), GetNLSString("CLEARFINALPOSITIONSUCCESS")}, m_coMessages)
        Assert.Equal("00000000 0000 00000000 0000 00 CW", DeviceState("final"))
    End Sub

    <Fact>
    Public Sub MissingPortSaysComPortNotFound()
        ' No board process serves this port. Each of the six jobs shows exactly one message, and
        ' clearing the final positions asks its question first.
        SetParameter("COMMUNICATIONPORT", "/dev/ttyUSB97")
        Dim frm As frmMain = MainForm()
        For Each it In {frm.tsiComSpeedScan, frm.tsiServiceTerminal, frm.tsiServiceAdvParameterization, frm.tsiDiagnosisOnline,
                        frm.tsiParameterUpload, frm.tsiParameterDownload}
            RunJob(AddressOf it.PerformClick, Msg())
        Next
        RunJob(AddressOf frm.tsiClearFinalPosition.PerformClick, Msg(DialogResult.Yes), Msg())
        ' The filter drops the clear-final-positions question. The seven remaining messages must
        ' all be the port-not-found text.
        Assert.Equal(Enumerable.Repeat(GetNLSString("COMPORTNOTFOUND"), 7), m_coMessages.Where(Function(s) s <> GetNLSString("CLEARFINALPOSITIONQUESTION")))
    End Sub

    <Fact>
    Public Sub SilentBoardSaysConnectionError()
        StartDevice("dmc14")
        ' SIGSTOP suspends the board process, so the port stays open but nothing answers.
        ' StopDevice sends SIGCONT before disposing so the process can be ended.
        Process.Start("kill", "-STOP " & m_coDevice.Board.Id).WaitForExit()
        Dim frm As frmMain = MainForm()
        For Each it In {frm.tsiServiceAdvParameterization, frm.tsiDiagnosisOnline, frm.tsiParameterUpload, frm.tsiParameterDownload}
            RunJob(AddressOf it.PerformClick, Msg())
        Next
        ' Each of the four jobs ends with exactly one connection-error message.
        Assert.Equal(Enumerable.Repeat(GetNLSString("CONNECTIONERROR"), 4), m_coMessages)
    End Sub

#End Region

#Region "Parsing rules"

    <Fact>
    Public Sub Dmc14ReadWriteChecksumsAndStatusCodes()
        StartDevice("dmc14")
        ' The module is driven directly, without the main window, against the board at 19200 baud.
        Dim m As New DMC14Module(m_sPort, 19200, 8, IO.Ports.Parity.None, IO.Ports.StopBits.One, 500, 250, 2, 2)
        m.Open()
        Try
            Assert.True(m.ConnectTarget())
            Dim sValue As String = ""
            Assert.True(m.ReadParameter(2, 2, sValue, False))          ' reply checksum accepted
            Assert.Equal("30.5", sValue)
            Assert.True(m.WriteParameter(2, 2, "31.25", False))        ' request checksum accepted by the board
            ' No errors after a read and a write, so both checksums were accepted.
            Assert.Equal(0, m.m_iTotalErrors)
            ' The board answers status 05 here. The result is not asserted; only the log entry is
            ' checked below.
            m.ReadParameter(9, 9, sValue, False)                       ' 05: unknown
            Assert.False(m.WriteParameter(1, 111, "9.99", False))      ' 01: read-only, information only
            ' The two refusals each log one message: unknown, then read-only with the slot and
            ' index. Together they raise the error total by only one, as the next assert shows.
            Assert.Equal({GetNLSString("PARAMUNKNOWN"), GetNLSString("PARAMREADONLY") & " Write Slot 1 Index 111"}, m.m_LogEventList.Select(Function(l) l.m_sLogMessage))
            Assert.Equal(1, m.m_iTotalErrors)
        Finally
            m.Close()
        End Try
        ' The state file is read after Close, so the written value is what the board still holds.
        Assert.Equal("31.25", DeviceState("param 2 2"))
    End Sub

    <Fact>
    Public Sub EepromChecksumsAndBases()
        Dim abGood() As Byte = Eeprom()
        Dim abBad() As Byte = Eeprom()
        ' Flipping the lowest bit of one serial byte breaks only the third checked range. The
        ' check reports that range as "#3".
        abBad(47) = abBad(47) Xor &H1         ' serial number range 44..52 no longer fits its check byte 53
        Dim abEmpty() As Byte = Eeprom()
        ' The loop clears the whole first range, including its check byte 36. The XOR of zeros is
        ' zero and so still matches, yet the check refuses the range and reports "#1".
        For i As Integer = 0 To 36
            abEmpty(i) = 0                       ' XOR fits, but an all-zero range is refused
        Next

        ' The norm string gets the bases appended after its space. Passing "1.00" instead shows
        ' they take their place after padding.
        Assert.Equal("s:1.00,1.00 064096160192", CheckEeprom(abGood))
        Assert.Equal("1.00        064096160192", CheckEeprom(abGood, "1.00"))   ' the norm's short form, without the sensor's
        Assert.Equal(GetNLSString("EM6_ERRORCHECKSUM") & " #3", CheckEeprom(abBad))
        Assert.Equal(GetNLSString("EM6_ERRORCHECKSUM") & " #1", CheckEeprom(abEmpty))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>Starts the boards' stand-in (stubs/Device) on a port of its own and points COMMUNICATIONPORT at it.</summary>
    Private Sub StartDevice(sBoard As String, Optional iSpeed As Integer = 19200)
        Dim sData As String = Path.Combine(m_sDir, "device.dat")
        ' The template is copied from the test output folder into this test's folder. Its "speed =
        ' 19200" line is replaced so the board starts at the requested speed.
        File.WriteAllText(sData, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device.dat")).Replace("speed = 19200", "speed = " & iSpeed))
        ' Mod binds tighter than +, so the number falls in 1000..9999. For example, process id
        ' 12345 gives 12345 Mod 9000 = 3345, which makes /dev/ttyUSB4345.
        m_sPort = "/dev/ttyUSB" & (1000 + Process.GetCurrentProcess().Id Mod 9000)   ' a port of its own: test runs may overlap
        ' The data and state paths are quoted because the temp folder may contain spaces.
        ' DeviceState later reads the state file from m_sDir.
        m_coDevice = New DeviceProcess(String.Join(" ", "--port", m_sPort, "--board", sBoard, "--data", """" & sData & """", "--state", """" & Path.Combine(m_sDir, "device.state") & """"))
        SetParameter("COMMUNICATIONPORT", m_sPort)
    End Sub

    Private Sub StopDevice()
        If m_coDevice Is Nothing Then Return
        ' SIGCONT resumes a board suspended by the silent-board test and has no effect on one that
        ' is running.
        Process.Start("kill", "-CONT " & m_coDevice.Board.Id).WaitForExit()
        m_coDevice.Dispose()
        m_coDevice = Nothing
    End Sub

    ''' <summary>A value of the stand-in's state file ("key = value" lines) as the board holds it now.</summary>
    Private Function DeviceState(sKey As String) As String
        ' The pause gives the board time to write its state file before it is read.
        Threading.Thread.Sleep(300)
        ' The line must begin with the key, " = " and the value. For "dmc02.speed = 19200", the
        ' cut starts at 11 + 3 = 14 and returns "19200". A missing key makes First throw.
        Return File.ReadAllLines(Path.Combine(m_sDir, "device.state")).First(Function(l) l.StartsWith(sKey & " = ")).Substring(sKey.Length + 3)
    End Function

    ''' <summary>Closes the transfer window the job leaves open (its OK button is enabled once the transfer ended).</summary>
    Private Shared Sub CloseTransfer()
        Dim f As frmParameterTransfer = OpenForm(Of frmParameterTransfer)()
        ' The OK button is enabled only after the transfer has ended, so this assert also checks
        ' that the job finished.
        Assert.True(f.OK_Button.Enabled)
        f.OK_Button.PerformClick()
    End Sub

    ''' <summary>An EM6 EEPROM image with valid check bytes, amplitudes 512 and zero offsets.</summary>
    Private Shared Function Eeprom() As Byte()
        Dim ab(255) As Byte
        ' Bytes 0..35 hold 1..36. The XOR of 1 to n is n whenever n is a multiple of 4, so check
        ' byte 36 becomes 36.
        For i As Integer = 0 To 35 : ab(i) = CByte(i + 1) : Next
        For i As Integer = 37 To 42 : ab(i) = CByte(i) : Next
        Dim sSerial As String = "EM6000042"
        For i As Integer = 0 To 8 : ab(44 + i) = CByte(AscW(sSerial(i))) : Next
        For i As Integer = 54 To 59 : ab(i) = CByte(i) : Next
        ' Each triple is first byte, last byte and check byte. The check byte is the XOR of its
        ' range. For 37..42, 37^38^39^40^41^42 = 15, which is stored at 43.
        For Each r In {New Integer() {0, 35, 36}, New Integer() {37, 42, 43}, New Integer() {44, 52, 53}, New Integer() {54, 59, 60}}
            Dim b As Byte = 0
            For i As Integer = r(0) To r(1) : b = b Xor ab(i) : Next
            ab(r(2)) = b
        Next
        ab(104) = 2 : ab(106) = 2
        Return ab
    End Function

    ''' <summary>Runs frmEM6Data's EEPROM check on an image; returns the norm line with the bases, or the last log line.</summary>
    Private Shared Function CheckEeprom(ab() As Byte, Optional sNorm As String = "s:1.00,1.00 ") As String
        Using f As New frmEM6Data
            Dim t As Type = GetType(frmEM6Data)
            ' The image is copied into the form's own private array, so that array must already
            ' hold at least 256 bytes.
            Array.Copy(ab, CType(t.GetField("EEPData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Byte()), 256)
            t.GetField("sNormMd", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, sNorm)
            t.GetMethod("CmdCheckEM6EEP", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
            ' The check writes its log into ListView1. Only the last line is used: a fault text,
            ' or the OK text.
            Dim sLast As String = f.ListView1.Items(f.ListView1.Items.Count - 1).Text
            If sLast <> GetNLSString("EM6_EEPROMCHECKSUMOK") Then Return sLast
            ' On success the check has rewritten sNormMd, so the field is read back instead of
            ' returning the argument.
            Return CStr(t.GetField("sNormMd", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        End Using
    End Function

    ''' <summary>
    ''' Runs a job (a menu click) while a UI timer works through its modal dialogs: each step is polled until it
    ''' returns True, then the next one. Steps left when the job returns fail the test.
    ''' </summary>
    Private Sub RunJob(job As Action, ParamArray steps() As Func(Of Boolean))
        ' The step index and deadline are captured by the tick handler, which runs on the UI
        ' thread inside the modal loops that job() enters.
        Dim iNext As Integer = 0
        Dim dtEnd As Date = Now.AddSeconds(60)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 ' Past the deadline every modal form is closed, so job() returns
                                 ' and the final assert reports where it stopped.
                                 If Now > dtEnd Then
                                     For Each f In Modals()
                                         f.Close()
                                     Next
                                     Return
                                 End If
                                 Dim i As Integer = iNext
                                 If i >= steps.Length Then Return
                                 ' The index moves on before the step runs, so a tick nested
                                 ' inside the step cannot run the same step again. The check after
                                 ' the call undoes the move only when no nested tick advanced it
                                 ' meanwhile.
                                 iNext = i + 1
                                 If Not steps(i)() AndAlso iNext = i + 1 Then iNext = i
                             End Sub
        tmr.Start()
        Try
            job()
        Finally
            tmr.Dispose()
        End Try
        ' Fails if any step was never reached or an Act action is still running. The message names
        ' the step and lists the answered texts.
        Assert.True(iNext >= steps.Length AndAlso Not m_bActing, "stopped at step " & iNext & "; messages: " & String.Join(" | ", m_coMessages))
    End Sub

    Private Shared Function Modals() As List(Of Form)
        ' Form.Modal is true only for forms shown with ShowDialog, which are the ones that block
        ' the job.
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
    End Function

    ''' <summary>Answers the next message box with a button and keeps its text.</summary>
    Private Function Msg(Optional answer As DialogResult = DialogResult.OK) As Func(Of Boolean)
        Return Function()
                   ' The last such form is the newest box. Setting DialogResult on a modal form
                   ' closes it with that answer.
                   Dim f = Modals().LastOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                   If f Is Nothing Then Return False
                   m_coMessages.Add(MessageText(f))
                   f.DialogResult = answer
                   Return True
               End Function
    End Function

    ''' <summary>Types a text into the next file dialog or input box and accepts it.</summary>
    Private Shared Function Enter(sText As String) As Func(Of Boolean)
        Return Function()
                   ' The file dialogs' form type or a plain Form used as an input box. A form
                   ' without an AcceptButton is not ready yet, so the step polls again.
                   Dim f = Modals().LastOrDefault(Function(x) x.GetType().Name = "DialogForm" OrElse x.GetType() Is GetType(Form))
                   If f Is Nothing OrElse f.AcceptButton Is Nothing Then Return False
                   ' Takes the first TextBox or editable ComboBox, such as a file-name box, in the
                   ' order that AllControls returns them.
                   Dim ctl As Control = AllControls(f).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse
                                        (c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   ctl.Text = sText
                   CType(f.AcceptButton, Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Runs an action (a click) from a timer of its own, so the step timer goes on answering the dialogs it opens;
    ''' the next action waits until this one has returned.
    ''' </summary>
    Private Function Act(a As Action) As Func(Of Boolean)
        ' A click that opens a dialog does not return until that dialog closes. Run from this
        ' one-shot timer, the step returns True at once and later ticks can answer the dialog.
        Return Function()
                   If m_bActing Then Return False
                   m_bActing = True
                   Dim t As New Timer With {.Interval = 1}
                   AddHandler t.Tick, Sub()
                                          ' Disposing first keeps the timer from firing again
                                          ' inside a dialog that the action opens.
                                          t.Dispose()
                                          Try
                                              a()
                                          Finally
                                              ' Cleared even if the action throws, so later Act
                                              ' steps can still start.
                                              m_bActing = False
                                          End Try
                                      End Sub
                   t.Start()
                   Return True
               End Function
    End Function

    Private Shared Function AllControls(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each x As Control In c.Controls
            l.Add(x)
            ' Depth first: each control comes before its own children.
            l.AddRange(AllControls(x))
        Next
        Return l
    End Function

    ''' <summary>The main window as the program has it (its default instance, which the job forms also use).</summary>
    Private Shared Function MainForm() As frmMain
        ' The My.Forms default instance, the same one the program's own code reaches through
        ' frmMain.
        Return Global.OperatorV3.My.MyProject.Forms.frmMain
    End Function

    Private Shared Function OpenForm(Of T As Form)() As T
        ' The first open form of that type, or Nothing while none is open. Steps poll on this.
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

#End Region

End Class
