Imports IxteNix.Business
Imports IxteNix.Data
Imports OperatorV3

Public Class ParameterValueProviderTests

    <Fact>
    Public Sub GetValueTellsFoundEmptyAndMissing()
        ' The second pair has an empty value, so the provider can tell an empty parameter apart
        ' from one that is absent.
        Dim oProvider As New ParameterValueProvider({New NVP("S1I64SI0", "1"), New NVP("S1I16SI0", "")})
        Dim sValue As String = ""

        Assert.Equal(ParameterValueProvider.E_PARAMETERRESULT.OK, oProvider.GetValue("S1I64SI0", sValue))
        Assert.Equal("1", sValue)
        Assert.Equal(ParameterValueProvider.E_PARAMETERRESULT.EMPTY, oProvider.GetValue("S1I16SI0"))
        ' S1I99SI0 is in neither pair, so the result is NOTFOUND rather than EMPTY.
        Assert.Equal(ParameterValueProvider.E_PARAMETERRESULT.NOTFOUND, oProvider.GetValue("S1I99SI0"))
    End Sub

    ''' <summary>
    ''' The names come from the SAM data through NVPNameConverter; only parameters with slot,
    ''' index and a value go into the .mc2 file, which MC2_File then reads back.
    ''' </summary>
    <Fact>
    Public Sub ParameterFileGetsOnlySlotIndexParametersWithValues()
        Dim aParameters() As NVP = {New NVP("d14000", "7"), New NVP("d11000", ""), New NVP("$$CTN", "X1")}
        ' The conversion works on the array itself, since the same array is handed on to the
        ' provider.
        NVPNameConverter.ConvertToSISI(aParameters)
        Dim aList() As NVP = New ParameterValueProvider(aParameters).GetParameterList()

        ' Only d14000 survives: d11000 has no value and $$CTN gets no slot and index.
        Assert.Equal({"S1I64SI0=7"}, aList.Select(Function(o) o.Name & "=" & o.Value).ToArray())

        Dim sFile As String = Path.GetTempFileName()
        ' Finally deletes the temporary file even when an assertion fails.
        Try
            Dim oIM2 As New IM2File()
            oIM2.SaveToFile(sFile, "{00000000-0000-0000-0000-000000000010}", aList)
            Dim oMC2 As New MC2_File()
            Assert.True(oMC2.LoadFromFile(sFile))
            Assert.Equal(1, oMC2.m_coSubelements.Count)
            ' S1I64SI0 means slot 1, index 64, so the one subelement read back holds index 64 as a
            ' Short.
            Assert.Equal(64S, oMC2.m_coSubelements(0).m_iIndex)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class
