''' <summary>
''' Provides string helpers for parsing entry lines and numbers: splitting at a separator, taking
''' quoted text, and reading numbers with a comma or dot decimal mark.
''' </summary>
Module TextFunctions

    Public Function NextItem(ByRef refText As String, valTrenner As String) As String
        NextItem = ""
        Dim iPos As Integer = InStr(refText, valTrenner)
        If iPos > 0 Then
            ' InStr is 1-based, so with "S1I109" and "S" this returns "" and leaves "1I109".
            NextItem = refText.Substring(0, iPos - 1)
            refText = (refText.Substring(iPos))
        Else
            NextItem = refText
            refText = ""
        End If
    End Function

    Public Function DelChr34(ByVal valText As String) As String
        Dim iPos As Integer = InStr(valText, ControlChars.Quote)
        If iPos > 0 Then
            Dim jPos As Integer = InStr(valText.Substring(iPos), ControlChars.Quote)
            If jPos > 0 Then
                ' Takes the text between the first two quotes; with fewer than two quotes the text
                ' is returned unchanged.
                valText = (valText.Substring(iPos, jPos - 1))
            End If
        End If
        Return valText
    End Function

    Public Function TextToSingle(valText As String) As Single
        valText = Replace(valText, ",", ".")
        ' Val reads only a dot as the decimal mark and gives 0 for non-numeric text, so "1,5"
        ' becomes 1.5.
        Return CSng(Val(valText))
    End Function

    Public Function TextToDouble(valText As String) As Double
        valText = Replace(valText, ",", ".")
        Return Val(valText)
    End Function


End Module
