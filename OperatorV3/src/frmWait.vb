' Non-modal wait dialog: ShowWait sets it up and shows it, then the caller polls the public
' m_bCancel flag, which the Cancel button sets, while the message loop keeps running.
Option Explicit On

Public Class frmWait
    Public m_bCancel As Boolean
    Public Sub ShowWait(Optional ByVal valShowCancel As Boolean = False, Optional ByVal valProgressBarStyle As ProgressBarStyle = ProgressBarStyle.Marquee, Optional ByVal valTitleText As String = "", Optional ByVal valSubText As String = "")
        btnCancel.Visible = valShowCancel
        ProgressBar.Style = valProgressBarStyle
        ' An empty title or subtext falls back to the localized PLEASEWAIT string.
        If valTitleText = "" Then
            Me.Text = LanguageSupport.GetNLSString("PLEASEWAIT")
        Else
            Me.Text = valTitleText
        End If

        If valSubText = "" Then
            Me.lblInfo.Text = LanguageSupport.GetNLSString("PLEASEWAIT")
        Else
            Me.lblInfo.Text = valSubText
        End If

        ' Reset on every call so that a cancel from an earlier use is not seen again.
        m_bCancel = False
        Me.Show()
    End Sub

    Private Sub frmWait_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LanguageSupport.GetNLSStrings(Me, Nothing)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        m_bCancel = True
    End Sub
End Class
