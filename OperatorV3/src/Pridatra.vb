' Builds an in-memory tree from an XML description: each child node becomes a BMD_Element, and
' FOLDER, LABELS, PARAM and ATTRIBS nodes become subclasses that parse their own attributes. The
' tree is drawn into a tree view, where only folder nodes are added, or into a four-column
' DataGridView, as folder header rows followed by parameter rows whose values come from an
' MC2_File or a DMC14Module passed as the device. Captions come from LABELS children, falling back
' to the default language and then to the TEXT attribute, while visibility and editability come
' from the ATTRIBS child. Grid drawing carries row and column positions through ByRef counters and
' checks frmWait.m_bCancel after each child so a long draw can stop early.
Option Explicit On

Imports System.Xml
''' <summary>
''' Generic node of the description tree; subclasses add behaviour for the node kinds they parse,
''' and every other node kind stays a plain BMD_Element that just holds its children.
''' </summary>
Public Class BMD_Element
    ''' <summary>
    ''' Caption of last resort, read from the TEXT attribute; stays Nothing when the attribute is
    ''' missing.
    ''' </summary>
    Public m_sText As String

    ''' <summary>
    ''' Owning file shared by the whole tree; parameter drawing uses its pending changes and grid
    ''' cell links.
    ''' </summary>
    Public m_coFile As BMD_File
    Public m_coParent As BMD_Element
    ''' <summary>
    ''' Children in document order; drawing and searching walk this list in that order.
    ''' </summary>
    Public m_coSubelements As New List(Of BMD_Element)

    ''' <summary>
    ''' Looks only at direct children and returns the first ATTRIBS element, or Nothing if there is
    ''' none.
    ''' </summary>
    Public ReadOnly Property Attribute() As BMD_ATTRIBSElement
        Get
            For Each subEle As BMD_Element In Me.m_coSubelements
                If TypeOf subEle Is BMD_ATTRIBSElement Then
                    Return DirectCast(subEle, BMD_ATTRIBSElement)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Default property, so element(id) yields a caption. The first LABELS child holding either the
    ''' requested or the default language wins; a LABELS child with neither is skipped. Example:
    ''' request 7, labels hold only the default language, so the default text is returned; with no
    ''' matching LABELS child at all, m_sText is returned.
    ''' </summary>
    Default Public ReadOnly Property Caption(ByVal valLanguageID As Integer) As String
        Get
            For Each subEle As BMD_Element In Me.m_coSubelements
                If TypeOf subEle Is BMD_LABELSElement Then
                    Dim objLabels As BMD_LABELSElement = DirectCast(subEle, BMD_LABELSElement)
                    If objLabels.m_coLanguage.ContainsKey(valLanguageID) Then
                        Return objLabels.m_coLanguage(valLanguageID)
                    End If
                    If objLabels.m_coLanguage.ContainsKey(BMD_File.Const_DefLanguageID) Then
                        Return objLabels.m_coLanguage(BMD_File.Const_DefLanguageID)
                    End If
                End If
            Next
            Return Me.m_sText
        End Get
    End Property

    ''' <summary>
    ''' Leaves file, parent and text unset and parses nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Recursive build: each subclass constructor calls back into this one, so the whole subtree is
    ''' parsed before the call returns. Node names are compared in upper case, so "folder" and
    ''' "FOLDER" are treated alike.
    ''' </summary>
    Public Sub New(ByVal valFile As BMD_File, ByVal valParent As BMD_Element, ByVal valNode As XmlNode)
        m_coFile = valFile
        m_coParent = valParent
        If valNode.Attributes("TEXT") IsNot Nothing Then
            m_sText = valNode.Attributes("TEXT").Value
        End If


        For Each subNode As XmlNode In valNode.ChildNodes
            Dim coNewSubElement As BMD_Element = Nothing
            Select Case subNode.Name.ToUpper
                Case "FOLDER"
                    coNewSubElement = New BMD_FOLDERElement(valFile, Me, subNode)
                Case "LABELS"
                    coNewSubElement = New BMD_LABELSElement(valFile, Me, subNode)
                Case "PARAM"
                    coNewSubElement = New BMD_PARAMElement(valFile, Me, subNode)
                Case "ATTRIBS"
                    coNewSubElement = New BMD_ATTRIBSElement(valFile, Me, subNode)
                Case Else
                    coNewSubElement = New BMD_Element(valFile, Me, subNode)
            End Select
            If coNewSubElement IsNot Nothing Then m_coSubelements.Add(coNewSubElement)
        Next subNode
    End Sub

    ''' <summary>
    ''' Adds no tree node of its own and passes the same RootNode down, so folders nested under
    ''' plain elements attach to the nearest drawn ancestor.
    ''' </summary>
    Public Overridable Sub DrawToTree(ByVal valDevice As Object, ByVal RootNode As ExTreeNode, ByVal valLanguageID As Integer)
        For Each subEle As BMD_Element In Me.m_coSubelements
            subEle.DrawToTree(valDevice, RootNode, valLanguageID)
        Next
    End Sub

    ''' <summary>
    ''' Folder children are skipped, so nested folders get no grid rows from here. DoEvents lets the
    ''' wait form set its cancel flag; returning then leaves the remaining children undrawn while
    ''' refRow already points past the last row drawn.
    ''' </summary>
    Public Overridable Sub DrawToGrid(ByVal valDevice As Object, ByVal refDataGridView As DataGridView, ByVal valLanguageID As Integer, ByRef refCol As Integer, ByRef refRow As Integer, ByVal valEditableValues As Boolean)
        For Each subEle As BMD_Element In Me.m_coSubelements
            If TypeOf subEle Is BMD_FOLDERElement Then Continue For
            subEle.DrawToGrid(valDevice, refDataGridView, valLanguageID, refCol, refRow, valEditableValues)
            Application.DoEvents()
            If frmWait.m_bCancel Then Return
        Next
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order: each element is added before its own descendants, and descendants
    ''' inside nested folders are included. valClassName must equal the exact TypeName; an empty
    ''' name collects everything. The list is created when Nothing and appended to otherwise.
    ''' </summary>
    Public Sub GetSubElementsList(ByRef refList As List(Of BMD_Element), Optional ByVal valClassName As String = "")
        If refList Is Nothing Then refList = New List(Of BMD_Element)
        For Each subEle As BMD_Element In Me.m_coSubelements
            If valClassName = "" Or valClassName = TypeName(subEle) Then
                refList.Add(subEle)
            End If
            subEle.GetSubElementsList(refList, valClassName)
        Next
    End Sub

