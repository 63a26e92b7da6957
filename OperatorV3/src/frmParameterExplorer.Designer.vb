<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParameterExplorer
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParameterExplorer))
        Me.tsExplorer = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbCompare = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.scExplorer = New System.Windows.Forms.SplitContainer()
        Me.tvParameter = New System.Windows.Forms.TreeView()
        Me.ilExplorer = New System.Windows.Forms.ImageList(Me.components)
        Me.dgvParameter = New System.Windows.Forms.DataGridView()
        Me.tsExplorer.SuspendLayout()
        CType(Me.scExplorer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scExplorer.Panel1.SuspendLayout()
        Me.scExplorer.Panel2.SuspendLayout()
        Me.scExplorer.SuspendLayout()
        CType(Me.dgvParameter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsExplorer
        '
        Me.tsExplorer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbCompare, Me.tsbPrint})
        Me.tsExplorer.Location = New System.Drawing.Point(0, 0)
        Me.tsExplorer.Name = "tsExplorer"
        Me.tsExplorer.Size = New System.Drawing.Size(884, 25)
        Me.tsExplorer.TabIndex = 0
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(35, 22)
        Me.tsbSave.Tag = "CMDSAVE"
        Me.tsbSave.Text = "Save"
        '
        'tsbCompare
        '
        Me.tsbCompare.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCompare.Name = "tsbCompare"
        Me.tsbCompare.Size = New System.Drawing.Size(80, 22)
        Me.tsbCompare.Tag = "COMPAREWITH"
        Me.tsbCompare.Text = "Compare with"
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(36, 22)
        Me.tsbPrint.Tag = "CMDPRINT"
        Me.tsbPrint.Text = "Print"
        '
        'scExplorer
        '
        Me.scExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scExplorer.Location = New System.Drawing.Point(0, 25)
        Me.scExplorer.Name = "scExplorer"
        '
        'scExplorer.Panel1
        '
        Me.scExplorer.Panel1.Controls.Add(Me.tvParameter)
        '
        'scExplorer.Panel2
        '
        Me.scExplorer.Panel2.Controls.Add(Me.dgvParameter)
        Me.scExplorer.Size = New System.Drawing.Size(884, 486)
        Me.scExplorer.SplitterDistance = 260
        Me.scExplorer.TabIndex = 1
        '
        'tvParameter
        '
        Me.tvParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvParameter.HideSelection = False
        Me.tvParameter.ImageIndex = 0
        Me.tvParameter.ImageList = Me.ilExplorer
        Me.tvParameter.Location = New System.Drawing.Point(0, 0)
        Me.tvParameter.Name = "tvParameter"
        Me.tvParameter.SelectedImageIndex = 1
        Me.tvParameter.Size = New System.Drawing.Size(260, 486)
        Me.tvParameter.TabIndex = 0
        '
        'ilExplorer
        '
        Me.ilExplorer.ImageStream = CType(resources.GetObject("ilExplorer.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilExplorer.TransparentColor = System.Drawing.Color.Transparent
        Me.ilExplorer.Images.SetKeyName(0, "ClosedFolder")
        Me.ilExplorer.Images.SetKeyName(1, "OpenFolder")
        Me.ilExplorer.Images.SetKeyName(2, "ClosedFolderCompare")
        Me.ilExplorer.Images.SetKeyName(3, "OpenFolderCompare")
        Me.ilExplorer.Images.SetKeyName(4, "Online")
        Me.ilExplorer.Images.SetKeyName(5, "Offline")
        '
        'dgvParameter
        '
        Me.dgvParameter.AllowUserToAddRows = False
        Me.dgvParameter.AllowUserToDeleteRows = False
        Me.dgvParameter.AllowUserToResizeRows = False
        Me.dgvParameter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvParameter.Location = New System.Drawing.Point(0, 0)
        Me.dgvParameter.MultiSelect = False
        Me.dgvParameter.Name = "dgvParameter"
        Me.dgvParameter.RowHeadersWidth = 24
        Me.dgvParameter.Size = New System.Drawing.Size(620, 486)
        Me.dgvParameter.TabIndex = 0
        '
        'frmParameterExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 511)
        Me.Controls.Add(Me.scExplorer)
        Me.Controls.Add(Me.tsExplorer)
        Me.Name = "frmParameterExplorer"
        Me.Tag = "MNUOFFLINEPARAMEDIT"
        Me.Text = "Parameter explorer"
        Me.tsExplorer.ResumeLayout(False)
        Me.tsExplorer.PerformLayout()
        Me.scExplorer.Panel1.ResumeLayout(False)
        Me.scExplorer.Panel2.ResumeLayout(False)
        CType(Me.scExplorer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scExplorer.ResumeLayout(False)
        CType(Me.dgvParameter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsExplorer As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCompare As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents scExplorer As System.Windows.Forms.SplitContainer
    Friend WithEvents tvParameter As System.Windows.Forms.TreeView
    Friend WithEvents ilExplorer As System.Windows.Forms.ImageList
    Friend WithEvents dgvParameter As System.Windows.Forms.DataGridView
End Class
