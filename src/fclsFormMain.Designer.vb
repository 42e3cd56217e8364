Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpgTuning = New System.Windows.Forms.TabPage
        Me.gpbMPoles = New System.Windows.Forms.GroupBox
        Me.nudMPoles = New System.Windows.Forms.NumericUpDown
        Me.gpbDrivetune = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblDeadband = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.hsbDeadband = New System.Windows.Forms.HScrollBar
        Me.lblOffset = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.hsbOffset = New System.Windows.Forms.HScrollBar
        Me.lblGainScale = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.hsbGainScale = New System.Windows.Forms.HScrollBar
        Me.lblGainDerv = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.hsbGainDerv = New System.Windows.Forms.HScrollBar
        Me.lblGainIntg = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.hsbGainIntg = New System.Windows.Forms.HScrollBar
        Me.lblGainProp = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.hsbGainProp = New System.Windows.Forms.HScrollBar
        Me.gpbPwrOnDelay = New System.Windows.Forms.GroupBox
        Me.lblPwrOnDelay = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.hsbPwrOnDelay = New System.Windows.Forms.HScrollBar
        Me.gpbActuatorSU = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAccel = New System.Windows.Forms.Label
        Me.lblCurrentPeak = New System.Windows.Forms.Label
        Me.lblSpdRet = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblSpdExt = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.hsbAccel = New System.Windows.Forms.HScrollBar
        Me.hsbCurrentPeak = New System.Windows.Forms.HScrollBar
        Me.hsbSpdRet = New System.Windows.Forms.HScrollBar
        Me.hsbSpdExt = New System.Windows.Forms.HScrollBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.gpbValveSpec = New System.Windows.Forms.GroupBox
        Me.txtLead = New System.Windows.Forms.TextBox
        Me.txtStroke = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tpgHoming = New System.Windows.Forms.TabPage
        Me.gpbHomeOffset = New System.Windows.Forms.GroupBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.chkResZero = New System.Windows.Forms.CheckBox
        Me.lblOffsetHome = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.hsbOffsetHome = New System.Windows.Forms.HScrollBar
        Me.gpbHomeDir = New System.Windows.Forms.GroupBox
        Me.optHomeExt = New System.Windows.Forms.RadioButton
        Me.optHomeRet = New System.Windows.Forms.RadioButton
        Me.gpbLVDTSU = New System.Windows.Forms.GroupBox
        Me.gpbSetReadPos = New System.Windows.Forms.GroupBox
        Me.btnSendPosExt = New System.Windows.Forms.Button
        Me.btnReadPosExt = New System.Windows.Forms.Button
        Me.Label43 = New System.Windows.Forms.Label
        Me.lblPositionExt = New System.Windows.Forms.Label
        Me.hsbPositionExt = New System.Windows.Forms.HScrollBar
        Me.btnSendPosRet = New System.Windows.Forms.Button
        Me.btnReadPosRet = New System.Windows.Forms.Button
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblPositionRet = New System.Windows.Forms.Label
        Me.hsbPositionRet = New System.Windows.Forms.HScrollBar
        Me.btnReadLVDTExt = New System.Windows.Forms.Button
        Me.btnReadLVDTRet = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.gpbHomeMode = New System.Windows.Forms.GroupBox
        Me.optUseLVDT = New System.Windows.Forms.RadioButton
        Me.optHomeLVDT = New System.Windows.Forms.RadioButton
        Me.optHomeStallLimit = New System.Windows.Forms.RadioButton
        Me.optHomeStall = New System.Windows.Forms.RadioButton
        Me.optHomeLimit = New System.Windows.Forms.RadioButton
        Me.Label34 = New System.Windows.Forms.Label
        Me.lblSpdHome = New System.Windows.Forms.Label
        Me.lblCurrentHome = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.hsbSpdHome = New System.Windows.Forms.HScrollBar
        Me.hsbCurrentHome = New System.Windows.Forms.HScrollBar
        Me.tpgCommand = New System.Windows.Forms.TabPage
        Me.gpbEmgPosition = New System.Windows.Forms.GroupBox
        Me.lblPositionEmg = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.hsbPositionEmg = New System.Windows.Forms.HScrollBar
        Me.gpbCommandLoss = New System.Windows.Forms.GroupBox
        Me.optFailDisengage = New System.Windows.Forms.RadioButton
        Me.optFailHold = New System.Windows.Forms.RadioButton
        Me.optFailRet = New System.Windows.Forms.RadioButton
        Me.optFailExt = New System.Windows.Forms.RadioButton
        Me.lblSpdMoveLOR = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.hsbSpdMoveLOR = New System.Windows.Forms.HScrollBar
        Me.gpbValveSeat = New System.Windows.Forms.GroupBox
        Me.lblCurrentSeat = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.hsbCurrentSeat = New System.Windows.Forms.HScrollBar
        Me.lblCutoffLT = New System.Windows.Forms.Label
        Me.lblIdCutoffLT = New System.Windows.Forms.Label
        Me.hsbCutoffLT = New System.Windows.Forms.HScrollBar
        Me.chkTorque = New System.Windows.Forms.CheckBox
        Me.lblCutoffUT = New System.Windows.Forms.Label
        Me.lblIdCutoffUT = New System.Windows.Forms.Label
        Me.hsbCutoffUT = New System.Windows.Forms.HScrollBar
        Me.gpbCommandSource = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.optFollow10v = New System.Windows.Forms.RadioButton
        Me.optFollow420 = New System.Windows.Forms.RadioButton
        Me.btnSendRefSource = New System.Windows.Forms.Button
        Me.btnReadRefSource = New System.Windows.Forms.Button
        Me.lblPositionSer = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.hsbPositionSer = New System.Windows.Forms.HScrollBar
        Me.gpbCommandDir = New System.Windows.Forms.GroupBox
        Me.opt4maExt = New System.Windows.Forms.RadioButton
        Me.opt4maRet = New System.Windows.Forms.RadioButton
        Me.tpgFault = New System.Windows.Forms.TabPage
        Me.gpbFaultOc = New System.Windows.Forms.GroupBox
        Me.lstFaultOc = New System.Windows.Forms.ListBox
        Me.btnResetFaultOc = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.btnReadFaultOc = New System.Windows.Forms.Button
        Me.gpbFollowError = New System.Windows.Forms.GroupBox
        Me.lblFaultDelay = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.hsbFaultDelay = New System.Windows.Forms.HScrollBar
        Me.lblFollowError = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.hsbFollowError = New System.Windows.Forms.HScrollBar
        Me.gpbFaultAssign = New System.Windows.Forms.GroupBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.chkFltOutput83 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput82 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput73 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput72 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput63 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput62 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput53 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput52 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput43 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput42 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput33 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput32 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput23 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput22 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput13 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput12 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput81 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput71 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput61 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput51 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput41 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput31 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput21 = New System.Windows.Forms.CheckBox
        Me.chkFltOutput11 = New System.Windows.Forms.CheckBox
        Me.tpgMonDrive = New System.Windows.Forms.TabPage
        Me.lblLiteStop = New System.Windows.Forms.Label
        Me.lblLiteMon = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.lblCRC = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.lblNumBytes = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.lblFCode = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.lblIDNum = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.lblMonData = New System.Windows.Forms.Label
        Me.btnMonStop = New System.Windows.Forms.Button
        Me.btnMonStart = New System.Windows.Forms.Button
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.lblOutput15 = New System.Windows.Forms.Label
        Me.lblOutput14 = New System.Windows.Forms.Label
        Me.lblOutput13 = New System.Windows.Forms.Label
        Me.lblOutput12 = New System.Windows.Forms.Label
        Me.lblOutput11 = New System.Windows.Forms.Label
        Me.lblOutput10 = New System.Windows.Forms.Label
        Me.lblOutput9 = New System.Windows.Forms.Label
        Me.lblOutput8 = New System.Windows.Forms.Label
        Me.lblOutput7 = New System.Windows.Forms.Label
        Me.lblOutput6 = New System.Windows.Forms.Label
        Me.lblOutput5 = New System.Windows.Forms.Label
        Me.lblOutput4 = New System.Windows.Forms.Label
        Me.lblOutput3 = New System.Windows.Forms.Label
        Me.lblOutput2 = New System.Windows.Forms.Label
        Me.lblOutput1 = New System.Windows.Forms.Label
        Me.lblOutput0 = New System.Windows.Forms.Label
        Me.lblInput15 = New System.Windows.Forms.Label
        Me.lblInput14 = New System.Windows.Forms.Label
        Me.lblInput13 = New System.Windows.Forms.Label
        Me.lblInput12 = New System.Windows.Forms.Label
        Me.lblInput11 = New System.Windows.Forms.Label
        Me.lblInput10 = New System.Windows.Forms.Label
        Me.lblInput9 = New System.Windows.Forms.Label
        Me.lblInput8 = New System.Windows.Forms.Label
        Me.lblInput7 = New System.Windows.Forms.Label
        Me.lblInput6 = New System.Windows.Forms.Label
        Me.lblInput5 = New System.Windows.Forms.Label
        Me.lblInput4 = New System.Windows.Forms.Label
        Me.lblInput3 = New System.Windows.Forms.Label
        Me.lblInput2 = New System.Windows.Forms.Label
        Me.lblInput1 = New System.Windows.Forms.Label
        Me.lblInput0 = New System.Windows.Forms.Label
        Me.lblFault15 = New System.Windows.Forms.Label
        Me.lblFault14 = New System.Windows.Forms.Label
        Me.lblFault13 = New System.Windows.Forms.Label
        Me.lblFault12 = New System.Windows.Forms.Label
        Me.lblFault11 = New System.Windows.Forms.Label
        Me.lblFault10 = New System.Windows.Forms.Label
        Me.lblFault9 = New System.Windows.Forms.Label
        Me.lblFault8 = New System.Windows.Forms.Label
        Me.lblFault7 = New System.Windows.Forms.Label
        Me.lblFault6 = New System.Windows.Forms.Label
        Me.lblFault5 = New System.Windows.Forms.Label
        Me.lblFault4 = New System.Windows.Forms.Label
        Me.lblFault3 = New System.Windows.Forms.Label
        Me.lblFault2 = New System.Windows.Forms.Label
        Me.lblFault1 = New System.Windows.Forms.Label
        Me.lblFault0 = New System.Windows.Forms.Label
        Me.gpbMonStatus = New System.Windows.Forms.GroupBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.btnResetPlus = New System.Windows.Forms.Button
        Me.btnResetMinus = New System.Windows.Forms.Button
        Me.chkTempF = New System.Windows.Forms.CheckBox
        Me.lblTemperature = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.lblPeakPlus = New System.Windows.Forms.Label
        Me.lblPeakMinus = New System.Windows.Forms.Label
        Me.lblCurrentMon = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblReadError = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblAbsPos = New System.Windows.Forms.Label
        Me.lblZeroOS = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblLVDTPos = New System.Windows.Forms.Label
        Me.lblActualPos = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblFeedbackOut = New System.Windows.Forms.Label
        Me.lblCommandPos = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.tpgUDLoad = New System.Windows.Forms.TabPage
        Me.gpbVersion = New System.Windows.Forms.GroupBox
        Me.optVersionS = New System.Windows.Forms.RadioButton
        Me.optVersionR = New System.Windows.Forms.RadioButton
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.gpbScan = New System.Windows.Forms.GroupBox
        Me.btnScanStop = New System.Windows.Forms.Button
        Me.lblNumFound = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.lstDriveID = New System.Windows.Forms.ListBox
        Me.btnScanStart = New System.Windows.Forms.Button
        Me.gpbIDNumber = New System.Windows.Forms.GroupBox
        Me.txtIDNumber = New System.Windows.Forms.TextBox
        Me.btnReadIDNum = New System.Windows.Forms.Button
        Me.btnSendIDNum = New System.Windows.Forms.Button
        Me.gpbDriveComm = New System.Windows.Forms.GroupBox
        Me.btnRead = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.pgbCommStatus = New System.Windows.Forms.ProgressBar
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label83 = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.lblFileStatus = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.lblMainStatus = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.sbpPanel0 = New System.Windows.Forms.StatusBarPanel
        Me.sbpPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.sbpPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.sbpPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog
        Me.docPrinter = New System.Drawing.Printing.PrintDocument
        Me.srlPort = New System.IO.Ports.SerialPort(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuComm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPortSet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCom1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCom2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCom3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCom4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCom5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLineSet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRS232 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRS485 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDuplex = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHyphen1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAutoDetect = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuIDPrompt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1.SuspendLayout()
        Me.tpgTuning.SuspendLayout()
        Me.gpbMPoles.SuspendLayout()
        CType(Me.nudMPoles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbDrivetune.SuspendLayout()
        Me.gpbPwrOnDelay.SuspendLayout()
        Me.gpbActuatorSU.SuspendLayout()
        Me.gpbValveSpec.SuspendLayout()
        Me.tpgHoming.SuspendLayout()
        Me.gpbHomeOffset.SuspendLayout()
        Me.gpbHomeDir.SuspendLayout()
        Me.gpbLVDTSU.SuspendLayout()
        Me.gpbSetReadPos.SuspendLayout()
        Me.gpbHomeMode.SuspendLayout()
        Me.tpgCommand.SuspendLayout()
        Me.gpbEmgPosition.SuspendLayout()
        Me.gpbCommandLoss.SuspendLayout()
        Me.gpbValveSeat.SuspendLayout()
        Me.gpbCommandSource.SuspendLayout()
        Me.gpbCommandDir.SuspendLayout()
        Me.tpgFault.SuspendLayout()
        Me.gpbFaultOc.SuspendLayout()
        Me.gpbFollowError.SuspendLayout()
        Me.gpbFaultAssign.SuspendLayout()
        Me.tpgMonDrive.SuspendLayout()
        Me.gpbMonStatus.SuspendLayout()
        Me.tpgUDLoad.SuspendLayout()
        Me.gpbVersion.SuspendLayout()
        Me.gpbScan.SuspendLayout()
        Me.gpbIDNumber.SuspendLayout()
        Me.gpbDriveComm.SuspendLayout()
        CType(Me.sbpPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgTuning)
        Me.TabControl1.Controls.Add(Me.tpgHoming)
        Me.TabControl1.Controls.Add(Me.tpgCommand)
        Me.TabControl1.Controls.Add(Me.tpgFault)
        Me.TabControl1.Controls.Add(Me.tpgMonDrive)
        Me.TabControl1.Controls.Add(Me.tpgUDLoad)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(790, 538)
        Me.TabControl1.TabIndex = 0
        '
        'tpgTuning
        '
        Me.tpgTuning.Controls.Add(Me.gpbMPoles)
        Me.tpgTuning.Controls.Add(Me.gpbDrivetune)
        Me.tpgTuning.Controls.Add(Me.gpbPwrOnDelay)
        Me.tpgTuning.Controls.Add(Me.gpbActuatorSU)
        Me.tpgTuning.Controls.Add(Me.gpbValveSpec)
        Me.tpgTuning.Location = New System.Drawing.Point(4, 22)
        Me.tpgTuning.Name = "tpgTuning"
        Me.tpgTuning.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.tpgTuning.Size = New System.Drawing.Size(782, 512)
        Me.tpgTuning.TabIndex = 0
        Me.tpgTuning.Text = "Tuning Setup"
        Me.tpgTuning.UseVisualStyleBackColor = True
        '
        'gpbMPoles
        '
        Me.gpbMPoles.Controls.Add(Me.nudMPoles)
        Me.gpbMPoles.ForeColor = System.Drawing.Color.Navy
        Me.gpbMPoles.Location = New System.Drawing.Point(261, 13)
        Me.gpbMPoles.Name = "gpbMPoles"
        Me.gpbMPoles.Size = New System.Drawing.Size(120, 159)
        Me.gpbMPoles.TabIndex = 4
        Me.gpbMPoles.TabStop = False
        Me.gpbMPoles.Text = "Motor poles"
        '
        'nudMPoles
        '
        Me.nudMPoles.BackColor = System.Drawing.Color.White
        Me.nudMPoles.Cursor = System.Windows.Forms.Cursors.Hand
        Me.nudMPoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMPoles.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudMPoles.Location = New System.Drawing.Point(30, 65)
        Me.nudMPoles.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudMPoles.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudMPoles.Name = "nudMPoles"
        Me.nudMPoles.ReadOnly = True
        Me.nudMPoles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nudMPoles.Size = New System.Drawing.Size(63, 28)
        Me.nudMPoles.TabIndex = 0
        Me.nudMPoles.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMPoles.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'gpbDrivetune
        '
        Me.gpbDrivetune.Controls.Add(Me.Label25)
        Me.gpbDrivetune.Controls.Add(Me.lblDeadband)
        Me.gpbDrivetune.Controls.Add(Me.Label24)
        Me.gpbDrivetune.Controls.Add(Me.hsbDeadband)
        Me.gpbDrivetune.Controls.Add(Me.lblOffset)
        Me.gpbDrivetune.Controls.Add(Me.Label22)
        Me.gpbDrivetune.Controls.Add(Me.hsbOffset)
        Me.gpbDrivetune.Controls.Add(Me.lblGainScale)
        Me.gpbDrivetune.Controls.Add(Me.Label20)
        Me.gpbDrivetune.Controls.Add(Me.hsbGainScale)
        Me.gpbDrivetune.Controls.Add(Me.lblGainDerv)
        Me.gpbDrivetune.Controls.Add(Me.Label18)
        Me.gpbDrivetune.Controls.Add(Me.hsbGainDerv)
        Me.gpbDrivetune.Controls.Add(Me.lblGainIntg)
        Me.gpbDrivetune.Controls.Add(Me.Label16)
        Me.gpbDrivetune.Controls.Add(Me.hsbGainIntg)
        Me.gpbDrivetune.Controls.Add(Me.lblGainProp)
        Me.gpbDrivetune.Controls.Add(Me.Label14)
        Me.gpbDrivetune.Controls.Add(Me.hsbGainProp)
        Me.gpbDrivetune.ForeColor = System.Drawing.Color.Navy
        Me.gpbDrivetune.Location = New System.Drawing.Point(387, 95)
        Me.gpbDrivetune.Name = "gpbDrivetune"
        Me.gpbDrivetune.Size = New System.Drawing.Size(382, 391)
        Me.gpbDrivetune.TabIndex = 3
        Me.gpbDrivetune.TabStop = False
        Me.gpbDrivetune.Text = "Drive tuning"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(162, 330)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 14)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "-< 0 >+"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeadband
        '
        Me.lblDeadband.BackColor = System.Drawing.Color.White
        Me.lblDeadband.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeadband.ForeColor = System.Drawing.Color.Black
        Me.lblDeadband.Location = New System.Drawing.Point(317, 264)
        Me.lblDeadband.Name = "lblDeadband"
        Me.lblDeadband.Size = New System.Drawing.Size(47, 20)
        Me.lblDeadband.TabIndex = 23
        Me.lblDeadband.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(16, 270)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(120, 14)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "Deadband (% +/-)"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbDeadband
        '
        Me.hsbDeadband.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbDeadband.Location = New System.Drawing.Point(16, 284)
        Me.hsbDeadband.Maximum = 107
        Me.hsbDeadband.Name = "hsbDeadband"
        Me.hsbDeadband.Size = New System.Drawing.Size(348, 21)
        Me.hsbDeadband.TabIndex = 21
        Me.hsbDeadband.Value = 1
        '
        'lblOffset
        '
        Me.lblOffset.BackColor = System.Drawing.Color.White
        Me.lblOffset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOffset.ForeColor = System.Drawing.Color.Black
        Me.lblOffset.Location = New System.Drawing.Point(317, 327)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(47, 20)
        Me.lblOffset.TabIndex = 20
        Me.lblOffset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(16, 333)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 14)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "Offset (% / 1rev.)"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbOffset
        '
        Me.hsbOffset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbOffset.Location = New System.Drawing.Point(16, 347)
        Me.hsbOffset.Maximum = 264
        Me.hsbOffset.Minimum = -255
        Me.hsbOffset.Name = "hsbOffset"
        Me.hsbOffset.Size = New System.Drawing.Size(348, 20)
        Me.hsbOffset.TabIndex = 18
        Me.hsbOffset.Value = 1
        '
        'lblGainScale
        '
        Me.lblGainScale.BackColor = System.Drawing.Color.White
        Me.lblGainScale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGainScale.ForeColor = System.Drawing.Color.Black
        Me.lblGainScale.Location = New System.Drawing.Point(317, 202)
        Me.lblGainScale.Name = "lblGainScale"
        Me.lblGainScale.Size = New System.Drawing.Size(47, 20)
        Me.lblGainScale.TabIndex = 17
        Me.lblGainScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(16, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 14)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "Gain scaling factor (%)"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbGainScale
        '
        Me.hsbGainScale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbGainScale.Location = New System.Drawing.Point(16, 222)
        Me.hsbGainScale.Maximum = 264
        Me.hsbGainScale.Name = "hsbGainScale"
        Me.hsbGainScale.Size = New System.Drawing.Size(348, 21)
        Me.hsbGainScale.TabIndex = 15
        '
        'lblGainDerv
        '
        Me.lblGainDerv.BackColor = System.Drawing.Color.White
        Me.lblGainDerv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGainDerv.ForeColor = System.Drawing.Color.Black
        Me.lblGainDerv.Location = New System.Drawing.Point(317, 147)
        Me.lblGainDerv.Name = "lblGainDerv"
        Me.lblGainDerv.Size = New System.Drawing.Size(47, 20)
        Me.lblGainDerv.TabIndex = 14
        Me.lblGainDerv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(16, 153)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Derivative gain (%)"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbGainDerv
        '
        Me.hsbGainDerv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbGainDerv.Location = New System.Drawing.Point(16, 166)
        Me.hsbGainDerv.Maximum = 520
        Me.hsbGainDerv.Name = "hsbGainDerv"
        Me.hsbGainDerv.Size = New System.Drawing.Size(348, 21)
        Me.hsbGainDerv.TabIndex = 12
        Me.hsbGainDerv.Value = 1
        '
        'lblGainIntg
        '
        Me.lblGainIntg.BackColor = System.Drawing.Color.White
        Me.lblGainIntg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGainIntg.ForeColor = System.Drawing.Color.Black
        Me.lblGainIntg.Location = New System.Drawing.Point(317, 84)
        Me.lblGainIntg.Name = "lblGainIntg"
        Me.lblGainIntg.Size = New System.Drawing.Size(47, 20)
        Me.lblGainIntg.TabIndex = 11
        Me.lblGainIntg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(16, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 14)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Integral gain (%)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbGainIntg
        '
        Me.hsbGainIntg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbGainIntg.Location = New System.Drawing.Point(16, 104)
        Me.hsbGainIntg.Maximum = 520
        Me.hsbGainIntg.Name = "hsbGainIntg"
        Me.hsbGainIntg.Size = New System.Drawing.Size(348, 21)
        Me.hsbGainIntg.TabIndex = 9
        '
        'lblGainProp
        '
        Me.lblGainProp.BackColor = System.Drawing.Color.White
        Me.lblGainProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGainProp.ForeColor = System.Drawing.Color.Black
        Me.lblGainProp.Location = New System.Drawing.Point(317, 22)
        Me.lblGainProp.Name = "lblGainProp"
        Me.lblGainProp.Size = New System.Drawing.Size(47, 20)
        Me.lblGainProp.TabIndex = 8
        Me.lblGainProp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(16, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 14)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Proportional gain (%)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbGainProp
        '
        Me.hsbGainProp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbGainProp.Location = New System.Drawing.Point(16, 42)
        Me.hsbGainProp.Maximum = 520
        Me.hsbGainProp.Name = "hsbGainProp"
        Me.hsbGainProp.Size = New System.Drawing.Size(348, 20)
        Me.hsbGainProp.TabIndex = 6
        '
        'gpbPwrOnDelay
        '
        Me.gpbPwrOnDelay.Controls.Add(Me.lblPwrOnDelay)
        Me.gpbPwrOnDelay.Controls.Add(Me.Label12)
        Me.gpbPwrOnDelay.Controls.Add(Me.hsbPwrOnDelay)
        Me.gpbPwrOnDelay.ForeColor = System.Drawing.Color.Navy
        Me.gpbPwrOnDelay.Location = New System.Drawing.Point(387, 13)
        Me.gpbPwrOnDelay.Name = "gpbPwrOnDelay"
        Me.gpbPwrOnDelay.Size = New System.Drawing.Size(382, 76)
        Me.gpbPwrOnDelay.TabIndex = 2
        Me.gpbPwrOnDelay.TabStop = False
        Me.gpbPwrOnDelay.Text = "Power On delay"
        '
        'lblPwrOnDelay
        '
        Me.lblPwrOnDelay.BackColor = System.Drawing.Color.White
        Me.lblPwrOnDelay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPwrOnDelay.ForeColor = System.Drawing.Color.Black
        Me.lblPwrOnDelay.Location = New System.Drawing.Point(317, 18)
        Me.lblPwrOnDelay.Name = "lblPwrOnDelay"
        Me.lblPwrOnDelay.Size = New System.Drawing.Size(47, 20)
        Me.lblPwrOnDelay.TabIndex = 8
        Me.lblPwrOnDelay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(16, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 14)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Power on delay (sec.)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbPwrOnDelay
        '
        Me.hsbPwrOnDelay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbPwrOnDelay.Location = New System.Drawing.Point(16, 38)
        Me.hsbPwrOnDelay.Maximum = 109
        Me.hsbPwrOnDelay.Minimum = 1
        Me.hsbPwrOnDelay.Name = "hsbPwrOnDelay"
        Me.hsbPwrOnDelay.Size = New System.Drawing.Size(348, 21)
        Me.hsbPwrOnDelay.TabIndex = 6
        Me.hsbPwrOnDelay.Value = 1
        '
        'gpbActuatorSU
        '
        Me.gpbActuatorSU.Controls.Add(Me.Label10)
        Me.gpbActuatorSU.Controls.Add(Me.lblAccel)
        Me.gpbActuatorSU.Controls.Add(Me.lblCurrentPeak)
        Me.gpbActuatorSU.Controls.Add(Me.lblSpdRet)
        Me.gpbActuatorSU.Controls.Add(Me.Label6)
        Me.gpbActuatorSU.Controls.Add(Me.lblSpdExt)
        Me.gpbActuatorSU.Controls.Add(Me.Label3)
        Me.gpbActuatorSU.Controls.Add(Me.hsbAccel)
        Me.gpbActuatorSU.Controls.Add(Me.hsbCurrentPeak)
        Me.gpbActuatorSU.Controls.Add(Me.hsbSpdRet)
        Me.gpbActuatorSU.Controls.Add(Me.hsbSpdExt)
        Me.gpbActuatorSU.Controls.Add(Me.Label7)
        Me.gpbActuatorSU.ForeColor = System.Drawing.Color.Navy
        Me.gpbActuatorSU.Location = New System.Drawing.Point(14, 185)
        Me.gpbActuatorSU.Name = "gpbActuatorSU"
        Me.gpbActuatorSU.Size = New System.Drawing.Size(367, 301)
        Me.gpbActuatorSU.TabIndex = 1
        Me.gpbActuatorSU.TabStop = False
        Me.gpbActuatorSU.Text = "Actuator setup"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(16, 238)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 14)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Acceleration time (sec.)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblAccel
        '
        Me.lblAccel.BackColor = System.Drawing.Color.White
        Me.lblAccel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAccel.ForeColor = System.Drawing.Color.Black
        Me.lblAccel.Location = New System.Drawing.Point(304, 232)
        Me.lblAccel.Name = "lblAccel"
        Me.lblAccel.Size = New System.Drawing.Size(47, 20)
        Me.lblAccel.TabIndex = 9
        Me.lblAccel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCurrentPeak
        '
        Me.lblCurrentPeak.BackColor = System.Drawing.Color.White
        Me.lblCurrentPeak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentPeak.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentPeak.Location = New System.Drawing.Point(304, 169)
        Me.lblCurrentPeak.Name = "lblCurrentPeak"
        Me.lblCurrentPeak.Size = New System.Drawing.Size(47, 20)
        Me.lblCurrentPeak.TabIndex = 8
        Me.lblCurrentPeak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSpdRet
        '
        Me.lblSpdRet.BackColor = System.Drawing.Color.White
        Me.lblSpdRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdRet.ForeColor = System.Drawing.Color.Black
        Me.lblSpdRet.Location = New System.Drawing.Point(304, 100)
        Me.lblSpdRet.Name = "lblSpdRet"
        Me.lblSpdRet.Size = New System.Drawing.Size(47, 20)
        Me.lblSpdRet.TabIndex = 7
        Me.lblSpdRet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(16, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 14)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Rated motor current (amps.)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblSpdExt
        '
        Me.lblSpdExt.BackColor = System.Drawing.Color.White
        Me.lblSpdExt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpdExt.ForeColor = System.Drawing.Color.Black
        Me.lblSpdExt.Location = New System.Drawing.Point(304, 37)
        Me.lblSpdExt.Name = "lblSpdExt"
        Me.lblSpdExt.Size = New System.Drawing.Size(47, 21)
        Me.lblSpdExt.TabIndex = 5
        Me.lblSpdExt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(16, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Extend speed (in./sec.)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbAccel
        '
        Me.hsbAccel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbAccel.Location = New System.Drawing.Point(16, 252)
        Me.hsbAccel.Maximum = 1009
        Me.hsbAccel.Name = "hsbAccel"
        Me.hsbAccel.Size = New System.Drawing.Size(335, 20)
        Me.hsbAccel.TabIndex = 3
        Me.hsbAccel.Value = 1
        '
        'hsbCurrentPeak
        '
        Me.hsbCurrentPeak.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbCurrentPeak.Location = New System.Drawing.Point(16, 189)
        Me.hsbCurrentPeak.Maximum = 2056
        Me.hsbCurrentPeak.Name = "hsbCurrentPeak"
        Me.hsbCurrentPeak.Size = New System.Drawing.Size(335, 21)
        Me.hsbCurrentPeak.TabIndex = 2
        '
        'hsbSpdRet
        '
        Me.hsbSpdRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbSpdRet.Location = New System.Drawing.Point(16, 120)
        Me.hsbSpdRet.Maximum = 4104
        Me.hsbSpdRet.Minimum = 1
        Me.hsbSpdRet.Name = "hsbSpdRet"
        Me.hsbSpdRet.Size = New System.Drawing.Size(335, 21)
        Me.hsbSpdRet.TabIndex = 1
        Me.hsbSpdRet.Value = 1
        '
        'hsbSpdExt
        '
        Me.hsbSpdExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbSpdExt.Location = New System.Drawing.Point(16, 58)
        Me.hsbSpdExt.Maximum = 4104
        Me.hsbSpdExt.Minimum = 1
        Me.hsbSpdExt.Name = "hsbSpdExt"
        Me.hsbSpdExt.Size = New System.Drawing.Size(335, 20)
        Me.hsbSpdExt.TabIndex = 0
        Me.hsbSpdExt.Value = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(16, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Retract speed (in./sec.)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'gpbValveSpec
        '
        Me.gpbValveSpec.Controls.Add(Me.txtLead)
        Me.gpbValveSpec.Controls.Add(Me.txtStroke)
        Me.gpbValveSpec.Controls.Add(Me.Label2)
        Me.gpbValveSpec.Controls.Add(Me.Label1)
        Me.gpbValveSpec.ForeColor = System.Drawing.Color.Navy
        Me.gpbValveSpec.Location = New System.Drawing.Point(14, 13)
        Me.gpbValveSpec.Name = "gpbValveSpec"
        Me.gpbValveSpec.Size = New System.Drawing.Size(230, 159)
        Me.gpbValveSpec.TabIndex = 0
        Me.gpbValveSpec.TabStop = False
        Me.gpbValveSpec.Text = "Valve specifications"
        '
        'txtLead
        '
        Me.txtLead.Location = New System.Drawing.Point(66, 124)
        Me.txtLead.Name = "txtLead"
        Me.txtLead.Size = New System.Drawing.Size(84, 19)
        Me.txtLead.TabIndex = 3
        Me.txtLead.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStroke
        '
        Me.txtStroke.Location = New System.Drawing.Point(66, 57)
        Me.txtStroke.Name = "txtStroke"
        Me.txtStroke.Size = New System.Drawing.Size(84, 19)
        Me.txtStroke.TabIndex = 2
        Me.txtStroke.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(22, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Screw lead (in./rev.) :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(30, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Valve stroke (inches) :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpgHoming
        '
        Me.tpgHoming.BackColor = System.Drawing.Color.Silver
        Me.tpgHoming.Controls.Add(Me.gpbHomeOffset)
        Me.tpgHoming.Controls.Add(Me.gpbHomeDir)
        Me.tpgHoming.Controls.Add(Me.gpbLVDTSU)
        Me.tpgHoming.Controls.Add(Me.gpbHomeMode)
        Me.tpgHoming.Location = New System.Drawing.Point(4, 22)
        Me.tpgHoming.Margin = New System.Windows.Forms.Padding(0)
        Me.tpgHoming.Name = "tpgHoming"
        Me.tpgHoming.Size = New System.Drawing.Size(782, 512)
        Me.tpgHoming.TabIndex = 1
        Me.tpgHoming.Text = "Homing Setup"
        Me.tpgHoming.UseVisualStyleBackColor = True
        '
        'gpbHomeOffset
        '
        Me.gpbHomeOffset.Controls.Add(Me.Label40)
        Me.gpbHomeOffset.Controls.Add(Me.chkResZero)
        Me.gpbHomeOffset.Controls.Add(Me.lblOffsetHome)
        Me.gpbHomeOffset.Controls.Add(Me.Label39)
        Me.gpbHomeOffset.Controls.Add(Me.hsbOffsetHome)
        Me.gpbHomeOffset.ForeColor = System.Drawing.Color.Navy
        Me.gpbHomeOffset.Location = New System.Drawing.Point(13, 106)
        Me.gpbHomeOffset.Name = "gpbHomeOffset"
        Me.gpbHomeOffset.Size = New System.Drawing.Size(352, 104)
        Me.gpbHomeOffset.TabIndex = 15
        Me.gpbHomeOffset.TabStop = False
        Me.gpbHomeOffset.Text = "Home offset"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(119, 55)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 14)
        Me.Label40.TabIndex = 13
        Me.Label40.Text = " - <0> +"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkResZero
        '
        Me.chkResZero.Checked = True
        Me.chkResZero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResZero.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkResZero.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResZero.ForeColor = System.Drawing.Color.Black
        Me.chkResZero.Location = New System.Drawing.Point(67, 21)
        Me.chkResZero.Name = "chkResZero"
        Me.chkResZero.Size = New System.Drawing.Size(206, 21)
        Me.chkResZero.TabIndex = 12
        Me.chkResZero.Text = " Do not use resolver zero home offset"
        '
        'lblOffsetHome
        '
        Me.lblOffsetHome.BackColor = System.Drawing.Color.White
        Me.lblOffsetHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOffsetHome.ForeColor = System.Drawing.Color.Black
        Me.lblOffsetHome.Location = New System.Drawing.Point(290, 50)
        Me.lblOffsetHome.Name = "lblOffsetHome"
        Me.lblOffsetHome.Size = New System.Drawing.Size(47, 19)
        Me.lblOffsetHome.TabIndex = 11
        Me.lblOffsetHome.Text = "00.000"
        Me.lblOffsetHome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(20, 55)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(87, 14)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "Home offset (in.)"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbOffsetHome
        '
        Me.hsbOffsetHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbOffsetHome.Location = New System.Drawing.Point(19, 69)
        Me.hsbOffsetHome.Maximum = 32776
        Me.hsbOffsetHome.Minimum = -32767
        Me.hsbOffsetHome.Name = "hsbOffsetHome"
        Me.hsbOffsetHome.Size = New System.Drawing.Size(318, 21)
        Me.hsbOffsetHome.TabIndex = 9
        '
        'gpbHomeDir
        '
        Me.gpbHomeDir.BackColor = System.Drawing.Color.Silver
        Me.gpbHomeDir.Controls.Add(Me.optHomeExt)
        Me.gpbHomeDir.Controls.Add(Me.optHomeRet)
        Me.gpbHomeDir.ForeColor = System.Drawing.Color.Navy
        Me.gpbHomeDir.Location = New System.Drawing.Point(13, 16)
        Me.gpbHomeDir.Name = "gpbHomeDir"
        Me.gpbHomeDir.Size = New System.Drawing.Size(352, 76)
        Me.gpbHomeDir.TabIndex = 14
        Me.gpbHomeDir.TabStop = False
        Me.gpbHomeDir.Text = "Home direction"
        '
        'optHomeExt
        '
        Me.optHomeExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optHomeExt.ForeColor = System.Drawing.Color.Black
        Me.optHomeExt.Location = New System.Drawing.Point(105, 47)
        Me.optHomeExt.Name = "optHomeExt"
        Me.optHomeExt.Size = New System.Drawing.Size(130, 21)
        Me.optHomeExt.TabIndex = 14
        Me.optHomeExt.Text = " Extend to home"
        '
        'optHomeRet
        '
        Me.optHomeRet.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optHomeRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optHomeRet.ForeColor = System.Drawing.Color.Black
        Me.optHomeRet.Location = New System.Drawing.Point(105, 19)
        Me.optHomeRet.Name = "optHomeRet"
        Me.optHomeRet.Size = New System.Drawing.Size(130, 21)
        Me.optHomeRet.TabIndex = 13
        Me.optHomeRet.Text = " Retract to home"
        Me.optHomeRet.UseVisualStyleBackColor = False
        '
        'gpbLVDTSU
        '
        Me.gpbLVDTSU.Controls.Add(Me.gpbSetReadPos)
        Me.gpbLVDTSU.Controls.Add(Me.btnReadLVDTExt)
        Me.gpbLVDTSU.Controls.Add(Me.btnReadLVDTRet)
        Me.gpbLVDTSU.Controls.Add(Me.Label42)
        Me.gpbLVDTSU.Controls.Add(Me.Label41)
        Me.gpbLVDTSU.ForeColor = System.Drawing.Color.Navy
        Me.gpbLVDTSU.Location = New System.Drawing.Point(371, 16)
        Me.gpbLVDTSU.Name = "gpbLVDTSU"
        Me.gpbLVDTSU.Size = New System.Drawing.Size(400, 470)
        Me.gpbLVDTSU.TabIndex = 13
        Me.gpbLVDTSU.TabStop = False
        Me.gpbLVDTSU.Text = "LVDT feedback input setup"
        '
        'gpbSetReadPos
        '
        Me.gpbSetReadPos.Controls.Add(Me.btnSendPosExt)
        Me.gpbSetReadPos.Controls.Add(Me.btnReadPosExt)
        Me.gpbSetReadPos.Controls.Add(Me.Label43)
        Me.gpbSetReadPos.Controls.Add(Me.lblPositionExt)
        Me.gpbSetReadPos.Controls.Add(Me.hsbPositionExt)
        Me.gpbSetReadPos.Controls.Add(Me.btnSendPosRet)
        Me.gpbSetReadPos.Controls.Add(Me.btnReadPosRet)
        Me.gpbSetReadPos.Controls.Add(Me.Label45)
        Me.gpbSetReadPos.Controls.Add(Me.lblPositionRet)
        Me.gpbSetReadPos.Controls.Add(Me.hsbPositionRet)
        Me.gpbSetReadPos.Location = New System.Drawing.Point(6, 229)
        Me.gpbSetReadPos.Name = "gpbSetReadPos"
        Me.gpbSetReadPos.Size = New System.Drawing.Size(387, 237)
        Me.gpbSetReadPos.TabIndex = 19
        Me.gpbSetReadPos.TabStop = False
        Me.gpbSetReadPos.Text = "Set/Read stored position directly"
        '
        'btnSendPosExt
        '
        Me.btnSendPosExt.Cursor = System.Windows.Forms.Cursors.Hand
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