End Class

''' <summary>
''' Folder node: shown in the tree and drawn as a coloured header row in the grid.
''' </summary>
Public Class BMD_FOLDERElement : Inherits BMD_Element

    ''' <summary>
    ''' Tree node made for this folder; stays Nothing while the folder is not displayable.
    ''' </summary>
    Public m_coNode As ExTreeNode

    ''' <summary>
    ''' A folder without an ATTRIBS child is never displayable. Otherwise it is hidden by the
    ''' InvisibleInExplorer or NoUpLoadDownload flag, by Disabled user access, or when no parameter
    ''' anywhere below it is displayable for this device.
    ''' </summary>
    Default Public ReadOnly Property Displayable(ByVal valDevice As Object) As Boolean
        Get
            Dim bme As BMD_ATTRIBSElement = Attribute
            If bme IsNot Nothing Then
                Return (Not bme.m_bFlag_InvisibleInExplorer) And (Not bme.m_bFlag_NoUpLoadDownload) And (bme.m_eAcess_User <> BMD_ATTRIBSElement.Acessmode.Disabled) And (Me.DisplayableSubelements(valDevice) > 0)
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Counts descendant parameters, including those in nested folders, that have an ATTRIBS child
    ''' and pass their own Displayable check. Example: three parameters, one with slot 0, gives 2.
    ''' </summary>
    Public ReadOnly Property DisplayableSubelements(ByVal valDevice As Object) As Integer
        Get
            Dim iReturn As Integer = 0
            Dim lstParams As New List(Of BMD_Element)
            GetSubElementsList(lstParams, "BMD_PARAMElement")
            For Each param As BMD_Element In lstParams
                If TypeOf param Is BMD_PARAMElement And param.Attribute IsNot Nothing AndAlso DirectCast(param, BMD_PARAMElement).Displayable(valDevice) Then
                    iReturn += 1
                End If
            Next
            Return iReturn
        End Get
    End Property

    Public Sub New(ByVal valFile As BMD_File, ByVal valParent As BMD_Element, ByVal valNode As XmlNode)
        MyBase.New(valFile, valParent, valNode)
    End Sub

    ''' <summary>
    ''' A hidden folder hides its whole subtree, including displayable subfolders. Parameters and
    ''' labels add no nodes, so the resulting tree holds folders only.
    ''' </summary>
    Public Overrides Sub DrawToTree(ByVal valDevice As Object, ByVal RootNode As ExTreeNode, ByVal valLanguageID As Integer)
        Dim attrib As BMD_ATTRIBSElement = Me.Attribute
        If Me.Displayable(valDevice) Then
            Dim NewNode As New ExTreeNode(Me.Caption(valLanguageID), Me)
            If NewNode Is Nothing Then NewNode = New ExTreeNode(m_sText, Me)
            RootNode.Nodes.Add(NewNode)
            Me.m_coNode = NewNode
            For i As Integer = 0 To m_coSubelements.Count - 1
                m_coSubelements(i).DrawToTree(valDevice, NewNode, valLanguageID)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unlike the tree, no Displayable check is made here, so the header row is always drawn. Cyan
    ''' marks an editable grid and yellow a read-only one; all four cells are locked and only the
    ''' first gets the caption.
    ''' </summary>
    Public Overrides Sub DrawToGrid(ByVal valDevice As Object, ByVal refDataGridView As DataGridView, ByVal valLanguageID As Integer, ByRef refCol As Integer, ByRef refRow As Integer, ByVal valEditableValues As Boolean)
        ' Rows are added one at a time, which assumes refRow is at most one past the last row.
        ' Example: rows 0 to 4 exist and refRow is 5, so one row is added. Columns refCol to
        ' refCol+3 must already exist.
        If refRow > refDataGridView.Rows.Count - 1 Then
            refDataGridView.Rows.Add()
        End If
        Dim cColor As Color
        If valEditableValues Then
            cColor = Color.Cyan
        Else
            cColor = Color.Yellow
        End If

        refDataGridView(refCol, refRow).Style.BackColor = cColor
        refDataGridView(refCol, refRow).ReadOnly = True
        refDataGridView(refCol, refRow).Value = Me.Caption(valLanguageID)
        refDataGridView(refCol + 1, refRow).Style.BackColor = cColor
        refDataGridView(refCol + 1, refRow).ReadOnly = True
        refDataGridView(refCol + 2, refRow).Style.BackColor = cColor
        refDataGridView(refCol + 2, refRow).ReadOnly = True
        refDataGridView(refCol + 3, refRow).Style.BackColor = cColor
        refDataGridView(refCol + 3, refRow).ReadOnly = True
        refRow += 1
        For Each subEle As BMD_Element In Me.m_coSubelements
            If TypeOf subEle Is BMD_FOLDERElement Then Continue For
            subEle.DrawToGrid(valDevice, refDataGridView, valLanguageID, refCol, refRow, valEditableValues)
            Application.DoEvents()
            If frmWait.m_bCancel Then Return
        Next
    End Sub

