' Models one folder of a property tree: its ID and label, child folders and parameters, a tree
' node with any registered copies, and an error list. SaveToFile writes the folder into XML and
' recurses into subfolders. DrawToGridView builds the parameter table that PropertyParameter fills
' and reads back by column index. Validate clears the error list before its parameters append to
' it, then recurses into subfolders. Setting ID or Label pushes the new values through Update to
' the node and to every registered copy.
Imports System.Windows.Forms
Imports System.Xml
Imports Microsoft.Win32

Public Class PropertyFolder
    ''' <summary>
    ''' Primary tree node, created in the constructor with this folder as owner and an icon pair
    ''' chosen by the ID.
    ''' </summary>
    Private m_coNode As ExTreeNode
    ''' <summary>
    ''' Copies of the node shown elsewhere in a tree; Update and Refresh keep their name, text and
    ''' icons equal to the primary node.
    ''' </summary>
    Private m_coNodes As List(Of ExTreeNode)
    Private m_sID As String
    Private m_sLabel As String
    Private m_coParameterList As List(Of PropertyParameter) 'has children properties
    Private m_coFolderList As List(Of PropertyFolder) 'is child of lower folders
    ''' <summary>
    ''' Filled by PropertyParameter.Validate of this folder's own parameters; subfolders keep their
    ''' own lists.
    ''' </summary>
    Private m_coErrorList As List(Of String)

    Public Property Node() As ExTreeNode
        Get
            Return m_coNode
        End Get
        Set(ByVal value As ExTreeNode)
            m_coNode = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return m_sID
        End Get
        Set(ByVal value As String)
            m_sID = value
            ' Renames the node and all registered copies; the constructor assigns the fields
            ' directly, so no Update runs there.
            Call Update()
        End Set
    End Property

    Public Property Label() As String
        Get
            Return m_sLabel
        End Get
        Set(ByVal value As String)
            m_sLabel = value
            Call Update()
        End Set
    End Property

    Public Property Parameters() As List(Of PropertyParameter)
        Get
            Return m_coParameterList
        End Get
        Set(ByVal value As List(Of PropertyParameter))
            m_coParameterList = value
        End Set
    End Property

    Public Property Folders() As List(Of PropertyFolder)
        Get
            Return m_coFolderList
        End Get
        Set(ByVal value As List(Of PropertyFolder))
            m_coFolderList = value
        End Set
    End Property

    Public Property Errors() As List(Of String)
        Get
            Return m_coErrorList
        End Get
        Set(ByVal value As List(Of String))
            m_coErrorList = value
        End Set
    End Property


    'MainConstructor
    Public Sub New(ByVal valID As String, ByVal valLabel As String)
        ' Both arguments must be non-empty; Nothing compares equal to "" in Visual Basic, so a
        ' Nothing argument also throws.
        If valID <> "" And valLabel <> "" Then
            m_sID = valID
            m_sLabel = valLabel
            'Set Property Folder
            If valID = "HIDDEN" Then
                ' Only the exact ID "HIDDEN" gets the hidden icon keys; Refresh uses the same rule
                ' and keys.
                m_coNode = New ExTreeNode(valID, valLabel, Me, "Hidden", "SelHidden")
            Else
                m_coNode = New ExTreeNode(valID, valLabel, Me, "Folder", "SelFolder")
            End If
            m_coFolderList = New List(Of PropertyFolder)
            m_coParameterList = New List(Of PropertyParameter)
            m_coNodes = New List(Of ExTreeNode)
            m_coErrorList = New List(Of String)
        Else
            Throw New Exception("Empty Folder Parameter!")
        End If
    End Sub

    Public Sub SaveToFile(ByVal valRootNode As XmlNode, ByVal valXMLParser As XmlDocument)
        ' Does nothing when either argument is Nothing. Output shape: a Folder element with ID and
        ' Label attributes and a Children element holding each subfolder's Folder element and then
        ' one Parameter element per parameter, so subfolders always come before parameters.
        If valXMLParser IsNot Nothing And valRootNode IsNot Nothing Then
            Dim coFolderNode = valRootNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "Folder", ""))
            Dim coAttributeID As XmlAttribute = valXMLParser.CreateAttribute("ID")
            coAttributeID.Value = ID
            Dim coAttributeLabel As XmlAttribute = valXMLParser.CreateAttribute("Label")
            coAttributeLabel.Value = Label
            coFolderNode.Attributes.Append(coAttributeID)
            coFolderNode.Attributes.Append(coAttributeLabel)
            Dim coChildrenNode As XmlNode = coFolderNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "Children", ""))
            For Each coFolder In m_coFolderList 'rekursiver aufruf mit Children-Node als root node
                coFolder.SaveToFile(coChildrenNode, valXMLParser)
            Next
            For Each coParameter In m_coParameterList
                Dim coParameterNode As XmlNode = coChildrenNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "Parameter", ""))
                coParameter.SaveToFile(coParameterNode, valXMLParser)
                ' PropertyParameter.SaveToFile does not write Description; it goes into a child
                ' element as its Label attribute, only when non-empty, which is where the
                ' parameter constructor reads it back from.
                If coParameter.Description <> "" Then
                    Dim coDescriptionNode As XmlNode = coParameterNode.AppendChild(valXMLParser.CreateNode(XmlNodeType.Element, "", "Description", ""))
                    PropertyParameter.AddAttribute(coDescriptionNode, "Label", coParameter.Description, valXMLParser)
                End If
            Next
        End If
    End Sub

    Public Sub Validate()
        ' Clears only this folder's list; each subfolder clears its own when reached below, so
        ' after the call a caller has to walk the tree to collect all messages.
        m_coErrorList.Clear()
        If m_coParameterList IsNot Nothing Then
            For Each coParameter In m_coParameterList
                coParameter.Validate()
            Next
        End If
        If m_coFolderList IsNot Nothing Then
            For Each coFolder In m_coFolderList
                coFolder.Validate()
            Next
        End If
    End Sub

    Public Function AddParameter(ByVal valPropertyParameter As PropertyParameter) As PropertyParameter
        ' A Nothing argument is ignored and Nothing returned; otherwise the same instance comes
        ' back. The parameter's Folder reference is not changed here, although its Validate and
        ' EditType setter use it.
        If valPropertyParameter IsNot Nothing Then
            m_coParameterList.Add(valPropertyParameter)
            Return valPropertyParameter
        End If
        Return Nothing
    End Function

    Public Sub InsertParameter(ByVal valIndex As Integer, ByVal valPropertyParameter As PropertyParameter)
        ' List.Insert throws ArgumentOutOfRangeException unless 0 <= valIndex <= Count, and unlike
        ' AddParameter a Nothing item is stored as is.
        m_coParameterList.Insert(valIndex, valPropertyParameter)
    End Sub

    Public Sub DeleteParameter(ByVal valPropertyParameter As PropertyParameter)
        ' Removes the first matching entry; a parameter not in the list leaves it unchanged.
        m_coParameterList.Remove(valPropertyParameter)
    End Sub

    Public Sub ClearParameter()
        m_coParameterList.Clear()
    End Sub

    Public Sub AddFolder(ByVal valPropertyFolder As PropertyFolder)
        m_coFolderList.Add(valPropertyFolder)
    End Sub

    Public Sub InsertFolder(ByVal valIndex As Integer, ByVal valPropertyFolder As PropertyFolder)
        m_coFolderList.Insert(valIndex, valPropertyFolder)
    End Sub

    Public Sub DeleteFolder(ByVal valPropertyFolder As PropertyFolder)
        m_coFolderList.Remove(valPropertyFolder)
    End Sub

    Public Sub ClearFolder()
        m_coFolderList.Clear()
    End Sub

    Public Sub DrawToGridView(ByVal valGridView As DataGridView)
        ' Appends 15 columns without clearing existing ones, so the grid has to start empty for
        ' the indices to line up. This order fixes the cell indices used by PropertyParameter: 0
        ' ID, 3 EditType, 8 REGHKEYROOT, 11 Source, 12 Description, 13 ListItems, 14 Filter.
        If valGridView IsNot Nothing Then
            valGridView.Columns.Add("ID", "ID")
            valGridView.Columns.Add("Label", "Label")
            Dim datatypecolumn As New DataGridViewComboBoxColumn
            datatypecolumn.HeaderText = "DataType"
            datatypecolumn.Items.Add("Integer")
            datatypecolumn.Items.Add("String")
            valGridView.Columns.Add(datatypecolumn)
            Dim bearbeitungstypcolumn As New DataGridViewComboBoxColumn
            bearbeitungstypcolumn.HeaderText = "EditType"
            bearbeitungstypcolumn.Items.Add("ListEdit")
            bearbeitungstypcolumn.Items.Add("RadioList")
            bearbeitungstypcolumn.Items.Add("ComPortEdit")
            bearbeitungstypcolumn.Items.Add("NumericEdit")
            bearbeitungstypcolumn.Items.Add("StringEdit")
            bearbeitungstypcolumn.Items.Add("PathEdit")
            bearbeitungstypcolumn.Items.Add("FileEdit")
            bearbeitungstypcolumn.Items.Add("FileListEdit")
            valGridView.Columns.Add(bearbeitungstypcolumn)
            valGridView.Columns.Add("DefaultValue", "DefaultValue")
            valGridView.Columns.Add("MAXLEN", "MAXLEN")
            valGridView.Columns.Add("MAXVAL", "MAXVAL")
            valGridView.Columns.Add("MINVAL", "MINVAL")
            Dim rootcolumn As New DataGridViewComboBoxColumn
            rootcolumn.HeaderText = "REGHKEYROOT"
            ' RegistryKey.ToString gives the root key name, for example "HKEY_CURRENT_USER", the
            ' form Registry.GetValue in PropertyParameter.Validate takes as its key name.
            rootcolumn.Items.Add(Registry.ClassesRoot.ToString)
            rootcolumn.Items.Add(Registry.CurrentUser.ToString)
            rootcolumn.Items.Add(Registry.LocalMachine.ToString)
            rootcolumn.Items.Add(Registry.Users.ToString)
            rootcolumn.Items.Add(Registry.CurrentConfig.ToString)
            valGridView.Columns.Add(rootcolumn)
            valGridView.Columns.Add("REGSUBKEY", "REGSUBKEY")
            valGridView.Columns.Add("REGVALUE", "REGVALUE")
            valGridView.Columns.Add("Source", "Source")
            Dim readonlyColumn As New DataGridViewTextBoxColumn
            readonlyColumn.HeaderText = "Description"
            readonlyColumn.ReadOnly = True
            ' Index 12 is read-only at column level, so Description is shown but not editable in
            ' the grid.
            valGridView.Columns.Add(readonlyColumn)
            valGridView.Columns.Add("ListItems", "ListItems")
            valGridView.Columns.Add("Filter", "Filter")
            ' D' Property kommen rein
            For Each coParameter In Me.Parameters
                ' Rows.Add returns the index of the new row, so row order follows the Parameters
                ' list.
                Dim coRowIndex As Integer = valGridView.Rows.Add
                coParameter.DrawToGridView(coRowIndex, valGridView)
            Next
            ' Sorting is turned off so rows stay in the order they were added and keep matching
            ' the parameters by index.
            For Each coColumn As DataGridViewColumn In valGridView.Columns
                coColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End If
    End Sub

    Public Sub RegisterClonedNode(ByVal valRefNode As ExTreeNode)
        m_coNodes.Add(valRefNode)
    End Sub

    Public Sub ClearClonedNodes()
        ' Detaches each copy from its tree; the list keeps its entries, so Update and Refresh
        ' still reach them.
        For Each coClone As TreeNode In m_coNodes
            coClone.Remove()
        Next

    End Sub

    Public Sub Refresh()
        ' Chooses the icons from the ID and copies them to every registered copy.
        If m_sID = "HIDDEN" Then
            ' The ID setter calls Update, not Refresh, so after an ID changes to or from "HIDDEN"
            ' the icons change only when Refresh is invoked.
            m_coNode.ImageKey = "Hidden"
            m_coNode.SelectedImageKey = "SelHidden"
        Else
            m_coNode.ImageKey = "Folder"
            m_coNode.SelectedImageKey = "SelFolder"
        End If
        For Each coNode As ExTreeNode In m_coNodes
            coNode.ImageKey = m_coNode.ImageKey
            coNode.SelectedImageKey = m_coNode.SelectedImageKey
        Next

    End Sub

    Private Sub Update()
        ' Does nothing while there is no primary node; Tag carries the label as well as Text.
        If m_coNode IsNot Nothing Then
            m_coNode.Name = ID
            m_coNode.Text = Label
            m_coNode.Tag = Label
            For Each coCloneNode As ExTreeNode In m_coNodes
                coCloneNode.Name = ID
                coCloneNode.Text = Label
                coCloneNode.Tag = Label
            Next

        End If
    End Sub


End Class
