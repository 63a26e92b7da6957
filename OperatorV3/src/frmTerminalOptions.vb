''' <summary>
''' Dialog for editing ten terminal macro strings: on load it localizes its texts and fills the
''' boxes from stored parameters, and OK writes the boxes back through PropertyLib while Cancel
''' discards edits.
''' </summary>
Public Class frmTerminalOptions
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Storing runs before DialogResult is set, so if storing throws, the caller never receives
        ' OK.
        StoreParameter()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' StoreParameter is skipped here, so any edits are lost.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    Private Sub frmTerminalOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LanguageSupport.GetNLSStrings(Me, Nothing)
        LoadParameter()
    End Sub
    ''' <summary>
    ''' The box indices start at zero while the parameter names run 01 to 10, so txtMacro3 holds
    ''' TERMINALMACRO04; StoreParameter must keep this same pairing or values shift between slots.
    ''' </summary>
    Private Sub LoadParameter()
        txtMacro0.Text = PropertyLib.GetParameter("TERMINALMACRO01")
        txtMacro1.Text = PropertyLib.GetParameter("TERMINALMACRO02")
        txtMacro2.Text = PropertyLib.GetParameter("TERMINALMACRO03")
        txtMacro3.Text = PropertyLib.GetParameter("TERMINALMACRO04")
        txtMacro4.Text = PropertyLib.GetParameter("TERMINALMACRO05")
        txtMacro5.Text = PropertyLib.GetParameter("TERMINALMACRO06")
        txtMacro6.Text = PropertyLib.GetParameter("TERMINALMACRO07")
        txtMacro7.Text = PropertyLib.GetParameter("TERMINALMACRO08")
        txtMacro8.Text = PropertyLib.GetParameter("TERMINALMACRO09")
        txtMacro9.Text = PropertyLib.GetParameter("TERMINALMACRO10")
    End Sub
    ''' <summary>
    ''' All ten boxes are written every time, including unchanged or empty ones.
    ''' </summary>
    Private Sub StoreParameter()
        PropertyLib.SetParameter("TERMINALMACRO01", txtMacro0.Text)
        PropertyLib.SetParameter("TERMINALMACRO02", txtMacro1.Text)
        PropertyLib.SetParameter("TERMINALMACRO03", txtMacro2.Text)
        PropertyLib.SetParameter("TERMINALMACRO04", txtMacro3.Text)
        PropertyLib.SetParameter("TERMINALMACRO05", txtMacro4.Text)
        PropertyLib.SetParameter("TERMINALMACRO06", txtMacro5.Text)
        PropertyLib.SetParameter("TERMINALMACRO07", txtMacro6.Text)
        PropertyLib.SetParameter("TERMINALMACRO08", txtMacro7.Text)
        PropertyLib.SetParameter("TERMINALMACRO09", txtMacro8.Text)
        PropertyLib.SetParameter("TERMINALMACRO10", txtMacro9.Text)
    End Sub
End Class
