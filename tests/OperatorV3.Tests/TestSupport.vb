Imports Microsoft.Win32
Imports OperatorV3

''' <summary>
''' Keeps the named values of the program's registry key and puts them back when disposed.
''' </summary>
Friend NotInheritable Class SavedValues
    Implements IDisposable
    Private Const RegPath As String = "SOFTWARE\Pridatra GmbH\MaticCOperatorV3"
    Private ReadOnly m_coValues As New Dictionary(Of String, Object)

    Public Sub New(ParamArray valNames() As String)
        For Each sName As String In valNames
            m_coValues(sName) = Registry.GetValue("HKEY_CURRENT_USER\" & RegPath, sName, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' The value another process stored: read from the file in which Mono keeps the registry,
    ''' since this process may still hold the key as it was before.
    ''' </summary>
    Public Shared Function ReadStored(ByVal valName As String) As String
        Dim sFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono/registry/CurrentUser", RegPath.Replace("\", "/").ToLowerInvariant(), "values.xml")
        Return Xml.Linq.XDocument.Load(sFile).Root.Elements("value").Where(Function(o) CStr(o.Attribute("name")) = valName).Select(Function(o) o.Value).FirstOrDefault()
    End Function

    ' Flushed at once, so that the program started next reads it (Mono saves the registry late).
    Public Shared Sub Write(ByVal valName As String, ByVal valValue As String)
        Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RegPath)
            oKey.SetValue(valName, valValue)
            oKey.Flush()
        End Using
    End Sub

    Public Shared Sub Delete(ByVal valName As String)
        Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RegPath)
            oKey.DeleteValue(valName, False)
            oKey.Flush()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each oPair In m_coValues
            If oPair.Value Is Nothing Then Delete(oPair.Key) Else Write(oPair.Key, CStr(oPair.Value))
        Next
    End Sub
End Class

''' <summary>
''' Program options a test changes through PropertyLib; the named ones and those set with SetParam are
''' put back when disposed.
''' </summary>
Friend NotInheritable Class SavedOptions
    Implements IDisposable
    Private ReadOnly m_coSaved As New Dictionary(Of String, String)

    Public Sub New(ParamArray valKeep() As String)
        For Each sID As String In valKeep
            m_coSaved(sID) = PropertyLib.GetParameter(sID)
        Next
    End Sub

    Public Sub SetParam(ByVal valId As String, ByVal valValue As String)
        If Not m_coSaved.ContainsKey(valId) Then m_coSaved(valId) = PropertyLib.GetParameter(valId)
        PropertyLib.SetParameter(valId, valValue)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each oPair As KeyValuePair(Of String, String) In m_coSaved
            PropertyLib.SetParameter(oPair.Key, oPair.Value)
        Next
    End Sub
End Class

''' <summary>
''' The boards' stand-in (stubs/Device) started with the given arguments, once it has reported its port;
''' a line "quit" ends it.
''' </summary>
Friend NotInheritable Class DeviceProcess
    Implements IDisposable
    Public ReadOnly Board As Process

    Public Sub New(ByVal valArgs As String)
        Board = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DeviceStandIn.exe") & """ " & valArgs) With {
                              .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Board.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Board.StandardInput.WriteLine("quit")
        If Not Board.WaitForExit(5000) Then Board.Kill()
    End Sub
End Class

''' <summary>
''' A path as the program names files relative to its start folder (Application.StartupPath), which is
''' the test host's folder here.
''' </summary>
Friend Module TestPaths
    Friend Function FromStartup(ByVal valPath As String) As String
        Dim coFrom As New Uri(System.Windows.Forms.Application.StartupPath.TrimEnd("/"c) & "/")
        Return Uri.UnescapeDataString(coFrom.MakeRelativeUri(New Uri(valPath)).ToString())
    End Function
End Module

''' <summary>The text of a message box as Mono's MessageBoxForm holds it.</summary>
Friend Module MessageBoxes
    Friend Function MessageText(ByVal valBox As System.Windows.Forms.Form) As String
        Return CStr(valBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(valBox))
    End Function
End Module
