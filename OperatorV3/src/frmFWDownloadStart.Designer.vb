<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFWDownloadStart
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFWDownloadStart))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.timThread = New System.Windows.Forms.Timer(Me.components)
        Me.timTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.timClose = New System.Windows.Forms.Timer(Me.components)
        Me.timAction = New System.Windows.Forms.Timer(Me.components)
        Me.timFound = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.TerminalCtrl = New AxTERMINALLIBLib.AxTerminalCtrl()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TerminalCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 56)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "STATE"
        Me.GroupBox1.Text = "Status"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "CHECKINGFWVERSION"
        Me.Label1.Text = "Prüfe bestehende Firmwareversion..."
        '
        'timThread
        '
        Me.timThread.Interval = 500
        '
        'timTimeout
        '
        Me.timTimeout.Interval = 2000
        '
        'timClose
        '
        Me.timClose.Interval = 200
        '
        'timFound
        '
        Me.timFound.Interval = 200
        '
        'TerminalCtrl
        '
        Me.TerminalCtrl.Enabled = True
        Me.TerminalCtrl.Location = New System.Drawing.Point(12, 88)
        Me.TerminalCtrl.Name = "TerminalCtrl1"
        Me.TerminalCtrl.OcxState = CType(resources.GetObject("TerminalCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TerminalCtrl.Size = New System.Drawing.Size(434, 255)
        Me.TerminalCtrl.TabIndex = 5
        '
        'frmFWDownloadStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 78)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TerminalCtrl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFWDownloadStart"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "MNUSERVICEFWDOWNLOAD"
        Me.Text = "frmFWDownloadStart"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TerminalCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TerminalCtrl As AxTERMINALLIBLib.AxTerminalCtrl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents timThread As System.Windows.Forms.Timer
    Friend WithEvents timTimeout As System.Windows.Forms.Timer
    Friend WithEvents timClose As System.Windows.Forms.Timer
    Friend WithEvents timAction As System.Windows.Forms.Timer
    Friend WithEvents timFound As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
End Class
