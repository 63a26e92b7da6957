Partial Class ExPanel

    Private components As System.ComponentModel.IContainer

#Region "Destructor 'Dispose'"

    ''' <summary>
    ''' Klasse löschen
    ''' </summary>
    ''' <remarks>
    ''' Überschreibt den Löschvorgang, wobei die komponentenspezifischen Komponenten
    ''' bereinigt werden.
    ''' </remarks>
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    ''' <summary> 
    ''' Erforderliche Methode für die Designerunterstützung - 
    ''' Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

End Class
