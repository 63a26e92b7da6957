' Loads language definitions and translated strings from an XML language module and applies them
' to Windows Forms user interfaces. InitLanguageSupport fills Languages from the "language"
' elements. SetLanguageFromFile then picks ActiveLanguage from that array, so it must run after
' InitLanguageSupport, and it rebuilds LangTexts from the "locale" entries of the chosen language
' code. GetNLSString and GetTAGString read LangTexts. GetNLSStrings walks a form's control tree
' through TranslateControl, replacing texts whose Tag holds a "{key}" and, for some control types,
' turning "$"-prefixed tags into tooltips. Each reading call reopens the file through
' OpenXPathDocument, and nothing from the parsed document is kept between calls.
Imports System.Management

Module LanguageSupport

#Region "Constants and Declares"

    '//////////////////////////////////////////////////////////////////////
    '/// Konstanten
    '//////////////////////////////////////////////////////////////////////
    Public Const CONST_DIMID_DEFAULT As Short = 1
    Public Const CONST_LCID_DEFAULT As Short = 1033

#End Region

#Region "Enums and Struct"

    '//////////////////////////////////////////////////////////////////////
    '/// TLanguage
    '//////////////////////////////////////////////////////////////////////
    Structure TLanguage
        ''' <summary>Numerische Sprach-ID im format "2057"</summary>
        Dim lcid As Integer

        ''' <summary>Für Visual Basic notwendige ID, welche den jeweiligen 
        ''' Dimension-Eintrag identifiziert (default = "1")</summary>
        Dim dimid As Integer

        ''' <summary>Verkürzte Landescode "GB"</summary>
        Dim code As String

        ''' <summary>Sprachtext "English UK"</summary>
        Dim text As String
    End Structure

#End Region

#Region "Variables"

    '//////////////////////////////////////////////////////////////////////
    '/// globale LanguageSupport Variablen
    '//////////////////////////////////////////////////////////////////////
    Public ActiveLanguage As New TLanguage
    Public LanguagesCount As Integer
    ''' <summary>
    ''' Filled by InitLanguageSupport with one entry per "language" element, in document order, and
    ''' searched by SetLanguageFromFile; it is Nothing until the first successful initialization.
    ''' </summary>
    Public Languages() As TLanguage
    ''' <summary>
    ''' Maps each entry key to its translated text for the active language. Every
    ''' SetLanguageFromFile call replaces it as a whole. Before the first call it is Nothing, so
    ''' every keyed lookup falls into the "#" fallback. Keys of a Visual Basic Collection are
    ''' compared without regard to case.
    ''' </summary>
    Dim LangTexts As Collection

#End Region

#Region "Public methods"

    ''' <summary>Initialisiert die Language Support Resource und trägt alle Definitionen in die TLanguages-Struktur ein</summary>
    ''' <returns>True in case of success, false if no language is defined; throws an exception in case of an error</returns>
    Function InitLanguageSupport(ByVal valFileName As String) As Boolean
        ' Expects "language" elements under "languages", each with "lcid" and "code" attributes
        ' and its display text as content. The array is resized to exactly the match count, so
        ' earlier entries are discarded. With no match the function returns False and leaves the
        ' previous array untouched. Any failure, such as a missing file, malformed XML or an lcid
        ' that does not convert to Integer, is rethrown as a new Exception carrying only the
        ' original message.
        Dim strQuery As String
        Dim xpDoc As Xml.XPath.XPathDocument
        Dim xpNodeIter As Xml.XPath.XPathNodeIterator
        Dim xpNav As Xml.XPath.XPathNavigator
        Dim i As Integer

        Try
            xpDoc = OpenXPathDocument(valFileName)
            xpNav = xpDoc.CreateNavigator

            '/// Retrieve count of all languages
            strQuery = "//languages/language"
            xpNodeIter = xpNav.Select(strQuery)
            If xpNodeIter.Count = 0 Then
                Return False
            End If

            '/// Prepare language array
            ReDim Languages(0 To xpNodeIter.Count - 1)
            '/// Read all language parameters
            For i = 0 To xpNodeIter.Count - 1
                ' The iterator starts before the first node, so MoveNext must come before each
                ' read of Current; reading Count does not move it.
                xpNodeIter.MoveNext()
                ' GetAttribute returns an empty string for a missing attribute, and the implicit
                ' conversion to Integer rejects that, failing the whole initialization.
                Languages(i).lcid = xpNodeIter.Current.GetAttribute("lcid", "")
                Languages(i).code = xpNodeIter.Current.GetAttribute("code", "")
                ' ToString of a navigator yields the element's string value, so the display text
                ' is the element content, e.g. "English UK".
                Languages(i).text = xpNodeIter.Current.ToString
            Next
        Catch ex As Exception
            Throw New Exception("Error during Language support initialization!" & vbNewLine & _
                                ex.Message.ToString)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns True when the module contains a language element whose lcid attribute equals
    ''' valLangID as a string and which also has a code attribute; "02057" would not match "2057".
    ''' Unlike the other readers it reports errors in a message box and returns False instead of
    ''' throwing. It neither reads nor changes Languages.
    ''' </summary>
    Function IsLanguageAvailable(ByVal valFileName As String, ByVal valLangID As String) As Boolean
        Dim strQuery As String
        Dim xpDoc As Xml.XPath.XPathDocument
        Dim xpNodeIter As Xml.XPath.XPathNodeIterator
        Dim xpNav As Xml.XPath.XPathNavigator

        '//////////////////////////////////////////////////////////////////////////
        '// Try to find the given language
        '//////////////////////////////////////////////////////////////////////////
        Try
            xpDoc = OpenXPathDocument(valFileName)
            xpNav = xpDoc.CreateNavigator

            '/// Retrieve the code of the given language
            strQuery = "//languages/language[@lcid='" & valLangID & "']/@code"
            xpNodeIter = xpNav.Select(strQuery)
            If xpNodeIter.Count = 0 Then
                Return False
            End If
        Catch ex As Exception
            MsgBox("Error during Language support operation!" & vbNewLine & _
                                ex.Message.ToString)
            ' Reached for a missing or malformed file, after the modal message box has been
            ' dismissed.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>Zieht ein Sprachmodul aus einer Lang- oder XML Datei und trägt die darin enthaltenen
    ''' Zuordnungen in einem COLLECTION-Objekt ein</summary>
    ''' <param name="valFileName">Sprachenmodul (xml) aus welchem die nationalen Strings extrahiert werden sollen</param>
    ''' <param name="valLangID">Nummer der zu verwendenden Sprache analog einer gültigen LCID</param>
    ''' <returns>True in case of success; throws an exception in case of an error</returns>
    Function SetLanguageFromFile(ByVal valFileName As String, ByVal valLangID As String) As Boolean
        ' Sets ActiveLanguage and rebuilds LangTexts for the language whose lcid matches
        ' valLangID. Example: with valLangID "2057" and a language element lcid="2057" code="GB",
        ' every "locale" element with code="GB" is added under the "key" attribute of its parent,
        ' so a parent with key "MenuFile" holding the locale text "File" gives
        ' LangTexts("MenuFile") = "File". strKey keeps the last key read, so the error message
        ' names the last entry reached before a failure.
        Dim strKey As String = ""
        Dim strQuery As String = ""
        Dim xpDoc As Xml.XPath.XPathDocument
        Dim xpNodeIter As Xml.XPath.XPathNodeIterator
        Dim xpNav As Xml.XPath.XPathNavigator
        Dim i As Integer

        '//////////////////////////////////////////////////////////////////////////
        '// Try to find the given language
        '//////////////////////////////////////////////////////////////////////////
        Try
            ' Set active language
            ' ----------------------
            For Each lang As TLanguage In Languages
                ' Languages must already be filled by InitLanguageSupport; if it is Nothing the
                ' loop throws and the error is rethrown below. A non-numeric valLangID also throws
                ' here. When several entries share the lcid the last one wins. With no match
                ' ActiveLanguage keeps its previous value, and the file lookup below still decides
                ' success.
                If lang.lcid = CType(valLangID, Integer) Then
                    ActiveLanguage = lang
                End If
            Next
            ' Retrieve culture for given lcid
            ' ------------------------------------
            xpDoc = OpenXPathDocument(valFileName)
            xpNav = xpDoc.CreateNavigator

            '/// Retrieve the code of the given language
            strQuery = "//languages/language[@lcid='" & valLangID & "']/@code"
            xpNodeIter = xpNav.Select(strQuery)
            If xpNodeIter.Count = 0 Then
                ' Raised when no language element has this lcid; the catch wraps it like every
                ' other failure, so callers only see the combined message.
                Throw New Exception("Illegal language id!")
            End If
            ' Moves to the first matching code attribute; with duplicate language elements for one
            ' lcid, only the first one's code is used.
            xpNodeIter.MoveNext()
            ' Retrieve all cultured entries
            ' ------------------------------------------
            strQuery = "//locale[@code='" & xpNodeIter.Current.ToString & "']"
            xpNodeIter = xpNav.Select(strQuery)

            ' The old collection is dropped before filling. A failure during the loop therefore
            ' leaves a partly filled LangTexts behind. A code with no locale entries leaves it
            ' empty, so every lookup returns the "#" fallback.
            LangTexts = New Collection
            For i = 0 To xpNodeIter.Count - 1
                xpNodeIter.MoveNext()
                strQuery = "../@key"
                ' The key comes from the locale's parent element; a parent without a key attribute
                ' yields Nothing here, and the following ToString throws.
                Dim navKey As Xml.XPath.XPathNavigator = xpNodeIter.Current.SelectSingleNode(strQuery)
                strKey = navKey.ToString
                '/// Eintragen in die Collection
                LangTexts.Add(xpNodeIter.Current.ToString, strKey)
            Next
        Catch ex As Exception
            Throw New Exception("Error during Language support initialization!" & vbNewLine & _
                                ex.Message.ToString & vbNewLine & _
                                strKey)
        End Try

        Return True

    End Function

    ''' <summary>Gibt den nationalen Sprachtext aus der internen 'Collection' Langtexts zurück</summary>
    ''' <param name="valKey">KeyWord zur Identifikation des gesuchten Textes (wie im Sprachenmodul vergeben).</param>
    ''' <returns>Enprechender Text aus dem Sprachmodul oder bei unbekannter Identifikation "#" und das KeyWord.</returns>
    Function GetNLSString(ByVal valKey As String) As String
        ' Looks valKey up directly, without the brace handling of GetTAGString. A missing key, or
        ' LangTexts still Nothing, is caught and returns "#" followed by the key; an unknown
        ' "Save" gives "#Save", so a missing translation shows up as a marked key.
        Dim strText As String = ""

        Try
            strText = LangTexts.Item(valKey).ToString
        Catch ex As Exception
            strText = "#" & valKey
        End Try

        Return strText

    End Function

    ''' <summary>Gibt den nationalen Sprachtext aus der internen 'Collection' Langtexts zurück</summary>
    ''' <param name="valTag">KeyWord zur Identifikation des gesuchten Textes (wie im Sprachenmodul vergeben).</param>
    ''' <returns>Enprechender Text aus dem Sprachmodul oder bei unbekannter Identifikation "#" und das KeyWord.</returns>
    Function GetTAGString(ByVal valTag As String) As String
        Dim strText As String = ""

        Try
            ' Only tags wrapped in braces are treated as keys; any other tag, such as "OK" or
            ' "$Tip", is returned unchanged as literal text. A Nothing tag throws on StartsWith
            ' and ends in the catch, returning "#".
            If valTag.StartsWith("{") And valTag.EndsWith("}") Then
                ' Removes the leading and trailing brace one at a time, so "{MenuFile}" becomes
                ' "MenuFile". Because valTag is overwritten before the lookup, a failed lookup
                ' returns "#MenuFile" without braces.
                valTag = valTag.Remove(valTag.IndexOf("{"), 1)
                valTag = valTag.Remove(valTag.LastIndexOf("}"), 1)
                strText = LangTexts.Item(valTag).ToString
            Else
                strText = valTag
            End If
        Catch ex As Exception
            strText = "#" & valTag
        End Try

        Return strText

    End Function

    ''' <summary>Öffnet ein Sprachmodul ohne DTD-Verarbeitung</summary>
    ''' <param name="valFileName">Sprachenmodul (xml)</param>
    Private Function OpenXPathDocument(ByVal valFileName As String) As Xml.XPath.XPathDocument
        ' DtdProcessing.Ignore lets a module that contains a DOCTYPE load without its DTD being
        ' processed, where the default setting would reject the file. XPathDocument reads the
        ' whole content in its constructor, so the reader can be disposed as soon as the document
        ' is returned.
        Dim xrSettings As New Xml.XmlReaderSettings
        xrSettings.DtdProcessing = Xml.DtdProcessing.Ignore
        Using xrReader As Xml.XmlReader = Xml.XmlReader.Create(valFileName, xrSettings)
            Return New Xml.XPath.XPathDocument(xrReader)
        End Using
    End Function

#Region "Obsolete"

    ''' <summary>
    ''' Setzt den Sprachtext alle bekannten Controls automatisch.
    ''' </summary>
    ''' <param name="obj">object</param>
    Sub TranslateControl(ByVal obj As Object, ByVal ttp As ToolTip)
        ' Order of the tests matters because later types inherit from earlier ones. MenuStrip and
        ' ContextMenuStrip derive from ToolStrip and must be tested before it; StatusStrip, tested
        ' after it, is excluded from the ToolStrip test. TabPage derives from Panel, hence the
        ' exclusion in the Panel test. An empty branch stops the object there, so its text and
        ' items stay as they are. Objects matching no branch are left unchanged.
        Dim iDex, iDez As Integer

        '//////////////////////////////////////////////////////////////////////////
        '// MenuStrip
        '//////////////////////////////////////////////////////////////////////////
        If TypeOf obj Is MenuStrip Then
            ' Top-level items get their Text straight from the tag instead of through the
            ' recursive dispatch. A top-level ToolStripButton here therefore gets a translated
            ' Text rather than a tooltip. Only the drop-down items of menu items are passed back
            ' into TranslateControl.
            Dim tsm As MenuStrip = CType(obj, MenuStrip)
            If tsm.Items.Count > 0 Then
                For iDex = 0 To tsm.Items.Count - 1
                    If Not tsm.Items.Item(iDex).Tag Is Nothing Then
                        tsm.Items.Item(iDex).Text = GetTAGString(tsm.Items.Item(iDex).Tag.ToString)
                    End If

                    If TypeOf tsm.Items.Item(iDex) Is ToolStripMenuItem Then
                        Dim tmm As ToolStripMenuItem = CType(tsm.Items.Item(iDex), ToolStripMenuItem)
                        If tmm.DropDownItems.Count > 0 Then
                            For iDez = 0 To tmm.DropDownItems.Count - 1
                                Call TranslateControl(tmm.DropDownItems.Item(iDez), ttp)
                            Next
                        End If
                    End If
                Next
            End If
            '//////////////////////////////////////////////////////////////////////////
            '// ContextMenuStrip
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ContextMenuStrip Then
            Dim cms As ContextMenuStrip = CType(obj, ContextMenuStrip)
            If cms.Items.Count > 0 Then
                For iDex = 0 To cms.Items.Count - 1
                    ' Each item goes through the full dispatch, so menu items recurse into their
                    ' drop-downs and buttons get tooltips.
                    Call TranslateControl(cms.Items.Item(iDex), ttp)
                Next
            End If
            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripMenuItem
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripMenuItem Then
            Dim tmm As ToolStripMenuItem = obj
            If Not tmm.Tag Is Nothing Then
                ' Sets Text from the tag and then recurses, so nested submenus of any depth are
                ' translated.
                tmm.Text = GetTAGString(tmm.Tag.ToString)
            End If
            If tmm.DropDownItems.Count > 0 Then
                For iDez = 0 To tmm.DropDownItems.Count - 1
                    Call TranslateControl(tmm.DropDownItems.Item(iDez), ttp)
                Next
            End If
            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripSeparator
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripSeparator Then
            '//////////////////////////////////////////////////////////////////////////
            '// ToolStrip
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStrip AndAlso Not TypeOf obj Is StatusStrip Then
            Dim tsi As ToolStrip = obj
            If Not tsi.Tag Is Nothing Then
                ' The strip's own Text is set from its Tag. Its items are then dispatched one by
                ' one, which gives buttons on a plain ToolStrip a tooltip instead of a caption.
                tsi.Text = GetTAGString(tsi.Tag.ToString)
            End If
            If tsi.Items.Count > 0 Then
                For iDez = 0 To tsi.Items.Count - 1
                    Call TranslateControl(tsi.Items.Item(iDez), ttp)
                Next
            End If
            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripButton
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripButton Then
            Dim btn As ToolStripButton = obj
            If Not btn.Tag Is Nothing Then
                ' A ToolStripButton keeps its Text and only ToolTipText is set, with every
                ' ampersand removed so mnemonic markers of the translated caption do not appear in
                ' the tooltip.
                btn.ToolTipText = RemoveAmpersAnd(GetTAGString(btn.Tag.ToString))
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// StatusStrip
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is StatusStrip Then

            '//////////////////////////////////////////////////////////////////////////
            '// GroupBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is GroupBox Then
            Dim grb As GroupBox = CType(obj, GroupBox)
            If Not grb.Tag Is Nothing Then
                ' Empty tags are skipped, so a group box without a key keeps its designer text;
                ' child controls are translated regardless of the group box's own tag.
                If grb.Tag.ToString.Length > 0 Then
                    grb.Text = GetTAGString(grb.Tag.ToString)
                End If
            End If
            For Each GrpCtr As Object In grb.Controls
                Call TranslateControl(GrpCtr, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// Panel
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is Panel AndAlso Not TypeOf obj Is TabPage Then
            ' The panel's own Tag is ignored and only its children are walked. Controls derived
            ' from Panel, apart from TabPage, end here as well, ExPanel included.
            Dim pnl As Panel = CType(obj, Panel)
            For Each GrpCtr As Object In pnl.Controls
                Call TranslateControl(GrpCtr, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// TabControl
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TabControl Then
            Dim tab As TabControl = CType(obj, TabControl)
            ' Pages are passed to the TabPage branch below, which translates the page title and
            ' then its children.
            For Each tpx As TabPage In tab.TabPages
                Call TranslateControl(tpx, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// TabPage
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TabPage Then
            Dim tpx As TabPage = CType(obj, TabPage)
            If Not tpx.Tag Is Nothing Then
                tpx.Text = GetTAGString(tpx.Tag.ToString)
            End If
            For Each tpc As Object In tpx.Controls
                Call TranslateControl(tpc, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// Label
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is Label Then
            Dim lbl As Label = CType(obj, Label)
            If Not lbl.Tag Is Nothing Then
                If lbl.Tag.ToString.Length > 0 Then
                    ' A tag starting with "$" marks a tooltip key rather than a caption. In that
                    ' case the label text stays as it is, and without a ToolTip nothing happens at
                    ' all. Any other tag replaces the text, so "{LblName}" becomes the translated
                    ' text of key "LblName".
                    If lbl.Tag.ToString.Substring(0, 1) = "$" Then
                        If Not ttp Is Nothing Then
                            Call AddToolTip(ttp, lbl, lbl.Tag.ToString)
                        End If
                    Else
                        lbl.Text = GetTAGString(lbl.Tag.ToString)
                    End If
                End If
            End If
            '//////////////////////////////////////////////////////////////////////////
            '// TextBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TextBox Then
            Dim txt As TextBox = CType(obj, TextBox)
            If Not txt.Tag Is Nothing Then
                If txt.Tag.ToString.Length > 0 Then
                    ' Same rule as for labels: a "$" tag only produces a tooltip and leaves the
                    ' box content alone, and any other tag replaces the content through
                    ' GetTAGString.
                    If txt.Tag.ToString.Substring(0, 1) = "$" Then
                        If Not ttp Is Nothing Then
                            Call AddToolTip(ttp, txt, txt.Tag.ToString)
                        End If
                    Else
                        txt.Text = GetTAGString(txt.Tag.ToString)
                    End If
                End If
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// Button
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is Button Then
            Dim btn As Button = CType(obj, Button)
            If Not btn.Tag Is Nothing Then
                ' Buttons have no "$" check and no empty-tag check, so any tag without braces is
                ' written to the caption as literal text.
                btn.Text = GetTAGString(btn.Tag.ToString)
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// RadioButton
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is RadioButton Then
            Dim rad As RadioButton = CType(obj, RadioButton)
            If Not rad.Tag Is Nothing Then
                If rad.Tag.ToString.Length > 0 Then
                    If rad.Tag.ToString.Substring(0, 1) = "$" Then
                        If Not ttp Is Nothing Then
                            Call AddToolTip(ttp, rad, rad.Tag.ToString)
                        End If
                    Else
                        rad.Text = GetTAGString(rad.Tag.ToString)
                    End If
                End If
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// MaskedEditBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is MaskedTextBox Then
            Dim mek As MaskedTextBox = CType(obj, MaskedTextBox)
            If Not mek.Tag Is Nothing Then
                mek.Text = GetTAGString(mek.Tag.ToString)
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// MDIClient
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is MdiClient Then

            '//////////////////////////////////////////////////////////////////////////
            '// TableLayoutPanel
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TableLayoutPanel Then
            Dim tlp As TableLayoutPanel = CType(obj, TableLayoutPanel)
            For Each tlc As Object In tlp.Controls
                Call TranslateControl(tlc, ttp)
            Next

            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripContainer
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripContainer Then
            Dim tsp As ToolStripContainer = CType(obj, ToolStripContainer)
            ' Each of the four edge panels and the content panel is dispatched separately, so tool
            ' strips docked on any side are reached.
            Call TranslateControl(tsp.LeftToolStripPanel, ttp)
            Call TranslateControl(tsp.RightToolStripPanel, ttp)
            Call TranslateControl(tsp.TopToolStripPanel, ttp)
            Call TranslateControl(tsp.BottomToolStripPanel, ttp)
            Call TranslateControl(tsp.ContentPanel, ttp)

            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripContentPanel
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripContentPanel Then
            Dim tcp As ToolStripContentPanel = CType(obj, ToolStripContentPanel)
            For Each tcc As Object In tcp.Controls
                Call TranslateControl(tcc, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripPanel
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripPanel Then
            Dim tsp As ToolStripPanel = CType(obj, ToolStripPanel)
            For Each tcc As Object In tsp.Controls
                Call TranslateControl(tcc, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// ToolStripStatusLabel
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ToolStripStatusLabel Then
            '//////////////////////////////////////////////////////////////////////////
            '// SplitContainer
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is SplitContainer Then
            Dim spl As SplitContainer = CType(obj, SplitContainer)
            ' Both halves are dispatched, and being Panel-derived they are walked like any panel.
            Call TranslateControl(spl.Panel1, ttp)
            Call TranslateControl(spl.Panel2, ttp)

            '//////////////////////////////////////////////////////////////////////////
            '// SplitterPanel
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is SplitterPanel Then
            Dim spp As SplitterPanel = CType(obj, SplitterPanel)
            For Each tcc As Object In spp.Controls
                Call TranslateControl(tcc, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// RichTextBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is RichTextBox Then
            Dim rch As RichTextBox = CType(obj, RichTextBox)
            If Not rch.Tag Is Nothing Then
                If rch.Tag.ToString.Length > 0 Then
                    rch.Text = GetTAGString(rch.Tag.ToString)
                End If
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// CheckBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is CheckBox Then
            Dim chk As CheckBox = CType(obj, CheckBox)
            If Not chk.Tag Is Nothing Then
                If chk.Tag.ToString.Length > 0 Then
                    chk.Text = GetTAGString(chk.Tag.ToString)
                End If
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// TreeView
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TreeView Then
            Dim tv As TreeView = CType(obj, TreeView)
            For Each tn As Object In tv.Nodes
                Call TranslateControl(tn, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// TreeNode
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TreeNode Then
            Dim tn As TreeNode = CType(obj, TreeNode)
            If Not tn.Tag Is Nothing Then
                If tn.Tag.ToString.Length > 0 Then
                    ' Tree node captions come from the Tag. ExTreeNode stores its initial text in
                    ' Tag, so a node created with text "{NodeKey}" is relabelled here.
                    tn.Text = GetTAGString(tn.Tag.ToString)
                End If
            End If
            ' The Nodes collection is evaluated once, before tn is reused as the loop variable.
            ' The loop therefore walks this node's own children, and recursion reaches every
            ' depth.
            For Each tn In tn.Nodes
                Call TranslateControl(tn, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// UserControl
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is UserControl Then
            Dim ucn As UserControl = CType(obj, UserControl)
            For Each ctr As Object In ucn.Controls
                Call TranslateControl(ctr, ttp)
            Next
            '//////////////////////////////////////////////////////////////////////////
            '// Splitter
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is Splitter Then
            '//////////////////////////////////////////////////////////////////////////
            '// TrackBar
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is TrackBar Then
            '//////////////////////////////////////////////////////////////////////////
            '// ComboBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ComboBox Then
            Dim cmb As ComboBox = CType(obj, ComboBox)
            If Not cmb.Tag Is Nothing Then
                If cmb.Tag.ToString.Length > 0 Then
                    ' There is no "$" check here because AddToolTip itself ignores tags without a
                    ' leading "$" and a missing ToolTip; a combo box never has its text changed.
                    Call AddToolTip(ttp, cmb, cmb.Tag.ToString)
                End If
            End If

            '//////////////////////////////////////////////////////////////////////////
            '// DataGridView
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is DataGridView Then
            '//////////////////////////////////////////////////////////////////////////
            '// ListBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ListBox Then
            '//////////////////////////////////////////////////////////////////////////
            '// ListView
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ListView Then
            '//////////////////////////////////////////////////////////////////////////
            '// ProgressBar
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is ProgressBar Then
            '//////////////////////////////////////////////////////////////////////////
            '// PictureBox
            '//////////////////////////////////////////////////////////////////////////
        ElseIf TypeOf obj Is PictureBox Then
        End If

        '//////////////////////////////////////////////////////////////////////////
        '// Das Control selbst zeigt zudem auch auf ein ContextMenuStrip
        '//////////////////////////////////////////////////////////////////////////
        If TypeOf obj Is Control Then
            ' Runs after the type branch for every Control, including those with empty branches,
            ' so a context menu attached to any control is translated too. A menu shared by
            ' several controls is translated once per control.
            Dim cnt As Control = CType(obj, Control)
            If Not cnt.ContextMenuStrip Is Nothing Then
                Call TranslateControl(cnt.ContextMenuStrip, ttp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fügt ein Control (Win.Forms) dem entsprechenden Tooltip hinzu
    ''' </summary>
    Private Sub AddToolTip(ByVal valToolTip As ToolTip, ByVal valControl As Control, ByVal valString As String)
        ' The tip text is read from the control's Tag. Dropping the "$" leaves the key form:
        ' "${TipSave}" becomes "{TipSave}", which GetTAGString resolves, while "$Save" without
        ' braces becomes the literal tooltip "Save". The text is wrapped at about 100 characters
        ' per line before it is registered.
        If valToolTip IsNot Nothing And valControl IsNot Nothing Then
            If valControl.Tag.ToString.Substring(0, 1) = "$" Then
                Dim strText As String = GetTAGString(valControl.Tag.ToString.Substring(1))
                valToolTip.SetToolTip(valControl, WordWrap(strText, 100))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fügt im Text Zeilenumbrüche ein
    ''' </summary>
    Private Function WordWrap(ByVal strText As String, ByVal iWidth As Integer) As String
        ' Short texts are returned unchanged. Otherwise the loop scans backwards from position
        ' iLoc for a space, replaces it with CRLF, then advances iLoc by iWidth. Example with
        ' width 100 and 250 characters: the space at 95 becomes a line break (length 251), and the
        ' next scan starts at 200 and breaks at the last space at or before it. Positions count
        ' from the start of the whole string, so lines can be shorter or longer than iWidth, and a
        ' window without spaces gets no break.
        If strText.Length <= iWidth Then
            WordWrap = strText
            Exit Function
        End If
        Dim iChar As Long, iLoc As Long
        Dim strChar As String
        Dim strTemp As String
        strTemp = strText
        iLoc = iWidth
        Do While strTemp.Length > iLoc
            For iChar = iLoc To 1 Step -1
                ' Index iLoc is valid because the loop condition guarantees the string is longer
                ' than iLoc. Index 0 is never checked, so a leading space is not replaced.
                strChar = strTemp.Chars(iChar)
                If strChar = " " Then
                    strTemp = strTemp.Remove(iChar, 1)
                    strTemp = strTemp.Insert(iChar, vbCrLf)
                    Exit For
                End If
            Next
            iLoc = iLoc + iWidth
        Loop
        WordWrap = strTemp
    End Function

    ''' <summary>Setzt die nationalen Sprachtexte einer Form.</summary>
    ''' <param name="frm">Form, welche verwendet werden soll.</param>
    Sub GetNLSStrings(ByRef frm As Form, Optional ByRef ttp As ToolTip = Nothing)
        '//////////////////////////////////////////////////////////////////////////
        '// Form-Texte
        '//////////////////////////////////////////////////////////////////////////
        On Error Resume Next
        ' On Error Resume Next makes each failure skip only the statement that failed. A form
        ' without a Tag keeps its title. An error inside TranslateControl abandons the rest of
        ' that control's subtree, and the loop then continues with the next top-level control. The
        ' title also loses every ampersand.
        frm.Text = RemoveAmpersAnd(GetTAGString(frm.Tag.ToString))

        For Each ctr As Control In frm.Controls
            Call TranslateControl(ctr, ttp)
        Next
    End Sub

    ''' <summary>Entfernt überzählige &amp;-Zeichen aus einem String</summary>
    ''' <param name="s">Eingabe- und Ausgabestring ohne &amp;-Zeichen</param>
    Function RemoveAmpersAnd(ByVal s As String) As String
        Dim iTmp As Integer

        ' Removes every ampersand: "&File" becomes "File" and "A && B" becomes "A  B". InStr is
        ' 1-based, so Left keeps the characters before the match and Right keeps the ones after
        ' it.
        Do While InStr(1, s, "&") > 0
            iTmp = InStr(1, s, "&")
            s = Left(s, iTmp - 1) & _
                Right(s, Len(s) - iTmp)
        Loop

        Return s
    End Function

#End Region

#End Region

End Module
