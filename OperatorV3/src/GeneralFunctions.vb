' Shared helpers: a delay that keeps the UI responsive, COM release, lookups of the startup,
' common data, personal documents and WORKDIR directories, and a flag-file check. Wait measures
' elapsed time through TicksSince, so it stays correct when the tick counter wraps.
Option Explicit On
Option Infer Off

Module GeneralFunctions

    Public Sub Wait(Optional ByVal valMiliSeconds As Integer = 1000)
        Dim iTicks As Integer
        iTicks = Environment.TickCount()
        ' Busy loop that pumps window messages, so events such as clicks still run during the
        ' delay; a zero or negative duration returns at once.
        Do While TicksSince(iTicks) < valMiliSeconds
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Milliseconds since valStartTicks, an earlier Environment.TickCount, taken modulo 2^32 so
    ''' that they stay right across the counter's wrap.
    ''' </summary>
    Public Function TicksSince(ByVal valStartTicks As Integer) As Long
        ' Example: a start of Integer.MaxValue and a current count of Integer.MinValue + 9 give
        ' -4294967286, which the mask turns into 10.
        Return (CLng(Environment.TickCount) - valStartTicks) And &HFFFFFFFFL
    End Function

    ' Freigabe genutzter Ressourcen

    Public Sub ReleaseComObject(ByVal valObject As Object)
        Try
            ' Any exception here, for instance from a non-COM argument, is swallowed; GC.Collect
            ' runs either way.
            Runtime.InteropServices.Marshal.ReleaseComObject(valObject)
            valObject = Nothing
        Catch
            valObject = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Public Function GetApplicationDir() As String
        Dim strRetVal As String
        strRetVal = System.Windows.Forms.Application.StartupPath()
        Return strRetVal
    End Function

    Public Function GetCommonAppDataDir() As String
        Dim strRetVal As String
        ' Strips the last segment of the per-application data path and returns its parent folder.
        strRetVal = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.CommonAppDataPath)
        Return strRetVal
    End Function

    Public Function GetMyDocumentsDir() As String
        Dim strRetVal As String
        strRetVal = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal), My.Application.Info.Title)
        Return strRetVal
    End Function

    Public Function GetSharedDocumentsDir() As String
        Dim strRetVal As String
        strRetVal = PropertyLib.GetParameter("WORKDIR")
        Return strRetVal
    End Function

    Public Function CheckForFlagfile(ByVal valFileName As String) As Boolean
        Dim bRetVal As Boolean
        bRetVal = System.IO.File.Exists(System.Windows.Forms.Application.StartupPath() & "\" & valFileName)
        Return bRetVal
    End Function
End Module
