' Edits a file path held in the registry, on top of the string editor. Typed keys are discarded,
' so the path changes only through an open-file dialog; when the parameter is a file model, the
' dialog takes its filter. On load, the stored registry value is shown, and the parameter's
' default is used when that value is missing or empty.
Imports Microsoft.Win32
Imports System.IO

Public Class PropertyParameter_FileEdit
    Inherits PropertyParameter_StringEdit

    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)

        ' Standard line
        InitializeComponent()

        ' No max length
        TextBoxInput.MaxLength = 0
    End Sub

    Private Sub ButtonSelectDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectDirectory.Click
        Dim oDlg As New OpenFileDialog

        If TypeOf m_coParameter Is PropertyParameter_FileModel Then
            Try
                ' An invalid filter string makes the dialog's Filter setter throw; the exception
                ' is ignored and the dialog opens without a filter.
                oDlg.Filter = DirectCast(m_coParameter, PropertyParameter_FileModel).Filter
            Catch exp As Exception
            End Try
        End If
        ' A chosen file path is not a directory, so after one selection the dialog opens at its
        ' default location rather than near the file.
        If (Directory.Exists(TextBoxInput.Text)) Then
            oDlg.InitialDirectory = TextBoxInput.Text
        End If
        If oDlg.ShowDialog() = DialogResult.OK Then
            TextBoxInput.Text = oDlg.FileName
        End If
    End Sub
    Private Sub TextBoxInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxInput.KeyPress
        ' Marking every key press handled blocks typing, while the dialog can still set the text.
        e.Handled = True
    End Sub

    Private Sub PropertyParameter_FileEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Skipped in the designer, so the registry is not read at design time.
        If Not Me.DesignMode Then
            Dim oValue As String = CType(Registry.GetValue(m_coParameter.REGHKEYROOT & "\" & m_coParameter.REGSUBKEY, m_coParameter.REGVALUE, m_coParameter.DefaultValue), String)
            If oValue Is Nothing Then
                oValue = m_coParameter.DefaultValue
            End If
            If oValue = "" Then
                oValue = m_coParameter.DefaultValue
            End If
            Value = oValue
        End If
    End Sub
End Class
