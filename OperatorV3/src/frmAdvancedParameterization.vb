''' <summary>
''' Reads and changes device settings over a serial port: the output configuration, the startup
''' bridging, and analog-input gain and offset corrections, and it also shows a live analog reading.
''' ShowDialog reads the version and the parameters first, and opens the form only if the parameter
''' read succeeds. A version suffix of 23 or higher also shows the analog groups and starts the
''' polling timer, whose ticks call ReadAIN; ReadAIN opens and closes the port each time. The gain
''' and offset buttons write at once and pause the timer meanwhile, while the two combo selections
''' are written only when the dialog closes with OK.
''' </summary>
Public Class frmAdvancedParameterization
    ''' <summary>
    ''' DCB-Suffix
    ''' </summary>
    ''' <remarks></remarks>
    Const DCBSuffix As String = ",n,8,1"

    ''' <summary>
    ''' Daten aus dem Terminal einlesen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadAIN() As Boolean
        Dim tmpStr As String = ""

        ' Port name and speed are read from the stored settings on every call, so a changed
        ' setting takes effect on the next tick. Framing is fixed at 8 data bits, no parity and
        ' one stop bit.
        SerialPort.PortName = PropertyLib.GetParameter("COMMUNICATIONPORT")
        SerialPort.BaudRate = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))
        SerialPort.DataBits = 8
        SerialPort.Parity = IO.Ports.Parity.None
        SerialPort.StopBits = IO.Ports.StopBits.One
        Try
            SerialPort.Open()
            If SerialPort.IsOpen Then
                SerialPort.Write("o")
            End If
            ' The 200 ms pause gives the reply to "o" time to arrive. ReadExisting returns only
            ' what has arrived by then, so a slower reply is cut short.
            System.Threading.Thread.Sleep(200)
            tmpStr = tmpStr & SerialPort.ReadExisting()
            ' Null characters are removed before the search, so they cannot split the "o:" marker.
            tmpStr = tmpStr.Replace(vbNullChar, "")
            ' The escape character is sent after the read and is followed by a 50 ms pause before
            ' Finally closes the port.
            SerialPort.Write(ChrW(27))
            System.Threading.Thread.Sleep(50)
        Catch ex As Exception
            ' Without the "o:" marker the values show "-//-".
        Finally
            ' Finally closes the port even after an exception, so the next tick can open it again.
            If SerialPort.IsOpen Then SerialPort.Close()
        End Try

        'Paramter auslesen
        Dim start As Integer = tmpStr.IndexOf("o:")
        If (start >= 0) Then
            'Muster gefunden
            tmpStr = RemoveSpaces(tmpStr.Substring(start + 2))
            ' Dividing by 64 drops the low six bits of the 16-bit raw value, so 65535 becomes
            ' 1023. "\" divides as integers and discards the remainder.
            Dim AIN1l As Integer = UInt16FromArray(tmpStr, 11) \ 64

            txtWegSollOBit.Text = AIN1l.ToString()
            ' Raw 184 maps to 4.00 mA and 0.00 %, and raw 920 maps to 20.00 mA and 100.00 %. For
            ' example, 552 gives 16*368/736+4 = 12.00 mA and 50.00 %. Here "/" divides as floating
            ' point, and raw values below 184 give negative results.
            txtWegSollOmA.Text = Format(16 * (AIN1l - 184) / 736 + 4, "0.00")
            txtWegSollOProz.Text = Format(100 * (AIN1l - 184) / 736, "0.00")
        Else
            txtWegSollOBit.Text = "-//-"
            txtWegSollOmA.Text = "-//-"
            txtWegSollOProz.Text = "-//-"
            Return False
        End If
        Return True
    End Function

    Private Function ReadParameter() As Boolean
        Dim sComPort As String = PropertyLib.GetParameter("COMMUNICATIONPORT")
        Dim BaudRate As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))
        ' The -1 defaults lie outside the range checks below, so a value that comes back unchanged
        ' leaves its combo box as it was.
        Dim valConfigurationID As Integer = -1 'OutputConfiguration
        Dim valStartupBridging As Integer = -1 'Startup briding
        Dim valAINCorrGainAmpX1 As Integer = 0
        Dim valAINCorrOffsetY1 As Integer = 0


        ' The function name holds the result; it becomes True only after the device read succeeds
        ' and the fields are filled.
        ReadParameter = False

        'Daten aus der Steuerung einlesen
        If GetOutputConfigAndStartupBridging(sComPort, BaudRate, valConfigurationID, valStartupBridging, valAINCorrGainAmpX1, valAINCorrOffsetY1) Then

            'Konfiguration Meldeausgänge anzeigen
            If valConfigurationID >= 0 And valConfigurationID < cbNewConfig.Items.Count Then
                ' Setting SelectedIndex raises cbNewConfig_SelectedIndexChanged when the index
                ' changes, which fills the txtNew fields; the txtActual fields are filled
                ' explicitly below.
                cbNewConfig.SelectedIndex = valConfigurationID

                'Aktuelle Konfiguration anzeigen
                txtActualConfiguration.Text = cbNewConfig.Text

                'Konfiguration Meldeausgang X3 
                ShowX3Assignment(valConfigurationID, txtActual14.Text, txtActual15.Text, txtActual12.Text, txtActual13.Text)
            End If

            'Konfiguration Anfahrüberbrückung
            If valStartupBridging >= 0 And valStartupBridging < cbNewStartupBriding.Items.Count Then
                cbNewStartupBriding.SelectedIndex = valStartupBridging

                'Aktuelle Konfiguration anzeigen
                txtActualStartupBriding.Text = cbNewStartupBriding.Text
            End If

            'Parameter anzeigen
            TextBoxAINGain.Text = valAINCorrGainAmpX1.ToString()
            TextBoxAINOffset.Text = valAINCorrOffsetY1.ToString()

            ReadParameter = True
        Else
            'Kommunikationsfehler
            MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), vbCritical)
        End If
    End Function

    ''' <summary>
    ''' Dialog anzeigen
    ''' </summary>
    ''' <param name="FormOwner"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal FormOwner As Form) As DialogResult
        Dim sComPort As String = PropertyLib.GetParameter("COMMUNICATIONPORT")
        Dim BaudRate As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))

        'NLS-Strings eintragen
        LanguageSupport.GetNLSStrings(Me, Nothing)

        'Version lesen
        lblVersion.Text = GetVersion(sComPort, BaudRate)
        Dim s As String = lblVersion.Text
        Dim i As Integer = s.IndexOf(".")
        Dim Version As Integer = 0
        If i >= 0 Then
            ' The digits after the first dot are taken as the version: "1.23" gives 23, while no
            ' dot or a trailing non-digit such as "1.23b" leaves 0, which hides the analog groups.
            If Not Integer.TryParse(s.Substring(i + 1), Version) Then Version = 0
        End If

        'Parameter lesen
        If ReadParameter() Then
            GroupBoxAnaCorr.Visible = Version >= 23
            GroupBoxWegSoll.Visible = Version >= 23
            TimerUpdate.Enabled = Version >= 23
            ' MyBase.ShowDialog blocks until the form closes, and the overload's own name is the
            ' return variable. If ReadParameter fails, the form is never shown and the default
            ' DialogResult, None, is returned.
            ShowDialog = MyBase.ShowDialog(FormOwner)
            ' Stopping the timer here ends the serial polling once the form has closed.
            TimerUpdate.Enabled = False

            'Daten speichern
            If ShowDialog = DialogResult.OK Then
                ' Only the two combo selections are written here; gain and offset were already
                ' written by their buttons.
                If SetOutputConfigAndStartupBridging(sComPort, BaudRate, cbNewConfig.SelectedIndex, cbNewStartupBriding.SelectedIndex) Then MsgBox(LanguageSupport.GetNLSString("PARAMWRITESUCCESS"), vbInformation)
            End If
        End If
    End Function

    ''' <summary>
    ''' Zuordnung der X3 Ausgänge anzeigen
    ''' </summary>
    ''' <param name="ref14"></param>
    ''' <param name="ref15"></param>
    ''' <param name="ref12"></param>
    ''' <param name="ref13"></param>
    ''' <remarks></remarks>
    Private Sub ShowX3Assignment(ByVal valConfigurationID As Integer, ByRef ref14 As String, ByRef ref15 As String, ByRef ref12 As String, ByRef ref13 As String)

        ' Only IDs 0 to 5 have a text, and any other ID leaves the four fields unchanged. The
        ' ByRef arguments are Text properties, which VB writes back after the call.
        If valConfigurationID >= 0 And valConfigurationID <= 5 Then
            Try
                ' The localized text splits on "|" into parts that go to ref12, ref13, ref14 and
                ' ref15 in that order. With fewer than four parts GetValue throws, and the catch
                ' spreads a fallback message across the four fields.
                With LanguageSupport.GetNLSString("OUTPUTS_CONFIG" & CStr(valConfigurationID)).Split("|"c)
                    ref12 = .GetValue(0)
                    ref13 = .GetValue(1)
                    ref14 = .GetValue(2)
                    ref15 = .GetValue(3)
                End With
            Catch ex As Exception
                ref12 = "Could"
                ref13 = "not"
                ref14 = "read"
                ref15 = "Assignment!"
            End Try
        End If
    End Sub

#Region "Events"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK is the result ShowDialog checks before it writes the configuration.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cbNewConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbNewConfig.SelectedIndexChanged
        'Zuordnung der X3 Ausgänge anzeigen
        ShowX3Assignment(cbNewConfig.SelectedIndex, txtNew14.Text, txtNew15.Text, txtNew12.Text, txtNew13.Text)
    End Sub

    Private Sub frmAdvancedParameterization_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ButtonAINOffset_Click(sender As Object, e As EventArgs) Handles ButtonAINOffset.Click
        Dim s As String = ""
        Dim Offset As Integer = 0
        Dim sComPort As String = PropertyLib.GetParameter("COMMUNICATIONPORT")
        Dim BaudRate As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))

        Do
            ' The timer stays off while the input box is open and during the write, so no ReadAIN
            ' poll opens the port in between. It is turned back on only on cancel or after a
            ' successful write.
            TimerUpdate.Enabled = False

            s = InputBox(LanguageSupport.GetNLSString("INPUTVALUE") & vbNewLine & "-9 .. +9", LanguageSupport.GetNLSString("APPNAME"), TextBoxAINOffset.Text)

            ' InputBox returns an empty string on Cancel, which ends the loop without writing.
            If String.IsNullOrEmpty(s) Then
                TimerUpdate.Enabled = True
                Exit Do
            End If

            ' A non-number or a value outside -9..9 shows the allowed range and prompts again.
            If Not Integer.TryParse(s, Offset) Or Offset < -9 Or Offset > 9 Then
                MessageBox.Show(LanguageSupport.GetNLSString("INPUTVALUE") & vbNewLine & "-9 .. +9", LanguageSupport.GetNLSString("APPNAME"))
                Continue Do
            End If

            ' The True flag selects the offset. A failed write shows an error, and the loop
            ' prompts again.
            If SetAINC(sComPort, BaudRate, True, Offset) Then
                MsgBox(LanguageSupport.GetNLSString("PARAMWRITESUCCESS"), vbInformation)
                ' Re-reading refreshes both text boxes and also resets the two combo boxes to the
                ' device values.
                ReadParameter()
                TimerUpdate.Enabled = True
                Exit Do
            Else
                MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), vbCritical)
            End If
        Loop
    End Sub

    Private Sub ButtonAINGain_Click(sender As Object, e As EventArgs) Handles ButtonAINGain.Click
        Dim s As String = ""
        Dim Gain As Integer = 0
        Dim sComPort As String = PropertyLib.GetParameter("COMMUNICATIONPORT")
        Dim BaudRate As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))

        Do
            TimerUpdate.Enabled = False

            s = InputBox(LanguageSupport.GetNLSString("INPUTVALUE") & vbNewLine & "-9 .. +9", LanguageSupport.GetNLSString("APPNAME"), TextBoxAINGain.Text)
            If String.IsNullOrEmpty(s) Then
                TimerUpdate.Enabled = True
                Exit Do
            End If

            If Not Integer.TryParse(s, Gain) Or Gain < -9 Or Gain > 9 Then
                MessageBox.Show(LanguageSupport.GetNLSString("INPUTVALUE") & vbNewLine & "-9 .. +9", LanguageSupport.GetNLSString("APPNAME"))
                Continue Do
            End If

            ' The flow is the same as for the offset button, but False in SetAINC selects the
            ' gain.
            If SetAINC(sComPort, BaudRate, False, Gain) Then
                MsgBox(LanguageSupport.GetNLSString("PARAMWRITESUCCESS"), vbInformation)
                ReadParameter()
                TimerUpdate.Enabled = True
                Exit Do
            Else
                MsgBox(LanguageSupport.GetNLSString("CONNECTIONERROR"), vbCritical)
            End If
        Loop
    End Sub

    Private Sub TimerUpdate_Tick(sender As Object, e As EventArgs) Handles TimerUpdate.Tick
        ' Each tick runs a full open, request, read and close cycle with about 250 ms of sleeps on
        ' the UI thread; the Boolean result is ignored.
        ReadAIN()
    End Sub
#End Region
End Class
