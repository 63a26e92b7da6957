' Shows a parameter's list items as a stack of radio buttons, one per item with a non-empty Label,
' and persists the chosen item's Value in the registry. The constructor builds and translates the
' buttons, Load checks the button whose item matches the stored or default value, and Save writes
' the Value of the item behind the checked button. Because label-less items get no button, button
' indices are mapped to items through GetButtonItems rather than by indexing m_coListItems
' directly.
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class PropertyParameter_RadioList
    Inherits PropertyLibrary.PropertyParameter_View
    ''' <summary>
    ''' Holds one button per list item with a non-empty Label, in the order GetButtonItems returns
    ''' those items.
    ''' </summary>
    Private m_coRadioList As List(Of RadioButton)
    ''' <summary>
    ''' The full item list from the model, including items without a Label, so its indices can
    ''' differ from button indices.
    ''' </summary>
    Private m_coListItems As List(Of PropertyLibrary.PropertyParameter_ListModel.PropertyListItem)


#Region "Property"
    Public Overrides Property Value() As String
        Get
            ' Get yields the checked button's text, which is the translated label and not the
            ' item's Value; with nothing checked it returns an empty string.
            Dim iRadioButtonIndex As Integer = Me.GetSelectedRadioButtonIndex
            If iRadioButtonIndex > -1 Then
                Return m_coRadioList(iRadioButtonIndex).Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            For Each oListItem As PropertyLibrary.PropertyParameter_ListModel.PropertyListItem In m_coListItems
                If oListItem.Value = Value Then
                    ' The button index is the item's index among the items that have a button.
                    ' Checking a button unchecks the others in this control.
                    If oListItem.Label <> "" Then
                        Me.m_coRadioList(Me.GetButtonItems().IndexOf(oListItem)).Checked = True
                    End If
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

    Public Sub New(ByVal valPropertyParameter As PropertyLibrary.PropertyParameter)
        MyBase.New(valPropertyParameter)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        m_coListItems = (CType(m_coParameter, PropertyParameter_ListModel)).ListItems
        m_coRadioList = New List(Of RadioButton)
        Dim coRadioButton As RadioButton
        For Each oListItem As PropertyLibrary.PropertyParameter_ListModel.PropertyListItem In m_coListItems
            If oListItem.Label <> "" Then
                coRadioButton = New RadioButton()
                coRadioButton.Parent = Me
                ' With top docking, bringing each new button to the front places it below the ones
                ' added before, so the buttons read top to bottom in list order.
                coRadioButton.Dock = Windows.Forms.DockStyle.Top
                coRadioButton.AutoSize = True
                coRadioButton.Text = oListItem.Label
                coRadioButton.BringToFront()
                coRadioButton.Visible = True
                ' Each button gets the same "$"-prefixed description as its Tag when the
                ' description contains "{".
                If (m_coParameter.Description.Contains("{")) Then
                    coRadioButton.Tag = "$" & m_coParameter.Description
                End If
                LanguageSupport.TranslateControl(coRadioButton, Me.ToolTipDescription)
                m_coRadioList.Add(coRadioButton)
            End If
        Next
    End Sub
#End Region

    Private Sub PropertyParameter_ListView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Not Me.DesignMode) Then

            'Register Values from Registry.
            Dim retVal As String = Registry.GetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.m_coParameter.DefaultValue)

            'Set Control values by Expression from Registry.
            If retVal Is Nothing Then retVal = Me.m_coParameter.DefaultValue
            If retVal Is "" Then retVal = Me.m_coParameter.DefaultValue
            ' The setter looks items up by Value, not by button text, so translating the texts
            ' afterwards does not change which button is checked.
            Me.Value = retVal

            For Each oRadioButton As RadioButton In m_coRadioList
                If oRadioButton.Text.Contains("{") Then
                    oRadioButton.Text = LanguageSupport.GetTAGString(oRadioButton.Text)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the position of the first checked button in m_coRadioList, or -1 when none is
    ''' checked.
    ''' </summary>
    Private Function GetSelectedRadioButtonIndex() As Integer
        Dim iRetVal As Integer = -1
        For Each oRadioButton As RadioButton In m_coRadioList
            If oRadioButton.Checked = True Then
                iRetVal = m_coRadioList.IndexOf(oRadioButton)
                Exit For
            End If
        Next
        Return iRetVal
    End Function

    Private Function GetButtonItems() As List(Of PropertyLibrary.PropertyParameter_ListModel.PropertyListItem)
        ' The items that got a button, in button order.
        Return m_coListItems.FindAll(Function(oItem As PropertyLibrary.PropertyParameter_ListModel.PropertyListItem) oItem.Label <> "")
    End Function

    Public Overrides Function Save() As Boolean
        Dim bRetVal As Boolean = False
        If m_coListItems.Count >= m_coRadioList.Count Then
            Try
                ' Example: items X (Label "a"), Y (no Label) and Z (Label "c") give buttons a and
                ' c; with c checked the index is 1, and GetButtonItems()(1) is Z, so Z's Value is
                ' written. With no button checked the index is -1, the lookup throws, and the
                ' empty Catch makes Save return False.
                Registry.SetValue(Me.m_coParameter.REGHKEYROOT & "\" & Me.m_coParameter.REGSUBKEY, Me.m_coParameter.REGVALUE, Me.GetButtonItems()(Me.GetSelectedRadioButtonIndex).Value)
                bRetVal = True
            Catch
            End Try
        End If
        Return bRetVal
    End Function

End Class
