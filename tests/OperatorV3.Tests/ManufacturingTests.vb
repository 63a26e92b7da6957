Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' OperatorV3.exe runs as the start command runs it (from this folder, with its
''' OperatorV3.exe.config naming appserver.example, in manufacturing mode through teststation.dat)
''' against the SAM stand-in and the device stand-in; the tests use its menu items as a user does.
''' </summary>
Public Class ManufacturingTests
    Implements IClassFixture(Of ManufacturingTests.RunningProgram)

    Private ReadOnly m_oProgram As RunningProgram

    Public Sub New(ByVal valProgram As RunningProgram)
        m_oProgram = valProgram
    End Sub

    ''' <summary>
    ''' With appserver.example answering, the start loads the "dPlatform" and "dTopfprüfung"
    ''' configurations from the SAM stand-in and shows the Manufacturing menu.
    ''' </summary>
    <Fact>
    Public Sub OnlineStartLoadsTheConfiguration()
        Dim asResult() As String = m_oProgram.Run(AddressOf Jobs.ReadStart)
        Assert.Equal({"True", "/tmp/OperatorV3/OrderParameters/Service", "Servicewerkstatt"}, asResult)
    End Sub

    ''' <summary>
    ''' For two actuators: a serial outside the input rules is asked again; the parameter file
    ''' holds the stand-in's values of each actuator and the device stand-in holds them after the
    ''' download.
    ''' </summary>
    <Fact>
    Public Sub GenerateParameterFileWritesAndDownloadsTheActuatorsValues()
        For Each asCase As String() In {New String() {"1234567", "1234567", "Ventil 11", "VD 00371"},
                                        New String() {"12345|da200123", "0200123", "Schieber 7", "VD 01100"}}
            Dim sFile As String = Path.Combine(RunningProgram.OrderFolder, asCase(1) & ".mc2")
            File.Delete(sFile)
            Dim asLog() As String = m_oProgram.Run(AddressOf Jobs.GenerateParameterFile, asCase(0))
            Dim asFile() As String = File.ReadAllLines(sFile)
            Assert.Contains("S1I16SI0=""" & asCase(2) & """", asFile)
            Assert.Contains("S1I75SI0=""" & asCase(3) & """", asFile)
            Assert.Contains("S1I77SI0=""" & asCase(1) & """", asFile)
            Assert.EndsWith(": 0", asLog.Last())
            Dim asDevice() As String = File.ReadAllLines(m_oProgram.DeviceState)
            Assert.Contains("param 1 16 = " & asCase(2), asDevice)
            Assert.Contains("param 1 75 = " & asCase(3), asDevice)
        Next
    End Sub

    ''' <summary>
    ''' A serial the SAM stand-in doesn't know ends in the exception dialog, shown from the
    ''' worker thread, and the program goes on.
    ''' </summary>
    <Fact>
    Public Sub UnknownSerialEndsInTheExceptionDialog()
        Dim asResult() As String = m_oProgram.Run(AddressOf Jobs.GenerateParameterFile, "300000")
        Assert.Contains("Error retrieving Parameter from SAM server!", asResult(0))
        Assert.Contains("Gerätenummer DA0300000 ist nicht vorhanden", asResult(1))
    End Sub

    ''' <summary>
    ''' Manufacturing›Configuration lists the configuration loaded from the SAM stand-in.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationDialogListsTheLoadedValues()
        Dim asItems() As String = m_oProgram.Run(AddressOf Jobs.ShowConfiguration)
        Assert.Contains("dPlatform.Global.DefaultSerialsHost=SERIALS01", asItems)
        Assert.Contains("dTopfprüfung.TestPressureBar=6,5", asItems)
    End Sub

    ''' <summary>
    ''' What the tests do inside the program's application domain: they use its forms on its UI
    ''' thread and hand texts back through the domain's data ("in" / "out").
    ''' </summary>
    Private NotInheritable Class Jobs

        Public Shared Sub ReadStart()
            Dim oMain As OperatorV3.frmMain = MainWindow()
            SetResult(CStr(OnUi(oMain, Function() CStr(oMain.tsManufacturing.Visible))),
                      SAM.AppServices.Config.ReadString("dPlatform.OrderParameterPathMC"),
                      SAM.AppServices.Config.ReadString("dTopfprüfung.Station"))
        End Sub

        Public Shared Sub ShowConfiguration()
            Click(Function(m) m.tsiGlobalConfiguration)
            Dim oDialog As Form = WaitForForm(Function(f) TypeOf f Is dPlatform.WindowsForms.ConfigParamDialog)
            Dim asItems() As String = CType(OnUi(oDialog, Function() oDialog.Controls.OfType(Of ListView).Single().Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToArray()), String())
            OnUi(oDialog, Function() CloseForm(oDialog))
            SetResult(asItems)
        End Sub

        ''' <summary>
        ''' Enters the serials given as "in" (separated by "|") one after the other, acknowledging
        ''' the warning after each rejected one; out: the log of the transfer window, or the message
        ''' and details of the exception dialog.
        ''' </summary>
        Public Shared Sub GenerateParameterFile()
            Dim asSerials() As String = CStr(AppDomain.CurrentDomain.GetData("in")).Split("|"c)
            Click(Function(m) m.tsiGenerateParameterFile)
            For i As Integer = 0 To asSerials.Length - 1
                Dim oInput As Form = WaitForForm(Function(f) f.Controls.OfType(Of TextBox).Any() AndAlso f.AcceptButton IsNot Nothing AndAlso f.Name <> "ExceptionReporterDialog")
                Dim sSerial As String = asSerials(i)
                OnUi(oInput, Function()
                                 oInput.Controls.OfType(Of TextBox).First().Text = sSerial
                                 oInput.AcceptButton.PerformClick()
                                 Return Nothing
                             End Function)
                If i < asSerials.Length - 1 Then
                    Dim oWarning As Form = WaitForForm(Function(f) f.GetType().Name = "MessageBoxForm")
                    OnUi(oWarning, Function() CloseForm(oWarning))
                End If
            Next
            Dim oResult As Form = WaitForForm(Function(f) TypeOf f Is dPlatform.WindowsForms.ExceptionReporterDialog OrElse
                                                  (f.Name = "frmParameterTransfer" AndAlso DirectCast(f, OperatorV3.frmParameterTransfer).OK_Button.Enabled))
            Dim asOut() As String = CType(OnUi(oResult, Function() If(TypeOf oResult Is dPlatform.WindowsForms.ExceptionReporterDialog,
                              oResult.Controls.Cast(Of Control).Select(Function(c) c.Text).Where(Function(s) s <> "OK").ToArray(),
                              DirectCast(oResult, OperatorV3.frmParameterTransfer).ListView.Items.Cast(Of ListViewItem).Select(Function(o) o.Text).ToArray())), String())
            OnUi(oResult, Function() CloseForm(oResult))
            ' the program goes on: the wait dialog closes once the worker has ended
            For i As Integer = 1 To 600
                If Not Application.OpenForms.OfType(Of dPlatform.WindowsForms.WaitDialogWorker).Any() Then Exit For
                Thread.Sleep(100)
            Next
            SetResult(asOut)
        End Sub

        Private Shared Sub Click(ByVal valItem As Func(Of OperatorV3.frmMain, ToolStripItem))
            Dim oMain As OperatorV3.frmMain = MainWindow()
            oMain.BeginInvoke(New MethodInvoker(AddressOf valItem(oMain).PerformClick))
        End Sub

        ''' <summary>
        ''' The main window once its Load has shown the port in the status bar.
        ''' </summary>
        Private Shared Function MainWindow() As OperatorV3.frmMain
            Return DirectCast(WaitForForm(Function(f) f.Name = "frmMain" AndAlso DirectCast(f, OperatorV3.frmMain).StatusStrip.Items(0).Text.Contains(": /dev/")), OperatorV3.frmMain)
        End Function

        ''' <summary>
        ''' The first open form that fits, looked at on its own thread; 60 s at most.
        ''' </summary>
        Private Shared Function WaitForForm(ByVal valFits As Func(Of Form, Boolean)) As Form
            For i As Integer = 1 To 600
                For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If oForm.IsHandleCreated AndAlso oForm.Visible AndAlso CBool(OnUi(oForm, Function() valFits(oForm), 1000)) Then Return oForm
                Next
                Thread.Sleep(100)
            Next
            Throw New TimeoutException("Open: " & String.Join(" | ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name & ": " & String.Join(" / ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))))
        End Function

        ''' <summary>
        ''' Runs valCall on the form's thread. A thread that doesn't answer within valTimeout ms
        ''' gives Nothing (a form being looked for) or, without valTimeout, a TimeoutException
        ''' after 60 s.
        ''' </summary>
        Private Shared Function OnUi(ByVal valForm As Form, ByVal valCall As Func(Of Object), Optional ByVal valTimeout As Integer = 0) As Object
            Dim oCall As IAsyncResult = valForm.BeginInvoke(valCall)
            If oCall.AsyncWaitHandle.WaitOne(If(valTimeout = 0, 60000, valTimeout)) Then Return valForm.EndInvoke(oCall)
            If valTimeout = 0 Then Throw New TimeoutException(valForm.Name & " does not answer")
            Return Nothing
        End Function

        Private Shared Function CloseForm(ByVal valForm As Form) As Object
            valForm.Close()
            Return Nothing
        End Function

        Private Shared Sub SetResult(ParamArray valTexts() As String)
            AppDomain.CurrentDomain.SetData("out", valTexts)
        End Sub
    End Class

    ''' <summary>
    ''' The program with its stand-ins, started once for the tests of this class: SAM stand-in on a
    ''' free port (the program's configuration is copied with that port), device stand-in on its
    ''' own port named in the program's COMMUNICATIONPORT option, teststation.dat beside the
    ''' program, and OperatorV3.exe in an application domain of its own, as if started from this
    ''' folder.
    ''' </summary>
    Public Class RunningProgram
        Implements IDisposable

        Public Const OrderFolder As String = "/tmp/OperatorV3/OrderParameters/Service"
        Private ReadOnly Port As String = "/dev/ttyUSB" & (Process.GetCurrentProcess().Id Mod 10000 + 10000)
        Private ReadOnly m_sBinDir As String = AppDomain.CurrentDomain.BaseDirectory
        Public ReadOnly DeviceState As String = Path.Combine(Path.GetTempPath(), "ManufacturingTests." & Process.GetCurrentProcess().Id & ".state")
        Private ReadOnly m_oDevice As DeviceProcess
        Private ReadOnly m_oSaved As SavedValues
        Private ReadOnly m_oDomain As AppDomain
        Private ReadOnly m_oThread As Thread
        Private m_iExitCode As Integer
        Private Const Mapping As String = " appserver.example # OperatorV3 start.sh"
        Private ReadOnly m_bMapped As Boolean
        Private ReadOnly m_aArgs() As String = Environment.GetCommandLineArgs()
        Private ReadOnly m_coOptions As New Dictionary(Of String, String) From {{"COMMUNICATIONPORT", Nothing}, {"COMMUNICATIONSPEEDTERMINAL", "19200"},
            {"CONTINOUSCOMSPEEDDETECTION", "0"}, {"WINDOWSTATE", Nothing}, {"WINDOWPOSITION", Nothing}}

        <DllImport("__Internal")>
        Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv() As String) As Integer
        End Function

        Public Sub New()
            ' as the start command does: appserver.example names this machine unless it is mapped
            m_bMapped = Not File.ReadAllText("/etc/hosts").Contains(" appserver.example")
            If m_bMapped Then File.AppendAllText("/etc/hosts", "127.0.0.1" & Mapping & vbLf)
            Dim oListener As New TcpListener(IPAddress.Loopback, 0)
            oListener.Start()
            Dim iPort As Integer = CType(oListener.LocalEndpoint, IPEndPoint).Port
            oListener.Stop()
            SAMServer.Server.Start("http://127.0.0.1:" & iPort & "/SAMService")
            Dim sConfig As String = Path.Combine(Path.GetTempPath(), "ManufacturingTests.exe.config")
            File.WriteAllText(sConfig, File.ReadAllText(Path.Combine(m_sBinDir, "OperatorV3.exe.config")).Replace("appserver.example:8733", "appserver.example:" & iPort))

            m_oDevice = New DeviceProcess(String.Join(" ", "--port", Port, "--state", DeviceState))
            ' the program's options this class sets (and the window place the program stores) are put back at the end
            m_coOptions("COMMUNICATIONPORT") = Port
            m_oSaved = New SavedValues(m_coOptions.Keys.ToArray())
            For Each oPair In m_coOptions.Where(Function(o) o.Value IsNot Nothing)
                SavedValues.Write(oPair.Key, oPair.Value)
            Next
            File.WriteAllText(Path.Combine(m_sBinDir, "teststation.dat"), "")
            Directory.CreateDirectory(OrderFolder)

            ' Application.StartupPath follows the process's first argument.
            mono_runtime_set_main_args(1, {Path.Combine(m_sBinDir, "OperatorV3.exe")})
            ' a temp folder of its own: the one-instance pipe (CoreFxPipe_<user>... in the temp folder)
            ' of an earlier run in this process may still listen and take this start over
            Environment.SetEnvironmentVariable("TMPDIR", Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
            m_oDomain = AppDomain.CreateDomain("OperatorV3", Nothing, New AppDomainSetup With {.ApplicationBase = m_sBinDir, .ConfigurationFile = sConfig})
            m_oThread = New Thread(Sub() m_iExitCode = m_oDomain.ExecuteAssembly(Path.Combine(m_sBinDir, "OperatorV3.exe")))
            m_oThread.SetApartmentState(ApartmentState.STA)
            m_oThread.Start()
        End Sub

        ''' <summary>
        ''' Runs valJob in the program's domain with valInput as "in" and returns its "out".
        ''' </summary>
        Public Function Run(ByVal valJob As CrossAppDomainDelegate, Optional ByVal valInput As String = Nothing) As String()
            ' (OperatorV3 is a single-instance application: started while another instance runs, it hands over and ends)
            Assert.True(m_oThread.IsAlive, "OperatorV3.exe has ended with exit code " & m_iExitCode)
            m_oDomain.SetData("in", valInput)
            m_oDomain.SetData("out", Nothing)
            m_oDomain.DoCallBack(valJob)
            Return CType(m_oDomain.GetData("out"), String())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                m_oDomain.DoCallBack(AddressOf CloseMain)
                ' the program's domain writes its registry cache when unloaded, before the options are put back
                If m_oThread.Join(30000) Then AppDomain.Unload(m_oDomain)
            Finally
                mono_runtime_set_main_args(m_aArgs.Length, m_aArgs)
                File.Delete(Path.Combine(m_sBinDir, "teststation.dat"))
                m_oSaved.Dispose()
                m_oDevice.Dispose()
                SAMServer.Server.Stop()
                If m_bMapped Then File.WriteAllLines("/etc/hosts", File.ReadAllLines("/etc/hosts").Where(Function(s) Not s.EndsWith(Mapping)).ToArray())
            End Try
        End Sub

        Private Shared Sub CloseMain()
            For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                oForm.BeginInvoke(New MethodInvoker(AddressOf oForm.Close))
            Next
        End Sub
    End Class

End Class
