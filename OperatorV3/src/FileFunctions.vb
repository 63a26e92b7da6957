' Rewrites text files, either in place or into a new file, and looks for a running process by its
' executable path. Each file helper detects the encoding from a byte order mark and writes its
' output in that same encoding. Readers and writers are closed in Finally blocks, so exceptions
' still reach the caller. IsAppRunning can also activate, close or kill the process it finds.
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

Module FileFunctions

    Public Enum ApplicationEvents
        DoNothing = 0
        DoActivate
        DoClose
        DoKill
    End Enum

    ''' <summary>
    ''' Keeps only the last valMaxLineCount LF-separated parts. It returns False and leaves the file
    ''' unchanged when the file is missing or already short enough. E.g. "a", "b", "c" with no final
    ''' LF split into 3 parts, so a maximum of 2 writes parts 1 and 2, each followed by LF.
    ''' </summary>
    Public Function RemoveSurplusStartLinesInFile(ByVal valFileName As String, ByVal valMaxLineCount As Integer) As Boolean
        RemoveSurplusStartLinesInFile = False
        If IO.File.Exists(valFileName) Then
            Dim sTempFile As String = FileIO.FileSystem.GetTempFileName

            Dim sr As StreamReader = Nothing
            Dim sw As StreamWriter = Nothing
            Try
                sr = New StreamReader(valFileName, True)
                ' CurrentEncoding tells the byte order mark's encoding only after the first read.
                sr.Peek()
                sw = New StreamWriter(sTempFile, False, sr.CurrentEncoding)
                ' Splitting on LF alone leaves each CR in place, so CRLF line ends survive the
                ' rewrite.
                Dim pa_s_Lines() As String = sr.ReadToEnd.Split(vbLf)
                Dim iLineCnt As Integer = pa_s_Lines.Length
                If iLineCnt > valMaxLineCount Then
                    For iLoop As Integer = iLineCnt - valMaxLineCount To iLineCnt - 1
                        sw.Write(pa_s_Lines(iLoop) + ControlChars.Lf)
                    Next
                    RemoveSurplusStartLinesInFile = True
                End If
            Finally
                If sr IsNot Nothing Then sr.Close()
                If sw IsNot Nothing Then sw.Close()
            End Try
            ' The temp file is always written, but it is copied over the original only when lines
            ' were dropped.
            If RemoveSurplusStartLinesInFile Then
                FileIO.FileSystem.CopyFile(sTempFile, valFileName, True)
            End If
            IO.File.Delete(sTempFile)
        End If
    End Function


    ''' <summary>
    ''' Applies every dictionary replacement to each line in key order, so a later key also sees
    ''' text inserted by an earlier one. Lines end with WriteLine's default line end. Returns True
    ''' only once the whole file is copied.
    ''' </summary>
    Public Function ReplaceStringsInFile(ByVal valOldFileName As String, ByVal valNewFileName As String, valStrings As Dictionary(Of String, String)) As Boolean
        ReplaceStringsInFile = False

        Dim sr As StreamReader = Nothing
        Dim sw As StreamWriter = Nothing
        Try
            sr = New StreamReader(valOldFileName, True)
            Dim sLine As String = sr.ReadLine
            ' The writer is created after the first ReadLine so that CurrentEncoding already
            ' reflects the byte order mark.
            sw = New StreamWriter(valNewFileName, False, sr.CurrentEncoding)
            While sLine IsNot Nothing
                For Each aktString As String In valStrings.Keys
                    sLine = sLine.Replace(aktString, valStrings(aktString))
                Next
                sw.WriteLine(sLine)
                sLine = sr.ReadLine
            End While
            ReplaceStringsInFile = True
        Finally
            If sr IsNot Nothing Then sr.Close()
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lowercases characters inside angle brackets but outside double quotes. E.g. &lt;Item
    ''' Name="ABC"&gt;Text&lt;/Item&gt; becomes &lt;item name="ABC"&gt;Text&lt;/item&gt;. Quotes
    ''' also toggle the state in element text.
    ''' </summary>
    Public Function LowercaseAllIdentifiersInXMLFile(ByVal valOldFileName As String, ByVal valNewFileName As String) As Boolean
        LowercaseAllIdentifiersInXMLFile = False

        Dim sr As StreamReader = Nothing
        Dim sw As StreamWriter = Nothing
        Try
            sr = New StreamReader(valOldFileName, True)
            sr.Peek()
            sw = New StreamWriter(valNewFileName, False, sr.CurrentEncoding)
            Dim iIdentifierLevel As Integer = 0
            Dim bInsideQuote As Boolean = False
            While sr.Peek >= 0
                Dim [char] As Char = ChrW(sr.Read)
                If [char] = """" Then
                    bInsideQuote = Not bInsideQuote
                ElseIf [char] = "<" Then
                    iIdentifierLevel += 1
                ElseIf [char] = ">" Then
                    iIdentifierLevel -= 1
                End If

                If iIdentifierLevel > 0 And Not bInsideQuote Then
                    [char] = Char.ToLowerInvariant([char])
                End If
                sw.Write([char])
            End While
            LowercaseAllIdentifiersInXMLFile = True
        Finally
            If sr IsNot Nothing Then sr.Close()
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Function

    ''' <summary>
    ''' Performs valAction on the first process whose lowercased main module path either equals
    ''' valFileName or contains a backslash followed by it. False comes back both when nothing
    ''' matches and when the action throws.
    ''' </summary>
    Public Function IsAppRunning(valFileName As String, Optional valCompareFullPath As Boolean = False, Optional ByVal valAction As ApplicationEvents = ApplicationEvents.DoNothing) As Boolean
        For Each aktProcess As Process In Process.GetProcesses()
            Try
                ' Reading MainModule throws for processes this one may not inspect, and the outer
                ' Catch skips them.
                Dim aktProcessName = aktProcess.MainModule.FileName.ToLower
                Dim bMatches As Boolean
                If valCompareFullPath Then
                    bMatches = (aktProcessName = valFileName.ToLower)
                Else
                    bMatches = (aktProcessName.IndexOf("\" + valFileName.ToLower) > 0)
                End If
                If bMatches Then
                    Try
                        If valAction = ApplicationEvents.DoActivate Then AppActivate(aktProcess.MainWindowTitle)
                        If valAction = ApplicationEvents.DoClose Then aktProcess.CloseMainWindow()
                        If valAction = ApplicationEvents.DoKill Then aktProcess.Kill()
                        IsAppRunning = True
                        Exit For
                    Catch ex As Exception
                        ' Mist man kann nix tun
                        IsAppRunning = False
                        Exit For
                    End Try
                End If
            Catch ex As Exception
                ' Prozess-Name nicht ermittelbar
            End Try
        Next
    End Function


End Module
