' Represents one parameter of a folder as string attributes read from and written to a Parameter
' XML element, together with a tree node, registered copies of it and an optional view. Values
' travel between the object and one DataGridView row by fixed cell index, matching the column
' order built by PropertyFolder.DrawToGridView. Validate appends its messages to the owning
' folder's Errors and relies on the folder having cleared that list. Changing EditType on a
' parameter already listed in its folder swaps it for a new object from ParameterFactory, which
' also gets a new view.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Xml

Public Class PropertyParameter
    'reference
    Protected m_coPropertyFile As PropertyFile
    Protected m_coPropertyFolder As PropertyFolder
    Private m_coNode As ExTreeNode
    ''' <summary>
    ''' Copies of the node registered through RegisterNode; Update keeps their name and text equal
    ''' to the primary node.
    ''' </summary>
    Private m_coNodes As List(Of ExTreeNode)
    ''' <summary>
    ''' Disposed when EditType replaces this parameter; the replacement gets a newly created view.
    ''' </summary>
    Private m_coView As PropertyParameter_View
    'XML-Attributes
    Private m_sID As String = ""
    Private m_sLabel As String = ""
    Private m_sDataType As String = ""
    Private m_sEditType As String = ""
    Private m_sDefaultValue As String = ""
    Private m_sMaxLen As String = ""
    ''' <summary>
    ''' Starts as Nothing, unlike most fields here; Visual Basic string comparison treats Nothing as
    ''' "", so SaveToFile still skips MAXVAL while it is unset.
    ''' </summary>
    Private m_sMaxVal As String
    Private m_sMinVal As String = ""
    Private m_sREGHKEYROOT As String = ""
    Private m_sREGSUBKEY As String = ""
    Private m_sREGVALUE As String = ""
    Private m_sDescription As String = ""
    Private m_sSource As String
    'Properties
    Public Property File() As PropertyFile
        Get
            Return m_coPropertyFile
        End Get
        Set(ByVal value As PropertyFile)
            m_coPropertyFile = value
        End Set
    End Property

    Public Property Folder() As PropertyFolder
        Get
            Return m_coPropertyFolder
        End Get
        Set(ByVal value As PropertyFolder)
            m_coPropertyFolder = value
        End Set
    End Property

    Public Property Node() As ExTreeNode
        Get
            Return m_coNode
        End Get
        Set(ByVal value As ExTreeNode)
            m_coNode = value
        End Set
    End Property

    Public Property [View]() As PropertyParameter_View
        Get
            Return m_coView
        End Get
        Set(ByVal value As PropertyParameter_View)
            m_coView = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return m_sID
        End Get
        Set(ByVal value As String)
            m_sID = value
            ' Renames the node and its copies once Node exists; before that, as in both
            ' constructors, it only stores the value.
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

    Public Property DataType() As String
        Get
            Return m_sDataType
        End Get
        Set(ByVal value As String)
            m_sDataType = value
        End Set
    End Property

    Public Property EditType() As String
        Get
            Return m_sEditType
        End Get
        Set(ByVal value As String)
            ' An empty value or the current value is ignored, so EditType cannot be cleared
            ' through this setter.
            If value <> "" And value <> m_sEditType Then
                m_sEditType = value
                If Me.m_coPropertyFolder IsNot Nothing Then
                    ' The swap needs a folder that already lists this instance; IndexOf returns -1
                    ' otherwise and the value is just stored.
                    Dim currentIndex As Integer = Me.m_coPropertyFolder.Parameters.IndexOf(Me)
                    If currentIndex > -1 Then
                        'Destroy View
                        If Me.m_coView IsNot Nothing Then
                            Me.m_coView.Dispose()
                        End If
                        ' ReCreateParameter receives Me after it has left the list, and its result
                        ' takes the old index. From then on the folder no longer holds Me, so a
                        ' caller still holding Me works on an object outside the list.
                        Me.m_coPropertyFolder.Parameters.Remove(Me)
                        Dim coNewParameter = ParameterFactory.ReCreateParameter(Me)
                        Me.m_coPropertyFolder.Parameters.Insert(currentIndex, coNewParameter)
                        'Create View & Node
                        coNewParameter.View = ParameterFactory.CreateParameterView(coNewParameter)
                    End If
                End If
            End If
        End Set
    End Property

    Public Property DefaultValue() As String
        Get
            Return m_sDefaultValue
        End Get
        Set(ByVal value As String)
            m_sDefaultValue = value
        End Set
    End Property

    Public Property MaxLen() As String
        Get
            Return m_sMaxLen
        End Get
        Set(ByVal value As String)
            m_sMaxLen = value
        End Set
    End Property

    Public Property MaxVal() As String
        Get
            Return m_sMaxVal
        End Get
        Set(ByVal value As String)
            m_sMaxVal = value
        End Set
    End Property

    Public Property MinVal() As String
        Get
            Return m_sMinVal
        End Get
        Set(ByVal value As String)
            m_sMinVal = value
        End Set
    End Property

    Public Property REGHKEYROOT() As String
        Get
            Return m_sREGHKEYROOT
        End Get
        Set(ByVal value As String)
            m_sREGHKEYROOT = value
        End Set
    End Property

    Public Property REGSUBKEY() As String
        Get
            Return m_sREGSUBKEY
        End Get
        Set(ByVal value As String)
            m_sREGSUBKEY = value
        End Set
    End Property

    Public Property REGVALUE() As String
        Get
            Return m_sREGVALUE
        End Get
        Set(ByVal value As String)
            m_sREGVALUE = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_sDescription
        End Get
        Set(ByVal value As String)
            m_sDescription = value
        End Set
    End Property

    Public Property Source() As String
        Get
            Return m_sSource
        End Get
        Set(ByVal value As String)
            m_sSource = value
        End Set
    End Property

    'MainConstructor
    Public Sub New(ByVal valParameterNode As XmlNode, ByVal valPropertyFile As PropertyFile, ByVal valPropertyFolder As PropertyFolder)
        ' File and folder are required; Nothing for either throws before any attribute is read.
        If valPropertyFile IsNot Nothing And valPropertyFolder IsNot Nothing Then
            File = valPropertyFile
            Folder = valPropertyFolder
        Else
            Throw New Exception("File and Folder required for parameter!")
        End If
        If valParameterNode IsNot Nothing Then
            ID = PropertyFile.GetAttributeValue("ID", valParameterNode, True)
            Label = PropertyFile.GetAttributeValue("Label", valParameterNode, True)
            DataType = PropertyFile.GetAttributeValue("DataType", valParameterNode, True)
            ' Me is not yet in Folder.Parameters here, so this only stores the value instead of
            ' replacing the parameter.
            EditType = PropertyFile.GetAttributeValue("EditType", valParameterNode, True)
            DefaultValue = PropertyFile.GetAttributeValue("DefaultValue", valParameterNode, True)
            MaxLen = PropertyFile.GetAttributeValue("MAXLEN", valParameterNode, False)
            MaxVal = PropertyFile.GetAttributeValue("MAXVAL", valParameterNode, False)
            MinVal = PropertyFile.GetAttributeValue("MINVAL", valParameterNode, False)
            REGHKEYROOT = PropertyFile.GetAttributeValue("REGHKEYROOT", valParameterNode, True)
            REGSUBKEY = PropertyFile.GetAttributeValue("REGSUBKEY", valParameterNode, True)
            REGVALUE = PropertyFile.GetAttributeValue("REGVALUE", valParameterNode, True)
            Source = PropertyFile.GetAttributeValue("Source", valParameterNode, False)

            ' Description comes from the Label attribute of a child Description element, the
            ' layout PropertyFolder.SaveToFile writes; without that child it stays empty.
            Dim coDescriptionNode As XmlNode = PropertyFile.GetLowerNode("Description", valParameterNode)
            If coDescriptionNode IsNot Nothing Then
                Description = PropertyFile.GetAttributeValue("Label", coDescriptionNode, True)
            End If

        End If
        ' Braces are stripped only for the initial node text, for example Label "{Baud}" gives
        ' "Baud"; a later Label change goes through Update and shows the raw label.
        Node = New ExTreeNode(ID, Label.Replace("{", "").Replace("}", ""), Me, "Parameter", "Parameter")
        m_coNodes = New List(Of ExTreeNode)
    End Sub

    'Copyconstructor
    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        ' Copies every attribute plus the file and folder references, but not View or registered
        ' copies; the copy gets its own new node.
        If valPropertyParameter IsNot Nothing Then
            ID = valPropertyParameter.ID
            Label = valPropertyParameter.Label
            DataType = valPropertyParameter.DataType
            ' Folder is still Nothing at this point, so EditType is only stored; Folder and File
            ' are copied afterwards.
            EditType = valPropertyParameter.EditType
            DefaultValue = valPropertyParameter.DefaultValue
            MaxLen = valPropertyParameter.MaxLen
            MaxVal = valPropertyParameter.MaxVal
            MinVal = valPropertyParameter.MinVal
            REGHKEYROOT = valPropertyParameter.REGHKEYROOT
            REGSUBKEY = valPropertyParameter.REGSUBKEY
            REGVALUE = valPropertyParameter.REGVALUE
            Description = valPropertyParameter.Description
            Node = New ExTreeNode(ID, Label.Replace("{", "").Replace("}", ""), Me, "Parameter", "Parameter")
            m_coNodes = New List(Of ExTreeNode)
            Folder = valPropertyParameter.Folder
            File = valPropertyParameter.File
            Source = valPropertyParameter.Source
        End If
    End Sub

    'Methods
    Public Overridable Sub SaveToFile(ByVal valParameterNode As XmlNode, ByVal valXMLParser As XmlDocument)
        ' Writes attributes only; the caller creates the Parameter element and PropertyFolder adds
        ' the Description child. ID, Label, DataType, EditType, DefaultValue, the three REG
        ' attributes and Source are written even when empty.
        If valParameterNode Is Nothing Then
            Throw New Exception("Empty XML-Node!")
        End If
        If valXMLParser Is Nothing Then
            Throw New Exception("Empty XML-Parser!")
        End If
        AddAttribute(valParameterNode, "ID", ID, valXMLParser)
        AddAttribute(valParameterNode, "Label", Label, valXMLParser)
        AddAttribute(valParameterNode, "DataType", DataType, valXMLParser)
        AddAttribute(valParameterNode, "EditType", EditType, valXMLParser)
        AddAttribute(valParameterNode, "DefaultValue", DefaultValue, valXMLParser)
        ' The three limits are written only when non-empty; Nothing also counts as empty in this
        ' comparison.
        If MaxLen <> "" Then
            AddAttribute(valParameterNode, "MAXLEN", MaxLen, valXMLParser)
        End If
        If MaxVal <> "" Then
            AddAttribute(valParameterNode, "MAXVAL", MaxVal, valXMLParser)
        End If
        If MinVal <> "" Then
            AddAttribute(valParameterNode, "MINVAL", MinVal, valXMLParser)
        End If
        AddAttribute(valParameterNode, "REGHKEYROOT", REGHKEYROOT, valXMLParser)
        AddAttribute(valParameterNode, "REGSUBKEY", REGSUBKEY, valXMLParser)
        AddAttribute(valParameterNode, "REGVALUE", REGVALUE, valXMLParser)
        AddAttribute(valParameterNode, "Source", Source, valXMLParser)
    End Sub

    Public Sub Validate()
        ' Prefix example: the third parameter with ID "Baud" gives "Parameter (2)  Baud  :  "
        ' followed by the message.
        Dim strParameter As String = "Parameter (" & Folder.Parameters.IndexOf(Me).ToString & ")  " & ID & "  :  "
        ' These six checks cover the same fields DrawToGridView paints red when empty.
        If ID = "" Then
            Folder.Errors.Add(strParameter & "ID is missing.")
        End If
        If Label = "" Then
            Folder.Errors.Add(strParameter & "Label is missing.")
        End If
        If EditType = "" Then
            Folder.Errors.Add(strParameter & "EditType is missing.")
        End If
        If REGHKEYROOT = "" Then
            Folder.Errors.Add(strParameter & "REGHKEYROOT is missing.")
        End If
        If REGSUBKEY = "" Then
            Folder.Errors.Add(strParameter & "REGSUBKEY is missing.")
        End If
        If REGVALUE = "" Then
            Folder.Errors.Add(strParameter & "REGVALUE is missing.")
        End If
        'check if Source exist
        If Source <> "" Then
            ' A Nothing result from the search over all folders of the file counts as a missing
            ' source.
            If m_coPropertyFile.SearchParameterIDInList(Source, m_coPropertyFile.Folders) Is Nothing Then
                Folder.Errors.Add(strParameter & "Source parameter """ & Source & """ does not exist.")
            End If
        End If

        Try
            ' Registry.GetValue throws ArgumentException when the key name does not begin with a
            ' valid root such as "HKEY_CURRENT_USER", so an empty or unknown REGHKEYROOT ends up
            ' in the Catch; the value read is discarded. That message uses a shorter prefix, for
            ' example "Parameter 2: ", without the ID.
            Dim ObjTest As Object = Registry.GetValue(REGHKEYROOT, REGSUBKEY & "\" & REGVALUE, DefaultValue)
        Catch ex As Exception
            Folder.Errors.Add("Parameter " & Folder.Parameters.IndexOf(Me).ToString & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared so PropertyFolder can use it for the Description element; Append replaces an
    ''' attribute of the same name already on the node.
    ''' </summary>
    Public Shared Sub AddAttribute(ByVal valParameterNode As XmlNode, ByVal valAttributeName As String, ByVal valAttributeVale As String, ByVal valXMLParser As XmlDocument)
        Dim coAttribute As XmlAttribute = valXMLParser.CreateAttribute(valAttributeName)
        coAttribute.Value = valAttributeVale
        valParameterNode.Attributes.Append(coAttribute)
    End Sub

    Public Overridable Sub DrawToGridView(ByVal valRowIndex As Integer, ByVal valGridView As DataGridView)
        ' Cell indices follow the column order of PropertyFolder.DrawToGridView. The last argument
        ' marks required fields: ID, Label, EditType and the three REG values are painted red when
        ' empty.
        If valGridView IsNot Nothing Then
            If valGridView.Rows(valRowIndex) IsNot Nothing Then
                DrawToCell(valGridView, valRowIndex, 0, Me.ID, True)
                DrawToCell(valGridView, valRowIndex, 1, Me.Label, True)
                DrawToCell(valGridView, valRowIndex, 2, Me.DataType, False)
                DrawToCell(valGridView, valRowIndex, 3, Me.EditType, True)
                DrawToCell(valGridView, valRowIndex, 4, Me.DefaultValue, False)
                DrawToCell(valGridView, valRowIndex, 5, Me.MaxLen, False)
                DrawToCell(valGridView, valRowIndex, 6, Me.MaxVal, False)
                DrawToCell(valGridView, valRowIndex, 7, Me.MinVal, False)
                DrawToCell(valGridView, valRowIndex, 8, Me.REGHKEYROOT, True)
                DrawToCell(valGridView, valRowIndex, 9, Me.REGSUBKEY, True)
                DrawToCell(valGridView, valRowIndex, 10, Me.REGVALUE, True)
                DrawToCell(valGridView, valRowIndex, 11, Me.Source, False)
                DrawToCell(valGridView, valRowIndex, 12, Me.Description, False)
                ' Cell 13, the ListItems column, is replaced by a fresh read-only text cell, so in
                ' this type it stays empty and not editable; Filter at 14 is not touched.
                Dim coReadOnlyCell As New DataGridViewTextBoxCell
                valGridView.Rows(valRowIndex).Cells(13) = coReadOnlyCell
                coReadOnlyCell.ReadOnly = True
            End If
        End If
    End Sub

    Private Sub DrawToCell(ByVal valGridView As DataGridView, ByVal valRowIndex As Integer, ByVal valCellIndex As Integer, ByVal valValue As String, ByVal valNecessary As Boolean)
        If valGridView.Rows(valRowIndex).Cells(valCellIndex) IsNot Nothing Then
            Dim coCurCell As DataGridViewCell = valGridView.Rows(valRowIndex).Cells(valCellIndex)
            coCurCell.Value = valValue
            ' A required empty value gets a red background; filling it and redrawing restores the
            ' grid's default background.
            If valValue = "" And valNecessary Then
                coCurCell.Style.BackColor = Drawing.Color.Red
            Else
                coCurCell.Style.BackColor = valGridView.DefaultCellStyle.BackColor
            End If
        End If
    End Sub

    Public Overridable Sub UpdateFromGridView(ByVal valGridView As DataGridView, ByVal valRowIndex As Integer)
        ' Reads the same indices DrawToGridView writes, so the two have to change together.
        Me.ID = CStr(valGridView.Rows(valRowIndex).Cells(0).Value)
        Me.Label = CStr(valGridView.Rows(valRowIndex).Cells(1).Value)
        Me.DataType = CStr(valGridView.Rows(valRowIndex).Cells(2).Value)
        Me.DefaultValue = CStr(valGridView.Rows(valRowIndex).Cells(4).Value)
        Me.MaxLen = CStr(valGridView.Rows(valRowIndex).Cells(5).Value)
        Me.MaxVal = CStr(valGridView.Rows(valRowIndex).Cells(6).Value)
        Me.MinVal = CStr(valGridView.Rows(valRowIndex).Cells(7).Value)
        Me.REGHKEYROOT = CStr(valGridView.Rows(valRowIndex).Cells(8).Value)
        Me.REGSUBKEY = CStr(valGridView.Rows(valRowIndex).Cells(9).Value)
        Me.REGVALUE = CStr(valGridView.Rows(valRowIndex).Cells(10).Value)
        Me.Source = CStr(valGridView.Rows(valRowIndex).Cells(11).Value)
        Me.Description = CStr(valGridView.Rows(valRowIndex).Cells(12).Value)
        ' Last, since setting EditType replaces this parameter by a copy of the fields set above.
        Me.EditType = CStr(valGridView.Rows(valRowIndex).Cells(3).Value)
    End Sub

    ''' <summary>
    ''' Default row for a new parameter: ID "Undefinied_ID", EditType "StringEdit", other cells
    ''' empty. Cell 8 (REGHKEYROOT) and cells 13 and 14 keep whatever they held.
    ''' </summary>
    Public Shared Sub SetGridViewRowToDefault(ByVal valGridViewRow As DataGridViewRow)
        If valGridViewRow IsNot Nothing Then
            valGridViewRow.Cells(0).Value = "Undefinied_ID"
            valGridViewRow.Cells(1).Value = ""
            valGridViewRow.Cells(2).Value = ""
            valGridViewRow.Cells(3).Value = "StringEdit"
            valGridViewRow.Cells(4).Value = ""
            valGridViewRow.Cells(5).Value = ""
            valGridViewRow.Cells(6).Value = ""
            valGridViewRow.Cells(7).Value = ""
            valGridViewRow.Cells(9).Value = ""
            valGridViewRow.Cells(10).Value = ""
            valGridViewRow.Cells(11).Value = ""
            valGridViewRow.Cells(12).Value = ""
        End If
    End Sub

    Public Sub RegisterNode(ByVal valRefNode As ExTreeNode)
        ' Copies registered here are renamed by Update along with the primary node.
        m_coNodes.Add(valRefNode)
    End Sub

    Public Sub ClearNodes()
        ' Removes each copy from its tree; the list keeps its entries, so Update still renames
        ' them.
        For Each coClone As TreeNode In m_coNodes
            coClone.Remove()
        Next

    End Sub

    Private Sub Update()
        ' Does nothing until Node is set; ID goes to Name and Label to both Text and Tag, on the
        ' node and on every registered copy.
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
