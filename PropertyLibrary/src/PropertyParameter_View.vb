Imports Microsoft.Win32

Partial Public Class PropertyParameter_View

#Region "---------------------------------------------------------------------- Property der Klasse:"

    ''' <summary>
    ''' Nothing when built by the parameterless constructor; Load reads it outside design mode, so
    ''' runtime use needs the other constructor.
    ''' </summary>
    Protected m_coParameter As PropertyParameter
    ''' <summary>
    ''' The base Value always returns "" and ignores assignments, so Save stores "" unless a derived
    ''' panel overrides it.
    ''' </summary>
    Public Overridable Property Value() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

#End Region


#Region "---------------------------------------------------------------------- Konstruktor der Klasse:"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_coParameter = Nothing

    End Sub

    Public Sub New(ByVal valPropertyParameter As PropertyParameter)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_coParameter = valPropertyParameter

    End Sub

#End Region

    ''' <summary>
    ''' Paint senden an das zugrunde liegende Steuerelement.
    ''' </summary>
    Private Sub PanelTitel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTitel.Paint
        'Titelfläche mit Farbverlauf ausfüllen.
        Dim coBRect As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
        ' The gradient spans the whole control, not just the title panel, running left to right
        ' from ControlLightLight to Control.
        Using coLGrBrush As New System.Drawing.Drawing2D.LinearGradientBrush(coBRect, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.Control, Drawing2D.LinearGradientMode.Horizontal)

            'BackColor muß weg, da hier nur das ParentPanele abgebildet werden soll.
            e.Graphics.FillRectangle(coLGrBrush, coBRect)
        End Using

    End Sub

    ''' <summary>
    ''' Wird aufgerufen, wenn eine Eigenschaftengruppe geladen wurde.
    ''' </summary>
    Private Sub PropertyParameter_View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Noch nicht im Designmodus?
        If (Me.DesignMode = False) Then

            Me.ToolTipDescription.ToolTipTitle = LanguageSupport.GetTAGString(Me.m_coParameter.Label)
            If (Me.m_coParameter.Description.Contains("{")) Then
                Me.LabelTitel.Tag = "$" + Me.m_coParameter.Description
            Else
                Me.LabelTitel.Text = Me.m_coParameter.Label
            End If

            'Eintragung aus der Registry entnehmen. Vorbelegung, falls keine Eintragung vorhanden ist.
            Try
                ' GetValue returns the default for a missing value name but Nothing for a missing
                ' subkey.
                Me.Value = Registry.GetValue(m_coParameter.REGHKEYROOT + "\" + m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.m_coParameter.DefaultValue)
            Catch
                Me.Value = Me.m_coParameter.DefaultValue
            End Try
            ' In VB, Nothing = "" is True, so this also covers the missing-subkey case and an
            ' empty stored value.
            If (Me.Value = "") Then
                Me.Value = Me.m_coParameter.DefaultValue
            End If

            'Benutzeroberflächensprache einstellen.
            Dim coCtrl As Control
            ' The caption is reset to the translated label on every pass, overriding the branch
            ' above.
            For Each coCtrl In Controls
                LanguageSupport.TranslateControl(coCtrl, ToolTipDescription)
                LabelTitel.Text = LanguageSupport.GetTAGString(m_coParameter.Label)
            Next

        End If

    End Sub

    'Fällt diese Funktion auf False, dann gab es einen Fehler beim Schreiben der Registry.
    Public Overridable Function Save() As Boolean
        Save = False
        Try
            ' A String value is written as a string registry value; failures such as access denied
            ' only yield False.
            Registry.SetValue(m_coParameter.REGHKEYROOT + "\" + m_coParameter.REGSUBKEY, m_coParameter.REGVALUE, Me.Value)
            Save = True
        Catch
        End Try

    End Function 'Save

    Public Sub SetDefault()
        Try
            ' Without a parameter nothing is reset; errors from an overridden Value setter are
            ' swallowed.
            If (Me.m_coParameter IsNot Nothing) Then
                Me.Value = Me.m_coParameter.DefaultValue
            End If
        Catch
        End Try

    End Sub 'SetDefault

End Class
