<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTerminal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTerminal))
        Me.TerminalCtrl = New AxTERMINALLIBLib.AxTerminalCtrl()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsiClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel = New System.Windows.Forms.Panel()
        CType(Me.TerminalCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TerminalCtrl
        '
        Me.TerminalCtrl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TerminalCtrl.Enabled = True
        Me.TerminalCtrl.Location = New System.Drawing.Point(0, 0)
        Me.TerminalCtrl.Name = "TerminalCtrl"
        Me.TerminalCtrl.OcxState = CType(resources.GetObject("TerminalCtrl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TerminalCtrl.Size = New System.Drawing.Size(851, 539)
        Me.TerminalCtrl.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiClose, Me.tsiOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(851, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsiClose
        '
        Me.tsiClose.Name = "tsiClose"
        Me.tsiClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.tsiClose.Size = New System.Drawing.Size(68, 20)
        Me.tsiClose.Tag = "MNUFILECLOSE"
        Me.tsiClose.Text = "&Schliessen"
        '
        'tsiOptions
        '
        Me.tsiOptions.Name = "tsiOptions"
        Me.tsiOptions.Size = New System.Drawing.Size(63, 20)
        Me.tsiOptions.Tag = "MNUEXTRASOPTIONS"
        Me.tsiOptions.Text = "&Optionen"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 563)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(851, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.TerminalCtrl)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(0, 24)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(851, 539)
        Me.Panel.TabIndex = 3
        '
        'frmTerminal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(851, 585)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmTerminal"
        Me.ShowInTaskbar = False
        Me.Text = "Terminal"
        CType(Me.TerminalCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TerminalCtrl As AxTERMINALLIBLib.AxTerminalCtrl
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents tsiClose As ToolStripMenuItem
    Friend WithEvents tsiOptions As ToolStripMenuItem
    Friend WithEvents StatusStrip As StatusStrip
    Friend WithEvents ToolStripStatusLabel As ToolStripStatusLabel
    Friend WithEvents Panel As Panel
End Class