End Class

''' <summary>
''' Holds per-language caption text parsed from LABEL child nodes.
''' </summary>
Public Class BMD_LABELSElement : Inherits BMD_Element

    ''' <summary>
    ''' Language ID to text; when an ID repeats, the first text is kept.
    ''' </summary>
    Public m_coLanguage As New Dictionary(Of Integer, String)

    Public Sub New(ByVal valFile As BMD_File, ByVal valParent As BMD_Element, ByVal valNode As XmlNode)
        MyBase.New(valFile, valParent, valNode)
        For Each subNode As XmlNode In valNode.ChildNodes
            ' The part of the child name after the five letters of "LABEL" is the language ID, for
            ' example "LABEL7" gives 7; CInt throws when that part is not numeric.
            Dim valLanguage As Integer = CInt(subNode.Name.Substring(Len("LABEL")))
            Dim valLabel As String = ""
            ' TEXT takes precedence; otherwise VALUE00000, VALUE00001 and on are joined with vbCr,
            ' which list fields later split on. Example: "Off" and "On" give "Off" & vbCr & "On".
            ' With neither attribute an empty string is stored.
            If (subNode.Attributes("TEXT") IsNot Nothing) Then
                valLabel = subNode.Attributes("TEXT").Value
            ElseIf subNode.Attributes("VALUE00000") IsNot Nothing Then
                valLabel = subNode.Attributes("VALUE00000").Value
                Dim i As Integer = 1
                ' Stops at the first missing number, so VALUE00003 is ignored when VALUE00002 is
                ' absent.
                Do While subNode.Attributes("VALUE" & i.ToString.PadLeft(5, "0"c)) IsNot Nothing
                    valLabel &= vbCr & subNode.Attributes("VALUE" & i.ToString.PadLeft(5, "0"c)).Value
                    i += 1
                Loop
            End If
            If Not m_coLanguage.ContainsKey(valLanguage) Then m_coLanguage.Add(valLanguage, valLabel)

        Next
    End Sub

