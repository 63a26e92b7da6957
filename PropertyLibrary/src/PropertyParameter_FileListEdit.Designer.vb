<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertyParameter_FileListEdit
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboBoxInput = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'ComboBoxInput
        '
        Me.ComboBoxInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInput.FormattingEnabled = True
        Me.ComboBoxInput.Location = New System.Drawing.Point(3, 27)
        Me.ComboBoxInput.Name = "ComboBoxInput"
        Me.ComboBoxInput.Size = New System.Drawing.Size(257, 21)
        Me.ComboBoxInput.TabIndex = 6
        '
        'PropertyParameter_ListEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ComboBoxInput)
        Me.Name = "PropertyParameter_ListEdit"
        Me.Controls.SetChildIndex(Me.ComboBoxInput, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxInput As System.Windows.Forms.ComboBox

End Class
