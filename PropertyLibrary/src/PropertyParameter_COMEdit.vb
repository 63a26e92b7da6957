Imports System.IO.Ports
Imports System.Management
Imports Microsoft.Win32

''' <summary>
''' Shows serial ports by friendly name but stores the port name in the registry. For example, "USB
''' Serial Port (COM3)" is shown and "COM3" is stored.
''' </summary>
Public Class PropertyParameter_COMEdit
    Inherits PropertyParameter_View

    'get serial friendly names
    Private m_coSerialFriendlyNames As Dictionary(Of String, String)

    ''' <summary>
    ''' The getter returns the shown friendly name, not the port name. Save maps it back.
    ''' </summary>
    Public Overrides Property Value() As String
        Get
            Return ComboBoxInput.Text
        End Get
        Set(ByVal value As String)
            'find dictionary entry based on port name
            For Each oPair As KeyValuePair(Of String, String) In m_coSerialFriendlyNames
                'if we found the port name, set its friendly name to the combobox
                If oPair.Key = value Then
                    ' A port name that has no entry in the list leaves the current selection
                    ' unchanged.
                    If ComboBoxInput.Items.Contains(oPair.Value) Then
                        ComboBoxInput.Text = oPair.Value
                        Exit For
                    End If
                End If
            Next
        End Set
    End Property

    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)

        ' Standard line
        InitializeComponent()

        ' A description containing "{" is kept in Tag with a "$" prefix.
        If (m_coParameter.Description.Contains("{")) Then
            ComboBoxInput.Tag = "$" + m_coParameter.Description
        End If
        ' Ports are enumerated once per editor. A port that appears later is listed only in a new
        ' editor.
        m_coSerialFriendlyNames = GetSerialFriendlyNames()
    End Sub


    Private Sub PropertyParameter_COMPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'initialize combobox and reset
        ComboBoxInput.Items.Clear()

        'load serial port names
        For Each oPair As KeyValuePair(Of String, String) In m_coSerialFriendlyNames
            ComboBoxInput.Items.Add(oPair.Value)
        Next

        ' Registry.GetValue returns Nothing when the key is missing. Both Nothing and "" fall back
        ' to DefaultValue.
        Dim oValue As String = CType(Registry.GetValue(m_coParameter.REGHKEYROOT & "\" & m_coParameter.REGSUBKEY, m_coParameter.REGVALUE, m_coParameter.DefaultValue), String)
        If oValue Is Nothing Then
            oValue = m_coParameter.DefaultValue
        End If
        If oValue = "" Then
            oValue = m_coParameter.DefaultValue
        End If
        Value = oValue
    End Sub
    ''' <summary>
    ''' Retrieve the serial port names and friendly names
    ''' </summary>
    Public Shared Function GetSerialFriendlyNames() As Dictionary(Of String, String)
        Dim coSerialFriendlyNames As New Dictionary(Of String, String)
        'load serial port names
        Dim oPortNames As String() = SerialPort.GetPortNames()
        'get all serial port names with matching friendly name, return names and friendly name
        Dim oSpecificWmiQuery As String = "Select * from Win32_PnPEntity Where ClassGuid='{4D36E978-E325-11CE-BFC1-08002BE10318}'"
        ' Only devices of the setup class in this query are examined.
        Dim oSearcher As New ManagementObjectSearcher(oSpecificWmiQuery)
        'get friendly name
        Dim oCol As ManagementObjectCollection = oSearcher.Get()
        Dim oManagementObject As System.Management.ManagementObject
        Dim sFriendlyName As String
        For Each oManagementObject In oCol
            sFriendlyName = CType(oManagementObject("Name"), String)
            'loop through port names
            For Each sPortName As String In oPortNames
                'if friendly name matches a port name, add it
                If sFriendlyName.EndsWith(String.Format("({0})", sPortName)) Then
                    ' Dictionary.Add throws if two devices match the same port name.
                    coSerialFriendlyNames.Add(sPortName, sFriendlyName)
                End If
            Next
            oManagementObject.Dispose()
        Next
        oCol.Dispose()
        oSearcher.Dispose()
        Return coSerialFriendlyNames
    End Function

    Public Overrides Function Save() As Boolean
        Save = False
        Try
            ' Returns False and writes nothing when the shown name has no matching port or the
            ' registry write throws.
            For Each oPair As KeyValuePair(Of String, String) In m_coSerialFriendlyNames
                'if we found the friendly name, store its port name
                If oPair.Value = Me.Value Then
                    Registry.SetValue(m_coParameter.REGHKEYROOT & "\" & m_coParameter.REGSUBKEY, m_coParameter.REGVALUE, oPair.Key)
                    Save = True
                    Exit Function
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

End Class
