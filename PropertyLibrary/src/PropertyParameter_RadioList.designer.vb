<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertyParameter_RadioList
    Inherits PropertyParameter_View

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents PanelSpaceLeft As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelSpaceLeft = New System.Windows.Forms.Panel()
        Me.PanelSpaceBottom = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'PanelSpaceLeft
        '
        Me.PanelSpaceLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSpaceLeft.Location = New System.Drawing.Point(0, 21)
        Me.PanelSpaceLeft.Name = "PanelSpaceLeft"
        Me.PanelSpaceLeft.Size = New System.Drawing.Size(26, 30)
        Me.PanelSpaceLeft.TabIndex = 5
        '
        'PanelSpaceBottom
        '
        Me.PanelSpaceBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelSpaceBottom.Location = New System.Drawing.Point(26, 48)
        Me.PanelSpaceBottom.Name = "PanelSpaceBottom"
        Me.PanelSpaceBottom.Size = New System.Drawing.Size(237, 3)
        Me.PanelSpaceBottom.TabIndex = 7
        '
        'PropertyParameter_RadioList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.PanelSpaceBottom)
        Me.Controls.Add(Me.PanelSpaceLeft)
        Me.Name = "PropertyParameter_RadioList"
        Me.Controls.SetChildIndex(Me.PanelSpaceLeft, 0)
        Me.Controls.SetChildIndex(Me.PanelSpaceBottom, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelSpaceBottom As System.Windows.Forms.Panel

End Class
