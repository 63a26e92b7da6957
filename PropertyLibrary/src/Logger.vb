' Records log events and routes each one to a ListView, a message box and/or an appended text log
' file, according to a per-event-type mode used as bit flags. The constructor fixes the target
' ListView and file, stamps a timestamped separator line into the file and sets the seven public
' mode fields. Log keeps a capped in-memory history, picks the mode and message box icon for the
' event type, and then dispatches. ListView output goes through LogToListView, which marshals onto
' the control's UI thread, and file output goes through WriteToLogfile. The mode fields are
' public, so they can be changed after construction.
Option Explicit On

Public Class Logger

    Public Sub New(ByVal valListView As System.Windows.Forms.ListView, ByVal valFileName As String, Optional ByVal valLogFileLineCount As Integer = CONST_LOGFILELINECOUNT, Optional ByVal valOkayEvents As Integer = 0, Optional ByVal valInfoEvents As Integer = 0, Optional ByVal valWarnEvents As Integer = 0, Optional ByVal valSoftFailEvents As Integer = 0, Optional ByVal valHardFailEvents As Integer = 0, Optional ByVal valInputEvents As Integer = 0, Optional ByVal valOutputEvents As Integer = 0)
        m_coListView = valListView
        m_sLogFileName = valFileName
        Dim lvTempSW As System.IO.StreamWriter = Nothing
        Try
            ' Opening with append True creates the file if it is absent; this matters because
            ' WriteToLogfile later writes only when the file already exists.
            lvTempSW = New System.IO.StreamWriter(m_sLogFileName, True)
            lvTempSW.WriteLine("--------------[" & Now.ToString & "]------------------")
        Finally
            If Not lvTempSW Is Nothing Then
                lvTempSW.Close()
            End If
        End Try

        'assign all Event settings:
        m_eOkayEventMode = valOkayEvents
        ' Each mode defaults to 0, which matches no output flag, so an event type whose mode stays
        ' 0 is only kept in the history.
        m_eInfoEventMode = valInfoEvents
        m_eWarnEventMode = valWarnEvents
        m_eSoftFailEventMode = valSoftFailEvents
        m_eHardFailEventMode = valHardFailEvents
        m_eInputEventMode = valInputEvents
        m_eOutputEventMode = valOutputEvents
    End Sub

    ''' <summary>
    ''' Upper bound on the in-memory event history; Log drops the oldest entry once the count
    ''' exceeds it.
    ''' </summary>
    Public Const CONST_LOGFILELINECOUNT As Short = 1000

    ''' <summary>
    ''' Global switch ANDed with each Log call's own flag; when False there is no ListView or
    ''' message box output, but file logging is unaffected.
    ''' </summary>
    Private m_bDisplayMessages As Boolean = True
    Public Property DisplayMessages() As Boolean
        Get
            Return m_bDisplayMessages
        End Get
        Set(ByVal value As Boolean)
            m_bDisplayMessages = value
        End Set
    End Property

    'the various event types and their reaction-mode, according to UserSetup (UserSetup is stored in a XML-Configfile):
    Public m_eOkayEventMode As Integer
    Public m_eInfoEventMode As Integer
    Public m_eWarnEventMode As Integer
    Public m_eSoftFailEventMode As Integer
    Public m_eHardFailEventMode As Integer
    Public m_eInputEventMode As Integer
    Public m_eOutputEventMode As Integer

    ''' <summary>
    ''' History shared between calling threads and guarded by SyncLock on the list itself in Log.
    ''' </summary>
    Private m_coLogEventList As New System.Collections.Generic.List(Of LogEvent)

    ''' <summary>
    ''' Logging behaviour of any object writing to the LogFile and/or ListView and/or a MessageBox
    ''' </summary>
    ''' <remarks>Every call of the Log() method creates an instance of this struct. Every instance contains the message and the event type of the log-entry, which determines the handling of the appropriate log-entry.</remarks>
    Private Structure LogEvent
        Public m_sLogMessage As String
        Public m_eLogType As EventType
    End Structure

    Private m_coListView As System.Windows.Forms.ListView
    Private m_sLogFileName As String = ""

    ''' <summary>
    ''' Flow: record the event in the history, resolve its mode and icon from the event type, then
    ''' emit it. ListView and message box output need both valDisplayMessages and DisplayMessages to
    ''' be True, while file output depends on the mode alone. A type not covered by the Select
    ''' leaves the mode at 0, so nothing is emitted for it.
    ''' </summary>
    Public Sub Log(ByVal valFunctionName As String, ByVal valText As String, ByVal valType As EventType, ByVal valDisplayMessages As Boolean)
        Dim lvNewLogEvent As LogEvent
        lvNewLogEvent.m_sLogMessage = valText
        lvNewLogEvent.m_eLogType = valType
        SyncLock m_coLogEventList
            m_coLogEventList.Add(lvNewLogEvent)
            ' Example: adding the 1001st event makes Count 1001 > 1000, so index 0, the oldest
            ' entry, is removed and the list stays at 1000.
            If m_coLogEventList.Count > CONST_LOGFILELINECOUNT Then
                m_coLogEventList.RemoveAt(0)
            End If
        End SyncLock
        valDisplayMessages = valDisplayMessages And m_bDisplayMessages

        Dim lvMessageboxType As MsgBoxStyle
        Dim lvSelectedLogMode As Integer = 0
        ' Also picks the message box icon: Information for Okay, Info, Input and Output,
        ' Exclamation for Warn, and Critical for both fail types.
        Select Case lvNewLogEvent.m_eLogType
            Case EventType.Okay
                lvSelectedLogMode = m_eOkayEventMode
                lvMessageboxType = MsgBoxStyle.Information
                Exit Select

            Case EventType.Info
                lvSelectedLogMode = m_eInfoEventMode
                lvMessageboxType = MsgBoxStyle.Information
                Exit Select

            Case EventType.Warn
                lvSelectedLogMode = m_eWarnEventMode
                lvMessageboxType = MsgBoxStyle.Exclamation
                Exit Select

            Case EventType.SoftFail
                lvSelectedLogMode = m_eSoftFailEventMode
                lvMessageboxType = MsgBoxStyle.Critical
                Exit Select

            Case EventType.HardFail
                lvSelectedLogMode = m_eHardFailEventMode
                lvMessageboxType = MsgBoxStyle.Critical
                Exit Select

            Case EventType.Input
                lvSelectedLogMode = m_eInputEventMode
                lvMessageboxType = MsgBoxStyle.Information
                Exit Select

            Case EventType.Output
                lvSelectedLogMode = m_eOutputEventMode
                lvMessageboxType = MsgBoxStyle.Information
                Exit Select
        End Select

        If valDisplayMessages Then
            ' Modes are tested as bit flags, so one mode value can enable several outputs at once;
            ' the event type's name, e.g. "Warn", doubles as the ListView item's image key.
            If (lvSelectedLogMode And MessageMode.ListView) > 0 Then
                Me.LogToListView("[" & Now.ToString & "] " & lvNewLogEvent.m_sLogMessage, lvNewLogEvent.m_eLogType.ToString) ''' logging whereever it has to go
            End If
            If (lvSelectedLogMode And MessageMode.Message) > 0 Then
                ' MsgBox is modal, so Log blocks the calling thread until the user dismisses the
                ' box.
                MsgBox(lvNewLogEvent.m_sLogMessage, MsgBoxStyle.OkOnly Or lvMessageboxType)
            End If
        End If
        If (lvSelectedLogMode And MessageMode.File) > 0 Then
            Call WriteToLogfile(valFunctionName, lvNewLogEvent.m_eLogType, lvNewLogEvent.m_sLogMessage)
        End If
    End Sub

    ''' <summary>
    ''' Appends one line shaped like "[time][Warn][sender] -&gt; message". When no file exists at
    ''' the path, the entry is skipped instead of the file being recreated here.
    ''' </summary>
    Public Sub WriteToLogfile(ByVal valSender As String, ByVal valType As EventType, ByVal valLogMessage As String)
        Dim lvSW As System.IO.StreamWriter = Nothing

        If Not System.IO.File.Exists(m_sLogFileName) Then
            Exit Sub
        End If

        Try
            lvSW = New System.IO.StreamWriter(m_sLogFileName, True)
            lvSW.WriteLine("[" & Now.ToString & "][" & valType.ToString & "][" & valSender & "] -> " & valLogMessage)
        Finally
            If Not lvSW Is Nothing Then
                lvSW.Close()
            End If
        End Try
    End Sub

    Private Delegate Sub ThreadSafeLogToListView_Delegate(ByVal valLogMessage As String, ByVal valImageKey As String)
    ''' <summary>
    ''' Invoke runs the update on the thread that owns the ListView and waits for it, so Log can be
    ''' called from worker threads. Any exception raised here is caught and discarded, so a failing
    ''' ListView update never reaches the caller.
    ''' </summary>
    Public Sub LogToListView(ByVal valLogMessage As String, ByVal valImageKey As String)
        Try
            If m_coListView Is Nothing Then
                Exit Sub
            End If
            m_coListView.Invoke(New ThreadSafeLogToListView_Delegate(AddressOf ThreadSafeLogToListView), New Object() {valLogMessage, valImageKey})
        Catch
        End Try
    End Sub

    Private Sub ThreadSafeLogToListView(ByVal valLogMessage As String, ByVal valImageKey As String)
        ' EnsureVisible scrolls the list so that the newest entry is shown.
        m_coListView.Items.Add(valLogMessage, valImageKey).EnsureVisible()
    End Sub

End Class
