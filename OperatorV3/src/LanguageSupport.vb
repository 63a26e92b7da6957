' Loads language definitions and translated texts from an XML file and applies them to Windows
' Forms controls. InitLanguageSupport fills the Languages array from the language entries.
' SetLanguageFromFile then chooses ActiveLanguage and rebuilds the private LangTexts table for
' that language's code. GetNLSString reads from that table, so SetLanguageFromFile must succeed
' before texts resolve; until then every lookup comes back as "#" plus the key. TranslateControl
' and GetNLSStrings walk a form's control tree and use each control's Tag as the lookup key.
Imports OperatorV3.UserManagement
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports IxteNix

Module LanguageSupport
    ''' <summary>
    ''' Marks a language whose dimid attribute is missing or does not parse as an integer.
    ''' </summary>
    Public Const CONST_DIMID_DEFAULT As Short = -1
    Public Const CONST_LCID_DEFAULT As Short = 1033
    ''' <summary>
    ''' One entry per language element: lcid and code come from its attributes, text is the
    ''' element's string value, and dimid is parsed with a fallback to CONST_DIMID_DEFAULT.
    ''' </summary>
    Public Structure TLanguage
        Public lcid As Integer
        Public dimid As Integer
        Public code As String
        Public text As String
    End Structure
    Public LanguagesCount As Integer
    ''' <summary>
    ''' Sized by InitLanguageSupport to exactly the number of language elements found; stays Nothing
    ''' until that call succeeds.
    ''' </summary>
    Public Languages() As TLanguage
    ''' <summary>
    ''' Set by SetLanguageFromFile to the last Languages entry whose lcid matches; keeps its earlier
    ''' value when nothing matches.
    ''' </summary>
    Public ActiveLanguage As TLanguage
    ''' <summary>
    ''' Maps each key attribute to the translated text for the active language; replaced wholesale
    ''' on every SetLanguageFromFile call.
    ''' </summary>
    Private LangTexts As Collection

    '-----------------------------------------------------------------------------------
    ' Initialize the language support
    ' Scan all present languages from XML file, store them inside the Language() array
    '-----------------------------------------------------------------------------------
    Public Function InitLanguageSupport(ByVal valFileName As String) As Boolean
        Try
            Dim xmlPathDoc As New XPathDocument(valFileName)
            Dim xmlNav As XPathNavigator = xmlPathDoc.CreateNavigator()
            Dim strPath As String = "//languages/language"
            Dim xmlIterator As XPathNodeIterator = xmlNav.Select(strPath)
            ' With no language elements the function returns False before touching Languages, so
            ' any earlier array stays in place.
            If xmlIterator.Count = 0 Then
                Return False
            Else
                Languages = New TLanguage(xmlIterator.Count - 1) {}
            End If

            Dim index As Integer
            For index = 0 To xmlIterator.Count - 1
                ' The iterator starts before the first node, so MoveNext must run before Current
                ' is read on every pass.
                xmlIterator.MoveNext()
                ' The attribute string is converted implicitly to Integer; a missing lcid gives an
                ' empty string, the conversion throws, and the Catch returns False with Languages
                ' only partly filled.
                Languages(index).lcid = xmlIterator.Current.GetAttribute("lcid", "")
                Languages(index).code = xmlIterator.Current.GetAttribute("code", "")
                Languages(index).text = xmlIterator.Current.ToString() ' Get text in NLS file
                Languages(index).dimid = CONST_DIMID_DEFAULT
                Dim iDimid As Integer
                ' Example: dimid="7" stores 7, while an absent or non-numeric dimid keeps -1.
                If Integer.TryParse(xmlIterator.Current.GetAttribute("dimid", ""), iDimid) Then Languages(index).dimid = iDimid
            Next

        Catch ex As Exception
            MsgBox("Error during Language support initialization!" & vbCrLf & ex.Message.ToString)
            Return False
        End Try
        Return True
    End Function

    '--------------------------------------------------------
    ' Check if the desired language is present inside XMLfile
    '--------------------------------------------------------
    Public Function IsLanguageAvailable(valFileName As String, valLangID As String) As Boolean
        Dim xmlIterator As XPathNodeIterator
        Try

            Dim xmlPathDoc As New XPathDocument(valFileName)
            Dim xmlNav As XPathNavigator = xmlPathDoc.CreateNavigator()
            ' The id is pasted between single quotes in the XPath, so an id containing a quote
            ' makes the expression invalid; that lands in the Catch and returns False.
            Dim strPath As String = "//languages/language[@lcid='" & valLangID & "']/@code"
            xmlIterator = xmlNav.Select(strPath)
            ' Any matching language element counts; the code value itself is not read here.
            If xmlIterator.Count = 0 Then
                Return False
            End If

        Catch ex As Exception
            MsgBox("Error during Language support operation!" & vbCrLf & ex.Message.ToString)
            Return False
        End Try
        Return True

    End Function

    '------------------------------------------------------
    ' ActiveLanguage will be updated with the language
    ' LangTexts will be filled with the texts of the language
    '------------------------------------------------------
    Public Function SetLanguageFromFile(valFileName As String, valLangID As String) As Boolean
        ' Declared outside the Try so the error message can show the last key read when a later
        ' step fails.
        Dim Key As String = ""
        Try
            Dim xmlIterator As XPathNodeIterator
            ' Loops over every entry without stopping, so a duplicated lcid leaves the last match
            ' active; a Nothing array or non-numeric id throws and is reported by the Catch.
            For Each lang As TLanguage In Languages
                If lang.lcid = CInt(valLangID) Then
                    ActiveLanguage = lang
                End If
            Next
            Dim xmlPathDoc As New XPathDocument(valFileName)
            Dim xmlNav As XPathNavigator = xmlPathDoc.CreateNavigator()
            Dim strPath As String = "//languages/language[@lcid='" & valLangID & "']/@code"
            xmlIterator = xmlNav.Select(strPath)
            If xmlIterator.Count = 0 Then
                ' ActiveLanguage may already have been switched at this point, even though the
                ' texts are not loaded.
                Throw New Exception("Illegal language id!")
            End If

            xmlIterator.MoveNext()

            ' The first match's string value is the language code, for example "en", which selects
            ' every locale element with code="en" anywhere in the file.
            strPath = "//locale[@code='" + xmlIterator.Current.ToString() + "']"
            xmlIterator = xmlNav.Select(strPath)

            ' The old table is dropped before filling, so a failure partway through leaves only
            ' the texts added so far.
            LangTexts = New Collection()
            For Index As Integer = 0 To xmlIterator.Count - 1
                xmlIterator.MoveNext()
                strPath = "../@key"
                ' The key lives on the locale's parent; a parent without a key attribute yields
                ' Nothing, ToString throws, and the message shows the previous key.
                Key = xmlIterator.Current.SelectSingleNode(strPath).ToString() ' Get ALIAS in NLS file
                ' Collection.Add rejects a key already present (VB Collection keys ignore case),
                ' so a repeated key stops loading and is reported with that key.
                LangTexts.Add(xmlIterator.Current.ToString(), Key)
                ' The line above will get the translated text from the NLS file
            Next

        Catch ex As Exception
            MsgBox("Error during Language support initialization!" & vbCrLf & ex.Message & vbCrLf & Key)
            Return False
        End Try
        Return True
    End Function

    '-----------------------
    ' Get text with valKey
    ' then return it
    '-----------------------
    Public Function GetNLSString(valKey As String) As String
        Dim result As String = ""

        Try
            ' Throws both when the key is absent and when LangTexts has not been built yet.
            result = LangTexts(valKey).ToString()
        Catch ex As Exception
            ' Example: a missing key "BtnOk" returns "#BtnOk", which keeps untranslated keys
            ' visible on screen.
            result = "#" & valKey
        End Try

        Return result
    End Function

    '----------------------------------------------------------------
    ' Translate a control and its sub elements, the Tag is the key
    '----------------------------------------------------------------
    Public Sub TranslateControl(ByVal valObj As Object, Optional valTooltip As ToolTip = Nothing)
        ' Select case for each level containers
        Select Case TypeName(valObj)
            ' Dispatch is on the exact runtime class name, so a subclass with its own name falls
            ' to Case Else and none of its children are visited. Top-level menu items are
            ' translated here, and each drop-down entry is passed back in so it hits its own case
            ' below.
            Case "MenuStrip" ' Have to do specially, because having subelement of lot of levels deep, so programasticaly
                Dim menuStrip As MenuStrip = valObj
                If menuStrip.Items.Count <= 0 Then Exit Select
                Dim mi As ToolStripMenuItem

                For index As Integer = 0 To menuStrip.Items.Count - 1
                    ' A top-level item without a Tag keeps its designer text but its drop-down
                    ' items are still translated.
                    If Not menuStrip.Items(index).Tag Is Nothing Then menuStrip.Items(index).Text = GetNLSString(menuStrip.Items(index).Tag.ToString)
                    mi = TryCast(menuStrip.Items(index), ToolStripMenuItem)
                    If mi IsNot Nothing AndAlso mi.DropDownItems.Count > 0 Then
                        For j As Integer = 0 To mi.DropDownItems.Count - 1
                            TranslateControl(mi.DropDownItems(j), valTooltip)
                        Next
                    End If
                Next

            Case "ContextMenuStrip"
                Dim contextMenuStrip As ContextMenuStrip = valObj
                If contextMenuStrip.Items.Count <= 0 Then Exit Select

                For index As Integer = 0 To contextMenuStrip.Items.Count - 1
                    TranslateControl(contextMenuStrip.Items(index), valTooltip)
                Next

            Case "ToolStripMenuItem"
                Dim itemLvl2 As ToolStripMenuItem = valObj

                ' Translates the item itself and then recurses, so menus of any depth are handled.
                If Not itemLvl2.Tag Is Nothing Then itemLvl2.Text = GetNLSString(itemLvl2.Tag.ToString)
                If itemLvl2.DropDownItems.Count <= 0 Then Exit Select

                For j As Integer = 0 To itemLvl2.DropDownItems.Count - 1
                    TranslateControl(itemLvl2.DropDownItems(j), valTooltip)
                Next

            ' Separators reached through the menu recursion need no text.
            Case "ToolStripSeparator" ' NOTHING

            Case "ToolStrip"
                Dim toolStrip As ToolStrip = valObj

                If toolStrip.Tag IsNot Nothing Then toolStrip.Text = GetNLSString(toolStrip.Tag.ToString)
                If toolStrip.Items.Count <= 0 Then Exit Select

                For index As Integer = 0 To toolStrip.Items.Count - 1
                    TranslateControl(toolStrip.Items(index), valTooltip)
                Next

            Case "ToolStripButton"
                Dim toolStripBtn As ToolStripButton = valObj

                ' Across the cases that test for it, a Tag starting with "$" means the rest is a
                ' tooltip key and the visible text is left alone. Example: Tag "$Save" sets
                ' ToolTipText from key "Save".
                If Not toolStripBtn.Tag Is Nothing AndAlso toolStripBtn.Tag.ToString.Length > 0 Then
                    If toolStripBtn.Tag.ToString.Substring(0, 1) = "$" Then
                        toolStripBtn.ToolTipText = RemoveAmpersAnd(GetNLSString(toolStripBtn.Tag.ToString.Substring(1)))
                    Else
                        toolStripBtn.Text = RemoveAmpersAnd(GetNLSString(toolStripBtn.Tag.ToString))
                    End If
                End If

            Case "ToolStripLabel"
                Dim toolStripLabel As ToolStripLabel = valObj
                If Not toolStripLabel.Tag Is Nothing AndAlso toolStripLabel.Tag.ToString.Length > 0 Then
                    If toolStripLabel.Tag.ToString.Substring(0, 1) = "$" Then
                        toolStripLabel.ToolTipText = RemoveAmpersAnd(GetNLSString(toolStripLabel.Tag.ToString.Substring(1)))
                    Else
                        toolStripLabel.Text = RemoveAmpersAnd(GetNLSString(toolStripLabel.Tag.ToString))
                    End If
                End If

            Case "ToolStripComboBox"
                Dim toolStripCmb As ToolStripComboBox = valObj
                If Not toolStripCmb.Tag Is Nothing AndAlso toolStripCmb.Tag.ToString.Length > 0 Then
                    If toolStripCmb.Tag.ToString.Substring(0, 1) = "$" Then
                        toolStripCmb.ToolTipText = RemoveAmpersAnd(GetNLSString(toolStripCmb.Tag.ToString.Substring(1)))
                    Else
                        toolStripCmb.Text = RemoveAmpersAnd(GetNLSString(toolStripCmb.Tag.ToString))
                    End If
                End If

            ' Neither the StatusStrip nor its items are translated.
            Case "StatusStrip"

            Case "GroupBox"
                Dim groupBox As GroupBox = valObj
                ' An empty Tag skips the caption, but the child controls are translated either
                ' way.
                If Not groupBox.Tag Is Nothing AndAlso groupBox.Tag.ToString.Length > 0 Then
                    groupBox.Text = GetNLSString(groupBox.Tag.ToString)
                End If
                For Each control As Object In groupBox.Controls
                    TranslateControl(control, valTooltip)
                Next

            Case "Panel"
                Dim panel As Panel = valObj
                For Each control As Object In panel.Controls
                    TranslateControl(control, valTooltip)
                Next

            Case "TabControl"
                Dim tabControl As TabControl = valObj
                ' Pages are passed one by one so each gets its own text and tooltip handling.
                For Each page As TabPage In tabControl.TabPages
                    TranslateControl(page, valTooltip)
                Next

            Case "TabPage"
                Dim tabPage As TabPage = valObj
                If (tabPage.Tag IsNot Nothing) AndAlso (tabPage.Tag.ToString.Length > 0) Then
                    If tabPage.Tag.ToString.Substring(0, 1) = "$" Then
                        tabPage.ToolTipText = RemoveAmpersAnd(GetNLSString(tabPage.Tag.ToString.Substring(1)))
                    Else
                        ' Unlike the tooltip branch above, the page caption keeps its ampersands.
                        tabPage.Text = GetNLSString(tabPage.Tag.ToString)
                    End If
                End If
                For Each control As Object In tabPage.Controls
                    TranslateControl((control), valTooltip)
                Next

            Case "Label"
                Dim label As Label = valObj
                If (Not label.Tag Is Nothing) AndAlso (label.Tag.ToString.Length > 0) Then
                    If label.Tag.ToString.Substring(0, 1) = "$" Then
                        ' Labels have no tooltip property, so the "$" form only works when the
                        ' caller supplies a ToolTip component.
                        If Not valTooltip Is Nothing Then
                            valTooltip.SetToolTip(label, GetNLSString(label.Tag.ToString.Substring(1)))
                        End If
                    Else
                        label.Text = GetNLSString(label.Tag.ToString)
                    End If
                End If

            Case "TextBox"
                Dim textBox As TextBox = valObj
                If (Not textBox.Tag Is Nothing) AndAlso (textBox.Tag.ToString.Length > 0) Then
                    If textBox.Tag.ToString.Substring(0, 1) = "$" Then
                        If Not valTooltip Is Nothing Then
                            valTooltip.SetToolTip(textBox, GetNLSString(textBox.Tag.ToString.Substring(1)))
                        End If
                    Else
                        textBox.Text = GetNLSString(textBox.Tag.ToString)
                    End If
                End If

            Case "Button"
                Dim button As Button = valObj
                ' Only Nothing is checked here, so an empty Tag is still looked up and produces
                ' "#".
                If (button.Tag Is Nothing) Then Exit Select
                button.Text = GetNLSString(button.Tag.ToString)

            Case "RadioButton"
                Dim rdBtn As RadioButton = valObj
                If (rdBtn.Tag Is Nothing) Then Exit Select
                rdBtn.Text = GetNLSString(rdBtn.Tag.ToString)

            Case "MaskedTextBox"
                Dim maskedTextBox As MaskedTextBox = valObj
                If (maskedTextBox.Tag Is Nothing) Then Exit Select
                maskedTextBox.Text = GetNLSString(maskedTextBox.Tag.ToString)

            Case "MdiClient"

            Case "TableLayoutPanel"
                Dim tableLayoutPanel As TableLayoutPanel = valObj
                For Each ctl As Object In tableLayoutPanel.Controls
                    TranslateControl(ctl, valTooltip)
                Next

            ' The four edge panels hold the tool strips and reach the ToolStripPanel case; the
            ' content panel holds the regular controls.
            Case "ToolStripContainer"
                Dim toolStripContainer As ToolStripContainer = valObj
                TranslateControl(toolStripContainer.LeftToolStripPanel, valTooltip)
                TranslateControl(toolStripContainer.RightToolStripPanel, valTooltip)
                TranslateControl(toolStripContainer.TopToolStripPanel, valTooltip)
                TranslateControl(toolStripContainer.BottomToolStripPanel, valTooltip)
                TranslateControl(toolStripContainer.ContentPanel, valTooltip)

            Case "ToolStripContentPanel"
                Dim toolStripContentPanel As ToolStripContentPanel = valObj
                For Each Control As Object In toolStripContentPanel.Controls
                    TranslateControl(Control, valTooltip)
                Next

            Case "ToolStripSplitButton"
                Dim toolStripSplitButton As ToolStripSplitButton = valObj
                If Not toolStripSplitButton.Tag Is Nothing Then toolStripSplitButton.Text = GetNLSString(toolStripSplitButton.Tag.ToString)
                For Each Control As Object In toolStripSplitButton.DropDownItems
                    TranslateControl(Control, valTooltip)
                Next

            Case "ToolStripPanel"
                Dim toolStripPanel As ToolStripPanel = valObj
                For Each Control As Object In toolStripPanel.Controls
                    TranslateControl(Control, valTooltip)
                Next

            Case "SplitContainer"
                Dim splitContainer As SplitContainer = valObj
                TranslateControl(splitContainer.Panel1, valTooltip)
                TranslateControl(splitContainer.Panel2, valTooltip)

            Case "SplitterPanel"
                Dim splitterPanel As SplitterPanel = valObj
                For Each Control As Object In splitterPanel.Controls
                    TranslateControl(Control, valTooltip)
                Next

            Case "RichTextBox"
                Dim rhtxtBox As RichTextBox = valObj
                If (rhtxtBox.Tag Is Nothing) OrElse (rhtxtBox.Tag.ToString.Length <= 0) Then Exit Select

                rhtxtBox.Text = GetNLSString(rhtxtBox.Tag.ToString)

            Case "CheckBox"
                Dim checkbox As CheckBox = valObj
                If (checkbox.Tag Is Nothing) OrElse (checkbox.Tag.ToString.Length <= 0) Then Exit Select

                checkbox.Text = GetNLSString(checkbox.Tag.ToString)

            Case "ComboBox"
                Dim comboBox As ComboBox = valObj
                If (Not comboBox.Tag Is Nothing) AndAlso (comboBox.Tag.ToString.Length > 0) Then
                    comboBox.Text = GetNLSString(comboBox.Tag.ToString)
                End If

            ' The remaining named types get no text of their own and their children are not
            ' visited; only the context-menu step below still applies to them.
            Case "ZedGraphControl"

            Case "TreeView"
            Case "Splitter"
            Case "TrackBar"
            Case "DataGridView"
            Case "ListBox"
            Case "ListView"
            Case "ProgressBar"
            Case "AxTerminalCtrl"
            Case "AxLCDCtrlImp"
            Case "PictureBox"
            Case "ShapeContainer"
            Case "SBMasterView"
            Case "SBActuatorView"
            Case "MBMasterView"
            Case "MBActuatorView"
            Case "MBMasterstationView"
            Case Else
        End Select

        ' translate the context menu of the control as well
        If TypeOf valObj Is Control Then
            With CType(valObj, Control)
                If Not .ContextMenuStrip Is Nothing Then
                    TranslateControl(.ContextMenuStrip, valTooltip)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a form with no Tag keep its caption. An error raised inside one
    ''' top-level control's translation ends that call and moves the loop on to the next control.
    ''' </summary>
    Public Sub GetNLSStrings(ByRef valForm As Form, Optional ByRef valTooltip As ToolTip = Nothing)
        On Error Resume Next
        valForm.Text = RemoveAmpersAnd(GetNLSString(valForm.Tag.ToString))

        Dim myControl As Control
        For Each myControl In valForm.Controls
            ' Only the form's direct children are listed here; deeper controls are reached through
            ' TranslateControl's own recursion.
            TranslateControl((myControl), valTooltip)
        Next

    End Sub

    '-----------------------------------------------------------
    ' Remove  &  charactor inside the String
    '   This char will be blocked from button.text, etc.
    '-----------------------------------------------------------
    Public Function RemoveAmpersAnd(ByVal s As String) As String
        Dim Pos As Integer ' Contains the position of & in the string
        ' InStr is 1-based and returns 0 when no ampersand is left, which ends the loop; an empty
        ' string comes back unchanged.
        While InStr(1, s, "&") > 0
            Pos = InStr(1, s, "&")
            ' Joins the text before and after the ampersand. Example: "&File" gives Pos 1, Left ""
            ' and Right 4 chars, so the result is "File"; "A&&B" becomes "AB", so doubled
            ' ampersands are removed too.
            s = Left(s, Pos - 1) & Right(s, Len(s) - Pos)
        End While
        RemoveAmpersAnd = s
    End Function

End Module
