Partial Class frmDiagnosis
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl As System.Windows.Forms.TabControl

    Friend WithEvents tabOutput As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents tabEM6 As System.Windows.Forms.TabPage
    Friend WithEvents tabInput As System.Windows.Forms.TabPage

    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDrehmoment As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtS5_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtS5_0 As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtJ_7 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_6 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_5 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtJ_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_7 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_6 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_5 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtS4_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_7 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_6 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_5 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtS3_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_7 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_6 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_5 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtS2_0 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtS1_7 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtS1_6 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtS1_5 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtS1_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtS1_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtS1_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtS1_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtS1_0 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtR8 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtR7 As System.Windows.Forms.TextBox
    Friend WithEvents txtR6 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtR5 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtR4 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Phasenfolge As System.Windows.Forms.Label
    Friend WithEvents txtFern6 As System.Windows.Forms.TextBox
    Friend WithEvents txtFern5 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtFERN4 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtFERN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFERN2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtFERN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtFERN0 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtWegSollmA As System.Windows.Forms.TextBox
    Friend WithEvents txtWegSollBit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMISC7 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMISC6 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtMISC5 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMISC4 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtMISC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMISC2 As System.Windows.Forms.TextBox
    Friend WithEvents Label336 As System.Windows.Forms.Label
    Friend WithEvents txtMISC1 As System.Windows.Forms.TextBox
    Friend WithEvents label334 As System.Windows.Forms.Label
    Friend WithEvents txtMISC0 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtWegIstmA As System.Windows.Forms.TextBox
    Friend WithEvents txtWegIstBit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOSS7 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOSS6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOSS5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOSS4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOSS3 As System.Windows.Forms.TextBox
    Friend WithEvents txtOSS2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOSS1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOSS0 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtPos20bitinv As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtPos20bitorig As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents txtRefValCos2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRefValSin2 As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents txtRefValCos As System.Windows.Forms.TextBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents txtRefValSin As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents txtEM6Seriennr As System.Windows.Forms.TextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents txtEM6R10Proz As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents txtEM6R10bit As System.Windows.Forms.TextBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents txtEM6R9Proz As System.Windows.Forms.TextBox
    Friend WithEvents txtEM6R9bit As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents txtEM6MdVorzProz As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents txtEM6MdVorzbit As System.Windows.Forms.TextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtEM6MdKorr As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents txtEM6MdOrig As System.Windows.Forms.TextBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents tabCounter As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents txtTaktpause As System.Windows.Forms.TextBox
    Friend WithEvents Label344 As System.Windows.Forms.Label
    Friend WithEvents txtTaktzeit As System.Windows.Forms.TextBox
    Friend WithEvents Label5112 As System.Windows.Forms.Label
    Friend WithEvents label551 As System.Windows.Forms.Label
    Friend WithEvents txtTaktbeginn As System.Windows.Forms.TextBox
    Friend WithEvents Label521 As System.Windows.Forms.Label
    Friend WithEvents txtR5OZW2 As System.Windows.Forms.TextBox
    Friend WithEvents txtR5OSafePos As System.Windows.Forms.TextBox
    Friend WithEvents label612 As System.Windows.Forms.Label
    Friend WithEvents txtR4OZW1 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtR4OXp As System.Windows.Forms.TextBox

    Friend WithEvents gbCPUDiag As System.Windows.Forms.GroupBox
    Friend WithEvents txtResetCount As System.Windows.Forms.TextBox
    Friend WithEvents txtPowerOnCount As System.Windows.Forms.TextBox
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents UpdateViewTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents tabSensors As System.Windows.Forms.TabPage
    Friend WithEvents gbActualPosition As System.Windows.Forms.GroupBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents txtRecordPositionKorr As System.Windows.Forms.TextBox
    Friend WithEvents txtRecordPosition As System.Windows.Forms.TextBox
    Friend WithEvents txtRecordTorqueKorr As System.Windows.Forms.TextBox
    Friend WithEvents txtRecordTorque As System.Windows.Forms.TextBox
    Friend WithEvents gbFinalPosition As System.Windows.Forms.GroupBox
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents txtCloseDirection As System.Windows.Forms.TextBox
    Friend WithEvents txtRange As System.Windows.Forms.TextBox
    Friend WithEvents txtFinalPositionOpen0x8000 As System.Windows.Forms.TextBox
    Friend WithEvents txtFinalPositionOpen20Bit As System.Windows.Forms.TextBox
    Friend WithEvents txtFinalPositionClose0x8000 As System.Windows.Forms.TextBox
    Friend WithEvents txtFinalPositionClose20Bit As System.Windows.Forms.TextBox
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents txtSignType As System.Windows.Forms.TextBox
    Friend WithEvents gbRecording As System.Windows.Forms.GroupBox
    Friend WithEvents btnRecordStart As System.Windows.Forms.Button
    Friend WithEvents btnRecordStop As System.Windows.Forms.Button
    Friend WithEvents txtRecordCount As System.Windows.Forms.TextBox
    Friend WithEvents pbRecord As System.Windows.Forms.ProgressBar
    Friend WithEvents gbEM6Diag As System.Windows.Forms.GroupBox
    Friend WithEvents txtSuccessInitCount As System.Windows.Forms.TextBox
    Friend WithEvents txtTorqueCalCount As System.Windows.Forms.TextBox
    Friend WithEvents txtLimitCabErrCount As System.Windows.Forms.TextBox
    Friend WithEvents txtRefValErrCount As System.Windows.Forms.TextBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents txtPowerFailCount As System.Windows.Forms.TextBox
    Friend WithEvents UpdateRecordTimer As Timer
    Friend WithEvents gbErrorCode As GroupBox
    Friend WithEvents txtErrorCode As TextBox
    Friend WithEvents btnResetCounter As Button
    Friend WithEvents gbPhaseSequenceDetection As GroupBox
    Friend WithEvents txtPhasenguete As TextBox
    Friend WithEvents Label142 As Label
    Friend WithEvents txtDrehfeld As TextBox
    Friend WithEvents Label141 As Label
    Friend WithEvents gbAdvParameterization As GroupBox
    Friend WithEvents Label87 As Label
    Friend WithEvents lblStartUpConfig As Label
    Friend WithEvents txtStartupConfig As TextBox
    Friend WithEvents txtOutputConfig As TextBox
    Friend WithEvents Label88 As Label
    Friend WithEvents lblOutputConfig As Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents txtWegIstOProz As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents txtWegIstOmA As System.Windows.Forms.TextBox
    Friend WithEvents txtWegIstOBit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtWegSollOProz As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtWegSollOmA As System.Windows.Forms.TextBox
    Friend WithEvents txtWegSollOBit As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents txtMeld2_7 As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtMeld2_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtMeld2_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents txtMeld2_0 As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txtMeld3_7 As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtMeld3_5 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtMeld3_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtMeld3_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMeld3_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_7 As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_6 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_5 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMeld1_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtMeld1_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtData As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.tabInput = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDrehmoment = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtS5_1 = New System.Windows.Forms.TextBox()
        Me.txtS5_0 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtJ_7 = New System.Windows.Forms.TextBox()
        Me.txtJ_6 = New System.Windows.Forms.TextBox()
        Me.txtJ_5 = New System.Windows.Forms.TextBox()
        Me.txtJ_4 = New System.Windows.Forms.TextBox()
        Me.txtJ_3 = New System.Windows.Forms.TextBox()
        Me.txtJ_2 = New System.Windows.Forms.TextBox()
        Me.txtJ_1 = New System.Windows.Forms.TextBox()
        Me.txtJ_0 = New System.Windows.Forms.TextBox()
        Me.txtS4_7 = New System.Windows.Forms.TextBox()
        Me.txtS4_6 = New System.Windows.Forms.TextBox()
        Me.txtS4_5 = New System.Windows.Forms.TextBox()
        Me.txtS4_4 = New System.Windows.Forms.TextBox()
        Me.txtS4_3 = New System.Windows.Forms.TextBox()
        Me.txtS4_2 = New System.Windows.Forms.TextBox()
        Me.txtS4_1 = New System.Windows.Forms.TextBox()
        Me.txtS4_0 = New System.Windows.Forms.TextBox()
        Me.txtS3_7 = New System.Windows.Forms.TextBox()
        Me.txtS3_6 = New System.Windows.Forms.TextBox()
        Me.txtS3_5 = New System.Windows.Forms.TextBox()
        Me.txtS3_4 = New System.Windows.Forms.TextBox()
        Me.txtS3_3 = New System.Windows.Forms.TextBox()
        Me.txtS3_2 = New System.Windows.Forms.TextBox()
        Me.txtS3_1 = New System.Windows.Forms.TextBox()
        Me.txtS3_0 = New System.Windows.Forms.TextBox()
        Me.txtS2_7 = New System.Windows.Forms.TextBox()
        Me.txtS2_6 = New System.Windows.Forms.TextBox()
        Me.txtS2_5 = New System.Windows.Forms.TextBox()
        Me.txtS2_4 = New System.Windows.Forms.TextBox()
        Me.txtS2_3 = New System.Windows.Forms.TextBox()
        Me.txtS2_2 = New System.Windows.Forms.TextBox()
        Me.txtS2_1 = New System.Windows.Forms.TextBox()
        Me.txtS2_0 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtS1_7 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtS1_6 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtS1_5 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtS1_4 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtS1_3 = New System.Windows.Forms.TextBox()
        Me.txtS1_2 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtS1_1 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtS1_0 = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtR8 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtR7 = New System.Windows.Forms.TextBox()
        Me.txtR6 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtR5 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtR4 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Phasenfolge = New System.Windows.Forms.Label()
        Me.txtFern6 = New System.Windows.Forms.TextBox()
        Me.txtFern5 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtFERN4 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtFERN3 = New System.Windows.Forms.TextBox()
        Me.txtFERN2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtFERN1 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtFERN0 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtWegSollmA = New System.Windows.Forms.TextBox()
        Me.txtWegSollBit = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMISC7 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMISC6 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMISC5 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMISC4 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtMISC3 = New System.Windows.Forms.TextBox()
        Me.txtMISC2 = New System.Windows.Forms.TextBox()
        Me.Label336 = New System.Windows.Forms.Label()
        Me.txtMISC1 = New System.Windows.Forms.TextBox()
        Me.label334 = New System.Windows.Forms.Label()
        Me.txtMISC0 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtWegIstmA = New System.Windows.Forms.TextBox()
        Me.txtWegIstBit = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOSS7 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOSS6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOSS5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOSS4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOSS3 = New System.Windows.Forms.TextBox()
        Me.txtOSS2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOSS1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOSS0 = New System.Windows.Forms.TextBox()
        Me.tabOutput = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtWegIstOProz = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtWegIstOmA = New System.Windows.Forms.TextBox()
        Me.txtWegIstOBit = New System.Windows.Forms.TextBox()
        Me.gbAdvParameterization = New System.Windows.Forms.GroupBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.lblStartUpConfig = New System.Windows.Forms.Label()
        Me.txtStartupConfig = New System.Windows.Forms.TextBox()
        Me.txtOutputConfig = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.lblOutputConfig = New System.Windows.Forms.Label()
        Me.gbPhaseSequenceDetection = New System.Windows.Forms.GroupBox()
        Me.txtPhasenguete = New System.Windows.Forms.TextBox()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.txtDrehfeld = New System.Windows.Forms.TextBox()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtWegSollOProz = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtWegSollOmA = New System.Windows.Forms.TextBox()
        Me.txtWegSollOBit = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.txtTaktpause = New System.Windows.Forms.TextBox()
        Me.Label344 = New System.Windows.Forms.Label()
        Me.txtTaktzeit = New System.Windows.Forms.TextBox()
        Me.Label5112 = New System.Windows.Forms.Label()
        Me.label551 = New System.Windows.Forms.Label()
        Me.txtTaktbeginn = New System.Windows.Forms.TextBox()
        Me.Label521 = New System.Windows.Forms.Label()
        Me.txtR5OZW2 = New System.Windows.Forms.TextBox()
        Me.txtR5OSafePos = New System.Windows.Forms.TextBox()
        Me.label612 = New System.Windows.Forms.Label()
        Me.txtR4OZW1 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtR4OXp = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.txtMeld2_7 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtMeld2_2 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtMeld2_1 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtMeld2_0 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtMeld3_7 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtMeld3_5 = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtMeld3_4 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtMeld3_3 = New System.Windows.Forms.TextBox()
        Me.txtMeld3_2 = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtMeld1_7 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtMeld1_6 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtMeld1_5 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtMeld1_4 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtMeld1_3 = New System.Windows.Forms.TextBox()
        Me.txtMeld1_2 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtMeld1_1 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtMeld1_0 = New System.Windows.Forms.TextBox()
        Me.tabEM6 = New System.Windows.Forms.TabPage()
        Me.gbErrorCode = New System.Windows.Forms.GroupBox()
        Me.txtErrorCode = New System.Windows.Forms.TextBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.txtRefValCos2 = New System.Windows.Forms.TextBox()
        Me.txtRefValSin2 = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.txtRefValCos = New System.Windows.Forms.TextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtRefValSin = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtEM6Seriennr = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.txtEM6R10Proz = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtEM6R10bit = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txtEM6R9Proz = New System.Windows.Forms.TextBox()
        Me.txtEM6R9bit = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.txtEM6MdVorzProz = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtEM6MdVorzbit = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtEM6MdKorr = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.txtEM6MdOrig = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtPos = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtPos20bitinv = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtPos20bitorig = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.tabCounter = New System.Windows.Forms.TabPage()
        Me.btnResetCounter = New System.Windows.Forms.Button()
        Me.gbEM6Diag = New System.Windows.Forms.GroupBox()
        Me.txtSuccessInitCount = New System.Windows.Forms.TextBox()
        Me.txtTorqueCalCount = New System.Windows.Forms.TextBox()
        Me.txtLimitCabErrCount = New System.Windows.Forms.TextBox()
        Me.txtRefValErrCount = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.gbCPUDiag = New System.Windows.Forms.GroupBox()
        Me.txtPowerFailCount = New System.Windows.Forms.TextBox()
        Me.txtResetCount = New System.Windows.Forms.TextBox()
        Me.txtPowerOnCount = New System.Windows.Forms.TextBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.tabSensors = New System.Windows.Forms.TabPage()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.txtSignType = New System.Windows.Forms.TextBox()
        Me.gbRecording = New System.Windows.Forms.GroupBox()
        Me.btnRecordStart = New System.Windows.Forms.Button()
        Me.btnRecordStop = New System.Windows.Forms.Button()
        Me.txtRecordCount = New System.Windows.Forms.TextBox()
        Me.pbRecord = New System.Windows.Forms.ProgressBar()
        Me.gbFinalPosition = New System.Windows.Forms.GroupBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.txtCloseDirection = New System.Windows.Forms.TextBox()
        Me.txtRange = New System.Windows.Forms.TextBox()
        Me.txtFinalPositionOpen0x8000 = New System.Windows.Forms.TextBox()
        Me.txtFinalPositionOpen20Bit = New System.Windows.Forms.TextBox()
        Me.txtFinalPositionClose0x8000 = New System.Windows.Forms.TextBox()
        Me.txtFinalPositionClose20Bit = New System.Windows.Forms.TextBox()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.gbActualPosition = New System.Windows.Forms.GroupBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.txtRecordPositionKorr = New System.Windows.Forms.TextBox()
        Me.txtRecordPosition = New System.Windows.Forms.TextBox()
        Me.txtRecordTorqueKorr = New System.Windows.Forms.TextBox()
        Me.txtRecordTorque = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.UpdateViewTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.UpdateRecordTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl.SuspendLayout()
        Me.tabInput.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabOutput.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.gbAdvParameterization.SuspendLayout()
        Me.gbPhaseSequenceDetection.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tabEM6.SuspendLayout()
        Me.gbErrorCode.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.tabCounter.SuspendLayout()
        Me.gbEM6Diag.SuspendLayout()
        Me.gbCPUDiag.SuspendLayout()
        Me.tabSensors.SuspendLayout()
        Me.gbRecording.SuspendLayout()
        Me.gbFinalPosition.SuspendLayout()
        Me.gbActualPosition.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tabInput)
        Me.TabControl.Controls.Add(Me.tabOutput)
        Me.TabControl.Controls.Add(Me.tabEM6)
        Me.TabControl.Controls.Add(Me.tabCounter)
        Me.TabControl.Controls.Add(Me.tabSensors)
        Me.TabControl.Location = New System.Drawing.Point(4, 12)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(564, 392)
        Me.TabControl.TabIndex = 1
        Me.TabControl.Tag = ""
        '
        'tabInput
        '
        Me.tabInput.Controls.Add(Me.GroupBox8)
        Me.tabInput.Controls.Add(Me.GroupBox7)
        Me.tabInput.Controls.Add(Me.GroupBox6)
        Me.tabInput.Controls.Add(Me.GroupBox5)
        Me.tabInput.Controls.Add(Me.GroupBox4)
        Me.tabInput.Controls.Add(Me.GroupBox3)
        Me.tabInput.Controls.Add(Me.GroupBox2)
        Me.tabInput.Controls.Add(Me.GroupBox1)
        Me.tabInput.Location = New System.Drawing.Point(4, 22)
        Me.tabInput.Name = "tabInput"
        Me.tabInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInput.Size = New System.Drawing.Size(556, 366)
        Me.tabInput.TabIndex = 0
        Me.tabInput.Tag = "INPUTS"
        Me.tabInput.Text = "Eingänge"
        Me.tabInput.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.txtDrehmoment)
        Me.GroupBox8.Location = New System.Drawing.Point(394, 249)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(156, 55)
        Me.GroupBox8.TabIndex = 19
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Tag = "DIAG_TORQUE"
        Me.GroupBox8.Text = "Drehmoment [0..255]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(128, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "bit"
        '
        'txtDrehmoment
        '
        Me.txtDrehmoment.BackColor = System.Drawing.SystemColors.Control
        Me.txtDrehmoment.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrehmoment.Location = New System.Drawing.Point(58, 21)
        Me.txtDrehmoment.Name = "txtDrehmoment"
        Me.txtDrehmoment.ReadOnly = True
        Me.txtDrehmoment.Size = New System.Drawing.Size(64, 22)
        Me.txtDrehmoment.TabIndex = 4
        Me.txtDrehmoment.Tag = "$DIAG_TORQUE_TOOLTIP"
        Me.txtDrehmoment.Text = "0"
        Me.txtDrehmoment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label61)
        Me.GroupBox7.Controls.Add(Me.txtS5_1)
        Me.GroupBox7.Controls.Add(Me.txtS5_0)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label43)
        Me.GroupBox7.Controls.Add(Me.Label42)
        Me.GroupBox7.Controls.Add(Me.Label41)
        Me.GroupBox7.Controls.Add(Me.Label40)
        Me.GroupBox7.Controls.Add(Me.txtJ_7)
        Me.GroupBox7.Controls.Add(Me.txtJ_6)
        Me.GroupBox7.Controls.Add(Me.txtJ_5)
        Me.GroupBox7.Controls.Add(Me.txtJ_4)
        Me.GroupBox7.Controls.Add(Me.txtJ_3)
        Me.GroupBox7.Controls.Add(Me.txtJ_2)
        Me.GroupBox7.Controls.Add(Me.txtJ_1)
        Me.GroupBox7.Controls.Add(Me.txtJ_0)
        Me.GroupBox7.Controls.Add(Me.txtS4_7)
        Me.GroupBox7.Controls.Add(Me.txtS4_6)
        Me.GroupBox7.Controls.Add(Me.txtS4_5)
        Me.GroupBox7.Controls.Add(Me.txtS4_4)
        Me.GroupBox7.Controls.Add(Me.txtS4_3)
        Me.GroupBox7.Controls.Add(Me.txtS4_2)
        Me.GroupBox7.Controls.Add(Me.txtS4_1)
        Me.GroupBox7.Controls.Add(Me.txtS4_0)
        Me.GroupBox7.Controls.Add(Me.txtS3_7)
        Me.GroupBox7.Controls.Add(Me.txtS3_6)
        Me.GroupBox7.Controls.Add(Me.txtS3_5)
        Me.GroupBox7.Controls.Add(Me.txtS3_4)
        Me.GroupBox7.Controls.Add(Me.txtS3_3)
        Me.GroupBox7.Controls.Add(Me.txtS3_2)
        Me.GroupBox7.Controls.Add(Me.txtS3_1)
        Me.GroupBox7.Controls.Add(Me.txtS3_0)
        Me.GroupBox7.Controls.Add(Me.txtS2_7)
        Me.GroupBox7.Controls.Add(Me.txtS2_6)
        Me.GroupBox7.Controls.Add(Me.txtS2_5)
        Me.GroupBox7.Controls.Add(Me.txtS2_4)
        Me.GroupBox7.Controls.Add(Me.txtS2_3)
        Me.GroupBox7.Controls.Add(Me.txtS2_2)
        Me.GroupBox7.Controls.Add(Me.txtS2_1)
        Me.GroupBox7.Controls.Add(Me.txtS2_0)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.txtS1_7)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.txtS1_6)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.txtS1_5)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.txtS1_4)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.txtS1_3)
        Me.GroupBox7.Controls.Add(Me.txtS1_2)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.txtS1_1)
        Me.GroupBox7.Controls.Add(Me.Label38)
        Me.GroupBox7.Controls.Add(Me.txtS1_0)
        Me.GroupBox7.Location = New System.Drawing.Point(394, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(156, 239)
        Me.GroupBox7.TabIndex = 17
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Tag = ""
        Me.GroupBox7.Text = "DIP-Switch / Jumper"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(107, 218)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(20, 13)
        Me.Label61.TabIndex = 56
        Me.Label61.Text = "S5"
        '
        'txtS5_1
        '
        Me.txtS5_1.BackColor = System.Drawing.Color.Red
        Me.txtS5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS5_1.Location = New System.Drawing.Point(110, 40)
        Me.txtS5_1.Name = "txtS5_1"
        Me.txtS5_1.ReadOnly = True
        Me.txtS5_1.Size = New System.Drawing.Size(15, 20)
        Me.txtS5_1.TabIndex = 55
        Me.txtS5_1.Tag = "$DIAGINPUTDILS5_2"
        Me.txtS5_1.Text = "0"
        Me.txtS5_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS5_0
        '
        Me.txtS5_0.BackColor = System.Drawing.Color.Red
        Me.txtS5_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS5_0.Location = New System.Drawing.Point(110, 14)
        Me.txtS5_0.Name = "txtS5_0"
        Me.txtS5_0.ReadOnly = True
        Me.txtS5_0.Size = New System.Drawing.Size(15, 20)
        Me.txtS5_0.TabIndex = 54
        Me.txtS5_0.Tag = "$DIAGINPUTDILS5_1"
        Me.txtS5_0.Text = "0"
        Me.txtS5_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 13)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "3"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(135, 218)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(12, 13)
        Me.Label43.TabIndex = 52
        Me.Label43.Text = "J"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(86, 218)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(20, 13)
        Me.Label42.TabIndex = 51
        Me.Label42.Text = "S4"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(65, 218)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(20, 13)
        Me.Label41.TabIndex = 50
        Me.Label41.Text = "S3"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(44, 218)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(20, 13)
        Me.Label40.TabIndex = 49
        Me.Label40.Text = "S2"
        '
        'txtJ_7
        '
        Me.txtJ_7.BackColor = System.Drawing.Color.Red
        Me.txtJ_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_7.Location = New System.Drawing.Point(131, 195)
        Me.txtJ_7.Name = "txtJ_7"
        Me.txtJ_7.ReadOnly = True
        Me.txtJ_7.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_7.TabIndex = 48
        Me.txtJ_7.Tag = "$DIAGINPUTJ_8"
        Me.txtJ_7.Text = "0"
        Me.txtJ_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_6
        '
        Me.txtJ_6.BackColor = System.Drawing.Color.Red
        Me.txtJ_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_6.Location = New System.Drawing.Point(131, 170)
        Me.txtJ_6.Name = "txtJ_6"
        Me.txtJ_6.ReadOnly = True
        Me.txtJ_6.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_6.TabIndex = 47
        Me.txtJ_6.Tag = "$DIAGINPUTJ_7"
        Me.txtJ_6.Text = "0"
        Me.txtJ_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_5
        '
        Me.txtJ_5.BackColor = System.Drawing.Color.Red
        Me.txtJ_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_5.Location = New System.Drawing.Point(131, 144)
        Me.txtJ_5.Name = "txtJ_5"
        Me.txtJ_5.ReadOnly = True
        Me.txtJ_5.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_5.TabIndex = 46
        Me.txtJ_5.Tag = "$DIAGINPUTJ_6"
        Me.txtJ_5.Text = "0"
        Me.txtJ_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_4
        '
        Me.txtJ_4.BackColor = System.Drawing.Color.Red
        Me.txtJ_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_4.Location = New System.Drawing.Point(131, 118)
        Me.txtJ_4.Name = "txtJ_4"
        Me.txtJ_4.ReadOnly = True
        Me.txtJ_4.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_4.TabIndex = 45
        Me.txtJ_4.Tag = "$DIAGINPUTJ_5"
        Me.txtJ_4.Text = "0"
        Me.txtJ_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_3
        '
        Me.txtJ_3.BackColor = System.Drawing.Color.Red
        Me.txtJ_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_3.Location = New System.Drawing.Point(131, 92)
        Me.txtJ_3.Name = "txtJ_3"
        Me.txtJ_3.ReadOnly = True
        Me.txtJ_3.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_3.TabIndex = 44
        Me.txtJ_3.Tag = "$DIAGINPUTJ_4"
        Me.txtJ_3.Text = "0"
        Me.txtJ_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_2
        '
        Me.txtJ_2.BackColor = System.Drawing.Color.Red
        Me.txtJ_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_2.Location = New System.Drawing.Point(131, 66)
        Me.txtJ_2.Name = "txtJ_2"
        Me.txtJ_2.ReadOnly = True
        Me.txtJ_2.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_2.TabIndex = 43
        Me.txtJ_2.Tag = "$DIAGINPUTJ_3"
        Me.txtJ_2.Text = "0"
        Me.txtJ_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_1
        '
        Me.txtJ_1.BackColor = System.Drawing.Color.Red
        Me.txtJ_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_1.Location = New System.Drawing.Point(131, 40)
        Me.txtJ_1.Name = "txtJ_1"
        Me.txtJ_1.ReadOnly = True
        Me.txtJ_1.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_1.TabIndex = 42
        Me.txtJ_1.Tag = "$DIAGINPUTJ_2"
        Me.txtJ_1.Text = "0"
        Me.txtJ_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJ_0
        '
        Me.txtJ_0.BackColor = System.Drawing.Color.Red
        Me.txtJ_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtJ_0.Location = New System.Drawing.Point(131, 14)
        Me.txtJ_0.Name = "txtJ_0"
        Me.txtJ_0.ReadOnly = True
        Me.txtJ_0.Size = New System.Drawing.Size(15, 20)
        Me.txtJ_0.TabIndex = 41
        Me.txtJ_0.Tag = "$DIAGINPUTJ_1"
        Me.txtJ_0.Text = "0"
        Me.txtJ_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_7
        '
        Me.txtS4_7.BackColor = System.Drawing.Color.Red
        Me.txtS4_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_7.Location = New System.Drawing.Point(89, 195)
        Me.txtS4_7.Name = "txtS4_7"
        Me.txtS4_7.ReadOnly = True
        Me.txtS4_7.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_7.TabIndex = 40
        Me.txtS4_7.Tag = "$DIAGINPUTDILS4_8"
        Me.txtS4_7.Text = "0"
        Me.txtS4_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_6
        '
        Me.txtS4_6.BackColor = System.Drawing.Color.Red
        Me.txtS4_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_6.Location = New System.Drawing.Point(89, 170)
        Me.txtS4_6.Name = "txtS4_6"
        Me.txtS4_6.ReadOnly = True
        Me.txtS4_6.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_6.TabIndex = 39
        Me.txtS4_6.Tag = "$DIAGINPUTDILS4_7"
        Me.txtS4_6.Text = "0"
        Me.txtS4_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_5
        '
        Me.txtS4_5.BackColor = System.Drawing.Color.Red
        Me.txtS4_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_5.Location = New System.Drawing.Point(89, 144)
        Me.txtS4_5.Name = "txtS4_5"
        Me.txtS4_5.ReadOnly = True
        Me.txtS4_5.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_5.TabIndex = 38
        Me.txtS4_5.Tag = "$DIAGINPUTDILS4_6"
        Me.txtS4_5.Text = "0"
        Me.txtS4_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_4
        '
        Me.txtS4_4.BackColor = System.Drawing.Color.Red
        Me.txtS4_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_4.Location = New System.Drawing.Point(89, 118)
        Me.txtS4_4.Name = "txtS4_4"
        Me.txtS4_4.ReadOnly = True
        Me.txtS4_4.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_4.TabIndex = 37
        Me.txtS4_4.Tag = "$DIAGINPUTDILS4_5"
        Me.txtS4_4.Text = "0"
        Me.txtS4_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_3
        '
        Me.txtS4_3.BackColor = System.Drawing.Color.Red
        Me.txtS4_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_3.Location = New System.Drawing.Point(89, 92)
        Me.txtS4_3.Name = "txtS4_3"
        Me.txtS4_3.ReadOnly = True
        Me.txtS4_3.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_3.TabIndex = 36
        Me.txtS4_3.Tag = "$DIAGINPUTDILS4_4"
        Me.txtS4_3.Text = "0"
        Me.txtS4_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_2
        '
        Me.txtS4_2.BackColor = System.Drawing.Color.Red
        Me.txtS4_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_2.Location = New System.Drawing.Point(89, 66)
        Me.txtS4_2.Name = "txtS4_2"
        Me.txtS4_2.ReadOnly = True
        Me.txtS4_2.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_2.TabIndex = 35
        Me.txtS4_2.Tag = "$DIAGINPUTDILS4_3"
        Me.txtS4_2.Text = "0"
        Me.txtS4_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_1
        '
        Me.txtS4_1.BackColor = System.Drawing.Color.Red
        Me.txtS4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_1.Location = New System.Drawing.Point(89, 40)
        Me.txtS4_1.Name = "txtS4_1"
        Me.txtS4_1.ReadOnly = True
        Me.txtS4_1.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_1.TabIndex = 34
        Me.txtS4_1.Tag = "$DIAGINPUTDILS4_2"
        Me.txtS4_1.Text = "0"
        Me.txtS4_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS4_0
        '
        Me.txtS4_0.BackColor = System.Drawing.Color.Red
        Me.txtS4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS4_0.Location = New System.Drawing.Point(89, 14)
        Me.txtS4_0.Name = "txtS4_0"
        Me.txtS4_0.ReadOnly = True
        Me.txtS4_0.Size = New System.Drawing.Size(15, 20)
        Me.txtS4_0.TabIndex = 33
        Me.txtS4_0.Tag = "$DIAGINPUTDILS4_1"
        Me.txtS4_0.Text = "0"
        Me.txtS4_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_7
        '
        Me.txtS3_7.BackColor = System.Drawing.Color.Red
        Me.txtS3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_7.Location = New System.Drawing.Point(68, 195)
        Me.txtS3_7.Name = "txtS3_7"
        Me.txtS3_7.ReadOnly = True
        Me.txtS3_7.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_7.TabIndex = 32
        Me.txtS3_7.Tag = "$DIAGINPUTDILS3_8"
        Me.txtS3_7.Text = "0"
        Me.txtS3_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_6
        '
        Me.txtS3_6.BackColor = System.Drawing.Color.Red
        Me.txtS3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_6.Location = New System.Drawing.Point(68, 170)
        Me.txtS3_6.Name = "txtS3_6"
        Me.txtS3_6.ReadOnly = True
        Me.txtS3_6.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_6.TabIndex = 31
        Me.txtS3_6.Tag = "$DIAGINPUTDILS3_7"
        Me.txtS3_6.Text = "0"
        Me.txtS3_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_5
        '
        Me.txtS3_5.BackColor = System.Drawing.Color.Red
        Me.txtS3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_5.Location = New System.Drawing.Point(68, 144)
        Me.txtS3_5.Name = "txtS3_5"
        Me.txtS3_5.ReadOnly = True
        Me.txtS3_5.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_5.TabIndex = 30
        Me.txtS3_5.Tag = "$DIAGINPUTDILS3_6"
        Me.txtS3_5.Text = "0"
        Me.txtS3_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_4
        '
        Me.txtS3_4.BackColor = System.Drawing.Color.Red
        Me.txtS3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_4.Location = New System.Drawing.Point(68, 118)
        Me.txtS3_4.Name = "txtS3_4"
        Me.txtS3_4.ReadOnly = True
        Me.txtS3_4.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_4.TabIndex = 29
        Me.txtS3_4.Tag = "$DIAGINPUTDILS3_5"
        Me.txtS3_4.Text = "0"
        Me.txtS3_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_3
        '
        Me.txtS3_3.BackColor = System.Drawing.Color.Red
        Me.txtS3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_3.Location = New System.Drawing.Point(68, 92)
        Me.txtS3_3.Name = "txtS3_3"
        Me.txtS3_3.ReadOnly = True
        Me.txtS3_3.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_3.TabIndex = 28
        Me.txtS3_3.Tag = "$DIAGINPUTDILS3_4"
        Me.txtS3_3.Text = "0"
        Me.txtS3_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_2
        '
        Me.txtS3_2.BackColor = System.Drawing.Color.Red
        Me.txtS3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_2.Location = New System.Drawing.Point(68, 66)
        Me.txtS3_2.Name = "txtS3_2"
        Me.txtS3_2.ReadOnly = True
        Me.txtS3_2.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_2.TabIndex = 27
        Me.txtS3_2.Tag = "$DIAGINPUTDILS3_3"
        Me.txtS3_2.Text = "0"
        Me.txtS3_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_1
        '
        Me.txtS3_1.BackColor = System.Drawing.Color.Red
        Me.txtS3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_1.Location = New System.Drawing.Point(68, 40)
        Me.txtS3_1.Name = "txtS3_1"
        Me.txtS3_1.ReadOnly = True
        Me.txtS3_1.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_1.TabIndex = 26
        Me.txtS3_1.Tag = "$DIAGINPUTDILS3_2"
        Me.txtS3_1.Text = "0"
        Me.txtS3_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS3_0
        '
        Me.txtS3_0.BackColor = System.Drawing.Color.Red
        Me.txtS3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS3_0.Location = New System.Drawing.Point(68, 14)
        Me.txtS3_0.Name = "txtS3_0"
        Me.txtS3_0.ReadOnly = True
        Me.txtS3_0.Size = New System.Drawing.Size(15, 20)
        Me.txtS3_0.TabIndex = 25
        Me.txtS3_0.Tag = "$DIAGINPUTDILS3_1"
        Me.txtS3_0.Text = "0"
        Me.txtS3_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_7
        '
        Me.txtS2_7.BackColor = System.Drawing.Color.Red
        Me.txtS2_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_7.Location = New System.Drawing.Point(47, 195)
        Me.txtS2_7.Name = "txtS2_7"
        Me.txtS2_7.ReadOnly = True
        Me.txtS2_7.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_7.TabIndex = 24
        Me.txtS2_7.Tag = "$DIAGINPUTDILS2_8"
        Me.txtS2_7.Text = "0"
        Me.txtS2_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_6
        '
        Me.txtS2_6.BackColor = System.Drawing.Color.Red
        Me.txtS2_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_6.Location = New System.Drawing.Point(47, 170)
        Me.txtS2_6.Name = "txtS2_6"
        Me.txtS2_6.ReadOnly = True
        Me.txtS2_6.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_6.TabIndex = 23
        Me.txtS2_6.Tag = "$DIAGINPUTDILS2_7"
        Me.txtS2_6.Text = "0"
        Me.txtS2_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_5
        '
        Me.txtS2_5.BackColor = System.Drawing.Color.Red
        Me.txtS2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_5.Location = New System.Drawing.Point(47, 144)
        Me.txtS2_5.Name = "txtS2_5"
        Me.txtS2_5.ReadOnly = True
        Me.txtS2_5.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_5.TabIndex = 22
        Me.txtS2_5.Tag = "$DIAGINPUTDILS2_6"
        Me.txtS2_5.Text = "0"
        Me.txtS2_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_4
        '
        Me.txtS2_4.BackColor = System.Drawing.Color.Red
        Me.txtS2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_4.Location = New System.Drawing.Point(47, 118)
        Me.txtS2_4.Name = "txtS2_4"
        Me.txtS2_4.ReadOnly = True
        Me.txtS2_4.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_4.TabIndex = 21
        Me.txtS2_4.Tag = "$DIAGINPUTDILS2_5"
        Me.txtS2_4.Text = "0"
        Me.txtS2_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_3
        '
        Me.txtS2_3.BackColor = System.Drawing.Color.Red
        Me.txtS2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_3.Location = New System.Drawing.Point(47, 92)
        Me.txtS2_3.Name = "txtS2_3"
        Me.txtS2_3.ReadOnly = True
        Me.txtS2_3.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_3.TabIndex = 20
        Me.txtS2_3.Tag = "$DIAGINPUTDILS2_4"
        Me.txtS2_3.Text = "0"
        Me.txtS2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_2
        '
        Me.txtS2_2.BackColor = System.Drawing.Color.Red
        Me.txtS2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_2.Location = New System.Drawing.Point(47, 66)
        Me.txtS2_2.Name = "txtS2_2"
        Me.txtS2_2.ReadOnly = True
        Me.txtS2_2.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_2.TabIndex = 19
        Me.txtS2_2.Tag = "$DIAGINPUTDILS2_3"
        Me.txtS2_2.Text = "0"
        Me.txtS2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_1
        '
        Me.txtS2_1.BackColor = System.Drawing.Color.Red
        Me.txtS2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_1.Location = New System.Drawing.Point(47, 40)
        Me.txtS2_1.Name = "txtS2_1"
        Me.txtS2_1.ReadOnly = True
        Me.txtS2_1.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_1.TabIndex = 18
        Me.txtS2_1.Tag = "$DIAGINPUTDILS2_2"
        Me.txtS2_1.Text = "0"
        Me.txtS2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS2_0
        '
        Me.txtS2_0.BackColor = System.Drawing.Color.Red
        Me.txtS2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS2_0.Location = New System.Drawing.Point(47, 14)
        Me.txtS2_0.Name = "txtS2_0"
        Me.txtS2_0.ReadOnly = True
        Me.txtS2_0.Size = New System.Drawing.Size(15, 20)
        Me.txtS2_0.TabIndex = 17
        Me.txtS2_0.Tag = "$DIAGINPUTDILS2_1"
        Me.txtS2_0.Text = "0"
        Me.txtS2_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(23, 218)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(20, 13)
        Me.Label39.TabIndex = 16
        Me.Label39.Text = "S1"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 198)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "8"
        '
        'txtS1_7
        '
        Me.txtS1_7.BackColor = System.Drawing.Color.Red
        Me.txtS1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_7.Location = New System.Drawing.Point(26, 195)
        Me.txtS1_7.Name = "txtS1_7"
        Me.txtS1_7.ReadOnly = True
        Me.txtS1_7.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_7.TabIndex = 14
        Me.txtS1_7.Tag = "$DIAGINPUTDILS1_8"
        Me.txtS1_7.Text = "0"
        Me.txtS1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 173)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(13, 13)
        Me.Label32.TabIndex = 13
        Me.Label32.Text = "7"
        '
        'txtS1_6
        '
        Me.txtS1_6.BackColor = System.Drawing.Color.Red
        Me.txtS1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_6.Location = New System.Drawing.Point(26, 170)
        Me.txtS1_6.Name = "txtS1_6"
        Me.txtS1_6.ReadOnly = True
        Me.txtS1_6.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_6.TabIndex = 12
        Me.txtS1_6.Tag = "$DIAGINPUTDILS1_7"
        Me.txtS1_6.Text = "0"
        Me.txtS1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 147)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(13, 13)
        Me.Label33.TabIndex = 11
        Me.Label33.Text = "6"
        '
        'txtS1_5
        '
        Me.txtS1_5.BackColor = System.Drawing.Color.Red
        Me.txtS1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_5.Location = New System.Drawing.Point(26, 144)
        Me.txtS1_5.Name = "txtS1_5"
        Me.txtS1_5.ReadOnly = True
        Me.txtS1_5.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_5.TabIndex = 10
        Me.txtS1_5.Tag = "$DIAGINPUTDILS1_6"
        Me.txtS1_5.Text = "0"
        Me.txtS1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 121)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(13, 13)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "5"
        '
        'txtS1_4
        '
        Me.txtS1_4.BackColor = System.Drawing.Color.Red
        Me.txtS1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_4.Location = New System.Drawing.Point(26, 118)
        Me.txtS1_4.Name = "txtS1_4"
        Me.txtS1_4.ReadOnly = True
        Me.txtS1_4.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_4.TabIndex = 8
        Me.txtS1_4.Tag = "$DIAGINPUTDILS1_5"
        Me.txtS1_4.Text = "0"
        Me.txtS1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 95)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 13)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "4"
        '
        'txtS1_3
        '
        Me.txtS1_3.BackColor = System.Drawing.Color.Red
        Me.txtS1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_3.Location = New System.Drawing.Point(26, 92)
        Me.txtS1_3.Name = "txtS1_3"
        Me.txtS1_3.ReadOnly = True
        Me.txtS1_3.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_3.TabIndex = 6
        Me.txtS1_3.Tag = "$DIAGINPUTDILS1_4"
        Me.txtS1_3.Text = "0"
        Me.txtS1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtS1_2
        '
        Me.txtS1_2.BackColor = System.Drawing.Color.Red
        Me.txtS1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_2.Location = New System.Drawing.Point(26, 66)
        Me.txtS1_2.Name = "txtS1_2"
        Me.txtS1_2.ReadOnly = True
        Me.txtS1_2.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_2.TabIndex = 4
        Me.txtS1_2.Tag = "$DIAGINPUTDILS1_3"
        Me.txtS1_2.Text = "0"
        Me.txtS1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 43)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(13, 13)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "2"
        '
        'txtS1_1
        '
        Me.txtS1_1.BackColor = System.Drawing.Color.Red
        Me.txtS1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_1.Location = New System.Drawing.Point(26, 40)
        Me.txtS1_1.Name = "txtS1_1"
        Me.txtS1_1.ReadOnly = True
        Me.txtS1_1.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_1.TabIndex = 2
        Me.txtS1_1.Tag = "$DIAGINPUTDILS1_2"
        Me.txtS1_1.Text = "0"
        Me.txtS1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(6, 17)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(13, 13)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "1"
        '
        'txtS1_0
        '
        Me.txtS1_0.BackColor = System.Drawing.Color.Red
        Me.txtS1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtS1_0.Location = New System.Drawing.Point(26, 14)
        Me.txtS1_0.Name = "txtS1_0"
        Me.txtS1_0.ReadOnly = True
        Me.txtS1_0.Size = New System.Drawing.Size(15, 20)
        Me.txtS1_0.TabIndex = 0
        Me.txtS1_0.Tag = "$DIAGINPUTDILS1_1"
        Me.txtS1_0.Text = "0"
        Me.txtS1_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.txtR8)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.txtR7)
        Me.GroupBox6.Controls.Add(Me.txtR6)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.txtR5)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.txtR4)
        Me.GroupBox6.Location = New System.Drawing.Point(236, 216)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(109, 144)
        Me.GroupBox6.TabIndex = 18
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = "DIAG_POTENTIOMETERS1"
        Me.GroupBox6.Text = "Potis [0..255]"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(21, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Tag = "$DIAGINPUTR_6"
        Me.Label16.Text = "R6"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 121)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(21, 13)
        Me.Label21.TabIndex = 9
        Me.Label21.Tag = "$DIAGINPUTR_8"
        Me.Label21.Text = "R8"
        '
        'txtR8
        '
        Me.txtR8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR8.BackColor = System.Drawing.SystemColors.Control
        Me.txtR8.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR8.Location = New System.Drawing.Point(33, 118)
        Me.txtR8.Name = "txtR8"
        Me.txtR8.ReadOnly = True
        Me.txtR8.Size = New System.Drawing.Size(61, 22)
        Me.txtR8.TabIndex = 8
        Me.txtR8.Tag = "$DIAGINPUTR_8"
        Me.txtR8.Text = "0"
        Me.txtR8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 95)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(21, 13)
        Me.Label22.TabIndex = 7
        Me.Label22.Tag = "$DIAGINPUTR_7"
        Me.Label22.Text = "R7"
        '
        'txtR7
        '
        Me.txtR7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR7.BackColor = System.Drawing.SystemColors.Control
        Me.txtR7.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR7.Location = New System.Drawing.Point(33, 92)
        Me.txtR7.Name = "txtR7"
        Me.txtR7.ReadOnly = True
        Me.txtR7.Size = New System.Drawing.Size(61, 22)
        Me.txtR7.TabIndex = 6
        Me.txtR7.Tag = "$DIAGINPUTR_7"
        Me.txtR7.Text = "0"
        Me.txtR7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR6
        '
        Me.txtR6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR6.BackColor = System.Drawing.SystemColors.Control
        Me.txtR6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR6.Location = New System.Drawing.Point(33, 66)
        Me.txtR6.Name = "txtR6"
        Me.txtR6.ReadOnly = True
        Me.txtR6.Size = New System.Drawing.Size(61, 22)
        Me.txtR6.TabIndex = 4
        Me.txtR6.Tag = "$DIAGINPUTR_6"
        Me.txtR6.Text = "0"
        Me.txtR6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 43)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(21, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Tag = "$DIAGINPUTR_5"
        Me.Label29.Text = "R5"
        '
        'txtR5
        '
        Me.txtR5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR5.BackColor = System.Drawing.SystemColors.Control
        Me.txtR5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR5.Location = New System.Drawing.Point(33, 40)
        Me.txtR5.Name = "txtR5"
        Me.txtR5.ReadOnly = True
        Me.txtR5.Size = New System.Drawing.Size(61, 22)
        Me.txtR5.TabIndex = 2
        Me.txtR5.Tag = "$DIAGINPUTR_5"
        Me.txtR5.Text = "0"
        Me.txtR5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(21, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Tag = "$DIAGINPUTR_4"
        Me.Label30.Text = "R4"
        '
        'txtR4
        '
        Me.txtR4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR4.BackColor = System.Drawing.SystemColors.Control
        Me.txtR4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR4.Location = New System.Drawing.Point(33, 14)
        Me.txtR4.Name = "txtR4"
        Me.txtR4.ReadOnly = True
        Me.txtR4.Size = New System.Drawing.Size(61, 22)
        Me.txtR4.TabIndex = 0
        Me.txtR4.Tag = "$DIAGINPUTR_4"
        Me.txtR4.Text = "0"
        Me.txtR4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label140)
        Me.GroupBox5.Controls.Add(Me.Phasenfolge)
        Me.GroupBox5.Controls.Add(Me.txtFern6)
        Me.GroupBox5.Controls.Add(Me.txtFern5)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.txtFERN4)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.txtFERN3)
        Me.GroupBox5.Controls.Add(Me.txtFERN2)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.txtFERN1)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.txtFERN0)
        Me.GroupBox5.Location = New System.Drawing.Point(236, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(109, 204)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Tag = "DIAG_REMOTE"
        Me.GroupBox5.Text = "Fern"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(6, 173)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(75, 13)
        Me.Label140.TabIndex = 14
        Me.Label140.Tag = "DIAG_MOTORTEMP"
        Me.Label140.Text = "Motortemp_ok"
        '
        'Phasenfolge
        '
        Me.Phasenfolge.AutoSize = True
        Me.Phasenfolge.Location = New System.Drawing.Point(7, 147)
        Me.Phasenfolge.Name = "Phasenfolge"
        Me.Phasenfolge.Size = New System.Drawing.Size(66, 13)
        Me.Phasenfolge.TabIndex = 13
        Me.Phasenfolge.Tag = "DIAG_PHASESEQUENCE"
        Me.Phasenfolge.Text = "Phasenfolge"
        '
        'txtFern6
        '
        Me.txtFern6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFern6.BackColor = System.Drawing.Color.Red
        Me.txtFern6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFern6.Location = New System.Drawing.Point(88, 170)
        Me.txtFern6.Name = "txtFern6"
        Me.txtFern6.ReadOnly = True
        Me.txtFern6.Size = New System.Drawing.Size(15, 20)
        Me.txtFern6.TabIndex = 12
        Me.txtFern6.Tag = "$DIAG_REMOTE_MOTORTEMP_TOOLTIP"
        Me.txtFern6.Text = "0"
        Me.txtFern6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFern5
        '
        Me.txtFern5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFern5.BackColor = System.Drawing.Color.Red
        Me.txtFern5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFern5.Location = New System.Drawing.Point(88, 144)
        Me.txtFern5.Name = "txtFern5"
        Me.txtFern5.ReadOnly = True
        Me.txtFern5.Size = New System.Drawing.Size(15, 20)
        Me.txtFern5.TabIndex = 11
        Me.txtFern5.Tag = "$DIAG_REMOTE_PHASESEQ_TOOLTIP"
        Me.txtFern5.Text = "0"
        Me.txtFern5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 13)
        Me.Label23.TabIndex = 10
        Me.Label23.Tag = "DIAG_OPEN"
        Me.Label23.Text = "AUF"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 121)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(20, 13)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "S2"
        '
        'txtFERN4
        '
        Me.txtFERN4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFERN4.BackColor = System.Drawing.Color.Red
        Me.txtFERN4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFERN4.Location = New System.Drawing.Point(88, 118)
        Me.txtFERN4.Name = "txtFERN4"
        Me.txtFERN4.ReadOnly = True
        Me.txtFERN4.Size = New System.Drawing.Size(15, 20)
        Me.txtFERN4.TabIndex = 8
        Me.txtFERN4.Tag = "$DIAG_REMOTE_S2_TOOLTIP"
        Me.txtFERN4.Text = "0"
        Me.txtFERN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 95)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(20, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "S1"
        '
        'txtFERN3
        '
        Me.txtFERN3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFERN3.BackColor = System.Drawing.Color.Red
        Me.txtFERN3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFERN3.Location = New System.Drawing.Point(88, 92)
        Me.txtFERN3.Name = "txtFERN3"
        Me.txtFERN3.ReadOnly = True
        Me.txtFERN3.Size = New System.Drawing.Size(15, 20)
        Me.txtFERN3.TabIndex = 6
        Me.txtFERN3.Tag = "$DIAG_REMOTE_S1_TOOLTIP"
        Me.txtFERN3.Text = "0"
        Me.txtFERN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFERN2
        '
        Me.txtFERN2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFERN2.BackColor = System.Drawing.Color.Red
        Me.txtFERN2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFERN2.Location = New System.Drawing.Point(88, 66)
        Me.txtFERN2.Name = "txtFERN2"
        Me.txtFERN2.ReadOnly = True
        Me.txtFERN2.Size = New System.Drawing.Size(15, 20)
        Me.txtFERN2.TabIndex = 4
        Me.txtFERN2.Tag = "$DIAG_REMOTE_OPEN_TOOLTIP"
        Me.txtFERN2.Text = "0"
        Me.txtFERN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 43)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(22, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Tag = "DIAG_CLOSE"
        Me.Label27.Text = "ZU"
        '
        'txtFERN1
        '
        Me.txtFERN1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFERN1.BackColor = System.Drawing.Color.Red
        Me.txtFERN1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFERN1.Location = New System.Drawing.Point(88, 40)
        Me.txtFERN1.Name = "txtFERN1"
        Me.txtFERN1.ReadOnly = True
        Me.txtFERN1.Size = New System.Drawing.Size(15, 20)
        Me.txtFERN1.TabIndex = 2
        Me.txtFERN1.Tag = "$DIAG_REMOTE_CLOSE_TOOLTIP"
        Me.txtFERN1.Text = "0"
        Me.txtFERN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 17)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Tag = "DIAG_STOPAUTO"
        Me.Label28.Text = "Halt/Auto"
        '
        'txtFERN0
        '
        Me.txtFERN0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFERN0.BackColor = System.Drawing.Color.Red
        Me.txtFERN0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFERN0.Location = New System.Drawing.Point(88, 14)
        Me.txtFERN0.Name = "txtFERN0"
        Me.txtFERN0.ReadOnly = True
        Me.txtFERN0.Size = New System.Drawing.Size(15, 20)
        Me.txtFERN0.TabIndex = 0
        Me.txtFERN0.Tag = "$DIAG_REMOTE_STOPAUTO_TOOLTIP"
        Me.txtFERN0.Text = "0"
        Me.txtFERN0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtWegSollmA)
        Me.GroupBox4.Controls.Add(Me.txtWegSollBit)
        Me.GroupBox4.Location = New System.Drawing.Point(121, 234)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(109, 74)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Tag = "DIAG_SETPOINT"
        Me.GroupBox4.Text = "Weg Soll"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(76, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "mA"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(76, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(18, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "bit"
        '
        'txtWegSollmA
        '
        Me.txtWegSollmA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWegSollmA.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollmA.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollmA.Location = New System.Drawing.Point(6, 45)
        Me.txtWegSollmA.Name = "txtWegSollmA"
        Me.txtWegSollmA.ReadOnly = True
        Me.txtWegSollmA.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollmA.TabIndex = 2
        Me.txtWegSollmA.Tag = "$DIAG_SETPOINT_MA_TOOLTIP"
        Me.txtWegSollmA.Text = "0"
        Me.txtWegSollmA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWegSollBit
        '
        Me.txtWegSollBit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWegSollBit.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollBit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollBit.Location = New System.Drawing.Point(6, 19)
        Me.txtWegSollBit.Name = "txtWegSollBit"
        Me.txtWegSollBit.ReadOnly = True
        Me.txtWegSollBit.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollBit.TabIndex = 1
        Me.txtWegSollBit.Tag = "$DIAG_SETPOINT_BIT_TOOLTIP"
        Me.txtWegSollBit.Text = "0"
        Me.txtWegSollBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtMISC7)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtMISC6)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtMISC5)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtMISC4)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtMISC3)
        Me.GroupBox3.Controls.Add(Me.txtMISC2)
        Me.GroupBox3.Controls.Add(Me.Label336)
        Me.GroupBox3.Controls.Add(Me.txtMISC1)
        Me.GroupBox3.Controls.Add(Me.label334)
        Me.GroupBox3.Controls.Add(Me.txtMISC0)
        Me.GroupBox3.Location = New System.Drawing.Point(121, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(109, 222)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "DIAG_OTHERS"
        Me.GroupBox3.Text = "Sonstige"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 69)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Tag = "DIAG_U24V"
        Me.Label26.Text = "U 24V"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 198)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Tag = "DIAG_TORQUECLOSE"
        Me.Label9.Text = "MD_ZU"
        '
        'txtMISC7
        '
        Me.txtMISC7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC7.BackColor = System.Drawing.Color.Red
        Me.txtMISC7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC7.Location = New System.Drawing.Point(88, 193)
        Me.txtMISC7.Name = "txtMISC7"
        Me.txtMISC7.ReadOnly = True
        Me.txtMISC7.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC7.TabIndex = 14
        Me.txtMISC7.Tag = "$DIAG_OTHER_TORQUECLOSE_TOOLTIP"
        Me.txtMISC7.Text = "0"
        Me.txtMISC7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Tag = "DIAG_TORQUEOPEN"
        Me.Label10.Text = "MD_AUF"
        '
        'txtMISC6
        '
        Me.txtMISC6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC6.BackColor = System.Drawing.Color.Red
        Me.txtMISC6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC6.Location = New System.Drawing.Point(88, 168)
        Me.txtMISC6.Name = "txtMISC6"
        Me.txtMISC6.ReadOnly = True
        Me.txtMISC6.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC6.TabIndex = 12
        Me.txtMISC6.Tag = "$DIAG_OTHER_TORQUEOPEN_TOOLTIP"
        Me.txtMISC6.Text = "0"
        Me.txtMISC6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 147)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Tag = "DIAG_LIMITCLOSE"
        Me.Label11.Text = "WS_ZU"
        '
        'txtMISC5
        '
        Me.txtMISC5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC5.BackColor = System.Drawing.Color.Red
        Me.txtMISC5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC5.Location = New System.Drawing.Point(88, 142)
        Me.txtMISC5.Name = "txtMISC5"
        Me.txtMISC5.ReadOnly = True
        Me.txtMISC5.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC5.TabIndex = 10
        Me.txtMISC5.Tag = "$DIAG_OTHER_LIMITCLOSE_TOOLTIP"
        Me.txtMISC5.Text = "0"
        Me.txtMISC5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 121)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Tag = "DIAG_LIMITOPEN"
        Me.Label12.Text = "WS_AUF"
        '
        'txtMISC4
        '
        Me.txtMISC4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC4.BackColor = System.Drawing.Color.Red
        Me.txtMISC4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC4.Location = New System.Drawing.Point(88, 116)
        Me.txtMISC4.Name = "txtMISC4"
        Me.txtMISC4.ReadOnly = True
        Me.txtMISC4.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC4.TabIndex = 8
        Me.txtMISC4.Tag = "$DIAG_OTHER_LIMITOPEN_TOOLTIP"
        Me.txtMISC4.Text = "0"
        Me.txtMISC4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 95)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Tag = "DIAG_AC1"
        Me.Label13.Text = "AC1"
        '
        'txtMISC3
        '
        Me.txtMISC3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC3.BackColor = System.Drawing.Color.Red
        Me.txtMISC3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC3.Location = New System.Drawing.Point(88, 90)
        Me.txtMISC3.Name = "txtMISC3"
        Me.txtMISC3.ReadOnly = True
        Me.txtMISC3.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC3.TabIndex = 6
        Me.txtMISC3.Tag = "$DIAG_OTHER_AC1_TOOLTIP"
        Me.txtMISC3.Text = "0"
        Me.txtMISC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMISC2
        '
        Me.txtMISC2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC2.BackColor = System.Drawing.Color.Red
        Me.txtMISC2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC2.Location = New System.Drawing.Point(88, 64)
        Me.txtMISC2.Name = "txtMISC2"
        Me.txtMISC2.ReadOnly = True
        Me.txtMISC2.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC2.TabIndex = 4
        Me.txtMISC2.Tag = "$DIAG_OTHER_U24V_TOOLTIP"
        Me.txtMISC2.Text = "0"
        Me.txtMISC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label336
        '
        Me.Label336.AutoSize = True
        Me.Label336.Location = New System.Drawing.Point(6, 43)
        Me.Label336.Name = "Label336"
        Me.Label336.Size = New System.Drawing.Size(55, 13)
        Me.Label336.TabIndex = 3
        Me.Label336.Tag = "DIAG_TORQUENORM"
        Me.Label336.Text = "MD_Norm"
        '
        'txtMISC1
        '
        Me.txtMISC1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC1.BackColor = System.Drawing.Color.Red
        Me.txtMISC1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC1.Location = New System.Drawing.Point(88, 38)
        Me.txtMISC1.Name = "txtMISC1"
        Me.txtMISC1.ReadOnly = True
        Me.txtMISC1.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC1.TabIndex = 2
        Me.txtMISC1.Tag = "$DIAG_OTHER_TORQUENORM_TOOLTIP"
        Me.txtMISC1.Text = "0"
        Me.txtMISC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label334
        '
        Me.label334.AutoSize = True
        Me.label334.Location = New System.Drawing.Point(6, 17)
        Me.label334.Name = "label334"
        Me.label334.Size = New System.Drawing.Size(51, 13)
        Me.label334.TabIndex = 1
        Me.label334.Tag = "DIAG_ON1CC"
        Me.label334.Text = "Ein1 (CC)"
        '
        'txtMISC0
        '
        Me.txtMISC0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISC0.BackColor = System.Drawing.Color.Red
        Me.txtMISC0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMISC0.Location = New System.Drawing.Point(88, 12)
        Me.txtMISC0.Name = "txtMISC0"
        Me.txtMISC0.ReadOnly = True
        Me.txtMISC0.Size = New System.Drawing.Size(15, 20)
        Me.txtMISC0.TabIndex = 0
        Me.txtMISC0.Tag = "$DIAG_OTHER_ON1CC_TOOLTIP"
        Me.txtMISC0.Text = "0"
        Me.txtMISC0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtWegIstmA)
        Me.GroupBox2.Controls.Add(Me.txtWegIstBit)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 234)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(109, 74)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "DIAG_POSITIONVALUE"
        Me.GroupBox2.Text = "Weg Ist"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(76, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(22, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "mA"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(76, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "bit"
        '
        'txtWegIstmA
        '
        Me.txtWegIstmA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWegIstmA.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegIstmA.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegIstmA.Location = New System.Drawing.Point(6, 45)
        Me.txtWegIstmA.Name = "txtWegIstmA"
        Me.txtWegIstmA.ReadOnly = True
        Me.txtWegIstmA.Size = New System.Drawing.Size(64, 22)
        Me.txtWegIstmA.TabIndex = 2
        Me.txtWegIstmA.Tag = "$DIAG_POSVAL_MA_TOOLTIP"
        Me.txtWegIstmA.Text = "0"
        Me.txtWegIstmA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWegIstBit
        '
        Me.txtWegIstBit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWegIstBit.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegIstBit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegIstBit.Location = New System.Drawing.Point(6, 19)
        Me.txtWegIstBit.Name = "txtWegIstBit"
        Me.txtWegIstBit.ReadOnly = True
        Me.txtWegIstBit.Size = New System.Drawing.Size(64, 22)
        Me.txtWegIstBit.TabIndex = 1
        Me.txtWegIstBit.Tag = "$DIAG_POSVAL_BIT_TOOLTIP"
        Me.txtWegIstBit.Text = "0"
        Me.txtWegIstBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtOSS7)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtOSS6)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtOSS5)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtOSS4)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtOSS3)
        Me.GroupBox1.Controls.Add(Me.txtOSS2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtOSS1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtOSS0)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(109, 222)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "DIAG_LOCALCONTROL"
        Me.GroupBox1.Text = "Ortssteuerstelle "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 69)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Tag = "DIAG_AOSSON"
        Me.Label14.Text = "AOSS_Ein"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Tag = "DIAG_LEARNBUTTON"
        Me.Label8.Text = "Learn"
        '
        'txtOSS7
        '
        Me.txtOSS7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS7.BackColor = System.Drawing.Color.Red
        Me.txtOSS7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS7.Location = New System.Drawing.Point(83, 195)
        Me.txtOSS7.Name = "txtOSS7"
        Me.txtOSS7.ReadOnly = True
        Me.txtOSS7.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS7.TabIndex = 14
        Me.txtOSS7.Tag = "$DIAG_LCS_LEARNBUTTON_TOOLTIP"
        Me.txtOSS7.Text = "0"
        Me.txtOSS7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Tag = "DIAG_LEARNMODE"
        Me.Label7.Text = "IBN"
        '
        'txtOSS6
        '
        Me.txtOSS6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS6.BackColor = System.Drawing.Color.Red
        Me.txtOSS6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS6.Location = New System.Drawing.Point(83, 170)
        Me.txtOSS6.Name = "txtOSS6"
        Me.txtOSS6.ReadOnly = True
        Me.txtOSS6.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS6.TabIndex = 12
        Me.txtOSS6.Tag = "$DIAG_LCS_LEARNMODE_TOOLTIP"
        Me.txtOSS6.Text = "0"
        Me.txtOSS6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 147)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Tag = "DIAG_AOSSSTOP"
        Me.Label6.Text = "AOSS_STOP"
        '
        'txtOSS5
        '
        Me.txtOSS5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS5.BackColor = System.Drawing.Color.Red
        Me.txtOSS5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS5.Location = New System.Drawing.Point(83, 144)
        Me.txtOSS5.Name = "txtOSS5"
        Me.txtOSS5.ReadOnly = True
        Me.txtOSS5.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS5.TabIndex = 10
        Me.txtOSS5.Tag = "$DIAG_LCS_AOSSSTOP_TOOLTIP"
        Me.txtOSS5.Text = "0"
        Me.txtOSS5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Tag = "DIAG_CLOSE"
        Me.Label5.Text = "ZU"
        '
        'txtOSS4
        '
        Me.txtOSS4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS4.BackColor = System.Drawing.Color.Red
        Me.txtOSS4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS4.Location = New System.Drawing.Point(83, 118)
        Me.txtOSS4.Name = "txtOSS4"
        Me.txtOSS4.ReadOnly = True
        Me.txtOSS4.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS4.TabIndex = 8
        Me.txtOSS4.Tag = "$DIAG_LCS_CLOSE_TOOLTIP"
        Me.txtOSS4.Text = "0"
        Me.txtOSS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Tag = "DIAG_OPEN"
        Me.Label4.Text = "AUF"
        '
        'txtOSS3
        '
        Me.txtOSS3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS3.BackColor = System.Drawing.Color.Red
        Me.txtOSS3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS3.Location = New System.Drawing.Point(83, 92)
        Me.txtOSS3.Name = "txtOSS3"
        Me.txtOSS3.ReadOnly = True
        Me.txtOSS3.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS3.TabIndex = 6
        Me.txtOSS3.Tag = "$DIAG_LCS_OPEN_TOOLTIP"
        Me.txtOSS3.Text = "0"
        Me.txtOSS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOSS2
        '
        Me.txtOSS2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS2.BackColor = System.Drawing.Color.Red
        Me.txtOSS2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS2.Location = New System.Drawing.Point(83, 66)
        Me.txtOSS2.Name = "txtOSS2"
        Me.txtOSS2.ReadOnly = True
        Me.txtOSS2.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS2.TabIndex = 4
        Me.txtOSS2.Tag = "$DIAG_LCS_AOSSON_TOOLTIP"
        Me.txtOSS2.Text = "0"
        Me.txtOSS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Tag = "DIAG_REMOTE"
        Me.Label2.Text = "Fern"
        '
        'txtOSS1
        '
        Me.txtOSS1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS1.BackColor = System.Drawing.Color.Red
        Me.txtOSS1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS1.Location = New System.Drawing.Point(83, 40)
        Me.txtOSS1.Name = "txtOSS1"
        Me.txtOSS1.ReadOnly = True
        Me.txtOSS1.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS1.TabIndex = 2
        Me.txtOSS1.Tag = "$DIAG_LCS_REMOTE_TOOLTIP"
        Me.txtOSS1.Text = "0"
        Me.txtOSS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.txtOSS1, "Test3")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "DIAG_LOCAL"
        Me.Label1.Text = "Ort"
        '
        'txtOSS0
        '
        Me.txtOSS0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOSS0.BackColor = System.Drawing.Color.Red
        Me.txtOSS0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtOSS0.Location = New System.Drawing.Point(83, 14)
        Me.txtOSS0.Name = "txtOSS0"
        Me.txtOSS0.ReadOnly = True
        Me.txtOSS0.Size = New System.Drawing.Size(15, 20)
        Me.txtOSS0.TabIndex = 0
        Me.txtOSS0.Tag = "$DIAG_LCS_LOCAL_TOOLTIP"
        Me.txtOSS0.Text = "0"
        Me.txtOSS0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabOutput
        '
        Me.tabOutput.Controls.Add(Me.GroupBox14)
        Me.tabOutput.Controls.Add(Me.gbAdvParameterization)
        Me.tabOutput.Controls.Add(Me.gbPhaseSequenceDetection)
        Me.tabOutput.Controls.Add(Me.GroupBox13)
        Me.tabOutput.Controls.Add(Me.GroupBox12)
        Me.tabOutput.Controls.Add(Me.GroupBox11)
        Me.tabOutput.Controls.Add(Me.GroupBox10)
        Me.tabOutput.Controls.Add(Me.GroupBox9)
        Me.tabOutput.Location = New System.Drawing.Point(4, 22)
        Me.tabOutput.Name = "tabOutput"
        Me.tabOutput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOutput.Size = New System.Drawing.Size(556, 366)
        Me.tabOutput.TabIndex = 1
        Me.tabOutput.Tag = "OUTPUTS"
        Me.tabOutput.Text = "Ausgänge"
        Me.tabOutput.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label85)
        Me.GroupBox14.Controls.Add(Me.txtWegIstOProz)
        Me.GroupBox14.Controls.Add(Me.Label83)
        Me.GroupBox14.Controls.Add(Me.Label84)
        Me.GroupBox14.Controls.Add(Me.txtWegIstOmA)
        Me.GroupBox14.Controls.Add(Me.txtWegIstOBit)
        Me.GroupBox14.Location = New System.Drawing.Point(152, 160)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(104, 101)
        Me.GroupBox14.TabIndex = 20
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Tag = "DIAG_POSITIONVALUE"
        Me.GroupBox14.Text = "Weg Ist"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(75, 74)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(15, 13)
        Me.Label85.TabIndex = 6
        Me.Label85.Text = "%"
        '
        'txtWegIstOProz
        '
        Me.txtWegIstOProz.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegIstOProz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegIstOProz.Location = New System.Drawing.Point(9, 70)
        Me.txtWegIstOProz.Name = "txtWegIstOProz"
        Me.txtWegIstOProz.ReadOnly = True
        Me.txtWegIstOProz.Size = New System.Drawing.Size(61, 22)
        Me.txtWegIstOProz.TabIndex = 5
        Me.txtWegIstOProz.Tag = "$DIAG_POSVAL_PERCENT_TOOLTIP"
        Me.txtWegIstOProz.Text = "0"
        Me.txtWegIstOProz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(75, 49)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(22, 13)
        Me.Label83.TabIndex = 4
        Me.Label83.Text = "mA"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(75, 22)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(18, 13)
        Me.Label84.TabIndex = 3
        Me.Label84.Text = "bit"
        '
        'txtWegIstOmA
        '
        Me.txtWegIstOmA.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegIstOmA.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegIstOmA.Location = New System.Drawing.Point(9, 45)
        Me.txtWegIstOmA.Name = "txtWegIstOmA"
        Me.txtWegIstOmA.ReadOnly = True
        Me.txtWegIstOmA.Size = New System.Drawing.Size(60, 22)
        Me.txtWegIstOmA.TabIndex = 2
        Me.txtWegIstOmA.Tag = "$DIAG_POSVAL_MA_TOOLTIP"
        Me.txtWegIstOmA.Text = "0"
        Me.txtWegIstOmA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWegIstOBit
        '
        Me.txtWegIstOBit.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegIstOBit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegIstOBit.Location = New System.Drawing.Point(9, 18)
        Me.txtWegIstOBit.Name = "txtWegIstOBit"
        Me.txtWegIstOBit.ReadOnly = True
        Me.txtWegIstOBit.Size = New System.Drawing.Size(61, 22)
        Me.txtWegIstOBit.TabIndex = 1
        Me.txtWegIstOBit.Tag = "$DIAG_POSVAL_BIT_TOOLTIP"
        Me.txtWegIstOBit.Text = "0"
        Me.txtWegIstOBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gbAdvParameterization
        '
        Me.gbAdvParameterization.Controls.Add(Me.Label87)
        Me.gbAdvParameterization.Controls.Add(Me.lblStartUpConfig)
        Me.gbAdvParameterization.Controls.Add(Me.txtStartupConfig)
        Me.gbAdvParameterization.Controls.Add(Me.txtOutputConfig)
        Me.gbAdvParameterization.Controls.Add(Me.Label88)
        Me.gbAdvParameterization.Controls.Add(Me.lblOutputConfig)
        Me.gbAdvParameterization.Location = New System.Drawing.Point(7, 267)
        Me.gbAdvParameterization.Name = "gbAdvParameterization"
        Me.gbAdvParameterization.Size = New System.Drawing.Size(307, 93)
        Me.gbAdvParameterization.TabIndex = 24
        Me.gbAdvParameterization.TabStop = False
        Me.gbAdvParameterization.Tag = "ADVPARAMETERIZATION"
        Me.gbAdvParameterization.Text = "Erweiterte Parametrierung"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(281, 60)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(12, 13)
        Me.Label87.TabIndex = 9
        Me.Label87.Text = "s"
        '
        'lblStartUpConfig
        '
        Me.lblStartUpConfig.AutoSize = True
        Me.lblStartUpConfig.Location = New System.Drawing.Point(6, 60)
        Me.lblStartUpConfig.Name = "lblStartUpConfig"
        Me.lblStartUpConfig.Size = New System.Drawing.Size(190, 13)
        Me.lblStartUpConfig.TabIndex = 5
        Me.lblStartUpConfig.Tag = "STARTUPCONFIG"
        Me.lblStartUpConfig.Text = "Konfiguration der Anfahrüberbrückung:"
        '
        'txtStartupConfig
        '
        Me.txtStartupConfig.BackColor = System.Drawing.SystemColors.Control
        Me.txtStartupConfig.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartupConfig.Location = New System.Drawing.Point(214, 56)
        Me.txtStartupConfig.Name = "txtStartupConfig"
        Me.txtStartupConfig.ReadOnly = True
        Me.txtStartupConfig.Size = New System.Drawing.Size(61, 22)
        Me.txtStartupConfig.TabIndex = 4
        Me.txtStartupConfig.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutputConfig
        '
        Me.txtOutputConfig.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutputConfig.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputConfig.Location = New System.Drawing.Point(214, 19)
        Me.txtOutputConfig.Name = "txtOutputConfig"
        Me.txtOutputConfig.ReadOnly = True
        Me.txtOutputConfig.Size = New System.Drawing.Size(61, 22)
        Me.txtOutputConfig.TabIndex = 3
        Me.txtOutputConfig.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(5, 111)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(72, 13)
        Me.Label88.TabIndex = 2
        Me.Label88.Text = "Konfiguration:"
        '
        'lblOutputConfig
        '
        Me.lblOutputConfig.AutoSize = True
        Me.lblOutputConfig.Location = New System.Drawing.Point(6, 23)
        Me.lblOutputConfig.Name = "lblOutputConfig"
        Me.lblOutputConfig.Size = New System.Drawing.Size(169, 13)
        Me.lblOutputConfig.TabIndex = 1
        Me.lblOutputConfig.Tag = "OUTPUTCONFIG"
        Me.lblOutputConfig.Text = "Konfiguration der Meldeausgänge:"
        '
        'gbPhaseSequenceDetection
        '
        Me.gbPhaseSequenceDetection.Controls.Add(Me.txtPhasenguete)
        Me.gbPhaseSequenceDetection.Controls.Add(Me.Label142)
        Me.gbPhaseSequenceDetection.Controls.Add(Me.txtDrehfeld)
        Me.gbPhaseSequenceDetection.Controls.Add(Me.Label141)
        Me.gbPhaseSequenceDetection.Location = New System.Drawing.Point(320, 267)
        Me.gbPhaseSequenceDetection.Name = "gbPhaseSequenceDetection"
        Me.gbPhaseSequenceDetection.Size = New System.Drawing.Size(230, 93)
        Me.gbPhaseSequenceDetection.TabIndex = 23
        Me.gbPhaseSequenceDetection.TabStop = False
        Me.gbPhaseSequenceDetection.Tag = "DIAG_PHASESEQDETECT"
        Me.gbPhaseSequenceDetection.Text = "Phasenfolgeerkennung"
        '
        'txtPhasenguete
        '
        Me.txtPhasenguete.BackColor = System.Drawing.SystemColors.Control
        Me.txtPhasenguete.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhasenguete.Location = New System.Drawing.Point(140, 56)
        Me.txtPhasenguete.Name = "txtPhasenguete"
        Me.txtPhasenguete.ReadOnly = True
        Me.txtPhasenguete.Size = New System.Drawing.Size(62, 22)
        Me.txtPhasenguete.TabIndex = 11
        Me.txtPhasenguete.Tag = "$DIAG_PHASEQUALITY_TOOLTIP"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(7, 60)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(72, 13)
        Me.Label142.TabIndex = 10
        Me.Label142.Tag = "DIAG_PHASEQUALITY"
        Me.Label142.Text = "Güte [0...100]"
        '
        'txtDrehfeld
        '
        Me.txtDrehfeld.BackColor = System.Drawing.SystemColors.Control
        Me.txtDrehfeld.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrehfeld.Location = New System.Drawing.Point(140, 19)
        Me.txtDrehfeld.Name = "txtDrehfeld"
        Me.txtDrehfeld.ReadOnly = True
        Me.txtDrehfeld.Size = New System.Drawing.Size(62, 22)
        Me.txtDrehfeld.TabIndex = 9
        Me.txtDrehfeld.Tag = "$DIAG_PHASESEQ_TOOLTIP"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(6, 23)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(47, 13)
        Me.Label141.TabIndex = 4
        Me.Label141.Tag = "DIAG_PHASESEQ"
        Me.Label141.Text = "Drehfeld"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label86)
        Me.GroupBox13.Controls.Add(Me.txtWegSollOProz)
        Me.GroupBox13.Controls.Add(Me.Label81)
        Me.GroupBox13.Controls.Add(Me.Label82)
        Me.GroupBox13.Controls.Add(Me.txtWegSollOmA)
        Me.GroupBox13.Controls.Add(Me.txtWegSollOBit)
        Me.GroupBox13.Location = New System.Drawing.Point(262, 160)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(106, 101)
        Me.GroupBox13.TabIndex = 21
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Tag = "DIAG_SETPOINT"
        Me.GroupBox13.Text = "Weg Soll"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(76, 74)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(15, 13)
        Me.Label86.TabIndex = 8
        Me.Label86.Text = "%"
        '
        'txtWegSollOProz
        '
        Me.txtWegSollOProz.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollOProz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollOProz.Location = New System.Drawing.Point(6, 70)
        Me.txtWegSollOProz.Name = "txtWegSollOProz"
        Me.txtWegSollOProz.ReadOnly = True
        Me.txtWegSollOProz.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollOProz.TabIndex = 7
        Me.txtWegSollOProz.Tag = "$DIAG_SETPOINT_PERCENT_TOOLTIP"
        Me.txtWegSollOProz.Text = "0"
        Me.txtWegSollOProz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(76, 49)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(22, 13)
        Me.Label81.TabIndex = 4
        Me.Label81.Text = "mA"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(76, 22)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(18, 13)
        Me.Label82.TabIndex = 3
        Me.Label82.Text = "bit"
        '
        'txtWegSollOmA
        '
        Me.txtWegSollOmA.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollOmA.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollOmA.Location = New System.Drawing.Point(6, 45)
        Me.txtWegSollOmA.Name = "txtWegSollOmA"
        Me.txtWegSollOmA.ReadOnly = True
        Me.txtWegSollOmA.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollOmA.TabIndex = 2
        Me.txtWegSollOmA.Tag = "$DIAG_SETPOINT_MA_TOOLTIP"
        Me.txtWegSollOmA.Text = "0"
        Me.txtWegSollOmA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWegSollOBit
        '
        Me.txtWegSollOBit.BackColor = System.Drawing.SystemColors.Control
        Me.txtWegSollOBit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWegSollOBit.Location = New System.Drawing.Point(6, 19)
        Me.txtWegSollOBit.Name = "txtWegSollOBit"
        Me.txtWegSollOBit.ReadOnly = True
        Me.txtWegSollOBit.Size = New System.Drawing.Size(64, 22)
        Me.txtWegSollOBit.TabIndex = 1
        Me.txtWegSollOBit.Tag = "$DIAG_SETPOINT_BIT_TOOLTIP"
        Me.txtWegSollOBit.Text = "0"
        Me.txtWegSollOBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label114)
        Me.GroupBox12.Controls.Add(Me.Label115)
        Me.GroupBox12.Controls.Add(Me.Label116)
        Me.GroupBox12.Controls.Add(Me.Label108)
        Me.GroupBox12.Controls.Add(Me.Label109)
        Me.GroupBox12.Controls.Add(Me.Label110)
        Me.GroupBox12.Controls.Add(Me.Label112)
        Me.GroupBox12.Controls.Add(Me.Label111)
        Me.GroupBox12.Controls.Add(Me.txtTaktpause)
        Me.GroupBox12.Controls.Add(Me.Label344)
        Me.GroupBox12.Controls.Add(Me.txtTaktzeit)
        Me.GroupBox12.Controls.Add(Me.Label5112)
        Me.GroupBox12.Controls.Add(Me.label551)
        Me.GroupBox12.Controls.Add(Me.txtTaktbeginn)
        Me.GroupBox12.Controls.Add(Me.Label521)
        Me.GroupBox12.Controls.Add(Me.txtR5OZW2)
        Me.GroupBox12.Controls.Add(Me.txtR5OSafePos)
        Me.GroupBox12.Controls.Add(Me.label612)
        Me.GroupBox12.Controls.Add(Me.txtR4OZW1)
        Me.GroupBox12.Controls.Add(Me.Label72)
        Me.GroupBox12.Controls.Add(Me.txtR4OXp)
        Me.GroupBox12.Location = New System.Drawing.Point(373, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(177, 255)
        Me.GroupBox12.TabIndex = 19
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Tag = "DIAG_POTENTIOMETERS2"
        Me.GroupBox12.Text = "Potientiometer"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(150, 171)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(20, 13)
        Me.Label114.TabIndex = 21
        Me.Label114.Text = "ms"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(150, 146)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(20, 13)
        Me.Label115.TabIndex = 20
        Me.Label115.Text = "ms"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(150, 120)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(15, 13)
        Me.Label116.TabIndex = 19
        Me.Label116.Text = "%"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(150, 95)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(15, 13)
        Me.Label108.TabIndex = 18
        Me.Label108.Text = "%"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(150, 68)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(15, 13)
        Me.Label109.TabIndex = 17
        Me.Label109.Text = "%"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(150, 42)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(15, 13)
        Me.Label110.TabIndex = 16
        Me.Label110.Text = "%"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(150, 16)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(15, 13)
        Me.Label112.TabIndex = 15
        Me.Label112.Text = "%"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(6, 173)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(75, 13)
        Me.Label111.TabIndex = 14
        Me.Label111.Tag = "DIAG_TIMEROFFTIME"
        Me.Label111.Text = "R8 Taktpause"
        '
        'txtTaktpause
        '
        Me.txtTaktpause.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaktpause.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaktpause.Location = New System.Drawing.Point(96, 168)
        Me.txtTaktpause.Name = "txtTaktpause"
        Me.txtTaktpause.ReadOnly = True
        Me.txtTaktpause.Size = New System.Drawing.Size(52, 22)
        Me.txtTaktpause.TabIndex = 13
        Me.txtTaktpause.Tag = "$DIAG_POTI_TIMEROFFTIME_TOOLTIP"
        Me.txtTaktpause.Text = "0"
        Me.txtTaktpause.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label344
        '
        Me.Label344.AutoSize = True
        Me.Label344.Location = New System.Drawing.Point(6, 148)
        Me.Label344.Name = "Label344"
        Me.Label344.Size = New System.Drawing.Size(62, 13)
        Me.Label344.TabIndex = 12
        Me.Label344.Tag = "DIAG_TIMERONTIME"
        Me.Label344.Text = "R7 Taktzeit"
        Me.Label344.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaktzeit
        '
        Me.txtTaktzeit.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaktzeit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaktzeit.Location = New System.Drawing.Point(96, 143)
        Me.txtTaktzeit.Name = "txtTaktzeit"
        Me.txtTaktzeit.ReadOnly = True
        Me.txtTaktzeit.Size = New System.Drawing.Size(52, 22)
        Me.txtTaktzeit.TabIndex = 11
        Me.txtTaktzeit.Tag = "$DIAG_POTI_TIMERONTIME_TOOLTIP"
        Me.txtTaktzeit.Text = "0"
        Me.txtTaktzeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5112
        '
        Me.Label5112.AutoSize = True
        Me.Label5112.Location = New System.Drawing.Point(6, 69)
        Me.Label5112.Name = "Label5112"
        Me.Label5112.Size = New System.Drawing.Size(64, 13)
        Me.Label5112.TabIndex = 10
        Me.Label5112.Tag = "DIAG_R5SAFEPOS"
        Me.Label5112.Text = "R5 SafePos"
        '
        'label551
        '
        Me.label551.AutoSize = True
        Me.label551.Location = New System.Drawing.Point(6, 121)
        Me.label551.Name = "label551"
        Me.label551.Size = New System.Drawing.Size(78, 13)
        Me.label551.TabIndex = 9
        Me.label551.Tag = "DIAG_TIMERSTART"
        Me.label551.Text = "R6 Taktbeginn"
        '
        'txtTaktbeginn
        '
        Me.txtTaktbeginn.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaktbeginn.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaktbeginn.Location = New System.Drawing.Point(96, 117)
        Me.txtTaktbeginn.Name = "txtTaktbeginn"
        Me.txtTaktbeginn.ReadOnly = True
        Me.txtTaktbeginn.Size = New System.Drawing.Size(52, 22)
        Me.txtTaktbeginn.TabIndex = 8
        Me.txtTaktbeginn.Tag = "$DIAG_POTI_TIMERSTART_TOOLTIP"
        Me.txtTaktbeginn.Text = "0"
        Me.txtTaktbeginn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label521
        '
        Me.Label521.AutoSize = True
        Me.Label521.Location = New System.Drawing.Point(6, 94)
        Me.Label521.Name = "Label521"
        Me.Label521.Size = New System.Drawing.Size(48, 13)
        Me.Label521.TabIndex = 7
        Me.Label521.Tag = "DIAG_R5INTERMEDIATE2"
        Me.Label521.Text = "R5 ZW2"
        '
        'txtR5OZW2
        '
        Me.txtR5OZW2.BackColor = System.Drawing.SystemColors.Control
        Me.txtR5OZW2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR5OZW2.Location = New System.Drawing.Point(96, 91)
        Me.txtR5OZW2.Name = "txtR5OZW2"
        Me.txtR5OZW2.ReadOnly = True
        Me.txtR5OZW2.Size = New System.Drawing.Size(52, 22)
        Me.txtR5OZW2.TabIndex = 6
        Me.txtR5OZW2.Tag = "$DIAG_POTI_R5ZW2_TOOLTIP"
        Me.txtR5OZW2.Text = "0"
        Me.txtR5OZW2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR5OSafePos
        '
        Me.txtR5OSafePos.BackColor = System.Drawing.SystemColors.Control
        Me.txtR5OSafePos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR5OSafePos.Location = New System.Drawing.Point(96, 65)
        Me.txtR5OSafePos.Name = "txtR5OSafePos"
        Me.txtR5OSafePos.ReadOnly = True
        Me.txtR5OSafePos.Size = New System.Drawing.Size(52, 22)
        Me.txtR5OSafePos.TabIndex = 4
        Me.txtR5OSafePos.Tag = "$DIAG_POTI_R5SAFEPOS_TOOLTIP"
        Me.txtR5OSafePos.Text = "0"
        Me.txtR5OSafePos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label612
        '
        Me.label612.AutoSize = True
        Me.label612.Location = New System.Drawing.Point(6, 43)
        Me.label612.Name = "label612"
        Me.label612.Size = New System.Drawing.Size(48, 13)
        Me.label612.TabIndex = 3
        Me.label612.Tag = "DIAG_R4INTERMEDIATE1"
        Me.label612.Text = "R4 ZW1"
        '
        'txtR4OZW1
        '
        Me.txtR4OZW1.BackColor = System.Drawing.SystemColors.Control
        Me.txtR4OZW1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR4OZW1.Location = New System.Drawing.Point(96, 39)
        Me.txtR4OZW1.Name = "txtR4OZW1"
        Me.txtR4OZW1.ReadOnly = True
        Me.txtR4OZW1.Size = New System.Drawing.Size(52, 22)
        Me.txtR4OZW1.TabIndex = 2
        Me.txtR4OZW1.Tag = "$DIAG_POTI_R4ZW1_TOOLTIP"
        Me.txtR4OZW1.Text = "0"
        Me.txtR4OZW1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(6, 17)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(37, 13)
        Me.Label72.TabIndex = 1
        Me.Label72.Tag = "DIAG_R4XP"
        Me.Label72.Text = "R4 Xp"
        '
        'txtR4OXp
        '
        Me.txtR4OXp.BackColor = System.Drawing.SystemColors.Control
        Me.txtR4OXp.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR4OXp.Location = New System.Drawing.Point(96, 13)
        Me.txtR4OXp.Name = "txtR4OXp"
        Me.txtR4OXp.ReadOnly = True
        Me.txtR4OXp.Size = New System.Drawing.Size(52, 22)
        Me.txtR4OXp.TabIndex = 0
        Me.txtR4OXp.Tag = "$DIAG_POTI_R4XP_TOOLTIP"
        Me.txtR4OXp.Text = "0"
        Me.txtR4OXp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label113)
        Me.GroupBox11.Controls.Add(Me.txtMeld2_7)
        Me.GroupBox11.Controls.Add(Me.Label67)
        Me.GroupBox11.Controls.Add(Me.txtMeld2_2)
        Me.GroupBox11.Controls.Add(Me.Label73)
        Me.GroupBox11.Controls.Add(Me.txtMeld2_1)
        Me.GroupBox11.Controls.Add(Me.Label74)
        Me.GroupBox11.Controls.Add(Me.txtMeld2_0)
        Me.GroupBox11.Location = New System.Drawing.Point(152, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(106, 148)
        Me.GroupBox11.TabIndex = 17
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Tag = "DIAG_INDICATION2"
        Me.GroupBox11.Text = "Meldung 2"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(6, 94)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(21, 13)
        Me.Label113.TabIndex = 18
        Me.Label113.Text = "H0"
        '
        'txtMeld2_7
        '
        Me.txtMeld2_7.BackColor = System.Drawing.Color.Red
        Me.txtMeld2_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld2_7.Location = New System.Drawing.Point(82, 92)
        Me.txtMeld2_7.Name = "txtMeld2_7"
        Me.txtMeld2_7.ReadOnly = True
        Me.txtMeld2_7.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld2_7.TabIndex = 17
        Me.txtMeld2_7.Tag = "$DIAG_IND2_H0_TOOLTIP"
        Me.txtMeld2_7.Text = "0"
        Me.txtMeld2_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(6, 69)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(21, 13)
        Me.Label67.TabIndex = 16
        Me.Label67.Text = "H6"
        '
        'txtMeld2_2
        '
        Me.txtMeld2_2.BackColor = System.Drawing.Color.Red
        Me.txtMeld2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld2_2.Location = New System.Drawing.Point(82, 66)
        Me.txtMeld2_2.Name = "txtMeld2_2"
        Me.txtMeld2_2.ReadOnly = True
        Me.txtMeld2_2.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld2_2.TabIndex = 4
        Me.txtMeld2_2.Tag = "$DIAG_IND2_H6_TOOLTIP"
        Me.txtMeld2_2.Text = "0"
        Me.txtMeld2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(6, 42)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(21, 13)
        Me.Label73.TabIndex = 3
        Me.Label73.Text = "H5"
        '
        'txtMeld2_1
        '
        Me.txtMeld2_1.BackColor = System.Drawing.Color.Red
        Me.txtMeld2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld2_1.Location = New System.Drawing.Point(82, 39)
        Me.txtMeld2_1.Name = "txtMeld2_1"
        Me.txtMeld2_1.ReadOnly = True
        Me.txtMeld2_1.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld2_1.TabIndex = 2
        Me.txtMeld2_1.Tag = "$DIAG_IND2_H5_TOOLTIP"
        Me.txtMeld2_1.Text = "0"
        Me.txtMeld2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(6, 16)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(67, 13)
        Me.Label74.TabIndex = 1
        Me.Label74.Tag = "DIAG_FAULT"
        Me.Label74.Text = "Störung H10"
        '
        'txtMeld2_0
        '
        Me.txtMeld2_0.BackColor = System.Drawing.Color.Red
        Me.txtMeld2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld2_0.Location = New System.Drawing.Point(82, 15)
        Me.txtMeld2_0.Name = "txtMeld2_0"
        Me.txtMeld2_0.ReadOnly = True
        Me.txtMeld2_0.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld2_0.TabIndex = 0
        Me.txtMeld2_0.Tag = "$DIAG_IND2_H10_TOOLTIP"
        Me.txtMeld2_0.Text = "0"
        Me.txtMeld2_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label59)
        Me.GroupBox10.Controls.Add(Me.Label60)
        Me.GroupBox10.Controls.Add(Me.txtMeld3_7)
        Me.GroupBox10.Controls.Add(Me.Label62)
        Me.GroupBox10.Controls.Add(Me.txtMeld3_5)
        Me.GroupBox10.Controls.Add(Me.Label63)
        Me.GroupBox10.Controls.Add(Me.txtMeld3_4)
        Me.GroupBox10.Controls.Add(Me.Label64)
        Me.GroupBox10.Controls.Add(Me.txtMeld3_3)
        Me.GroupBox10.Controls.Add(Me.txtMeld3_2)
        Me.GroupBox10.Location = New System.Drawing.Point(262, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(106, 148)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Tag = "DIAG_INDICATION3"
        Me.GroupBox10.Text = "Meldung 3"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 17)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(21, 13)
        Me.Label59.TabIndex = 16
        Me.Label59.Text = "H3"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(6, 118)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(56, 13)
        Me.Label60.TabIndex = 15
        Me.Label60.Tag = "DIAG_CYCLICFLASH"
        Me.Label60.Text = "Blinker H7"
        '
        'txtMeld3_7
        '
        Me.txtMeld3_7.BackColor = System.Drawing.Color.Red
        Me.txtMeld3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld3_7.Location = New System.Drawing.Point(83, 116)
        Me.txtMeld3_7.Name = "txtMeld3_7"
        Me.txtMeld3_7.ReadOnly = True
        Me.txtMeld3_7.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld3_7.TabIndex = 14
        Me.txtMeld3_7.Tag = "$DIAG_IND3_H7_TOOLTIP"
        Me.txtMeld3_7.Text = "0"
        Me.txtMeld3_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(6, 95)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(21, 13)
        Me.Label62.TabIndex = 11
        Me.Label62.Text = "H9"
        '
        'txtMeld3_5
        '
        Me.txtMeld3_5.BackColor = System.Drawing.Color.Red
        Me.txtMeld3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld3_5.Location = New System.Drawing.Point(83, 92)
        Me.txtMeld3_5.Name = "txtMeld3_5"
        Me.txtMeld3_5.ReadOnly = True
        Me.txtMeld3_5.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld3_5.TabIndex = 10
        Me.txtMeld3_5.Tag = "$DIAG_IND3_H9_TOOLTIP"
        Me.txtMeld3_5.Text = "0"
        Me.txtMeld3_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(6, 69)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(21, 13)
        Me.Label63.TabIndex = 9
        Me.Label63.Text = "H8"
        '
        'txtMeld3_4
        '
        Me.txtMeld3_4.BackColor = System.Drawing.Color.Red
        Me.txtMeld3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld3_4.Location = New System.Drawing.Point(83, 66)
        Me.txtMeld3_4.Name = "txtMeld3_4"
        Me.txtMeld3_4.ReadOnly = True
        Me.txtMeld3_4.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld3_4.TabIndex = 8
        Me.txtMeld3_4.Tag = "$DIAG_IND3_H8_TOOLTIP"
        Me.txtMeld3_4.Text = "0"
        Me.txtMeld3_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(6, 43)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(21, 13)
        Me.Label64.TabIndex = 7
        Me.Label64.Text = "H4"
        '
        'txtMeld3_3
        '
        Me.txtMeld3_3.BackColor = System.Drawing.Color.Red
        Me.txtMeld3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld3_3.Location = New System.Drawing.Point(83, 40)
        Me.txtMeld3_3.Name = "txtMeld3_3"
        Me.txtMeld3_3.ReadOnly = True
        Me.txtMeld3_3.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld3_3.TabIndex = 6
        Me.txtMeld3_3.Tag = "$DIAG_IND3_H4_TOOLTIP"
        Me.txtMeld3_3.Text = "0"
        Me.txtMeld3_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMeld3_2
        '
        Me.txtMeld3_2.BackColor = System.Drawing.Color.Red
        Me.txtMeld3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld3_2.Location = New System.Drawing.Point(83, 14)
        Me.txtMeld3_2.Name = "txtMeld3_2"
        Me.txtMeld3_2.ReadOnly = True
        Me.txtMeld3_2.Size = New System.Drawing.Size(15, 20)
        Me.txtMeld3_2.TabIndex = 4
        Me.txtMeld3_2.Tag = "$DIAG_IND3_H3_TOOLTIP"
        Me.txtMeld3_2.Text = "0"
        Me.txtMeld3_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label51)
        Me.GroupBox9.Controls.Add(Me.Label52)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_7)
        Me.GroupBox9.Controls.Add(Me.Label53)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_6)
        Me.GroupBox9.Controls.Add(Me.Label54)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_5)
        Me.GroupBox9.Controls.Add(Me.Label55)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_4)
        Me.GroupBox9.Controls.Add(Me.Label56)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_3)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_2)
        Me.GroupBox9.Controls.Add(Me.Label57)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_1)
        Me.GroupBox9.Controls.Add(Me.Label58)
        Me.GroupBox9.Controls.Add(Me.txtMeld1_0)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(140, 255)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Tag = "DIAG_INDICATION1"
        Me.GroupBox9.Text = "Meldung 1"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 69)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(28, 13)
        Me.Label51.TabIndex = 16
        Me.Label51.Tag = "DIAG_REMOTE"
        Me.Label51.Text = "Fern"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 198)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(48, 13)
        Me.Label52.TabIndex = 15
        Me.Label52.Tag = "DIAG_TORQUEOPEN"
        Me.Label52.Text = "MD AUF"
        '
        'txtMeld1_7
        '
        Me.txtMeld1_7.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_7.Location = New System.Drawing.Point(118, 195)
        Me.txtMeld1_7.Name = "txtMeld1_7"
        Me.txtMeld1_7.ReadOnly = True
        Me.txtMeld1_7.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_7.TabIndex = 14
        Me.txtMeld1_7.Tag = "$DIAG_IND1_TORQUEOPEN_TOOLTIP"
        Me.txtMeld1_7.Text = "0"
        Me.txtMeld1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(6, 173)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(42, 13)
        Me.Label53.TabIndex = 13
        Me.Label53.Tag = "DIAG_TORQUECLOSE"
        Me.Label53.Text = "MD ZU"
        '
        'txtMeld1_6
        '
        Me.txtMeld1_6.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_6.Location = New System.Drawing.Point(118, 170)
        Me.txtMeld1_6.Name = "txtMeld1_6"
        Me.txtMeld1_6.ReadOnly = True
        Me.txtMeld1_6.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_6.TabIndex = 12
        Me.txtMeld1_6.Tag = "$DIAG_IND1_TORQUECLOSE_TOOLTIP"
        Me.txtMeld1_6.Text = "0"
        Me.txtMeld1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 147)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(55, 13)
        Me.Label54.TabIndex = 11
        Me.Label54.Tag = "DIAG_ACTUATOROPEN"
        Me.Label54.Text = "Fahrt AUF"
        '
        'txtMeld1_5
        '
        Me.txtMeld1_5.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_5.Location = New System.Drawing.Point(118, 144)
        Me.txtMeld1_5.Name = "txtMeld1_5"
        Me.txtMeld1_5.ReadOnly = True
        Me.txtMeld1_5.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_5.TabIndex = 10
        Me.txtMeld1_5.Tag = "$DIAG_IND1_ACTUATOROPEN_TOOLTIP"
        Me.txtMeld1_5.Text = "0"
        Me.txtMeld1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(6, 121)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(49, 13)
        Me.Label55.TabIndex = 9
        Me.Label55.Tag = "DIAG_ACTUATORCLOSE"
        Me.Label55.Text = "Fahrt ZU"
        '
        'txtMeld1_4
        '
        Me.txtMeld1_4.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_4.Location = New System.Drawing.Point(118, 118)
        Me.txtMeld1_4.Name = "txtMeld1_4"
        Me.txtMeld1_4.ReadOnly = True
        Me.txtMeld1_4.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_4.TabIndex = 8
        Me.txtMeld1_4.Tag = "$DIAG_IND1_ACTUATORCLOSE_TOOLTIP"
        Me.txtMeld1_4.Text = "0"
        Me.txtMeld1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 95)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(21, 13)
        Me.Label56.TabIndex = 7
        Me.Label56.Tag = "DIAG_LOCAL"
        Me.Label56.Text = "Ort"
        '
        'txtMeld1_3
        '
        Me.txtMeld1_3.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_3.Location = New System.Drawing.Point(118, 92)
        Me.txtMeld1_3.Name = "txtMeld1_3"
        Me.txtMeld1_3.ReadOnly = True
        Me.txtMeld1_3.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_3.TabIndex = 6
        Me.txtMeld1_3.Tag = "$DIAG_IND1_LOCAL_TOOLTIP"
        Me.txtMeld1_3.Text = "0"
        Me.txtMeld1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMeld1_2
        '
        Me.txtMeld1_2.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_2.Location = New System.Drawing.Point(118, 66)
        Me.txtMeld1_2.Name = "txtMeld1_2"
        Me.txtMeld1_2.ReadOnly = True
        Me.txtMeld1_2.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_2.TabIndex = 4
        Me.txtMeld1_2.Tag = "$DIAG_IND1_REMOTE_TOOLTIP"
        Me.txtMeld1_2.Text = "0"
        Me.txtMeld1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 44)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(74, 13)
        Me.Label57.TabIndex = 3
        Me.Label57.Tag = "DIAG_ENDPOSOPEN"
        Me.Label57.Text = "Endl. AUF/H1"
        '
        'txtMeld1_1
        '
        Me.txtMeld1_1.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_1.Location = New System.Drawing.Point(118, 40)
        Me.txtMeld1_1.Name = "txtMeld1_1"
        Me.txtMeld1_1.ReadOnly = True
        Me.txtMeld1_1.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_1.TabIndex = 2
        Me.txtMeld1_1.Tag = "$DIAG_IND1_H1_TOOLTIP"
        Me.txtMeld1_1.Text = "0"
        Me.txtMeld1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 17)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(68, 13)
        Me.Label58.TabIndex = 1
        Me.Label58.Tag = "DIAG_ENDPOSCLOSE"
        Me.Label58.Text = "Endl. ZU/H2"
        '
        'txtMeld1_0
        '
        Me.txtMeld1_0.BackColor = System.Drawing.Color.Red
        Me.txtMeld1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMeld1_0.Location = New System.Drawing.Point(118, 14)
        Me.txtMeld1_0.Name = "txtMeld1_0"
        Me.txtMeld1_0.ReadOnly = True
        Me.txtMeld1_0.Size = New System.Drawing.Size(16, 20)
        Me.txtMeld1_0.TabIndex = 0
        Me.txtMeld1_0.Tag = "$DIAG_IND1_H2_TOOLTIP"
        Me.txtMeld1_0.Text = "0"
        Me.txtMeld1_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabEM6
        '
        Me.tabEM6.Controls.Add(Me.gbErrorCode)
        Me.tabEM6.Controls.Add(Me.GroupBox19)
        Me.tabEM6.Controls.Add(Me.GroupBox18)
        Me.tabEM6.Controls.Add(Me.GroupBox17)
        Me.tabEM6.Controls.Add(Me.GroupBox16)
        Me.tabEM6.Location = New System.Drawing.Point(4, 22)
        Me.tabEM6.Name = "tabEM6"
        Me.tabEM6.Size = New System.Drawing.Size(556, 366)
        Me.tabEM6.TabIndex = 2
        Me.tabEM6.Tag = "COMBINEDSENSOR"
        Me.tabEM6.Text = "EM6"
        Me.tabEM6.UseVisualStyleBackColor = True
        '
        'gbErrorCode
        '
        Me.gbErrorCode.Controls.Add(Me.txtErrorCode)
        Me.gbErrorCode.Location = New System.Drawing.Point(6, 258)
        Me.gbErrorCode.Name = "gbErrorCode"
        Me.gbErrorCode.Size = New System.Drawing.Size(547, 73)
        Me.gbErrorCode.TabIndex = 13
        Me.gbErrorCode.TabStop = False
        Me.gbErrorCode.Tag = "DIAG_ERRORCODE"
        Me.gbErrorCode.Text = "Fehlercode"
        '
        'txtErrorCode
        '
        Me.txtErrorCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtErrorCode.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtErrorCode.Location = New System.Drawing.Point(9, 30)
        Me.txtErrorCode.Name = "txtErrorCode"
        Me.txtErrorCode.ReadOnly = True
        Me.txtErrorCode.Size = New System.Drawing.Size(532, 22)
        Me.txtErrorCode.TabIndex = 8
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label137)
        Me.GroupBox19.Controls.Add(Me.Label134)
        Me.GroupBox19.Controls.Add(Me.txtRefValCos2)
        Me.GroupBox19.Controls.Add(Me.txtRefValSin2)
        Me.GroupBox19.Controls.Add(Me.Label102)
        Me.GroupBox19.Controls.Add(Me.Label105)
        Me.GroupBox19.Controls.Add(Me.txtRefValCos)
        Me.GroupBox19.Controls.Add(Me.Label106)
        Me.GroupBox19.Controls.Add(Me.txtRefValSin)
        Me.GroupBox19.Controls.Add(Me.Label107)
        Me.GroupBox19.Controls.Add(Me.txtEM6Seriennr)
        Me.GroupBox19.Controls.Add(Me.Label104)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 132)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(272, 120)
        Me.GroupBox19.TabIndex = 12
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Tag = "DIAG_GENERAL"
        Me.GroupBox19.Text = "Allgemein"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(221, 91)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(14, 13)
        Me.Label137.TabIndex = 17
        Me.Label137.Text = "V"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(221, 65)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(14, 13)
        Me.Label134.TabIndex = 16
        Me.Label134.Text = "V"
        '
        'txtRefValCos2
        '
        Me.txtRefValCos2.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefValCos2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefValCos2.Location = New System.Drawing.Point(142, 87)
        Me.txtRefValCos2.Name = "txtRefValCos2"
        Me.txtRefValCos2.ReadOnly = True
        Me.txtRefValCos2.Size = New System.Drawing.Size(73, 22)
        Me.txtRefValCos2.TabIndex = 15
        Me.txtRefValCos2.Text = "0"
        Me.txtRefValCos2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefValSin2
        '
        Me.txtRefValSin2.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefValSin2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefValSin2.Location = New System.Drawing.Point(142, 61)
        Me.txtRefValSin2.Name = "txtRefValSin2"
        Me.txtRefValSin2.ReadOnly = True
        Me.txtRefValSin2.Size = New System.Drawing.Size(73, 22)
        Me.txtRefValSin2.TabIndex = 14
        Me.txtRefValSin2.Text = "0"
        Me.txtRefValSin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(118, 91)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(18, 13)
        Me.Label102.TabIndex = 13
        Me.Label102.Text = "bit"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(118, 65)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(18, 13)
        Me.Label105.TabIndex = 12
        Me.Label105.Text = "bit"
        '
        'txtRefValCos
        '
        Me.txtRefValCos.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefValCos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefValCos.Location = New System.Drawing.Point(69, 87)
        Me.txtRefValCos.Name = "txtRefValCos"
        Me.txtRefValCos.ReadOnly = True
        Me.txtRefValCos.Size = New System.Drawing.Size(43, 22)
        Me.txtRefValCos.TabIndex = 11
        Me.txtRefValCos.Text = "0"
        Me.txtRefValCos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(6, 91)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(60, 13)
        Me.Label106.TabIndex = 10
        Me.Label106.Text = "RefVal Cos"
        '
        'txtRefValSin
        '
        Me.txtRefValSin.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefValSin.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefValSin.Location = New System.Drawing.Point(69, 61)
        Me.txtRefValSin.Name = "txtRefValSin"
        Me.txtRefValSin.ReadOnly = True
        Me.txtRefValSin.Size = New System.Drawing.Size(43, 22)
        Me.txtRefValSin.TabIndex = 9
        Me.txtRefValSin.Text = "0"
        Me.txtRefValSin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(6, 65)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(57, 13)
        Me.Label107.TabIndex = 8
        Me.Label107.Text = "RefVal Sin"
        '
        'txtEM6Seriennr
        '
        Me.txtEM6Seriennr.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6Seriennr.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6Seriennr.Location = New System.Drawing.Point(86, 19)
        Me.txtEM6Seriennr.Name = "txtEM6Seriennr"
        Me.txtEM6Seriennr.ReadOnly = True
        Me.txtEM6Seriennr.Size = New System.Drawing.Size(149, 22)
        Me.txtEM6Seriennr.TabIndex = 7
        Me.txtEM6Seriennr.Text = "0"
        Me.txtEM6Seriennr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(6, 22)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(74, 13)
        Me.Label104.TabIndex = 6
        Me.Label104.Tag = "DIAG_SERIALNUMBER"
        Me.Label104.Text = "Seriennummer"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label97)
        Me.GroupBox18.Controls.Add(Me.txtEM6R10Proz)
        Me.GroupBox18.Controls.Add(Me.Label98)
        Me.GroupBox18.Controls.Add(Me.txtEM6R10bit)
        Me.GroupBox18.Controls.Add(Me.Label99)
        Me.GroupBox18.Controls.Add(Me.Label100)
        Me.GroupBox18.Controls.Add(Me.Label101)
        Me.GroupBox18.Controls.Add(Me.txtEM6R9Proz)
        Me.GroupBox18.Controls.Add(Me.txtEM6R9bit)
        Me.GroupBox18.Controls.Add(Me.Label103)
        Me.GroupBox18.Location = New System.Drawing.Point(284, 132)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(263, 120)
        Me.GroupBox18.TabIndex = 11
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Tag = "DIAG_POTENTIOMETERS"
        Me.GroupBox18.Text = "Potentiometer"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(187, 95)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(15, 13)
        Me.Label97.TabIndex = 11
        Me.Label97.Text = "%"
        '
        'txtEM6R10Proz
        '
        Me.txtEM6R10Proz.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6R10Proz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6R10Proz.Location = New System.Drawing.Point(117, 92)
        Me.txtEM6R10Proz.Name = "txtEM6R10Proz"
        Me.txtEM6R10Proz.ReadOnly = True
        Me.txtEM6R10Proz.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6R10Proz.TabIndex = 10
        Me.txtEM6R10Proz.Text = "0"
        Me.txtEM6R10Proz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(187, 68)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(18, 13)
        Me.Label98.TabIndex = 9
        Me.Label98.Text = "bit"
        '
        'txtEM6R10bit
        '
        Me.txtEM6R10bit.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6R10bit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6R10bit.Location = New System.Drawing.Point(117, 65)
        Me.txtEM6R10bit.Name = "txtEM6R10bit"
        Me.txtEM6R10bit.ReadOnly = True
        Me.txtEM6R10bit.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6R10bit.TabIndex = 8
        Me.txtEM6R10bit.Text = "0"
        Me.txtEM6R10bit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(6, 69)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(95, 13)
        Me.Label99.TabIndex = 7
        Me.Label99.Text = "Potentiometer R10"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(187, 42)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(15, 13)
        Me.Label100.TabIndex = 6
        Me.Label100.Text = "%"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(187, 16)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(18, 13)
        Me.Label101.TabIndex = 5
        Me.Label101.Text = "bit"
        '
        'txtEM6R9Proz
        '
        Me.txtEM6R9Proz.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6R9Proz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6R9Proz.Location = New System.Drawing.Point(117, 39)
        Me.txtEM6R9Proz.Name = "txtEM6R9Proz"
        Me.txtEM6R9Proz.ReadOnly = True
        Me.txtEM6R9Proz.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6R9Proz.TabIndex = 4
        Me.txtEM6R9Proz.Text = "0"
        Me.txtEM6R9Proz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEM6R9bit
        '
        Me.txtEM6R9bit.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6R9bit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6R9bit.Location = New System.Drawing.Point(117, 13)
        Me.txtEM6R9bit.Name = "txtEM6R9bit"
        Me.txtEM6R9bit.ReadOnly = True
        Me.txtEM6R9bit.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6R9bit.TabIndex = 2
        Me.txtEM6R9bit.Text = "0"
        Me.txtEM6R9bit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(6, 17)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(89, 13)
        Me.Label103.TabIndex = 0
        Me.Label103.Text = "Potentiometer R9"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label96)
        Me.GroupBox17.Controls.Add(Me.txtEM6MdVorzProz)
        Me.GroupBox17.Controls.Add(Me.Label90)
        Me.GroupBox17.Controls.Add(Me.txtEM6MdVorzbit)
        Me.GroupBox17.Controls.Add(Me.Label91)
        Me.GroupBox17.Controls.Add(Me.Label92)
        Me.GroupBox17.Controls.Add(Me.Label93)
        Me.GroupBox17.Controls.Add(Me.txtEM6MdKorr)
        Me.GroupBox17.Controls.Add(Me.Label94)
        Me.GroupBox17.Controls.Add(Me.txtEM6MdOrig)
        Me.GroupBox17.Controls.Add(Me.Label95)
        Me.GroupBox17.Location = New System.Drawing.Point(284, 6)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(263, 120)
        Me.GroupBox17.TabIndex = 10
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Tag = "DIAG_TORQUE"
        Me.GroupBox17.Text = "Drehmoment"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(187, 95)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(15, 13)
        Me.Label96.TabIndex = 11
        Me.Label96.Text = "%"
        '
        'txtEM6MdVorzProz
        '
        Me.txtEM6MdVorzProz.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6MdVorzProz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6MdVorzProz.Location = New System.Drawing.Point(117, 92)
        Me.txtEM6MdVorzProz.Name = "txtEM6MdVorzProz"
        Me.txtEM6MdVorzProz.ReadOnly = True
        Me.txtEM6MdVorzProz.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6MdVorzProz.TabIndex = 10
        Me.txtEM6MdVorzProz.Text = "0"
        Me.txtEM6MdVorzProz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(187, 68)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(18, 13)
        Me.Label90.TabIndex = 9
        Me.Label90.Text = "bit"
        '
        'txtEM6MdVorzbit
        '
        Me.txtEM6MdVorzbit.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6MdVorzbit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6MdVorzbit.Location = New System.Drawing.Point(117, 65)
        Me.txtEM6MdVorzbit.Name = "txtEM6MdVorzbit"
        Me.txtEM6MdVorzbit.ReadOnly = True
        Me.txtEM6MdVorzbit.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6MdVorzbit.TabIndex = 8
        Me.txtEM6MdVorzbit.Text = "0"
        Me.txtEM6MdVorzbit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(6, 69)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(104, 13)
        Me.Label91.TabIndex = 7
        Me.Label91.Tag = "DIAG_TORQUEWITHSIGN"
        Me.Label91.Text = "Dremoment mit Vorz."
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(187, 42)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(18, 13)
        Me.Label92.TabIndex = 6
        Me.Label92.Text = "bit"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(187, 16)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(18, 13)
        Me.Label93.TabIndex = 5
        Me.Label93.Text = "bit"
        '
        'txtEM6MdKorr
        '
        Me.txtEM6MdKorr.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6MdKorr.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6MdKorr.Location = New System.Drawing.Point(117, 39)
        Me.txtEM6MdKorr.Name = "txtEM6MdKorr"
        Me.txtEM6MdKorr.ReadOnly = True
        Me.txtEM6MdKorr.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6MdKorr.TabIndex = 4
        Me.txtEM6MdKorr.Text = "0"
        Me.txtEM6MdKorr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(6, 43)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(105, 13)
        Me.Label94.TabIndex = 3
        Me.Label94.Tag = "DIAG_TORQUECORRECTED"
        Me.Label94.Text = "Dremoment Korrigiert"
        '
        'txtEM6MdOrig
        '
        Me.txtEM6MdOrig.BackColor = System.Drawing.SystemColors.Control
        Me.txtEM6MdOrig.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEM6MdOrig.Location = New System.Drawing.Point(117, 13)
        Me.txtEM6MdOrig.Name = "txtEM6MdOrig"
        Me.txtEM6MdOrig.ReadOnly = True
        Me.txtEM6MdOrig.Size = New System.Drawing.Size(64, 22)
        Me.txtEM6MdOrig.TabIndex = 2
        Me.txtEM6MdOrig.Text = "0"
        Me.txtEM6MdOrig.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(6, 17)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(105, 13)
        Me.Label95.TabIndex = 0
        Me.Label95.Tag = "DIAG_TORQUEORIGINAL"
        Me.Label95.Text = "Drehmoment Original"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label75)
        Me.GroupBox16.Controls.Add(Me.txtPos)
        Me.GroupBox16.Controls.Add(Me.Label76)
        Me.GroupBox16.Controls.Add(Me.Label71)
        Me.GroupBox16.Controls.Add(Me.Label70)
        Me.GroupBox16.Controls.Add(Me.txtPos20bitinv)
        Me.GroupBox16.Controls.Add(Me.Label69)
        Me.GroupBox16.Controls.Add(Me.txtPos20bitorig)
        Me.GroupBox16.Controls.Add(Me.Label68)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(272, 120)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Tag = "DIAG_POSITION"
        Me.GroupBox16.Text = "Position"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(192, 69)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(18, 13)
        Me.Label75.TabIndex = 9
        Me.Label75.Text = "bit"
        '
        'txtPos
        '
        Me.txtPos.BackColor = System.Drawing.SystemColors.Control
        Me.txtPos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPos.Location = New System.Drawing.Point(122, 66)
        Me.txtPos.Name = "txtPos"
        Me.txtPos.ReadOnly = True
        Me.txtPos.Size = New System.Drawing.Size(64, 22)
        Me.txtPos.TabIndex = 8
        Me.txtPos.Text = "0"
        Me.txtPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(6, 69)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(44, 13)
        Me.Label76.TabIndex = 7
        Me.Label76.Tag = "DIAG_POSITION"
        Me.Label76.Text = "Position"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(192, 43)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(18, 13)
        Me.Label71.TabIndex = 6
        Me.Label71.Text = "bit"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(192, 17)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(18, 13)
        Me.Label70.TabIndex = 5
        Me.Label70.Text = "bit"
        '
        'txtPos20bitinv
        '
        Me.txtPos20bitinv.BackColor = System.Drawing.SystemColors.Control
        Me.txtPos20bitinv.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPos20bitinv.Location = New System.Drawing.Point(122, 40)
        Me.txtPos20bitinv.Name = "txtPos20bitinv"
        Me.txtPos20bitinv.ReadOnly = True
        Me.txtPos20bitinv.Size = New System.Drawing.Size(64, 22)
        Me.txtPos20bitinv.TabIndex = 4
        Me.txtPos20bitinv.Text = "0"
        Me.txtPos20bitinv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 43)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(74, 13)
        Me.Label69.TabIndex = 3
        Me.Label69.Tag = "DIAG_20BITINVERT"
        Me.Label69.Text = "20bit Invertiert"
        '
        'txtPos20bitorig
        '
        Me.txtPos20bitorig.BackColor = System.Drawing.SystemColors.Control
        Me.txtPos20bitorig.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPos20bitorig.Location = New System.Drawing.Point(122, 14)
        Me.txtPos20bitorig.Name = "txtPos20bitorig"
        Me.txtPos20bitorig.ReadOnly = True
        Me.txtPos20bitorig.Size = New System.Drawing.Size(64, 22)
        Me.txtPos20bitorig.TabIndex = 2
        Me.txtPos20bitorig.Text = "0"
        Me.txtPos20bitorig.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(6, 17)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(68, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Tag = "DIAG_20BITORIGINAL"
        Me.Label68.Text = "20bit Original"
        '
        'tabCounter
        '
        Me.tabCounter.Controls.Add(Me.btnResetCounter)
        Me.tabCounter.Controls.Add(Me.gbEM6Diag)
        Me.tabCounter.Controls.Add(Me.gbCPUDiag)
        Me.tabCounter.Location = New System.Drawing.Point(4, 22)
        Me.tabCounter.Name = "tabCounter"
        Me.tabCounter.Size = New System.Drawing.Size(556, 366)
        Me.tabCounter.TabIndex = 3
        Me.tabCounter.Tag = "COUNTERS"
        Me.tabCounter.Text = "Zähler"
        Me.tabCounter.UseVisualStyleBackColor = True
        '
        'btnResetCounter
        '
        Me.btnResetCounter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnResetCounter.Enabled = False
        Me.btnResetCounter.Location = New System.Drawing.Point(299, 314)
        Me.btnResetCounter.Name = "btnResetCounter"
        Me.btnResetCounter.Size = New System.Drawing.Size(227, 23)
        Me.btnResetCounter.TabIndex = 7
        Me.btnResetCounter.Tag = "DIAG_RESETCOUNTERS"
        Me.btnResetCounter.Text = "Zähler zurücksetzen"
        '
        'gbEM6Diag
        '
        Me.gbEM6Diag.Controls.Add(Me.txtSuccessInitCount)
        Me.gbEM6Diag.Controls.Add(Me.txtTorqueCalCount)
        Me.gbEM6Diag.Controls.Add(Me.txtLimitCabErrCount)
        Me.gbEM6Diag.Controls.Add(Me.txtRefValErrCount)
        Me.gbEM6Diag.Controls.Add(Me.Label122)
        Me.gbEM6Diag.Controls.Add(Me.Label118)
        Me.gbEM6Diag.Controls.Add(Me.Label119)
        Me.gbEM6Diag.Controls.Add(Me.Label120)
        Me.gbEM6Diag.Location = New System.Drawing.Point(269, 3)
        Me.gbEM6Diag.Name = "gbEM6Diag"
        Me.gbEM6Diag.Size = New System.Drawing.Size(284, 224)
        Me.gbEM6Diag.TabIndex = 1
        Me.gbEM6Diag.TabStop = False
        Me.gbEM6Diag.Tag = "DIAG_COMBINEDSENSORDIAGNOSIS"
        Me.gbEM6Diag.Text = "Kombisensor Diagnose"
        '
        'txtSuccessInitCount
        '
        Me.txtSuccessInitCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSuccessInitCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtSuccessInitCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuccessInitCount.Location = New System.Drawing.Point(154, 103)
        Me.txtSuccessInitCount.Name = "txtSuccessInitCount"
        Me.txtSuccessInitCount.ReadOnly = True
        Me.txtSuccessInitCount.Size = New System.Drawing.Size(124, 22)
        Me.txtSuccessInitCount.TabIndex = 11
        Me.txtSuccessInitCount.Text = "0"
        Me.txtSuccessInitCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTorqueCalCount
        '
        Me.txtTorqueCalCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTorqueCalCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtTorqueCalCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTorqueCalCount.Location = New System.Drawing.Point(154, 75)
        Me.txtTorqueCalCount.Name = "txtTorqueCalCount"
        Me.txtTorqueCalCount.ReadOnly = True
        Me.txtTorqueCalCount.Size = New System.Drawing.Size(124, 22)
        Me.txtTorqueCalCount.TabIndex = 10
        Me.txtTorqueCalCount.Text = "0"
        Me.txtTorqueCalCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLimitCabErrCount
        '
        Me.txtLimitCabErrCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLimitCabErrCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtLimitCabErrCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitCabErrCount.Location = New System.Drawing.Point(154, 47)
        Me.txtLimitCabErrCount.Name = "txtLimitCabErrCount"
        Me.txtLimitCabErrCount.ReadOnly = True
        Me.txtLimitCabErrCount.Size = New System.Drawing.Size(124, 22)
        Me.txtLimitCabErrCount.TabIndex = 9
        Me.txtLimitCabErrCount.Text = "0"
        Me.txtLimitCabErrCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefValErrCount
        '
        Me.txtRefValErrCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefValErrCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefValErrCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefValErrCount.Location = New System.Drawing.Point(154, 19)
        Me.txtRefValErrCount.Name = "txtRefValErrCount"
        Me.txtRefValErrCount.ReadOnly = True
        Me.txtRefValErrCount.Size = New System.Drawing.Size(124, 22)
        Me.txtRefValErrCount.TabIndex = 8
        Me.txtRefValErrCount.Text = "0"
        Me.txtRefValErrCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(6, 107)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(85, 13)
        Me.Label122.TabIndex = 7
        Me.Label122.Tag = "DIAG_SUCCESSFULLINIT"
        Me.Label122.Text = "Initialisierung OK"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(6, 79)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(87, 13)
        Me.Label118.TabIndex = 5
        Me.Label118.Tag = "DIAG_TORQUECALIBFAILURE"
        Me.Label118.Text = "MD Norm. Fehler"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(6, 51)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(93, 13)
        Me.Label119.TabIndex = 4
        Me.Label119.Tag = "DIAG_LIMITCALFAILURE"
        Me.Label119.Text = "Weg Norm. Fehler"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(6, 23)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(96, 13)
        Me.Label120.TabIndex = 3
        Me.Label120.Tag = "DIAG_REFERENCEVALFAILURE"
        Me.Label120.Text = "Referenzwertfehler"
        '
        'gbCPUDiag
        '
        Me.gbCPUDiag.Controls.Add(Me.txtPowerFailCount)
        Me.gbCPUDiag.Controls.Add(Me.txtResetCount)
        Me.gbCPUDiag.Controls.Add(Me.txtPowerOnCount)
        Me.gbCPUDiag.Controls.Add(Me.Label117)
        Me.gbCPUDiag.Controls.Add(Me.Label66)
        Me.gbCPUDiag.Controls.Add(Me.Label65)
        Me.gbCPUDiag.Location = New System.Drawing.Point(3, 3)
        Me.gbCPUDiag.Name = "gbCPUDiag"
        Me.gbCPUDiag.Size = New System.Drawing.Size(260, 224)
        Me.gbCPUDiag.TabIndex = 0
        Me.gbCPUDiag.TabStop = False
        Me.gbCPUDiag.Tag = "DIAG_CPUDIAGNOSIS"
        Me.gbCPUDiag.Text = "CPU Diagnose"
        '
        'txtPowerFailCount
        '
        Me.txtPowerFailCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPowerFailCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtPowerFailCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPowerFailCount.Location = New System.Drawing.Point(123, 77)
        Me.txtPowerFailCount.Name = "txtPowerFailCount"
        Me.txtPowerFailCount.ReadOnly = True
        Me.txtPowerFailCount.Size = New System.Drawing.Size(131, 22)
        Me.txtPowerFailCount.TabIndex = 5
        Me.txtPowerFailCount.Text = "0"
        Me.txtPowerFailCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResetCount
        '
        Me.txtResetCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResetCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtResetCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResetCount.Location = New System.Drawing.Point(123, 49)
        Me.txtResetCount.Name = "txtResetCount"
        Me.txtResetCount.ReadOnly = True
        Me.txtResetCount.Size = New System.Drawing.Size(131, 22)
        Me.txtResetCount.TabIndex = 4
        Me.txtResetCount.Text = "0"
        Me.txtResetCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPowerOnCount
        '
        Me.txtPowerOnCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPowerOnCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtPowerOnCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPowerOnCount.Location = New System.Drawing.Point(123, 21)
        Me.txtPowerOnCount.Name = "txtPowerOnCount"
        Me.txtPowerOnCount.ReadOnly = True
        Me.txtPowerOnCount.Size = New System.Drawing.Size(131, 22)
        Me.txtPowerOnCount.TabIndex = 3
        Me.txtPowerOnCount.Text = "0"
        Me.txtPowerOnCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(11, 81)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(56, 13)
        Me.Label117.TabIndex = 2
        Me.Label117.Tag = "DIAG_POWERFAIL"
        Me.Label117.Text = "Power-Fail"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(11, 53)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(35, 13)
        Me.Label66.TabIndex = 1
        Me.Label66.Tag = "DIAG_RESET"
        Me.Label66.Text = "Reset"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(11, 25)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(54, 13)
        Me.Label65.TabIndex = 0
        Me.Label65.Tag = "DIAG_POWERON"
        Me.Label65.Text = "Power On"
        '
        'tabSensors
        '
        Me.tabSensors.Controls.Add(Me.Label132)
        Me.tabSensors.Controls.Add(Me.txtSignType)
        Me.tabSensors.Controls.Add(Me.gbRecording)
        Me.tabSensors.Controls.Add(Me.gbFinalPosition)
        Me.tabSensors.Controls.Add(Me.gbActualPosition)
        Me.tabSensors.Location = New System.Drawing.Point(4, 22)
        Me.tabSensors.Name = "tabSensors"
        Me.tabSensors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSensors.Size = New System.Drawing.Size(556, 366)
        Me.tabSensors.TabIndex = 4
        Me.tabSensors.Tag = "SENSORS"
        Me.tabSensors.Text = "Sensorik"
        Me.tabSensors.UseVisualStyleBackColor = True
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.Location = New System.Drawing.Point(69, 12)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(28, 13)
        Me.Label132.TabIndex = 27
        Me.Label132.Tag = "DIAG_SIGNTYPE"
        Me.Label132.Text = "Typ"
        '
        'txtSignType
        '
        Me.txtSignType.BackColor = System.Drawing.SystemColors.Control
        Me.txtSignType.Location = New System.Drawing.Point(123, 9)
        Me.txtSignType.Name = "txtSignType"
        Me.txtSignType.ReadOnly = True
        Me.txtSignType.Size = New System.Drawing.Size(280, 20)
        Me.txtSignType.TabIndex = 26
        '
        'gbRecording
        '
        Me.gbRecording.Controls.Add(Me.btnRecordStart)
        Me.gbRecording.Controls.Add(Me.btnRecordStop)
        Me.gbRecording.Controls.Add(Me.txtRecordCount)
        Me.gbRecording.Controls.Add(Me.pbRecord)
        Me.gbRecording.Location = New System.Drawing.Point(6, 250)
        Me.gbRecording.Name = "gbRecording"
        Me.gbRecording.Size = New System.Drawing.Size(544, 83)
        Me.gbRecording.TabIndex = 17
        Me.gbRecording.TabStop = False
        Me.gbRecording.Tag = "RECORDING"
        Me.gbRecording.Text = "Aufnahme"
        '
        'btnRecordStart
        '
        Me.btnRecordStart.Location = New System.Drawing.Point(6, 43)
        Me.btnRecordStart.Name = "btnRecordStart"
        Me.btnRecordStart.Size = New System.Drawing.Size(135, 32)
        Me.btnRecordStart.TabIndex = 0
        Me.btnRecordStart.Tag = "STARTRECORDING"
        Me.btnRecordStart.Text = "Aufnahme starten"
        Me.btnRecordStart.UseVisualStyleBackColor = True
        '
        'btnRecordStop
        '
        Me.btnRecordStop.Enabled = False
        Me.btnRecordStop.Location = New System.Drawing.Point(403, 43)
        Me.btnRecordStop.Name = "btnRecordStop"
        Me.btnRecordStop.Size = New System.Drawing.Size(135, 32)
        Me.btnRecordStop.TabIndex = 1
        Me.btnRecordStop.Tag = "STOPRECORDING"
        Me.btnRecordStop.Text = "Aufnahme stoppen"
        Me.btnRecordStop.UseVisualStyleBackColor = True
        '
        'txtRecordCount
        '
        Me.txtRecordCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecordCount.Location = New System.Drawing.Point(144, 49)
        Me.txtRecordCount.Name = "txtRecordCount"
        Me.txtRecordCount.ReadOnly = True
        Me.txtRecordCount.Size = New System.Drawing.Size(253, 22)
        Me.txtRecordCount.TabIndex = 5
        Me.txtRecordCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pbRecord
        '
        Me.pbRecord.Location = New System.Drawing.Point(144, 25)
        Me.pbRecord.Name = "pbRecord"
        Me.pbRecord.Size = New System.Drawing.Size(253, 18)
        Me.pbRecord.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbRecord.TabIndex = 6
        Me.pbRecord.Visible = False
        '
        'gbFinalPosition
        '
        Me.gbFinalPosition.Controls.Add(Me.Label138)
        Me.gbFinalPosition.Controls.Add(Me.Label135)
        Me.gbFinalPosition.Controls.Add(Me.Label136)
        Me.gbFinalPosition.Controls.Add(Me.Label133)
        Me.gbFinalPosition.Controls.Add(Me.txtCloseDirection)
        Me.gbFinalPosition.Controls.Add(Me.txtRange)
        Me.gbFinalPosition.Controls.Add(Me.txtFinalPositionOpen0x8000)
        Me.gbFinalPosition.Controls.Add(Me.txtFinalPositionOpen20Bit)
        Me.gbFinalPosition.Controls.Add(Me.txtFinalPositionClose0x8000)
        Me.gbFinalPosition.Controls.Add(Me.txtFinalPositionClose20Bit)
        Me.gbFinalPosition.Controls.Add(Me.Label131)
        Me.gbFinalPosition.Controls.Add(Me.Label130)
        Me.gbFinalPosition.Controls.Add(Me.Label129)
        Me.gbFinalPosition.Controls.Add(Me.Label127)
        Me.gbFinalPosition.Controls.Add(Me.Label128)
        Me.gbFinalPosition.Controls.Add(Me.Label126)
        Me.gbFinalPosition.Location = New System.Drawing.Point(6, 28)
        Me.gbFinalPosition.Name = "gbFinalPosition"
        Me.gbFinalPosition.Size = New System.Drawing.Size(544, 107)
        Me.gbFinalPosition.TabIndex = 16
        Me.gbFinalPosition.TabStop = False
        Me.gbFinalPosition.Tag = "DIAG_FINALPOSTIONS"
        Me.gbFinalPosition.Text = "Endlagen"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(256, 55)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(43, 13)
        Me.Label138.TabIndex = 30
        Me.Label138.Text = "(32768)"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(15, 55)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(43, 13)
        Me.Label135.TabIndex = 29
        Me.Label135.Text = "(32768)"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(471, 16)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(18, 13)
        Me.Label136.TabIndex = 27
        Me.Label136.Text = "bit"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(231, 16)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(18, 13)
        Me.Label133.TabIndex = 24
        Me.Label133.Text = "bit"
        '
        'txtCloseDirection
        '
        Me.txtCloseDirection.BackColor = System.Drawing.SystemColors.Control
        Me.txtCloseDirection.Location = New System.Drawing.Point(413, 79)
        Me.txtCloseDirection.Name = "txtCloseDirection"
        Me.txtCloseDirection.ReadOnly = True
        Me.txtCloseDirection.Size = New System.Drawing.Size(56, 20)
        Me.txtCloseDirection.TabIndex = 23
        Me.txtCloseDirection.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRange
        '
        Me.txtRange.BackColor = System.Drawing.SystemColors.Control
        Me.txtRange.Location = New System.Drawing.Point(173, 81)
        Me.txtRange.Name = "txtRange"
        Me.txtRange.ReadOnly = True
        Me.txtRange.Size = New System.Drawing.Size(57, 20)
        Me.txtRange.TabIndex = 22
        Me.txtRange.Tag = ""
        Me.txtRange.Text = "0"
        Me.txtRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFinalPositionOpen0x8000
        '
        Me.txtFinalPositionOpen0x8000.BackColor = System.Drawing.SystemColors.Control
        Me.txtFinalPositionOpen0x8000.Location = New System.Drawing.Point(413, 39)
        Me.txtFinalPositionOpen0x8000.Name = "txtFinalPositionOpen0x8000"
        Me.txtFinalPositionOpen0x8000.ReadOnly = True
        Me.txtFinalPositionOpen0x8000.Size = New System.Drawing.Size(56, 20)
        Me.txtFinalPositionOpen0x8000.TabIndex = 21
        Me.txtFinalPositionOpen0x8000.Text = "0"
        Me.txtFinalPositionOpen0x8000.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFinalPositionOpen20Bit
        '
        Me.txtFinalPositionOpen20Bit.BackColor = System.Drawing.SystemColors.Control
        Me.txtFinalPositionOpen20Bit.Location = New System.Drawing.Point(413, 13)
        Me.txtFinalPositionOpen20Bit.Name = "txtFinalPositionOpen20Bit"
        Me.txtFinalPositionOpen20Bit.ReadOnly = True
        Me.txtFinalPositionOpen20Bit.Size = New System.Drawing.Size(56, 20)
        Me.txtFinalPositionOpen20Bit.TabIndex = 20
        Me.txtFinalPositionOpen20Bit.Text = "0"
        Me.txtFinalPositionOpen20Bit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFinalPositionClose0x8000
        '
        Me.txtFinalPositionClose0x8000.BackColor = System.Drawing.SystemColors.Control
        Me.txtFinalPositionClose0x8000.Location = New System.Drawing.Point(173, 39)
        Me.txtFinalPositionClose0x8000.Name = "txtFinalPositionClose0x8000"
        Me.txtFinalPositionClose0x8000.ReadOnly = True
        Me.txtFinalPositionClose0x8000.Size = New System.Drawing.Size(57, 20)
        Me.txtFinalPositionClose0x8000.TabIndex = 19
        Me.txtFinalPositionClose0x8000.Text = "0"
        Me.txtFinalPositionClose0x8000.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFinalPositionClose20Bit
        '
        Me.txtFinalPositionClose20Bit.BackColor = System.Drawing.SystemColors.Control
        Me.txtFinalPositionClose20Bit.Location = New System.Drawing.Point(173, 13)
        Me.txtFinalPositionClose20Bit.Name = "txtFinalPositionClose20Bit"
        Me.txtFinalPositionClose20Bit.ReadOnly = True
        Me.txtFinalPositionClose20Bit.Size = New System.Drawing.Size(57, 20)
        Me.txtFinalPositionClose20Bit.TabIndex = 18
        Me.txtFinalPositionClose20Bit.Text = "0"
        Me.txtFinalPositionClose20Bit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(255, 82)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(83, 13)
        Me.Label131.TabIndex = 5
        Me.Label131.Tag = "DIAG_CLOSEDIRECTION"
        Me.Label131.Text = "Schließrichtung:"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(12, 82)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(46, 13)
        Me.Label130.TabIndex = 4
        Me.Label130.Tag = "DIAG_RANGE"
        Me.Label130.Text = "Bereich:"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(255, 42)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(128, 13)
        Me.Label129.TabIndex = 3
        Me.Label129.Tag = "DIAG_FINALPOSITIONOPEN0x8000"
        Me.Label129.Text = "Endlage AUF um 0x8000:"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(12, 42)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(122, 13)
        Me.Label127.TabIndex = 1
        Me.Label127.Tag = "DIAG_FINALPOSITIONCLOSE0x8000"
        Me.Label127.Text = "Endlage ZU um 0x8000:"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(255, 16)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(100, 13)
        Me.Label128.TabIndex = 2
        Me.Label128.Tag = "DIAG_FINALPOSITIONOPEN20BIT"
        Me.Label128.Text = "Endlage AUF 20Bit:"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(12, 16)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(94, 13)
        Me.Label126.TabIndex = 0
        Me.Label126.Tag = "DIAG_FINALPOSITIONCLOSE20BIT"
        Me.Label126.Text = "Endlage ZU 20Bit:"
        '
        'gbActualPosition
        '
        Me.gbActualPosition.Controls.Add(Me.Label139)
        Me.gbActualPosition.Controls.Add(Me.Label125)
        Me.gbActualPosition.Controls.Add(Me.Label124)
        Me.gbActualPosition.Controls.Add(Me.Label123)
        Me.gbActualPosition.Controls.Add(Me.Label121)
        Me.gbActualPosition.Controls.Add(Me.txtRecordPositionKorr)
        Me.gbActualPosition.Controls.Add(Me.txtRecordPosition)
        Me.gbActualPosition.Controls.Add(Me.txtRecordTorqueKorr)
        Me.gbActualPosition.Controls.Add(Me.txtRecordTorque)
        Me.gbActualPosition.Location = New System.Drawing.Point(4, 141)
        Me.gbActualPosition.Name = "gbActualPosition"
        Me.gbActualPosition.Size = New System.Drawing.Size(546, 103)
        Me.gbActualPosition.TabIndex = 15
        Me.gbActualPosition.TabStop = False
        Me.gbActualPosition.Tag = "DIAG_ACTUALPOSITIONTORQUEVALUE"
        Me.gbActualPosition.Text = "Aktuelle Position / Aktuelles Drehmoment"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(14, 65)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(43, 13)
        Me.Label139.TabIndex = 30
        Me.Label139.Text = "(32768)"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(255, 52)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(110, 13)
        Me.Label125.TabIndex = 22
        Me.Label125.Tag = "DIAG_MODIFIEDTORQUERAWVALUE"
        Me.Label125.Text = "MD Rohwert korrigiert"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(255, 26)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(101, 13)
        Me.Label124.TabIndex = 21
        Me.Label124.Tag = "DIAG_TORQUEVALUEAT0x80"
        Me.Label124.Text = "MD Istwert um 0x80"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(12, 52)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(99, 13)
        Me.Label123.TabIndex = 20
        Me.Label123.Tag = "DIAG_POSITIONVALUEAT0X8000"
        Me.Label123.Text = "Position um 0x8000"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(12, 26)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(61, 13)
        Me.Label121.TabIndex = 19
        Me.Label121.Tag = "DIAG_ACTUALPOSITIONVALUE"
        Me.Label121.Text = "WegIstwert"
        '
        'txtRecordPositionKorr
        '
        Me.txtRecordPositionKorr.BackColor = System.Drawing.SystemColors.Control
        Me.txtRecordPositionKorr.Location = New System.Drawing.Point(175, 49)
        Me.txtRecordPositionKorr.Name = "txtRecordPositionKorr"
        Me.txtRecordPositionKorr.ReadOnly = True
        Me.txtRecordPositionKorr.Size = New System.Drawing.Size(57, 20)
        Me.txtRecordPositionKorr.TabIndex = 18
        Me.txtRecordPositionKorr.Text = "0"
        Me.txtRecordPositionKorr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecordPosition
        '
        Me.txtRecordPosition.BackColor = System.Drawing.SystemColors.Control
        Me.txtRecordPosition.Location = New System.Drawing.Point(175, 23)
        Me.txtRecordPosition.Name = "txtRecordPosition"
        Me.txtRecordPosition.ReadOnly = True
        Me.txtRecordPosition.Size = New System.Drawing.Size(57, 20)
        Me.txtRecordPosition.TabIndex = 17
        Me.txtRecordPosition.Text = "0"
        Me.txtRecordPosition.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecordTorqueKorr
        '
        Me.txtRecordTorqueKorr.BackColor = System.Drawing.SystemColors.Control
        Me.txtRecordTorqueKorr.Location = New System.Drawing.Point(415, 49)
        Me.txtRecordTorqueKorr.Name = "txtRecordTorqueKorr"
        Me.txtRecordTorqueKorr.ReadOnly = True
        Me.txtRecordTorqueKorr.Size = New System.Drawing.Size(56, 20)
        Me.txtRecordTorqueKorr.TabIndex = 16
        Me.txtRecordTorqueKorr.Text = "0"
        Me.txtRecordTorqueKorr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecordTorque
        '
        Me.txtRecordTorque.BackColor = System.Drawing.SystemColors.Control
        Me.txtRecordTorque.Location = New System.Drawing.Point(415, 23)
        Me.txtRecordTorque.Name = "txtRecordTorque"
        Me.txtRecordTorque.ReadOnly = True
        Me.txtRecordTorque.Size = New System.Drawing.Size(56, 20)
        Me.txtRecordTorque.TabIndex = 15
        Me.txtRecordTorque.Text = "0"
        Me.txtRecordTorque.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(501, 438)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "CMDOK"
        Me.btnOK.Text = "OK"
        '
        'txtData
        '
        Me.txtData.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Location = New System.Drawing.Point(5, 410)
        Me.txtData.Name = "txtData"
        Me.txtData.ReadOnly = True
        Me.txtData.Size = New System.Drawing.Size(563, 22)
        Me.txtData.TabIndex = 4
        '
        'UpdateViewTimer
        '
        Me.UpdateViewTimer.Interval = 250
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 69)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(57, 13)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "AOSS_Ein"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 198)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(34, 13)
        Me.Label44.TabIndex = 15
        Me.Label44.Text = "Learn"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.Red
        Me.TextBox1.Location = New System.Drawing.Point(79, 195)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(15, 20)
        Me.TextBox1.TabIndex = 14
        Me.TextBox1.Text = "0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 173)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(25, 13)
        Me.Label45.TabIndex = 13
        Me.Label45.Text = "IBN"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.BackColor = System.Drawing.Color.Red
        Me.TextBox2.Location = New System.Drawing.Point(79, 170)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(15, 20)
        Me.TextBox2.TabIndex = 12
        Me.TextBox2.Text = "0"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 147)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(71, 13)
        Me.Label46.TabIndex = 11
        Me.Label46.Text = "AOSS_STOP"
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.BackColor = System.Drawing.Color.Red
        Me.TextBox3.Location = New System.Drawing.Point(79, 144)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(15, 20)
        Me.TextBox3.TabIndex = 10
        Me.TextBox3.Text = "0"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 121)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(22, 13)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "ZU"
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.BackColor = System.Drawing.Color.Red
        Me.TextBox4.Location = New System.Drawing.Point(79, 118)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(15, 20)
        Me.TextBox4.TabIndex = 8
        Me.TextBox4.Text = "0"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 95)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(28, 13)
        Me.Label48.TabIndex = 7
        Me.Label48.Text = "AUF"
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.BackColor = System.Drawing.Color.Red
        Me.TextBox5.Location = New System.Drawing.Point(79, 92)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(15, 20)
        Me.TextBox5.TabIndex = 6
        Me.TextBox5.Text = "0"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.BackColor = System.Drawing.Color.Red
        Me.TextBox6.Location = New System.Drawing.Point(79, 66)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(15, 20)
        Me.TextBox6.TabIndex = 4
        Me.TextBox6.Text = "0"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 43)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(28, 13)
        Me.Label49.TabIndex = 3
        Me.Label49.Text = "Fern"
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.BackColor = System.Drawing.Color.Red
        Me.TextBox7.Location = New System.Drawing.Point(79, 40)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(15, 20)
        Me.TextBox7.TabIndex = 2
        Me.TextBox7.Text = "0"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 17)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(21, 13)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "Ort"
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox8.BackColor = System.Drawing.Color.Red
        Me.TextBox8.Location = New System.Drawing.Point(79, 14)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(15, 20)
        Me.TextBox8.TabIndex = 0
        Me.TextBox8.Text = "0"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(76, 48)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(22, 13)
        Me.Label77.TabIndex = 4
        Me.Label77.Text = "mA"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(76, 22)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(18, 13)
        Me.Label78.TabIndex = 3
        Me.Label78.Text = "bit"
        '
        'TextBox16
        '
        Me.TextBox16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox16.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox16.Location = New System.Drawing.Point(6, 45)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(64, 20)
        Me.TextBox16.TabIndex = 2
        Me.TextBox16.Text = "0"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox17
        '
        Me.TextBox17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox17.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox17.Location = New System.Drawing.Point(6, 19)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(64, 20)
        Me.TextBox17.TabIndex = 1
        Me.TextBox17.Text = "0"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(76, 48)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(22, 13)
        Me.Label79.TabIndex = 4
        Me.Label79.Text = "mA"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(76, 22)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(18, 13)
        Me.Label80.TabIndex = 3
        Me.Label80.Text = "bit"
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox18.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox18.Location = New System.Drawing.Point(6, 45)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(64, 20)
        Me.TextBox18.TabIndex = 2
        Me.TextBox18.Text = "0"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox19
        '
        Me.TextBox19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox19.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox19.Location = New System.Drawing.Point(6, 19)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(64, 20)
        Me.TextBox19.TabIndex = 1
        Me.TextBox19.Text = "0"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 0
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.ShowAlways = True
        Me.ToolTip.StripAmpersands = True
        Me.ToolTip.UseAnimation = False
        Me.ToolTip.UseFading = False
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveAs.Enabled = False
        Me.btnSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveAs.Location = New System.Drawing.Point(324, 438)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(171, 23)
        Me.btnSaveAs.TabIndex = 6
        Me.btnSaveAs.Tag = "DIAG_SAVEPROTOCOL"
        Me.btnSaveAs.Text = "Diagnoseprotokoll speichern..."
        Me.btnSaveAs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(6, 443)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 7
        Me.lblVersion.Tag = ""
        Me.lblVersion.Text = "Version"
        '
        'UpdateRecordTimer
        '
        Me.UpdateRecordTimer.Interval = 250
        '
        'frmDiagnosis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 473)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiagnosis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "MNUSERVICEDIAGNOSISONLINE"
        Me.Text = "Diagnose"
        Me.TabControl.ResumeLayout(False)
        Me.tabInput.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabOutput.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.gbAdvParameterization.ResumeLayout(False)
        Me.gbAdvParameterization.PerformLayout()
        Me.gbPhaseSequenceDetection.ResumeLayout(False)
        Me.gbPhaseSequenceDetection.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.tabEM6.ResumeLayout(False)
        Me.gbErrorCode.ResumeLayout(False)
        Me.gbErrorCode.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.tabCounter.ResumeLayout(False)
        Me.gbEM6Diag.ResumeLayout(False)
        Me.gbEM6Diag.PerformLayout()
        Me.gbCPUDiag.ResumeLayout(False)
        Me.gbCPUDiag.PerformLayout()
        Me.tabSensors.ResumeLayout(False)
        Me.tabSensors.PerformLayout()
        Me.gbRecording.ResumeLayout(False)
        Me.gbRecording.PerformLayout()
        Me.gbFinalPosition.ResumeLayout(False)
        Me.gbFinalPosition.PerformLayout()
        Me.gbActualPosition.ResumeLayout(False)
        Me.gbActualPosition.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
