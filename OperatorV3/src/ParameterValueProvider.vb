Imports IxteNix.Data

''' <summary>
''' Holds the drive parameters fetched for one actuator (names already converted to the
''' S&lt;slot&gt;I&lt;index&gt;SI&lt;subindex&gt; form) and hands out those that can go into an .mc2 file.
''' </summary>
Public Class ParameterValueProvider

    Public Enum E_PARAMETERRESULT
        OK
        NOTFOUND
        EMPTY
    End Enum

    ' Names compare case-sensitively; a later entry with the same name replaces an earlier one.
    Private m_coParameters As New Dictionary(Of String, String)

    Public Sub New(valParameters() As NVP)
        For Each oNVP As NVP In valParameters
            m_coParameters(oNVP.Name) = oNVP.Value
        Next
    End Sub

    ''' <summary>
    ''' OK and the value in refValue when the parameter exists with a value; EMPTY when it exists
    ''' without one; NOTFOUND otherwise.
    ''' </summary>
    Public Function GetValue(valName As String, Optional ByRef refValue As String = "") As E_PARAMETERRESULT
        refValue = ""
        If Not m_coParameters.ContainsKey(valName) Then
            Return E_PARAMETERRESULT.NOTFOUND
        End If
        If String.IsNullOrEmpty(m_coParameters(valName)) Then
            Return E_PARAMETERRESULT.EMPTY
        End If
        refValue = m_coParameters(valName)
        Return E_PARAMETERRESULT.OK
    End Function

    ''' <summary>
    ''' Every parameter with a value whose name holds slot and index (MC2_Element reads only
    ''' those); other names, e.g. ones NVPNameConverter left unconverted, are left out.
    ''' </summary>
    Public Function GetParameterList() As NVP()
        Dim coList As New List(Of NVP)
        Dim sValue As String = ""
        For Each sName As String In m_coParameters.Keys
            If System.Text.RegularExpressions.Regex.IsMatch(sName, "^S\d+I\d+SI\d+$") AndAlso GetValue(sName, sValue) = E_PARAMETERRESULT.OK Then
                coList.Add(New NVP(sName, sValue))
            End If
        Next
        Return coList.ToArray()
    End Function

End Class
