Public Class PropertyParameter_StringEdit
    Inherits PropertyParameter_View

#Region "Property"
    ''' <summary>
    ''' The text passes through unchanged here, and subclasses restrict it through TextBoxInput
    ''' events.
    ''' </summary>
    Public Overrides Property Value() As String
        Get
            Return Me.TextBoxInput.Text
        End Get
        Set(ByVal Value As String)
            Me.TextBoxInput.Text = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        If (m_coParameter.Description.Contains("{")) Then
            Me.TextBoxInput.Tag = "$" & m_coParameter.Description
        End If
        ' A non-numeric MaxLen throws InvalidCastException here.
        If (valPropertyParameter.MaxLen <> "") Then Me.TextBoxInput.MaxLength = CType(valPropertyParameter.MaxLen, Integer)
    End Sub
#End Region

#Region "Event"
    Private Sub PropertyParameter_StringEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Not Me.DesignMode) Then
            'Register Values from Registry.
            Dim retVal As String = Microsoft.Win32.Registry.GetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.m_coParameter.DefaultValue)

            'Set Control values by Expression from Registry.
            If retVal Is Nothing Then retVal = Me.m_coParameter.DefaultValue
            ' An empty stored string also falls back to DefaultValue, so an empty value is never
            ' shown. Registry.GetValue returns Nothing only when the key is missing; a missing
            ' value name already yields DefaultValue.
            If retVal = "" Then retVal = Me.m_coParameter.DefaultValue
            Me.Value = retVal
        End If
    End Sub
#End Region
End Class
