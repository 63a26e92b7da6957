' Runs a diagnosis dialog that either talks live to a device over a serial port or shows a saved
' protocol file. ShowDiagnosis sets the online flag before showing the form, and the Load handler
' reads that flag to choose between connecting to the target or opening a file. Changing tabs
' sends a one-letter command to the device, but only while no recording is running. The save and
' reset-counter actions stop the update timer, and may close and reopen the port, around their own
' exchanges with the device. Closing the form stops the timer, sends an escape character and
' closes the port.
Partial Public Class frmDiagnosis
    Inherits System.Windows.Forms.Form

#Region "EventHandles"
    ''' <summary>
    ''' Closing goes through frmDiagnosis_FormClosing, which does the port cleanup or refuses while
    ''' recording.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the event keeps the current tab, so no tab command can reach the device while
    ''' recording.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl.Selecting
        If m_bRecord = False Then
            TabChanged(e.TabPageIndex)
        Else
            MsgBox(LanguageSupport.GetNLSString("STOPRECORDFIRST"), MsgBoxStyle.Information)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Maps a tab index to its device command: 0 sends "i", 1 "o", 2 "e", 3 "d" and 4 "k". Other
    ''' indexes send nothing. Nothing is sent while the port is closed, as in offline mode, but the
    ''' text box is still cleared unless bClear is False.
    ''' </summary>
    Private Sub TabChanged(ByVal index As Integer, Optional ByVal bClear As Boolean = True)
        If bClear Then txtData.Text = ""
        m_iActiveTab = index
        Select Case index
            Case 0 'Istwerte
                If SerialPort.IsOpen Then
                    SerialPort.Write("i")
                End If
            Case 1 'Letzter Messwert
                If SerialPort.IsOpen Then
                    SerialPort.Write("o")
                End If
            Case 2 'verfügbare Firmware-temp
                If SerialPort.IsOpen Then
                    SerialPort.Write("e")
                End If
            Case 3 'Status
                If SerialPort.IsOpen Then
                    SerialPort.Write("d")
                End If
            Case 4 'Calibration
                If SerialPort.IsOpen Then
                    SerialPort.Write("k")
                End If
        End Select
    End Sub

    Private Sub btnResetCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetCounter.Click
        If SerialPort.IsOpen Then
            If MsgBox(LanguageSupport.GetNLSString("DIAG_RESETCOUNTERQUESTION"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                ' The timer is held off so that its polling does not interleave with this command
                ' sequence. The pauses give the device time to react before the next character.
                UpdateViewTimer.Enabled = False
                SerialPort.Write(Chr(27))
                Threading.Thread.Sleep(250)
                SerialPort.Write("X") 'ResetCounter
                Threading.Thread.Sleep(250)
                SerialPort.Write("y") 'Doit
                Threading.Thread.Sleep(500)
                ' Asks again for the status view so that the reset counters show up.
                SerialPort.Write("d") 'ResetCounter()
                UpdateViewTimer.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Manufacturing handling is chosen when MANUFACTURINGENABLED is non-zero or the
    ''' teststation.dat flag file exists. Otherwise the user picks the file name.
    ''' </summary>
    Private Sub SaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        'Save the data
        If (CInt(PropertyLib.GetParameter("MANUFACTURINGENABLED")) = 0 And GeneralFunctions.CheckForFlagfile("teststation.dat") = False) Then
            Dim sfd As SaveFileDialog = DialogFunctions.CreateSaveFileDialog(LanguageSupport.GetNLSString("SELECTPROTOCOLFILE"), _
                                                                             LanguageSupport.GetNLSString("PROTOCOLFILEFILTER"), PropertyLib.GetParameter("PROTOCOLFILE"))
            If sfd.ShowDialog(Me) = DialogResult.OK Then
                SaveProtocoll(sfd.FileName)
                If FileIO.FileSystem.FileExists(sfd.FileName) Then
                    If m_bCombinedSensor Then
                        ' The EM6 file sits beside the protocol, for example "A.DIAG" becomes
                        ' "A.EM6". The port is closed while frmEM6Data reads it and is reopened
                        ' afterwards.
                        Dim FilePathEM6 As String = sfd.FileName.Replace(".DIAG", ".EM6")
                        SerialPort.Close()
                        UpdateViewTimer.Enabled = False
                        frmEM6Data.ReadData(FilePathEM6) 'Reads the EM6 data
                        frmEM6Data.Dispose()  'Closes the form
                        SerialPort.Open()
                        UpdateViewTimer.Enabled = True
                    End If
                End If
            End If
        Else 'Manufacturing versions need a different handling
            Dim sSerialNumber As String = ""
            Dim intValue As Integer = 0
            'Ask for Serial Number
            Do
                sSerialNumber = ""
                sSerialNumber = InputBox(LanguageSupport.GetNLSString("ENTERDRIVESERIAL"), LanguageSupport.GetNLSString("APPNAME"), sSerialNumber)
                'Cancel Button
                If sSerialNumber = "" Then Exit Sub

                'Omit Letter from Dialog
                If sSerialNumber.ToUpper.Contains("DA") Then
                    ' For example "da0234567" becomes "0234567".
                    sSerialNumber = sSerialNumber.ToUpper.Replace("DA", "")
                End If
                'Add the Leading Zeros
                sSerialNumber = sSerialNumber.PadLeft(7, "0"c)

                ' Text that is not a number gives 0, which counts as invalid and asks again.
                ' Padding turns "12345" into "0012345", which parses to 12345 and is rejected.
                If Int32.TryParse(sSerialNumber, intValue) = False Then intValue = 0
                ' Valid numbers are 150000 to 400000, or anything from 1000000 up. For example
                ' 234567 ends the loop, while 500000 shows the message and asks again. An empty
                ' entry (Cancel) leaves without saving.
                If ((intValue < 150000) Or (intValue > 400000)) And intValue < 1000000 Then
                    MessageBox.Show(LanguageSupport.GetNLSString("DRIVESERIALINVALID"), LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Loop Until ((intValue >= 150000) And (intValue <= 400000)) Or intValue >= 1000000

            Dim filePath As String = PropertyLib.GetParameter("TESTREPORTPATH") + "\" + sSerialNumber
            Dim file As String = filePath + ".DIAG"
            If FileIO.FileSystem.FileExists(file) Then
                ' Looks for the first free numbered name. If "123.DIAG" exists, it tries
                ' "123_2.DIAG", then "123_3.DIAG", and so on. The user either saves under that
                ' name or cancels the whole save.
                Dim count As Integer = 1
                Dim NewFile As String = ""
                Do
                    count = count + 1
                    NewFile = filePath + "_" + CStr(count) + ".DIAG"
                Loop While FileIO.FileSystem.FileExists(NewFile)
                If MsgBox(LanguageSupport.GetNLSString("OVERWRITEFILE") + file + LanguageSupport.GetNLSString("OVERWRITEFILE2") + NewFile + "?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing) = MsgBoxResult.Yes Then
                    file = NewFile
                Else
                    Exit Sub
                End If
            End If

            SaveProtocoll(file)
            If FileIO.FileSystem.FileExists(file) Then
                If m_bCombinedSensor Then
                    file = file.Replace(".DIAG", ".EM6")
                    SerialPort.Close()
                    UpdateViewTimer.Enabled = False
                    frmEM6Data.ReadData(intValue) 'Reads the EM6-Data-File
                    frmEM6Data.Dispose()  'Closes the form
                    SerialPort.Open()
                    UpdateViewTimer.Enabled = True
                    Exit Sub
                Else
                    ' Writes a fixed-layout line: the padded serial, filler digits and spaces, a
                    ' placeholder key and the displayed firmware version.
                    file = PropertyLib.GetParameter("TESTREPORTPATH") + "\SENSD" + sSerialNumber + ".txt"
                    'Create EM4 only for transfer compatibility
                    Dim strWriter As System.IO.StreamWriter = New System.IO.StreamWriter(file, False, System.Text.Encoding.ASCII)
                    strWriter.Write(sSerialNumber + "000000000   000000000000" + "XXXX-XXXX-XXXX-XXXX" + " " + lblVersion.Text)
                    strWriter.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' m_bOnline has to be set before ShowDialog because frmDiagnosis_Load reads it.
    ''' </summary>
    Public Sub ShowDiagnosis(ByVal valOnline As Boolean)
        m_bOnline = valOnline
        Me.ShowDialog()
    End Sub

    Private Sub frmDiagnosis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Resets the buttons and recording state so that a failed connection leaves save, reset
        ' and recording disabled.
        LanguageSupport.GetNLSStrings(Me, ToolTip)
        m_iConnectedTo = 0
        btnSaveAs.Enabled = False
        btnResetCounter.Enabled = False
        gbRecording.Enabled = False
        m_bRecord = False

        If m_bOnline Then
            'Connect to target
            Me.Text = LanguageSupport.GetNLSString("MNUSERVICEDIAGNOSISONLINE")
            ' On a failed connection the form stays open without the timer, the tabs send nothing
            ' and the controls stay disabled.
            If ConnectTarget() <> True Then
                MsgBox(LanguageSupport.GetNLSString("PARAMTIMEOUT"), MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' An Atmel target is asked for bootloader information with "D" and a carriage return.
            ' Other targets get an escape character. The 300 ms pause lets the reply arrive before
            ' the version query.
            If m_iConnectedTo = ConnectedTo.Atmel Then 'Show bootloader infos on Atmel
                SerialPort.Write("D")
                SerialPort.Write(vbCr)
            Else
                SerialPort.Write(Chr(27))
            End If
            Threading.Thread.Sleep(300)
            'Get Firmware Version
            lblVersion.Text = GetVersion()
            'enable save button
            btnSaveAs.Enabled = True
            'enable Reset Counters
            btnResetCounter.Enabled = True
            ' Recording is only possible when GetFinalPosition returns True.
            gbRecording.Enabled = GetFinalPosition() 'enable Recording functions

            'Setup Tabs
            TabControl.SelectedIndex = 0
            ' Called directly so that the first command is sent even though tab 0 may already be
            ' selected.
            TabChanged(TabControl.SelectedIndex)

            UpdateViewTimer.Enabled = True
        Else
            Me.Text = LanguageSupport.GetNLSString("MNUSERVICEDIAGNOSISOFFLINE")
            'Open File
            Dim ofd As OpenFileDialog = DialogFunctions.CreateOpenFileDialog(LanguageSupport.GetNLSString("SELECTPROTOCOLFILE"), _
                                                              LanguageSupport.GetNLSString("PROTOCOLFILEFILTER"), PropertyLib.GetParameter("PROTOCOLFILE"))
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                ' The chosen path is stored so that the next open or save dialog starts there.
                PropertyLib.SetParameter("PROTOCOLFILE", ofd.FileName)
                ' The timer only runs when the protocol loaded successfully.
                If LoadProtocol(ofd.FileName) Then UpdateViewTimer.Enabled = True
                TabControl.SelectedIndex = 0
                TabChanged(TabControl.SelectedIndex)
            Else
                ' Cancelling the file choice closes the dialog at once.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmDiagnosis_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while recording, in the same way as tab changes.
        If m_bRecord Then
            MsgBox(LanguageSupport.GetNLSString("STOPRECORDFIRST"), MsgBoxStyle.Information)
            e.Cancel = True
        Else
            UpdateViewTimer.Enabled = False
            If SerialPort.IsOpen Then
                ' The escape character and pause are sent before closing so that the device
                ' receives them while the port is still open.
                SerialPort.Write(Chr(27))
                Threading.Thread.Sleep(200)
            End If
            SerialPort.Close()
        End If
    End Sub
#End Region

End Class
