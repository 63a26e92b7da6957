''' <summary>
''' Determines the firmware download target, either 2 or 14. GetTarget switches the device to 14 at
''' the terminal speed and then asks GetDMCType for the type. It shows this dialog only when that
''' query returns a negative value. OK saves the selection to FWDOWNLOADTARGET, and Cancel returns
''' -1. Load preselects from the saved value, and anything other than "2" selects 14.
''' </summary>
Public Class frmFWDownloadTarget

    Dim m_iTarget As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' When the first option is unchecked, 14 is chosen.
        m_iTarget = CInt(IIf(radTargetDMC02.Checked = True, 2, 14))
        PropertyLib.SetParameter("FWDOWNLOADTARGET", CStr(m_iTarget))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        m_iTarget = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmFWDownloadTarget_Load(sender As Object, e As EventArgs) Handles Me.Load

        GetNLSStrings(Me)
        If PropertyLib.GetParameter("FWDOWNLOADTARGET") = "2" Then
            radTargetDMC02.Checked = True
        Else
            radTargetDMC14.Checked = True
        End If

    End Sub

    Public Function GetTarget() As Integer

        Dim sComPort As String = PropertyLib.GetParameter("COMMUNICATIONPORT")
        Dim iComSpeed As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDTERMINAL"))
        ' 14 wegen Profibus, da muss der Abgleich mit highspeed laufen
        SwitchToDMC(sComPort, iComSpeed, 14)
        ' A non-negative type is returned directly, without showing the dialog or saving the
        ' parameter.
        m_iTarget = GetDMCType(sComPort, iComSpeed)

        If m_iTarget < 0 Then
            Me.ShowDialog()
        End If
        Return m_iTarget

    End Function

End Class
