<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropertyDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropertyDialog))
        Me.TreeviewOptionsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanelBottom = New System.Windows.Forms.TableLayoutPanel
        Me.Default_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.SplitContainer = New System.Windows.Forms.SplitContainer
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox
        Me.TreeViewOptions = New System.Windows.Forms.TreeView
        Me.GroupBoxOptionList = New System.Windows.Forms.GroupBox
        Me.PanelOptionList = New ExPanel(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TableLayoutPanelBottom.SuspendLayout()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.GroupBoxOptions.SuspendLayout()
        Me.GroupBoxOptionList.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeviewOptionsImageList
        '
        Me.TreeviewOptionsImageList.ImageStream = CType(resources.GetObject("TreeviewOptionsImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeviewOptionsImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.TreeviewOptionsImageList.Images.SetKeyName(0, "Folder")
        Me.TreeviewOptionsImageList.Images.SetKeyName(1, "SelFolder")
        '
        'TableLayoutPanelBottom
        '
        Me.TableLayoutPanelBottom.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelBottom.ColumnCount = 5
        Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanelBottom.Controls.Add(Me.Default_Button, 0, 0)
        Me.TableLayoutPanelBottom.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanelBottom.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanelBottom.Location = New System.Drawing.Point(0, 425)
        Me.TableLayoutPanelBottom.Name = "TableLayoutPanelBottom"
        Me.TableLayoutPanelBottom.RowCount = 1
        Me.TableLayoutPanelBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanelBottom.Size = New System.Drawing.Size(806, 35)
        Me.TableLayoutPanelBottom.TabIndex = 5
        '
        'Default_Button
        '
        Me.Default_Button.AutoSize = True
        Me.Default_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Default_Button.Dock = System.Windows.Forms.DockStyle.Left
        Me.Default_Button.Image = My.Resources.Resources.reset_small
        Me.Default_Button.Location = New System.Drawing.Point(3, 3)
        Me.Default_Button.Name = "Default_Button"
        Me.Default_Button.Size = New System.Drawing.Size(67, 29)
        Me.Default_Button.TabIndex = 7
        Me.Default_Button.Tag = "{CMDDEFAULT}"
        Me.Default_Button.Text = "Default"
        Me.Default_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Default_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Right
        Me.Cancel_Button.Image = My.Resources.Resources.cancel_small
        Me.Cancel_Button.Location = New System.Drawing.Point(678, 3)
        Me.Cancel_Button.MaximumSize = New System.Drawing.Size(115, 25)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(115, 25)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Tag = "{CMDCANCEL}"
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cancel_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Right
        Me.OK_Button.Image = My.Resources.Resources.ok_small
        Me.OK_Button.Location = New System.Drawing.Point(557, 3)
        Me.OK_Button.MaximumSize = New System.Drawing.Size(115, 25)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(115, 25)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Tag = "{CMDOK}"
        Me.OK_Button.Text = "OK"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OK_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.GroupBoxOptions)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.GroupBoxOptionList)
        Me.SplitContainer.Size = New System.Drawing.Size(806, 425)
        Me.SplitContainer.SplitterDistance = 343
        Me.SplitContainer.TabIndex = 6
        '
        'GroupBoxOptions
        '
        Me.GroupBoxOptions.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxOptions.Controls.Add(Me.TreeViewOptions)
        Me.GroupBoxOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxOptions.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxOptions.Name = "GroupBoxOptions"
        Me.GroupBoxOptions.Size = New System.Drawing.Size(343, 425)
        Me.GroupBoxOptions.TabIndex = 14
        Me.GroupBoxOptions.TabStop = False
        Me.GroupBoxOptions.Tag = "{TREE}"
        Me.GroupBoxOptions.Text = "<<Optionen>>"
        '
        'TreeViewOptions
        '
        Me.TreeViewOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewOptions.HideSelection = False
        Me.TreeViewOptions.ImageIndex = 0
        Me.TreeViewOptions.ImageList = Me.TreeviewOptionsImageList
        Me.TreeViewOptions.ItemHeight = 20
        Me.TreeViewOptions.Location = New System.Drawing.Point(3, 22)
        Me.TreeViewOptions.Name = "TreeViewOptions"
        Me.TreeViewOptions.SelectedImageIndex = 0
        Me.TreeViewOptions.Size = New System.Drawing.Size(337, 400)
        Me.TreeViewOptions.TabIndex = 1
        '
        'GroupBoxOptionList
        '
        Me.GroupBoxOptionList.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxOptionList.Controls.Add(Me.PanelOptionList)
        Me.GroupBoxOptionList.Controls.Add(Me.Splitter1)
        Me.GroupBoxOptionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxOptionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxOptionList.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxOptionList.Name = "GroupBoxOptionList"
        Me.GroupBoxOptionList.Size = New System.Drawing.Size(459, 425)
        Me.GroupBoxOptionList.TabIndex = 14
        Me.GroupBoxOptionList.TabStop = False
        Me.GroupBoxOptionList.Tag = ""
        '
        'PanelOptionList
        '
        Me.PanelOptionList.AutoScroll = True
        Me.PanelOptionList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOptionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOptionList.DoubleBuffered = False
        Me.PanelOptionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelOptionList.Location = New System.Drawing.Point(6, 22)
        Me.PanelOptionList.Name = "PanelOptionList"
        Me.PanelOptionList.Size = New System.Drawing.Size(450, 400)
        Me.PanelOptionList.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(3, 22)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 400)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'frmPropertyDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(806, 460)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.TableLayoutPanelBottom)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(638, 448)
        Me.Name = "frmPropertyDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "{OPTIONS}"
        Me.Text = "PropertyDialog"
        Me.TableLayoutPanelBottom.ResumeLayout(False)
        Me.TableLayoutPanelBottom.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.GroupBoxOptions.ResumeLayout(False)
        Me.GroupBoxOptionList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanelBottom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TreeviewOptionsImageList As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBoxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents TreeViewOptions As System.Windows.Forms.TreeView
    Private WithEvents GroupBoxOptionList As System.Windows.Forms.GroupBox
    Friend WithEvents PanelOptionList As PropertyLibrary.ExPanel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Default_Button As System.Windows.Forms.Button

End Class
