' Offers the names of the files found in a folder as combo box choices. The folder path is read
' from the registry entry of another parameter, found by this parameter's Source among the file's
' folders. On load, the list is filled, the first entry is selected, and then this parameter's
' stored value or its default is applied. Save writes the selected item back to the registry.
Imports Microsoft.Win32
Imports System.IO

Public Class PropertyParameter_FileListEdit
    Inherits PropertyParameter_View

    Public Overrides Property Value() As String
        Get
            Return ComboBoxInput.Text
        End Get
        Set(ByVal value As String)
            ComboBoxInput.Text = value
        End Set
    End Property

    Public Sub New()

        ' Standard line
        InitializeComponent()

    End Sub

    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)

        ' Standard line
        InitializeComponent()

        ' A description containing "{" is copied into the combo box Tag with a "$" prefix.
        If (m_coParameter.Description.Contains("{")) Then
            ComboBoxInput.Tag = "$" + m_coParameter.Description
        End If
    End Sub

    Private Sub PropertyParameter_ListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.DesignMode Then
            ' Add items
            ComboBoxInput.Items.Clear()
            ' Add items from folder, if the parameter is of file
            Dim oParameter As PropertyParameter = m_coParameter.File.SearchParameterIDInList(m_coParameter.Source, m_coParameter.File.Folders)
            If (Not oParameter Is Nothing) Then
                Dim oValue As String = CType(Registry.GetValue(oParameter.REGHKEYROOT & "\" & oParameter.REGSUBKEY, oParameter.REGVALUE, oParameter.DefaultValue), String)
                ' Directory.Exists is False for Nothing or a missing path, so the list stays empty
                ' when the source folder is unset or gone.
                If (Directory.Exists(oValue)) Then
                    Dim oDirInfo As New DirectoryInfo(oValue)
                    ' Get files
                    Dim lstFiles As FileInfo() = oDirInfo.GetFiles()
                    For Each oFileInfo As FileInfo In lstFiles
                        ' Only bare file names are added, with no folder, so the saved value is a
                        ' name relative to that folder.
                        ComboBoxInput.Items.Add(oFileInfo.Name)
                    Next
                End If
            End If
            If (ComboBoxInput.Items.Count > 0) Then
                ComboBoxInput.SelectedIndex = 0
            End If
            Dim oVal As String = CType(Registry.GetValue(m_coParameter.REGHKEYROOT & "\" & m_coParameter.REGSUBKEY, m_coParameter.REGVALUE, m_coParameter.DefaultValue), String)
            ' Or evaluates both sides, but in Visual Basic comparing Nothing with "" gives True
            ' and does not throw, so either case falls back to the default.
            If oVal Is Nothing Or oVal = "" Then
                oVal = m_coParameter.DefaultValue
            End If
            Value = oVal
        End If
    End Sub

    Public Overrides Function Save() As Boolean
        Save = False
        Try
            ' Saves the selected item, not the combo text; with no selection nothing is written
            ' and False is returned, and a registry failure also returns False.
            If Not ComboBoxInput.SelectedIndex < 0 Then
                Registry.SetValue(m_coParameter.REGHKEYROOT & "\" & m_coParameter.REGSUBKEY, m_coParameter.REGVALUE, CStr(ComboBoxInput.SelectedItem))
                Save = True
            End If
        Catch ex As Exception

        End Try
    End Function
End Class
