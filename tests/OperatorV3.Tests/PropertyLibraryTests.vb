Imports System.Windows.Forms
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
            Dim lRes As Long
            Assert.Equal("", oLib.GetParameterValue("NOSUCHID", lRes))
            Assert.Equal(-1L, lRes)                                         ' an unknown ID is told to the caller
            Assert.Equal(0L, oLib.SetParameterValue("WORKDIR", "/srv/work"))

            Assert.Equal("/srv/work", New PropertyLibrary.PropertyLib(sFile, "").GetParameterValue("WORKDIR", 0))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(sSubKey, False)
            Directory.Delete(sDir, True)
        End Try
    End Sub

    ''' <summary>
    ''' The options dialog shows a parameter's description as its tooltip, wrapped at 100 characters;
    ''' a text with no space to break at (here a path) is shown as it is.
    ''' </summary>
    <Fact>
    Public Sub OptionsDialogShowsADescriptionWithoutSpaces()
        Assert.True(ShowOptionsDialog(
            "<Parameter ID=""REPORTS"" Label=""Reports"" DataType=""String"" EditType=""StringEdit"" DefaultValue=""C:\Reports"" @REG REGVALUE=""Reports""><Description Label=""{REPORTSTIP}"" /></Parameter>",
            "\\fileserver\service\" & String.Join("\", Enumerable.Repeat("drive-controller-reports", 5)), Sub(f, sSubKey) Return), "the options dialog hangs")
    End Sub

    ''' <summary>
    ''' A number typed digit by digit into a box with a minimum is taken as typed; the minimum is
    ''' applied when the box is left or its value is written.
    ''' </summary>
    <Fact>
    Public Sub OptionsDialogTakesATypedNumberAndKeepsItsMinimum()
        Dim asTyped As New List(Of String)
        Dim sStored As String = Nothing
        Assert.True(ShowOptionsDialog(
            "<Parameter ID=""OSC"" Label=""Oscillator"" DataType=""Integer"" EditType=""NumericEdit"" DefaultValue=""12000"" MINVAL=""1000"" MAXVAL=""30000"" @REG REGVALUE=""Osc"" />", "",
            Sub(f, sSubKey)
                Dim tb As Control = f.Controls.Find("TextBoxInput", True).Single(Function(c) c.Text = "12000")
                Dim oView As Control = tb.Parent
                While Not TypeOf oView Is PropertyParameter_NumericEdit
                    oView = oView.Parent
                End While
                tb.Focus()
                For Each sText As String In {"1", "15", "150", "1500", "15000"}
                    tb.Text = sText
                    asTyped.Add(tb.Text)
                Next
                tb.Text = "5"
                CType(oView, PropertyParameter_NumericEdit).Save()
                sStored = CStr(Registry.GetValue("HKEY_CURRENT_USER\" & sSubKey, "Osc", ""))
            End Sub))
        Assert.Equal({"1", "15", "150", "1500", "15000"}, asTyped)
        Assert.Equal("1000", sStored)
    End Sub

    ''' <summary>
    ''' Shows the options dialog of a folder with a language parameter and the given one (its registry
    ''' place written where it says @REG), and a dictionary with the text REPORTSTIP, on a UI thread of
    ''' its own; runs an action on the open dialog and closes it. False when it is not closed in time.
    ''' </summary>
    Private Shared Function ShowOptionsDialog(sParameter As String, sTip As String, valAct As Action(Of Form, String)) As Boolean
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "pltest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Dim sSubKey As String = "Software\OperatorV3.Tests\" & Path.GetFileName(sDir)
        Dim sFile As String = Path.Combine(sDir, "Options.xml")
        Dim sDictionary As String = Path.Combine(sDir, "Dictionary.xml")
        File.WriteAllText(sFile, ("<root><Options><Folder ID=""General"" Label=""General""><Children>" &
            "<Parameter ID=""LANGUAGE"" Label=""Language"" DataType=""String"" EditType=""StringEdit"" DefaultValue=""1033"" @REG REGVALUE=""Language"" />" &
            sParameter & "</Children></Folder></Options><localization Source="""" /></root>").Replace("@REG", "REGHKEYROOT=""HKEY_CURRENT_USER"" REGSUBKEY=""" & sSubKey & """"))
        File.WriteAllText(sDictionary,
            "<root><languages><language lcid=""1033"" code=""en"">English</language></languages><texts><text key=""REPORTSTIP""><locale code=""en"">" &
            sTip & "</locale></text></texts></root>")
        Dim bShown As Boolean = False
        Dim tDialog As New Threading.Thread(
            Sub()
                Dim tmr As New Timer With {.Interval = 200}
                AddHandler tmr.Tick, Sub()
                                         Dim f As Form = Application.OpenForms.OfType(Of frmPropertyDialog)().FirstOrDefault()
                                         If f Is Nothing OrElse bShown Then Return
                                         bShown = True
                                         valAct(f, sSubKey)
                                         f.Close()
                                     End Sub
                tmr.Start()
                Call New PropertyLibrary.PropertyLib(sFile, sDictionary).ShowPropertyDlg(IntPtr.Zero, "General")
                tmr.Dispose()
            End Sub)
        tDialog.SetApartmentState(Threading.ApartmentState.STA)
        tDialog.IsBackground = True
        tDialog.Start()
        Try
            Return tDialog.Join(30000) AndAlso bShown
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(sSubKey, False)
            Directory.Delete(sDir, True)
        End Try
    End Function

End Class
