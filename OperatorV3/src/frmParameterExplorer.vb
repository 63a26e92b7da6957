''' <summary>
''' DPV1 parameter explorer: a tree of the BMD parameter groups and a grid of their parameters,
''' either from a .mc2 file (offline) or read from the DMC14 (online).
''' </summary>
Public Class frmParameterExplorer

    ''' <summary>
    ''' Holds the parameter definitions loaded by ShowExplorer and drives everything else: the tree,
    ''' the grid, the list of changed values, and the saved column widths.
    ''' </summary>
    Private m_coBMDFile As BMD_File
    ''' <summary>
    ''' SaveChanges, GetDeviceFile and CloseDevice test the runtime type of this field to choose
    ''' between the offline and online paths.
    ''' </summary>
    Private m_coDevice As Object             'MC2_File (offline) or DMC14Module (online)
    ''' <summary>
    ''' Stays Nothing until a comparison has loaded. While it is set, DrawGrid draws a second set of
    ''' values into the same grid.
    ''' </summary>
    Private m_coCompareFile As MC2_File

    '**************************************************************************
    'Method:    ShowExplorer
    'Decription_EN: Open the parameter file or the DMC14 and show the explorer
    '
    'Parameters:    valFileName As String (offline only)
    '               valOnline As Boolean
    '**************************************************************************
    Public Sub ShowExplorer(ByVal valFileName As String, ByVal valOnline As Boolean)

        ' Closing first releases a port held by an earlier online session. Clearing the comparison
        ' keeps a previous file's marks out of the new view.
        CloseDevice()
        m_coCompareFile = Nothing

        ' CInt throws if the LANGUAGE parameter is not numeric.
        m_coBMDFile = New BMD_File(CInt(PropertyLib.GetParameter("LANGUAGE")))
        ' On a load failure the form is never shown, and m_coDevice is already Nothing.
        If Not m_coBMDFile.LoadFromFile(Application.StartupPath & "\" & PropertyLib.GetParameter("DMC14FILE")) Then
            Exit Sub
        End If
        m_coBMDFile.LoadParamColumns()

        If valOnline Then
            Dim coDMC14 As DMC14Module
            Try
                ' The port uses 8 data bits, no parity and one stop bit. The speed comes from
                ' COMMUNICATIONSPEEDTERMINAL.
                coDMC14 = New DMC14Module(PropertyLib.GetParameter("COMMUNICATIONPORT"), CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL")), 8, IO.Ports.Parity.None, IO.Ports.StopBits.One, 1000, 250, 5, 5)
                coDMC14.Open()
            Catch ex As Exception
                MessageBox.Show(GetNLSString("LIBRARYINITFAILED") & vbCr & vbLf & ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' The port is open but the target did not answer, so the port is closed before
            ' leaving.
            If Not coDMC14.ConnectTarget Then
                MessageBox.Show(GetNLSString("PARAMTIMEOUT"), GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                coDMC14.Close()
                Exit Sub
            End If
            ' The module is stored only after a successful connect, so CloseDevice closes only
            ' connected modules.
            m_coDevice = coDMC14
            ' Tag must be set before GetNLSStrings runs below, because the form title is
            ' translated from Tag.
            Me.Tag = "MNUONLINEPARAMEDIT"
        Else
            Dim coMC2File As New MC2_File
            If Not coMC2File.LoadFromFile(valFileName) Then
                Exit Sub
            End If
            m_coDevice = coMC2File
            Me.Tag = "MNUOFFLINEPARAMEDIT"
        End If

        GetNLSStrings(Me, Nothing)
        Me.MdiParent = frmMain
        Me.Show()

        ' Selecting the first root node raises AfterSelect, which draws the grid. The tree must
        ' therefore have at least one root node.
        m_coBMDFile.DrawToTreeView(m_coDevice, tvParameter)
        tvParameter.SelectedNode = tvParameter.Nodes(0)

    End Sub

    '**************************************************************************
    'Method:    DrawGrid
    'Decription_EN: Draw the parameters of the selected group, the compared file beside them
    '**************************************************************************
    Private Sub DrawGrid()
        ' With no selection, or a node of another type, the grid is left as it was.
        Dim coNode As ExTreeNode = TryCast(tvParameter.SelectedNode, ExTreeNode)
        If coNode Is Nothing Then Exit Sub

        'Keep the column widths the user has set
        m_coBMDFile.SetParamColumns(dgvParameter)
        dgvParameter.Rows.Clear()

        frmWait.ShowWait(True)
        ' The device values are drawn first and the compared file's values after them, into the
        ' same rows.
        m_coBMDFile.DrawToDataGridView(m_coDevice, dgvParameter, coNode, 0, 0, True)
        If m_coCompareFile IsNot Nothing Then
            m_coBMDFile.DrawToDataGridView(m_coCompareFile, dgvParameter, coNode, 4, 0, False)
        End If
        frmWait.Close()
    End Sub

    '**************************************************************************
    'Method:    SaveChanges
    'Decription_EN: Offline save the file, online write the changed values to the DMC14
    '**************************************************************************
    Private Function SaveChanges() As Boolean
        ' Online, an empty change list returns True at once. That skips both the reset and the
        ' redraw.
        If TypeOf m_coDevice Is DMC14Module Then
            If m_coBMDFile.m_coChangedData.Count = 0 Then Return True
            frmWait.ShowWait()
            SaveChanges = m_coBMDFile.WriteChangedData(m_coDevice)
            frmWait.Close()
            If Not SaveChanges Then MsgBox(GetNLSString("VALUENOTWRITTEN"), MsgBoxStyle.Critical)
        Else
            ' Offline, the whole file is saved without looking at the change list.
            SaveChanges = CType(m_coDevice, MC2_File).SaveToFile()
        End If

        ' The change list is reset only on success, so values that failed to write stay pending
        ' for the next save. The grid is redrawn in both cases.
        If SaveChanges Then m_coBMDFile.ResetChangedData()
        DrawGrid()
    End Function

    '**************************************************************************
    'Method:    CompareWith
    'Decription_EN: Compare the shown parameters with a .mc2 file
    '**************************************************************************
    Private Sub CompareWith(ByVal valFileName As String)
        Dim coCompareFile As New MC2_File
        ' A file that fails to load leaves the current comparison untouched.
        If Not coCompareFile.LoadFromFile(valFileName) Then Exit Sub

        ' Online, this uploads all parameters from the device. If the upload fails, the comparison
        ' is abandoned.
        Dim coDeviceFile As MC2_File = GetDeviceFile()
        If coDeviceFile Is Nothing Then Exit Sub

        'Both sides get their compare marks
        coDeviceFile.CompareWith(coCompareFile)
        coCompareFile.CompareWith(coDeviceFile)
        ' The file is stored only after both sides are marked. The tree redraw and DrawGrid then
        ' read it from this field.
        m_coCompareFile = coCompareFile

        m_coBMDFile.ReDrawComparedTreeView(m_coCompareFile)
        DrawGrid()
    End Sub

    '**************************************************************************
    'Method:    GetDeviceFile
    'Decription_EN: Offline the open file, online the parameters uploaded from the DMC14
    '**************************************************************************
    Private Function GetDeviceFile() As MC2_File
        ' Offline, the open file itself is returned, so compare marks land on the object being
        ' edited. Online, each call uploads into a new MC2_File.
        If TypeOf m_coDevice Is MC2_File Then Return CType(m_coDevice, MC2_File)

        Dim coMC2File As New MC2_File
        frmWait.ShowWait(True, ProgressBarStyle.Continuous)
        Dim bResult As Boolean = m_coBMDFile.UploadParameter(CType(m_coDevice, DMC14Module), coMC2File)
        frmWait.Close()
        If bResult Then Return coMC2File
        Return Nothing
    End Function

    Private Sub CloseDevice()
        ' Only the online module owns a port. An MC2_File is simply dropped.
        If TypeOf m_coDevice Is DMC14Module Then CType(m_coDevice, DMC14Module).Close()
        m_coDevice = Nothing
    End Sub

#Region "Event handlers"

    Private Sub tvParameter_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvParameter.AfterSelect
        DrawGrid()
    End Sub

    Private Sub dgvParameter_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvParameter.CellBeginEdit
        Dim coCell As DataGridViewCell = dgvParameter(e.ColumnIndex, e.RowIndex)
        ' This may create m_coEditControl. Its MyObject then refers to the cell being edited.
        m_coBMDFile.DrawGridViewEditingCell(coCell)
        'A list field is edited in its own combo box instead of the grid's text box
        If TypeOf m_coBMDFile.m_coEditControl Is ExComboBox AndAlso CType(m_coBMDFile.m_coEditControl, ExComboBox).MyObject Is coCell Then
            ' Cancelling stops the grid's own editor, and the combo box takes over the edit.
            e.Cancel = True
            ' When the drop-down closes, the chosen value is written through
            ' UpdateDataFromGridView.
            AddHandler CType(m_coBMDFile.m_coEditControl, ExComboBox).DropDownClosed, AddressOf EditControl_DropDownClosed
        End If
    End Sub

    Private Sub EditControl_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' MyObject identifies the cell the combo box edited, so the value goes to the right
        ' parameter.
        m_coBMDFile.UpdateDataFromGridView(m_coDevice, CType(CType(sender, ExComboBox).MyObject, DataGridViewCell))
    End Sub

    Private Sub dgvParameter_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvParameter.CellValidating
        Dim sErrorText As String = ""
        'Only an edited value is checked
        If dgvParameter.IsCurrentCellInEditMode Then
            ' A failed check keeps the user in the cell. The row shows the error until CellEndEdit
            ' clears it.
            e.Cancel = Not m_coBMDFile.ValidateGridViewEditingCell(dgvParameter(e.ColumnIndex, e.RowIndex), CStr(e.FormattedValue), sErrorText)
            dgvParameter.Rows(e.RowIndex).ErrorText = sErrorText
        End If
    End Sub

    Private Sub dgvParameter_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvParameter.CellEndEdit
        dgvParameter.Rows(e.RowIndex).ErrorText = ""
        ' Runs only after validation passed, and writes the cell's value into m_coDevice.
        m_coBMDFile.UpdateDataFromGridView(m_coDevice, dgvParameter(e.ColumnIndex, e.RowIndex))
    End Sub

    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        ' Commits a cell that is still being edited, so its value is included in the save.
        dgvParameter.EndEdit()
        SaveChanges()
    End Sub

    Private Sub tsbCompare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCompare.Click
        Dim lFileDialog As OpenFileDialog = CreateOpenFileDialog(GetNLSString("SELECTPARAMFILE"), GetNLSString("PARAMFILEFILTER"), PropertyLib.GetParameter("PARAMDOWNLOADFILE"))

        If lFileDialog.ShowDialog(Me) = DialogResult.OK Then
            CompareWith(lFileDialog.FileName)
        End If
    End Sub

    Private Sub tsbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        Dim coPrintDialog As New PrintDialog

        If coPrintDialog.ShowDialog(Me) = DialogResult.OK Then
            ' The upload happens only after the printer dialog is confirmed, so a cancelled dialog
            ' causes no device traffic.
            Dim coMC2File As MC2_File = GetDeviceFile()
            If coMC2File Is Nothing Then Exit Sub
            Try
                ' Errors from printing are shown to the user, while an upload failure above ends
                ' silently.
                m_coBMDFile.Print(coPrintDialog.PrinterSettings, coMC2File)
            Catch ex As Exception
                MessageBox.Show(ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub frmParameterExplorer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' m_coBMDFile is Nothing if ShowExplorer never ran. The grid's current widths are read
        ' back before they are saved.
        If m_coBMDFile IsNot Nothing Then
            m_coBMDFile.SetParamColumns(dgvParameter)
            m_coBMDFile.SaveParamColumns()
        End If
        ' Releases the serial port of an online session.
        CloseDevice()
    End Sub

#End Region

End Class
