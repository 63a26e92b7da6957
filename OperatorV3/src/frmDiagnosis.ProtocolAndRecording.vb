' Decodes serial diagnostic replies into the form's text boxes, saves and loads the per-tab
' diagnostic protocol file, and records timed position and torque samples for a
' semicolon-separated export. SaveProtocoll selects each tab in turn and waits for txtData to be
' filled before writing it, so it depends on other handlers of this form answering while it pumps
' messages. LoadProtocol reads the same file back into m_sOfflineData, one line per tab.
' RecordStart_Click, RecordData and RecordStop_Click share the m_iRecorded* and m_iTimeStamp
' arrays, which RecordStop_Click writes out and then empties.
Imports System.IO
Imports System.Text
Imports System.Threading

Partial Public Class frmDiagnosis
    Inherits System.Windows.Forms.Form

    Private Sub UpdateMaticEM6(ByVal sData As String)
        ' Because of Resume Next, a Substring or hex conversion that fails on a short or malformed
        ' reply only skips that assignment, and the remaining fields are still filled. The fixed
        ' layout is 0-5, 6-11, 12-15, 16-17, 18-19, 20-22, 23-25 and 26-28.
        On Error Resume Next
        'Position 20 Bit ca
        txtPos20bitorig.Text = sData.Substring(0, 6)
        'Position 20 (invertiert)
        txtPos20bitinv.Text = sData.Substring(6, 6)
        'Position 16 Bit
        txtPos.Text = sData.Substring(12, 4)
        'Moment Orig HEX
        txtEM6MdOrig.Text = CInt("&h" & sData.Substring(16, 2)).ToString
        'Moment Korr HEX
        txtEM6MdKorr.Text = CInt("&h" & sData.Substring(18, 2)).ToString
        'Moment Vorz Bit
        txtEM6MdVorzbit.Text = sData.Substring(20, 3)
        ' Only the last two of the three characters are read as hex and scaled to percent; for
        ' example "180" gives &H80 = 128, and 128*100/255 is shown as "50.20".
        txtEM6MdVorzProz.Text = Format(CInt("&H" & txtEM6MdVorzbit.Text.Substring(1, 2)) * 100 / 255, "0.00")
        'R9 Bit
        txtEM6R9bit.Text = sData.Substring(23, 3)
        txtEM6R9Proz.Text = Format(CInt("&H" & txtEM6R9bit.Text.Substring(1, 2)) * 100 / 255, "0.00")
        'R10 Bit
        txtEM6R10bit.Text = sData.Substring(26, 3)
        txtEM6R10Proz.Text = Format(CInt("&H" & txtEM6R10bit.Text.Substring(1, 2)) * 100 / 255, "0.00")
        ' A reply longer than 38 characters carries two reference bytes at 29-32 and a 9-character
        ' serial number at 33-41, so it needs at least 42 characters. A reply of exactly 38 takes
        ' the older layout, with the serial number at 29-37.
        If sData.Length > 38 Then   'neue EM6 
            gbErrorCode.Visible = True
            'RefValSin HEX
            txtRefValSin.Text = sData.Substring(29, 2)
            'RefValSin 0V-5V
            txtRefValSin2.Text = CInt("&H" & txtRefValSin.Text) / 255 * 5
            'RefValCos HEX
            txtRefValCos.Text = sData.Substring(31, 2)
            'RefValCos 0V-5V
            txtRefValCos2.Text = CInt("&H" & txtRefValCos.Text) / 255 * 5
            'EM6 Seriennummer
            txtEM6Seriennr.Text = sData.Substring(33, 9)
            'Errorcode Byte
            Dim bErrCode As Byte = Conversion.UInt8FromArray(sData, 21)
            ' The error number is shown first, and the localized text looked up under
            ' "EM6ERRORCODE" plus that number is appended after " = ".
            txtErrorCode.Text = bErrCode.ToString & " = "
            txtErrorCode.Text = txtErrorCode.Text & LanguageSupport.GetNLSString("EM6ERRORCODE" & bErrCode.ToString)
        Else
            'RefValSin HEX
            txtRefValSin.Text = " - "
            'RefValSin 0V-5V
            txtRefValSin2.Text = " - "
            'RefValCos HEX
            txtRefValCos.Text = " - "
            'RefValCos 0V-5V
            txtRefValCos2.Text = " - "
            ' Older replies have no reference values or error code, so these fields show a
            ' placeholder instead of stale values from an earlier reply.
            txtErrorCode.Text = " - "
            'EM6 Seriennummer
            txtEM6Seriennr.Text = sData.Substring(29, 9)
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Seven counters are read from consecutive 2-byte offsets 0 to 12 of the reply.
    ''' </summary>
    Private Sub UpdateCounter(ByVal sData As String)
        txtPowerOnCount.Text = Conversion.UInt16FromArray(sData, 0)
        txtResetCount.Text = Conversion.UInt16FromArray(sData, 2)
        txtPowerFailCount.Text = Conversion.UInt16FromArray(sData, 4)
        txtRefValErrCount.Text = Conversion.UInt16FromArray(sData, 6)
        txtLimitCabErrCount.Text = Conversion.UInt16FromArray(sData, 8)
        txtTorqueCalCount.Text = Conversion.UInt16FromArray(sData, 10)
        txtSuccessInitCount.Text = Conversion.UInt16FromArray(sData, 12)
    End Sub

    ''' <summary>
    ''' Same field offsets (0, 2, 4 and 6) that RecordData stores for each sample, so the live
    ''' display and the recording show the same quantities.
    ''' </summary>
    Private Sub UpdateRecord(ByVal sData As String)
        txtRecordPosition.Text = Conversion.UInt16FromArray(sData, 0)
        txtRecordPositionKorr.Text = Conversion.UInt16FromArray(sData, 2)
        txtRecordTorque.Text = Conversion.SInt16FromArray(sData, 4)
        txtRecordTorqueKorr.Text = Conversion.UInt8FromArray(sData, 6)
    End Sub

    ''' <summary>
    ''' When enab is False, the box shows a grey "X" whatever value is passed. Otherwise it shows a
    ''' green "1" or a red "0".
    ''' </summary>
    Private Sub SetBitDisplay(ByVal Ctrl As TextBox, ByVal value As Boolean, Optional ByVal enab As Boolean = True)
        If enab Then
            If value Then
                Ctrl.Text = "1"
                Ctrl.BackColor = Color.LawnGreen
            Else
                Ctrl.Text = "0"
                Ctrl.BackColor = Color.Red
            End If
        Else
            Ctrl.Text = "X"
            Ctrl.BackColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the file is written completely. With an empty name or a closed port
    ''' it does nothing and returns the default False.
    ''' </summary>
    Private Function SaveProtocoll(ByVal valFilename As String) As Boolean
        If valFilename <> "" And SerialPort.IsOpen Then
            Dim iSaveSelectedTab As Integer = TabControl.SelectedIndex
            Dim sErrorTestNames As String = ""
            Dim sw As StreamWriter = Nothing
            Try
                Me.Enabled = False
                frmWait.ShowWait(True, ProgressBarStyle.Marquee, "", "")
                ' Encoding.Default is the system ANSI code page, and LoadProtocol reads the file
                ' with that same encoding.
                sw = New StreamWriter(valFilename, False, Encoding.Default)
                sw.WriteLine(lblVersion.Text & " (" & Now.ToString & ")")
                ' The header has exactly seven fields, which is the count LoadProtocol checks
                ' before applying it.
                sw.WriteLine(txtSignType.Text & ";" & txtFinalPositionClose20Bit.Text & ";" & txtFinalPositionClose0x8000.Text & ";" & txtFinalPositionOpen20Bit.Text & ";" & txtFinalPositionOpen0x8000.Text & ";" & txtRange.Text & ";" & txtCloseDirection.Text)
                For i As Integer = 0 To TabControl.TabCount - 1
                    ' Changing the tab changes which data arrives. Stale serial input is discarded
                    ' and txtData is cleared, so the loop below only accepts a fresh reply for
                    ' this tab.
                    TabControl.SelectedIndex = i
                    SerialPort.DiscardInBuffer()
                    txtData.Text = ""
                    Dim start As Integer = Environment.TickCount
                    While txtData.Text = ""
                        Application.DoEvents()
                        ' The start value comes from Environment.TickCount and is compared with
                        ' 5000. If no data arrives in time, the tab name is collected for the
                        ' warning, and the empty txtData is still written so the line count stays
                        ' one per tab.
                        If TicksSince(start) > 5000 Then    'wenn Daten o delta sec nicht eingelangt --> überspringen
                            sErrorTestNames &= TabControl.SelectedTab.Text & " "
                            Exit While
                        End If
                    End While
                    ' Dots are removed from the tab's text before it is written.
                    sw.WriteLine(txtData.Text.Replace(".", ""))
                    If frmWait.m_bCancel Then Throw New Exception(LanguageSupport.GetNLSString("USERABORT"))
                Next
                If CInt(PropertyLib.GetParameter("ADVDIAGNOSTICPROTOCOL")) = 1 Then
                    ' The view timer is stopped so it does not send requests while the extended
                    ' dump is read. It is turned back on in Finally.
                    UpdateViewTimer.Enabled = False
                    Thread.Sleep(100)
                    SerialPort.Write(Chr(&H1B))
                    Thread.Sleep(300)
                    SerialPort.DiscardInBuffer()
                    ' After sending Chr(&H1B) and then "m", the raw reply is appended verbatim.
                    ' Reading stops only when a poll returns nothing and 2000 or more ticks have
                    ' passed since the last data arrived.
                    SerialPort.Write("m")
                    Dim sData As String = ""
                    Dim start As Integer = Environment.TickCount
                    Do
                        Application.DoEvents()
                        sData = SerialPort.ReadExisting()
                        If sData <> "" Then
                            sw.Write(sData)
                            start = Environment.TickCount
                        End If
                        If frmWait.m_bCancel Then Throw New Exception(LanguageSupport.GetNLSString("USERABORT"))
                    Loop While sData <> "" Or TicksSince(start) < 2000
                End If
                frmWait.ProgressBar.Style = ProgressBarStyle.Continuous
                If sErrorTestNames = "" Then
                    MsgBox(LanguageSupport.GetNLSString("SAVESUCCESFULL"), MsgBoxStyle.Information)
                Else
                    MsgBox(LanguageSupport.GetNLSString("TABSNOTSAVED") & vbCrLf & sErrorTestNames, MsgBoxStyle.Exclamation)
                End If
                If sw IsNot Nothing Then sw.Close()
                SaveProtocoll = True
            Catch ex As Exception
                frmWait.ProgressBar.Style = ProgressBarStyle.Continuous
                MsgBox(LanguageSupport.GetNLSString("WRITEFILEFAILED") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                If sw IsNot Nothing Then sw.Close()
                ' Any exception, including the user abort raised above, deletes the partly written
                ' file.
                If File.Exists(valFilename) Then   'fehlerhafte Datei löschen
                    File.Delete(valFilename)
                End If
            Finally
                Me.Enabled = True
                UpdateViewTimer.Enabled = True
            End Try
            frmWait.Close()
            ' The tab the user had open before saving is selected again.
            TabControl.SelectedIndex = iSaveSelectedTab
        End If
    End Function

    Private Function LoadProtocol(ByVal valFilename As String) As Boolean
        Dim bRet As Boolean = False
        Dim sr As StreamReader = Nothing
        Try
            sr = New StreamReader(valFilename, Encoding.Default)
            lblVersion.Text = sr.ReadLine
            ' Files whose second line starts with "i" have no header line, so that line is left
            ' for the per-tab data below.
            If sr.Peek <> AscW("i") Then   'bei alten verison kein Header
                Dim sHead() As String = sr.ReadLine.Split(New Char() {";"c})
                ' A header with any other number of fields is consumed but ignored, and the
                ' previous header values stay on screen.
                If sHead.Length = 7 Then
                    txtSignType.Text = sHead(0)
                    txtFinalPositionClose20Bit.Text = sHead(1)
                    txtFinalPositionClose0x8000.Text = sHead(2)
                    txtFinalPositionOpen20Bit.Text = sHead(3)
                    txtFinalPositionOpen0x8000.Text = sHead(4)
                    txtRange.Text = sHead(5)
                    txtCloseDirection.Text = sHead(6)
                End If
            End If
            Array.Resize(m_sOfflineData, TabControl.TabCount)
            For i As Integer = 0 To TabControl.TabCount - 1
                ' ReadLine returns Nothing once the end of the file is reached, so a file with
                ' fewer lines leaves Nothing in the remaining tab slots.
                m_sOfflineData(i) = sr.ReadLine()
            Next
            TextRenderer.MeasureText(valFilename, Font, New Size(Width - 200, 0), TextFormatFlags.ModifyString Or TextFormatFlags.PathEllipsis)
            Text = Text & " - " & valFilename
            bRet = True
        Catch ex As Exception
            MsgBox(LanguageSupport.GetNLSString("READFILEFAILED") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' The parameter is in steps of 100 ms; for example, 5 gives a 500 ms sample interval. Live
    ''' updates are paused, and OK and Save As are locked, until recording stops.
    ''' </summary>
    Private Sub RecordStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecordStart.Click
        m_bRecord = True
        m_iRecordCounter = 0
        UpdateRecordTimer.Enabled = True
        UpdateRecordTimer.Interval = CInt(PropertyLib.GetParameter("DIAGNOSTICRECORDSPEED")) * 100
        UpdateViewTimer.Enabled = False
        pbRecord.Visible = True
        btnOK.Enabled = False
        btnSaveAs.Enabled = False
        btnRecordStart.Enabled = False
        btnRecordStop.Enabled = True
        m_dStartDate = Now
        ' The wall-clock start and the tick count are taken together. Later, each row's time of
        ' day is rebuilt from the date plus a tick offset.
        m_iStartStamp = Environment.TickCount
    End Sub

    ''' <summary>
    ''' All five arrays grow by one element per sample, so they always have the same length.
    ''' RecordStop_Click depends on this when it loops over m_iRecordedPosition.Length.
    ''' </summary>
    Private Sub RecordData(ByVal sData As String)
        m_iRecordCounter += 1
        Array.Resize(m_iTimeStamp, m_iRecordCounter)
        m_iTimeStamp(m_iRecordCounter - 1) = TicksSince(m_iStartStamp)
        Array.Resize(m_iRecordedPosition, m_iRecordCounter)
        m_iRecordedPosition(m_iRecordCounter - 1) = Conversion.UInt16FromArray(sData, 0)
        Array.Resize(m_iRecordedPositionKorr, m_iRecordCounter)
        m_iRecordedPositionKorr(m_iRecordCounter - 1) = Conversion.UInt16FromArray(sData, 2)
        Array.Resize(m_iRecordedTorque, m_iRecordCounter)
        m_iRecordedTorque(m_iRecordCounter - 1) = Conversion.SInt16FromArray(sData, 4)
        Array.Resize(m_iRecordedTorqueKorr, m_iRecordCounter)
        m_iRecordedTorqueKorr(m_iRecordCounter - 1) = Conversion.UInt8FromArray(sData, 6)
        txtRecordCount.Text = m_iRecordCounter & " (1/" & UpdateRecordTimer.Interval & "ms)"
    End Sub

    Private Sub RecordStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecordStop.Click
        m_bRecord = False
        UpdateRecordTimer.Enabled = False
        UpdateViewTimer.Enabled = True
        txtRecordCount.Text = ""
        pbRecord.Visible = False
        btnOK.Enabled = True
        btnSaveAs.Enabled = True
        btnRecordStart.Enabled = True
        btnRecordStop.Enabled = False
        Dim SaveFileDialog As SaveFileDialog = DialogFunctions.CreateSaveFileDialog(LanguageSupport.GetNLSString("SELECTRECORDFILE"), LanguageSupport.GetNLSString("RECORDFILEFILTER"), PropertyLib.GetParameter("PROTOCOLFILE"))
        ' The save dialog is shown again after a failed write. The loop ends on a successful save
        ' or when the user cancels.
        While SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim sw As StreamWriter = Nothing
            Try
                sw = New StreamWriter(SaveFileDialog.FileName, False, Encoding.Default)
                sw.WriteLine(LanguageSupport.GetNLSString("DATE") & ";" & Format(m_dStartDate, "dd-MM-yyyy") & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAGNOSTICRECORDSPEED") & ";" & UpdateRecordTimer.Interval & "ms;")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_SIGNTYPE") & ";" & txtSignType.Text & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_FINALPOSITIONCLOSE20BIT") & ";" & txtFinalPositionClose20Bit.Text & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_FINALPOSITIONCLOSE0x8000") & ";" & txtFinalPositionClose0x8000.Text & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_FINALPOSITIONOPEN20BIT") & ";" & txtFinalPositionOpen20Bit.Text & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_FINALPOSITIONOPEN0x8000") & ";" & txtFinalPositionOpen0x8000.Text & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_RANGE") & ";" & txtRange.Text & ";")
                sw.WriteLine(LanguageSupport.GetNLSString("DIAG_CLOSEDIRECTION") & ";" & txtCloseDirection.Text & ";")
                sw.WriteLine("#;" & LanguageSupport.GetNLSString("DIAG_ACTUALPOSITIONVALUE") & ";" & LanguageSupport.GetNLSString("DIAG_POSITIONVALUEAT0X8000") & ";" & LanguageSupport.GetNLSString("DIAG_TORQUEVALUEAT0x80") & ";" & LanguageSupport.GetNLSString("DIAG_MODIFIEDTORQUERAWVALUE") & ";")
                For i As Integer = 0 To m_iRecordedPosition.Length - 1
                    ' The millisecond offset is converted to ticks; for example, 1500 ms after a
                    ' start at 10:00:00.000 is written as "10:00:01:500".
                    Dim d As Date = New Date(m_dStartDate.Ticks + m_iTimeStamp(i) * TimeSpan.TicksPerMillisecond)
                    sw.WriteLine(Format(d, "HH:mm:ss:fff") & ";" & m_iRecordedPosition(i) & ";" & m_iRecordedPositionKorr(i) & ";" & m_iRecordedTorque(i) & ";" & m_iRecordedTorqueKorr(i) & ";")
                Next
                MsgBox(LanguageSupport.GetNLSString("SAVESUCCESFULL"), MsgBoxStyle.Information)
                Exit While
            Catch ex As Exception
                MsgBox(LanguageSupport.GetNLSString("WRITEFILEFAILED") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                If sw IsNot Nothing Then sw.Close()
            End Try
        End While
        ' The samples are discarded whether or not they were saved, so cancelling the dialog loses
        ' the recording.
        Array.Resize(m_iRecordedPosition, 0)
        Array.Resize(m_iRecordedPositionKorr, 0)
        Array.Resize(m_iRecordedTorque, 0)
        Array.Resize(m_iRecordedTorqueKorr, 0)
        Array.Resize(m_iTimeStamp, 0)
    End Sub

End Class
