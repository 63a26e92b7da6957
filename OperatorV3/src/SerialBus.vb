' Wraps SerialPort and shadows its open, close, discard, read and write members so one object runs
' in one of three modes, chosen by a prefix in the port name. Default mode goes straight to the
' hardware. Record mode pairs the data written before each reply with the data read back, in a
' table that Open loads and Close saves as XML. Emulation mode opens no port; each write looks
' that table up to fill a string buffer, which the reads then drain. Open loads the table, so it
' must come before I/O in both extended modes. Shadowed members apply only through a SerialBus
' reference.
Imports System.IO.Ports
Imports System.Xml
Imports System.IO
Imports System.Management

Public Class SerialBus
    Inherits SerialPort

    ''' <summary>
    ''' Last direction of traffic in record mode; RecordText treats a write that follows a read
    ''' (ReadIn) as the end of one request/reply pair.
    ''' </summary>
    Enum IOState As Integer
        ReadIn = 0
        WriteOut = 1
        None = 2
    End Enum

    ''' <summary>
    ''' A port name containing this text selects emulation, and one containing PORT_RECORD selects
    ''' recording; the text is removed and the remainder names both the real port and the table
    ''' file.
    ''' </summary>
    Const PORT_EMULATION As String = "EMU:"
    Const PORT_RECORD As String = "REC:"

    Protected m_bDisposed As Boolean
    Protected m_coLogger As Logger

    ''' <summary>
    ''' Stays DefaultBusMode, the enum's first value, when the port name holds neither prefix.
    ''' </summary>
    Public m_eBusMode As SerialBusMode
    ''' <summary>
    ''' Table file used by Open and Close; stays Nothing in default mode.
    ''' </summary>
    Private m_sEmulationTablePath As String
    Private m_bEmulationPortOpen As Boolean = False
    ''' <summary>
    ''' Key is the outgoing data accumulated up to a reply, value is the incoming data recorded for
    ''' it; byte traffic is stored as the text HexStringFromByteArray and UInt8ToArray produce.
    ''' </summary>
    Private m_coEmulationTable As New Dictionary(Of String, String)
    ''' <summary>
    ''' Incoming data: filled by reads in record mode, filled from the table and drained by reads in
    ''' emulation. The byte-oriented members treat two characters as one byte.
    ''' </summary>
    Private m_sEmulationInBuffer As String = ""
    ''' <summary>
    ''' Outgoing data gathered since the last pair boundary; it is the key that is stored or looked
    ''' up.
    ''' </summary>
    Private m_sEmulationOutBuffer As String = ""
    ''' <summary>
    ''' Value handed to Wait before every emulated read.
    ''' </summary>
    Private m_iEmulationDelay As Integer = 30
    ''' <summary>
    ''' Starts as None so the first RecordText after Open does not store a pair.
    ''' </summary>
    Private m_eIOState As IOState = IOState.None

    ''' <summary>
    ''' Example: "EMU:COM3" gives emulation with table &lt;startup&gt;\COM3.emu, and "REC:COM3"
    ''' gives record mode with &lt;startup&gt;\_COM3.emu. A recording therefore does not overwrite
    ''' the table an emulation of the same port loads, and it later appears in the emulation list as
    ''' "EMU:_COM3". In both cases PortName becomes "COM3". Any other name keeps default mode and no
    ''' table path.
    ''' </summary>
    Public Sub New(valLogger As Logger, valComPort As String, valBaudRate As Integer, valDataBits As Integer, valParity As Parity, valStopBits As StopBits, valHandshake As Handshake)
        m_coLogger = valLogger
        If valComPort.Contains(PORT_EMULATION) Then  'erweiterte Funktion: Emulation statt ComPort
            m_eBusMode = SerialBusMode.EmulationBusMode
            valComPort = valComPort.Replace(PORT_EMULATION, "")
            m_sEmulationTablePath = Application.StartupPath & "\" & valComPort & ".emu"
        ElseIf valComPort.Contains(PORT_RECORD) Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
            m_eBusMode = SerialBusMode.RecordBusMode
            valComPort = valComPort.Replace(PORT_RECORD, "")
            m_sEmulationTablePath = Application.StartupPath & "\_" & valComPort & ".emu"
        End If
        ' PortName is set in emulation too; there it only appears in log text, since the base port
        ' is never opened.
        PortName = valComPort
        BaudRate = valBaudRate
        Parity = valParity
        DataBits = valDataBits
        StopBits = valStopBits
        Handshake = valHandshake
        ' SerialPort timeouts are in milliseconds; a read or write that waits longer throws, which
        ' the wrappers below catch and log.
        WriteTimeout = 1000
        ReadTimeout = 1000
        DtrEnable = True
        RtsEnable = True
    End Sub

    ''' <summary>
    ''' Maps each port name to a display name. WMI devices of one setup class are matched to
    ''' GetPortNames by a trailing "(COMx)": for example, "USB Serial Device (COM3)" becomes the
    ''' value for key "COM3". Ports with no matching device are left out. Record mode adds a "REC:"
    ''' key for each matched port, and emulation mode adds an "EMU:" key for each .emu file; these
    ''' keys are the port names the constructor accepts.
    ''' </summary>
    Public Shared Function GetSerialFriendlyNames(Optional valBusMode As SerialBusMode = SerialBusMode.DefaultBusMode) As Dictionary(Of String, String)
        Dim coResult As New Dictionary(Of String, String)

        Dim asPorts() As String
        Dim coCollection As ManagementObjectCollection

        asPorts = SerialPort.GetPortNames()

        Dim coSearcher As New ManagementObjectSearcher("Select * from Win32_PnPEntity Where ClassGuid='{4D36E978-E325-11CE-BFC1-08002BE10318}'")
        coCollection = coSearcher.Get()

        For Each coObject As ManagementObject In coCollection
            Dim sName As String = CStr(coObject.Item("Name"))
            For Each sPort In asPorts
                ' The first device that claims a port keeps it, so Add never meets a duplicate key
                ' here.
                If sName.EndsWith(String.Format("({0})", sPort)) And Not coResult.ContainsKey(sPort) Then
                    coResult.Add(sPort, sName)
                End If
            Next
            coObject.Dispose()
        Next
        coCollection.Dispose()
        coSearcher.Dispose()

        If valBusMode = SerialBusMode.RecordBusMode Then
            For Each sPort In asPorts
                ' Only ports that got a friendly name above get a record entry, and their plain
                ' entry stays as well.
                If coResult.ContainsKey(sPort) Then coResult.Add(PORT_RECORD & sPort, "Record: " & coResult.Item(sPort))
            Next
        End If

        If valBusMode = SerialBusMode.EmulationBusMode Then
            Dim coDirInfo As New DirectoryInfo(Application.StartupPath)
            ' Only the startup folder is searched, as New loads from there; each file name
            ' without ".emu" becomes the emulation key.
            For Each coFileInfo As FileInfo In coDirInfo.GetFiles("*.emu", SearchOption.TopDirectoryOnly)
                ' Example: "COM3.emu" gives key "EMU:COM3", and the recording "_COM3.emu" gives
                ' "EMU:_COM3".
                Dim sFileName As String = coFileInfo.Name.Replace(".emu", "")
                coResult.Add(PORT_EMULATION & sFileName, "Emulation Port (" & sFileName & ")")
            Next
        End If

        Return coResult
    End Function

    ''' <summary>
    ''' berechnet die CRC16 einer Bytefolge  (Achtung viel schneller wäre mit Hilfe einer Tabelle)
    ''' </summary>
    ''' <returns>CRC16</returns>
    Public Shared Function CalcCRC16(valData() As Byte, valOffset As Integer, valLength As Integer) As UInt16
        Dim uvData(-1) As UInt16, Index As Integer, Start As UInt16, Feedback As UInt16
        CalcCRC16 = 0
        ' Sized to (valLength + 1) \ 2 words: length 3 gives 2 words, and length 0 gives an empty
        ' array, so both loops are skipped.
        ReDim Preserve uvData((valLength + 1) \ 2 - 1)
        For Position As Integer = valOffset To valOffset + valLength - 1
            ' += is enough because each word starts at zero and receives at most one low and one
            ' high byte.
            uvData((Position - valOffset) \ 2) += If((Position - valOffset) Mod 2 = 0, CUShort(valData(Position)), CUShort(valData(Position)) << 8)
        Next Position

        For Index = 0 To UBound(uvData)
            Start = uvData(Index)
            For Dummy = 0 To 15
                ' Only bit 0 of Feedback is used: NOT(CRC bit 1 xor bit 14 xor bit 15 xor the
                ' current data bit); the Xor 1 supplies the NOT.
                Feedback = (CalcCRC16 >> 1) Xor (CalcCRC16 >> 14) Xor (CalcCRC16 >> 15) Xor Start Xor 1US
                ' Shifts the register left, dropping bit 15 since shifts do not overflow-check,
                ' and puts the feedback bit into bit 0.
                CalcCRC16 = (CalcCRC16 << 1) Or (Feedback And 1)
                ' Brings the next data bit into bit 0 for the following round.
                Start = (Start And &HFFFFUS) >> 1
            Next
        Next
    End Function

    ''' <summary>
    ''' Shadows the base Dispose. The flag makes a second call do nothing, and it is set even when
    ''' the base dispose threw; that error is logged rather than rethrown.
    ''' </summary>
    Public Shadows Sub Dispose()
        If Not m_bDisposed Then
            Try
                MyBase.Dispose()
            Catch ex As Exception
                If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
            End Try
        End If
        m_bDisposed = True
    End Sub

    ''' <summary>
    ''' Writes one root EmulationTable with an EmulationTableEntry per table key, holding the key in
    ''' attribute Out and the reply in In, which is the layout LoadEmulationTableFromFile reads
    ''' back. Returns False and logs on any exception, leaving the table unchanged.
    ''' </summary>
    Public Function SaveEmulationTableToFile(valFileName As String) As Boolean
        Dim bSaveOK As Boolean = False
        Dim coDoc As New XmlDocument()
        Dim coNode As XmlNode
        Dim coNodeSub As XmlNode
        Dim coNodeAttribute As XmlAttribute

        Try
            coNode = coDoc.createnode(XmlNodeType.Element, "EmulationTable", "")
            For Each sEmuKey As String In m_coEmulationTable.Keys
                coNodeSub = coDoc.CreateNode(XmlNodeType.Element, "EmulationTableEntry", "")
                coNodeAttribute = coDoc.CreateAttribute("Out")
                coNodeAttribute.Value = sEmuKey
                coNodeSub.Attributes.Append(coNodeAttribute)
                coNodeAttribute = coDoc.CreateAttribute("In")
                coNodeAttribute.Value = m_coEmulationTable.Item(sEmuKey)
                coNodeSub.Attributes.Append(coNodeAttribute)
                coNode.AppendChild(coNodeSub)
            Next
            coDoc.AppendChild(coNode)
            coDoc.Save(valFileName)

            bSaveOK = True
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, LanguageSupport.GetNLSString("WRITEFILEFAILED") & vbNewLine & ex.Message, EventType.HardFail, True)
        End Try
        Return bSaveOK
    End Function

    ''' <summary>
    ''' Empties the table first, so a missing file or failed parse leaves it empty or partial.
    ''' Returns True only when the first top-level node is EmulationTable and parsing finished.
    ''' </summary>
    Public Function LoadEmulationTableFromFile(valFileName As String) As Boolean
        Dim bLoadOK As Boolean = False
        m_coEmulationTable.Clear()
        If System.IO.File.Exists(valFileName) Then
            Dim coDoc As New XmlDocument()
            ' With no resolver, references to external DTDs or entities are not fetched while
            ' loading.
            coDoc.XmlResolver = Nothing
            Try
                Dim coNode As XmlNode
                coDoc.Load(valFileName)
                coNode = coDoc.ChildNodes.Item(0)
                If coNode.Name = "EmulationTable" Then
                    For Each coNodeSub As XmlNode In coNode.ChildNodes
                        ' Entries lacking Out or In are skipped. A repeated Out value makes Add
                        ' throw, so the load stops there, keeps the earlier entries and returns
                        ' False.
                        If coNodeSub.Name = "EmulationTableEntry" AndAlso Not coNodeSub.Attributes.Item("Out") Is Nothing And Not coNodeSub.Attributes.Item("In") Is Nothing Then
                            m_coEmulationTable.Add(coNodeSub.Attributes.Item("Out").Value, coNodeSub.Attributes.Item("In").Value)
                        End If
                    Next
                    bLoadOK = True
                End If
            Catch ex As Exception
                If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, LanguageSupport.GetNLSString("READFILEFAILED") & vbNewLine & ex.Message, EventType.HardFail, True)
            End Try
        End If
        Return bLoadOK
    End Function

    ''' <summary>
    ''' Acts in record mode only. When the last traffic was a read, the collected Out and In texts
    ''' are stored as one pair, replacing any earlier reply to the same request, and both buffers
    ''' are cleared; the given text then starts or extends Out. Example: Write "A", Write "B", a
    ''' read returning "x", then Write "C" stores key "AB" with reply "x" and leaves Out as "C".
    ''' Called with no text, it only closes a pending pair.
    ''' </summary>
    Public Sub RecordText(Optional valText As String = "")  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
        If m_eBusMode = SerialBusMode.RecordBusMode Then
            If m_eIOState = IOState.ReadIn Then
                ' A reply with no request before it is dropped rather than stored under an empty
                ' key.
                If m_sEmulationOutBuffer.Length > 0 Then
                    If Not m_coEmulationTable.ContainsKey(m_sEmulationOutBuffer) Then
                        m_coEmulationTable.Add(m_sEmulationOutBuffer, m_sEmulationInBuffer)
                    Else
                        m_coEmulationTable.Item(m_sEmulationOutBuffer) = m_sEmulationInBuffer
                    End If
                End If
                m_sEmulationInBuffer = ""
                m_sEmulationOutBuffer = ""
            End If
            ' State becomes WriteOut even for empty text, so the next read starts a reply for this
            ' request.
            m_sEmulationOutBuffer &= valText
            m_eIOState = IOState.WriteOut
        End If
    End Sub

    ''' <summary>
    ''' Errors are logged, not thrown, so callers learn of a failure only through IsOpen. Emulation
    ''' only sets the open flag and loads the table. Record mode opens the port and loads the
    ''' existing table, so a new recording merges into and updates the earlier one.
    ''' </summary>
    Public Shadows Sub Open()
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then
                ' Skipping the base Open when already open avoids the exception SerialPort raises
                ' for a port that is already open.
                If Not Me.IsOpen Then
                    MyBase.Open()
                    ' Exempts the port's stream from finalization while it is open; Close
                    ' re-registers it.
                    GC.SuppressFinalize(BaseStream)
                End If
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    m_eIOState = IOState.None
                    LoadEmulationTableFromFile(m_sEmulationTablePath)
                    m_sEmulationInBuffer = ""
                    m_sEmulationOutBuffer = ""
                End If
            Else  'erweiterte Funktion: Emulation statt ComPort
                m_bEmulationPortOpen = True
                LoadEmulationTableFromFile(m_sEmulationTablePath)
                m_sEmulationInBuffer = ""
                m_sEmulationOutBuffer = ""
            End If
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Sub

    ''' <summary>
    ''' Record mode closes the pending pair and saves the table even if the port was not open. A
    ''' request that was never followed by a read is not stored, since RecordText stores a pair only
    ''' after a read.
    ''' </summary>
    Public Shadows Sub Close()
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                If Me.IsOpen() Then
                    ' BaseStream throws once the port is closed, so it is taken first.
                    Dim coStream As Stream = BaseStream
                    MyBase.Close()
                    ' Undoes the SuppressFinalize done in Open.
                    GC.ReRegisterForFinalize(coStream)
                End If
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    RecordText()
                    SaveEmulationTableToFile(m_sEmulationTablePath)
                End If
            Else
                m_bEmulationPortOpen = False
            End If
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Sub

    ''' <summary>
    ''' In record mode a discard counts as the end of an exchange: marking ReadIn makes RecordText
    ''' store the pending request with whatever reply was read, possibly empty, and clear both
    ''' buffers. In emulation it just drops the unread reply.
    ''' </summary>
    Public Shadows Sub DiscardInBuffer()
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                MyBase.DiscardInBuffer()
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    m_eIOState = IOState.ReadIn
                    RecordText()
                End If
            Else
                m_sEmulationInBuffer = ""
            End If
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the same boundary as DiscardInBuffer in record mode. In emulation, clearing Out lets
    ''' the next write start a new lookup key.
    ''' </summary>
    Public Shadows Sub DiscardOutBuffer()
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                MyBase.DiscardOutBuffer()
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    m_eIOState = IOState.ReadIn
                    RecordText()
                End If
            Else
                m_sEmulationOutBuffer = ""
            End If
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Sub

    ''' <summary>
    ''' In record mode the second RecordText finds Out empty and only clears the buffers.
    ''' </summary>
    Public Shadows Sub DiscardBuffer()
        DiscardInBuffer()
        DiscardOutBuffer()
    End Sub

    ''' <summary>
    ''' A function rather than the base property, so emulation can report its own flag.
    ''' </summary>
    Public Shadows Function IsOpen() As Boolean
        If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
            Return MyBase.IsOpen
        Else
            Return m_bEmulationPortOpen
        End If
    End Function

    ''' <summary>
    ''' Emulation counts two buffer characters per byte, so 6 characters give 3. After a logged
    ''' exception the result is 0.
    ''' </summary>
    Public Shadows Function BytesToRead() As Integer
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                Return MyBase.BytesToRead
            Else
                Return m_sEmulationInBuffer.Length \ 2
            End If
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Function

    ''' <summary>
    ''' Returns False instead of throwing. Emulation appends to Out and looks up the whole
    ''' accumulated text, so a request split over several writes gets its reply once the sum equals
    ''' a recorded key; no match empties In. Out is not cleared on a match, so the next request
    ''' matches only after DiscardOutBuffer or DiscardBuffer.
    ''' </summary>
    Public Shadows Function Write(valText As String) As Boolean
        Dim bWriteOK As Boolean = False
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                MyBase.Write(valText)
                ' RecordText ignores the text outside record mode.
                RecordText(valText)  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
            Else
                m_sEmulationOutBuffer &= valText
                If m_coEmulationTable.ContainsKey(m_sEmulationOutBuffer) Then
                    m_sEmulationInBuffer = m_coEmulationTable.Item(m_sEmulationOutBuffer)
                Else
                    m_sEmulationInBuffer = ""
                End If
            End If
            ' Logged as Output only after the send succeeded.
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ArrayFromString(valText), EventType.Output, True)
            bWriteOK = True
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ArrayFromString(valText) & "->" & ex.Message, EventType.HardFail)
        End Try
        Return bWriteOK
    End Function

    ''' <summary>
    ''' NewLine is part of the recorded and looked-up key, matching what the base WriteLine sends;
    ''' the log shows the line without it.
    ''' </summary>
    Public Shadows Function WriteLine(valLine As String) As Boolean
        Dim bWriteOK As Boolean = False
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                MyBase.WriteLine(valLine)
                RecordText(valLine & NewLine)  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
            Else
                m_sEmulationOutBuffer &= valLine & NewLine
                If m_coEmulationTable.ContainsKey(m_sEmulationOutBuffer) Then
                    m_sEmulationInBuffer = m_coEmulationTable.Item(m_sEmulationOutBuffer)
                Else
                    m_sEmulationInBuffer = ""
                End If
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ArrayFromString(valLine), EventType.Output, True)
            bWriteOK = True
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ArrayFromString(valLine) & "->" & ex.Message, EventType.HardFail)
        End Try
        Return bWriteOK
    End Function

    ''' <summary>
    ''' Byte traffic is stored and matched as the text HexStringFromByteArray makes. In the port
    ''' branch a count of -1 means the whole buffer length.
    ''' </summary>
    Public Shadows Function Write(valBuffer() As Byte, Optional valOffset As Integer = 0, Optional valCount As Integer = -1) As Boolean
        Dim bWriteOK As Boolean = False
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                If valCount = -1 Then valCount = valBuffer.Length
                MyBase.Write(valBuffer, valOffset, valCount)
                RecordText(HexStringFromByteArray(valBuffer, valOffset, valCount)) 'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
            Else
                m_sEmulationOutBuffer &= HexStringFromByteArray(valBuffer, valOffset, valCount)
                If m_coEmulationTable.ContainsKey(m_sEmulationOutBuffer) Then
                    m_sEmulationInBuffer = m_coEmulationTable.Item(m_sEmulationOutBuffer)
                Else
                    m_sEmulationInBuffer = ""
                End If
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & HexStringFromByteArray(valBuffer, valOffset, valCount), EventType.Output, True)
            bWriteOK = True
        Catch ex As Exception
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & HexStringFromByteArray(valBuffer, valOffset, valCount) & "->" & ex.Message, EventType.HardFail)
        End Try
        Return bWriteOK
    End Function

    ''' <summary>
    ''' Record mode appends what was read to In and marks ReadIn, so the next write closes the pair.
    ''' Emulation waits, then returns and empties the whole In buffer. Any exception yields an empty
    ''' string.
    ''' </summary>
    Public Shadows Function ReadExisting() As String
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                ReadExisting = MyBase.ReadExisting
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    m_sEmulationInBuffer &= ReadExisting
                    m_eIOState = IOState.ReadIn
                End If
            Else
                Wait(m_iEmulationDelay)
                ReadExisting = m_sEmulationInBuffer
                m_sEmulationInBuffer = ""
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ArrayFromString(ReadExisting), EventType.Input, True)
        Catch ex As Exception
            ReadExisting = ""
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Function

    Public Shadows Function ReadLine() As String
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                ReadLine = MyBase.ReadLine
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    ' The base ReadLine strips NewLine, so it is added back to keep the recorded
                    ' reply equal to what arrived.
                    m_sEmulationInBuffer &= ReadLine & NewLine
                    m_eIOState = IOState.ReadIn
                End If
            Else
                Wait(m_iEmulationDelay)
                ReadLine = NextItem(m_sEmulationInBuffer, NewLine)
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ArrayFromString(ReadLine), EventType.Input, True)
        Catch ex As Exception
            ReadLine = ""
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Function

    ''' <summary>
    ''' Returns the byte value, or -1 after any exception such as a timeout. In emulation the first
    ''' two In characters are one byte: UInt8FromArray decodes them and they are then removed. With
    ''' fewer than two characters left, the call ends in the catch and returns -1.
    ''' </summary>
    Public Shadows Function ReadByte() As Integer
        ReadByte = 0
        Dim sValue As String = ""
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                ReadByte = MyBase.ReadByte
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    m_sEmulationInBuffer &= UInt8ToArray(sValue, 0, CByte(ReadByte))
                    m_eIOState = IOState.ReadIn
                End If
            Else
                Wait(m_iEmulationDelay)
                ReadByte = UInt8FromArray(m_sEmulationInBuffer, 0)
                m_sEmulationInBuffer = m_sEmulationInBuffer.Remove(0, 2)
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & SInt32ToArray(sValue, 0, ReadByte), EventType.Input, True)
        Catch ex As Exception
            ReadByte = -1
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Function

    ''' <summary>
    ''' Works like ReadByte, but records and decodes with the signed 8-bit helpers.
    ''' </summary>
    Public Shadows Function ReadChar() As Integer
        ReadChar = 0
        Dim sValue As String = ""
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                ReadChar = MyBase.ReadChar
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    m_sEmulationInBuffer &= SInt8ToArray(sValue, 0, CSByte(ReadChar))
                    m_eIOState = IOState.ReadIn
                End If
            Else
                Wait(m_iEmulationDelay)
                ReadChar = SInt8FromArray(m_sEmulationInBuffer, 0)
                m_sEmulationInBuffer = m_sEmulationInBuffer.Remove(0, 2)
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & SInt32ToArray(sValue, 0, ReadChar), EventType.Input, True)
        Catch ex As Exception
            ReadChar = -1
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & ex.Message, EventType.HardFail)
        End Try
    End Function

    ''' <summary>
    ''' Returns the count read, or -1 after an exception. A count of -1 means all available bytes,
    ''' taken from BytesToRead in the port branch and from the In buffer in emulation. Emulation
    ''' copies bytes until valCount or the buffer runs out, then removes two characters per byte
    ''' taken: with 6 characters and valCount 5, Read is 3 and the buffer ends empty.
    ''' </summary>
    Public Shadows Function Read(valBuffer() As Byte, Optional valOffset As Integer = 0, Optional valCount As Integer = -1) As Integer
        Dim sValue As String = ""
        Read = 0
        Try
            If Not m_eBusMode = SerialBusMode.EmulationBusMode Then  'erweiterte Funktion: Emulation statt ComPort
                If valCount = -1 Then valCount = BytesToRead()
                Read = MyBase.Read(valBuffer, valOffset, valCount)
                If m_eBusMode = SerialBusMode.RecordBusMode Then  'erweiterte Funktion: Aufzeichnung der über den Port geschriebenen und eingetroffenen Daten statt nur Emulation
                    ' Each received byte is appended to In through UInt8ToArray, and ReadIn lets
                    ' the next write close the pair.
                    For i As Integer = valOffset To valOffset + Read - 1
                        m_sEmulationInBuffer &= UInt8ToArray(sValue, 0, valBuffer(i))
                    Next
                    m_eIOState = IOState.ReadIn
                End If
            Else
                Wait(m_iEmulationDelay)
                If valCount = -1 Then valCount = m_sEmulationInBuffer.Length \ 2
                For i As Integer = valOffset To valOffset + valCount - 1
                    If i - valOffset < m_sEmulationInBuffer.Length \ 2 Then
                        valBuffer(i) = UInt8FromArray(m_sEmulationInBuffer, i - valOffset)
                        Read += 1
                    End If
                Next
                m_sEmulationInBuffer = m_sEmulationInBuffer.Remove(0, Read * 2)
            End If
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & HexStringFromByteArray(valBuffer, valOffset, valCount), EventType.Input, True)
        Catch ex As Exception
            Read = -1
            If Not m_coLogger Is Nothing Then m_coLogger.Log(System.Reflection.MethodInfo.GetCurrentMethod.Name, PortName & ":" & HexStringFromByteArray(valBuffer, valOffset, valCount) & "->" & ex.Message, EventType.HardFail)
        End Try
    End Function

End Class
