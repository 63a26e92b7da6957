' Shows a parameter's list items as a combo box of translated labels, fills it on load from the
' registry value (or the parameter default when that is missing or empty), and writes the chosen
' item's Value back on Save. Combo items are added in the same order as m_coListItems, so
' SelectedIndex also indexes that list.
Imports Microsoft.Win32

Public Class PropertyParameter_ListEdit
    Inherits PropertyParameter_View
    Private m_coListItems As List(Of PropertyParameter_ListModel.PropertyListItem)


#Region "Property"
    ''' <summary>
    ''' Get returns the displayed, translated label, so it does not round-trip with Set, which
    ''' expects an item Value.
    ''' </summary>
    Public Overrides Property Value() As String
        Get
            Return Me.ComboBoxInput.Text
        End Get
        Set(ByVal Value As String)
            ' Matches on the stored Value, not the label; with no match the text is left as it
            ' was, and if several items share the Value the last one wins.
            For Each sValue As PropertyParameter_ListModel.PropertyListItem In m_coListItems
                If sValue.Value = Value Then
                    Me.ComboBoxInput.Text = LanguageSupport.GetTAGString(sValue.Label)
                End If
            Next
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
            Me.ComboBoxInput.Tag = "$" & m_coParameter.Description
        End If
        ' The cast needs the parameter to be a PropertyParameter_ListModel; any other type throws
        ' here.
        m_coListItems = (CType(valPropertyParameter, PropertyParameter_ListModel)).ListItems
    End Sub
#End Region

    Private Sub PropertyParameter_ListView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Not Me.DesignMode) Then
            'TranslateView
            Me.ComboBoxInput.Items.Clear()
            For Each sItem As PropertyParameter_ListModel.PropertyListItem In m_coListItems
                Me.ComboBoxInput.Items.Add(LanguageSupport.GetTAGString(sItem.Label))
            Next
            ' Preselecting the first item keeps SelectedIndex valid when the stored value matches
            ' no item and the setter changes nothing.
            If (Me.ComboBoxInput.Items.Count > 0) Then Me.ComboBoxInput.SelectedIndex = 0


            Dim retVal As String = Registry.GetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.m_coParameter.DefaultValue)
            If retVal Is Nothing Or retVal = "" Then retVal = Me.m_coParameter.DefaultValue

            Me.Value = retVal
        End If
    End Sub

    Public Overrides Function Save() As Boolean
        Dim bRetVal As Boolean = False
        If m_coListItems.Count >= Me.ComboBoxInput.Items.Count Then
            Try
                ' Example: with items A, B, C and the second entry chosen, SelectedIndex 1 writes
                ' B's Value. A SelectedIndex of -1 throws, and the empty Catch turns that into a
                ' False result.
                Registry.SetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, m_coListItems(Me.ComboBoxInput.SelectedIndex).Value)
                bRetVal = True
            Catch
            End Try
        End If
        Return bRetVal
    End Function

End Class
