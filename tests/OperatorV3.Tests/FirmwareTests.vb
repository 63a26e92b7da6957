Imports System.Windows.Forms
Imports OperatorV3

''' <summary>
''' Service›Firmware download, the wizard and the old path, through the forms' own code
''' against the ISP stand-ins and the device stand-in (stubs/Device). The .hex files under
''' Firmware/ carry the version banners the device stand-in reports after programming.
''' </summary>
Public Class FirmwareTests
    Implements IDisposable

    Private ReadOnly m_sDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly m_oOptions As New SavedOptions()
    Private m_oDevice As DeviceProcess
    Private m_sPort As String
    Private m_iBoxesAnswered As Integer

    Public Sub New()
        Dim sDictionary As String = Path.Combine(m_sDir, "Dictionary.xml")
        LanguageSupport.InitLanguageSupport(sDictionary)
        LanguageSupport.SetLanguageFromFile(sDictionary, "1033")
        Assert.True(PropertyLib.InitPropertyLib())
    End Sub

    ''' <summary>
    ''' Wizard, DMC02 alone: step 1 detects it, step 2 takes FWDOWNLOADFILEDMC02, step 3 puts it
    ''' in boot mode and programs it through ATMProg; then the board reports the new version.
    ''' </summary>
    <Fact>
    Public Sub WizardProgramsDmc02()
        StartDevice("dmc02")
        m_oOptions.SetParam("FWDOWNLOADFILEDMC02", HexFile("fw_v1_26.hex"))
        Dim oWizard As New frmFWDownloadWizard()
        AddHandler oWizard.Shown, Sub()
                                      oWizard.BtnNext.PerformClick()
                                      oWizard.BtnNext.PerformClick()
                                      oWizard.Close()
                                  End Sub
        Using AnswerMessageBoxes("Cancel")
            oWizard.ShowWizard()
        End Using
        Assert.Equal(0, m_iBoxesAnswered)

        Assert.Equal("DMC-02 V1.25", oWizard.m_sConnectedModuleFW)
        AssertSucceeded(oWizard.lvJournal, oWizard.ProgressBar2)
        Assert.Equal("DMC-02 V1.26", BoardFirmware())
    End Sub

    ''' <summary>
    ''' Wizard, DMC14: Cancel pressed when programming starts reaches LPCProg through
    ''' ispAsyncCancel in the progress handler; programming fails and the journal ends with the abort.
    ''' </summary>
    <Fact>
    Public Sub WizardCancelsDmc14Programming()
        StartDevice("dmc14")
        m_oOptions.SetParam("FWDOWNLOADFILEDMC14", HexFile("fw_v1_27.hex"))
        Dim oWizard As New frmFWDownloadWizard()
        Dim iOffered As Integer = 0
        AddHandler oWizard.Shown, Sub()
                                      oWizard.BtnNext.PerformClick()
                                      ' Step 3 offers Cancel twice: while syncing, then for programming.
                                      AddHandler oWizard.BtnBack.EnabledChanged, Sub()
                                                                                     If Not oWizard.BtnBack.Enabled Then Exit Sub
                                                                                     iOffered += 1
                                                                                     If iOffered = 2 Then oWizard.BtnBack.PerformClick()
                                                                                 End Sub
                                      oWizard.BtnNext.PerformClick()
                                      oWizard.Close()
                                  End Sub
        Using AnswerMessageBoxes("Cancel")
            oWizard.ShowWizard()
        End Using
        Assert.Equal(0, m_iBoxesAnswered)

        ' programming failed with the programmer's cancel text, then the abort is logged
        Dim coFailed As List(Of String) = Lines(oWizard.lvJournal, 2)
        Assert.Equal(3, coFailed.Count)
        Assert.Contains("cancelled", coFailed(1))
        Assert.Equal(2, oWizard.lvJournal.Items(oWizard.lvJournal.Items.Count - 1).ImageIndex)
        Assert.DoesNotContain("1.27", BoardFirmware())
    End Sub

    ''' <summary>
    ''' Old path, DMC02: the target is detected; frmFWDownloadStart finds no bootloader, reads the
    ''' version over the terminal and, after Yes, sends the board to boot mode; DownloadDMC02 then
    ''' programs it.
    ''' </summary>
    <Fact>
    Public Sub OldPathProgramsDmc02()
        StartDevice("dmc02")
        Assert.Equal(2, New frmFWDownloadTarget().GetTarget())
        Using oStart As New frmFWDownloadStart(), oAnswer As Timer = AnswerMessageBoxes("Yes")
            Assert.True(oStart.GetFWVersion())
            Assert.Equal(1, m_iBoxesAnswered)

            Dim oForm As New frmFWDownload()
            oForm.DownloadDMC02(HexFile("fw_v1_27.hex"))
            Assert.Equal(1, m_iBoxesAnswered)
            AssertSucceeded(oForm.Journal, oForm.ProgressBar2)
            oForm.Close()
        End Using
        Assert.Equal("DMC-02 V1.27", BoardFirmware())
    End Sub

    ''' <summary>
    ''' Old path, DMC14: the target is detected and DownloadDMC14 programs it through LPCProg.
    ''' </summary>
    <Fact>
    Public Sub OldPathProgramsDmc14()
        StartDevice("dmc14")
        Assert.Equal(14, New frmFWDownloadTarget().GetTarget())

        Dim oForm As New frmFWDownload()
        Using AnswerMessageBoxes("Cancel")
            oForm.DownloadDMC14(HexFile("fw_v1_26.hex"))
        End Using
        Assert.Equal(0, m_iBoxesAnswered)

        AssertSucceeded(oForm.Journal, oForm.ProgressBar2)
        oForm.Close()
        Assert.Equal("MaticC DMC14 FW Version 1.26", BoardFirmware())
    End Sub

    ''' <summary>
    ''' A malformed .hex ends in the programmer's own error text in the journal, and the dialog
    ''' can be closed: LPCProg parses it before the port is opened, ATMProg after the erase.
    ''' </summary>
    <Fact>
    Public Sub MalformedHexEndsInProgrammerError()
        StartDevice("dmc02")
        Dim oForm As New frmFWDownload()
        oForm.DownloadDMC14(HexFile("fw_bad.hex"))
        AssertEndsInParseError(oForm)

        SerialBusFunctions.SwitchToBootmode(m_sPort, 19200)
        oForm.DownloadDMC02(HexFile("fw_bad.hex"))
        AssertEndsInParseError(oForm)
        oForm.Close()
    End Sub

    ''' <summary>The step, then the programmer's text naming the bad record, and OK enabled.</summary>
    Private Shared Sub AssertEndsInParseError(ByVal valForm As frmFWDownload)
        Dim coFailed As List(Of String) = Lines(valForm.Journal, 2)
        Assert.Equal(2, coFailed.Count)
        Assert.Contains("line 4", coFailed(1))
        Assert.Equal(coFailed(1), valForm.Journal.Items(valForm.Journal.Items.Count - 1).Text)
        Assert.True(valForm.OK_Button.Enabled)
    End Sub

    Private Function HexFile(ByVal valName As String) As String
        Return Path.Combine(m_sDir, "Firmware", valName)
    End Function

    ''' <summary>Starts the device stand-in as the given board on a port of its own.</summary>
    Private Sub StartDevice(ByVal valBoard As String)
        ' a port of each board's own, apart from the start command's /dev/ttyUSB7
        m_sPort = "/dev/ttyUSB6" & If(valBoard = "dmc02", "0", "1")
        m_oDevice = New DeviceProcess("--port " & m_sPort & " --board " & valBoard & " --state """ & Path.Combine(Path.GetTempPath(), "FirmwareTests-" & valBoard & ".state") & """")
        m_oOptions.SetParam("COMMUNICATIONPORT", m_sPort)
        m_oOptions.SetParam("COMMUNICATIONSPEEDTERMINAL", "19200")
    End Sub

    ''' <summary>The firmware text the board answers with now, as the wizard's step 1 reads it.</summary>
    Private Function BoardFirmware() As String
        Dim sVersion As String = ""
        Dim iSpeed As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))
        SerialBusFunctions.SwitchToDMC(m_sPort, iSpeed, 14)
        SerialBusFunctions.GetDMCType(m_sPort, iSpeed, sVersion)
        Return sVersion
    End Function

    ''' <summary>The journal lines with the given icon (0 ok, 1 info, 2 fail).</summary>
    Private Shared Function Lines(ByVal valJournal As ListView, ByVal valIcon As Integer) As List(Of String)
        Return valJournal.Items.Cast(Of ListViewItem).Where(Function(o) o.ImageIndex = valIcon).Select(Function(o) o.Text).ToList()
    End Function

    ''' <summary>No failed step, the last line a success (the finish message) and both bars at 100.</summary>
    Private Shared Sub AssertSucceeded(ByVal valJournal As ListView, ByVal valOverall As ProgressBar)
        Assert.True(Lines(valJournal, 2).Count = 0, String.Join(vbLf, Lines(valJournal, 2)))
        Assert.Equal(0, valJournal.Items(valJournal.Items.Count - 1).ImageIndex)
        Assert.Equal(100, valOverall.Value)
    End Sub

    ''' <summary>
    ''' Answers each message box that opens with valButton (or its last button) and counts them,
    ''' so an unexpected question fails the test instead of blocking it.
    ''' </summary>
    Private Function AnswerMessageBoxes(ByVal valButton As String) As Timer
        Dim oTimer As New Timer() With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        Dim coButtons As List(Of Button) = oBox.Controls.OfType(Of Button).ToList()
                                        m_iBoxesAnswered += 1
                                        Call If(coButtons.FirstOrDefault(Function(b) b.Text = valButton), coButtons.Last()).PerformClick()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oOptions.Dispose()
        If m_oDevice IsNot Nothing Then m_oDevice.Dispose()
    End Sub

End Class
