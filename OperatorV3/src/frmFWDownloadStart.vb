' Checks whether the device answers the in-system programming bootloader, and if not, reads its
' firmware version over a serial terminal and asks whether to update it. The work begins in
' timAction_Tick after Load has returned. If the bootloader syncs, the form closes with a true
' result. Otherwise timThread polls the terminal until LineReceived sees a version line, which
' hands off to timFound for the question, or until timTimeout gives up. GetFWVersion returns the
' shared bResult after the modal form closes, and FormClosed always closes the terminal.
Imports ATMISPWRAPPERLib

Public Class frmFWDownloadStart

    ''' <summary>
    ''' Appended to the configured speed to form the port settings, e.g. "9600" becomes
    ''' "9600,n,8,1".
    ''' </summary>
    Const DCBSuffix As String = ",n,8,1"
    Dim sFWVersion As String = ""
    Dim bResult As Boolean = False
    Dim WithEvents oAtmIsp As ATMProg

    ''' <summary>
    ''' Returns true when the bootloader synced, when the timeout elapsed, or when the user agreed
    ''' to update; it returns false on init or port failure, or when the user declines.
    ''' </summary>
    Public Function GetFWVersion() As Boolean

        Me.ShowDialog()

        Return bResult

    End Function

    Private Sub frmFWDownloadStart_Load(sender As Object, e As EventArgs) Handles Me.Load

        bResult = False
        GetNLSStrings(Me)
        timAction.Enabled = True

    End Sub

    Private Sub frmFWDownloadStart_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        TerminalCtrl.CloseDevice()

    End Sub

    Private Sub timThread_Tick(sender As Object, e As EventArgs) Handles timThread.Tick

        TerminalCtrl.SendText("v")
        TerminalCtrl.SendText("x")

    End Sub

    Private Sub timTimeout_Tick(sender As Object, e As EventArgs) Handles timTimeout.Tick

        timThread.Enabled = False
        timTimeout.Enabled = False
        ' No version line before the timeout counts as success, the same as a bootloader sync.
        bResult = True
        Me.Close()

    End Sub

    Private Sub TerminalCtrl_LineReceived(sender As Object, e As AxTERMINALLIBLib._ITerminalCtrlEvents_LineReceivedEvent) Handles TerminalCtrl.LineReceived

        ' Checking timThread.Enabled means that only the first matching line is taken, because
        ' later lines arrive after polling has stopped.
        If timThread.Enabled And e.bstrLine.Contains("v:") Then
            timThread.Enabled = False
            timTimeout.Enabled = False
            timFound.Enabled = True
            sFWVersion = e.bstrLine
        End If

    End Sub

    Private Sub timClose_Tick(sender As Object, e As EventArgs) Handles timClose.Tick

        timClose.Enabled = False
        Me.Close()

    End Sub

    Private Sub timFound_Tick(sender As Object, e As EventArgs) Handles timFound.Tick

        timFound.Enabled = False
        TerminalCtrl.SendText("x")

        If MessageBox.Show(GetNLSString("FWVERSION") & vbNewLine & vbNewLine & "   " & sFWVersion & vbNewLine & vbNewLine & GetNLSString("FWVERSIONUPDATE"), GetNLSString("APPNAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            bResult = True
            TerminalCtrl.SendText("By")
            ' Leaves a one-second gap after "By" before timClose closes the form and, through
            ' FormClosed, the terminal.
            System.Threading.Thread.Sleep(1000)
        End If

        ' Closing goes through a separate timer, so this handler finishes before the form shuts.
        timClose.Enabled = True

    End Sub

    Private Sub timAction_Tick(sender As Object, e As EventArgs) Handles timAction.Tick

        Dim nRetVal As Integer

        timAction.Enabled = False

        Try
            oAtmIsp = New ATMProg
            nRetVal = oAtmIsp.ispInit
            If (nRetVal <> 0) Then
                MessageBox.Show(GetNLSString("ISPINITFAILED") & vbNewLine & "Code: " & nRetVal.ToString, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(GetNLSString("LIBRARYINITFAILED") & vbNewLine & ex.Message, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End Try
        nRetVal = oAtmIsp.ispOpenPort(PropertyLib.GetParameter("COMMUNICATIONPORT"), CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02")))
        ' The OR makes any nonzero code from either call mean failure. Sync is attempted even when
        ' opening the port failed.
        nRetVal = nRetVal Or oAtmIsp.ispSyncTarget
        ' The wrapper is released in both cases before the terminal control opens the same port.
        oAtmIsp.ispDeinit()
        oAtmIsp = Nothing
        If nRetVal = 0 Then
            bResult = True
            Me.Close()
            Exit Sub
        End If

        TerminalCtrl.DeviceName = PropertyLib.GetParameter("COMMUNICATIONPORT")
        TerminalCtrl.CommDCB = PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL") & DCBSuffix
        TerminalCtrl.TreadCrAsCrLf = 0
        TerminalCtrl.DTREnable = 0          ' (0:Disable, 1:Enable, 2:Handshake)
        TerminalCtrl.RTSEnable = 0          ' (0:Disable, 1:Enable, 2:Handshake, 3:Toggle)
        ' Here a zero from OpenDevice means the port could not be opened.
        If TerminalCtrl.OpenDevice = 0 Then
            MessageBox.Show(TerminalCtrl.GetErrorText, GetNLSString("APPNAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        ' Both timers start together, and the timeout wins only if no version line arrives first.
        timThread.Enabled = True
        timTimeout.Enabled = True

    End Sub

End Class
