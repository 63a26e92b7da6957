' Keeps an in-memory model of a property definition document and moves it between an XML file, the
' Windows registry and WinForms controls. The model is a list of top-level PropertyFolder trees,
' with nested folders and parameters, plus at most one recorded hidden folder and a localization
' source. LoadFromFile reads Folder elements recursively through the private AddFolder overload,
' which hands each folder to the public AddFolder for its ID and label checks and builds
' parameters and their views through ParameterFactory. The same model is drawn into a TreeView by
' cloning each folder's node, into a DataGridView for the selected node, and into a Panel of
' parameter views. UpdateFromGridView depends on the parameter list remembered by the last
' DrawToGridView, and FileChanged is raised by edits and cleared after a successful load, save or
' CreateNewFile.
Imports System.Windows.Forms

Public Class PropertyFile

#Region "Constants"

    ' Nodes
    Public Const CONST_NODE_ROOT As String = "root"
    ''' <summary>
    ''' ID of the hidden folder, compared case-insensitively in AddFolder, which refuses subfolders
    ''' under it; top-level tree drawing without a root node skips folders whose Label equals it
    ''' exactly.
    ''' </summary>
    Public Const CONST_NODE_HIDDEN As String = "HIDDEN"
    Public Const CONST_NODE_OPTIONS As String = "Options"
    Public Const CONST_NODE_FOLDER As String = "Folder"
    Public Const CONST_NODE_CHILDREN As String = "Children"
    Public Const CONST_NODE_PARAMETER As String = "Parameter"
    Public Const CONST_NODE_DESCRIPTION As String = "Description"
    Public Const CONST_NODE_LOCALIZATION As String = "localization"
    Public Const CONST_NODE_LISTITEMS As String = "ListItems"
    Public Const CONST_NODE_LISTITEM As String = "ListItem"
    Public Const CONST_NODE_FILTER As String = "Filter"

  ' Attributes
  Public Const CONST_ATTRIBUTE_ID As String = "ID"
  Public Const CONST_ATTRIBUTE_LABEL As String = "Label"
  Public Const CONST_ATTRIBUTE_DATATYPE As String = "DataType"
  Public Const CONST_ATTRIBUTE_EDITTYPE As String = "EditType"
    Public Const CONST_ATTRIBUTE_DEFAULTVALUE As String = "DefaultValue"
    Public Const CONST_ATTRIBUTE_MAXLEN As String = "MAXLEN"
    Public Const CONST_ATTRIBUTE_MAXVAL As String = "MAXVAL"
    Public Const CONST_ATTRIBUTE_MINVAL As String = "MINVAL"
    Public Const CONST_ATTRIBUTE_REGHKEYROOT As String = "REGHKEYROOT"
    Public Const CONST_ATTRIBUTE_REGSUBKEY As String = "REGSUBKEY"
    Public Const CONST_ATTRIBUTE_REGVALUE As String = "REGVALUE"
    Public Const CONST_ATTRIBUTE_SOURCE As String = "Source"
    Public Const CONST_ATTRIBUTE_VALUE As String = "Value"

    ' Icons
    Public Const CONST_ICON_FOLDER As String = "Folder"
    Public Const CONST_ICON_SELFOLDER As String = "SelFolder"
    Public Const CONST_ICON_HIDDEN As String = "Hidden"
    Public Const CONST_ICON_SELHIDDEN As String = "SelHidden"
    Public Const CONST_ICON_LOCALIZATION As String = "Localization"

#End Region
#Region "Member"

    ''' <summary>
    ''' Stays Nothing until FileName is assigned, because the constructor sets the root node's text
    ''' directly instead of going through the property.
    ''' </summary>
    Private m_sFileName As String
    Private m_bFileChanged As Boolean

    Private m_coLogger As Logger

    ' root-Node in TreeView (visible or not)
    Private m_coRootNode As ExTreeNode
    ''' <summary>
    ''' Replaced by LoadFromFile with a new object built from the file's Source attribute;
    ''' CreateNewFile only clears Source on the existing object.
    ''' </summary>
    Private m_coLocalization As PropertyLocalization
    ''' <summary>
    ''' Set only when AddFolder creates a folder whose ID is HIDDEN while none is recorded;
    ''' CreateNewFile and LoadFromFile reset it to Nothing before adding folders.
    ''' </summary>
    Private m_coHiddenFolder As PropertyFolder
    ''' <summary>
    ''' Top-level folders only; nested folders live in each folder's Folders list, and every search
    ''' and draw here recurses through those lists.
    ''' </summary>
    Private m_coFolderList As List(Of PropertyFolder)

    ' Parameter in the actual View
    Private m_coCurrentParameterList As List(Of PropertyParameter)

#End Region
#Region "Constructor"

    ''' <summary>
    ''' Builds an empty model with no folders at all; CreateNewFile is what adds the General and
    ''' HIDDEN folders.
    ''' </summary>
    Public Sub New()
    ' Root-Node ; Name="root" ; Text="New File"
    m_coRootNode = New ExTreeNode(CONST_NODE_ROOT, "New File", Nothing, _
            CONST_NODE_ROOT, CONST_NODE_ROOT)

        ' default localization
        m_coLocalization = New PropertyLocalization("")
        ' no hidden folder existing
        m_coHiddenFolder = Nothing

        m_coFolderList = New List(Of PropertyFolder)
        Me.FileChanged = False
    End Sub

    ''' <summary>
    ''' The parameterless constructor runs first so that the folder list and root node exist before
    ''' LoadFromFile clears them. No logger is set yet, so any load failure here goes unlogged, the
    ''' Boolean result is dropped, and the object is left with whatever was parsed before the
    ''' failure.
    ''' </summary>
    Public Sub New(ByVal valFileName As String)
        ' fill Object with File content
        Me.New()
        LoadFromFile(valFileName)
    End Sub

#End Region
#Region "Property"

    Public Property FileName() As String
        Get
            Return m_sFileName
        End Get
        Set(ByVal value As String)
            m_sFileName = value
            ' The root node also serves as the file-name caption in the tree, so renaming the file
            ' relabels that node.
            If Not m_coRootNode Is Nothing Then
                m_coRootNode.Text = value
            End If
    End Set
    End Property

    Public Property FileChanged() As Boolean
    Get
            Return m_bFileChanged
        End Get
        Set(ByVal value As Boolean)
            m_bFileChanged = value
    End Set
    End Property

    Public Property MessageLogger() As Logger
        Get
            Return m_coLogger
        End Get
        Set(ByVal value As Logger)
            m_coLogger = value
        End Set
    End Property

    ''' <summary>
    ''' The setter swaps the list reference; searches, saving and drawing use whichever list is
    ''' current.
    ''' </summary>
    Public Property Folders() As List(Of PropertyFolder)
        Get
            Return m_coFolderList
        End Get
        Set(ByVal value As List(Of PropertyFolder))
            m_coFolderList = value
        End Set
    End Property


    ''' <summary>
    ''' Filled by DrawToGridView with the shown folder's Parameters; UpdateFromGridView treats a
    ''' grid row index as an index into this list.
    ''' </summary>
    Public Property CurrentParameters() As List(Of PropertyParameter)
        Get
            Return m_coCurrentParameterList
        End Get
        Set(ByVal value As List(Of PropertyParameter))
            m_coCurrentParameterList = value
        End Set
    End Property

#End Region
#Region "Public functions"

    ''' <summary>
    ''' m_coHiddenFolder must be cleared before the AddFolder calls, because AddFolder records a
    ''' HIDDEN folder only when none is recorded. FileChanged is reset last because each successful
    ''' AddFolder sets it to True.
    ''' </summary>
    Public Sub CreateNewFile()
        m_coFolderList.Clear()
        m_coHiddenFolder = Nothing
        ' Removes everything drawn under the root, including cloned folder nodes and the
        ' localization node.
        m_coRootNode.Nodes.Clear()
        FileName = "New File"

        ' create general and hidden folder
        AddFolder("General", "General", Nothing)
        AddFolder(CONST_NODE_HIDDEN, CONST_NODE_HIDDEN, Nothing)

        m_coLocalization.Source = ""

        Me.FileChanged = False
    End Sub

    ''' <summary>
    ''' Returns True only when parsing reaches its end. The model is emptied before parsing, so on
    ''' failure it keeps the folders added before the exception while FileName and FileChanged keep
    ''' their old values. A missing root or Options element or a missing required attribute throws,
    ''' and the Catch logs it.
    ''' </summary>
    Public Function LoadFromFile(ByVal valFileName As String) As Boolean
        If Not IO.File.Exists(valFileName) Then
            Log("LoadFromFile", "The file """ & valFileName & """ does not exist.", EventType.HardFail)
            Return False
        End If

        ' Default result for the Catch path; the early return above already handled a missing
        ' file.
        LoadFromFile = False

        m_coFolderList.Clear()
        m_coHiddenFolder = Nothing
        m_coRootNode.Nodes.Clear()

        Try
            Dim oXMLNode As Xml.XmlNode
            Dim oHelpNode As Xml.XmlNode

            Log("LoadFromFile", "Start loading """ & valFileName & """ ...", EventType.Info)

        Dim oXMLDoc As New Xml.XmlDocument()
            oXMLDoc.Load(valFileName)
            Log("LoadFromFile", "Sucessfully loaded ...", EventType.Okay)

            Log("LoadFromFile", "Start parsing ...", EventType.Info)

            ' check root
            oXMLNode = GetLowerNode(CONST_NODE_ROOT, oXMLDoc)
            ' root must be a direct child of the document; GetLowerNode matches element names
            ' case-insensitively.
            If oXMLNode Is Nothing Then
                Throw New Exception("No """ & CONST_NODE_ROOT & """-Node exists!")
            End If


            ' check options
            oHelpNode = GetLowerNode(CONST_NODE_OPTIONS, oXMLNode)

            Log("LoadFromFile", "Parsing Folders ...", EventType.Info)
            If Not oHelpNode Is Nothing Then
                ' Only Folder children of Options are read, in document order; any other child
                ' element is ignored.
                For Each oSubNode As Xml.XmlNode In oHelpNode.ChildNodes
                    If oSubNode.Name.ToUpper = CONST_NODE_FOLDER.ToUpper Then
                        Dim oFolderNode As Xml.XmlNode = oSubNode
                        If Not oFolderNode Is Nothing Then
                            ' Nothing as the parent makes each of these a top-level folder.
                            AddFolder(Nothing, oFolderNode)
                        End If
                    End If
                Next
            Else
                Throw New Exception("No """ & CONST_NODE_OPTIONS & """-Node exists!")
            End If

            ' check localization node
            If Not oXMLNode Is Nothing Then
                Dim oLokalizationNode As Xml.XmlNode = GetLowerNode(CONST_NODE_LOCALIZATION, oXMLNode)
                ' The localization element and its Source attribute must both be present for the
                ' load to succeed; otherwise the exception reaches the Catch and the folders
                ' already parsed stay in the list.
                m_coLocalization = New PropertyLocalization(GetAttributeValue(CONST_ATTRIBUTE_SOURCE, oLokalizationNode, True))
            End If

            Log("LoadFromFile", "Sucessfully parsed ...", EventType.Okay)

            ' Assigned only after a full parse, which also relabels the root tree node with the
            ' path.
            Me.FileName = valFileName
            Me.FileChanged = False
            LoadFromFile = True
        Catch exc As Exception
            ' Some exceptions carry an empty message, so a generic text is logged instead of a
            ' dangling colon.
            If exc.Message = "" Then
                Log("LoadFromFile", "File parsing error occured!", EventType.HardFail)
            Else
                Log("LoadFromFile", "File parsing error occured: " & exc.Message, EventType.HardFail)
            End If
        End Try


    End Function

    ''' <summary>
    ''' Builds a new XmlDocument in the same layout LoadFromFile reads: declaration, root, Options
    ''' holding each top-level folder, then localization with Source. Any exception is logged and
    ''' returns False, leaving FileName and FileChanged unchanged.
    ''' </summary>
    Public Function SaveToFile(ByVal valFileName As String) As Boolean
        SaveToFile = False
        Try
            Log("SaveToFile", "Start saving """ & valFileName & """ ...", EventType.Info)

            Dim oXMLDoc As New Xml.XmlDocument


            Dim oDeclarationNode As Xml.XmlNode = oXMLDoc.CreateNode(Xml.XmlNodeType.XmlDeclaration, "", "")

            ' The declaration has to be appended before the root element so that it comes first in
            ' the written file.
            oXMLDoc.AppendChild(oDeclarationNode)

            ' create Nodes
            Dim oRootNode As Xml.XmlNode = oXMLDoc.CreateNode(Xml.XmlNodeType.Element, "", CONST_NODE_ROOT, "")
            oXMLDoc.AppendChild(oRootNode)

            Dim oOptionsNode As Xml.XmlNode = oXMLDoc.CreateNode(Xml.XmlNodeType.Element, "", CONST_NODE_OPTIONS, "")
            oRootNode.AppendChild(oOptionsNode)


            ' add folders
            For Each oFolder As PropertyFolder In m_coFolderList
                ' Each folder writes itself under the Options node, using oXMLDoc to create its
                ' nodes.
                oFolder.SaveToFile(oOptionsNode, oXMLDoc)
            Next

            ' create localization node
            Dim oLocalizationNode As Xml.XmlNode = oXMLDoc.CreateNode(Xml.XmlNodeType.Element, "", CONST_NODE_LOCALIZATION, "")
            oRootNode.AppendChild(oLocalizationNode)

            Dim oSourceAttribute As Xml.XmlAttribute = oXMLDoc.CreateAttribute(CONST_ATTRIBUTE_SOURCE)
            ' An empty Source is still written as an attribute, so the file reloads without
            ' failing LoadFromFile's required Source check.
            oSourceAttribute.Value = m_coLocalization.Source
            oLocalizationNode.Attributes.Append(oSourceAttribute)

            oXMLDoc.Save(valFileName)

            Log("SaveToFile", "Sucessfully saved ...", EventType.Okay)

            Me.FileName = valFileName
            Me.FileChanged = False
            SaveToFile = True
        Catch exc As Exception
            If exc.Message = "" Then
                Log("SaveToFile", "File saving error occured!", EventType.HardFail)
            Else
                Log("SaveToFile", "File saving error occured: " & exc.Message, EventType.HardFail)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Each top-level folder validates itself before LogValidation reads the Errors lists, so the
    ''' log reflects the current state. Nothing happens when the folder list is Nothing.
    ''' </summary>
    Public Sub Validate()
        If Not m_coFolderList Is Nothing Then
            For Each oFolder As PropertyFolder In m_coFolderList
                oFolder.Validate()
            Next
            Log("Validate", "Validation started ...", EventType.Info)
            LogValidation(m_coFolderList)
            Log("Validate", "Validation finished ...", EventType.Okay)
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, logging a parent before its subfolders, with one HardFail line
    ''' per folder that has at least one error.
    ''' </summary>
    Private Sub LogValidation(ByVal valFolderlist As List(Of PropertyFolder))
        If Not valFolderlist Is Nothing Then
            For Each oFolder As PropertyFolder In valFolderlist
                If oFolder.Errors.Count > 0 Then
                    Log("Validate", oFolder.Label & "(" & oFolder.ID & ") :" & _
                        oFolder.Errors.Count.ToString & " Errors has been found.", EventType.HardFail)
                End If
                LogValidation(oFolder.Folders)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the new folder or Nothing. A folder with ID HIDDEN becomes the top-level hidden
    ''' folder when none is recorded, whatever valRootFolder is. Otherwise, with a parent, the
    ''' parent must not be the hidden folder and the label must be new among its direct children;
    ''' without a parent, the folder is appended at the top level.
    ''' </summary>
    Public Function AddFolder(ByVal valID As String, ByVal valLabel As String, Optional ByVal valRootFolder As PropertyFolder = Nothing) As PropertyFolder
        AddFolder = Nothing
        ' VB string equality treats Nothing as an empty string, so a Nothing ID or label also ends
        ' here, returning Nothing with no log entry.
        If valID = "" Or valLabel = "" Then
        Else
            Dim oNewFolder As PropertyFolder = Nothing

            ' The ID test covers the whole tree, case-insensitively, so folder IDs are unique
            ' across the file and not just under one parent. For example, adding "general" fails
            ' when "General" already exists.
            If SearchFolderIDInList(valID, m_coFolderList) Is Nothing Then
                If valID.ToUpper = CONST_NODE_HIDDEN.ToUpper And m_coHiddenFolder Is Nothing Then
                    oNewFolder = New PropertyFolder(valID, valLabel)
                    m_coFolderList.Add(oNewFolder)
                    m_coHiddenFolder = oNewFolder
                Else
                    If Not valRootFolder Is Nothing Then
                        If valRootFolder.ID.ToUpper = CONST_NODE_HIDDEN.ToUpper Then
                            Log("AddFolder", "No sub folder as ""Hidden"" folder (" & valID & ")", EventType.HardFail)
                            Exit Function
                        End If
                        ' search label in folderlist
                        For Each oFolder As PropertyFolder In valRootFolder.Folders
                            ' Labels only need to be unique among siblings of one parent, compared
                            ' case-insensitively; a clash returns Nothing without a log entry and
                            ' leaves FileChanged untouched.
                            If oFolder.Label.ToUpper = valLabel.ToUpper Then
                                Exit Function
                            End If
                        Next
                        oNewFolder = New PropertyFolder(valID, valLabel)
                        valRootFolder.AddFolder(oNewFolder)
                    Else
                        ' search id in folderlist
                        For Each oFolder As PropertyFolder In m_coFolderList
                            If oFolder.ID.ToUpper = valID.ToUpper Then
                                Exit Function
                            End If
                        Next
                        ' Top-level folders are appended in call order, which is the order
                        ' SaveToFile writes them.
                        oNewFolder = New PropertyFolder(valID, valLabel)
                        ' add folder in foldercollection
                        m_coFolderList.Add(oNewFolder)
                    End If
                End If
                ' Reached by every path that created a folder.
                Me.FileChanged = True
                AddFolder = oNewFolder
            Else
                Log("AddFolder", "Folder already exists. (" & valID & ")", EventType.HardFail)
                Exit Function
            End If
        End If
    End Function

    ''' <summary>
    ''' Places an existing folder at a top-level position with no ID check and no FileChanged
    ''' update; List.Insert throws ArgumentOutOfRangeException unless valIndex is between 0 and
    ''' Count.
    ''' </summary>
    Public Sub InsertFolder(ByVal valIndex As Integer, ByVal valFolder As PropertyFolder)
        If Not valFolder Is Nothing Then
            m_coFolderList.Insert(valIndex, valFolder)
        End If
    End Sub

    ''' <summary>
    ''' Searches the whole tree by reference; FileChanged is set even when the folder is not found.
    ''' </summary>
    Public Sub DeleteFolder(ByVal valPropertyFolder As PropertyFolder)
        If Not valPropertyFolder Is Nothing Then
            DeleteFolderInList(valPropertyFolder, m_coFolderList)
            Me.FileChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Creates a parameter for the folder with a Nothing first argument and this file as owner, and
    ''' returns whatever the folder's AddParameter returns. Unlike loading, no file-wide ID check is
    ''' made here.
    ''' </summary>
    Public Function AddParameter(ByVal valPropertyFolder As PropertyFolder) As PropertyParameter
        AddParameter = Nothing
        If Not valPropertyFolder Is Nothing Then
            Dim oNewParameter As New PropertyParameter(Nothing, Me, valPropertyFolder)
            Me.FileChanged = True
            Return valPropertyFolder.AddParameter(oNewParameter)
        End If
    End Function

    ''' <summary>
    ''' Writes valValue to the registry value REGVALUE under REGHKEYROOT &amp; "\" &amp; REGSUBKEY.
    ''' For example, a root of HKEY_CURRENT_USER and a subkey of Software\App give the key path
    ''' HKEY_CURRENT_USER\Software\App. Any exception, including the one from an unknown ID where
    ''' oParameter is Nothing, yields False.
    ''' </summary>
    Public Function SetParameterValue(ByVal valID As String, ByVal valValue As String) As Boolean
        ' get property
        Dim oParameter As PropertyParameter
        Dim bReturn As Boolean = True
        oParameter = SearchParameterIDInList(valID, m_coFolderList)
        Try
            ' Registry.SetValue creates the key if it is missing and stores a String argument as a
            ' string value.
            Microsoft.Win32.Registry.SetValue(oParameter.REGHKEYROOT & "\" & oParameter.REGSUBKEY, oParameter.REGVALUE, valValue)
        Catch
            bReturn = False
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns the registry value as text, or the parameter's DefaultValue if reading fails.
    ''' </summary>
    Public Function GetParameterValue(ByVal valID As String) As String
        ' get property
        Dim oParameter As PropertyParameter
        GetParameterValue = ""
        oParameter = SearchParameterIDInList(valID, m_coFolderList)
        Try
            ' Registry.GetValue returns the given default when the value name is absent but
            ' Nothing when the key is absent; in that second case ToString throws, and the Catch
            ' returns DefaultValue.
            GetParameterValue = Microsoft.Win32.Registry.GetValue(oParameter.REGHKEYROOT & "\" & oParameter.REGSUBKEY, oParameter.REGVALUE, oParameter.DefaultValue).ToString
        Catch
            GetParameterValue = oParameter.DefaultValue
        End Try
        Exit Function
    End Function

    ''' <summary>
    ''' Depth-first search in which each folder's own parameters are checked before its subfolders,
    ''' and the first match wins. Unlike the folder ID search, the comparison is case-sensitive. An
    ''' empty ID or a Nothing list returns Nothing.
    ''' </summary>
    Public Function SearchParameterIDInList(ByVal valID As String, ByVal valFolderlist As List(Of PropertyFolder)) As PropertyParameter
        SearchParameterIDInList = Nothing
        If Not valID = "" And Not valFolderlist Is Nothing Then
            For Each oFolder As PropertyFolder In valFolderlist
                For Each oParameter As PropertyParameter In oFolder.Parameters
                    If oParameter.ID = valID Then
                        Return oParameter
                    End If
                Next
                Dim oParameter2 As PropertyParameter = SearchParameterIDInList(valID, oFolder.Folders)
                If Not oParameter2 Is Nothing Then
                    Return oParameter2
                End If
            Next
        End If
    End Function

#End Region
#Region "Private functions"

    ''' <summary>
    ''' Builds one folder from a Folder element and then reads its Children element in document
    ''' order, recursing for Folder and building Parameter entries. ID and Label are required, so a
    ''' missing one throws out to LoadFromFile's Catch. When the public AddFolder refuses the
    ''' folder, the whole element, children included, is skipped.
    ''' </summary>
    Private Sub AddFolder(ByVal valPropertyFolder As PropertyFolder, ByVal valFolderNode As Xml.XmlNode)
        Dim oNewFolder As PropertyFolder = AddFolder(GetAttributeValue(CONST_ATTRIBUTE_ID, valFolderNode, True), _
                GetAttributeValue(CONST_ATTRIBUTE_LABEL, valFolderNode, True), valPropertyFolder)
        If oNewFolder Is Nothing Then
            Exit Sub
        End If

        Dim oChildrenNode As Xml.XmlNode = GetLowerNode(CONST_NODE_CHILDREN, valFolderNode)
        If Not oChildrenNode Is Nothing Then
            For Each oSubNode As Xml.XmlNode In oChildrenNode.ChildNodes
                If oSubNode.Name.ToUpper = CONST_NODE_FOLDER.ToUpper Then
                    Dim oFolderNode As Xml.XmlNode = oSubNode
                    If Not oFolderNode Is Nothing Then
                        AddFolder(oNewFolder, oFolderNode)
                    End If
                End If
                If oSubNode.Name.ToUpper = CONST_NODE_PARAMETER.ToUpper Then
                    Dim oParameterNode As Xml.XmlNode = oSubNode
                    If Not oParameterNode Is Nothing Then
                        Dim oNewParameter As PropertyParameter = _
                                ParameterFactory.CreateParameter(oParameterNode, Me, oNewFolder)
                        If Not oNewParameter Is Nothing Then
                            ' Parameter IDs must be unique across the whole tree. A duplicate is
                            ' logged and ends this Sub, so the rest of this folder's children are
                            ' not read, while the caller's loop goes on to sibling folders.
                            If Not SearchParameterIDInList(oNewParameter.ID, m_coFolderList) Is Nothing Then
                                Log("AddFolder", "Parameter-ID exists """ _
                                            & GetAttributeValue(CONST_ATTRIBUTE_ID, oParameterNode, False) & """ ...", EventType.HardFail)
                                Exit Sub
                            Else
                                ' The view is built here so that DrawParameterToPanel finds a
                                ' non-Nothing View for loaded parameters.
                                ParameterFactory.CreateParameterView(oNewParameter)
                                oNewFolder.AddParameter(oNewParameter)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Matches by reference. Exit Sub follows Remove immediately, so the For Each never advances
    ''' over the changed list. A match found in a nested list ends only that recursive call, and the
    ''' outer loops then continue over their remaining folders.
    ''' </summary>
    Private Sub DeleteFolderInList(ByVal valPropertyFolder As PropertyFolder, ByVal valFolderlist As List(Of PropertyFolder))
        If Not valPropertyFolder Is Nothing And Not valFolderlist Is Nothing Then
            For Each oFolder As PropertyFolder In valFolderlist
                If oFolder Is valPropertyFolder Then
                    ' Clones registered during tree drawing are cleared before the folder's own
                    ' node and the list entry are removed.
                    oFolder.ClearClonedNodes()
                    oFolder.Node.Remove()
                    valFolderlist.Remove(oFolder)
                    Exit Sub
                Else
                    DeleteFolderInList(valPropertyFolder, oFolder.Folders)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive, depth-first pre-order search; a folder is tested before its subfolders,
    ''' and the first match is returned.
    ''' </summary>
    Public Function SearchFolderIDInList(ByVal valID As String, ByVal valFolderlist As List(Of PropertyFolder)) As PropertyFolder
        SearchFolderIDInList = Nothing
        If Not valID = "" And Not valFolderlist Is Nothing Then
            For Each oFolder As PropertyFolder In valFolderlist
                If oFolder.ID.ToUpper = valID.ToUpper Then
                    Return oFolder
                Else
                    Dim oFolder2 As PropertyFolder = SearchFolderIDInList(valID, oFolder.Folders)
                    If Not oFolder2 Is Nothing Then
                        Return oFolder2
                    End If
                End If
            Next
        End If
    End Function

#End Region
#Region "Draw Methods"

    ' displaymodes
    Public Enum TreeViewDisplayMode As Integer
        None = 0
        All = &H1
        OnlyFolders = &H2
        ''' <summary>
        ''' Errors is All Or OnlyFolders: 3 And All gives 1, so Errors mode also draws the root and
        ''' localization nodes, while (mode And 3) &gt; OnlyFolders is true only for Errors, which
        ''' alone adds error entries.
        ''' </summary>
        Errors = &H3
    End Enum

    ''' <summary>
    ''' Incremental draw: existing nodes are found and reused, and their child lists are rebuilt, so
    ''' calling it repeatedly on the same TreeView does not duplicate folders. Nothing happens for a
    ''' Nothing TreeView.
    ''' </summary>
    Public Sub DrawToTreeView(ByVal valTreeView As TreeView, ByVal valTreeViewDisplayMode As TreeViewDisplayMode)
        If valTreeView Is Nothing Then
            ' no valid treeview
        Else
            ' The IndexOf check keeps repeated draws from adding the root node twice.
            If (valTreeViewDisplayMode And TreeViewDisplayMode.All) > 0 Then
                ' add filename
                If valTreeView.Nodes.IndexOf(m_coRootNode) = -1 Then
                    valTreeView.Nodes.Add(m_coRootNode)
                End If
            End If

            ' With All the folders go under the root node added above; otherwise under TopNode,
            ' which is Nothing for an empty tree, so the folders are added at the top level.
            Dim oTopNode As TreeNode = valTreeView.TopNode
            If (valTreeViewDisplayMode And TreeViewDisplayMode.All) > 0 Then
                oTopNode = m_coRootNode
            End If
            DrawFoldersToTreeview(valTreeView, oTopNode, m_coFolderList, valTreeViewDisplayMode)

            If (valTreeViewDisplayMode And TreeViewDisplayMode.All) > 0 Then
                ' Drawn after the folders so that the localization node ends up as the root's last
                ' child.
                DrawLokalizationToTreeview(m_coRootNode)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Under a given parent, looks for a child whose Name key equals the folder ID; a new folder
    ''' gets a clone of its Node, registered with the folder so DeleteFolderInList can clear it
    ''' later. The reused or new node's children are then rebuilt as errors and subfolders. With no
    ''' parent node the same work is done at the TreeView's top level, except that folders labelled
    ''' exactly HIDDEN are skipped there.
    ''' </summary>
    Private Sub DrawFoldersToTreeview(ByVal valTreeview As TreeView, ByVal valTreeNode As TreeNode, ByVal valFolderList As List(Of PropertyFolder), ByVal valTreeViewDisplayMode As TreeViewDisplayMode)
        ' find treenode
        ' if treenode does not exist add
        valTreeview.Update()
        If Not valTreeNode Is Nothing Then
            Dim oNode As ExTreeNode = Nothing
            For Each oPropertyFolder As PropertyFolder In valFolderList
                ' check ID in found treenode (exist yes/no?)
                oNode = Nothing
                Dim iIndex As Integer = valTreeNode.Nodes.IndexOfKey(oPropertyFolder.ID)
                If iIndex = -1 Then
                    ' node does not exist
                    oNode = oPropertyFolder.Node.Clone
                    oPropertyFolder.RegisterClonedNode(oNode)
                    valTreeNode.Nodes.Add(oNode)
                Else
                    ' node does exist exist. nothing to do
                    oNode = valTreeNode.Nodes(iIndex)
                End If

                ' Children are rebuilt on every draw, so error entries from an earlier validation
                ' disappear once the folder's Errors list no longer holds them.
                oNode.Nodes.Clear()

                ' Only Errors mode (3) passes; for OnlyFolders, 2 And 3 is 2, which is not greater
                ' than OnlyFolders.
                If (valTreeViewDisplayMode And &H3) > TreeViewDisplayMode.OnlyFolders Then
                    ' draw errors
                    For Each sError As String In oPropertyFolder.Errors
                        oNode.Nodes.Add(New ExTreeNode("ERROR", sError, Me, "Error", "SelError"))
                    Next
                End If

                oNode.EnsureVisible()

                ' draw children
                DrawFoldersToTreeview(valTreeview, oNode, oPropertyFolder.Folders, valTreeViewDisplayMode)
            Next
        Else
            If Not valTreeview Is Nothing Then
                Dim oNode As ExTreeNode = Nothing
                For Each oPropertyFolder As PropertyFolder In valFolderList
                    ' Exact, case-sensitive label comparison, unlike the ID comparisons elsewhere;
                    ' the parent-node branch above does not skip this folder at all.
                    If Not oPropertyFolder.Label = CONST_NODE_HIDDEN Then
                        oNode = Nothing
                        Dim iIndex As Integer = valTreeview.Nodes.IndexOfKey(oPropertyFolder.ID)
                        If iIndex = -1 Then
                            ' node does not exist
                            oNode = oPropertyFolder.Node.Clone
                            oPropertyFolder.RegisterClonedNode(oNode)
                            valTreeview.Nodes.Add(oNode)
                        Else
                            ' node does exist exist. nothing to do
                            oNode = valTreeview.Nodes(iIndex)
                        End If

                        oNode.Nodes.Clear()

                        If (valTreeViewDisplayMode And &H3) > TreeViewDisplayMode.OnlyFolders Then
                            ' draw errors
                            For Each sError As String In oPropertyFolder.Errors
                                oNode.Nodes.Add(New ExTreeNode("ERROR", sError, Me, "Error", "SelError"))
                            Next
                        End If

                        oNode.EnsureVisible()

                        ' draw children
                        DrawFoldersToTreeview(valTreeview, oNode, oPropertyFolder.Folders, valTreeViewDisplayMode)
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removing and re-adding moves an existing localization node to the end of the parent's child
    ''' list, keeping it after the folder nodes.
    ''' </summary>
    Private Sub DrawLokalizationToTreeview(ByVal valTreeNode As TreeNode)
        If Not valTreeNode Is Nothing And Not m_coLocalization Is Nothing Then
            If valTreeNode.Nodes.IndexOf(m_coLocalization.Node) = -1 Then
                valTreeNode.Nodes.Add(m_coLocalization.Node)
            Else
                valTreeNode.Nodes.Remove(m_coLocalization.Node)
                valTreeNode.Nodes.Add(m_coLocalization.Node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the columns and lets the node's data draw itself. For a folder, its Parameters list
    ''' is remembered so that later grid rows map onto it; for localization, the remembered list
    ''' stays as it was. valNode must not be Nothing, and data of any other type leaves the grid
    ''' with no columns.
    ''' </summary>
    Public Sub DrawToGridView(ByVal valGridView As DataGridView, ByVal valNode As ExTreeNode)
        If Not valGridView Is Nothing Then
            ' clear columns
            valGridView.Columns.Clear()

            ' check node type for the right view
            If TypeOf valNode.Data Is PropertyFolder Then
                Dim oPropertyFolder As PropertyFolder = CType(valNode.Data, PropertyFolder)
                oPropertyFolder.DrawToGridView(valGridView)
                m_coCurrentParameterList = oPropertyFolder.Parameters

            ElseIf TypeOf valNode.Data Is PropertyLocalization Then
                Dim oLocalization As PropertyLocalization = CType(valNode.Data, PropertyLocalization)
                oLocalization.DrawToGridView(valGridView)

            End If

        End If
    End Sub

    ''' <summary>
    ''' A row index is an index into the list remembered by the last DrawToGridView, so both calls
    ''' must refer to the same folder; rows at or past its Count are ignored. For localization, the
    ''' row's first cell becomes Source. FileChanged is set whenever the guard passes, even if
    ''' nothing was updated.
    ''' </summary>
    Public Sub UpdateFromGridView(ByVal valGridView As DataGridView, ByVal valRowIndex As Integer, ByVal valSelectedNode As ExTreeNode)
        If Not valGridView Is Nothing And Not valSelectedNode Is Nothing And valRowIndex > -1 Then
            ' check node type for the right view
            If TypeOf valSelectedNode.Data Is PropertyFolder Then
                If Not m_coCurrentParameterList Is Nothing And valRowIndex < m_coCurrentParameterList.Count Then
                    m_coCurrentParameterList.Item(valRowIndex).UpdateFromGridView(valGridView, valRowIndex)
                End If

            ElseIf TypeOf valSelectedNode.Data Is PropertyLocalization Then
                m_coLocalization.Source = CStr(valGridView.Rows(valRowIndex).Cells(0).Value)

            End If
            Me.FileChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Hides every control already in the panel, then parents each of this folder's parameter views
    ''' into it, docked at the top. Views of other folders stay in the panel but hidden, so
    ''' selecting a folder again reuses its existing views. Calling BringToFront on each view in
    ''' turn fixes their stacking order, which decides how the top-docked views are arranged.
    ''' </summary>
    Public Sub DrawParameterToPanel(ByVal valFolderNode As ExTreeNode, ByVal valPanel As Panel)
        If Not valFolderNode Is Nothing Then
            ' check node type
            If TypeOf valFolderNode.Data Is PropertyFolder Then
                Dim oPropertyFolder As PropertyFolder = CType(valFolderNode.Data, PropertyFolder)

                ' hide panel controls
                For Each oControl As Control In valPanel.Controls
                    oControl.Visible = False
                Next

                ' set parent and visible
                For Each oParameter As PropertyParameter In oPropertyFolder.Parameters
                    If Not oParameter.View Is Nothing Then
                        oParameter.View.Parent = valPanel
                        oParameter.View.Dock = DockStyle.Top
                        oParameter.View.Visible = True
                        oParameter.View.BringToFront()
                    End If
                Next
            End If
        End If
    End Sub

#End Region
#Region "Logging"

    ''' <summary>
    ''' Does nothing until a MessageLogger is assigned.
    ''' </summary>
    Private Sub Log(ByVal valFunctionName As String, ByVal valMessage As String, ByVal valEventType As EventType)
        If Not MessageLogger Is Nothing Then
            MessageLogger.Log(valFunctionName, valMessage, valEventType, True)
        End If
    End Sub

#End Region

#Region "Public static functions"

    ''' <summary>
    ''' Attribute lookup by name is exact and case-sensitive, unlike element names in GetLowerNode.
    ''' A missing attribute returns an empty string when valNecessary is False and throws otherwise.
    ''' valXMLNode must not be Nothing.
    ''' </summary>
    Public Shared Function GetAttributeValue(ByVal valAttribute As String, ByVal valXMLNode As Xml.XmlNode, ByVal valNecessary As Boolean) As String
        GetAttributeValue = ""
        If Not valXMLNode.Attributes.ItemOf(valAttribute) Is Nothing Then
            Return valXMLNode.Attributes.ItemOf(valAttribute).Value
        Else
            If valNecessary = True Then
                Throw New Exception("No """ & valAttribute & """-Attribute exists!")
            End If
        End If
    End Function

    ''' <summary>
    ''' Searches only direct children and returns the first whose name matches case-insensitively,
    ''' so "options" finds an Options element. Returns Nothing when there is no match or the parent
    ''' is Nothing.
    ''' </summary>
    Public Shared Function GetLowerNode(ByVal valLowerNode As String, ByVal valRootNode As Xml.XmlNode) As Xml.XmlNode
        GetLowerNode = Nothing
        If Not valRootNode Is Nothing Then
            Dim oNode As Xml.XmlNode = Nothing
            For Each oNode In valRootNode.ChildNodes
                If oNode.Name.ToUpper = valLowerNode.ToUpper Then
                    Return oNode
                End If
            Next
        End If
    End Function

#End Region

End Class
