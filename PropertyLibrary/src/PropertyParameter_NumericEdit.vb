Imports Microsoft.Win32

Public Class PropertyParameter_NumericEdit
    Inherits PropertyParameter_StringEdit

#Region "Constructor"
    Public Sub New(ByVal valPropertyParameter As PropertyParameter)
        MyBase.New(valPropertyParameter)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Um Numeric zu simulieren musste die Eingabe durch Ereignis auf Ziffern eingeschränkt werden.
    End Sub
#End Region


#Region "Event"
    ''' <summary>
    ''' Only digits, Tab and Backspace get through, so no sign or decimal point can be typed. Enter
    ''' is swallowed and sent on as Tab to move focus.
    ''' </summary>
    Private Sub TextBoxInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxInput.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Tab
                Exit Select

            Case Chr(Keys.Back)
                Exit Select

            Case Chr(Keys.Enter)
                e.Handled = True
                SendKeys.Send("{TAB}")
                Exit Select

            Case "0"c To "9"c
                Exit Select

            Case Else
                e.Handled = True
                Exit Select

        End Select
    End Sub

    ''' <summary>
    ''' Setting Text here raises TextChanged again, and the second pass sees an in-range value and
    ''' stops. While the box has focus only the maximum is clamped; the minimum is applied on Leave
    ''' and in Save.
    ''' </summary>
    Private Sub TextBoxInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInput.TextChanged
        If Me.m_coParameter.MinVal <> "" Then
            If Me.TextBoxInput.Text = "" Then
                Me.TextBoxInput.Text = Me.m_coParameter.MinVal
            ElseIf Not Me.TextBoxInput.Focused AndAlso CDbl(Me.TextBoxInput.Text) < CDbl(Me.m_coParameter.MinVal) Then
                Me.TextBoxInput.Text = Me.m_coParameter.MinVal
            End If

        End If
        ' With MaxVal "100", typing "250" ends as "100".
        If Me.m_coParameter.MaxVal <> "" Then
            If Me.TextBoxInput.Text <> "" AndAlso CDbl(Me.TextBoxInput.Text) > CDbl(Me.m_coParameter.MaxVal) Then
                Me.TextBoxInput.Text = Me.m_coParameter.MaxVal
            End If
        End If
    End Sub

    Private Sub TextBoxInput_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInput.Leave
        If Me.m_coParameter.MinVal <> "" AndAlso Me.TextBoxInput.Text <> "" AndAlso CDbl(Me.TextBoxInput.Text) < CDbl(Me.m_coParameter.MinVal) Then
            Me.TextBoxInput.Text = Me.m_coParameter.MinVal
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Enter can click the dialog's OK button while the box still has focus, so the minimum is
    ''' applied here too before the value is written.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Call TextBoxInput_Leave(Me, EventArgs.Empty)
        Return MyBase.Save()
    End Function

    Private Sub PropertyParameter_NumericEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Not Me.DesignMode) Then
            'Register Values from Registry.
            Dim retVal As String = Registry.GetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.m_coParameter.DefaultValue)

            'Set Control values by Expression from Registry.
            If retVal Is Nothing Then retVal = Me.m_coParameter.DefaultValue
            If retVal = "" Then retVal = Me.m_coParameter.DefaultValue
            ' The assigned value passes through the range clamp in TextChanged.
            Me.Value = retVal

        End If
    End Sub

End Class
