Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports Microsoft.Win32

Public Class PropertyParameter_PathEdit
    Inherits PropertyParameter_StringEdit


#Region "Constructor"
    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Das Textfeld soll nicht begrenzt werden.
        Me.TextBoxInput.MaxLength = 0
    End Sub
#End Region


#Region "Event"

    Private Sub ButtonSelectDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectDirectory.Click
        'Open a folder browser dialog.
        Dim oDlg As New FolderBrowserDialog()

        'Receive the Path from the TextBox.
        If System.IO.Directory.Exists(Me.TextBoxInput.Text) Then
            ' A path that does not exist is not passed on, and the dialog then opens at its own
            ' default.
            oDlg.SelectedPath = Me.TextBoxInput.Text
        End If

        'Show Dialog for changing the Path.
        If oDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Cancelling leaves the text as it was.
            Me.TextBoxInput.Text = oDlg.SelectedPath
        End If
    End Sub

    Private Sub TextBoxInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxInput.KeyPress
        'Die Eingabe in der Textbox darf nicht direkt getätigt werden.
        e.Handled = True
    End Sub

#End Region

    Private Sub PropertyParameter_PathEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Not Me.DesignMode) Then
            'Register Values from Registry.
            Dim retVal As String = Registry.GetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.m_coParameter.DefaultValue)

            'Set Control values by Expression from Registry.
            If retVal Is Nothing Then retVal = Me.m_coParameter.DefaultValue
            If retVal = "" Then retVal = Me.m_coParameter.DefaultValue

            Me.Value = retVal
        End If
    End Sub

End Class
