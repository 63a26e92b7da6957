''' <summary>
''' Holds one parameter-description XML tree loaded from disk and drives the user interface around
''' it: a tree view of its folders, a grid of parameter, value, unit and status columns, in-place
''' list editing, input validation and printing. LoadFromFile builds m_coRootElement, which
''' DrawToTreeView and DrawToDataGridView render. m_coGridCellLinks maps grid cells to their
''' parameter and value elements, and the editing methods look cells up in it:
''' DrawGridViewEditingCell, ValidateGridViewEditingCell, then UpdateDataFromGridView. Edits are
''' queued in m_coChangedData by attribute element, and WriteChangedData sends them to a DMC14Module
''' until ResetChangedData empties the queue; for an MC2_File the matching value element is also
''' updated in place. UploadParameter goes the other way, reading every uploadable attribute from
''' the module into an MC2_File, while column widths pass between a stored semicolon list,
''' m_coParamColumnSize and the grid.
''' </summary>
Public Class BMD_File

#Region "Declares"

    ''' <summary>
    ''' A Structure, so every assignment or dictionary read yields a copy; code that changes a field
    ''' must store the copy back, as UpdateDataFromGridView does.
    ''' </summary>
    Public Structure ParamValuePair
        ''' <summary>
        ''' The parameter description whose attribute subelements carry type, limits, slot and
        ''' index.
        ''' </summary>
        Public m_coParamElement As BMD_PARAMElement
        ''' <summary>
        ''' The value element from the MC2 file with the same slot and index, or Nothing when the
        ''' file holds no value for the parameter; UpdateDataFromGridView creates one in that case.
        ''' </summary>
        Public m_coValueElement As MC2_Element
    End Structure

    ''' <summary>
    ''' Path passed to the last LoadFromFile call, kept even when loading fails, and printed in
    ''' every page header.
    ''' </summary>
    Public m_sFilename As String
    Public m_coRootElement As BMD_Element   'Get Serialize from BMD file
    ''' <summary>
    ''' Set by DrawToTreeView to the Online or Offline top node; ReDrawComparedTreeView does nothing
    ''' while it is Nothing.
    ''' </summary>
    Public m_coRootNode As ExTreeNode       'Tree node link to m_coRootElement
    ''' <summary>
    ''' Created once by ReDrawComparedTreeView and inserted as the first child of m_coRootNode;
    ''' later comparisons only rename it.
    ''' </summary>
    Public m_coCompareNode As ExTreeNode    'Used to link to MC2 file in TreeView

    ''' <summary>
    ''' Fallback language used when a label has no text for m_iLanguageID.
    ''' </summary>
    Public Const Const_DefLanguageID As Integer = 9

    ''' <summary>
    ''' Holds only the low byte of the language ID given to the constructor and is the key into
    ''' label and caption texts.
    ''' </summary>
    Private m_iLanguageID As Integer = Const_DefLanguageID
    ''' <summary>
    ''' An upper bound of -1 makes this a zero-length array until LoadParamColumns or
    ''' SetParamColumns sizes it; entries are read at the grid's start column plus 0 to 3, for the
    ''' param, value, unit and status columns.
    ''' </summary>
    Public m_coParamColumnSize(-1) As Integer

    ''' <summary>
    ''' Lookups are by cell object, so a cell not registered here gets no editor and passes
    ''' validation unchecked.
    ''' </summary>
    Public m_coGridCellLinks As New Dictionary(Of System.Windows.Forms.DataGridViewCell, ParamValuePair)
    ''' <summary>
    ''' Pending writes keyed by attribute element, so editing the same parameter twice keeps only
    ''' the latest text; emptied by ResetChangedData and LoadFromFile.
    ''' </summary>
    Public m_coChangedData As New Dictionary(Of BMD_ATTRIBSElement, String)

    ''' <summary>
    ''' Flat print list mixing folder path Strings and ParamValuePair entries in tree order; filled
    ''' by GetPrintableObjects, read by PrintPage.
    ''' </summary>
    Private m_coPrintObjects As New List(Of Object)

    ''' <summary>
    ''' Cell text recorded when editing starts; UpdateDataFromGridView treats the cell as changed
    ''' only when its text differs from this.
    ''' </summary>
    Public m_sOrginalValue As String

#End Region

#Region "Method"

    ''' <summary>
    ''' Keeps the low byte of the given ID, for example &amp;H0109 gives 9.
    ''' </summary>
    Public Sub New(ByVal valLanguageID As Integer)
        m_iLanguageID = LanguageIDtoLanguageDeviceID(valLanguageID)
    End Sub

    '**************************************************************************
    'Method:    LoadFromFile
    'Decription_DE:
    'Decription_EN: Load BMD File from disk
    '
    'Parameters:    valFileName as String
    'Returncode:    Boolean
    'Created:       23.10.2018
    'Changed:
    '**************************************************************************
    Public Function LoadFromFile(ByVal valFileName As String) As Boolean

        Const Const_Log As String = "LoadFromFile"
        Dim XMLdoc As System.Xml.XmlDocument
        Dim XMLReader As System.IO.StreamReader = Nothing
        Dim i As Integer

        ' Stays False unless a top-level node named ROOT, in any letter case, is found; read or
        ' parse errors also leave it False.
        LoadFromFile = False

        'Security if some variable not initiate
        m_sFilename = valFileName
        ' Per-file state is cleared before reading, so links and queued writes from a previous
        ' file cannot point into the new tree, even if this load then fails.
        m_coGridCellLinks.Clear()
        m_coChangedData.Clear()
        m_coPrintObjects.Clear()

        Try

            'Read content from file
            XMLReader = New System.IO.StreamReader(valFileName)
            'Create XML doc for deserialize
            XMLdoc = New System.Xml.XmlDocument
            ' Load throws on malformed XML, and the reader constructor above throws on a missing
            ' file; both land in the Catch below.
            XMLdoc.Load(XMLReader)

            ' Scans document-level nodes, which can also include the XML declaration and comments;
            ' constructing the BMD_Element from the ROOT node builds the whole element tree below
            ' it.
            For i = 0 To XMLdoc.ChildNodes.Count - 1
                If XMLdoc.ChildNodes(i).Name.ToUpper = "ROOT" Then
                    'Deserialize root begins the complete loading tree
                    m_coRootElement = New BMD_Element(Me, Nothing, XMLdoc.ChildNodes(i))
                    LoadFromFile = True
                End If
            Next

        Catch ex As Exception
            ' Errors are shown to the user here instead of being thrown, so callers only see the
            ' False result.
            MsgBox(
                LanguageSupport.GetNLSString("PARSEXMLFILEFAILED") & vbCrLf &
                ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Closing in Finally releases the file whether loading succeeded or not; the reader is
            ' still Nothing if its constructor threw.
            If Not XMLReader Is Nothing Then XMLReader.Close()
        End Try

    End Function

    '**************************************************************************
    'Method:    LoadParamColumns
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       16.09.2019
    'Changed:
    '**************************************************************************
    Public Sub LoadParamColumns()
        Dim lstr_ParamColumnSize As String
        Dim lstr_Size() As String
        Dim i As Integer
        Dim tmpValue As Integer

        'Git last column size from Dataase Property 
        lstr_ParamColumnSize = PropertyLib.GetParameter("PARAMCOLOUMNSIZE")
        ' i counts the parsed values and is the next array slot.
        i = 0
        ' Splits on semicolons and keeps only pieces that parse as Integer, so "120;abc;;80;"
        ' yields {120, 80}; the array is resized to the count of parsed values, but if none parse
        ' it keeps its earlier contents.
        lstr_Size = lstr_ParamColumnSize.Split(";")
        For idx = 0 To lstr_Size.Length - 1
            If Integer.TryParse(lstr_Size(idx), tmpValue) Then
                Array.Resize(m_coParamColumnSize, i + 1)
                m_coParamColumnSize(i) = tmpValue
                i += 1
            End If
        Next
    End Sub

    '**************************************************************************
    'Method:    SetParamColumns
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       16.09.2019
    'Changed:
    '**************************************************************************
    Public Sub SetParamColumns(valDataGridView As System.Windows.Forms.DataGridView)
        Dim i As Integer
        Dim coDataGridViewColumn As System.Windows.Forms.DataGridViewColumn

        i = 0
        ' Copies each grid column's current width, in column-collection order, into the array slot
        ' at the same position.
        For Each coDataGridViewColumn In valDataGridView.Columns
            ' The array grows to fit the grid but never shrinks, so widths beyond the grid's
            ' column count survive from earlier loads.
            If i >= m_coParamColumnSize.Length Then
                'Security Array empty or not match number of Columns
                Array.Resize(m_coParamColumnSize, i + 1)
            End If
            m_coParamColumnSize(i) = coDataGridViewColumn.Width
            i += 1
        Next

    End Sub

    '**************************************************************************
    'Method:    SaveParamColumns
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       16.09.2019
    'Changed:
    '**************************************************************************
    Public Sub SaveParamColumns()
        Dim lstr_ParamColumnSize As String
        Dim lint_Size As Integer

        lstr_ParamColumnSize = ""
        ' Each width is followed by a semicolon, so {120, 80} is stored as "120;80;";
        ' LoadParamColumns skips the empty piece after the last separator.
        For Each lint_Size In m_coParamColumnSize
            lstr_ParamColumnSize &= lint_Size & ";"
        Next

        ' Same key that LoadParamColumns and DrawToDataGridView read.
        PropertyLib.SetParameter("PARAMCOLOUMNSIZE", lstr_ParamColumnSize)

    End Sub

    '**************************************************************************
    'Method:    DrawToTreeView
    'Decription_DE:
    'Decription_EN: Call tree rooteleemnt DrawToTree function
    '
    'Parameters:    valDevice As Object
    '               refTreeView as System.Windows.Forms.Treeview
    'Returncode:    
    'Created:       23.10.2018
    'Changed:
    '**************************************************************************
    Public Sub DrawToTreeView(ByVal valDevice As Object, ByRef refTreeView As System.Windows.Forms.TreeView)

        Const Const_Log As String = "DrawToTreeView"
        Dim lcoRootNode As ExTreeNode, lcoMc2FileNode As ExTreeNode

        ' The whole tree is rebuilt; the node added below is the only top-level node, which the
        ' DrawToTree call relies on by using Nodes(0).
        refTreeView.Nodes.Clear()

        ' An online module gets an Online node whose tag object is the module itself.
        If TypeOf valDevice Is DMC14Module Then
            'Insert a new node for the online device
            lcoRootNode = New ExTreeNode(LanguageSupport.GetNLSString("ONLINE"), valDevice)
            ' The icon is set only when the image list holds that key, so a missing image leaves
            ' the default icon.
            If refTreeView.ImageList.Images.ContainsKey("Online") Then
                lcoRootNode.ImageKey = "Online"
                lcoRootNode.SelectedImageKey = lcoRootNode.ImageKey
            End If

            refTreeView.Nodes.Add(lcoRootNode)
            m_coRootNode = lcoRootNode
        End If
        If TypeOf valDevice Is MC2_File Then
            Dim lcoMC2File As MC2_File
            lcoMC2File = CType(valDevice, MC2_File)
            ' An offline MC2 file gets a node showing its file name, tagged with the file object.
            lcoMc2FileNode = New ExTreeNode(LanguageSupport.GetNLSString("OFFLINE") & " (" & lcoMC2File.m_sFilename & ")", lcoMC2File)
            If refTreeView.ImageList.Images.ContainsKey("Offline") Then
                lcoMc2FileNode.ImageKey = "Offline"
                lcoMc2FileNode.SelectedImageKey = lcoMc2FileNode.ImageKey
            End If

            refTreeView.Nodes.Add(lcoMc2FileNode)
            m_coRootNode = lcoMc2FileNode
        End If

        ' Passes the device and language ID down the element tree, which fills the children of the
        ' single top node; ExpandAll then opens every level.
        m_coRootElement.DrawToTree(valDevice, refTreeView.Nodes(0), m_iLanguageID)
        refTreeView.ExpandAll()

    End Sub

    '**************************************************************************
    'Method:    ReDrawComparedTreeView
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       02.01.2020
    'Changed:
    '**************************************************************************
    Public Sub ReDrawComparedTreeView(valMC2File As MC2_File)

        ' Nothing to mark until DrawToTreeView has built a root node and a file to compare with is
        ' given.
        If m_coRootNode Is Nothing Or valMC2File Is Nothing Then
            'NOP
            Exit Sub
        End If

        ' Marks every folder in the existing tree before the compare node is added or renamed.
        ReDrawComparedTreeNode(m_coRootNode, valMC2File)

        ' Only one compare node exists per tree; comparing with another file updates its caption
        ' instead of adding a second node.
        If m_coCompareNode Is Nothing Then
            m_coCompareNode = New ExTreeNode(LanguageSupport.GetNLSString("COMPAREWITH") & " (" & valMC2File.m_sFilename & ")", valMC2File)
            m_coCompareNode.ImageKey = "Offline"
            m_coCompareNode.SelectedImageKey = m_coCompareNode.ImageKey

            ' Index 0 places it above the element folders under the root.
            m_coRootNode.Nodes.Insert(0, m_coCompareNode)
        Else
            'Update compare node text
            m_coCompareNode.Text = LanguageSupport.GetNLSString("COMPAREWITH") & " (" & valMC2File.m_sFilename & ")"
        End If


    End Sub

    '**************************************************************************
    'Method:    ReDrawComparedTreeNode
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       02.01.2020
    'Changed:
    '**************************************************************************
    Public Sub ReDrawComparedTreeNode(ByRef refNode As ExTreeNode, ByVal valMC2File As MC2_File)

        Dim lcoBMD_Element As BMD_Element, lclst_AttribElements As New List(Of BMD_Element)
        Dim lcoMC2_Element As MC2_Element

        ' Only nodes tagged with a BMD_Element are repainted; other nodes, such as the compare
        ' node, keep their icons, but their children are still visited below.
        If TypeOf refNode.MyObject Is BMD_Element Then
            lcoBMD_Element = refNode.MyObject
            ' Collects the attribute elements that GetSubElementsList reports for this element by
            ' type name.
            lcoBMD_Element.GetSubElementsList(lclst_AttribElements, "BMD_ATTRIBSElement")
            ' Resets to the plain folder icons first, so a folder marked by an earlier comparison
            ' is cleared when nothing differs now.
            refNode.ImageKey = "ClosedFolder"
            refNode.SelectedImageKey = "OpenFolder"

            For Each lcoBMD_ATTRIBSElement As BMD_ATTRIBSElement In lclst_AttribElements
                For Each lcoMC2_Element In valMC2File.m_coSubelements
                    ' Attribute and value must match on both index and slot; only the first
                    ' matching value element is examined.
                    If lcoBMD_ATTRIBSElement.m_iIndex = lcoMC2_Element.m_iIndex And lcoBMD_ATTRIBSElement.m_iSlot = lcoMC2_Element.m_iSlot Then
                        ' One value with m_bCompare False switches the whole folder to the compare
                        ' icons, and later matches never switch it back.
                        If lcoMC2_Element.m_bCompare = False Then
                            refNode.ImageKey = "ClosedFolderCompare"
                            refNode.SelectedImageKey = "OpenFolderCompare"
                        End If
                        Exit For 'Stop search when we found the object
                    End If
                Next
            Next
        End If

        ' Recurses depth first so every descendant is updated, whatever its tag type.
        For Each lcoExTreeNode As ExTreeNode In refNode.Nodes
            ReDrawComparedTreeNode(lcoExTreeNode, valMC2File)
        Next

    End Sub

    '**************************************************************************
    'Method:    DrawToDataGridView
    'Decription_DE:
    'Decription_EN: Call Element DrawToGrid function
    '
    'Parameters:    valDevice As Object
    '               refDataGridView as DataGridView
    '               valNode As ExTreeNode
    '               valStartCol As Integer
    '               valStartRow As Integer
    'Returncode:    
    'Created:       23.10.2018
    'Changed:
    '**************************************************************************
    Public Sub DrawToDataGridView(ByVal valDevice As Object, ByRef refDataGridView As System.Windows.Forms.DataGridView, valNode As ExTreeNode, ByVal valStartCol As Integer, ByVal valStartRow As Integer, valEditableValues As Boolean)

        Dim lstr_ColumnNAme As String
        Dim lstr_ColumnSize() As String

        'Cleaning old grid cell links
        If valEditableValues Then
            ' Links are dropped only before an editable draw; a read-only draw leaves earlier
            ' links in place.
            m_coGridCellLinks.Clear()
        End If

        'Git last column size from Dataase
        lstr_ColumnSize = (PropertyLib.GetParameter("PARAMCOLOUMNSIZE")).Split(";")
        ' Column names carry valStartCol as a suffix, so a second set of four columns can sit
        ' beside the first, for example param4 to status4 when valStartCol is 4.
        lstr_ColumnNAme = "param" & CStr(valStartCol)
        ' Existing columns are reused, so repeated draws only update width and flags.
        If refDataGridView.Columns.Contains(lstr_ColumnNAme) = False Then
            'Column not exist so add new
            refDataGridView.Columns.Add(lstr_ColumnNAme, LanguageSupport.GetNLSString("COLUMNPARAM"))
        End If
        Try
            ' The width index is valStartCol plus 0 for param, 1 for value, 2 for unit and 3 for
            ' status; with valStartCol 0 and stored widths {150, 220}, param gets 150, value 220,
            ' and unit and status fall to the Catch defaults of 100 and 125.
            refDataGridView.Columns(lstr_ColumnNAme).Width = m_coParamColumnSize((0 + (1 * valStartCol)))
        Catch
            refDataGridView.Columns(lstr_ColumnNAme).Width = 200
        End Try
        ' Sorting is off so clicking a header cannot reorder parameter rows.
        refDataGridView.Columns(lstr_ColumnNAme).SortMode = DataGridViewColumnSortMode.NotSortable
        refDataGridView.Columns(lstr_ColumnNAme).Resizable = DataGridViewTriState.True


        lstr_ColumnNAme = "value" & CStr(valStartCol)
        If refDataGridView.Columns.Contains(lstr_ColumnNAme) = False Then
            'Column not exist so add new
            refDataGridView.Columns.Add(lstr_ColumnNAme, LanguageSupport.GetNLSString("COLUMNVALUE"))
        End If
        Try
            refDataGridView.Columns(lstr_ColumnNAme).Width = m_coParamColumnSize((1 + (1 * valStartCol)))
        Catch
            refDataGridView.Columns(lstr_ColumnNAme).Width = 200
        End Try
        refDataGridView.Columns(lstr_ColumnNAme).SortMode = DataGridViewColumnSortMode.NotSortable
        refDataGridView.Columns(lstr_ColumnNAme).Resizable = DataGridViewTriState.True

        lstr_ColumnNAme = "unit" & CStr(valStartCol)
        If refDataGridView.Columns.Contains(lstr_ColumnNAme) = False Then
            'Column not exist so add new
            refDataGridView.Columns.Add(lstr_ColumnNAme, LanguageSupport.GetNLSString("COLUMNUNIT"))
        End If
        Try
            refDataGridView.Columns(lstr_ColumnNAme).Width = m_coParamColumnSize((2 + (1 * valStartCol)))
        Catch
            refDataGridView.Columns(lstr_ColumnNAme).Width = 100
        End Try
        refDataGridView.Columns(lstr_ColumnNAme).SortMode = DataGridViewColumnSortMode.NotSortable
        refDataGridView.Columns(lstr_ColumnNAme).Resizable = DataGridViewTriState.True

        lstr_ColumnNAme = "status" & CStr(valStartCol)
        If refDataGridView.Columns.Contains(lstr_ColumnNAme) = False Then
            'Column not exist so add new
            refDataGridView.Columns.Add(lstr_ColumnNAme, LanguageSupport.GetNLSString("COLUMNSTATUS"))
        End If
        Try
            refDataGridView.Columns(lstr_ColumnNAme).Width = m_coParamColumnSize((3 + (1 * valStartCol)))
        Catch
            refDataGridView.Columns(lstr_ColumnNAme).Width = 125
        End Try
        refDataGridView.Columns(lstr_ColumnNAme).SortMode = DataGridViewColumnSortMode.NotSortable
        refDataGridView.Columns(lstr_ColumnNAme).Resizable = DataGridViewTriState.True


        ' Only element-tagged nodes fill rows; for other nodes the columns are prepared but this
        ' method adds no rows.
        If TypeOf valNode.MyObject Is BMD_Element Then
            CType(valNode.MyObject, BMD_Element).DrawToGrid(valDevice, refDataGridView, m_iLanguageID, valStartCol, valStartRow, valEditableValues)
        End If

    End Sub

    '**************************************************************************
    'Method:    DrawGridViewEditingCell
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       12.06.2021
    'Changed:
    '**************************************************************************
    Public Sub DrawGridViewEditingCell(ByVal valGridViewCell As System.Windows.Forms.DataGridViewCell)

        Dim lcoParamValuePair As BMD_File.ParamValuePair
        Dim lcoBMD_ATTRIBSElement As BMD_ATTRIBSElement
        Dim lcoExComboBox As ExComboBox
        Dim lcoBMD_Element As BMD_Element

        'Check if we have information in grid cell link
        If m_coGridCellLinks.ContainsKey(valGridViewCell) Then
            lcoParamValuePair = m_coGridCellLinks(valGridViewCell)

            ' Walks the attribute subelements of the linked parameter; only ListField attributes
            ' get an overlay control, other types just record the original value.
            For Each lcoBMD_Element In lcoParamValuePair.m_coParamElement.m_coSubelements

                If TypeOf lcoBMD_Element Is BMD_ATTRIBSElement Then
                    lcoBMD_ATTRIBSElement = CType(lcoBMD_Element, BMD_ATTRIBSElement)

                    'Create an inputControl for correct parametertype
                    Select Case lcoBMD_ATTRIBSElement.m_eParameterType
                        Case BMD_ATTRIBSElement.Parametertype.ListField 'Create an combobox
                            ' The cell passed here is read back from MyObject by
                            ' EditCellControl_DropDownClosed to write the result.
                            lcoExComboBox = New ExComboBox(valGridViewCell)
                            lcoExComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                            ' Select and position controls
                            lcoExComboBox.Parent = valGridViewCell.DataGridView
                            ' Placed over the cell's displayed rectangle inside the grid, so it
                            ' covers the cell exactly.
                            lcoExComboBox.Bounds = valGridViewCell.DataGridView.GetCellDisplayRectangle(valGridViewCell.ColumnIndex, valGridViewCell.RowIndex, False)
                            lcoExComboBox.BackColor = valGridViewCell.Style.BackColor

                            'Fill items from Label element
                            For Each lcoBMD_Element2 As BMD_Element In lcoBMD_ATTRIBSElement.m_coSubelements
                                If TypeOf lcoBMD_Element2 Is BMD_LABELSElement Then
                                    With CType(lcoBMD_Element2, BMD_LABELSElement)
                                        ' Items come from the label text for the current language,
                                        ' one per line; with no such text the default language is
                                        ' used, and with neither the list stays empty.
                                        If .m_coLanguage.ContainsKey(m_iLanguageID) Then
                                            ' CChar keeps only the first character of vbCrLf, so
                                            ' the text is split at each carriage return.
                                            Dim clst_String = .m_coLanguage(m_iLanguageID).Split(CChar(vbCrLf))
                                            lcoExComboBox.Items.AddRange(clst_String)
                                        ElseIf .m_coLanguage.ContainsKey(Const_DefLanguageID) Then
                                            'Kein Text für diese Sprache verfügbar - Auf eine anerkannte Sprache zurückgreifen
                                            Dim clst_String = .m_coLanguage(Const_DefLanguageID).Split(CChar(vbCrLf))
                                            lcoExComboBox.Items.AddRange(clst_String)
                                        End If
                                    End With
                                End If
                            Next

                            ' Add EventHandlers
                            lcoExComboBox.Text = CStr(valGridViewCell.Value)
                            ' Setting Text above selects the item with that text if one exists;
                            ' the cell then holds the selected index, or -1 when nothing matched,
                            ' and m_sOrginalValue, recorded just after, is this index text, the
                            ' same form the close handler writes.
                            valGridViewCell.Value = lcoExComboBox.SelectedIndex
                            ' Opening the list at once lets one click on the cell go straight to
                            ' choosing.
                            lcoExComboBox.DroppedDown = True
                            ' The handler writes the choice and disposes the control when the list
                            ' closes.
                            AddHandler lcoExComboBox.DropDownClosed, AddressOf EditCellControl_DropDownClosed

                            ' Only one overlay is tracked; the close handler reads this field
                            ' rather than its sender.
                            m_coEditControl = lcoExComboBox
                    End Select

                    'Store the values before an editing take place
                    'Copy the Value from Grid Cell
                    m_sOrginalValue = CStr(valGridViewCell.Value)

                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' The overlay editor currently open, or Nothing after the close handler has run.
    ''' </summary>
    Public m_coEditControl As System.Windows.Forms.Control
    ''' <summary>
    ''' Runs when the overlay list closes: writes the chosen index as text, for example the third
    ''' item gives "2", and leaves the cell unchanged when nothing is selected.
    ''' </summary>
    Private Sub EditCellControl_DropDownClosed(sender As Object, e As System.EventArgs)

        Dim lcoExComboBox As ExComboBox
        Dim lcoDataGridViewCell As System.Windows.Forms.DataGridViewCell

        If TypeOf m_coEditControl Is ExComboBox Then
            lcoExComboBox = CType(m_coEditControl, ExComboBox)
            lcoDataGridViewCell = CType(lcoExComboBox.MyObject, System.Windows.Forms.DataGridViewCell)
            If lcoExComboBox.SelectedIndex >= 0 Then
                lcoDataGridViewCell.Value = CStr(lcoExComboBox.SelectedIndex)
            End If
            ' Ends the grid's own edit and clears the current cell after the value has been set
            ' directly.
            lcoDataGridViewCell.DataGridView.CancelEdit()
            lcoDataGridViewCell.DataGridView.CurrentCell = Nothing
        End If

        ' Disposing removes the overlay from the grid; resetting the field leaves room for the
        ' next DrawGridViewEditingCell call.
        m_coEditControl.Dispose()
        m_coEditControl = Nothing
    End Sub

    '**************************************************************************
    'Method:    ValidateGridViewEditingCell
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       26.08.2019
    'Changed:
    '**************************************************************************
    Public Function ValidateGridViewEditingCell(ByVal valGridViewCell As System.Windows.Forms.DataGridViewCell, ByVal valInputText As String, ByRef refErrorText As String) As Boolean

        Dim lcoParamValuePair As BMD_File.ParamValuePair
        Dim lcoBMD_ATTRIBSElement As BMD_ATTRIBSElement

        ' Starts as valid, so cells without a link pass.
        ValidateGridViewEditingCell = True
        refErrorText = "" 'Clear
        'Check if we have information in grid cell link
        If m_coGridCellLinks.ContainsKey(valGridViewCell) Then
            lcoParamValuePair = m_coGridCellLinks(valGridViewCell)

            'Found a param link, no check the parametertype and values
            For Each lcoBMD_Element As BMD_Element In lcoParamValuePair.m_coParamElement.m_coSubelements
                If TypeOf lcoBMD_Element Is BMD_ATTRIBSElement Then
                    lcoBMD_ATTRIBSElement = CType(lcoBMD_Element, BMD_ATTRIBSElement)

                    'Check Parametertype
                    Select Case lcoBMD_ATTRIBSElement.m_eParameterType
                        Case BMD_ATTRIBSElement.Parametertype.FloatEditField
                            Dim lbd_tmpVal As Double
                            ' Double.TryParse uses the current culture, so the decimal separator
                            ' follows the system settings.
                            ValidateGridViewEditingCell = Double.TryParse(valInputText, lbd_tmpVal)
                            If ValidateGridViewEditingCell = False Then
                                refErrorText = LanguageSupport.GetNLSString("GRIDVIEWFLOATERROR")
                                Exit Function
                            End If
                        Case BMD_ATTRIBSElement.Parametertype.SignedEditField
                            Dim lin_tmpVal As Integer
                            ' Integer.TryParse also rejects values outside the 32-bit range, for
                            ' example "3000000000".
                            ValidateGridViewEditingCell = Integer.TryParse(valInputText, lin_tmpVal)
                            If ValidateGridViewEditingCell = False Then
                                refErrorText = LanguageSupport.GetNLSString("GRIDVIEWSIGNEDINTERROR")
                                Exit Function
                            End If
                        Case BMD_ATTRIBSElement.Parametertype.UnsignedEditField
                            Dim lin_tmpVal As Integer
                            ValidateGridViewEditingCell = Integer.TryParse(valInputText, lin_tmpVal)
                            ' Unsigned input must parse as Integer and be zero or more: "-5"
                            ' parses but fails here.
                            ValidateGridViewEditingCell = ValidateGridViewEditingCell And lin_tmpVal >= 0
                            If ValidateGridViewEditingCell = False Then
                                refErrorText = LanguageSupport.GetNLSString("GRIDVIEWUNSIGNEDINTERROR")
                                Exit Function
                            End If
                        Case Else
                            ' Other parameter types skip the limit checks and return the result as
                            ' it stands.
                            Exit Function
                    End Select

                    'Check Min value
                    If lcoBMD_ATTRIBSElement.m_bLimitMinSet Then
                        ValidateGridViewEditingCell = TextToDouble(valInputText) >= lcoBMD_ATTRIBSElement.m_dLimitMin
                        If ValidateGridViewEditingCell = False Then
                            refErrorText = String.Format(LanguageSupport.GetNLSString("GRIDVIEWMINERROR"), lcoBMD_ATTRIBSElement.m_dLimitMin)
                            Exit Function
                        End If
                    End If

                    'Check Max Value
                    If lcoBMD_ATTRIBSElement.m_bLimitMaxSet Then
                        ' With a minimum of 0 and a maximum of 100, input "150" passes the type
                        ' and minimum checks and fails here, with 100 formatted into the message.
                        ValidateGridViewEditingCell = TextToDouble(valInputText) <= lcoBMD_ATTRIBSElement.m_dLimitMax
                        If ValidateGridViewEditingCell = False Then
                            refErrorText = String.Format(LanguageSupport.GetNLSString("GRIDVIEWMAXERROR"), lcoBMD_ATTRIBSElement.m_dLimitMax)
                            Exit Function
                        End If
                    End If
                End If
            Next
        End If

    End Function

    '**************************************************************************
    'Method:    UpdateDataFromGridView
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       28.08.2019
    'Changed:
    '**************************************************************************
    Public Sub UpdateDataFromGridView(ByVal valDevice As Object, ByVal valGridViewCell As System.Windows.Forms.DataGridViewCell)

        Dim lcoParamValuePair As BMD_File.ParamValuePair
        Dim lcoBMD_ATTRIBSElement As BMD_ATTRIBSElement, lstr_Value As String = ""

        ' Does nothing for a missing cell, a cell without a link or a link without a parameter.
        If valGridViewCell IsNot Nothing Then
            'We have a grid cell, check if we have a grid cell link (From MC2 file to grid)
            If m_coGridCellLinks.ContainsKey(valGridViewCell) Then
                lcoParamValuePair = m_coGridCellLinks(valGridViewCell)
                'Check if we had a ParametrElement
                If lcoParamValuePair.m_coParamElement IsNot Nothing Then
                    ' The attribute element is the key for the pending-write queue.
                    lcoBMD_ATTRIBSElement = lcoParamValuePair.m_coParamElement.Attribute

                    'Compare with original value
                    'Check if we had a value from Grid Cell
                    If valGridViewCell.Value IsNot Nothing Then
                        lstr_Value = CStr(valGridViewCell.Value)
                    End If

                    ' Compares with the text recorded by DrawGridViewEditingCell, so an edit that
                    ' leaves the text as it was queues nothing.
                    If lstr_Value <> m_sOrginalValue Then
                        'Value are changed an need writing
                        'HMI to Device write Changed Data List
                        If TypeOf valDevice Is DMC14Module Then
                            If m_coChangedData.ContainsKey(lcoBMD_ATTRIBSElement) Then
                                m_coChangedData(lcoBMD_ATTRIBSElement) = lstr_Value
                            Else
                                m_coChangedData.Add(lcoBMD_ATTRIBSElement, lstr_Value)
                            End If
                        End If

                        'HMI to Writeback (offline data) update the data Value SubElement or create new one
                        If TypeOf valDevice Is MC2_File Then
                            With CType(valDevice, MC2_File)
                                ' With no value element yet, a new one is created with the
                                ' attribute's slot and index and appended to the MC2 file.
                                If lcoParamValuePair.m_coValueElement Is Nothing Then
                                    'No Massdate Element present so create new one
                                    lcoParamValuePair.m_coValueElement = New MC2_Element(lcoBMD_ATTRIBSElement.m_iSlot, lcoBMD_ATTRIBSElement.m_iIndex, lstr_Value)
                                    .m_coSubelements.Add(lcoParamValuePair.m_coValueElement)
                                Else
                                    If lcoParamValuePair.m_coValueElement.Value <> lstr_Value Then
                                        lcoParamValuePair.m_coValueElement.Value = lstr_Value
                                    End If
                                End If
                                ' Offline edits are queued too, keyed the same way.
                                If m_coChangedData.ContainsKey(lcoBMD_ATTRIBSElement) Then
                                    m_coChangedData(lcoBMD_ATTRIBSElement) = lstr_Value
                                Else
                                    m_coChangedData.Add(lcoBMD_ATTRIBSElement, lstr_Value)
                                End If
                            End With
                        End If

                        ' ParamValuePair is a Structure, so a value element created above lives
                        ' only in this copy until it is stored back under the same cell.
                        m_coGridCellLinks(valGridViewCell) = lcoParamValuePair
                    End If

                    Dim llin_RowIdx As Integer = valGridViewCell.RowIndex
                    ' The row at the cell's index is redrawn whether or not anything changed, with
                    ' editing still enabled.
                    lcoParamValuePair.m_coParamElement.DrawToGrid(valDevice, valGridViewCell.DataGridView, m_iLanguageID, Nothing, llin_RowIdx, True)

                End If
            End If
        End If
    End Sub

    '**************************************************************************
    'Method:    WriteChangedData
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    valDevice As Object
    'Returncode:    Boolean
    'Created:       07.10.2019
    'Changed:
    '**************************************************************************
    Public Function WriteChangedData(ByVal valDevice As Object) As Boolean
        ' Set by each WriteParameter call and checked right after it in the same expression.
        Dim lbln_Cancelled As Boolean
        Dim lbln_AllWritten As Boolean = True
        ' With a device other than DMC14Module, or nothing queued, the function returns False; one
        ' failed or cancelled write makes it False as well. The queue is not cleared here;
        ' ResetChangedData does that.
        If TypeOf valDevice Is DMC14Module Then
            With CType(valDevice, DMC14Module)
                For Each lcoBMD_ATTRIBSElement As BMD_ATTRIBSElement In m_coChangedData.Keys
                    Dim lstr_Value As String = m_coChangedData(lcoBMD_ATTRIBSElement)
                    'WriteChanges
                    lbln_AllWritten = lbln_AllWritten And .WriteParameter(lcoBMD_ATTRIBSElement.m_iSlot, lcoBMD_ATTRIBSElement.m_iIndex, lstr_Value, lbln_Cancelled) And lbln_Cancelled = False
                    WriteChangedData = lbln_AllWritten
                Next
            End With
        End If
    End Function

    '**************************************************************************
    'Method:    ResetChangedData
    'Decription_DE:
    'Decription_EN: Reset the changed data list  to start after the last write
    '
    'Parameters:    
    'Returncode:    Boolean
    'Created:       08.10.2019
    'Changed:
    '**************************************************************************
    Public Function ResetChangedData() As Boolean
        ' Drops every queued write, online and offline alike.
        m_coChangedData.Clear()
    End Function

    '**************************************************************************
    'Method:    UploadParameter
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       22.09.2019
    'Changed:
    '**************************************************************************
    Public Function UploadParameter(valDMC14Module As DMC14Module, valMC2_File As MC2_File) As Boolean
        Dim lclst_ELements As New List(Of BMD_Element)
        Dim lbln_AllRead As Boolean = True

        ' Both objects are needed; otherwise nothing is read and the result is False.
        If valDMC14Module IsNot Nothing And valMC2_File IsNot Nothing Then

            'Clear original messdiagnosedate from MC2 Form bevore adding new data to list
            valMC2_File.m_coSubelements.Clear()

            'Upload all parameters form DMC14 to MC2 file
            m_coRootElement.GetSubElementsList(lclst_ELements, "BMD_ATTRIBSElement")
            ' After the clear above, the MC2 file ends up holding only values read in this pass,
            ' in attribute order.
            For Each lcoBMD_Element As BMD_Element In lclst_ELements
                Dim lcoBMD_ATTRIBSElement = CType(lcoBMD_Element, BMD_ATTRIBSElement)
                'Check if Data from Parameter was writeable
                If lcoBMD_ATTRIBSElement.m_bFlag_NoUpLoadDownload = False Then
                    Dim lstr_ResultValue As String = ""
                    Dim lbln_Cacelled As Boolean

                    Dim lbln_ReadOk = valDMC14Module.ReadParameter(lcoBMD_ATTRIBSElement.m_iSlot, lcoBMD_ATTRIBSElement.m_iIndex, lstr_ResultValue, lbln_Cacelled)
                    ' A value is stored only when the read succeeded and was not cancelled; a
                    ' failed read leaves no element, so the file then lacks that parameter.
                    If lbln_ReadOk And lbln_Cacelled = False Then
                        'All is ok so add Parameter to MC2 device submenue
                        Dim lcoMC2_Element As New MC2_Element(lcoBMD_ATTRIBSElement.m_iSlot, lcoBMD_ATTRIBSElement.m_iIndex, lstr_ResultValue)
                        valMC2_File.m_coSubelements.Add(lcoMC2_Element)
                    End If

                    'Set back the result value; one failed read keeps it False
                    lbln_AllRead = lbln_AllRead And lbln_ReadOk And Not lbln_Cacelled
                    UploadParameter = lbln_AllRead
                End If

                ' Progress counts every attribute, skipped or not: the third of 40 shows "3/40".
                Dim llng_currentCount = lclst_ELements.IndexOf(lcoBMD_Element) + 1
                Dim llng_totalCount = lclst_ELements.Count

                frmWait.lblInfo.Text = LanguageSupport.GetNLSString("PARAMREADING") & " " & CStr(llng_currentCount) & "/" & CStr(llng_totalCount)
                frmWait.ProgressBar.Maximum = llng_totalCount
                frmWait.ProgressBar.Value = llng_currentCount
                ' DoEvents lets the wait form repaint and process a cancel click during the loop.
                Application.DoEvents()

                ' A cancel ends the upload at once with False; values read so far stay in the MC2
                ' file.
                If frmWait.m_bCancel Then
                    'User cancel reading
                    Return False
                End If

            Next
        End If
    End Function

    ''' <summary>
    ''' Builds the print list, prints it, then empties it; PrintDocument.Print raises PrintPage once
    ''' per page before it returns.
    ''' </summary>
    Public Function Print(valPrinterSettings As System.Drawing.Printing.PrinterSettings, valMC2File As MC2_File) As Boolean
        Dim lcoPrintDocument As New System.Drawing.Printing.PrintDocument
        lcoPrintDocument.PrinterSettings = valPrinterSettings
        AddHandler lcoPrintDocument.PrintPage, AddressOf PrintPage
        ' An empty starting path makes top-level folders print as a backslash followed by their
        ' caption.
        GetPrintableObjects(m_coRootElement, valMC2File, "")
        lcoPrintDocument.Print()
        m_coPrintObjects.Clear()
    End Function
    ''' <summary>
    ''' Walks the element tree depth first and appends folder paths and parameter pairs to
    ''' m_coPrintObjects in tree order.
    ''' </summary>
    Private Sub GetPrintableObjects(valElement As BMD_Element, valMC2File As MC2_File, valFolderPath As String)

        Dim lcoBMD_PARAMElement As BMD_PARAMElement
        Dim lcoParamValuePair As BMD_File.ParamValuePair
        Dim lcoMC2_Element As MC2_Element, lstr_NewFolderpath As String

        lstr_NewFolderpath = valFolderPath

        For Each lcoBMD_Element As BMD_Element In valElement.m_coSubelements

            'Check if subelement folder
            If TypeOf lcoBMD_Element Is BMD_FOLDERElement Then
                ' Paths grow by one backslash and caption per folder level, for example "\A\B" for
                ' folder B inside folder A.
                lstr_NewFolderpath = valFolderPath & "\" & lcoBMD_Element.Caption(m_iLanguageID)
                ' If the previous entry is a folder path with nothing printed under it, it is
                ' replaced, so "\A" followed directly by "\A\B" leaves only "\A\B" as a heading.
                If m_coPrintObjects.Count - 1 >= 0 Then
                    If TypeOf m_coPrintObjects(m_coPrintObjects.Count - 1) Is String Then
                        'If last added Object string so pathfolder skip print objekt with same folder path
                        m_coPrintObjects.RemoveAt(m_coPrintObjects.Count - 1)
                    End If
                End If
                m_coPrintObjects.Add(lstr_NewFolderpath)
            End If

            'Check if subelement PARAMElement
            If TypeOf lcoBMD_Element Is BMD_PARAMElement Then
                lcoBMD_PARAMElement = CType(lcoBMD_Element, BMD_PARAMElement)
                With lcoBMD_PARAMElement
                    ' For each attribute under the parameter, the first MC2 element with the same
                    ' index and slot is taken; with no match the value stays Nothing and only the
                    ' caption prints.
                    lcoParamValuePair = New BMD_File.ParamValuePair
                    lcoParamValuePair.m_coParamElement = lcoBMD_PARAMElement
                    For Each lcoAttrib As BMD_Element In .m_coSubelements
                        If TypeOf lcoAttrib Is BMD_ATTRIBSElement Then
                            With CType(lcoAttrib, BMD_ATTRIBSElement)
                                'Find MC2 value Element for this Params
                                For Each lcoMC2_Element In valMC2File.m_coSubelements
                                    If lcoMC2_Element.m_iIndex = .m_iIndex And lcoMC2_Element.m_iSlot = .m_iSlot Then
                                        lcoParamValuePair.m_coValueElement = lcoMC2_Element
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                    Next
                End With
                m_coPrintObjects.Add(lcoParamValuePair)
            End If

            ' Recurses into every subelement, folder or not, passing the latest folder path seen
            ' at this level.
            GetPrintableObjects(lcoBMD_Element, valMC2File, lstr_NewFolderpath)
        Next
    End Sub
    ''' <summary>
    ''' Called once per page; draws a header and then as many print-list entries as fit, in two
    ''' columns.
    ''' </summary>
    Private Sub PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        ' Static locals persist between calls on this instance, carrying the next entry index and
        ' page number from one page to the next.
        Static lint_NextStartIndex As Integer = 0, lint_PageCount As Integer = 1
        Dim X = e.MarginBounds.Left, Y = e.MarginBounds.Top
        Dim lfon_Caption = New System.Drawing.Font("Arial Black", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim lfon_Folder = New System.Drawing.Font("Arial", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim lfon_Date = New System.Drawing.Font("Arial", 14, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim lfon_Param = New System.Drawing.Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim lfon_Value = New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        Y += 24
        ' The caption starts two thirds of the way across the margin width.
        e.Graphics.DrawString("PRIDATRA", lfon_Caption, System.Drawing.Brushes.Black, New Point(e.MarginBounds.Left + ((e.MarginBounds.Width) - (e.MarginBounds.Width / 3)), Y))
        Y += 24
        ' The page number follows the localized caption text and is closed with a parenthesis.
        e.Graphics.DrawString(LanguageSupport.GetNLSString("PRINTCAPTION") & lint_PageCount & ")", lfon_Folder, System.Drawing.Brushes.Black, New Point(X, Y))
        Y += 22
        e.Graphics.DrawString(Now.ToLongDateString & " " & Now.ToLongTimeString, lfon_Date, System.Drawing.Brushes.Black, New Point(X, Y))
        Y += 16
        e.Graphics.DrawString(m_sFilename, lfon_Date, System.Drawing.Brushes.Black, New Point(X, Y))
        Y += 24
        ' Starts where the previous page stopped.
        For i = lint_NextStartIndex To m_coPrintObjects.Count - 1
            Dim obj = m_coPrintObjects(i)

            'Print if Folder String
            If TypeOf obj Is String Then
                ' Folder headings always start at the left margin; if the last parameter was in
                ' the right column, a new row is begun first.
                If X <> e.MarginBounds.Left Then
                    X = e.MarginBounds.Left : Y += 20
                End If
                Dim lstr_FolderText As String = CStr(obj)
                ' A rule across the full margin width is drawn at the heading's top edge.
                e.Graphics.DrawLine(System.Drawing.Pens.Black, X, Y, e.MarginBounds.Left + e.MarginBounds.Width, Y)
                e.Graphics.DrawString(lstr_FolderText, New System.Drawing.Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Pixel), System.Drawing.Brushes.Black, New Point(X, Y))
                Y += 14
            End If

            'Print if Paramter Object
            If TypeOf obj Is ParamValuePair Then
                Dim lcoParamValuePair As ParamValuePair = CType(obj, ParamValuePair)
                ' The caption is drawn at X and the value a third of the margin width to its
                ' right.
                e.Graphics.DrawString(lcoParamValuePair.m_coParamElement.Caption(m_iLanguageID), lfon_Param, System.Drawing.Brushes.Black, New Point(X, Y))
                'Print Value if exist
                If Not lcoParamValuePair.m_coValueElement Is Nothing Then
                    Dim lstr_Value As String = lcoParamValuePair.m_coValueElement.Value & " " & lcoParamValuePair.m_coParamElement.Attribute.m_sUnit
                    Dim lstr_NewValueLine As String = ""
                    ' Wraps long values: characters move from the end of lstr_Value to the front
                    ' of lstr_NewValueLine until the rest measures under (margin width + 150) / 6,
                    ' about 133 for a 650-wide margin; that part is drawn and the remainder is
                    ' tried on the next line, 14 lower.
                    While lstr_Value.Length > 0
                        If e.Graphics.MeasureString(lstr_Value, New Font("Arial", 12)).Width < ((e.MarginBounds.Width + 150) / 6) Then
                            e.Graphics.DrawString(lstr_Value, lfon_Value, System.Drawing.Brushes.Black, New Point(X + (e.MarginBounds.Width / 3), Y))
                            lstr_Value = ""
                            If lstr_NewValueLine.Length > 0 Then
                                'print new value line
                                lstr_Value = lstr_NewValueLine
                                lstr_NewValueLine = ""
                                Y += 14
                            End If
                        Else
                            lstr_NewValueLine = lstr_Value.Chars(lstr_Value.Length - 1) & lstr_NewValueLine
                            lstr_Value = lstr_Value.Remove(lstr_Value.Length - 1)
                        End If
                    End While
                End If
                ' Alternates columns: after a left entry the next goes to the middle of the
                ' margin; after a right entry it returns to the left on a new row 14 lower.
                If X = e.MarginBounds.Left Then
                    X = e.MarginBounds.Left + ((e.MarginBounds.Width) / 2)
                Else
                    X = e.MarginBounds.Left : Y += 14
                End If
            End If


            ' Stops when less than 20 units remain above the bottom margin; the next page resumes
            ' at the following entry.
            If Y + 20 > e.MarginBounds.Top + e.MarginBounds.Height Then
                e.HasMorePages = True : lint_NextStartIndex = i + 1 : lint_PageCount += 1
                Exit For
            End If
        Next
        ' After the last page the statics return to their start values, so the next Print begins
        ' at entry 0 on page 1.
        If e.HasMorePages = False Then
            lint_NextStartIndex = 0 : lint_PageCount = 1
        End If
    End Sub

#End Region

#Region "Private Methode"

    '**************************************************************************
    'Method:    LanguageIDtoLanguageDeviceID
    'Decription_DE:
    'Decription_EN:
    '
    'Parameters:    
    'Returncode:    
    'Created:       16.10.2018
    'Changed:
    '**************************************************************************
    Private Function LanguageIDtoLanguageDeviceID(ByVal valLangID As Integer) As Integer

        ' And &HFF keeps the low eight bits: &H0109 gives 9 and &H1207 gives 7.
        LanguageIDtoLanguageDeviceID = valLangID And &HFF

    End Function

#End Region

End Class
