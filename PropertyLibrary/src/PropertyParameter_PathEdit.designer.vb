<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertyParameter_PathEdit
    Inherits PropertyParameter_StringEdit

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonSelectDirectory = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBoxInput
        '
        Me.TextBoxInput.Size = New System.Drawing.Size(224, 20)
        '
        'ButtonSelectDirectory
        '
        Me.ButtonSelectDirectory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectDirectory.Location = New System.Drawing.Point(233, 27)
        Me.ButtonSelectDirectory.MaximumSize = New System.Drawing.Size(27, 20)
        Me.ButtonSelectDirectory.Name = "ButtonSelectDirectory"
        Me.ButtonSelectDirectory.Size = New System.Drawing.Size(27, 20)
        Me.ButtonSelectDirectory.TabIndex = 7
        Me.ButtonSelectDirectory.Text = "..."
        Me.ButtonSelectDirectory.UseVisualStyleBackColor = True
        '
        'PropertyParameter_PathEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonSelectDirectory)
        Me.Name = "PropertyParameter_PathEdit"
        Me.Controls.SetChildIndex(Me.TextBoxInput, 0)
        Me.Controls.SetChildIndex(Me.ButtonSelectDirectory, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonSelectDirectory As System.Windows.Forms.Button

End Class
