' Talks to a DMC14 controller over a serial port with a line-oriented text protocol. ConnectTarget
' wakes the device and checks its banner. ReadParameter and WriteParameter send "ER"/"EW" commands
' addressed by slot and index and parse the two-character status that comes before a colon in the
' reply. DownloadElement and UploadElement wrap these with write-then-read-back checks or repeated
' reads for an MC2_Element. Each exchange discards pending input, writes the command, then polls
' ReadExisting while pumping Windows messages until it recognises a status or the timeout passes,
' retrying a set number of times. Outcomes are reported through LogOperation, which counts
' failures and feeds an optional ListView.
Imports System.IO.Ports
Imports System.Threading
Imports System.String

Public Class DMC14Module
    Inherits SerialBus

    ''' <summary>
    ''' Per-attempt polling limits are compared with TicksSince, and the retry counts set how many
    ''' times a command is sent before a read or write gives up; all are set once in the
    ''' constructor.
    ''' </summary>
    Private m_iReadTimeOut As Integer
    Private m_iWriteTimeOut As Integer
    Private m_iReadRetries As Integer
    Private m_iWriteRetries As Integer

    ''' <summary>
    ''' Raised by every LogOperation call with LogType.Fail, and reset only in the constructor.
    ''' </summary>
    Public m_iTotalErrors As Integer
    ''' <summary>
    ''' Every logged event, in order, kept so that LogToListView can replay them into a view
    ''' attached later.
    ''' </summary>
    Public m_LogEventList As New List(Of LogEvent)

    Public Structure LogEvent
        Public m_sLogMessage As String
        Public m_iLogType As LogType
    End Structure

    ''' <summary>
    ''' Each member's numeric value (Okay 0, Info 1, Fail 2) is passed as the image index when an
    ''' event is added to a ListView.
    ''' </summary>
    Public Enum LogType
        Okay
        Info
        Fail
    End Enum

    Private m_coListView As ListView


    ''' <summary>
    ''' While set, LogOperation also adds each new event to this view; setting Nothing stops that.
    ''' </summary>
    Public WriteOnly Property ListView As ListView
        Set(value As ListView)
            m_coListView = value
        End Set
    End Property

    ''' <summary>
    ''' The defaults are a read timeout of 1000, a write timeout of 250 and five attempts each. The
    ''' base is given Nothing as its first argument and no handshake.
    ''' </summary>
    Public Sub New(valComPort As String, valBaudRate As Integer, valDataBits As Integer, valParity As Parity,
                   valStopBits As StopBits, Optional valReadTimeOut As Integer = 1000, Optional valWriteTimeOut As Integer = 250,
                   Optional valReadRetries As Integer = 5, Optional valWriteRetries As Integer = 5)
        MyBase.New(Nothing, valComPort, valBaudRate, valDataBits, valParity, valStopBits, Handshake.None)

        m_iReadTimeOut = valReadTimeOut
        m_iWriteTimeOut = valWriteTimeOut
        m_iReadRetries = valReadRetries
        m_iWriteRetries = valWriteRetries

        m_iTotalErrors = 0
    End Sub

    ''' <summary>
    ''' Returns True once a reply for the same slot and index passes the checksum, and sRetVal then
    ''' holds the decoded value. bAbort is set only when the final attempt ran into the timeout, so
    ''' callers can stop a batch.
    ''' </summary>
    Public Function ReadParameter(Slot As Short, Index As Short, ByRef sRetVal As String, ByRef bAbort As Boolean) As Boolean
        ' Read parameter without accounting for asterisks.
        ' This is done so that parameter courtain respectively
        ' 'touch screen' does not interfere with the read process.
        bAbort = False

        ' Slot and index go out as decimal text, unlike the hex fields of WriteParameter; for
        ' example, slot 1 and index 12 give "ER 1 12" followed by a carriage return.
        Dim sCommand = "ER " & Slot & " " & Index & Chr(13)

        Dim iPosition As Integer
        Dim bReadingDone As Boolean
        Dim bTimeOut As Boolean
        Dim iNumberOfRetries As Integer

        Try

            bReadingDone = False
            bTimeOut = False
            ' Each pass of the outer loop is one attempt, so with the default of five the command
            ' is sent up to five times.
            iNumberOfRetries = m_iReadRetries

            While bReadingDone = False

                Dim sResultData As String = ""
                Dim sTempResponse As String
                Dim iReadIndex As Short
                Dim iReadSlot As Short
                Dim iNumberOfDataBytes As Short
                Dim iCheckSumNumber As Short
                Dim iCheckSum As Short
                Dim iStartCount As Integer
                ' Stale bytes from an earlier reply are dropped so that the status found next
                ' belongs to this command.
                DiscardInBuffer()
                Write(sCommand)
                iStartCount = Environment.TickCount
                While bReadingDone = False
                    ' Keeps the UI responsive while polling; other UI handlers can also run
                    ' between reads.
                    System.Windows.Forms.Application.DoEvents()

                    ' Replies can arrive in pieces, so the buffer grows across polls and is
                    ' cleared only when a reply is rejected.
                    sResultData &= ReadExisting()
                    sTempResponse = sResultData
                    ' The status is the two characters just before the first colon: for "00:..."
                    ' InStr gives 3 and Substring(0, 2) gives "00". Statuses that do not start
                    ' with "0" are ignored, and polling goes on.
                    iPosition = InStr(sTempResponse, ":")
                    If iPosition > 2 Then
                        sTempResponse = sTempResponse.Substring(iPosition - 3, 2)
                        If sTempResponse.Substring(0, 1) = "0" Then
                            Select Case sTempResponse
                                Case "00"
                                    ' Cut out response data
                                    sTempResponse = sResultData.Substring(iPosition)
                                    ' After the colon come the slot, index and byte-count fields
                                    ' read by UInt8FromArray, then "=" at offset 6, then the value
                                    ' from offset 7 at two characters per byte, then the checksum.
                                    ' The length check waits until all of it has arrived.
                                    If sTempResponse.Length > 6 Then
                                        iReadSlot = UInt8FromArray(sTempResponse, 0)
                                        iReadIndex = UInt8FromArray(sTempResponse, 1)
                                        iNumberOfDataBytes = UInt8FromArray(sTempResponse, 2)
                                        If sTempResponse.Length > (iNumberOfDataBytes * 2 + 8) Then
                                            ' A reply for another slot or index stays in the
                                            ' buffer, and polling goes on until the timeout.
                                            If Slot = iReadSlot And Index = iReadIndex Then
                                                If sTempResponse.Substring(6, 1) = "=" Then
                                                    sRetVal = StringFromArray(sTempResponse.Substring(7, iNumberOfDataBytes * 2))
                                                    ' Calculating the checksum over sent data. See RS232 documentation.
                                                    iCheckSum = iReadSlot + iReadIndex + iNumberOfDataBytes
                                                    For iPosition = 0 To iNumberOfDataBytes - 1
                                                        iCheckSum = iCheckSum + CShort(Asc(sRetVal.Substring(iPosition, 1)))
                                                    Next iPosition
                                                    iCheckSumNumber = UInt8FromArray(sTempResponse.Substring(7), iNumberOfDataBytes)
                                                    ' Only the low byte is compared. For slot 1, index 2
                                                    ' and value "5" the sum is 1 + 2 + 1 + 53 = 57; a
                                                    ' sum of 300 would become 44.
                                                    iCheckSum = iCheckSum And &HFF
                                                    If iCheckSumNumber = iCheckSum Then
                                                        bReadingDone = True
                                                        Exit While
                                                    Else
                                                        LogOperation(LanguageSupport.GetNLSString("CRCERR") & " Read Slot " & Slot & " Index " & Index, LogType.Fail)
                                                        sRetVal = ""
                                                        ' The reply is logged once; polling goes on
                                                        ' until the timeout.
                                                        sResultData = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Case "05"
                                    LogOperation(LanguageSupport.GetNLSString("PARAMUNKNOWN"), LogType.Fail)
                                    bReadingDone = True
                                    Exit While
                                ' Any other status starting with "0" is logged and the buffer is
                                ' cleared, so polling waits for a fresh reply until the timeout.
                                Case Else
                                    LogOperation(LanguageSupport.GetNLSString("PARAMUNKNOWNRESPONSE") & " Read Slot " & Slot & " Index " & Index, LogType.Fail)
                                    sResultData = ""
                            End Select
                        End If
                    Else
                        ' With no colon yet, InStr returns 0, so Substring(0) keeps the whole
                        ' buffer for the next poll.
                        sResultData = sResultData.Substring(iPosition * 2)
                    End If
                    ' The timeout is measured from the moment this attempt's command was written.
                    If TicksSince(iStartCount) > m_iReadTimeOut Then
                        bTimeOut = True
                        Exit While
                    End If
                End While
                ' An attempt that ends without a result uses up one retry. Only the last one
                ' returns False, and a timeout on it also sets bAbort.
                If Not bReadingDone Then
                    iNumberOfRetries -= 1
                    If iNumberOfRetries = 0 Then
                        If bTimeOut Then
                            LogOperation(LanguageSupport.GetNLSString("PARAMTIMEOUT") & " Read Slot " & Slot & " Index " & Index, LogType.Fail)
                            bAbort = True
                        End If
                        Return False
                    End If
                End If
            End While

        Catch ex As Exception
            ' Any exception ends the read with False, without logging and without setting bAbort.
            Return False
        End Try

        Return bReadingDone
    End Function

    ''' <summary>
    ''' Only status 00 returns True. Each other known code is logged and ends the write at once,
    ''' except 02, which leads to a resend.
    ''' </summary>
    Public Function WriteParameter(Slot As Short, Index As Short, sVal As String, ByRef bAbort As Boolean) As Boolean
        ' Does not take asterisk into account. sVal is send as is.
        bAbort = False

        Try
            Dim iPosition As Integer
            Dim bWritingDone As Boolean
            Dim bTimeOut As Boolean
            Dim iNumberOfRetries As Integer
            Dim iCheckSum As Short

            ' The checksum is slot + index + length + each character code of sVal, masked to its
            ' low byte before HexString formats it; for slot 1, index 2 and value "5" that is 57.
            iCheckSum = Slot + Index + CShort(sVal.Length)
            ' Slot, index and value length each go out as two-digit HexString fields directly
            ' after "EW".
            Dim sCommand As String = "EW" & HexString(Slot, 2) & HexString(Index, 2) & HexString(sVal.Length, 2)
            For iPosition = 0 To (sVal.Length - 1)
                iCheckSum = iCheckSum + CShort(Asc(sVal.Substring(iPosition, 1)))
            Next iPosition
            ' The device reads the fields in this order: value data, then checksum, then carriage
            ' return.
            sCommand = sCommand & ArrayFromString(sVal) & HexString((iCheckSum And &HFF), 2) & Chr(13)
            bWritingDone = False
            bTimeOut = False
            iNumberOfRetries = m_iWriteRetries
            While bWritingDone = False
                Dim sResultData As String
                Dim sTempResponse As String
                Dim iStartCount As Integer

                sResultData = ""
                DiscardInBuffer()
                Write(sCommand)
                iStartCount = Environment.TickCount
                While bWritingDone = False
                    System.Windows.Forms.Application.DoEvents()

                    sResultData &= ReadExisting()
                    sTempResponse = sResultData
                    iPosition = InStr(sTempResponse, ":")
                    If iPosition > 2 Then
                        sTempResponse = sTempResponse.Substring(iPosition - 3, 2)
                        If sTempResponse.Substring(0, 1) = "0" Then
                            Select Case sTempResponse
                                Case "00"
                                    bWritingDone = True
                                    Exit While
                                Case "01"
                                    LogOperation(LanguageSupport.GetNLSString("PARAMREADONLY") & " Write Slot " & Slot & " Index " & Index, LogType.Info)
                                    Return False
                                ' A checksum rejection leaves polling without a timeout, so the
                                ' command is resent. If it was the last attempt, False is returned
                                ' and bAbort stays False.
                                Case "02"
                                    LogOperation(LanguageSupport.GetNLSString("CRCERR") & " Write Slot " & Slot & " Index " & Index, LogType.Info)
                                    Exit While
                                Case "04"
                                    LogOperation(LanguageSupport.GetNLSString("PARAMILLEGALDATA") & " Write Slot " & Slot & " Index " & Index, LogType.Fail)
                                    Return False
                                Case "05"
                                    LogOperation(LanguageSupport.GetNLSString("PARAMUNKNOWN") & " Write Slot " & Slot & " Index " & Index, LogType.Fail)
                                    Return False
                                Case "06"
                                    LogOperation(LanguageSupport.GetNLSString("PARAMRANGEERROR") & " Write Slot " & Slot & " Index " & Index, LogType.Fail)
                                    Return False
                                Case "07", "08"
                                    ' The two-character status is logged so that 07 and 08 can be
                                    ' told apart.
                                    LogOperation(LanguageSupport.GetNLSString("PARAMACCESSERROR") & " Write Slot " & Slot & " Index " & Index & " Value " & sTempResponse, LogType.Fail)
                                    Return False
                                Case Else
                                    LogOperation(LanguageSupport.GetNLSString("PARAMUNKNOWNRESPONSE") & " Write Slot " & Slot & " Index " & Index, LogType.Fail)
                                    sResultData = ""
                            End Select
                        End If
                    Else
                        sResultData = sResultData.Substring(iPosition * 2)
                    End If
                    ' The default write timeout of 250 is much shorter than the default read
                    ' timeout of 1000.
                    If TicksSince(iStartCount) > m_iWriteTimeOut Then
                        bTimeOut = True
                        Exit While
                    End If
                End While
                If bWritingDone = False Then
                    iNumberOfRetries -= 1
                    If iNumberOfRetries = 0 Then
                        If bTimeOut Then
                            LogOperation(LanguageSupport.GetNLSString("PARAMTIMEOUT") & " Write Slot " & Slot & " Index " & Index, LogType.Fail)
                            bAbort = True
                        End If
                        Return False
                    End If
                End If
            End While

            Return bWritingDone

        Catch ex As Exception
            ' Unlike in ReadParameter, an exception here is logged as a failure and so also counts
            ' toward m_iTotalErrors.
            LogOperation(ex.ToString, LogType.Fail)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Tries up to four rounds, with the counter going 3, 2, 1, 0, to reach the device's command
    ''' prompt. Each round sends a carriage return, "v" and a carriage return 100 ms apart, then
    ''' listens for one second.
    ''' </summary>
    Public Function ConnectTarget() As Boolean
        Dim bConnectionFound As Boolean
        Dim iContinueConnecting As Integer

        Dim iStartCount As Integer
        Dim sResultData As String
        bConnectionFound = False
        iContinueConnecting = 3
        ' Next endeavours a serial communication is activated between operator and DMC14.
        ' When found return value 'True' is returned. If not DMC14 is not yet ready to comply.
        ' Operator must then try again.
        While (bConnectionFound = False) And (iContinueConnecting >= 0)
            DiscardInBuffer()
            Write(Chr(13))
            Thread.Sleep(100)
            Write("v")
            Thread.Sleep(100)
            Write(Chr(13))
            iStartCount = Environment.TickCount
            sResultData = ""
            While TicksSince(iStartCount) < 1000
                System.Windows.Forms.Application.DoEvents()

                sResultData &= ReadExisting()
                If sResultData IsNot Nothing Then
                    ' Either text means the device answered but not at the expected prompt, so
                    ' three ESC characters are sent and the round counts as failed.
                    If sResultData.Contains("DMC-02") Or sResultData.Contains(":illegal") Then
                        Write(Chr(27) & Chr(27) & Chr(27))
                        Exit While
                    Else
                        ' Only these banner texts count as success; anything else runs the round
                        ' to its one-second end.
                        If sResultData.Contains("MaticC DMC14") Or sResultData.Contains("Available commands:") Then
                            bConnectionFound = True
                            Exit While
                        End If
                    End If
                End If
            End While
            If bConnectionFound = False Then
                iContinueConnecting -= 1
            End If
        End While
        Return bConnectionFound
    End Function

    ''' <summary>
    ''' Writes the element's value and reads it back to confirm it, in up to three attempts. A
    ''' read-back matches when it equals the element's original text, when the written value is
    ''' empty, or when both parse through TextToSingle to numbers less than 0.001 apart.
    ''' </summary>
    Public Function DownloadElement(valElement As MC2_Element) As Boolean
        Dim bResult As Boolean
        Dim sReadValue As String = ""
        Dim bAbort As Boolean
        Dim bVerifyOK As Boolean
        Dim iTryVerify As Integer
        Dim sNewVal As String

        bVerifyOK = False
        iTryVerify = 3

        Try

            While bVerifyOK = False
                iTryVerify -= 1
                sNewVal = valElement.Value
                ' Only the text sent is changed. For "1,5" the device gets "1.5", so the string
                ' comparison with the original fails and the numeric check accepts the read-back
                ' "1.5".
                If sNewVal.Length > 0 Then
                    ' Comma must be changed to a dot '.' due to software limitations DMC14.
                    sNewVal = Strings.Replace(sNewVal, ",", ".")
                End If
                bResult = WriteParameter(valElement.m_iSlot, valElement.m_iIndex, sNewVal, bAbort)
                If bResult Then
                    If ReadParameter(valElement.m_iSlot, valElement.m_iIndex, sReadValue, bAbort) Then
                        If sNewVal.Length = 0 Or valElement.Value = sReadValue Then
                            bVerifyOK = True
                        Else
                            Try
                                Dim sngNewVal As Single ' for value precision
                                sngNewVal = TextToSingle(sNewVal)
                                ' For a written "2.5" read back as "2.5000", the texts differ but
                                ' the difference is 0, so the value is accepted. A parse exception
                                ' is swallowed, which leaves this attempt unverified.
                                Dim sngDiff As Single = TextToSingle(sReadValue) - sngNewVal
                                ' calculate difference
                                If sngDiff < 0 Then
                                    sngDiff *= -1
                                End If
                                If sngDiff < 0.001 Then
                                    ' Check maximum difference.
                                    bVerifyOK = True
                                End If
                            Catch ex As Exception

                            End Try

                        End If
                        If Not bVerifyOK Then
                            LogOperation(LanguageSupport.GetNLSString("PARAMCOMPAREFAIL") & " Slot " & valElement.m_iSlot & " Index " & valElement.m_iIndex, LogType.Info)
                            ' iTryVerify is decremented at the top of each pass, so it reaches 0
                            ' on the third failed comparison.
                            If iTryVerify <= 0 Then
                                LogOperation(LanguageSupport.GetNLSString("VALUENOTWRITTEN") & " Slot " & valElement.m_iSlot & " Index " & valElement.m_iIndex, LogType.Fail)
                                Return False
                            End If
                        End If
                    End If
                Else
                    bVerifyOK = True
                End If
                ' A timeout flagged by either call stops verification at once.
                If bAbort Then
                    Return False
                End If
            End While

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Reads into refElement.Value through ReadParameter's ByRef argument, in up to three attempts,
    ''' and logs VALUENOTREAD after the third failure. A timeout abort ends the loop early with
    ''' False.
    ''' </summary>
    Public Function UploadElement(ByRef refElement As MC2_Element) As Boolean
        Dim bResult As Boolean = False
        Dim bAbort As Boolean = False
        Dim iTryVerify As Integer

        iTryVerify = 3

        Try

            While bResult = False
                iTryVerify -= 1
                bResult = ReadParameter(refElement.m_iSlot, refElement.m_iIndex, refElement.Value, bAbort)
                If (bResult = False) Then
                    If (iTryVerify <= 0) Then
                        LogOperation(LanguageSupport.GetNLSString("VALUENOTREAD") & " Slot " & refElement.m_iSlot & " Index " & refElement.m_iIndex, LogType.Fail)
                        Return False
                    End If
                End If
                If bAbort Then
                    Return False
                End If
            End While

        Catch ex As Exception
            Return False
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Stores the event, counts it in m_iTotalErrors when it is a failure, and mirrors it to the
    ''' attached view with the type as image index.
    ''' </summary>
    Public Sub LogOperation(sText As String, eType As LogType)
        Dim coListItem As LogEvent
        coListItem.m_sLogMessage = sText
        coListItem.m_iLogType = eType
        If eType = LogType.Fail Then
            m_iTotalErrors += 1
        End If
        m_LogEventList.Add(coListItem)
        If m_coListView IsNot Nothing Then
            m_coListView.Items.Add(coListItem.m_sLogMessage, coListItem.m_iLogType)
        End If
    End Sub

    ''' <summary>
    ''' Replays the whole stored log, oldest first, into the given view. The message pump runs after
    ''' each item so the view can repaint during a long list.
    ''' </summary>
    Public Sub LogToListView(valListView As ListView)
        For Each coListItem As LogEvent In m_LogEventList
            valListView.Items.Add(coListItem.m_sLogMessage, coListItem.m_iLogType)
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub

End Class
