''' <summary>
''' Holds one slot/index/value entry, built directly or parsed from a line such as S1I109SI0="abc",
''' which gives slot 1, index 109 and value abc. The line constructor sets refResult False when
''' there is no "=", the key is empty or the value exceeds 32 characters. A non-numeric slot or
''' index makes CShort throw. Only the Value setter marks the entry changed.
''' </summary>
Public Class MC2_Element
    Public m_iSlot As Short
    Public m_iIndex As Short
    Private m_sValue As String
    Public m_bChanged As Boolean
    Public m_bCompare As TriState = TriState.UseDefault

    Public Property Value As String
        Get
            Return m_sValue
        End Get
        Set(value As String)
            m_sValue = value
            m_bChanged = True
        End Set
    End Property

    Public Sub New(valLine As String, ByRef refResult As Boolean)
        refResult = False
        If valLine.Contains("=") Then
            Dim sItem As String
            Dim sKey As String = NextItem(valLine, "=")
            m_sValue = DelChr34(valLine)
            If Not (sKey.Length = 0 Or m_sValue.Length > 32) Then
                Dim sRest As String = sKey
                NextItem(sRest, "S")
                sItem = NextItem(sRest, "I")
                m_iSlot = CShort(sItem)
                sItem = NextItem(sRest, "S")
                m_iIndex = CShort(sItem)
                m_bChanged = False
                refResult = True
            End If
        End If
    End Sub

    Public Sub New(valSlot As Short, valIndex As Short, valValue As String)
        m_iSlot = valSlot
        m_iIndex = valIndex
        m_sValue = valValue
    End Sub

End Class
