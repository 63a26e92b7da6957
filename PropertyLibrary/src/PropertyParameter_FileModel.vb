' Adds a file-dialog filter string to a parameter. The filter is read from the Value attribute of
' a Filter child element and written back as a new Filter element after the base fields. In the
' editing grid it uses column 14, which is filled after the base row is drawn and read back after
' the base update.
Imports System.Xml

Public Class PropertyParameter_FileModel

    Inherits PropertyParameter

    Private m_sFilter As String = ""
    Public Property Filter As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal value As String)
            m_sFilter = value
        End Set
    End Property

    Public Sub New(ByVal valParameterNode As XmlNode, ByVal valPropertyFile As PropertyFile, ByVal valPropertyFolder As PropertyFolder)
        MyBase.New(valParameterNode, valPropertyFile, valPropertyFolder)
        ' When there is no Filter element, the filter stays "".
        Dim oFilterNode As XmlNode = PropertyFile.GetLowerNode("Filter", valParameterNode)
        If (Not oFilterNode Is Nothing) Then
            m_sFilter = PropertyFile.GetAttributeValue("Value", oFilterNode, False)
        End If
    End Sub

    ''' <summary>
    ''' Only the base fields are taken from the source; the filter starts as "".
    ''' </summary>
    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)
    End Sub

    Public Overrides Sub SaveToFile(ByVal valParameterNode As XmlNode, ByVal valXMLParser As XmlDocument)
        MyBase.SaveToFile(valParameterNode, valXMLParser)

        ' A Filter element is appended even when the filter is empty, so a saved file always
        ' carries one, with Value="" in that case.
        Dim oFilterNode As XmlNode = valParameterNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "Filter", ""))
        If (Not oFilterNode Is Nothing) Then
            AddAttribute(oFilterNode, "Value", m_sFilter, valXMLParser)
        End If
    End Sub
    ' Draw to grid view
    Public Overrides Sub DrawToGridView(ByVal valRowIndex As Integer, ByVal valGridView As System.Windows.Forms.DataGridView)
        MyBase.DrawToGridView(valRowIndex, valGridView)
        valGridView.Rows(valRowIndex).Cells(14).Value = m_sFilter
    End Sub
    ' Update from grid view
    Public Overrides Sub UpdateFromGridView(ByVal valGridView As System.Windows.Forms.DataGridView, ByVal valRowIndex As Integer)
        MyBase.UpdateFromGridView(valGridView, valRowIndex)
        ' Column 14 is read back after the base update, matching the column that DrawToGridView
        ' fills.
        m_sFilter = CStr(valGridView.Rows(valRowIndex).Cells(14).Value)
    End Sub
End Class
