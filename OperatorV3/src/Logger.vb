''' <summary>
''' Records the last CONST_LOGFILELINECOUNT events in memory and, depending on the mode bits set
''' for its event type, also shows it in the list view or a message box, or writes it to the log
''' file.
''' </summary>
Public Class Logger

    Private Structure LogEvent
        Public m_sLogMessage As String
        Public m_eLogType As EventType
    End Structure

    ''' <summary>
    ''' Caps the in-memory event list and sets the default line count kept when the constructor
    ''' trims the log file.
    ''' </summary>
    Private Const CONST_LOGFILELINECOUNT As Int16 = 1000
    Private m_coLogEventList As New List(Of LogEvent)

    ''' <summary>
    ''' These are bit sets tested with And against MessageMode.ListView, Message and File. A zero
    ''' mode still keeps the event in memory but outputs nothing.
    ''' </summary>
    Public m_eOkayEventMode As Integer
    Public m_eInfoEventMode As Integer
    Public m_eWarnEventMode As Integer
    Public m_eSoftFailEventMode As Integer
    Public m_eHardFailEventMode As Integer
    Public m_eInputEventMode As Integer
    Public m_eOutputEventMode As Integer
    ''' <summary>
    ''' When True, list view and message box output are allowed for every Log call, not only calls
    ''' passing valDisplayMessages.
    ''' </summary>
    Public m_bDisplayMessages As Boolean = False
    ''' <summary>
    ''' May be Nothing, in which case LogToListView does nothing.
    ''' </summary>
    Public m_coListView As ListView
    Public m_sLogFileName As String = ""

    ' Contructor
    Public Sub New(valListView As ListView, valFileName As String, Optional ByVal valLogFileLineCount As Integer = Logger.CONST_LOGFILELINECOUNT,
            Optional ByVal valOkayEvents As Integer = 0,
            Optional ByVal valInfoEvents As Integer = 0,
            Optional ByVal valWarnEvents As Integer = 0,
            Optional ByVal valSoftFailEvents As Integer = 0,
            Optional ByVal valHardFailEvents As Integer = 0,
            Optional ByVal valInputEvents As Integer = 0,
            Optional ByVal valOutputEvents As Integer = 0)
        ' The file is trimmed to its last valLogFileLineCount lines before the separator line is
        ' appended.
        MyBase.New()

        m_coListView = valListView
        m_sLogFileName = valFileName
        RemoveSurplusStartLinesInFile(valFileName, valLogFileLineCount)

        ' Write start line
        Dim w As System.IO.StreamWriter = Nothing
        Try
            ' Opening for append creates a missing file, which matters because WriteToLogfile
            ' writes only to an existing file. Any failure here is ignored.
            w = New System.IO.StreamWriter(m_sLogFileName, True)
            w.WriteLine("--------------[" & Now.ToString & "]------------------")
        Catch
        Finally
            If w IsNot Nothing Then w.Close()
        End Try

        m_eOkayEventMode = valOkayEvents
        m_eInfoEventMode = valInfoEvents
        m_eWarnEventMode = valWarnEvents
        m_eSoftFailEventMode = valSoftFailEvents
        m_eHardFailEventMode = valHardFailEvents
        m_eInputEventMode = valInputEvents
        m_eOutputEventMode = valOutputEvents
    End Sub


    ''' <summary>
    ''' The display flags gate only list view and message box output, while file output depends on
    ''' the mode alone. E.g. a Warn mode holding the ListView and File flags, logged with both
    ''' display flags False, writes only the file line.
    ''' </summary>
    Public Sub Log(valFunctionName As String, valText As String, valType As EventType, Optional valDisplayMessages As Boolean = False)
        Dim eNewEvent As LogEvent
        eNewEvent.m_sLogMessage = valText
        eNewEvent.m_eLogType = valType
        ' Every event is kept in this list whatever its mode; past CONST_LOGFILELINECOUNT entries
        ' the oldest is dropped.
        m_coLogEventList.Add(eNewEvent)
        If m_coLogEventList.Count > CONST_LOGFILELINECOUNT Then
            m_coLogEventList.RemoveAt(0)
        End If
        valDisplayMessages = valDisplayMessages Or m_bDisplayMessages

        ' Stays 0 for an EventType not handled below, so such an event is only kept in memory.
        Dim eMode As Integer = 0
        Dim eBoxStyle As MsgBoxStyle
        Select Case eNewEvent.m_eLogType
            Case EventType.Okay
                eMode = m_eOkayEventMode
                eBoxStyle = MsgBoxStyle.Information
            Case EventType.Info
                eMode = m_eInfoEventMode
                eBoxStyle = MsgBoxStyle.Information
            Case EventType.Warn
                eMode = m_eWarnEventMode
                eBoxStyle = MsgBoxStyle.Exclamation
            Case EventType.SoftFail
                eMode = m_eSoftFailEventMode
                eBoxStyle = MsgBoxStyle.Critical
            Case EventType.HardFail
                eMode = m_eHardFailEventMode
                eBoxStyle = MsgBoxStyle.Critical
            Case EventType.Input
                eMode = m_eInputEventMode
                eBoxStyle = MsgBoxStyle.Information
            Case EventType.Output
                eMode = m_eOutputEventMode
                eBoxStyle = MsgBoxStyle.Information
        End Select

        If valDisplayMessages Then
            If (eMode And MessageMode.ListView) > 0 Then
                ' Each CR becomes a space so a multi-line message fits one row. The event type's
                ' name is used as the image key.
                LogToListView("[" & Now.ToString & "] " & eNewEvent.m_sLogMessage.Replace(ControlChars.Cr, " "), eNewEvent.m_eLogType.ToString)
            End If

            If (eMode And MessageMode.Message) > 0 Then
                MsgBox(eNewEvent.m_sLogMessage, MsgBoxStyle.OkOnly Or eBoxStyle)
            End If
        End If

        If (eMode And MessageMode.File) > 0 Then
            WriteToLogfile(valFunctionName, eNewEvent.m_eLogType, eNewEvent.m_sLogMessage.Replace(ControlChars.Cr, " "))
        End If
    End Sub

    ''' <summary>
    ''' Opens the file, appends one line in the form [time][type][sender] -&gt; message, and closes
    ''' it again, so nothing is held open between calls. If the file is missing or the write fails,
    ''' the line is lost silently.
    ''' </summary>
    Public Sub WriteToLogfile(valSender As String, valType As EventType, valLogMessage As String)
        If IO.File.Exists(m_sLogFileName) Then

            ' Write line
            Dim w As System.IO.StreamWriter = Nothing
            Try
                w = New System.IO.StreamWriter(m_sLogFileName, True)
                w.WriteLine("[" & Now.ToString & "][" & valType.ToString & "][" & valSender & "] -> " & valLogMessage)
            Catch
                ' Mist man kann nix machen
            Finally
                If w IsNot Nothing Then
                    w.Close()
                    w.Dispose()
                End If
            End Try
        End If
    End Sub

    Private Delegate Sub ThreadSafeLogToListView_Delegate(valLogMessage As String, valImageKey As String)

    ''' <summary>
    ''' Invoke runs the add on the list view's UI thread and waits for it, so Log may be called from
    ''' worker threads. Any exception from Invoke, such as when the control has no handle yet, is
    ''' dropped.
    ''' </summary>
    Public Sub LogToListView(valLogMessage As String, valImageKey As String)
        Try
            If m_coListView IsNot Nothing Then
                m_coListView.Invoke(New ThreadSafeLogToListView_Delegate(AddressOf ThreadSafeLogToListView), New Object() {valLogMessage, valImageKey})
            End If
        Catch
        End Try
    End Sub

    Private Sub ThreadSafeLogToListView(valLogMessage As String, valImageKey As String)
        ' EnsureVisible scrolls the list so the newest entry is shown.
        m_coListView.Items.Add(valLogMessage, valImageKey).EnsureVisible()
    End Sub

End Class
