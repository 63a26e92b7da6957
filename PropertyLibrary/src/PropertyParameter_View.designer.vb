Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertyParameter_View
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTipDescription = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTitel = New ExPanel(Me.components)
        Me.LabelTitel = New System.Windows.Forms.Label
        Me.PanelTitel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTipDescription
        '
        Me.ToolTipDescription.AutomaticDelay = 400
        Me.ToolTipDescription.AutoPopDelay = 6000
        Me.ToolTipDescription.BackColor = System.Drawing.SystemColors.Window
        Me.ToolTipDescription.InitialDelay = 400
        Me.ToolTipDescription.IsBalloon = True
        Me.ToolTipDescription.ReshowDelay = 80
        Me.ToolTipDescription.Tag = "Description"
        Me.ToolTipDescription.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'PanelTitel
        '
        Me.PanelTitel.Controls.Add(Me.LabelTitel)
        Me.PanelTitel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitel.DoubleBuffered = False
        Me.PanelTitel.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitel.Name = "PanelTitel"
        Me.PanelTitel.Size = New System.Drawing.Size(263, 21)
        Me.PanelTitel.TabIndex = 4
        '
        'LabelTitel
        '
        Me.LabelTitel.AutoSize = True
        Me.LabelTitel.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitel.Location = New System.Drawing.Point(4, 3)
        Me.LabelTitel.Name = "LabelTitel"
        Me.LabelTitel.Size = New System.Drawing.Size(71, 16)
        Me.LabelTitel.TabIndex = 2
        Me.LabelTitel.Text = "<<Titel>>"
        '
        'PropertyParameter_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.PanelTitel)
        Me.DoubleBuffered = True
        Me.Name = "PropertyParameter_View"
        Me.Size = New System.Drawing.Size(263, 51)
        Me.PanelTitel.ResumeLayout(False)
        Me.PanelTitel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelTitel As System.Windows.Forms.Label
    Friend WithEvents PanelTitel As ExPanel
    Friend WithEvents ToolTipDescription As System.Windows.Forms.ToolTip

End Class
