''' <summary>
''' Builds open, save and folder dialogs with title, filter and start location set, and returns them
''' unshown for the caller to show and dispose. An empty start path sends the file dialogs to
''' GeneralFunctions.GetSharedDocumentsDir(). Any other start path is set as FileName, so the dialog
''' opens in that path's folder with that name preselected.
''' </summary>
Public Module DialogFunctions

    Public Function CreateOpenFileDialog(valTitel As String, valFilter As String, Optional ByVal valStartPath As String = "") As OpenFileDialog
        Dim dlg As New OpenFileDialog
        With dlg
            .ShowHelp = True
            .CheckFileExists = True
            .Multiselect = False
            .Title = valTitel
            .Filter = valFilter
            ' valStartPath must not be Nothing, because .Length would throw before either branch
            ' runs.
            If valStartPath.Length = 0 Then
                .InitialDirectory = GeneralFunctions.GetSharedDocumentsDir()
            Else
                .FileName = valStartPath
            End If
        End With
        CreateOpenFileDialog = dlg
    End Function

    Public Function CreateSaveFileDialog(valTitel As String, valFilter As String, Optional ByVal valStartPath As String = "") As SaveFileDialog
        Dim dlg As New SaveFileDialog
        With dlg
            .ShowHelp = True
            .Title = valTitel
            .Filter = valFilter
            If valStartPath.Length = 0 Then
                .InitialDirectory = GeneralFunctions.GetSharedDocumentsDir()
            Else
                .FileName = valStartPath
            End If
        End With
        CreateSaveFileDialog = dlg
    End Function

    Public Function CreateFolderBrowserDialog(valTitel As String, Optional ByVal valStartPath As String = "", Optional ByVal valNewFolderButton As Boolean = False) As FolderBrowserDialog
        Dim dlg As New FolderBrowserDialog
        With dlg
            .Description = valTitel
            .ShowNewFolderButton = valNewFolderButton
            ' An empty path leaves SelectedPath at the dialog's default.
            If valStartPath.Length > 0 Then .SelectedPath = valStartPath
        End With
        CreateFolderBrowserDialog = dlg
    End Function

End Module