End Class

''' <summary>
''' Parameter node: one grid row with caption, value, unit and state.
''' </summary>
Public Class BMD_PARAMElement : Inherits BMD_Element

    ''' <summary>
    ''' Requires an ATTRIBS child, no InvisibleInExplorer flag, slot 1 to 5, index above 0 and user
    ''' access other than Disabled; NoUpLoadDownload hides it only for a DMC14Module. A missing or
    ''' unparsable slot or index stays 0, so such a parameter is hidden.
    ''' </summary>
    Default Public ReadOnly Property Displayable(ByVal valDevice As Object) As Boolean
        Get
            Dim bme As BMD_ATTRIBSElement = Attribute
            If bme IsNot Nothing Then
                Return (Not bme.m_bFlag_InvisibleInExplorer) And (Not (TypeOf valDevice Is DMC14Module And bme.m_bFlag_NoUpLoadDownload)) And bme.m_iSlot <= 5 And bme.m_iSlot > 0 And bme.m_iIndex > 0 And bme.m_eAcess_User <> BMD_ATTRIBSElement.Acessmode.Disabled
            End If
            Return False
        End Get
    End Property

    Public Sub New(ByVal valFile As BMD_File, ByVal valParent As BMD_Element, ByVal valNode As XmlNode)
        MyBase.New(valFile, valParent, valNode)
    End Sub

    ''' <summary>
    ''' Draws and consumes a row only when displayable; otherwise refRow is untouched.
    ''' </summary>
    Public Overrides Sub DrawToGrid(ByVal valDevice As Object, ByVal refDataGridView As DataGridView, ByVal valLanguageID As Integer, ByRef refCol As Integer, ByRef refRow As Integer, ByVal valEditableValues As Boolean)
        'Visualisieren (zeichnen des Elementes auf das Grid)

        If Me.Displayable(valDevice) Then

            Dim bme As BMD_ATTRIBSElement = Me.Attribute
            If bme IsNot Nothing Then

                ' Links the value cell back to this parameter and, for an MC2 device, to the
                ' matched value element; stored in m_coGridCellLinks at the end when values are
                ' editable.
                Dim valPair As New BMD_File.ParamValuePair
                valPair.m_coParamElement = Me
                Dim bMc2Changed As Boolean

                If refRow > refDataGridView.RowCount - 1 Then
                    refDataGridView.Rows.Add()
                End If

                Dim coCell_Caption As DataGridViewCell = refDataGridView(refCol, refRow)
                Dim objCell_Value As DataGridViewCell = refDataGridView(refCol + 1, refRow)
                Dim coCell_Unit As DataGridViewCell = refDataGridView(refCol + 2, refRow)
                Dim coCell_State As DataGridViewCell = refDataGridView(refCol + 3, refRow)

                coCell_Caption.Style.BackColor = Color.LightGray
                coCell_Caption.Style.ForeColor = Color.Black
                coCell_Caption.Value = Me.m_sText
                coCell_Caption.ReadOnly = True
                coCell_Caption.Value = ""

                objCell_Value.Style.BackColor = Color.White
                objCell_Value.Style.ForeColor = Color.Black
                objCell_Value.ReadOnly = False
                objCell_Value.Value = ""

                coCell_Unit.Style.BackColor = Color.LightGray
                coCell_Unit.Style.ForeColor = Color.Black
                coCell_Unit.ReadOnly = True
                coCell_Unit.Value = ""
                coCell_State.Style.BackColor = Color.LightGray
                coCell_State.Style.ForeColor = Color.Black
                coCell_State.ReadOnly = True
                coCell_State.Value = ""

                ' State text depends on the device type; any other device leaves it empty.
                If TypeOf valDevice Is MC2_File Then
                    coCell_State.Value = LanguageSupport.GetNLSString("OFFLINE")
                End If
                If TypeOf valDevice Is DMC14Module Then coCell_State.Value = LanguageSupport.GetNLSString("ONLINE")

                coCell_Caption.Value = Me.Caption(valLanguageID)


                'Wert in Message Controles enhalten?

                If TypeOf valDevice Is MC2_File Then
                    Dim coMc2File As MC2_File = DirectCast(valDevice, MC2_File)
                    Dim coTempMc2Element As MC2_Element = Nothing
                    ' The first MC2 element with the same index and slot supplies the value; with
                    ' no match the value stays empty and the pair has no value element. m_bCompare
                    ' equal to TriState.False marks the value yellow later.
                    For Each coTempMc2Element In coMc2File.m_coSubelements
                        If coTempMc2Element.m_iIndex = bme.m_iIndex And coTempMc2Element.m_iSlot = bme.m_iSlot Then
                            objCell_Value.Value = coTempMc2Element.Value
                            valPair.m_coValueElement = coTempMc2Element
                            If coTempMc2Element.m_bChanged Then coCell_State.Value = LanguageSupport.GetNLSString("CHANGED")
                            bMc2Changed = (coTempMc2Element.m_bCompare = TriState.False)
                            Exit For
                        End If
                    Next
                End If


                If TypeOf valDevice Is DMC14Module Then
                    Dim coDmc As DMC14Module = DirectCast(valDevice, DMC14Module)

                    ' Pending edits keyed by the ATTRIBS element take precedence, and the device
                    ' is not read then.
                    If m_coFile.m_coChangedData.ContainsKey(bme) Then
                        coCell_State.Value = LanguageSupport.GetNLSString("CHANGED")
                        objCell_Value.Value = m_coFile.m_coChangedData(bme)
                    Else
                        Dim strValue As String = ""
                        Dim bIsInvalid As Boolean
                        ' A failed read or an invalid result shows a red INVALID state and locks
                        ' the value cell, leaving it empty.
                        Dim bResult As Boolean = coDmc.ReadParameter(bme.m_iSlot, bme.m_iIndex, strValue, bIsInvalid)
                        If bIsInvalid Or Not bResult Then
                            coCell_State.Value = LanguageSupport.GetNLSString("INVALID")
                            coCell_State.Style.ForeColor = Color.Red
                            objCell_Value.ReadOnly = True
                        Else
                            objCell_Value.Value = strValue
                        End If
                    End If

                End If

                ' The value cell stays editable only when the grid is editable and at least one of
                ' the five access levels, not only the user level, is ReadWrite; otherwise it
                ' turns gray and locked.
                If Not valEditableValues Or Not ((bme.m_eAcess_Nobody = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or (bme.m_eAcess_User = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or (bme.m_eAcess_Maintenance = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or (bme.m_eAcess_Specialist = BMD_ATTRIBSElement.Acessmode.ReadWrite) Or (bme.m_eAcess_Manufacturer = BMD_ATTRIBSElement.Acessmode.ReadWrite)) Then
                    objCell_Value.Style.BackColor = Color.LightGray
                    objCell_Value.ReadOnly = True
                End If

                ' Runs after the gray styling, so a changed MC2 value shows yellow even on a
                ' locked cell.
                If bMc2Changed Then
                    objCell_Value.Style.BackColor = Color.Yellow
                End If

                ' For list fields the raw value is a zero-based index into the vbCr-separated
                ' labels under ATTRIBS, in the requested or else the default language. Example:
                ' "1" with "Off" & vbCr & "On" becomes "On"; a value that is not an integer is
                ' left as it is.
                If bme.m_eParameterType = BMD_ATTRIBSElement.Parametertype.ListField Then
                    For Each coSubElement As BMD_Element In bme.m_coSubelements
                        If TypeOf coSubElement Is BMD_LABELSElement Then
                            Dim coTempLabel As BMD_LABELSElement = DirectCast(coSubElement, BMD_LABELSElement)
                            If coTempLabel.m_coLanguage.ContainsKey(valLanguageID) Then
                                Dim strList() As String = coTempLabel.m_coLanguage(valLanguageID).Split(CChar(vbCr))
                                Dim iIndex As Integer
                                If Integer.TryParse(CStr(objCell_Value.Value), iIndex) Then objCell_Value.Value = strList(iIndex)
                            ElseIf coTempLabel.m_coLanguage.ContainsKey(BMD_File.Const_DefLanguageID) Then
                                Dim strList() As String = coTempLabel.m_coLanguage(BMD_File.Const_DefLanguageID).Split(CChar(vbCr))
                                Dim iIndex As Integer
                                If Integer.TryParse(CStr(objCell_Value.Value), iIndex) Then objCell_Value.Value = strList(iIndex)
                            End If
                        End If
                    Next
                End If

                ' Unit text comes from the DIMENSION attribute and is Nothing when that is
                ' missing.
                coCell_Unit.Value = bme.m_sUnit

                ' A cell is linked once; if it is already in the dictionary, the earlier pair is
                ' kept.
                If valEditableValues AndAlso Not m_coFile.m_coGridCellLinks.ContainsKey(objCell_Value) Then m_coFile.m_coGridCellLinks.Add(objCell_Value, valPair)

                refRow += 1
            End If
        End If
    End Sub
End Class

''' <summary>
''' Parameter attributes: address, access levels, data and editor type, unit, flags and limits.
''' </summary>
Public Class BMD_ATTRIBSElement : Inherits BMD_Element

    ''' <summary>
    ''' Values come straight from ACCESSMODE attributes without a range check, so other integers are
    ''' stored as they are.
    ''' </summary>
    Public Enum Acessmode
        Disabled = 0
        Read = 1
        ReadWrite = 2
    End Enum

    ''' <summary>
    ''' There is no member for 1; unlisted DATATYPE values become Unknown.
    ''' </summary>
    Public Enum Datatype
        Unknown = 0
        Signed8Bit = 2
        Signed16Bit = 3
        Signed32Bit = 4
        Unsigned8Bit = 5
        Unsigned16Bit = 6
        Unsigned32Bit = 7
        FloatingPoint = 8
        StringField = 9
    End Enum

    Public Enum Parametertype
        StringEditField = 0
        FloatEditField = 1
        UnsignedEditField = 2
        SignedEditField = 3
        ListField = 4
        DataeditField = 5
    End Enum


    ''' <summary>
    ''' The slot and index Set flags are true only when the attribute exists, is non-empty and
    ''' parses as Short; otherwise the value stays 0.
    ''' </summary>
    Public m_bSlotSet As Boolean = False
    Public m_iSlot As Short
    Public m_bIndexSet As Boolean = False
    Public m_iIndex As Short

    ''' <summary>
    ''' One access level per ACCESSMODE0 to ACCESSMODE4; a missing attribute leaves Disabled, since
    ''' that member is 0.
    ''' </summary>
    Public m_eAcess_Nobody As Acessmode
    Public m_eAcess_User As Acessmode
    Public m_eAcess_Maintenance As Acessmode
    Public m_eAcess_Specialist As Acessmode
    Public m_eAcess_Manufacturer As Acessmode

    Public m_eDataType As Datatype = Datatype.Unknown
    Public m_eParameterType As Parametertype = Parametertype.StringEditField

    Public m_sUnit As String

    ''' <summary>
    ''' Decoded from one bit each of the FLAGS bitmask; all stay False when FLAGS is missing or not
    ''' an integer.
    ''' </summary>
    Public m_bFlag_InvisibleInExplorer As Boolean
    Public m_bFlag_NoDeviceCompare As Boolean
    Public m_bFlag_NoDatasetCompare As Boolean
    Public m_bFlag_NoDownload As Boolean
    Public m_bFlag_NoCompareAfterDownload As Boolean
    Public m_bFlag_NoSaveInNVMemory As Boolean
    Public m_bFlag_NoDefaultValueOverwrite As Boolean
    Public m_bFlag_NoUpLoadDownload As Boolean
    Public m_bFlag_InvisibleInPDM As Boolean

    ''' <summary>
    ''' Each limit is used only when its Set flag is True, which needs a non-empty, parseable
    ''' attribute.
    ''' </summary>
    Public m_bLimitMaxSet As Boolean = False
    Public m_dLimitMax As Double
    Public m_bLimitMinSet As Boolean = False
    Public m_dLimitMin As Double

    Public Sub New(ByVal valFile As BMD_File, ByVal valParent As BMD_Element, ByVal valNode As XmlNode)
        MyBase.New(valFile, valParent, valNode)
        If valNode.Attributes("DPV1SLOT") IsNot Nothing Then
            m_bSlotSet = (valNode.Attributes("DPV1SLOT").Value <> "")
            If m_bSlotSet Then m_bSlotSet = Short.TryParse(valNode.Attributes("DPV1SLOT").Value, m_iSlot)
        End If
        If valNode.Attributes("DPV1INDEX") IsNot Nothing Then
            m_bIndexSet = (valNode.Attributes("DPV1INDEX").Value <> "")
            If m_bIndexSet Then m_bIndexSet = Short.TryParse(valNode.Attributes("DPV1INDEX").Value, m_iIndex)
        End If
        Dim iVal As Integer
        If valNode.Attributes("ACCESSMODE0") IsNot Nothing Then
            ' CInt throws on non-numeric text; unlike DATATYPE, no IsDefined check is made.
            iVal = CInt(valNode.Attributes("ACCESSMODE0").Value)
            m_eAcess_Nobody = CType(iVal, Acessmode)
        End If
        If valNode.Attributes("ACCESSMODE1") IsNot Nothing Then
            iVal = CInt(valNode.Attributes("ACCESSMODE1").Value)
            m_eAcess_User = CType(iVal, Acessmode)
        End If
        If valNode.Attributes("ACCESSMODE2") IsNot Nothing Then
            iVal = CInt(valNode.Attributes("ACCESSMODE2").Value)
            m_eAcess_Maintenance = CType(iVal, Acessmode)
        End If
        If valNode.Attributes("ACCESSMODE3") IsNot Nothing Then
            iVal = CInt(valNode.Attributes("ACCESSMODE3").Value)
            m_eAcess_Specialist = CType(iVal, Acessmode)
        End If
        If valNode.Attributes("ACCESSMODE4") IsNot Nothing Then
            iVal = CInt(valNode.Attributes("ACCESSMODE4").Value)
            m_eAcess_Manufacturer = CType(iVal, Acessmode)
        End If

        If valNode.Attributes("DATATYPE") IsNot Nothing Then
            iVal = CInt(valNode.Attributes("DATATYPE").Value)
            ' Example: 1 is not a Datatype member, so it becomes Unknown, as does 10.
            If System.Enum.IsDefined(GetType(Datatype), iVal) Then
                m_eDataType = CType(iVal, Datatype)
            Else
                m_eDataType = Datatype.Unknown
            End If
        End If
        If valNode.Attributes("PARAMETERTYPE") IsNot Nothing Then
            iVal = CInt(valNode.Attributes("PARAMETERTYPE").Value)
            ' Values outside 0 to 5 fall back to StringEditField.
            If System.Enum.IsDefined(GetType(Parametertype), iVal) Then
                m_eParameterType = CType(iVal, Parametertype)
            Else
                m_eParameterType = Parametertype.StringEditField
            End If
        End If
        If valNode.Attributes("DIMENSION") IsNot Nothing Then
            m_sUnit = valNode.Attributes("DIMENSION").Value
        End If

        If valNode.Attributes("FLAGS") IsNot Nothing Then
            Dim valFlag As Integer

            ' Example: FLAGS "129" is 128 + 1, setting InvisibleInExplorer and NoUpLoadDownload.
            If Integer.TryParse(valNode.Attributes("FLAGS").Value, valFlag) Then
                m_bFlag_InvisibleInExplorer = (valFlag And 1I) > 0
                m_bFlag_NoDeviceCompare = (valFlag And 2I) > 0
                m_bFlag_NoDatasetCompare = (valFlag And 4I) > 0
                m_bFlag_NoDownload = (valFlag And 8I) > 0
                m_bFlag_NoCompareAfterDownload = (valFlag And 16I) > 0
                m_bFlag_NoSaveInNVMemory = (valFlag And 32I) > 0
                m_bFlag_NoDefaultValueOverwrite = (valFlag And 64I) > 0
                m_bFlag_NoUpLoadDownload = (valFlag And 128I) > 0
                m_bFlag_InvisibleInPDM = (valFlag And 256I) > 0
            End If
        End If

        If valNode.Attributes("LIMITMIN") IsNot Nothing Then
            m_bLimitMinSet = (valNode.Attributes("LIMITMIN").Value <> "")
            If m_bLimitMinSet Then
                Dim sTmp As String = valNode.Attributes("LIMITMIN").Value
                ' Dots become commas before TryParse, which uses the current culture; for example
                ' "2.5" becomes "2,5" and reads as 2.5 where the comma is the decimal separator.
                sTmp = sTmp.Replace(".", ",")
                m_bLimitMinSet = Double.TryParse(sTmp, m_dLimitMin)
            End If
        End If

        If valNode.Attributes("LIMITMAX") IsNot Nothing Then
            m_bLimitMaxSet = (valNode.Attributes("LIMITMAX").Value <> "")
            If m_bLimitMaxSet Then
                Dim sTmp As String = valNode.Attributes("LIMITMAX").Value
                ' Same dot-to-comma conversion as for LIMITMIN; m_bLimitMaxSet ends False when
                ' parsing fails.
                sTmp = sTmp.Replace(".", ",")
                m_bLimitMaxSet = Double.TryParse(sTmp, m_dLimitMax)
            End If
        End If

    End Sub

End Class
