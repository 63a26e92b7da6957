''' <summary>
''' Reads identification and calibration data from a sensor board through a serial terminal control
''' and writes it to a report file. A one-shot timer runs the command step held in enumStep, and
''' each received line is sent to the matching response handler by the same enumStep; on success
''' that handler schedules the next command. The steps run in order: find the board (sending the
''' dial-through command first when a DMC14 answers), read the Sin/Cos reference values, read the
''' norm string, read and checksum 256 EEPROM bytes, read the firmware version, then write the .EM6
''' report. A second timer guards each wait; for some steps it retries using the shared lRetry
''' counter, and otherwise the run aborts. The public ReadData overloads set the label and output
''' folder before showing the form modally, and the Load handler starts the sequence.
''' </summary>
Public Class frmEM6Data

    ''' <summary>
    ''' Cmd steps are run by timThread_Tick, and Res steps tell TerminalCtrl1_LineReceived which
    ''' handler gets each incoming line. OpNone means idle, so both ignore it.
    ''' </summary>
    Private Enum OpStep
        OpNone = 0
        opCmdCheckHost = 1
        opResCheckHost = 2
        opCmdDialThrough = 3
        opResDialThrough = 4
        opCmdReadEM6 = 5
        opResReadEM6 = 6
        opCmdReadMdNorm = 7
        opResReadMdNorm = 8
        opCmdReadEM6EEP = 9
        opResReadEM6EEP = 10
        opWaitEM6EEP = 11
        opCmdCheckEM6EEP = 12
        opCmdReadFWVersion = 13
        opResReadFWVersion = 14
        opCmdWriteLogFile = 15
        opCmdCloseWindow = 16
    End Enum

    ''' <summary>
    ''' Appended to the configured speed to build the port settings, e.g. a speed of 9600 gives
    ''' "9600,n,8,1".
    ''' </summary>
    Private Const DCBSuffix = ",n,8,1"
    Private enumStep As opStep
    ''' <summary>
    ''' Holds the text after "s:" from the norm reply. CmdCheckEM6EEP later turns it into exactly 24
    ''' characters: 12 padded or cut characters followed by four three-digit bases.
    ''' </summary>
    Private sNormMd As String = ""
    Private sFWVersion As String = ""
    Private iRefValSin As Integer
    Private iRefValCos As Integer
    ''' <summary>
    ''' Counts lines after the "e:" reply marker; 0 means the marker has not arrived yet.
    ''' </summary>
    Private EM6ReadStep As Integer
    ''' <summary>
    ''' 0 while waiting for the "E:" marker; a value n from 1 to 16 means the next line fills EEPROM
    ''' row n.
    ''' </summary>
    Private EEPReadStep As Integer
    Private m_sTestReportPath As String
    Private m_bManufacturingMode As Boolean
    ''' <summary>
    ''' 256 bytes at indices 0 to 255, filled row by row by ResReadEEP.
    ''' </summary>
    Private EEPData(255) As Byte
    Private lRetryLimit = 3
    ''' <summary>
    ''' Shared by every retrying step. Each successful step resets it to 0, so every step gets its
    ''' own retries.
    ''' </summary>
    Private lRetry As Integer

    Private Sub frmEM6Data_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetNLSStrings(Me, Nothing)

        ListView1.Items.Clear()
        OK_Button.Enabled = False   ' disabled while the read operation is running

        '--- Start the operation
        lRetry = 0
        ' The first command runs on the timer 500 ms later, so Load returns and the form can
        ' appear first.
        StartThread(500, opStep.opCmdCheckHost)
    End Sub

    ''' <summary>
    ''' Closes any earlier session first, because CmdCheckHost calls this again on each retry.
    ''' Returns False when OpenDevice reports 0; the caller then shows GetErrorText and aborts.
    ''' </summary>
    Private Function OpenPort() As Boolean

        TerminalCtrl1.CloseDevice()
        TerminalCtrl1.DeviceName = GetParameter("COMMUNICATIONPORT")
        TerminalCtrl1.CommDCB = GetParameter("COMMUNICATIONSPEEDTERMINAL") & DCBSuffix
        TerminalCtrl1.TreadCrAsCrLf = 0
        TerminalCtrl1.DTREnable = 1
        TerminalCtrl1.RTSEnable = 1
        LogOperation(GetNLSString("EM6_OPENPORTWITH") & TerminalCtrl1.CommDCB, 1)

        If TerminalCtrl1.OpenDevice = 0 Then
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Private Sub frmEM6Data_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the port whether the run finished, aborted or is still in progress.
        TerminalCtrl1.CloseDevice()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Overloads Sub ReadData(ByVal iSernr As Integer)
        ' Pads the serial number to seven digits, e.g. 1234 becomes "0001234". This label also
        ' names the output files.
        lblSerNr.Text = Format(iSernr, "0000000")
        m_sTestReportPath = GetParameter("TESTREPORTPATH")
        ' In manufacturing mode CmdWriteLogFile also writes the SENSD text file.
        m_bManufacturingMode = True
        ' Blocks until the form closes; the Load handler starts the read sequence.
        Me.ShowDialog()
    End Sub

    Public Overloads Sub ReadData(ByVal sFileName As String)
        ' Takes its label and output folder from the given file, e.g. a path ending in
        ' "\0001234.EM6" gives the label "0001234" and that file's folder.
        lblSerNr.Text = IO.Path.GetFileNameWithoutExtension(sFileName)
        m_sTestReportPath = FileIO.FileSystem.GetParentPath(sFileName)
        m_bManufacturingMode = False
        Me.ShowDialog()
    End Sub

    Private Sub StartTimeout(ByVal lTime As Long)
        ' Disabling first restarts the countdown from zero when the timer is already running.
        timTimeout.Enabled = False
        timTimeout.Interval = lTime
        timTimeout.Enabled = True
    End Sub

    Private Sub StopTimeout()
        timTimeout.Enabled = False
    End Sub

    ''' <summary>
    ''' Only the host check, the EM6 read and the norm read are retried on timeout. Each resends its
    ''' command after 500 ms, up to lRetryLimit times, and a timeout in any other state aborts.
    ''' Example: with lRetryLimit 3, the fourth timeout of the same step aborts.
    ''' </summary>
    Private Sub timTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTimeout.Tick
        '--- Retry a few times before giving up.

        '--- Stoppe the (currently running) Thread
        StopTimeout()
        StopThread()

        If enumStep = OpStep.opResCheckHost AndAlso lRetry < lRetryLimit Then
            lRetry += 1
            StartThread(500, opStep.opCmdCheckHost)
        ElseIf enumStep = OpStep.opResReadEM6 AndAlso lRetry < lRetryLimit Then
            lRetry += 1
            StartThread(500, opStep.opCmdReadEM6)
        ElseIf enumStep = OpStep.opResReadMdNorm AndAlso lRetry < lRetryLimit Then
            lRetry += 1
            StartThread(500, opStep.opCmdReadMdNorm)
        Else
            LogOperation(GetNLSString("EM6_OPERATIONTIMEOUT"), 2)
            AbortOperation()
        End If

    End Sub

    ''' <summary>
    ''' Leaves enumStep at OpNone so later lines and ticks are ignored, and enables OK so the user
    ''' can close the form.
    ''' </summary>
    Private Sub AbortOperation()
        StopTimeout()
        StopThread()
        LogOperation(GetNLSString("EM6_OPERATIONFAILED"), 2)
        enumStep = OpStep.OpNone
        OK_Button.Enabled = True
        OK_Button.Focus()
    End Sub

    Private Sub FinishOperation()
        StopTimeout()
        StopThread()
        enumStep = OpStep.OpNone
        LogOperation(GetNLSString("EM6_OPERATIONSUCCESSFULL"), 0)
        OK_Button.Enabled = True
        OK_Button.Focus()
    End Sub

    ''' <summary>
    ''' Sets the step before enabling, so the tick runs the new step; disabling first restarts the
    ''' delay. The time is in milliseconds.
    ''' </summary>
    Private Sub StartThread(ByVal time As Long, ByVal Operation As OpStep)

        timThread.Enabled = False
        timThread.Interval = time
        enumStep = Operation
        timThread.Enabled = True
    End Sub

    Private Sub StopThread()
        timThread.Enabled = False
    End Sub

    Private Sub timThread_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timThread.Tick
        ' One-shot: each StartThread call runs exactly one command step.
        timThread.Enabled = False

        Select Case enumStep
            Case OpStep.opCmdCheckHost
                CmdCheckHost()

            Case OpStep.opCmdDialThrough
                CmdDialThrough()

            Case OpStep.opCmdReadEM6
                CmdReadEM6()

            Case OpStep.opCmdReadMdNorm
                CmdReadMdNorm()

            Case OpStep.opCmdReadEM6EEP
                  CmdReadEM6EEP()

            Case OpStep.opCmdCheckEM6EEP
                  CmdCheckEM6EEP()

            Case OpStep.opCmdReadFWVersion
                  CmdReadFWVersion()

            Case OpStep.opCmdWriteLogFile
                  CmdWriteLogFile()

            Case OpStep.opCmdCloseWindow
                FinishOperation()

            ' Response states do nothing here; their work happens when lines arrive in
            ' TerminalCtrl1_LineReceived.
            Case OpStep.opResCheckHost

            Case OpStep.opResDialThrough

            Case OpStep.opResReadEM6

            Case OpStep.opResReadMdNorm

            Case OpStep.opResReadEM6EEP

            Case OpStep.opWaitEM6EEP

            Case OpStep.opResReadFWVersion


            Case Else

        End Select

    End Sub

    Private Sub CmdCheckHost()

        '--- Open the device ports
        If OpenPort() = False Then
            MessageBox.Show(TerminalCtrl1.GetErrorText(), GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            AbortOperation()
            Exit Sub
        End If

        LogOperation(GetNLSString("EM6_SEARCHHOST"), 1)
        ' Sends a carriage return, "v" and another carriage return with 100 ms pauses.
        ' ResCheckHost then uses the reply to tell the DMC02 and the DMC14 apart.
        TerminalCtrl1.SendText(Chr(13))
        System.Threading.Thread.Sleep(100)
        TerminalCtrl1.SendText("v")
        System.Threading.Thread.Sleep(100)
        TerminalCtrl1.SendText(Chr(13))

        ' enumStep switches to the response state only after sending, so replies go to
        ' ResCheckHost. If no reply comes within 1 s, timTimeout_Tick retries.
        StartTimeout(1000)
        enumStep = OpStep.opResCheckHost

    End Sub

    Private Sub ResCheckHost(ByVal s As String)
        ' A "v:" or ":illegal" reply means the DMC02 answered directly, so the EM6 read follows
        ' without a dial-through.
        If s.Contains("v:") Or s.Contains(":illegal") Then
            StopTimeout()
            LogOperation("DMC02 " & GetNLSString("EM6_BOARDFOUND"), 0)
            StartThread(200, opStep.opCmdReadEM6)
            lRetry = 0

        End If

        ' A DMC14 reply means the dial-through command must be sent before talking to the DMC02.
        ' Both tests run on every line.
        If s.Contains("DMC14") Or s.Contains("Available commands:") Then
            StopTimeout()
            LogOperation("DMC14 " & GetNLSString("EM6_BOARDFOUND"), 0)
            StartThread(200, opStep.opCmdDialThrough)
            lRetry = 0
        End If

    End Sub

    Private Sub CmdDialThrough()

        LogOperation(GetNLSString("EM6_DIALTHROUGH") & " DMC02...", 1)
        ' Does not wait for a reply; the EM6 read starts 200 ms after "D" is sent.
        TerminalCtrl1.SendText("D" & Chr(13))
        StartThread(200, opStep.opCmdReadEM6)

    End Sub

    Private Sub ResDialThrough(ByVal s As String)
        StartThread(200, opStep.opCmdReadEM6)
    End Sub


    Private Sub CmdReadEM6()
        LogOperation(GetNLSString("EM6_READINGSENSORDATA"), 1)
        ' Clears the previous values so a retry starts fresh.
        iRefValSin = 0
        iRefValCos = 0
        EM6ReadStep = 0
        StartTimeout(1000)
        TerminalCtrl1.SendText("e")
        enumStep = opStep.opResReadEM6
    End Sub

    Private Sub ResReadEM6(ByVal s As String)
        ' Lines before the "e:" marker are ignored.
        If EM6ReadStep < 1 Then
            If InStr(s, "e:") > 0 Then
                EM6ReadStep = 1
            End If
        Else
            EM6ReadStep += 1
            ' The fourth line after the marker (count 5) holds the two values as space-separated
            ' hex, e.g. "1A" gives 26. The line after it ends the read.
            If EM6ReadStep = 5 Then
                iRefValSin = CInt("&H" & NextItem(s, " "))
                iRefValCos = CInt("&H" & NextItem(s, " "))
            ElseIf EM6ReadStep > 5 Then
                StopTimeout()

                LogOperation(GetNLSString("EM6_READINGSENSORDATA") & " Sin=" & CStr(iRefValSin) & " Cos=" & CStr(iRefValCos), 0)
                StartThread(500, opStep.opCmdReadMdNorm)
                lRetry = 0
            End If
        End If

    End Sub

    Private Sub CmdReadMdNorm()

        LogOperation(GetNLSString("EM6_READINGSENSORNORM"), 1)
        sNormMd = ""
        StartTimeout(500)
        TerminalCtrl1.SendText("s")
        enumStep = opStep.opResReadMdNorm

    End Sub

    Private Sub ResReadMdNorm(ByVal s As String)
        '--- Returned value "s:<MD major>.<MD minor>[,<Sensor major>.<Sensor minor>]
        If (s.StartsWith("s:")) Then
            StopTimeout()
            ' Keeps everything after "s:", e.g. "s:1.2,3.4" stores "1.2,3.4".
            sNormMd = s.Substring(2)
            LogOperation(GetNLSString("EM6_SENSORNORMREAD") & " //" & s & "//", 0)
            StartThread(200, opStep.opCmdReadEM6EEP)
            lRetry = 0
        End If
    End Sub

    Private Sub CmdReadEM6EEP()

        LogOperation(GetNLSString("EM6_READINGEEPROM"), 1)
        ' Zeroes the buffer so a reread after a checksum failure starts from nothing. A checksum
        ' range left at zero fails because its sum is 0.
        For i As Integer = LBound(EEPData) To UBound(EEPData)
            EEPData(i) = 0
        Next i
        EEPReadStep = 0
        ' 10 s covers all 16 rows. timTimeout_Tick does not retry this step, so a timeout here
        ' aborts.
        StartTimeout(10000)
        TerminalCtrl1.SendText("E")
        enumStep = opStep.opResReadEM6EEP

    End Sub

    ''' <summary>
    ''' Returns bytes 44 to 52 as nine characters, the same range that checksum part 3 checks.
    ''' </summary>
    Private Function DecodeEEPSerNr() As String
        Dim i As Integer
        Dim s As String = ""

        For i = 44 To 52
            s &= Chr(EEPData(i))
        Next i
        Return (s)

    End Function

    Private Sub ResReadEEP(ByVal s As String)
        '--- Expected wordstructure:
        ' E:<addr> <2h> <2h> <2h> <2h> <16 HEX Values> <16 ASCII Values>

        Dim s1 As String
        ' Lines before the "E:" marker are ignored.
        If EEPReadStep < 1 Then
            If InStr(s, "E:") > 0 Then
                EEPReadStep = 1
            End If
        Else

            '--- Decode the 16 hex values
            For i As Integer = 0 To 15

                s1 = NextItem(s, " ")
                If Len(s1) = 2 Then
                    ' Row n is stored at (n-1)*16 + i, e.g. row 3 fills indices 32 to 47.
                    EEPData((EEPReadStep - 1) * 16 + i) = CByte("&H" & s1)
                Else
                    ' -1 becomes 0 after the increment below, so the read goes back to waiting for
                    ' an "E:" marker. Bytes stored so far are kept.
                    EEPReadStep = -1
                    Exit For
                End If
            Next i

            EEPReadStep += 1
            ' After row 16 the step reaches 17, and all 256 bytes are stored.
            If EEPReadStep > 16 Then
                LogOperation(GetNLSString("EM6_EEPROMREAD") & DecodeEEPSerNr(), 0)
                StopTimeout()
                StartThread(200, opStep.opCmdCheckEM6EEP)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of four ranges passes only if the XOR of its bytes equals the byte right after it and
    ''' the bytes are not all zero (sum 0). The ranges are 0–35 against 36, 37–42 against 43, 44–52
    ''' against 53 and 54–59 against 60. For example, bytes &amp;H12 and &amp;H34 XOR to &amp;H26.
    ''' </summary>
    Private Sub CmdCheckEM6EEP()

        LogOperation(GetNLSString("EM6_CHECKEEPROMDATA"), 1)

        '--- Calculate the EEPROM checksum
        Dim iCS2 As Long
        Dim iCS As Long

        '-------------------------------------------
        '--- check EEPROM - Part 1

        iCS2 = 0
        iCS = 0
        For i As Integer = 0 To 35
            iCS2 = iCS2 Xor EEPData(i)
            iCS += EEPData(i)
        Next i
        If (iCS2 And &HFF) <> EEPData(36) Or iCS = 0 Then
            LogOperation(GetNLSString("EM6_ERRORCHECKSUM") & " #1", 2)
            '--- Retry a few times.
            If lRetry < lRetryLimit Then
                StartThread(1000, opStep.opCmdReadEM6EEP)
            Else
                AbortOperation()
            End If
            ' Counted after the check, so with lRetryLimit 3 three rereads are allowed and the
            ' fourth failure aborts.
            lRetry += 1
            Exit Sub
        End If

        '-------------------------------------------
        '--- check EEPROM - Part 2

        iCS2 = 0
        iCS = 0
        For i As Integer = 37 To 42
            iCS2 = iCS2 Xor EEPData(i)
            iCS += EEPData(i)
        Next i
        If (iCS2 And &HFF) <> EEPData(43) Or iCS = 0 Then
            LogOperation(GetNLSString("EM6_ERRORCHECKSUM") & " #2", 2)
            '--- Retry a few times.
            If lRetry < lRetryLimit Then
                StartThread(1000, opStep.opCmdReadEM6EEP)
            Else
                AbortOperation()
            End If
            lRetry += 1
            Exit Sub
        End If

        '-------------------------------------------
        '--- check EEPROM - Part 3

        iCS2 = 0
        iCS = 0
        For i As Integer = 44 To 52
            iCS2 = iCS2 Xor EEPData(i)
            iCS += EEPData(i)
        Next i
        If (iCS2 And &HFF) <> EEPData(53) Or iCS = 0 Then
            LogOperation(GetNLSString("EM6_ERRORCHECKSUM") & " #3", 2)
            '--- Retry a few times.
            If lRetry < lRetryLimit Then
                StartThread(1000, opStep.opCmdReadEM6EEP)
            Else
                AbortOperation()
            End If
            lRetry += 1
            Exit Sub
        End If

        '-------------------------------------------
        '--- check EEPROM - Part 4
        iCS2 = 0
        iCS = 0
        For i As Integer = 54 To 59
            iCS2 = iCS2 Xor EEPData(i)
            iCS += EEPData(i)
        Next i
        If (iCS2 And &HFF) <> EEPData(60) Or iCS = 0 Then
            LogOperation(GetNLSString("EM6_ERRORCHECKSUM") & " #4", 2)
            '--- Retry a few times.
            If lRetry < lRetryLimit Then
                StartThread(1000, opStep.opCmdReadEM6EEP)
            Else
                AbortOperation()
            End If
            lRetry += 1
            Exit Sub
        End If
        '-------------------------------------------

        '--- Calculate the bases C100, O100, C50, O50
        Dim cB, cB50, oB, oB100 As Byte

        ' Converting to Byte throws when a result falls outside 0 to 255, including the infinite
        ' result of a zero amplitude. Such out-of-range bases are caught below, together with the
        ' ordering checks.
        Try
            ' Two 16-bit amplitudes with the high byte first, from bytes 104/105 and 106/107.
            Dim lAmp As Long = EEPData(104) * 256 + EEPData(105)
            Dim lAmpOff As Long = EEPData(106) * 256 + EEPData(107)
            ' Bytes 129 to 255 become -127 to -1; 128 and below keep their value.
            Dim sinOff As Integer = (EEPData(109) - IIf(EEPData(109) > 128, 256, 0))
            Dim cosOff As Integer = (EEPData(110) - IIf(EEPData(110) > 128, 256, 0))

            ' Worked example: lAmp = lAmpOff = 512 and both offsets 0 give C100 = -64+128 = 64,
            ' C50 = -32+128 = 96, O50 = 32+128 = 160 and O100 = 63.998+128, rounded to 192.
            cB = (-32768 - cosOff * 256) / lAmp + 128
            cB50 = (-16384 - cosOff * 256) / lAmp + 128
            oB = (16384 - sinOff * 256) / lAmpOff + 128
            oB100 = (32767 - sinOff * 256) / lAmpOff + 128

            ' The C bases must lie below 128, with C100 not above C50. The O bases must be at or
            ' above 128, with O100 not below O50.
            If cB > 127 Or cB50 > 127 Or cB > cB50 Then Throw New Exception("")
            If oB < 128 Or oB100 < 128 Or oB100 < oB Then Throw New Exception("")
        Catch
            ' Logs whatever bases were computed before the failure.
            LogOperation(GetNLSString("EM6_ERRCALCBASES") & " C100=" & cB & " C50=" & cB50 & " O50=" & oB & " O100=" & oB100, 2)
            AbortOperation()
            Exit Sub
        End Try

        ' sNormMd is padded with spaces to at least 12 characters. Only the first 12 are kept,
        ' followed by the four bases as three digits each. Example: C100=64, C50=96, O50=160,
        ' O100=192 append "064096160192".
        sNormMd = sNormMd.PadRight(12).Substring(0, 12) & Format(cB, "000") & Format(cB50, "000") & Format(oB, "000") & Format(oB100, "000")

        LogOperation(GetNLSString("EM6_EEPROMCHECKSUMOK"), 0)
        StartThread(200, opStep.opCmdReadFWVersion)
        lRetry = 0

    End Sub

    Public Sub CmdReadFWVersion()

        LogOperation(GetNLSString("EM6_READINGFWVERSION"), 1)

        ' timTimeout_Tick does not retry this step, so a timeout after 4 s aborts.
        StartTimeout(4000)
        TerminalCtrl1.SendText("v")
        enumStep = opStep.opResReadFWVersion
    End Sub

    Private Sub ResReadFWVersion(ByVal s As String)

        StopTimeout()

        ' Any other line counts as a failed attempt and resends "v" after 500 ms, up to
        ' lRetryLimit times.
        If (Not s.StartsWith("v:")) Then
            If (lRetry < lRetryLimit) Then
                lRetry += 1
                StartThread(500, opStep.opCmdReadFWVersion)
                Exit Sub
            Else
                LogOperation(GetNLSString("EM6_NOVALIDFWVERSIONREAD"), 2)
                AbortOperation()
                Exit Sub
            End If
        End If

        ' Pads, then cuts, to exactly 16 characters, e.g. "v:1.2" gives "1.2" followed by 13
        ' spaces.
        sFWVersion = s.Substring(2) & "                "
        sFWVersion = sFWVersion.Substring(0, 16)
        TerminalCtrl1.SendText(Chr(27))
        LogOperation(GetNLSString("EM6_FWVERSIONREAD") & sFWVersion, 0)
        StartThread(200, opStep.opCmdWriteLogFile)
        lRetry = 0
    End Sub

    Public Sub CmdWriteLogFile()
        Dim swMaticC As System.IO.StreamWriter
        Dim i, j As Integer
        Dim sLine, sChars As String
        Try
            Dim sFilename As String = m_sTestReportPath & "\" & lblSerNr.Text
            Dim sEM6 As String = sFilename & ".EM6"

            ' An existing report is never overwritten. Instead, the first free name with suffix
            ' _2, _3 and so on is offered, e.g. 0001234_3.EM6 when 0001234.EM6 and 0001234_2.EM6
            ' exist. Declining aborts the run.
            If FileIO.FileSystem.FileExists(sEM6) Then
                Dim index As Integer = 1
                Dim sNewEM6 As String = ""
                Do
                    index += 1
                    sNewEM6 = sFilename & "_" & index & ".EM6"
                Loop Until FileIO.FileSystem.FileExists(sNewEM6) = False
                If MsgBox(GetNLSString("OVERWRITEFILE") & sEM6 & GetNLSString("OVERWRITEFILE2") & sNewEM6 & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    sEM6 = sNewEM6
                Else
                    AbortOperation()
                    Exit Sub
                End If
            End If

            swMaticC = New System.IO.StreamWriter(sEM6, False, System.Text.Encoding.ASCII)
            swMaticC.Write("<report>" & vbCrLf)
            swMaticC.Write("<Actuator>" & vbCrLf & "MaticC" & vbCrLf & "</Actuator>" & vbCrLf)
            swMaticC.Write("<Firmware>" & vbCrLf & sFWVersion & vbCrLf & "</Firmware>" & vbCrLf)
            swMaticC.Write("<EM6>" & vbCrLf & "<Angles>" & vbCrLf & "</Angles>" & vbCrLf)
            swMaticC.Write("<RefVal>" & vbCrLf & "<Sin>" & iRefValSin & "</Sin>" & vbCrLf & "<Cos>" & iRefValCos & "</Cos>" & vbCrLf)
            swMaticC.Write("</RefVal>" & vbCrLf & "<SENSD>" & vbCrLf)
            ' The SENSD line holds the label, the 24-character norm string, a fixed placeholder,
            ' the 16-character firmware version and 16 spaces.
            swMaticC.Write(lblSerNr.Text & sNormMd & "XXXX-XXXX-XXXX-XXXX ")   'sTestFinishDate
            swMaticC.Write(sFWVersion & "                " & vbCrLf)
            swMaticC.Write("</SENSD>" & vbCrLf & "<EEPROM>" & vbCrLf)
            ' Writes sixteen rows for offsets 0 to 240. Each row has an eight-digit hex offset, 16
            ' two-digit hex bytes, and the bytes as text with non-printable ones shown as ".";
            ' e.g. the second row begins "00000010 ".
            For i = 0 To 15 * 16 Step 16
                sLine = LZ(Hex(i), 8) & " "
                sChars = ""
                For j = 0 To 15
                    sLine &= LZ(Hex(EEPData(i + j)), 2) & " "
                    sChars &= IIf(EEPData(i + j) >= 32 And EEPData(i + j) <= 126, Chr(EEPData(i + j)), ".")
                Next j
                swMaticC.Write(sLine & sChars & vbCrLf)
            Next i
            swMaticC.Write("</EEPROM>" & vbCrLf)
            swMaticC.Write("</EM6>" & vbCrLf & "</report>" & vbCrLf)
            swMaticC.Close()

            If m_bManufacturingMode = True Then
                ' Second file in manufacturing mode, holding the SENSD line with the label cut to
                ' seven characters.
                sEM6 = m_sTestReportPath & "\SENSD" & lblSerNr.Text & ".txt"
                swMaticC = New System.IO.StreamWriter(sEM6, False, System.Text.Encoding.ASCII)
                swMaticC.Write(lblSerNr.Text.Substring(0, 7) & sNormMd & "XXXX-XXXX-XXXX-XXXX ")
                swMaticC.Write(sFWVersion & "                " & vbCrLf)
                swMaticC.Close()
            End If
            LogOperation(GetNLSString("EM6_OUTPUTFILESAREWRITTEN"), 0)
            ' Closing goes through the timer, so FinishOperation runs as its own step.
            StartThread(200, opStep.opCmdCloseWindow)

        Catch err As Exception
            ' Any file error aborts first, so OK is already enabled when the message box appears.
            AbortOperation()
            MessageBox.Show(GetNLSString("ERRORCREATINGLOGFILE") & vbCrLf + err.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Left-pads with zeros to length l, e.g. LZ("A", 2) gives "0A". Strings already that long come
    ''' back unchanged.
    ''' </summary>
    Public Function LZ(ByVal s As String, ByVal l As Integer) As String

        Dim zero As String = "00000000000000000000000000000000"
        Dim res As String

        If Len(s) >= l Then
            res = s
        Else
            res = zero.Substring(0, l - Len(s)) & s
        End If

        Return res
    End Function


    ''' <summary>
    ''' lType is the image index of the list entry; the code uses 0 for success, 1 for progress and
    ''' 2 for errors. DoEvents repaints the list during long steps and also lets queued events, such
    ''' as received lines or timer ticks, run before it returns.
    ''' </summary>
    Public Sub LogOperation(ByVal sText As String, ByVal lType As Integer)
        ListView1.Items.Add(sText, lType).EnsureVisible()
        Application.DoEvents()
    End Sub


    Private Sub TerminalCtrl1_LineReceived(ByVal sender As Object, ByVal e As AxTERMINALLIBLib._ITerminalCtrlEvents_LineReceivedEvent) Handles TerminalCtrl1.LineReceived

        ' Lines are routed by the current step; lines that arrive during command, idle or other
        ' states are dropped.
        Select Case enumStep
            Case OpStep.opResCheckHost
                ResCheckHost(e.bstrLine)

            Case OpStep.opResDialThrough
                ResDialThrough(e.bstrLine)

            Case OpStep.opResReadEM6
                ResReadEM6(e.bstrLine)

            Case OpStep.opResReadMdNorm
                ResReadMdNorm(e.bstrLine)

            Case OpStep.opResReadEM6EEP
                ResReadEEP(e.bstrLine)

            Case OpStep.opResReadFWVersion
                ResReadFWVersion(e.bstrLine)

            Case OpStep.opCmdDialThrough

            Case OpStep.opCmdReadEM6

            Case OpStep.opCmdReadMdNorm

            Case OpStep.opCmdReadEM6EEP

            Case Else

        End Select

    End Sub

End Class
