Imports System.Windows.Forms
Imports OperatorV3

''' <summary>
''' DPV1›Offline... and DPV1›Online..., frmParameterExplorer with the parameter
''' definitions of DMC14.bmd, through the form's and BMD_File's own code. The grid shows a group as
''' a header row and then one row per parameter; row 1 of the group "Actuator" is "Nominal torque"
''' (slot 2, index 1, 10..1000 Nm).
''' </summary>
Public Class ParameterExplorerTests
    Implements IDisposable

    Private Const ActuatorGroup As Integer = 1
    Private Const NominalTorqueRow As Integer = 1
    Private Const RunningTimeRow As Integer = 2

    Private ReadOnly m_sDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly m_oOptions As New SavedOptions()
    Private ReadOnly m_frmExplorer As New frmParameterExplorer
    Private ReadOnly m_frmMdi As New Form With {.IsMdiContainer = True}
    Private m_oDevice As DeviceProcess

    Public Sub New()
        Assert.True(PropertyLib.InitPropertyLib())
        ' The program looks for DMC14FILE beside its start path; under the test host that is the
        ' host's folder, so the option names the shipped file from there.
        m_oOptions.SetParam("DMC14FILE", FromStartup(Path.Combine(m_sDir, "DMC14.bmd")))
    End Sub

    <Fact>
    Public Sub OfflineEditStoresTheValueInTheFileAndRefusesAValueOutOfRange()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ParameterExplorerTests.mc2")
        File.WriteAllLines(sFile, {"0215734", "S2I1SI0=""100""", "S2I2SI0=""30"""})

        m_frmExplorer.ShowExplorer(sFile, False)
        Dim dgv As DataGridView = SelectGroup(ActuatorGroup)
        Assert.False(EditValue(dgv, NominalTorqueRow, "5000"))
        Assert.True(EditValue(dgv, NominalTorqueRow, "480"))
        ' running time (1..600 s), typed with a decimal comma as a German user does
        Dim coCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.False(EditValue(dgv, RunningTimeRow, "600,5"))
            Assert.True(EditValue(dgv, RunningTimeRow, "45,5"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = coCulture
        End Try
        m_frmExplorer.tsbSave.PerformClick()

        Assert.Contains("S2I1SI0=""480""", File.ReadAllLines(sFile))
    End Sub

    <Fact>
    Public Sub OnlineEditWritesTheValueToTheDevice()
        Dim sState As String = Path.Combine(Path.GetTempPath(), "ParameterExplorerTests.device.state")
        StartDevice("--state """ & sState & """")

        m_frmExplorer.ShowExplorer("", True)
        Dim dgv As DataGridView = SelectGroup(ActuatorGroup)
        Assert.True(EditValue(dgv, NominalTorqueRow, "480"))
        m_frmExplorer.tsbSave.PerformClick()

        ' the stand-in writes its state file within 250 ms of a change
        Dim iEnd As Integer = Environment.TickCount + 5000
        While Not File.ReadAllText(sState).Contains("param 2 1 = 480") AndAlso Environment.TickCount < iEnd
            Threading.Thread.Sleep(100)
        End While
        Assert.Contains("param 2 1 = 480", File.ReadAllText(sState))
    End Sub

    ''' <summary>
    ''' Online, a value the device refuses is told when saving, also when a value written after it is taken.
    ''' </summary>
    <Fact>
    Public Sub OnlineSaveSaysWhenTheDeviceRefusesAValue()
        Dim sData As String = Path.Combine(Path.GetTempPath(), "ParameterExplorerTests.device.dat")
        File.WriteAllText(sData, File.ReadAllText(Path.Combine(m_sDir, "device.dat")).Replace("param 2 1 = 250", "param 2 1 = 250 readonly"))
        StartDevice("--data """ & sData & """ --state """ & sData & ".state""")

        m_frmExplorer.ShowExplorer("", True)
        Dim dgv As DataGridView = SelectGroup(ActuatorGroup)
        Assert.True(EditValue(dgv, NominalTorqueRow, "480"))   ' refused by the device
        Assert.True(EditValue(dgv, RunningTimeRow, "31"))      ' written, after it
        Dim sMessage As String = Nothing
        Using tmr As New Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub()
                                     Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                                     If f Is Nothing Then Return
                                     sMessage = MessageText(f)
                                     f.Close()
                                 End Sub
            tmr.Start()
            m_frmExplorer.tsbSave.PerformClick()
        End Using
        Assert.Equal(GetNLSString("VALUENOTWRITTEN"), sMessage)
    End Sub

    ''' <summary>Starts the boards' stand-in on /dev/ttyUSB46 with further arguments and points the options at it.</summary>
    Private Sub StartDevice(ByVal valArgs As String)
        m_oDevice = New DeviceProcess("--port /dev/ttyUSB46 " & valArgs)
        m_oOptions.SetParam("COMMUNICATIONPORT", "/dev/ttyUSB46")
        m_oOptions.SetParam("COMMUNICATIONSPEEDTERMINAL", "19200")
    End Sub

    ''' <summary>Selects a parameter group in the tree, as the user does; the grid then shows it.</summary>
    Private Function SelectGroup(ByVal valGroup As Integer) As DataGridView
        ' the explorer is an MDI child of the main window, which is not shown here: it gets a shown one
        m_frmMdi.Show()
        m_frmExplorer.MdiParent = m_frmMdi
        m_frmExplorer.Show()
        m_frmExplorer.tvParameter.SelectedNode = m_frmExplorer.tvParameter.Nodes(0).Nodes(valGroup)
        Return m_frmExplorer.dgvParameter
    End Function

    ''' <summary>Types a value into a parameter's value cell and leaves it; False when it is refused.</summary>
    Private Shared Function EditValue(ByVal valGrid As DataGridView, ByVal valRow As Integer, ByVal valValue As String) As Boolean
        If Not valGrid.IsCurrentCellInEditMode Then
            valGrid.CurrentCell = valGrid(1, valRow)
            valGrid.BeginEdit(True)
        End If
        valGrid.EditingControl.Text = valValue
        Return valGrid.EndEdit()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_frmExplorer.Close()
        m_frmMdi.Close()
        m_oOptions.Dispose()
        If m_oDevice IsNot Nothing Then m_oDevice.Dispose()
    End Sub

End Class
