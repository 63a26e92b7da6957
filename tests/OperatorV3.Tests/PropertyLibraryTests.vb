Imports Microsoft.Win32
Imports PropertyLibrary

Public Class PropertyLibraryTests

    ''' <summary>
    ''' Loads a parameter definition file, read the default, store a value, read it back
    ''' through a second instance loaded from the same file.
    ''' </summary>
    <Fact>
    Public Sub StoredValueIsReadBackByNewInstance()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "pltest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Dim sSubKey As String = "Software\OperatorV3.Tests\" & Path.GetFileName(sDir)
        Dim sFile As String = Path.Combine(sDir, "Options.xml")
        File.WriteAllText(sFile,
            "<root><Options><Folder ID=""General"" Label=""General""><Children>" &
            "<Parameter ID=""WORKDIR"" Label=""Work folder"" DataType=""String"" EditType=""StringEdit"" DefaultValue=""C:\Work"" " &
            "REGHKEYROOT=""HKEY_CURRENT_USER"" REGSUBKEY=""" & sSubKey & """ REGVALUE=""WorkDir"" />" &
            "</Children></Folder></Options><localization Source="""" /></root>")
        Try
            Dim oLib As New PropertyLibrary.PropertyLib(sFile, "")
            Assert.Equal("", oLib.ErrorText)
            Assert.Equal("C:\Work", oLib.GetParameterValue("WORKDIR", 0))
            Assert.Equal(0L, oLib.SetParameterValue("WORKDIR", "/srv/work"))

            Assert.Equal("/srv/work", New PropertyLibrary.PropertyLib(sFile, "").GetParameterValue("WORKDIR", 0))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(sSubKey, False)
            Directory.Delete(sDir, True)
        End Try
    End Sub

End Class
