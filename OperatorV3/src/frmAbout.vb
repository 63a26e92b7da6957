Option Explicit On

Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Called before the labels are set, so any text it gives them is replaced by the values
        ' set below.
        LanguageSupport.GetNLSStrings(Me, Nothing)
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = LanguageSupport.GetNLSString("VERSION") & " " & My.Application.Info.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
