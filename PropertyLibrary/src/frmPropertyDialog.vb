Option Explicit

Imports System.IO

Public Class frmPropertyDialog

    Private m_coPropertyFile As PropertyFile = Nothing
    Private m_sDictonaryFileFile As String = ""
    Private m_sSelectedFolder As String = ""
    Private m_bChanged As Boolean = False


    Public Sub New(ByVal valDictonaryFile As String)

        '----------------------------------------------------------------
        '- Purpose   : constructor
        '- Contract  : m_sDictonaryFileFile, m_coPropertyFile
        '- Parameter : in   - valDictonaryFile  : Name der sprachabhängigen Resource (Sprachdatei)
        '----------------------------------------------------------------

        '- Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        '- Sprachdatei prüfen
        If (Not System.IO.File.Exists(valDictonaryFile)) Then
            ' InitializeComponent has already run at this point, so a missing dictionary file
            ' fails after the controls exist but before any language is bound.
            Throw New Exception("Invalid Dictionary-File")
        End If
        m_sDictonaryFileFile = valDictonaryFile
        '- Sprachdatei anbinden
        Call LanguageSupport.InitLanguageSupport(valDictonaryFile)
    End Sub


    Public Overloads Sub ShowDialog(ByVal valPropertyFile As PropertyFile)

        '- Aufruf ohne auswahl der initialen Option
        Call ShowDialog(valPropertyFile, "", Nothing)

    End Sub

    Public Overloads Sub ShowDialog(ByVal valPropertyFile As PropertyFile, ByVal valFolder As String, ByVal valOwner As System.Windows.Forms.Control)

        '- Show Modal with PropertyFile
        If (valPropertyFile Is Nothing) Then
            Throw New Exception("Invalid Property-File")
        End If
        m_coPropertyFile = valPropertyFile

        '- Strukturdarstellung aufbauen
        TreeViewOptions.BeginUpdate()
        TreeViewOptions.Nodes.Clear()
        ' Clearing first keeps a second ShowDialog on the same instance from adding the folders
        ' twice.
        m_coPropertyFile.DrawToTreeView(TreeViewOptions, PropertyFile.TreeViewDisplayMode.OnlyFolders)
        TreeViewOptions.EndUpdate()

        ' The outer handler covers reading the LANGUAGE parameter and the inner one covers loading
        ' the dictionary. On either failure the dialog is never shown, although the tree is
        ' already filled.
        Try
            '- Sprache setzen
            Dim sLANGUAGE As String = m_coPropertyFile.GetParameterValue("LANGUAGE")
            Try
                Call LanguageSupport.SetLanguageFromFile(m_sDictonaryFileFile, sLANGUAGE)
                Call LanguageSupport.GetNLSStrings(Me, Nothing)
            Catch ex As Exception
                Call MsgBox("Invalid Dictionary-File.", MsgBoxStyle.Critical)
                Exit Sub
            End Try
        Catch ex As Exception
            Call MsgBox("Language needed.", MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' The Load handler reads this value, so it must be set before MyBase.ShowDialog.
        m_sSelectedFolder = valFolder

        If (Not valOwner Is Nothing) Then
            Call MyBase.ShowDialog(valOwner)
        Else
            Call MyBase.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Every control in PanelOptionList is cast to PropertyParameter_View, so the panel must hold
    ''' nothing else. Saving has to happen before Close, because FormClosing clears m_bChanged.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        '----------------------------------------------------------------
        '- Purpose   : übernimmt die zuletzt anzeigten Parameter, wenn
        '-            sich etwas geändert hat
        '- Contract  :
        '- Parameter : in   - sender  : wer hat das ereignis ausgelöst
        '-            in   - e       : eigenschaften des ereignisses
        '----------------------------------------------------------------

        '- wurde nichts geändert kann direkt das Fenster geschlossen werden
        If (m_bChanged) Then
            '- zuletzt angezeigten Wert übernehmen
            For Each coPropertyParameterView As PropertyParameter_View In PanelOptionList.Controls
                '- gehört eine PropertyFile
                Call coPropertyParameterView.Save()
            Next
        End If
        '- schließen und die Änderungen übernehmen
        Call Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        '----------------------------------------------------------------
        '- Purpose   : Fenster abbrechen (alle ungespeicherten Änderungen gehen verloren)
        '- Contract  :
        '- Parameter : in   - sender  : wer hat das ereignis ausgelöst
        '-            in   - e       : eigenschaften des ereignisses
        '----------------------------------------------------------------
        Call Me.Close()
    End Sub

    Private Sub Default_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Default_Button.Click
        '----------------------------------------------------------------
        '- Purpose   : alle Optionen auf default
        '- Contract  :
        '- Parameter : in   - sender  : wer hat das ereignis ausgelöst
        '-            in   - e       : eigenschaften des ereignisses
        '----------------------------------------------------------------
        For Each coPropertyFolder As PropertyFolder In m_coPropertyFile.Folders
            Call SetParametersToDefault(coPropertyFolder)
        Next
        ' Defaults go only into the views. Nothing is written until OK saves them.
        m_bChanged = True
    End Sub

    Private Sub TreeViewOptions_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewOptions.AfterSelect

        '- Beim Select eines Felds aus Treeview
        '- Neuanzeige der passenden Properties
        GroupBoxOptionList.Text = e.Node.Text
        m_sSelectedFolder = e.Node.Text
        ' The panel stays hidden while the views of the new folder are drawn, so the intermediate
        ' layouts are not painted.
        PanelOptionList.Visible = False
        PanelOptionList.Invalidate()
        Call m_coPropertyFile.DrawParameterToPanel(e.Node, PanelOptionList)
        PanelOptionList.Visible = True

    End Sub

    Private Sub TreeViewOptions_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeViewOptions.NodeMouseClick

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' A right click does not select a node by itself. Selecting it here raises AfterSelect
            ' and redraws the panel for that node.
            TreeViewOptions.SelectedNode = e.Node
        End If
    End Sub

    Private Sub Gradient_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint, PanelOptionList.Paint
    End Sub
 

    Private Sub frmPropertyDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Form was too large for one screen, so make it smaller:
        If Screen.PrimaryScreen.WorkingArea.Width < Me.Width _
            Or Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            ' The MinimumSize from the designer is 638 x 448, so it is raised to the working area.
            ' Otherwise the form could be shrunk below the screen it was fitted to.
            Me.MinimumSize = Screen.PrimaryScreen.WorkingArea.Size
            Me.Size = Screen.PrimaryScreen.WorkingArea.Size
            'new form can not be moved out of working area:
            Me.WindowState = FormWindowState.Maximized
            Me.MaximizeBox = False
            Me.MinimizeBox = False
        End If

        ' Both panes need 300 + 300 plus the splitter width. The designer width of 806 leaves room
        ' for this.
        SplitContainer.Panel1MinSize = 300
        SplitContainer.Panel2MinSize = 300

        '- Views erzeugen
        For Each coPropertyFolder As PropertyFolder In m_coPropertyFile.Folders
            Call InitViews(coPropertyFolder)
        Next


        '- Treeview initialisieren
        TreeViewOptions.Select()
        TreeViewOptions.ExpandAll()
        ' An empty key returns Nothing, so the overload without a folder opens on the top node.
        Dim coNode As TreeNode = SearchTreeNode(m_sSelectedFolder, TreeViewOptions.Nodes)
        If (Not coNode Is Nothing) Then
            TreeViewOptions.SelectedNode = coNode
        ElseIf (Not TreeViewOptions.TopNode Is Nothing) Then
            TreeViewOptions.SelectedNode = TreeViewOptions.TopNode
        End If

    End Sub


    ''' <summary>
    ''' The search is depth-first and the first match wins. Every node it visits must have a Tag,
    ''' because Tag.ToString is called on it.
    ''' </summary>
    Private Function SearchTreeNode(ByVal valKey As String, ByVal coNodes As TreeNodeCollection) As TreeNode

        Dim coFoundNode As TreeNode = Nothing

        If (valKey <> "") And (Not coNodes Is Nothing) Then

            '- rekursive Suche
            For Each coNode As TreeNode In coNodes
                '- prüfen ob passender Schlüssel
                If (coNode.Tag.ToString = valKey) Then
                    coFoundNode = coNode
                Else
                    '- in Kindern suchen
                    coFoundNode = SearchTreeNode(valKey, coNode.Nodes)
                End If
                '- Knoten gefunden
                If (Not coFoundNode Is Nothing) Then
                    Exit For
                End If
            Next

        End If

        SearchTreeNode = coFoundNode

    End Function

    Private Sub GroupBoxOptionList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBoxOptionList.Enter
        ' Entering the option area with the focus already counts as a change, so OK saves even
        ' when no value was edited.
        m_bChanged = True
    End Sub

    Private Sub frmPropertyDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The flag is cleared on every close, whether by OK, Cancel or the window, so each
        ' ShowDialog starts unchanged.
        m_bChanged = False
    End Sub

    Private Sub SetParametersToDefault(ByVal valPropertyFolder As PropertyFolder)

        '- Standartwerte einsetzen
        For Each coPropertyParameter As PropertyParameter In valPropertyFolder.Parameters
            If (Not coPropertyParameter.View Is Nothing) Then
                Call coPropertyParameter.View.SetDefault()
            End If
        Next

        '- andere Ordner
        For Each coPropertyFolder As PropertyFolder In valPropertyFolder.Folders
            Call SetParametersToDefault(coPropertyFolder)
        Next

    End Sub

    Private Sub InitViews(ByVal valPropertyFolder As PropertyFolder)

        '- Views erzeugen durch aufruf anzeigen
        For Each coPropertyParameter As PropertyParameter In valPropertyFolder.Parameters
            If (Not coPropertyParameter.View Is Nothing) Then
                With coPropertyParameter.View
                    .Parent = PanelOptionList
                    .Dock = DockStyle.Top
                    ' Each view is shown once and hidden again, so every view starts hidden.
                    .Visible = True
                    .Visible = False
                    ' With Dock Top, the front control is docked last and lands below the others.
                    ' Bringing each view to the front stacks them top-down in the order they are
                    ' visited.
                    .BringToFront()
                End With
            End If
        Next

        '- andere Ordner
        For Each coPropertyFolder As PropertyFolder In valPropertyFolder.Folders
            Call InitViews(coPropertyFolder)
        Next

    End Sub

End Class
