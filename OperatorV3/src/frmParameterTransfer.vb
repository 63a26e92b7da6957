''' <summary>
''' A dialog that moves actuator parameters between an MC2 file and a connected target over a serial
''' port. Download and Upload are the entry points. Each one opens a DMC14Module and connects to the
''' target, then runs DownloadFile or UploadFile. Those workers walk the file's subelements one at a
''' time, updating the progress bar and the log list. The module is shared through m_coDMC14, must
''' be open and connected before a worker runs, and is closed in a Finally block. The main form
''' stays disabled while this form is open.
''' </summary>
Public Class frmParameterTransfer

    ''' <summary>
    ''' Read on Load and passed to every BMD_File the transfer routines create.
    ''' </summary>
    Dim m_iLanguageID As Integer
    ''' <summary>
    ''' Created anew by each Download or Upload call. The worker functions assume it is already open
    ''' and connected.
    ''' </summary>
    Dim m_coDMC14 As DMC14Module
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmParameterTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' FormClosing re-enables the main form, so every close path restores it, including the
        ' early error exits in Download and Upload.
        frmMain.Enabled = False

        'Get language ID
        m_iLanguageID = CInt(PropertyLib.GetParameter("LANGUAGE"))

        'Init language support
        GetNLSStrings(Me, Nothing)

    End Sub

    Private Sub frmParameterTransfer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMain.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the MC2 file and filters it against the BMD definitions only if that file loads;
    ''' otherwise every subelement is sent unfiltered. Returns False at the first element the module
    ''' refuses. Returns True once all are sent, even when m_iTotalErrors is nonzero.
    ''' </summary>
    Private Function DownloadFile(ByVal valFilename As String) As Boolean

        lblOperation.Text = GetNLSString("PARAMDOWNLOADSTART")
        AddToListView(lblOperation.Text, DMC14Module.LogType.Info)

        Dim coMC2File As New MC2_File()
        coMC2File.LoadFromFile(valFilename)

        Dim coBMDFile As New BMD_File(m_iLanguageID)
        If coBMDFile.LoadFromFile(Application.StartupPath & "\" & PropertyLib.GetParameter("DMC14FILE")) Then
            coMC2File.FilterDownloadParams(coBMDFile)
        End If

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = coMC2File.m_coSubelements.Count

        Dim iActualTime As Integer
        For Each coMC2Element As MC2_Element In coMC2File.m_coSubelements
            If Not m_coDMC14.DownloadElement(coMC2Element) Then
                Return False
            End If

            ' Throttles repaints. With elements taking about 10 ms each, the bar and message loop
            ' refresh roughly every 26th element rather than every one.
            If TicksSince(iActualTime) > 250 Then
                iActualTime = Environment.TickCount
                ' IndexOf is zero-based, so after the third element (index 2) the bar shows 2 of
                ' N. The end of the function fills it to Maximum.
                ProgressBar1.Value = coMC2File.m_coSubelements.IndexOf(coMC2Element)
                Application.DoEvents()
            End If
        Next

        lblOperation.Text = GetNLSString("PARAMDOWNLOADFINISHED") & " " & m_coDMC14.m_iTotalErrors
        AddToListView(lblOperation.Text, DMC14Module.LogType.Okay)
        ProgressBar1.Value = ProgressBar1.Maximum

        Return True

    End Function

    ''' <summary>
    ''' Starts from an empty MC2_File and builds its subelement list from the BMD definitions. If
    ''' that file fails to load or yields no parameters, nothing is read and False is returned, so
    ''' the caller logs a failure. The file is saved only after every element succeeds, so an early
    ''' failure leaves it unwritten.
    ''' </summary>
    Private Function UploadFile(ByVal valFilename As String) As Boolean
        lblOperation.Text = GetNLSString("PARAMUPLOADSTART")
        AddToListView(lblOperation.Text, DMC14Module.LogType.Info)

        Dim coMC2File As New MC2_File()
        Dim coBMDFile As New BMD_File(m_iLanguageID)
        If coBMDFile.LoadFromFile(Application.StartupPath & "\" & PropertyLib.GetParameter("DMC14FILE")) Then
            coMC2File.GetUploadParams(coBMDFile)
        End If

        If coMC2File.m_coSubelements.Count > 0 Then
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = coMC2File.m_coSubelements.Count

            Dim iActualTime As Integer
            For Each coMC2Element As MC2_Element In coMC2File.m_coSubelements
                If Not m_coDMC14.UploadElement(coMC2Element) Then
                    Return False
                End If

                If TicksSince(iActualTime) > 250 Then
                    iActualTime = Environment.TickCount
                    ProgressBar1.Value = coMC2File.m_coSubelements.IndexOf(coMC2Element)
                    Application.DoEvents()
                End If
            Next

            coMC2File.SaveToFile(valFilename)

            lblOperation.Text = GetNLSString("PARAMUPLOADFINISHED") & " " & m_coDMC14.m_iTotalErrors
            AddToListView(lblOperation.Text, DMC14Module.LogType.Okay)
            ProgressBar1.Value = ProgressBar1.Maximum

            Return True
        End If

        Return False
    End Function

    Public Sub Download(ByVal FileName As String)
        OK_Button.Enabled = False

        lblFileName.Text = FileName
        Dim coFileInfo As New IO.FileInfo(FileName)
        ' Download reports the source file's last write time.
        lblFileDate.Text = coFileInfo.LastWriteTime.ToString
        coFileInfo = Nothing

        Me.Show(frmMain)
        Me.Text = GetNLSString("MNUACTUATORPARAMDOWNLOAD")

        Try

            ' Port and baud rate come from properties, with 8 data bits, no parity and one stop
            ' bit. A failure in construction, in CInt parsing or in Open is reported, and the form
            ' closes before any connection attempt.
            m_coDMC14 = New DMC14Module(PropertyLib.GetParameter("COMMUNICATIONPORT"), CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL")), 8, IO.Ports.Parity.None, IO.Ports.StopBits.One, 1000, 250, 5, 5)
            ' The module writes its own log entries into this form's list.
            m_coDMC14.ListView = ListView
            m_coDMC14.Open()

        Catch ex As Exception

            MessageBox.Show(GetNLSString("LIBRARYINITFAILED") & vbCr & vbLf & ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub

        End Try

        'Connect to target
        lblOperation.Text = GetNLSString("PARAMCONNECTIONEST")
        AddToListView(lblOperation.Text, DMC14Module.LogType.Info)

        ' Lets the connection message paint before ConnectTarget blocks.
        Application.DoEvents()

        ' The port is closed here because the Finally below is never reached on this path.
        If Not m_coDMC14.ConnectTarget Then
            MessageBox.Show(GetNLSString("PARAMTIMEOUT"), GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_coDMC14.Close()
            Me.Close()
            Exit Sub
        End If

        'Start download
        Try
            ' A transfer that ends early gets a failure line in place of the finished one.
            If Not DownloadFile(FileName) Then
                lblOperation.Text = GetNLSString("PARAMDOWNLOADFAILED") & " " & m_coDMC14.m_iTotalErrors
                AddToListView(lblOperation.Text, DMC14Module.LogType.Fail)
            End If
        Finally
            'close connection to target
            m_coDMC14.Close()

            ' OK is enabled only after the transfer ends, whether it succeeded or failed.
            OK_Button.Enabled = True
        End Try
    End Sub

    Public Sub Upload(ByVal FileName As String)
        OK_Button.Enabled = False

        lblFileName.Text = FileName
        Dim coFileInfo As New IO.FileInfo(FileName)
        ' Upload shows the current time, since this transfer produces the file.
        lblFileDate.Text = Now.ToString
        coFileInfo = Nothing

        Me.Show(frmMain)
        Me.Text = GetNLSString("MNUACTUATORPARAMUPLOAD")

        Try

            ' Same port settings and error handling as Download.
            m_coDMC14 = New DMC14Module(PropertyLib.GetParameter("COMMUNICATIONPORT"), CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL")), 8, IO.Ports.Parity.None, IO.Ports.StopBits.One, 1000, 250, 5, 5)
            m_coDMC14.ListView = ListView
            m_coDMC14.Open()

        Catch ex As Exception

            MessageBox.Show(GetNLSString("LIBRARYINITFAILED") & vbCr & vbLf & ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub

        End Try

        'Connect to target
        lblOperation.Text = GetNLSString("PARAMCONNECTIONEST")
        AddToListView(lblOperation.Text, DMC14Module.LogType.Info)

        Application.DoEvents()

        If Not m_coDMC14.ConnectTarget Then
            MessageBox.Show(GetNLSString("PARAMTIMEOUT"), GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_coDMC14.Close()
            Me.Close()
            Exit Sub
        End If

        'Start upload
        Try
            ' A transfer that ends early gets a failure line in place of the finished one.
            If Not UploadFile(FileName) Then
                lblOperation.Text = GetNLSString("PARAMUPLOADFAILED") & " " & m_coDMC14.m_iTotalErrors
                AddToListView(lblOperation.Text, DMC14Module.LogType.Fail)
            End If
        Finally
            'close connection to target
            m_coDMC14.Close()

            OK_Button.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' lType selects the item's image by index. EnsureVisible scrolls to the newest entry, and
    ''' DoEvents makes entries appear during long transfer loops.
    ''' </summary>
    Public Sub AddToListView(ByVal sText As String, ByVal lType As Integer)
        ListView.Items.Add(sText, lType).EnsureVisible()
        Application.DoEvents()
    End Sub
End Class
