Imports System.ComponentModel

''' <summary>
''' Dieses ist ein um wichtige Eigenschaften erweitertes Panel-Steuerelement
''' </summary>
Partial Public Class ExPanel
    Inherits Panel

    ''' <summary>Wird gesetzt, oder gibt an ob das Miniaturbild deckend gezeichnet wird
    ''' </summary>
    ''' <remarks>Beim Setzen DIESER Eigenschaft wird automatisch
    ''' SetStyle(ControlStyles.UserPaint Or _
    '''               ControlStyles.ResizeRedraw Or _
    '''               ControlStyles.AllPaintingInWmPaint Or _
    '''               ControlStyles.DoubleBuffer, True)
    ''' und UpdateStyles() aufgerufen.
    ''' </remarks>
    <Category("Darstellung")> Public Overloads Property DoubleBuffered() As Boolean
        Get
            ' Public overload of the protected Control.DoubleBuffered, so the designer and outside
            ' code can set it.
            Return MyBase.DoubleBuffered
        End Get
        Set(ByVal Value As Boolean)
            ' The four styles below are set to True whatever Value is, so assigning False clears
            ' only the base flag.
            MyBase.DoubleBuffered = Value
            SetStyle(ControlStyles.UserPaint Or _
                   ControlStyles.ResizeRedraw Or _
                   ControlStyles.AllPaintingInWmPaint Or _
                   ControlStyles.DoubleBuffer, True)
            ' Applies the changed style bits to a window handle that already exists.
            UpdateStyles()
        End Set
    End Property

#Region "Constructor 'New'"

    '''<summary>
    ''' Initialisiert eine neue Instanz der ExPanel-Klasse für den angegebenen
    ''' Container
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        ' Runs the parameterless constructor first, so InitializeComponent has run before the
        ' panel joins the container.
        MyClass.New()

        ' Erforderlich für die Unterstützung des Windows.Forms-Klassen-Designers.
        If (container IsNot Nothing) Then
            ' The container then disposes the panel along with its other components.
            container.Add(Me)
        End If

    End Sub

    '''<summary>
    ''' Initialisiert eine neue Instanz der ExPanel-Klasse
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Komponenten-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

End Class
