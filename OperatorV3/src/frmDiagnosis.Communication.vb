' Talks to the connected controller over the form's serial port and turns its replies into the
' diagnosis display. ConnectTarget opens the port and probes the device, and leaves it open on
' success so that GetVersion and GetFinalPosition can send one-character requests and poll for the
' answer within COMMUNICATIONTIMEOUT. Incoming data collects in the shared field m_sRecLine, read
' from the port on each timer tick or, offline, taken from stored per-tab data. UpdateTimer_Tick
' splits off a two-character header, checks the hex payload and passes it to the matching Update
' routine, while MonitorTimeout counts ticks that bring no usable data. TerminalCtrl1_LineReceived
' also writes m_sRecLine, assembling multi-line blocks before handing them over.
Imports System.IO.Ports
Imports System.Threading

Partial Public Class frmDiagnosis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the port, sends a probe and reads the reply to tell which kind of controller answers,
    ''' setting m_iConnectedTo. Returns True with the port left open, or False with it closed.
    ''' </summary>
    Private Function ConnectTarget() As Boolean
        Dim fOK As Boolean = False
        Dim StopTime As Integer
        Dim strRet As String
        ' The loop runs while iRetries >= 0, so this is the number of extra attempts: a value of 2
        ' gives three attempts in all.
        Dim iRetries As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONRETRIES"))
        Dim iTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))

        While (fOK = False) And (iRetries >= 0)
            Try
                ' Port settings are assigned on every attempt because a failed attempt closes the
                ' port below; the frame is fixed at 8 data bits, no parity, one stop bit.
                SerialPort.PortName = PropertyLib.GetParameter("COMMUNICATIONPORT")
                SerialPort.BaudRate = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))
                SerialPort.DataBits = 8
                SerialPort.Parity = Parity.None
                SerialPort.StopBits = StopBits.One
                SerialPort.Open()
            Catch ex As Exception
                ' A port that cannot be opened ends all attempts at once, with no retry, and the
                ' function returns False.
                MessageBox.Show(LanguageSupport.GetNLSString("LIBRARYINITFAILED") + vbCrLf + ex.Message, LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                fOK = False
                Exit While
            End Try

            ' Stale input is dropped so that only the reply to this probe is matched; ESC, "v" and
            ' CR are sent with 100 ms gaps between them.
            SerialPort.DiscardInBuffer()
            SerialPort.Write(Chr(27))
            Thread.Sleep(100)
            SerialPort.Write("v")
            Thread.Sleep(100)
            SerialPort.Write(vbCr)

            ' Reads for up to COMMUNICATIONTIMEOUT ticks, appending each chunk to strRet so a
            ' reply split across reads can still be matched.
            StopTime = Environment.TickCount
            strRet = ""

            While (TicksSince(StopTime) < iTimeout)
                ' DoEvents keeps the form responsive while this loop polls the port.
                Application.DoEvents()
                strRet = strRet & SerialPort.ReadExisting
                If Not strRet Is Nothing Then
                    ' Either the "DMC-02" banner or an ":illegal" answer counts as the Atmel
                    ' controller.
                    If (strRet.Contains("DMC-02")) Or (strRet.Contains(":illegal")) Then
                        m_iConnectedTo = ConnectedTo.Atmel
                        fOK = True
                        Exit While
                    End If

                    ' A "MaticC DMC14" banner or a command list sets m_iConnectedTo to the number
                    ' 14 rather than an enum member.
                    If (strRet.Contains("MaticC DMC14")) Or (strRet.Contains("Available commands:")) Then
                        m_iConnectedTo = 14
                        fOK = True
                        Exit While
                    End If
                End If
            End While

            ' The port is closed before the next attempt so that Open can succeed again when the
            ' loop repeats.
            If fOK = False Then
                SerialPort.Close()
                iRetries = iRetries - 1
            End If
        End While

        ConnectTarget = fOK

    End Function

    ''' <summary>
    ''' Sends "v" and returns the 12 characters that follow "v:" in the reply, or an empty string if
    ''' the port is closed or the timeout passes first.
    ''' </summary>
    Private Function GetVersion() As String
        Dim strVersion As String = ""
        Dim strRet As String
        Dim StopTime As Integer
        Dim iTimeout As Integer
        Dim iPosition As Integer

        If SerialPort.IsOpen = True Then

            ' Old buffered input is discarded so an earlier "v:" cannot be matched.
            SerialPort.DiscardInBuffer()
            SerialPort.Write("v")
            strRet = ""

            StopTime = Environment.TickCount
            iTimeout = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))

            While (TicksSince(StopTime) < iTimeout)
                Application.DoEvents()
                strRet = strRet & SerialPort.ReadExisting
                iPosition = strRet.IndexOf("v:")

                ' The reply must hold at least 12 characters after the marker, and a marker at
                ' index 0 is not accepted. For "xv:ABCDEFGHIJKL", iPosition is 1 and the length is
                ' 15, so 15 - 3 = 12 and Substring(3, 12) is returned.
                If (iPosition > 0) And ((strRet.Length - (iPosition + 2)) >= 12) Then
                    strVersion = strRet.Substring(iPosition + 2, 12)
                    Exit While
                End If
            End While

        End If

        Return strVersion

    End Function

    ''' <summary>
    ''' Sends "K" and fills the final-position fields from the reply. Returns True for a combined
    ''' sensor or a WS-Unit, and False on timeout or when the port is closed.
    ''' </summary>
    Private Function GetFinalPosition() As Boolean
        Dim strRet As String
        Dim StopTime As Integer
        Dim iTimeout As Integer
        Dim iPosition As Integer

        ' Fields are cleared and both group boxes hidden first, so values from an earlier reading
        ' never stay visible after a failure.
        txtRange.Text = ""
        txtFinalPositionClose0x8000.Text = ""
        txtFinalPositionClose20Bit.Text = ""
        txtFinalPositionOpen0x8000.Text = ""
        txtFinalPositionOpen20Bit.Text = ""
        gbFinalPosition.Visible = False
        gbActualPosition.Visible = False

        If SerialPort.IsOpen = True Then

            SerialPort.DiscardInBuffer()
            SerialPort.Write("K")
            strRet = ""

            StopTime = Environment.TickCount
            iTimeout = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))

            ' The body runs at least once, and each pass strips spaces, CR and LF from the whole
            ' buffer so that the fixed offsets below apply to the compacted text.
            Do
                Application.DoEvents()
                strRet = strRet & SerialPort.ReadExisting
                'Remove space characters (if any)
                strRet = RemoveSpaces(strRet)

                'Remove carriage return (if any)
                strRet = strRet.Replace(vbCr, "")

                'Remove line feed (if any)
                strRet = strRet.Replace(vbLf, "")

                iPosition = strRet.IndexOf("Sensor")

                ' Needs 28 characters after "Sensor": characters 0-7 hold the close value, 12-19
                ' the open value, 24-25 the range and 26-27 the direction; the UInt16FromArray
                ' calls read from the same 28-character string.
                If (iPosition > 0) And ((strRet.Length - (iPosition + 6)) >= 28) Then
                    strRet = strRet.Substring(iPosition + 6, 28)
                    m_bCombinedSensor = True
                    txtSignType.Text = LanguageSupport.GetNLSString("DIAG_SIGNSENSOR")
                    'Close
                    txtFinalPositionClose20Bit.Text = strRet.Substring(0, 8)
                    txtFinalPositionClose0x8000.Text = CStr(UInt16FromArray(strRet, 4))
                    'Open
                    txtFinalPositionOpen20Bit.Text = strRet.Substring(12, 8)
                    txtFinalPositionOpen0x8000.Text = CStr(UInt16FromArray(strRet, 10))
                    'Range
                    txtRange.Text = strRet.Substring(24, 2)
                    ' Any text other than "CW" at characters 26-27 is shown as "CCW".
                    If strRet.Substring(26, 2) = "CW" Then
                        txtCloseDirection.Text = "CW"
                    Else
                        txtCloseDirection.Text = "CCW"
                    End If

                    gbFinalPosition.Visible = True
                    gbActualPosition.Visible = True
                    GetFinalPosition = True
                    Exit Function
                ElseIf strRet.Contains("WS-Unit") Then
                    'Handle WS connected
                    m_bCombinedSensor = False
                    ' This branch is tested only when no complete "Sensor" block was found on the
                    ' same pass, and it shows only the actual-position box.
                    txtSignType.Text = LanguageSupport.GetNLSString("DIAG_SIGNWSUNIT")
                    gbActualPosition.Visible = True
                    GetFinalPosition = True
                    Exit Function
                End If
            Loop Until TicksSince(StopTime) > iTimeout

            ' Reached only after the timeout, with no recognised answer.
            m_bCombinedSensor = False
            txtSignType.Text = LanguageSupport.GetNLSString("DIAG_SIGNUNKNOWN")
            GetFinalPosition = False
        End If
    End Function

    Private Sub TerminalCtrl1_LineReceived(ByVal sender As Object, ByVal e As AxTERMINALLIBLib._ITerminalCtrlEvents_LineReceivedEvent)
        Static bMultiline As Boolean
        Static iLine As Integer
        Static strCombine As String
        Dim strTemp As String

        ' Static state spans calls. An "e:" line starts a block of six lines that is handed on
        ' only when complete, and lines outside a block with other prefixes are ignored. A line
        ' shorter than two characters is taken whole.
        strTemp = Strings.Left(e.bstrLine, 2)
        ' An "i:" or "o:" line replaces m_sRecLine straight away and drops any block still being
        ' collected.
        If (strTemp = "i:") Or (strTemp = "o:") Then
            m_sRecLine = e.bstrLine
            bMultiline = False
        ElseIf (strTemp = "e:") Then
            bMultiline = True
            iLine = 1
            strCombine = e.bstrLine
        ElseIf bMultiline Then
            ' Continuation lines are joined with no separator between them.
            strCombine = strCombine & e.bstrLine
            iLine = iLine + 1

            ' The "e:" line sets iLine to 1, so five more lines bring it to 6 and release the
            ' joined text into m_sRecLine, where the timer handler picks it up.
            If iLine >= 6 Then
                m_sRecLine = strCombine
                bMultiline = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts successive ticks without usable data; a True argument resets the count when valid
    ''' data arrives.
    ''' </summary>
    Private Sub MonitorTimeout(bReset As Boolean)
        Static iTimeoutCounter As Integer

        If bReset = True Then
            iTimeoutCounter = 0
        Else
            iTimeoutCounter = iTimeoutCounter + 1

            ' From the third tick in a row on, the active tab is re-signalled through TabChanged
            ' on every tick.
            If iTimeoutCounter > 2 Then
                TabChanged(m_iActiveTab, False)
            End If

            ' On the sixth tick all displays are set to the Zeros value and the count starts again
            ' from 0.
            If iTimeoutCounter > 5 Then
                iTimeoutCounter = 0
                UpdateMaticInput(Zeros)
                UpdateMaticOutput(Zeros)
                UpdateMaticEM6(Zeros)
                UpdateCounter(Zeros)
                UpdateRecord(Zeros)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by both timers: gathers input into m_sRecLine, cuts out one header and payload up to
    ''' ESC, and passes them to the display routine for that header.
    ''' </summary>
    Private Sub UpdateTimer_Tick(sender As Object, e As EventArgs) Handles UpdateViewTimer.Tick, UpdateRecordTimer.Tick
        Static sEllipse As String = "....."
        Static iEllipseCounter As Integer = 0
        Static fInvocated As Boolean
        Dim strHead As String
        Dim strData As String
        Dim iPosition As Integer

        If m_bOnline = True Then
            ' Online, new port data is appended to whatever is left from earlier ticks, and NUL
            ' characters are removed.
            m_sRecLine = m_sRecLine & SerialPort.ReadExisting()
            m_sRecLine = m_sRecLine.Replace(vbNullChar, "")
        Else
            ' Offline, the stored data for the selected tab is used each tick, with an ESC
            ' appended so that it passes the terminator check below.
            m_sRecLine = m_sOfflineData(TabControl.SelectedIndex) & Chr(27)
        End If

        ' An empty buffer counts as a tick without data; this test runs before the re-entry guard
        ' is set.
        If m_sRecLine Is Nothing Then
            MonitorTimeout(False)
            Exit Sub
        End If

        If m_sRecLine.Length = 0 Then
            MonitorTimeout(False)
            Exit Sub
        End If

        ' fInvocated keeps a second tick from working on m_sRecLine while an earlier one is still
        ' inside this handler, and every exit after this point clears it.
        If fInvocated = True Then
            Exit Sub
        Else
            fInvocated = True
        End If

        ' InStr is 1-based. For "xi:3F", iPosition is 3, so Substring(1, 2) gives "i:" and
        ' Substring(3) gives "3F". A colon at position 1 has no header before it and leaves the
        ' buffer untouched.
        iPosition = InStr(m_sRecLine, ":", vbBinaryCompare)
        If (iPosition > 1) Then
            strHead = m_sRecLine.Substring(iPosition - 2, 2)

            ' Text with an unknown header is thrown away whole.
            If (strHead <> "i:") And (strHead <> "o:") And (strHead <> "e:") And (strHead <> "d:") And (strHead <> "k:") Then
                fInvocated = False
                m_sRecLine = ""
                Exit Sub
            Else
                strData = m_sRecLine.Substring(iPosition)

                'Special checks
                If (strHead = "e:") And (strData.Length >= 7) Then
                    ' An "e:" answer starting with "illegal" shows the no-combined-sensor text in
                    ' place of any data.
                    If (strData.Substring(0, 7) = "illegal") Then
                        TabChanged(m_iActiveTab, False)
                        txtData.Text = LanguageSupport.GetNLSString("NOCOMBINEDSENSOR")
                        m_sRecLine = ""
                        fInvocated = False
                        Exit Sub
                    End If
                End If


                ' The payload ends at ESC. For "3F0A" followed by ESC, InStr gives 5 and
                ' Substring(0, 4) keeps "3F0A". With no ESC yet, m_sRecLine is kept so the next
                ' tick can append the rest.
                iPosition = InStr(strData, Chr(27), vbBinaryCompare)
                If (iPosition > 0) Then
                    strData = strData.Substring(0, iPosition - 1)
                Else
                    fInvocated = False
                    Exit Sub
                End If

                'Remove Spaces
                strData = RemoveSpaces(strData)
            End If

            ' Each data header updates its display only while its own tab is active; on any other
            ' tab that display is set to the Zeros value.
            Select Case strHead
                Case "i:"
                    If m_iActiveTab = TabsEnum.MaticInput Then
                        If ValidHexString(strData) = True Then
                            MonitorTimeout(True)
                            UpdateMaticInput(strData)
                            ' Adds 0 to 5 dots after the data, growing by one on each valid online
                            ' update, so a live stream shows visible movement.
                            txtData.Text = strHead + strData + sEllipse.Substring(0, iEllipseCounter)
                            If m_bOnline = True Then
                                iEllipseCounter = iEllipseCounter + 1
                            End If
                        End If
                    Else
                        UpdateMaticInput(Zeros)
                    End If
                Case "o:"
                    If m_iActiveTab = TabsEnum.MaticOutput Then
                        If ValidHexString(strData) = True Then
                            MonitorTimeout(True)
                            UpdateMaticOutput(strData)
                            txtData.Text = strHead + strData + sEllipse.Substring(0, iEllipseCounter)
                            If m_bOnline = True Then
                                iEllipseCounter = iEllipseCounter + 1
                            End If
                        End If
                    Else
                        UpdateMaticOutput(Zeros)
                    End If
                Case "e:"
                    If (m_iActiveTab = TabsEnum.MaticEM6_1) Or (m_iActiveTab = TabsEnum.MaticEM6_2) Then
                        strData = strData.Replace(vbCr, "")
                        strData = strData.Replace(vbLf, "")
                        ' At least 20 characters are needed, and only the first 20 are checked as
                        ' hex; the whole string, longer tail included, is passed on.
                        If Not (strData.Length < 20) Then
                            If ValidHexString(strData.Substring(0, 20)) = True Then
                                MonitorTimeout(True)
                                UpdateMaticEM6(strData)
                                txtData.Text = strHead + strData + sEllipse.Substring(0, iEllipseCounter)
                                If m_bOnline = True Then
                                    iEllipseCounter = iEllipseCounter + 1
                                End If
                            End If
                        End If
                    Else
                        UpdateMaticEM6(Zeros)
                    End If
                Case "d:"
                    If m_iActiveTab = TabsEnum.Counter Then
                        If ValidHexString(strData) = True Then
                            MonitorTimeout(True)
                            UpdateCounter(strData)
                            txtData.Text = strHead + strData + sEllipse.Substring(0, iEllipseCounter)
                            If m_bOnline = True Then
                                iEllipseCounter = iEllipseCounter + 1
                            End If
                        End If
                    Else
                        UpdateCounter(Zeros)
                    End If
                ' "k:" data is processed whatever tab is active; the first "EM6" and the first
                ' "WS" are cut out before the hex check.
                Case "k:"
                    strData = strData.Replace(vbCr, "")
                    strData = strData.Replace(vbLf, "")
                    If strData.Contains("EM6") Then
                        strData = strData.Remove(strData.IndexOf("EM6"), 3)
                    End If

                    If strData.Contains("WS") Then
                        strData = strData.Remove(strData.IndexOf("WS"), 2)
                    End If

                    ' Any "ERR" in the answer replaces the payload with the Zeros value, so the
                    ' display and the recording show zeros.
                    If strData.Contains("ERR") Then
                        strData = Zeros
                    End If

                    If ValidHexString(strData) = True Then
                        MonitorTimeout(True)
                        UpdateRecord(strData)
                        ' Values are recorded only while m_bRecord is set, and only after they
                        ' pass the hex check.
                        If m_bRecord = True Then
                            RecordData(strData)
                        End If
                        txtData.Text = strHead + strData + sEllipse.Substring(0, iEllipseCounter)
                        If m_bOnline = True Then
                            iEllipseCounter = iEllipseCounter + 1
                        End If
                    End If
                Case Else
                    TabChanged(m_iActiveTab, True)
            End Select

            ' The counter is incremented after use, so it reaches at most 6 here and is reset
            ' before the next Substring call, keeping the length within the five dots.
            If iEllipseCounter > 5 Then
                iEllipseCounter = 0
            End If
        End If

        ' Reached after every handled header, so each tick works on a fresh buffer.
        m_sRecLine = ""
        fInvocated = False
    End Sub

    ''' <summary>
    ''' True only for an even-length string of at least two characters, all from 0-9 and upper-case
    ''' A-F.
    ''' </summary>
    Private Function ValidHexString(ByVal s As String) As Boolean
        Dim bValid As Boolean

        ' An odd length cannot form whole bytes, so "ABC" fails while "AB" passes.
        If s.Length < 2 Or ((s.Length And 1) <> 0) Then
            bValid = False
        Else
            For i As Integer = 0 To s.Length - 1
                ' Lower-case hex digits are rejected; the Exit Function returns the default False.
                If InStr("0123456789ABCDEF", s.Substring(i, 1)) = 0 Then
                    bValid = False
                    Exit Function
                End If
            Next
            bValid = True
        End If

        ValidHexString = bValid
    End Function

    ''' <summary>
    ''' Spreads an input hex record over the bit displays and the value fields. Fields 0-2 and 8 map
    ''' bits 0-7 in order, and other fields use the orders shown.
    ''' </summary>
    Private Sub UpdateMaticInput(sData As String)
        Dim WegIst As Integer
        Dim WegSoll As Integer

        SetBitDisplay(txtOSS0, BitFromArray(sData, 0, 0), True)
        SetBitDisplay(txtOSS1, BitFromArray(sData, 0, 1), True)
        SetBitDisplay(txtOSS2, BitFromArray(sData, 0, 2), True)
        SetBitDisplay(txtOSS3, BitFromArray(sData, 0, 3), True)
        SetBitDisplay(txtOSS4, BitFromArray(sData, 0, 4), True)
        SetBitDisplay(txtOSS5, BitFromArray(sData, 0, 5), True)
        SetBitDisplay(txtOSS6, BitFromArray(sData, 0, 6), True)
        SetBitDisplay(txtOSS7, BitFromArray(sData, 0, 7), True)

        SetBitDisplay(txtMISC0, BitFromArray(sData, 1, 0), True)
        SetBitDisplay(txtMISC1, BitFromArray(sData, 1, 1), True)
        SetBitDisplay(txtMISC2, BitFromArray(sData, 1, 2), True)
        SetBitDisplay(txtMISC3, BitFromArray(sData, 1, 3), True)
        SetBitDisplay(txtMISC4, BitFromArray(sData, 1, 4), True)
        SetBitDisplay(txtMISC5, BitFromArray(sData, 1, 5), True)
        SetBitDisplay(txtMISC6, BitFromArray(sData, 1, 6), True)
        SetBitDisplay(txtMISC7, BitFromArray(sData, 1, 7), True)

        SetBitDisplay(txtFERN0, BitFromArray(sData, 2, 0), True)
        SetBitDisplay(txtFERN1, BitFromArray(sData, 2, 1), True)
        SetBitDisplay(txtFERN2, BitFromArray(sData, 2, 2), True)
        SetBitDisplay(txtFERN3, BitFromArray(sData, 2, 3), True)
        SetBitDisplay(txtFERN4, BitFromArray(sData, 2, 4), True)
        SetBitDisplay(txtFern5, BitFromArray(sData, 2, 5), True)
        SetBitDisplay(txtFern6, BitFromArray(sData, 2, 6), True)


        ' The 16-bit value is divided by 64 and rounded by CInt. A result of 184 shows 4.00 and
        ' 920 shows 20.00, since 16 * 736 / 736 + 4 = 20.
        WegIst = CInt(UInt16FromArray(sData, 3) / 64)
        txtWegIstBit.Text = WegIst.ToString
        txtWegIstmA.Text = Format((16 * (WegIst - 184) / 736) + 4, "0.00")


        WegSoll = CInt(UInt16FromArray(sData, 5) / 64)
        txtWegSollBit.Text = WegSoll.ToString
        txtWegSollmA.Text = Format((16 * (WegSoll - 184) / 736) + 4, "0.00")


        txtDrehmoment.Text = UInt8FromArray(sData, 7).ToString

        SetBitDisplay(txtJ_0, BitFromArray(sData, 8, 0), True)
        SetBitDisplay(txtJ_1, BitFromArray(sData, 8, 1), True)
        SetBitDisplay(txtJ_2, BitFromArray(sData, 8, 2), True)
        SetBitDisplay(txtJ_3, BitFromArray(sData, 8, 3), True)
        SetBitDisplay(txtJ_4, BitFromArray(sData, 8, 4), True)
        SetBitDisplay(txtJ_5, BitFromArray(sData, 8, 5), True)
        SetBitDisplay(txtJ_6, BitFromArray(sData, 8, 6), True)
        SetBitDisplay(txtJ_7, BitFromArray(sData, 8, 7), True)

        ' S1 takes bit 7 first, then bit 0, then bits 6 down to 1; S2 takes bits 7 down to 0.
        SetBitDisplay(txtS1_0, BitFromArray(sData, 9, 7), True)
        SetBitDisplay(txtS1_1, BitFromArray(sData, 9, 0), True)
        SetBitDisplay(txtS1_2, BitFromArray(sData, 9, 6), True)
        SetBitDisplay(txtS1_3, BitFromArray(sData, 9, 5), True)
        SetBitDisplay(txtS1_4, BitFromArray(sData, 9, 4), True)
        SetBitDisplay(txtS1_5, BitFromArray(sData, 9, 3), True)
        SetBitDisplay(txtS1_6, BitFromArray(sData, 9, 2), True)
        SetBitDisplay(txtS1_7, BitFromArray(sData, 9, 1), True)

        SetBitDisplay(txtS2_0, BitFromArray(sData, 10, 7), True)
        SetBitDisplay(txtS2_1, BitFromArray(sData, 10, 6), True)
        SetBitDisplay(txtS2_2, BitFromArray(sData, 10, 5), True)
        SetBitDisplay(txtS2_3, BitFromArray(sData, 10, 4), True)
        SetBitDisplay(txtS2_4, BitFromArray(sData, 10, 3), True)
        SetBitDisplay(txtS2_5, BitFromArray(sData, 10, 2), True)
        SetBitDisplay(txtS2_6, BitFromArray(sData, 10, 1), True)
        SetBitDisplay(txtS2_7, BitFromArray(sData, 10, 0), True)

        ' S3 shows the inverted bits of field 12, in a fixed non-sequential order.
        SetBitDisplay(txtS3_0, Not BitFromArray(sData, 12, 1), True)
        SetBitDisplay(txtS3_1, Not BitFromArray(sData, 12, 2), True)
        SetBitDisplay(txtS3_2, Not BitFromArray(sData, 12, 3), True)
        SetBitDisplay(txtS3_3, Not BitFromArray(sData, 12, 7), True)
        SetBitDisplay(txtS3_4, Not BitFromArray(sData, 12, 6), True)
        SetBitDisplay(txtS3_5, Not BitFromArray(sData, 12, 5), True)
        SetBitDisplay(txtS3_6, Not BitFromArray(sData, 12, 0), True)
        SetBitDisplay(txtS3_7, Not BitFromArray(sData, 12, 4), True)

        ' Bit 0 of field 11 picks the set: when clear, S4_1-S4_7 get True as the third argument
        ' and S5 gets False; when set, the two are swapped. S5_0 and S5_1 show the same bits as
        ' S4_1 and S4_2.
        SetBitDisplay(txtS4_0, Not BitFromArray(sData, 11, 0), True)
        If Not BitFromArray(sData, 11, 0) Then
            SetBitDisplay(txtS4_1, Not BitFromArray(sData, 11, 1), True)
            SetBitDisplay(txtS4_2, Not BitFromArray(sData, 11, 2), True)
            SetBitDisplay(txtS4_3, Not BitFromArray(sData, 11, 3), True)
            SetBitDisplay(txtS4_4, Not BitFromArray(sData, 11, 4), True)
            SetBitDisplay(txtS4_5, Not BitFromArray(sData, 11, 5), True)
            SetBitDisplay(txtS4_6, Not BitFromArray(sData, 11, 6), True)
            SetBitDisplay(txtS4_7, Not BitFromArray(sData, 11, 7), True)

            SetBitDisplay(txtS5_0, Not BitFromArray(sData, 11, 1), False)
            SetBitDisplay(txtS5_1, Not BitFromArray(sData, 11, 2), False)
        Else
            SetBitDisplay(txtS4_1, Not BitFromArray(sData, 11, 1), False)
            SetBitDisplay(txtS4_2, Not BitFromArray(sData, 11, 2), False)
            SetBitDisplay(txtS4_3, Not BitFromArray(sData, 11, 3), False)
            SetBitDisplay(txtS4_4, Not BitFromArray(sData, 11, 4), False)
            SetBitDisplay(txtS4_5, Not BitFromArray(sData, 11, 5), False)
            SetBitDisplay(txtS4_6, Not BitFromArray(sData, 11, 6), False)
            SetBitDisplay(txtS4_7, Not BitFromArray(sData, 11, 7), False)

            SetBitDisplay(txtS5_0, Not BitFromArray(sData, 11, 1), True)
            SetBitDisplay(txtS5_1, Not BitFromArray(sData, 11, 2), True)
        End If

        ' The 16-bit value at field 14 is divided by 256 and rounded, so only its upper byte is
        ' shown.
        txtR4.Text = CInt(UInt16FromArray(sData, 14) / 256).ToString
        txtR5.Text = UInt8FromArray(sData, 16).ToString
        txtR6.Text = UInt8FromArray(sData, 17).ToString
        txtR7.Text = UInt8FromArray(sData, 18).ToString
        txtR8.Text = UInt8FromArray(sData, 19).ToString
    End Sub

    ''' <summary>
    ''' Spreads an output hex record over the status bits and the scaled values; the phase-sequence
    ''' and advanced-parameter boxes appear only when the string is long enough to hold them.
    ''' </summary>
    Private Sub UpdateMaticOutput(sData As String)
        Dim WegIst As Integer
        Dim WegSoll As Integer
        Dim dRegister As Double


        SetBitDisplay(txtMeld1_0, BitFromArray(sData, 0, 0), True)
        SetBitDisplay(txtMeld1_1, BitFromArray(sData, 0, 1), True)
        SetBitDisplay(txtMeld1_2, BitFromArray(sData, 0, 2), True)
        SetBitDisplay(txtMeld1_3, BitFromArray(sData, 0, 3), True)
        SetBitDisplay(txtMeld1_4, BitFromArray(sData, 0, 4), True)
        SetBitDisplay(txtMeld1_5, BitFromArray(sData, 0, 5), True)
        SetBitDisplay(txtMeld1_6, BitFromArray(sData, 0, 6), True)
        SetBitDisplay(txtMeld1_7, BitFromArray(sData, 0, 7), True)

        ' Meld2_0 is the only bit in this group shown inverted.
        SetBitDisplay(txtMeld2_0, Not BitFromArray(sData, 1, 0), True)
        SetBitDisplay(txtMeld2_1, BitFromArray(sData, 1, 5), True)
        SetBitDisplay(txtMeld2_2, BitFromArray(sData, 1, 6), True)
        SetBitDisplay(txtMeld2_7, BitFromArray(sData, 1, 7), True)

        SetBitDisplay(txtMeld3_2, BitFromArray(sData, 2, 0), True)
        SetBitDisplay(txtMeld3_3, BitFromArray(sData, 2, 3), True)
        SetBitDisplay(txtMeld3_4, BitFromArray(sData, 2, 1), True)
        SetBitDisplay(txtMeld3_5, BitFromArray(sData, 2, 2), True)
        SetBitDisplay(txtMeld3_7, BitFromArray(sData, 2, 7), True)

        ' Kept as a Double, so there is no rounding: 0 gives 0.50 and 1023 gives 5.00 for Xp, and
        ' 0.00 to 100.00 for ZW1.
        dRegister = UInt16FromArray(sData, 3) / 64
        txtR4OXp.Text = Format((dRegister * 4.5 / 1023) + 0.5, "0.00")
        txtR4OZW1.Text = Format((dRegister * 100 / 1023), "0.00")

        dRegister = UInt8FromArray(sData, 5)
        txtR5OSafePos.Text = Format((dRegister * 100 / 255), "0.00")
        txtR5OZW2.Text = Format((dRegister * 100 / 255), "0.00")

        dRegister = UInt8FromArray(sData, 6)
        txtTaktbeginn.Text = Format((dRegister * 100 / 255), "0.00")

        dRegister = UInt8FromArray(sData, 7)
        ' A byte of 0 gives 500 and 255 gives 30000 (255 / 255 * 29500 + 500).
        txtTaktzeit.Text = Format((dRegister / 255 * 29500 + 500), "0")

        dRegister = UInt8FromArray(sData, 8)
        txtTaktpause.Text = Format((dRegister / 255 * 29500 + 500), "0")

        WegIst = CInt(UInt16FromArray(sData, 9) / 64)
        txtWegIstOBit.Text = WegIst.ToString
        txtWegIstOmA.Text = Format((16 * (WegIst - 184) / 736) + 4, "0.00")
        txtWegIstOProz.Text = Format((100 * (WegIst - 184) / 736), "0.00")

        WegSoll = CInt(UInt16FromArray(sData, 11) / 64)
        txtWegSollOBit.Text = WegSoll.ToString
        txtWegSollOmA.Text = Format((16 * (WegSoll - 184) / 736) + 4, "0.00")
        txtWegSollOProz.Text = Format((100 * (WegSoll - 184) / 736), "0.00")

        ' Phase fields are read only when the record has at least 28 characters; otherwise both
        ' fields show " - ".
        gbPhaseSequenceDetection.Visible = sData.Length >= 28
        If gbPhaseSequenceDetection.Visible Then
            WegIst = UInt8FromArray(sData, 13)
            ' WegIst is reused here for the phase byte. Values 85, 170, 255 and 0 select the CW,
            ' CCW, error and detecting texts; any other value leaves the previous text in place.
            If WegIst = 85 Then
                txtDrehfeld.Text = LanguageSupport.GetNLSString("DIAG_PHASESEQ_CW")
            ElseIf WegIst = 170 Then
                txtDrehfeld.Text = LanguageSupport.GetNLSString("DIAG_PHASESEQ_CCW")
            ElseIf WegIst = 255 Then
                txtDrehfeld.Text = LanguageSupport.GetNLSString("DIAG_PHASESEQ_ERROR")
            ElseIf WegIst = 0 Then
                txtDrehfeld.Text = LanguageSupport.GetNLSString("DIAG_PHASESEQ_DETECT")
            End If

            WegIst = UInt8FromArray(sData, 14)
            ' Values above 100 show CCW with n - 100, and others show CW with 100 - n: 130 gives
            ' "CCW 30", 70 gives "CW 30" and 100 gives "CW 0".
            If WegIst > 100 Then
                txtPhasenguete.Text = "CCW " + CStr(WegIst - 100)
            Else
                txtPhasenguete.Text = "CW " + CStr(100 - WegIst)
            End If
        Else
            txtDrehfeld.Text = " - "
            txtPhasenguete.Text = " - "
        End If

        ' Needs at least 34 characters; the tooltip lists the pieces of the OUTPUTS_CONFIG text
        ' for that value, split on "|".
        gbAdvParameterization.Visible = sData.Length >= 34
        If gbAdvParameterization.Visible Then
            txtOutputConfig.Text = CStr(UInt8FromArray(sData, 15))
            txtStartupConfig.Text = CStr(UInt8FromArray(sData, 16))

            Dim strNLS As String
            strNLS = "X3"

            Dim descs() As String
            ' Builds "X3", then one line per piece numbered from 12: a two-piece text yields "12 :
            ' first" and "13 : second".
            descs = LanguageSupport.GetNLSString("OUTPUTS_CONFIG" + txtOutputConfig.Text).Split("|"c)
            Dim iC As Integer = 12
            For Each desc In descs
                strNLS = strNLS & vbNewLine + CStr(iC) + " : " + desc
                iC = iC + 1
            Next

            ' The tooltip is reassigned only when its text differs, so repeated ticks with the
            ' same configuration leave it as it is.
            If ToolTip.GetToolTip(txtOutputConfig) <> strNLS Then
                ToolTip.SetToolTip(txtOutputConfig, strNLS)
            End If
        End If

    End Sub

End Class
