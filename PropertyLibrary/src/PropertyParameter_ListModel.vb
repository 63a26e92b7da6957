' Holds a parameter whose value is chosen from a fixed list of label and value pairs. The pairs
' are read from the ListItem children of a ListItems element, kept in file order, and written back
' the same way after the base fields. In the editing grid, the row is drawn by the base and then
' column 13 is highlighted.
Imports System.Xml

Public Class PropertyParameter_ListModel

    Inherits PropertyParameter

    Private m_coListItems As List(Of PropertyListItem) = New List(Of PropertyListItem)
    ' List items
    Public Property ListItems As List(Of PropertyListItem)
        Get
            Return m_coListItems
        End Get
        Set(ByVal value As List(Of PropertyListItem))
            ' Replaces the list reference itself, so the caller's list becomes this parameter's
            ' list.
            m_coListItems = value
        End Set
    End Property
    ' Class for single list item
    Public Class PropertyListItem
        ' Value
        Private m_sValue As String = ""
        ''' <summary>
        ''' Value is the stored value and Label is the text shown for it; both default to "".
        ''' </summary>
        Public Property Value As String
            Get
                Return m_sValue
            End Get
            Set(ByVal value As String)
                m_sValue = value
            End Set
        End Property
        ' Label
        Private m_sLabel As String = ""
        Public Property Label As String
            Get
                Return m_sLabel
            End Get
            Set(ByVal value As String)
                m_sLabel = value
            End Set
        End Property
    End Class
    ' Constructor
    Public Sub New(ByVal valParameterNode As XmlNode, ByVal valPropertyFile As PropertyFile, ByVal valPropertyFolder As PropertyFolder)
        MyBase.New(valParameterNode, valPropertyFile, valPropertyFolder)
        ' Check if the parameter is a list
        Dim oListItemsNode As XmlNode = PropertyFile.GetLowerNode("ListItems", valParameterNode)
        ' When there is no ListItems element, the list stays empty; children with other names are
        ' skipped.
        If (Not oListItemsNode Is Nothing) Then
            ' Get list items in the file
            For Each oItemNode As XmlNode In oListItemsNode.ChildNodes()
                If (oItemNode.Name = "ListItem") Then
                    Dim oListItem As New PropertyListItem
                    oListItem.Label = PropertyFile.GetAttributeValue("Label", oItemNode, True)
                    oListItem.Value = PropertyFile.GetAttributeValue("Value", oItemNode, True)
                    m_coListItems.Add(oListItem)
                End If
            Next
        End If
    End Sub
    ' Copy constructor
    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)
        ' A source that is not a list model leaves the list empty.
        If (TypeOf valPropertyParameter Is PropertyParameter_ListModel) Then
            With CType(valPropertyParameter, PropertyParameter_ListModel)
                ' This assigns the same List object, so both parameters share their items; adding
                ' or removing items through one is seen by the other.
                m_coListItems = .m_coListItems
            End With
        End If
    End Sub
    ' Save to file
    Public Overrides Sub SaveToFile(ByVal valParameterNode As XmlNode, ByVal valXMLParser As XmlDocument)
        MyBase.SaveToFile(valParameterNode, valXMLParser)
        ' A ListItems element is written even when the list is empty, so reloading gives an empty
        ' list rather than an error.
        Dim oListItemsNode As XmlNode = valParameterNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "ListItems", ""))
        If (Not oListItemsNode Is Nothing) Then
            For Each oListItem As PropertyListItem In m_coListItems
                Dim oElemNode As XmlNode = oListItemsNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "ListItem", ""))
                If (Not oElemNode Is Nothing) Then
                    ' Attributes are looked up by name when read, so writing Value before Label
                    ' does not affect reloading.
                    AddAttribute(oElemNode, "Value", oListItem.Value, valXMLParser)
                    AddAttribute(oElemNode, "Label", oListItem.Label, valXMLParser)
                End If
            Next
        End If
    End Sub
    ' Draw to grid view
    Public Overrides Sub DrawToGridView(ByVal valRowIndex As Integer, ByVal valGridView As DataGridView)
        ' The base fills the row first, and then only column 13's background is changed to yellow.
        MyBase.DrawToGridView(valRowIndex, valGridView)
        ' Highlight the cell
        valGridView.Rows(valRowIndex).Cells(13).Style.BackColor = Color.Yellow
    End Sub
End Class
