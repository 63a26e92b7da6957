' Opens a serial terminal session on the configured port, then shows this form modally until the
' user closes it. ShowTerminal sets the line settings and opens the device, loads the ten macros
' through GetParameters and only then shows the dialog. Keys typed on the form go to the terminal
' control, and closing the form sends an escape character before the device is released.
Imports SyviRen

Public Class frmTerminal
    ''' <summary>
    ''' Appended to the configured speed, so a speed of "9600" gives "9600,n,8,1": no parity, eight
    ''' data bits, one stop bit.
    ''' </summary>
    Const DCBSuffix As String = ",n,8,1"

    Public Sub ShowTerminal()
        Try
            TerminalCtrl.CommDCB = PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL") & DCBSuffix
            TerminalCtrl.DeviceName = PropertyLib.GetParameter("COMMUNICATIONPORT")
            TerminalCtrl.TreadCrAsCrLf = 0
            TerminalCtrl.DTREnable = 1
            TerminalCtrl.RTSEnable = 1

            ' A return of zero is treated as failure: the error text is shown and the form closes
            ' without ever being displayed.
            If TerminalCtrl.OpenDevice = 0 Then
                MsgBox(TerminalCtrl.GetErrorText)
                Close()
            Else
                GetParameters()
                ToolStripStatusLabel.Text = TerminalCtrl.DeviceName & ": " & TerminalCtrl.CommDCB
                TerminalCtrl.Focus()
                ' Blocks until the form closes; FormClosed then closes the device.
                ShowDialog()
            End If
        Catch ex As System.Exception
            MessageBox.Show(LanguageSupport.GetNLSString("LIBRARYINITFAILED") & vbNewLine & ex.Message, LanguageSupport.GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsClose_Click(sender As Object, e As EventArgs) Handles tsiClose.Click
        Close()
    End Sub

    Private Sub OptionenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsiOptions.Click
        frmTerminalOptions.ShowDialog()
        ' Reloads the macros so changes saved in the options dialog take effect at once.
        GetParameters()
    End Sub

    Private Sub frmTerminal_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        TerminalCtrl.Focus()
    End Sub

    Private Sub frmTerminal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TerminalCtrl.Focus()
        ' Keys that reach the form are forwarded, so typing works even when the control lost
        ' focus.
        TerminalCtrl.SendText(e.KeyChar)
    End Sub

    Private Sub frmTerminal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LanguageSupport.GetNLSStrings(Me, Nothing)
    End Sub

    Private Sub frmTerminal_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The escape character is sent while the device is still open, before CloseDevice.
        TerminalCtrl.SendText(Chr(27))
        TerminalCtrl.CloseDevice()
    End Sub

    Private Sub GetParameters()
        TerminalCtrl.TerminalMacro01 = PropertyLib.GetParameter("TERMINALMACRO01")
        TerminalCtrl.TerminalMacro02 = PropertyLib.GetParameter("TERMINALMACRO02")
        TerminalCtrl.TerminalMacro03 = PropertyLib.GetParameter("TERMINALMACRO03")
        TerminalCtrl.TerminalMacro04 = PropertyLib.GetParameter("TERMINALMACRO04")
        TerminalCtrl.TerminalMacro05 = PropertyLib.GetParameter("TERMINALMACRO05")
        TerminalCtrl.TerminalMacro06 = PropertyLib.GetParameter("TERMINALMACRO06")
        TerminalCtrl.TerminalMacro07 = PropertyLib.GetParameter("TERMINALMACRO07")
        TerminalCtrl.TerminalMacro08 = PropertyLib.GetParameter("TERMINALMACRO08")
        TerminalCtrl.TerminalMacro09 = PropertyLib.GetParameter("TERMINALMACRO09")
        TerminalCtrl.TerminalMacro10 = PropertyLib.GetParameter("TERMINALMACRO10")
    End Sub

End Class
