' Reads and writes a text file in the system default encoding: the first line is a serial number
' and each further line is one MC2_Element. The entry list can also be filled from, or pruned
' against, a BMD_File's attribute elements. It can be compared with another MC2_File, which sets
' each entry's m_bCompare. Load and save failures show a localized message box and return False.
Imports System.IO
Imports System.Windows.Forms

Public Class MC2_File
    Public m_sFilename As String
    Public m_sSerial As String

    Public m_coSubelements As New List(Of MC2_Element)

    Public Function LoadFromFile(valFileName As String) As Boolean
        Dim bResult As Boolean
        Dim sLine As String = ""
        Dim iLineCounter As Integer = 0
        m_sFilename = valFileName
        LoadFromFile = False
        Dim sr As StreamReader = Nothing
        Try
            sr = New StreamReader(valFileName, System.Text.Encoding.Default)

            iLineCounter += 1
            sLine = sr.ReadLine()
            If sLine IsNot Nothing Then m_sSerial = sLine          ' Erste Zeile ist Seriennummer

            iLineCounter += 1
            sLine = sr.ReadLine()
            While sLine IsNot Nothing
                Dim coElem As New MC2_Element(sLine, bResult)
                If bResult Then
                    m_coSubelements.Add(coElem)
                End If
                iLineCounter += 1
                sLine = sr.ReadLine()
            End While
            LoadFromFile = True
        Catch ex As Exception
            MsgBox(LanguageSupport.GetNLSString("PARSEMC2FILEFAILED") & vbNewLine & ex.Message & vbNewLine _
                    & LanguageSupport.GetNLSString("LINE") & CStr(iLineCounter) & ": " & sLine, vbCritical)
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes each entry in the form the MC2_Element line constructor reads back, and clears its
    ''' changed flag. An empty name returns False without a message.
    ''' </summary>
    Public Function SaveToFile(valFileName As String) As Boolean
        SaveToFile = False
        If valFileName <> "" Then
            Dim pa_sw As StreamWriter = Nothing
            Try
                pa_sw = New StreamWriter(valFileName, False, System.Text.Encoding.Default)
                pa_sw.WriteLine(m_sSerial)
                For Each c_co_Elem In m_coSubelements
                    pa_sw.WriteLine("S" & CStr(c_co_Elem.m_iSlot) & "I" & CStr(c_co_Elem.m_iIndex) & "SI0=""" & c_co_Elem.Value & """")
                    c_co_Elem.m_bChanged = False
                Next
                SaveToFile = True
                m_sFilename = valFileName
            Catch exCp As Exception
                MsgBox(LanguageSupport.GetNLSString("WRITEFILEFAILED") & vbNewLine & exCp.Message, vbCritical)
            Finally
                If pa_sw IsNot Nothing Then pa_sw.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' If no name was ever set, m_sFilename is Nothing, which VB treats as equal to an empty
    ''' string, so this returns False.
    ''' </summary>
    Public Function SaveToFile() As Boolean
        Return SaveToFile(m_sFilename)
    End Function

    ''' <summary>
    ''' Adds an empty-valued entry for every attribute that has slot and index set and is not
    ''' flagged NoUpLoadDownload. Duplicates are not checked.
    ''' </summary>
    Public Sub GetUploadParams(valBMDFile As BMD_File)
        Dim c_co_Elems As New List(Of BMD_Element)

        valBMDFile.m_coRootElement.GetSubElementsList(c_co_Elems, "BMD_ATTRIBSElement")

        For Each aktBMDElem In c_co_Elems
            If TypeOf aktBMDElem Is BMD_ATTRIBSElement Then
                Dim aktBMDAttributElem As BMD_ATTRIBSElement = aktBMDElem
                If aktBMDAttributElem.m_bSlotSet And aktBMDAttributElem.m_bIndexSet And Not aktBMDAttributElem.m_bFlag_NoUpLoadDownload Then
                    Me.m_coSubelements.Add(New MC2_Element(aktBMDAttributElem.m_iSlot, aktBMDAttributElem.m_iIndex, ""))
                End If
            End If
        Next
    End Sub

    Public Sub FilterDownloadParams(valBMDFile As BMD_File)
        Dim c_co_Elems As New List(Of BMD_Element)
        valBMDFile.m_coRootElement.GetSubElementsList(c_co_Elems, "BMD_ATTRIBSElement")

        For Each aktBMDElem In c_co_Elems
            Dim aktBMDAttributElem As BMD_ATTRIBSElement = aktBMDElem
            For Each aktMC2Elem In m_coSubelements
                ' Only the first entry with the attribute's slot and index is examined.
                If aktBMDAttributElem.m_iSlot = aktMC2Elem.m_iSlot And aktBMDAttributElem.m_iIndex = aktMC2Elem.m_iIndex Then
                    ' Slot 1, index 109 stays unfiltered when MANUFACTURINGENABLED is nonzero or
                    ' CheckForFlagfile reports teststation.dat.
                    If aktBMDAttributElem.m_iSlot = 1 And aktBMDAttributElem.m_iIndex = 109 Then
                        If CInt(PropertyLib.GetParameter("MANUFACTURINGENABLED")) <> 0 Or (GeneralFunctions.CheckForFlagfile("teststation.dat")) Then
                            Exit For
                        End If
                    End If
                    ' The entry is removed when it is flagged NoDownload or NoUpLoadDownload, or
                    ' when no access level grants ReadWrite.
                    If aktBMDAttributElem.m_bFlag_NoDownload Or
                    aktBMDAttributElem.m_bFlag_NoUpLoadDownload Or
                    (Not ((aktBMDAttributElem.m_eAcess_Nobody = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or
                    (aktBMDAttributElem.m_eAcess_User = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or
                    (aktBMDAttributElem.m_eAcess_Maintenance = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or
                    (aktBMDAttributElem.m_eAcess_Specialist = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or
                    (aktBMDAttributElem.m_eAcess_Manufacturer = BMD_ATTRIBSElement.Acessmode.ReadWrite))) Then

                        Me.m_coSubelements.Remove(aktMC2Elem)
                    End If
                    ' Leaving right after Remove means the enumerator of the changed list is never
                    ' advanced again, which would otherwise throw.
                    Exit For

                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Matches each entry to the first entry in valMC2File with the same slot and index. Different
    ''' texts still count as equal when both parse as numbers less than 0.001 apart, e.g. "1.0" and
    ''' "1.0004". Entries that exist only in valMC2File are not marked.
    ''' </summary>
    Public Sub CompareWith(valMC2File As MC2_File)
        For Each locMC2ElemA In m_coSubelements
            For Each locMC2ElemB In valMC2File.m_coSubelements
                ' Check slot and index
                If locMC2ElemA.m_iSlot = locMC2ElemB.m_iSlot And locMC2ElemA.m_iIndex = locMC2ElemB.m_iIndex Then
                    If locMC2ElemA.Value = locMC2ElemB.Value Then
                        ' Parameter identisch
                        locMC2ElemA.m_bCompare = TriState.True
                    Else
                        ' Parameter verschieden
                        locMC2ElemA.m_bCompare = TriState.False
                        ' Test, ob Responses float sind
                        Dim dummyFloat As Single
                        If Single.TryParse(locMC2ElemA.Value, dummyFloat) And Single.TryParse(locMC2ElemB.Value, dummyFloat) Then
                            Try
                                Dim aktResponseA As Single = TextFunctions.TextToSingle(locMC2ElemA.Value)
                                Dim aktResponseB As Single = TextFunctions.TextToSingle(locMC2ElemB.Value)
                                Dim fDiff As Single = aktResponseB - aktResponseA
                                If fDiff < 0 Then fDiff *= -1
                                If (fDiff < 0.001) Then
                                    ' Parameter im Epsilon-Rahmen gleich
                                    locMC2ElemA.m_bCompare = TriState.True
                                End If
                            Catch exCp As Exception

                            End Try
                        End If
                    End If
                    Exit For
                End If
            Next

            ' For an unmatched entry, an empty value counts as equal. A flag set by an earlier
            ' call is kept here.
            If locMC2ElemA.m_bCompare = TriState.UseDefault Then
                ' Parameter keinem Record zuordnenbar
                If locMC2ElemA.Value = "" Then
                    locMC2ElemA.m_bCompare = TriState.True
                Else
                    locMC2ElemA.m_bCompare = TriState.False
                End If
            End If
        Next
    End Sub


End Class
