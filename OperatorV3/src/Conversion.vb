''' <summary>
''' Converts between numbers and a "hex array", a string in which each byte is two hexadecimal
''' characters, most significant byte first for multi-byte values, addressed by byte offset so that
''' byte n starts at character n*2+1. The FromArray readers cut out the needed characters, treat a
''' slice that runs past the end as zero, and return 0 on a conversion error. The ToArray writers
''' splice new digits over the same positions and keep the rest of the string. Signed values are
''' decoded from their two's-complement bit pattern by hand, and further helpers handle time text,
''' plain text, byte arrays, single bits, linear rescaling, byte-order reversal and spreadsheet
''' column letters.
''' </summary>
Friend Module Conversion
    ''' <summary>
    ''' Midpoints go away from zero, so 2.5 becomes 3 and -2.5 becomes -3, where Math.Round's
    ''' default to-even rule would give 2 and -2.
    ''' </summary>
    Public Function Round(ByVal valNumber As Double) As Integer
        Return CInt(Math.Round(valNumber, MidpointRounding.AwayFromZero))
    End Function
    Public Function HexString(ByVal valNumber As Integer, Optional ByVal valDigits As Integer = 0) As String
        'Convert Integer to Hex and cut it to valDigits length
        'Err 5: invalid argument
        'Err 6: Overflow
        Dim sText As String
        sText = ""
        ' With valDigits 0 the plain Hex text is returned; a positive width zero-pads to exactly
        ' that width, and a negative width raises error 5.
        Select Case valDigits
            Case 0
                sText = Hex(valNumber)
            Case Is > 0
                Dim sHexText As String
                sHexText = Hex(valNumber)
                Dim iCut As Int16
                ' iCut is the 1-based start that right-aligns the digits: 10 with 4 digits gives
                ' "A", iCut 4 and "000A"; 255 with 1 digit gives "FF", iCut 0 and error 6.
                iCut = valDigits - Len(sHexText) + 1
                If iCut > 0 Then
                    sText = New String("0", valDigits)
                    ' The Mid statement overwrites characters from iCut onward inside the zero
                    ' string without changing its length.
                    Mid(sText, iCut) = sHexText
                Else
                    Err.Raise(6)
                End If

            Case Else
                Err.Raise(5)
        End Select
        Return sText
    End Function
    Public Function UInt8FromArray(ByVal valArray As String, ByVal valOffset As Integer) As Byte
        Try
            Dim sHexText As String
            ' Byte n occupies characters n*2+1 and n*2+2; if the second lies past the end the byte
            ' reads as 00. For "0A1B", offset 1 gives "1B", which is 27.
            If (valOffset * 2 + 2) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 2)
            Else
                sHexText = "00"
            End If
            ' The "&H" prefix makes the VB string conversion parse the text as hexadecimal; a
            ' non-hex pair throws and the catch returns 0.
            Return CType("&H" & sHexText, Byte)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function SInt8FromArray(ByVal valArray As String, ByVal valOffset As Integer) As SByte
        Try
            Dim sHexText As String
            If (valOffset * 2 + 2) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 2)
            Else
                sHexText = "00"
            End If
            Dim u As Byte
            u = CType("&H" & sHexText, Byte)
            ' Bit 7 set means negative: FF gives 127-128 = -1, and 80 gives 0-128 = -128.
            If (u And &H80) = 0 Then
                Return CType(u, SByte)
            Else
                Return CType((u And &H7F) - 128, SByte)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function UInt16FromArray(ByVal valArray As String, ByVal valOffset As Integer) As UInt16
        ' Hex-Array -> UInt16 
        Try
            Dim sHexText As String
            ' Four characters, two bytes, are read in text order, so "1234" at offset 0 gives
            ' &H1234.
            If (valOffset * 2 + 4) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 4)
            Else
                sHexText = "0000"
            End If
            Return CType("&H" & sHexText, UInt32)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function SInt16FromArray(ByVal valArray As String, ByVal valOffset As Integer) As Int16
        ' Hex-Array -> SInt16 
        Try
            Dim sHexText As String
            If (valOffset * 2 + 4) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 4)
            Else
                sHexText = "0000"
            End If
            Dim u As UInt16
            u = CType("&H" & sHexText, UInt16)
            ' Same two's-complement decoding on 16 bits: FFFE gives 32766-32768 = -2.
            If (u And &H8000) = 0 Then
                Return CType(u, Int16)
            Else
                Return CType((u And &H7FFF) - 32768, Int16)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function UInt32FromArray(ByVal valArray As String, ByVal valOffset As Integer) As UInt32
        ' Hex-Array -> UInt32 
        Try
            Dim sHexText As String
            ' Eight characters, four bytes, must fit; otherwise the value reads as 0.
            If (valOffset * 2 + 8) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 8)
            Else
                sHexText = "00000000"
            End If
            Return CType("&H" & sHexText, UInt32)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function SInt32FromArray(ByVal valArray As String, ByVal valOffset As Integer) As Int32
        ' Hex-Array -> SInt32 
        Try
            Dim sHexText As String
            If (valOffset * 2 + 8) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 8)
            Else
                sHexText = "00000000"
            End If
            Dim u As UInt32
            u = CType("&H" & sHexText, UInt32)
            ' The UInt32 is widened to Long here, so the mask tests only bit 31; FFFFFFFF gives
            ' 2147483647-2147483648 = -1.
            If (u And &HFFFFFFFF80000000) = 0 Then
                Return CType(u, Int32)
            Else
                Return CType((u And &H7FFFFFFF) - 2147483648L, Int32)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function UInt8ToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As Byte) As String
        ' Byte -> Hex-Array
        Dim sHexText As String
        Dim sText As String
        sHexText = Hex(valNumber)
        ' Hex gives no leading zeros, so padding to two characters keeps every later byte at its
        ' offset.
        sHexText = sHexText.PadLeft(2, "0")
        ' Left keeps the bytes before the offset and Mid resumes after the two replaced
        ' characters; if the string is shorter than the offset, Left returns all of it and Mid
        ' returns empty, so the digits are appended. "000000", offset 1, 255 gives "00FF00".
        sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 3)
        Return sText
    End Function
    Public Function SInt8ToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As SByte) As String
        ' SByte -> Hex-Array
        Dim sHexText As String
        Dim sText As String
        ' Hex of an SByte yields its two's-complement pattern at byte width, so -1 is written as
        ' FF, which SInt8FromArray reads back as -1.
        sHexText = Hex(valNumber)
        sHexText = sHexText.PadLeft(2, "0")
        sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 3)
        Return sText
    End Function
    Public Function UInt16ToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As UInt16) As String
        ' UInt16 -> Hex-Array
        Dim sHexText As String
        Dim sText As String
        sHexText = Hex(valNumber)
        sHexText = sHexText.PadLeft(4, "0")
        ' Replaces four characters, the two bytes starting at the offset.
        sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 5)
        Return sText
    End Function
    Public Function SInt16ToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As Int16) As String
        ' SInt16 -> Hex-Array
        Dim sHexText As String
        Dim sText As String
        ' Hex of an Int16 gives the 16-bit pattern, so -1 is written as FFFF.
        sHexText = Hex(valNumber)
        sHexText = sHexText.PadLeft(4, "0")
        sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 5)
        Return sText
    End Function
    Public Function UInt32ToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As UInt32) As String
        ' UInt32 -> Hex-Array
        Dim sHexText As String
        Dim sText As String
        sHexText = Hex(valNumber)
        sHexText = sHexText.PadLeft(8, "0")
        ' Replaces eight characters, the four bytes starting at the offset.
        sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 9)
        Return sText
    End Function
    Public Function SInt32ToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As Int32) As String
        ' SInt32 -> Hex-Array
        Dim sHexText As String
        Dim sText As String
        ' Hex of an Int32 gives the 32-bit pattern, so -1 is written as FFFFFFFF.
        sHexText = Hex(valNumber)
        sHexText = sHexText.PadLeft(8, "0")
        sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 9)
        Return sText
    End Function
    Public Function TimevalToString(ByVal valTime As UInt32) As String
        Try
            Dim iSeconds As UInt32
            Dim iMinutes As UInt32
            Dim iHours As UInt32
            Dim iDays As UInt32
            Dim iYears As UInt32
            ' Seconds, minutes, hours and days are peeled off by successive Mod and integer
            ' division; a year counts as 365 days with no leap days. 90061 gives "0y 1d 01h 01m
            ' 01s".
            iSeconds = CType(valTime Mod 60, UInt32)
            valTime = valTime \ 60
            iMinutes = CType(valTime Mod 60, UInt32)
            valTime = valTime \ 60
            iHours = CType(valTime Mod 24, UInt32)
            valTime = valTime \ 24
            iDays = CType(valTime Mod 365, UInt32)
            iYears = CType(valTime \ 365, UInt32)
            ' Hours, minutes and seconds are padded to two digits but years and days are not;
            ' StringToTimeval parses this layout.
            Return iYears & "y " & iDays & "d " & Format(iHours, "00") & "h " & Format(iMinutes, "00") & "m " & Format(iSeconds, "00") & "s"
        Catch ex As Exception
            ' On any error the same layout is returned with every field zero.
            Return 0 & "y " & 0 & "d " & Format(0, "00") & "h " & Format(0, "00") & "m " & Format(0, "00") & "s"
        End Try
    End Function
    Public Function StringToTimeval(ByVal valText As String) As UInt32
        If valText Is Nothing OrElse valText.Length <= 0 Then
            ' Nothing converted to UInt32 is 0, so empty or missing text yields 0 seconds.
            Return Nothing
        End If
        Try
            Dim iYears As UInt32
            Dim iDays As UInt32
            Dim iHours As UInt32
            Dim iMinutes As UInt32
            Dim iSeconds As UInt32
            ' NextItem is called with each unit marker in the order the units appear in
            ' TimevalToString's output.
            iYears = NextItem(valText, "y ")
            iDays = NextItem(valText, "d ")
            iHours = NextItem(valText, "h ")
            iMinutes = NextItem(valText, "m ")
            iSeconds = NextItem(valText, "s")
            ' Rebuilds the total as s + 60*(m + 60*(h + 24*(d + 365*y))), the inverse of
            ' TimevalToString's split; any exception while parsing or computing returns 0.
            Return iSeconds + ((iMinutes + ((iHours + ((iDays + (iYears * 365)) * 24)) * 60)) * 60)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function SingleFromArray(ByVal valArray As String, ByVal valOffset As Integer) As Single
        ' Hex-Array -> Single
        Dim iPosition As Integer
        Dim iArrayPos As Integer
        iPosition = 0
        iArrayPos = 0
        Dim ByteArray() As Byte = {&H0, &H0, &H0, &H0}
        Try
            Dim sHexText As String
            If (valOffset * 2 + 8) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 8)
            Else
                sHexText = "00000000"
            End If
            ' Each pair of characters becomes one byte in text order, most significant first.
            For iPosition = 0 To sHexText.Length - 1 Step 2
                ByteArray(iArrayPos) = [Byte].Parse(sHexText(iPosition) & sHexText(iPosition + 1), Globalization.NumberStyles.HexNumber)
                iArrayPos += 1
            Next
            ' BitConverter reads bytes in the machine's order, least significant first on
            ' little-endian systems, so the array is reversed: "3F800000" becomes 00 00 80 3F and
            ' decodes to 1.0.
            Array.Reverse(ByteArray)
            Return BitConverter.ToSingle(ByteArray, 0)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function SingleToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valNumber As Single) As String
        'Single -> Hex-Array
        Dim sHextext As String
        Dim bytVal() As Byte
        sHextext = ""
        bytVal = BitConverter.GetBytes(valNumber)
        ' Walking the BitConverter bytes from the last index down puts them most significant
        ' first, so 1.0 is written "3F800000", the layout SingleFromArray reads.
        For i As Integer = bytVal.GetUpperBound(0) To 0 Step -1
            ' Bytes below 16 get a leading zero so each byte stays two characters wide.
            If Hex(bytVal(i)).Length = 1 Then
                sHextext = sHextext + "0"
            End If
            sHextext = sHextext & Hex(bytVal(i))
        Next
        ' Splices the eight characters over the four bytes at the offset, keeping the rest of the
        ' string.
        Return Left(valArray, valOffset * 2) & sHextext & Mid(valArray, valOffset * 2 + 9)
    End Function
    Public Function StringFromArray(ByVal valArray As String) As String
        ' Hex-Array -> String
        Dim sTemp As String
        Dim u As Byte
        sTemp = ""
        ' Reads one byte per two characters and stops at the first zero byte, so text ends at a
        ' null terminator or at the array's end; an unreadable pair also reads as 0 and ends the
        ' text.
        For i As Integer = 0 To Len(valArray) / 2 - 1
            u = UInt8FromArray(valArray, i)
            If u = 0 Then
                Exit For
            End If
            ' Chr maps each byte to a character through the current ANSI code page.
            sTemp += Chr(u)
        Next
        StringFromArray = sTemp
    End Function
    Public Function ArrayFromString(ByVal valText As String) As String
        ' String -> Hex-Array
        Dim sTemp As String
        Dim u As Byte
        sTemp = ""
        For i As Integer = 1 To Len(valText)
            ' Asc gives the character code, written as two hex digits, so "AB" becomes "4142",
            ' which StringFromArray reads back.
            u = Asc(Mid(valText, i, 1))
            sTemp += HexString(u, 2)
        Next
        Return sTemp
    End Function
    Public Function BitFromArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valBitOffset As Integer) As Boolean
        ' Hex-Array -> bit
        Try
            Dim sHexText As String
            ' Bit offset 0 is the least significant bit: "05" at bit 2 tests 5 And 4 and gives
            ' True. A byte past the end or an unreadable pair gives False.
            If (valOffset * 2 + 2) <= Len(valArray) Then
                sHexText = Mid(valArray, valOffset * 2 + 1, 2)
                Return (CType(("&H" & sHexText), Byte) And (2 ^ valBitOffset)) > 0
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function BitToArray(ByVal valArray As String, ByVal valOffset As Integer, ByVal valBitOffset As Integer, ByVal valBitValue As Boolean) As String
        ' bit -> Hex-Array
        Try
            Dim sHexText As String
            Dim sText As String
            Dim u As Byte
            sText = ""
            sHexText = Mid(valArray, valOffset * 2 + 1, 2)
            ' Mid returns empty when the offset lies past the end, and the function then returns
            ' an empty string, not the input.
            If sHexText = "" Then
                Return sText
            End If
            u = CType(("&H" & sHexText), Byte)
            ' Setting bit 1 of "05" gives "07" and clearing bit 0 gives "04"; a conversion error
            ' returns the input unchanged.
            If valBitValue Then
                u = u Or (2 ^ valBitOffset)
            Else
                u = u And Not (2 ^ valBitOffset)
            End If
            sHexText = HexString(u, 2)
            sText = Left(valArray, valOffset * 2) & sHexText & Mid(valArray, valOffset * 2 + 3)
            Return sText
        Catch ex As Exception
            Return valArray
        End Try
    End Function
    Public Function ReScale(ByVal valNumber As Single, ByVal valIn_MinLimit As Single, ByVal valIn_MaxLimit As Single, ByVal valOut_MinLimit As Single, ByVal valOut_MaxLimit As Single) As Single
        ' The input is clamped to its range first, so the result stays between the output limits;
        ' then it is mapped linearly, as 5 in 0..10 onto 0..100 gives 50.
        valNumber = IIf(valNumber < valIn_MinLimit, valIn_MinLimit, valNumber)
        valNumber = IIf(valNumber > valIn_MaxLimit, valIn_MaxLimit, valNumber)
        Return ((valNumber - valIn_MinLimit) / (valIn_MaxLimit - valIn_MinLimit)) * (valOut_MaxLimit - valOut_MinLimit) + valOut_MinLimit
    End Function
    Public Function HexStringToByteArray(ByRef valArray As String) As Byte()
        Dim i As Integer
        Dim l As Integer
        l = valArray.Length
        ' Odd-length text gets a "0" appended, and because valArray is ByRef the caller's string
        ' changes too: "ABC" becomes "ABC0" and yields AB, C0. Empty text gives an empty array.
        If l Mod 2 > 0 Then
            valArray = valArray & "0"
            l += 1
        End If
        Dim ByteArray(l \ 2 - 1) As Byte
        For i = 0 To l - 1 Step 2
            ' There is no catch here, so a non-hex pair throws to the caller.
            ByteArray(i \ 2) = CType("&H" + Mid(valArray, i + 1, 2), Byte)
        Next

        HexStringToByteArray = ByteArray
    End Function
    Public Function HexStringFromByteArray(ByRef valByteArray() As Byte, ByVal valOffset As Integer, ByVal valCount As Integer) As String
        Dim i As Integer
        HexStringFromByteArray = ""
        ' Each of valCount bytes from valOffset becomes two digits; a count of 0 gives an empty
        ' string, and indices past the array throw.
        For i = valOffset To valOffset + valCount - 1
            HexStringFromByteArray = HexStringFromByteArray & HexString(valByteArray(i), 2)
        Next
    End Function
    Public Function RotateByteRowInArray(ByVal valArray As String) As String
        Dim l As Integer
        l = Len(valArray)
        ' Text shorter than two bytes, or of odd length, is returned unchanged.
        If l < 4 Then
            Return valArray
        End If
        If l Mod 2 <> 0 Then
            Return valArray
        End If
        RotateByteRowInArray = ""
        For i As Integer = 0 To l - 2 Step 2
            ' Prepending each pair reverses the byte order while keeping the digits within a byte:
            ' "A1B2C3" becomes "C3B2A1".
            RotateByteRowInArray = valArray.Substring(i, 2) & RotateByteRowInArray
        Next

    End Function
    Public Function IntToExcelCaption(ByVal valIndex As Integer) As String
        Dim sResult As String
        Dim iRem As Integer
        iRem = 0
        sResult = ""
        ' Uses base 26 with no zero digit, where A is 1 and Z is 26. A remainder of 0 stands for Z
        ' and borrows one from the quotient: 52 gives Z with quotient 1, hence "AZ"; 28 gives
        ' "AB"; 703 gives "AAA".
        If valIndex > 26 Then
            Do
                valIndex = Math.DivRem(valIndex, 26, iRem)
                If iRem = 0 Then
                    valIndex -= 1
                    iRem = 26
                End If
                sResult = ChrW(iRem + 64) & sResult
            Loop Until valIndex <= 26
        End If
        ' The last remaining value, 1 to 26, becomes the leading letter.
        sResult = ChrW(valIndex + 64) & sResult
        IntToExcelCaption = sResult
    End Function
    Public Function RemoveSpaces(ByVal s As String) As String
        Dim i As Integer
        ' Each pass removes one space; InStr is 1-based, so joining the i-1 characters before it
        ' with everything after it drops exactly that character. Only " " is removed; tabs and
        ' other whitespace stay.
        While InStr(s, " ") > 0
            i = InStr(s, " ")
            s = s.Substring(0, i - 1) & s.Substring(i, s.Length - i)
        End While
        Return s
    End Function
End Module
