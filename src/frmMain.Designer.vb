Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmbComPorts = New System.Windows.Forms.ComboBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.grpParams = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TxtMPoles = New System.Windows.Forms.TextBox()
        Me.TxtEncPPR = New System.Windows.Forms.TextBox()
        Me.TxtSLVAddr = New System.Windows.Forms.TextBox()
        Me.TxtIMul = New System.Windows.Forms.TextBox()
        Me.TxtPFAGain = New System.Windows.Forms.TextBox()
        Me.TxtFltTimeCnst = New System.Windows.Forms.TextBox()
        Me.TxtCTrigger = New System.Windows.Forms.TextBox()
        Me.TxtCIGain = New System.Windows.Forms.TextBox()
        Me.TxtCPGain = New System.Windows.Forms.TextBox()
        Me.btnCurrentGainAutoTune = New System.Windows.Forms.Button()
        Me.TxtC_Limit = New System.Windows.Forms.TextBox()
        Me.TxtDVGain = New System.Windows.Forms.TextBox()
        Me.TxtIVGain = New System.Windows.Forms.TextBox()
        Me.TxtPVGain = New System.Windows.Forms.TextBox()
        Me.TxtPDGain = New System.Windows.Forms.TextBox()
        Me.TxtPFFGain = New System.Windows.Forms.TextBox()
        Me.TxtPP_Gain = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnResetDefaults = New System.Windows.Forms.Button()
        Me.btnWriteParams = New System.Windows.Forms.Button()
        Me.btnReadParams = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpStreamData = New System.Windows.Forms.GroupBox()
        Me.lblEncoderDegrees = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblDBG = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblCurrent = New System.Windows.Forms.Label()
        Me.lblCurrentPosition = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.lblEncoder = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ctxMnu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmbPositionErrScale = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbEncoderPosScale = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbCurrentScale = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbSpeedScale = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbGraphScale = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkEnableGraph = New System.Windows.Forms.CheckBox()
        Me.btnSaveGraph = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrWriteEnd = New System.Windows.Forms.Timer(Me.components)
        Me.btnMCommand = New System.Windows.Forms.Button()
        Me.txtMSteps = New System.Windows.Forms.TextBox()
        Me.btnNegM = New System.Windows.Forms.Button()
        Me.btnM1000 = New System.Windows.Forms.Button()
        Me.btnMN1000 = New System.Windows.Forms.Button()
        Me.btnM4000 = New System.Windows.Forms.Button()
        Me.btnMN4000 = New System.Windows.Forms.Button()
        Me.btnMN100 = New System.Windows.Forms.Button()
        Me.btnM100 = New System.Windows.Forms.Button()
        Me.lblErrorScale = New System.Windows.Forms.Label()
        Me.btnGoHome = New System.Windows.Forms.Button()
        Me.BtnStop = New System.Windows.Forms.Button()
        Me.GrpModbus = New System.Windows.Forms.GroupBox()
        Me.LblHearBeat = New System.Windows.Forms.Label()
        Me.CmbPollDelay = New System.Windows.Forms.ComboBox()
        Me.cmbAvailableSlaves = New System.Windows.Forms.ComboBox()
        Me.BtnSearchAvailableSlaves = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CmbSlaveAddress = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSettingsFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingsToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadParametersFromDriveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteParametersToDriveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetParametersToDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableTooltipHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserMaualOnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog()
        Me.OpenDlg = New System.Windows.Forms.OpenFileDialog()
        Me.lblEncoderScale = New System.Windows.Forms.Label()
        Me.lblCurrentScale = New System.Windows.Forms.Label()
        Me.lblSpeedScale = New System.Windows.Forms.Label()
        Me.lblGraphRange = New System.Windows.Forms.Label()
        Me.PBoxPelrizo = New System.Windows.Forms.PictureBox()
        Me.tmrTemp = New System.Windows.Forms.Timer(Me.components)
        Me.cmbGraphOfflineReading = New System.Windows.Forms.ComboBox()
        Me.PBoxVelneVex = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkTestMode = New System.Windows.Forms.CheckBox()
        Me.TxtMotionSpeed = New System.Windows.Forms.TextBox()
        Me.TxtMotionAcceleration = New System.Windows.Forms.TextBox()
        Me.BtnSpeedPlus = New System.Windows.Forms.Button()
        Me.BtnSpeedMinus = New System.Windows.Forms.Button()
        Me.BtnAccMinus = New System.Windows.Forms.Button()
        Me.BtnAccPlus = New System.Windows.Forms.Button()
        Me.BtnEStop = New System.Windows.Forms.Button()
        Me.TxtAbsolutePositionCommand = New System.Windows.Forms.TextBox()
        Me.BtnGoToAbsolutePosition = New System.Windows.Forms.Button()
        Me.BtnSetHome = New System.Windows.Forms.Button()
        Me.ChkTestPlusMinus = New System.Windows.Forms.CheckBox()
        Me.ChkShowError = New System.Windows.Forms.CheckBox()
        Me.ChkShowEncoder = New System.Windows.Forms.CheckBox()
        Me.ChkShowCurrent = New System.Windows.Forms.CheckBox()
        Me.ChkShowSpeed = New System.Windows.Forms.CheckBox()
        Me.BtnMotionSequencer = New System.Windows.Forms.Button()
        Me.BtnStopSearch = New System.Windows.Forms.Button()
        Me.Modbus = New AxMBAXPLib.AxMbaxp()
        Me.TmrMotionTest = New System.Windows.Forms.Timer(Me.components)
        Me.TmrMsgOk = New System.Windows.Forms.Timer(Me.components)
        Me.GrpMotion = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSlaveSearchDisplay = New System.Windows.Forms.Label()
        Me.BtnJogPlus = New System.Windows.Forms.Button()
        Me.BtnJogMinus = New System.Windows.Forms.Button()
        Me.grpParams.SuspendLayout()
        Me.grpStreamData.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMnu1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GrpModbus.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PBoxPelrizo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxVelneVex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Modbus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpMotion.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbComPorts
        '
        Me.cmbComPorts.FormattingEnabled = True
        Me.cmbComPorts.Location = New System.Drawing.Point(8, 19)
        Me.cmbComPorts.Name = "cmbComPorts"
        Me.cmbComPorts.Size = New System.Drawing.Size(81, 21)
        Me.cmbComPorts.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.cmbComPorts, "Choose Serial Port/Virtual Serial Port to connect to.")
        '
        'btnConnect
        '
        Me.btnConnect.ForeColor = System.Drawing.Color.Sienna
        Me.btnConnect.Location = New System.Drawing.Point(123, 17)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(110, 23)
        Me.btnConnect.TabIndex = 48
        Me.btnConnect.Text = "Connect"
        Me.ToolTip1.SetToolTip(Me.btnConnect, "Connect/Disconnect to chosen serial port.")
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.Crimson
        Me.lblStatus.Location = New System.Drawing.Point(6, 45)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 16)
        Me.lblStatus.TabIndex = 156
        Me.lblStatus.Text = "No Connection"
        Me.ToolTip1.SetToolTip(Me.lblStatus, "Serial port connection status.")
        '
        'grpParams
        '
        Me.grpParams.Controls.Add(Me.Label28)
        Me.grpParams.Controls.Add(Me.TxtMPoles)
        Me.grpParams.Controls.Add(Me.TxtEncPPR)
        Me.grpParams.Controls.Add(Me.TxtSLVAddr)
        Me.grpParams.Controls.Add(Me.TxtIMul)
        Me.grpParams.Controls.Add(Me.TxtPFAGain)
        Me.grpParams.Controls.Add(Me.TxtFltTimeCnst)
        Me.grpParams.Controls.Add(Me.TxtCTrigger)
        Me.grpParams.Controls.Add(Me.TxtCIGain)
        Me.grpParams.Controls.Add(Me.TxtCPGain)
        Me.grpParams.Controls.Add(Me.btnCurrentGainAutoTune)
        Me.grpParams.Controls.Add(Me.TxtC_Limit)
        Me.grpParams.Controls.Add(Me.TxtDVGain)
        Me.grpParams.Controls.Add(Me.TxtIVGain)
        Me.grpParams.Controls.Add(Me.TxtPVGain)
        Me.grpParams.Controls.Add(Me.TxtPDGain)
        Me.grpParams.Controls.Add(Me.TxtPFFGain)
        Me.grpParams.Controls.Add(Me.TxtPP_Gain)
        Me.grpParams.Controls.Add(Me.Label13)
        Me.grpParams.Controls.Add(Me.Label10)
        Me.grpParams.Controls.Add(Me.btnResetDefaults)
        Me.grpParams.Controls.Add(Me.btnWriteParams)
        Me.grpParams.Controls.Add(Me.btnReadParams)
        Me.grpParams.Controls.Add(Me.Label19)
        Me.grpParams.Controls.Add(Me.Label18)
        Me.grpParams.Controls.Add(Me.Label17)
        Me.grpParams.Controls.Add(Me.Label16)
        Me.grpParams.Controls.Add(Me.Label15)
        Me.grpParams.Controls.Add(Me.Label11)
        Me.grpParams.Controls.Add(Me.Label8)
        Me.grpParams.Controls.Add(Me.Label7)
        Me.grpParams.Controls.Add(Me.Label6)
        Me.grpParams.Controls.Add(Me.Label5)
        Me.grpParams.Controls.Add(Me.Label4)
        Me.grpParams.Controls.Add(Me.Label3)
        Me.grpParams.Controls.Add(Me.Label2)
        Me.grpParams.Controls.Add(Me.Label1)
        Me.grpParams.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpParams.Location = New System.Drawing.Point(12, 30)
        Me.grpParams.Name = "grpParams"
        Me.grpParams.Size = New System.Drawing.Size(251, 624)
        Me.grpParams.TabIndex = 163
        Me.grpParams.TabStop = False
        Me.grpParams.Text = "Parameters"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.DarkViolet
        Me.Label28.Location = New System.Drawing.Point(33, 432)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(182, 13)
        Me.Label28.TabIndex = 200
        Me.Label28.Text = "Press Enter to Write Parameter"
        '
        'TxtMPoles
        '
        Me.TxtMPoles.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMPoles.Location = New System.Drawing.Point(153, 398)
        Me.TxtMPoles.Name = "TxtMPoles"
        Me.TxtMPoles.Size = New System.Drawing.Size(81, 23)
        Me.TxtMPoles.TabIndex = 186
        Me.ToolTip1.SetToolTip(Me.TxtMPoles, "The number of poles in the motor")
        '
        'TxtEncPPR
        '
        Me.TxtEncPPR.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEncPPR.Location = New System.Drawing.Point(153, 373)
        Me.TxtEncPPR.Name = "TxtEncPPR"
        Me.TxtEncPPR.Size = New System.Drawing.Size(81, 23)
        Me.TxtEncPPR.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.TxtEncPPR, "The encoder CPR setting for the motor")
        '
        'TxtSLVAddr
        '
        Me.TxtSLVAddr.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSLVAddr.Location = New System.Drawing.Point(153, 348)
        Me.TxtSLVAddr.Name = "TxtSLVAddr"
        Me.TxtSLVAddr.Size = New System.Drawing.Size(81, 23)
        Me.TxtSLVAddr.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.TxtSLVAddr, "Slave address of device for modbus RTU communication")
        '
        'TxtIMul
        '
        Me.TxtIMul.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIMul.Location = New System.Drawing.Point(153, 323)
        Me.TxtIMul.Name = "TxtIMul"
        Me.TxtIMul.Size = New System.Drawing.Size(81, 23)
        Me.TxtIMul.TabIndex = 183
        Me.ToolTip1.SetToolTip(Me.TxtIMul, "Input pulse train multiplier to reduce output speed")
        '
        'TxtPFAGain
        '
        Me.TxtPFAGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPFAGain.Location = New System.Drawing.Point(153, 298)
        Me.TxtPFAGain.Name = "TxtPFAGain"
        Me.TxtPFAGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtPFAGain.TabIndex = 182
        Me.ToolTip1.SetToolTip(Me.TxtPFAGain, "Input acceleration feedforward gain In position loop")
        '
        'TxtFltTimeCnst
        '
        Me.TxtFltTimeCnst.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFltTimeCnst.Location = New System.Drawing.Point(153, 273)
        Me.TxtFltTimeCnst.Name = "TxtFltTimeCnst"
        Me.TxtFltTimeCnst.Size = New System.Drawing.Size(81, 23)
        Me.TxtFltTimeCnst.TabIndex = 181
        Me.ToolTip1.SetToolTip(Me.TxtFltTimeCnst, "Input pulse train IIR filter time constant setting")
        '
        'TxtCTrigger
        '
        Me.TxtCTrigger.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCTrigger.Location = New System.Drawing.Point(153, 248)
        Me.TxtCTrigger.Name = "TxtCTrigger"
        Me.TxtCTrigger.Size = New System.Drawing.Size(81, 23)
        Me.TxtCTrigger.TabIndex = 180
        Me.ToolTip1.SetToolTip(Me.TxtCTrigger, "Overload current trigger level setting for LED display")
        '
        'TxtCIGain
        '
        Me.TxtCIGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCIGain.Location = New System.Drawing.Point(153, 223)
        Me.TxtCIGain.Name = "TxtCIGain"
        Me.TxtCIGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtCIGain.TabIndex = 179
        Me.ToolTip1.SetToolTip(Me.TxtCIGain, "Current error integral gain in current control loop")
        '
        'TxtCPGain
        '
        Me.TxtCPGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCPGain.Location = New System.Drawing.Point(153, 198)
        Me.TxtCPGain.Name = "TxtCPGain"
        Me.TxtCPGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtCPGain.TabIndex = 178
        Me.ToolTip1.SetToolTip(Me.TxtCPGain, "Current error proportional gain in current control loop")
        '
        'btnCurrentGainAutoTune
        '
        Me.btnCurrentGainAutoTune.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrentGainAutoTune.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnCurrentGainAutoTune.Location = New System.Drawing.Point(12, 547)
        Me.btnCurrentGainAutoTune.Name = "btnCurrentGainAutoTune"
        Me.btnCurrentGainAutoTune.Size = New System.Drawing.Size(225, 23)
        Me.btnCurrentGainAutoTune.TabIndex = 503
        Me.btnCurrentGainAutoTune.Text = "Current Gains Auto Tune"
        Me.ToolTip1.SetToolTip(Me.btnCurrentGainAutoTune, "Go to index position. Only for drive and motor with index support.")
        Me.btnCurrentGainAutoTune.UseVisualStyleBackColor = True
        '
        'TxtC_Limit
        '
        Me.TxtC_Limit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC_Limit.Location = New System.Drawing.Point(153, 173)
        Me.TxtC_Limit.Name = "TxtC_Limit"
        Me.TxtC_Limit.Size = New System.Drawing.Size(81, 23)
        Me.TxtC_Limit.TabIndex = 177
        Me.ToolTip1.SetToolTip(Me.TxtC_Limit, "Current command limit variable to reduce overheating in specific applications")
        '
        'TxtDVGain
        '
        Me.TxtDVGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDVGain.Location = New System.Drawing.Point(153, 148)
        Me.TxtDVGain.Name = "TxtDVGain"
        Me.TxtDVGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtDVGain.TabIndex = 176
        Me.ToolTip1.SetToolTip(Me.TxtDVGain, "Velocity error (deravative)damping gain in velocity control loop")
        '
        'TxtIVGain
        '
        Me.TxtIVGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIVGain.Location = New System.Drawing.Point(153, 123)
        Me.TxtIVGain.Name = "TxtIVGain"
        Me.TxtIVGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtIVGain.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.TxtIVGain, "Velocity error integral gain in velocity control loop")
        '
        'TxtPVGain
        '
        Me.TxtPVGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPVGain.Location = New System.Drawing.Point(153, 98)
        Me.TxtPVGain.Name = "TxtPVGain"
        Me.TxtPVGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtPVGain.TabIndex = 174
        Me.ToolTip1.SetToolTip(Me.TxtPVGain, "Velocity error proportional gain in velocity control loop")
        '
        'TxtPDGain
        '
        Me.TxtPDGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPDGain.Location = New System.Drawing.Point(153, 73)
        Me.TxtPDGain.Name = "TxtPDGain"
        Me.TxtPDGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtPDGain.TabIndex = 173
        Me.ToolTip1.SetToolTip(Me.TxtPDGain, "Position error (deravative) damping gain in position control loop")
        '
        'TxtPFFGain
        '
        Me.TxtPFFGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPFFGain.Location = New System.Drawing.Point(153, 48)
        Me.TxtPFFGain.Name = "TxtPFFGain"
        Me.TxtPFFGain.Size = New System.Drawing.Size(81, 23)
        Me.TxtPFFGain.TabIndex = 172
        Me.ToolTip1.SetToolTip(Me.TxtPFFGain, "Input velocity feedforward gain in position control loop")
        '
        'TxtPP_Gain
        '
        Me.TxtPP_Gain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPP_Gain.Location = New System.Drawing.Point(153, 23)
        Me.TxtPP_Gain.Name = "TxtPP_Gain"
        Me.TxtPP_Gain.Size = New System.Drawing.Size(81, 23)
        Me.TxtPP_Gain.TabIndex = 171
        Me.ToolTip1.SetToolTip(Me.TxtPP_Gain, "Position error proportional gain in position control loop")
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(7, 277)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(143, 14)
        Me.Label13.TabIndex = 169
        Me.Label13.Text = "Input Filter Time"
        Me.ToolTip1.SetToolTip(Me.Label13, "Input pulse train IIR filter time constant setting")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(7, 353)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(134, 13)
        Me.Label10.TabIndex = 168
        Me.Label10.Text = "Modbus Slave Address"
        Me.ToolTip1.SetToolTip(Me.Label10, "Slave address of device for modbus RTU communication")
        '
        'btnResetDefaults
        '
        Me.btnResetDefaults.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetDefaults.ForeColor = System.Drawing.Color.DarkRed
        Me.btnResetDefaults.Location = New System.Drawing.Point(12, 576)
        Me.btnResetDefaults.Name = "btnResetDefaults"
        Me.btnResetDefaults.Size = New System.Drawing.Size(225, 44)
        Me.btnResetDefaults.TabIndex = 504
        Me.btnResetDefaults.Text = "Reset Parameters of All Drives on Modbus"
        Me.ToolTip1.SetToolTip(Me.btnResetDefaults, "Reset all parameters to default.")
        Me.btnResetDefaults.UseVisualStyleBackColor = True
        '
        'btnWriteParams
        '
        Me.btnWriteParams.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWriteParams.ForeColor = System.Drawing.Color.Indigo
        Me.btnWriteParams.Location = New System.Drawing.Point(12, 482)
        Me.btnWriteParams.Name = "btnWriteParams"
        Me.btnWriteParams.Size = New System.Drawing.Size(225, 27)
        Me.btnWriteParams.TabIndex = 502
        Me.btnWriteParams.Text = "Write Parameters"
        Me.ToolTip1.SetToolTip(Me.btnWriteParams, "Write Parameters to drive but do not save them. Last saved parameters will be res" & _
        "tored when parameters are read or drive is reset.")
        Me.btnWriteParams.UseVisualStyleBackColor = True
        '
        'btnReadParams
        '
        Me.btnReadParams.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReadParams.ForeColor = System.Drawing.Color.Indigo
        Me.btnReadParams.Location = New System.Drawing.Point(12, 449)
        Me.btnReadParams.Name = "btnReadParams"
        Me.btnReadParams.Size = New System.Drawing.Size(225, 27)
        Me.btnReadParams.TabIndex = 501
        Me.btnReadParams.Text = "Read Parameters"
        Me.ToolTip1.SetToolTip(Me.btnReadParams, "Read parameters from drive")
        Me.btnReadParams.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(7, 228)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 13)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Current I Gain"
        Me.ToolTip1.SetToolTip(Me.Label19, "Current error integral gain in current control loop")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(7, 403)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Motor Poles"
        Me.ToolTip1.SetToolTip(Me.Label18, "The number of poles in the motor")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(7, 378)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Encoder CPR"
        Me.ToolTip1.SetToolTip(Me.Label17, "The encoder CPR setting for the motor")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(7, 253)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(127, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Current Trigger Level"
        Me.ToolTip1.SetToolTip(Me.Label16, "Overload current trigger level setting for LED display")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(7, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "FeedForward Gain"
        Me.ToolTip1.SetToolTip(Me.Label15, "Input velocity feedforward gain in position control loop")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(7, 303)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(149, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Acceleration FeedFoward"
        Me.ToolTip1.SetToolTip(Me.Label11, "Input acceleration feedforward gain In position loop")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(7, 328)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Input Multiplier"
        Me.ToolTip1.SetToolTip(Me.Label8, "Input pulse train multiplier to reduce output speed")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(7, 203)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Current P Gain"
        Me.ToolTip1.SetToolTip(Me.Label7, "Current error proportional gain in current control loop")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(7, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Current Limit"
        Me.ToolTip1.SetToolTip(Me.Label6, "Current command limit variable to reduce overheating in specific applications")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(7, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Velocity D Gain"
        Me.ToolTip1.SetToolTip(Me.Label5, "Velocity error (deravative)damping gain in velocity control loop")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(7, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Velocity I Gain"
        Me.ToolTip1.SetToolTip(Me.Label4, "Velocity error integral gain in velocity control loop")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(7, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Velocity P Gain"
        Me.ToolTip1.SetToolTip(Me.Label3, "Velocity error proportional gain in velocity control loop")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Position D Gain"
        Me.ToolTip1.SetToolTip(Me.Label2, "Position error (deravative) damping gain in position control loop")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(7, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Position P Gain"
        Me.ToolTip1.SetToolTip(Me.Label1, "Position error proportional gain in position control loop")
        '
        'grpStreamData
        '
        Me.grpStreamData.Controls.Add(Me.lblEncoderDegrees)
        Me.grpStreamData.Controls.Add(Me.Label24)
        Me.grpStreamData.Controls.Add(Me.Label23)
        Me.grpStreamData.Controls.Add(Me.Label22)
        Me.grpStreamData.Controls.Add(Me.Label21)
        Me.grpStreamData.Controls.Add(Me.lblDBG)
        Me.grpStreamData.Controls.Add(Me.Label20)
        Me.grpStreamData.Controls.Add(Me.lblCurrent)
        Me.grpStreamData.Controls.Add(Me.lblCurrentPosition)
        Me.grpStreamData.Controls.Add(Me.lblSpeed)
        Me.grpStreamData.Controls.Add(Me.lblEncoder)
        Me.grpStreamData.Controls.Add(Me.lblError)
        Me.grpStreamData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpStreamData.ForeColor = System.Drawing.Color.Black
        Me.grpStreamData.Location = New System.Drawing.Point(529, 382)
        Me.grpStreamData.Name = "grpStreamData"
        Me.grpStreamData.Size = New System.Drawing.Size(225, 275)
        Me.grpStreamData.TabIndex = 164
        Me.grpStreamData.TabStop = False
        Me.grpStreamData.Text = "Stream Data"
        '
        'lblEncoderDegrees
        '
        Me.lblEncoderDegrees.BackColor = System.Drawing.Color.Black
        Me.lblEncoderDegrees.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEncoderDegrees.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncoderDegrees.ForeColor = System.Drawing.Color.Orange
        Me.lblEncoderDegrees.Location = New System.Drawing.Point(139, 143)
        Me.lblEncoderDegrees.Name = "lblEncoderDegrees"
        Me.lblEncoderDegrees.Size = New System.Drawing.Size(75, 34)
        Me.lblEncoderDegrees.TabIndex = 175
        Me.lblEncoderDegrees.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.lblEncoderDegrees, "Encoder Position.")
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(6, 183)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(63, 34)
        Me.Label24.TabIndex = 172
        Me.Label24.Text = "Current"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(6, 143)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 34)
        Me.Label23.TabIndex = 171
        Me.Label23.Text = "Encoder Positon"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(6, 103)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 34)
        Me.Label22.TabIndex = 170
        Me.Label22.Text = "Speed"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(6, 63)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(63, 34)
        Me.Label21.TabIndex = 169
        Me.Label21.Text = "Current Position"
        '
        'lblDBG
        '
        Me.lblDBG.BackColor = System.Drawing.Color.LightYellow
        Me.lblDBG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDBG.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBG.ForeColor = System.Drawing.Color.Navy
        Me.lblDBG.Location = New System.Drawing.Point(6, 224)
        Me.lblDBG.Name = "lblDBG"
        Me.lblDBG.Size = New System.Drawing.Size(208, 42)
        Me.lblDBG.TabIndex = 174
        Me.lblDBG.Text = "Status"
        Me.ToolTip1.SetToolTip(Me.lblDBG, "Motion status information of connected drive.")
        Me.lblDBG.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(6, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 34)
        Me.Label20.TabIndex = 168
        Me.Label20.Text = "Position Error"
        '
        'lblCurrent
        '
        Me.lblCurrent.BackColor = System.Drawing.Color.Black
        Me.lblCurrent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrent.ForeColor = System.Drawing.Color.Red
        Me.lblCurrent.Location = New System.Drawing.Point(70, 183)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(144, 34)
        Me.lblCurrent.TabIndex = 5
        Me.lblCurrent.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.lblCurrent, "Current in mA")
        '
        'lblCurrentPosition
        '
        Me.lblCurrentPosition.BackColor = System.Drawing.Color.Black
        Me.lblCurrentPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPosition.ForeColor = System.Drawing.Color.Gold
        Me.lblCurrentPosition.Location = New System.Drawing.Point(70, 63)
        Me.lblCurrentPosition.Name = "lblCurrentPosition"
        Me.lblCurrentPosition.Size = New System.Drawing.Size(144, 34)
        Me.lblCurrentPosition.TabIndex = 4
        Me.lblCurrentPosition.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.lblCurrentPosition, "Current position.")
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.Color.Black
        Me.lblSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeed.ForeColor = System.Drawing.Color.LawnGreen
        Me.lblSpeed.Location = New System.Drawing.Point(70, 103)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(144, 34)
        Me.lblSpeed.TabIndex = 3
        Me.lblSpeed.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.lblSpeed, "Current Speed in RPM")
        '
        'lblEncoder
        '
        Me.lblEncoder.BackColor = System.Drawing.Color.Black
        Me.lblEncoder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEncoder.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.lblEncoder.ForeColor = System.Drawing.Color.Orange
        Me.lblEncoder.Location = New System.Drawing.Point(70, 143)
        Me.lblEncoder.Name = "lblEncoder"
        Me.lblEncoder.Size = New System.Drawing.Size(63, 34)
        Me.lblEncoder.TabIndex = 0
        Me.lblEncoder.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.lblEncoder, "Encoder Position.")
        '
        'lblError
        '
        Me.lblError.BackColor = System.Drawing.Color.Black
        Me.lblError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblError.Location = New System.Drawing.Point(70, 23)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(144, 34)
        Me.lblError.TabIndex = 1
        Me.lblError.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.lblError, "Position error in counts with reference to set position.")
        '
        'Chart1
        '
        Me.Chart1.BorderlineColor = System.Drawing.Color.DarkRed
        Me.Chart1.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart1.BorderlineWidth = 3
        Me.Chart1.BorderSkin.BackColor = System.Drawing.SystemColors.GrayText
        Me.Chart1.BorderSkin.PageColor = System.Drawing.SystemColors.InactiveCaption
        Me.Chart1.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.Emboss
        ChartArea1.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Gray
        ChartArea1.BackColor = System.Drawing.Color.Black
        ChartArea1.BorderColor = System.Drawing.Color.Transparent
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 94.0!
        ChartArea1.InnerPlotPosition.Width = 90.0!
        ChartArea1.InnerPlotPosition.X = 1.5!
        ChartArea1.Name = "ChartArea1"
        ChartArea1.ShadowOffset = 5
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.ContextMenuStrip = Me.ctxMnu1
        Legend1.AutoFitMinFontSize = 6
        Legend1.BackColor = System.Drawing.Color.Black
        Legend1.ForeColor = System.Drawing.Color.White
        Legend1.Name = "Legend1"
        Legend1.Position.Auto = False
        Legend1.Position.Height = 22.0!
        Legend1.Position.Width = 11.0!
        Legend1.Position.X = 88.0!
        Legend1.Position.Y = 66.5!
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(269, 30)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Bright
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.DodgerBlue
        Series1.IsXValueIndexed = True
        Series1.Legend = "Legend1"
        Series1.Name = "Position Error"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Series2.IsXValueIndexed = True
        Series2.Legend = "Legend1"
        Series2.Name = "Encoder Position"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series3.Color = System.Drawing.Color.Red
        Series3.IsXValueIndexed = True
        Series3.Legend = "Legend1"
        Series3.Name = "Current"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.Color = System.Drawing.Color.Lime
        Series4.IsXValueIndexed = True
        Series4.Legend = "Legend1"
        Series4.Name = "Speed"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Series.Add(Series3)
        Me.Chart1.Series.Add(Series4)
        Me.Chart1.Size = New System.Drawing.Size(1064, 337)
        Me.Chart1.TabIndex = 165
        Me.Chart1.Text = "Chart1"
        '
        'ctxMnu1
        '
        Me.ctxMnu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmbPositionErrScale, Me.cmbEncoderPosScale, Me.cmbCurrentScale, Me.cmbSpeedScale, Me.cmbGraphScale, Me.ToolStripSeparator1, Me.mnuSaveGraph})
        Me.ctxMnu1.Name = "ctxMnu1"
        Me.ctxMnu1.Size = New System.Drawing.Size(182, 167)
        '
        'cmbPositionErrScale
        '
        Me.cmbPositionErrScale.Items.AddRange(New Object() {"Error X1", "Error X2", "Error X5", "Error X10", "Error X20", "Error X50", "Error X100", "Error X200", "Error X500", "Error X750", "Error X10000"})
        Me.cmbPositionErrScale.Name = "cmbPositionErrScale"
        Me.cmbPositionErrScale.Size = New System.Drawing.Size(121, 23)
        Me.cmbPositionErrScale.Text = "Position Error Scale"
        '
        'cmbEncoderPosScale
        '
        Me.cmbEncoderPosScale.Items.AddRange(New Object() {"Encoder X1", "Encoder X2", "Encoder X5", "Encoder X10", "Encoder X20", "Encoder X50", "Encoder X100", "Encoder X10000"})
        Me.cmbEncoderPosScale.Name = "cmbEncoderPosScale"
        Me.cmbEncoderPosScale.Size = New System.Drawing.Size(121, 23)
        Me.cmbEncoderPosScale.Text = "Encoder Positon Scale"
        '
        'cmbCurrentScale
        '
        Me.cmbCurrentScale.Items.AddRange(New Object() {"Current X1", "Current X2", "Current X5", "Current X10", "Current X20", "Current X50", "Current X100", "Current X10000"})
        Me.cmbCurrentScale.Name = "cmbCurrentScale"
        Me.cmbCurrentScale.Size = New System.Drawing.Size(121, 23)
        Me.cmbCurrentScale.Text = "Current Scale"
        '
        'cmbSpeedScale
        '
        Me.cmbSpeedScale.Items.AddRange(New Object() {"Speed X1", "Speed X2", "Speed X5", "Speed X10", "Speed X20", "Speed X50", "Speed X100", "Speed X10000"})
        Me.cmbSpeedScale.Name = "cmbSpeedScale"
        Me.cmbSpeedScale.Size = New System.Drawing.Size(121, 23)
        Me.cmbSpeedScale.Tag = "Speed Scale"
        Me.cmbSpeedScale.Text = "Speed Scale"
        '
        'cmbGraphScale
        '
        Me.cmbGraphScale.Items.AddRange(New Object() {"Graph Range 50", "Graph Range 100", "Graph Range 150", "Graph Range 200", "Graph Range 250", "Graph Range 500", "Graph Range 750", "Graph Range 1000", "Graph Range 1250", "Graph Range 1500", "Graph Range 1750", "Graph Range 2000", "Graph Range 2500", "Graph Range 5000"})
        Me.cmbGraphScale.Name = "cmbGraphScale"
        Me.cmbGraphScale.Size = New System.Drawing.Size(121, 23)
        Me.cmbGraphScale.Text = "Graph Scale"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(178, 6)
        '
        'mnuSaveGraph
        '
        Me.mnuSaveGraph.Name = "mnuSaveGraph"
        Me.mnuSaveGraph.Size = New System.Drawing.Size(181, 22)
        Me.mnuSaveGraph.Text = "Save Graph to file"
        '
        'chkEnableGraph
        '
        Me.chkEnableGraph.AutoSize = True
        Me.chkEnableGraph.BackColor = System.Drawing.Color.White
        Me.chkEnableGraph.Location = New System.Drawing.Point(1224, 49)
        Me.chkEnableGraph.Name = "chkEnableGraph"
        Me.chkEnableGraph.Size = New System.Drawing.Size(91, 17)
        Me.chkEnableGraph.TabIndex = 166
        Me.chkEnableGraph.Text = "Enable Graph"
        Me.ToolTip1.SetToolTip(Me.chkEnableGraph, "Enable/Disable graph. Keep disabled for slow computers.")
        Me.chkEnableGraph.UseVisualStyleBackColor = False
        '
        'btnSaveGraph
        '
        Me.btnSaveGraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveGraph.Location = New System.Drawing.Point(1218, 103)
        Me.btnSaveGraph.Name = "btnSaveGraph"
        Me.btnSaveGraph.Size = New System.Drawing.Size(91, 35)
        Me.btnSaveGraph.TabIndex = 167
        Me.btnSaveGraph.Text = "Save Screenshot"
        Me.ToolTip1.SetToolTip(Me.btnSaveGraph, "Save screenshot of current screen to 'Desktop\Veltrix Tuner Screenshots' folder in B" & _
        "MP format. Check status bar after clicking this for save file information.")
        Me.btnSaveGraph.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 661)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1333, 22)
        Me.StatusStrip1.TabIndex = 168
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusBar
        '
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(48, 17)
        Me.StatusBar.Text = "Ready..."
        '
        'tmrWriteEnd
        '
        Me.tmrWriteEnd.Interval = 200
        '
        'btnMCommand
        '
        Me.btnMCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMCommand.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnMCommand.Location = New System.Drawing.Point(7, 92)
        Me.btnMCommand.Name = "btnMCommand"
        Me.btnMCommand.Size = New System.Drawing.Size(47, 23)
        Me.btnMCommand.TabIndex = 61
        Me.btnMCommand.Text = "M+"
        Me.ToolTip1.SetToolTip(Me.btnMCommand, "Move number of counts forward specified in text box")
        Me.btnMCommand.UseVisualStyleBackColor = True
        '
        'txtMSteps
        '
        Me.txtMSteps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMSteps.Location = New System.Drawing.Point(59, 93)
        Me.txtMSteps.Name = "txtMSteps"
        Me.txtMSteps.Size = New System.Drawing.Size(100, 20)
        Me.txtMSteps.TabIndex = 62
        Me.txtMSteps.Text = "32000"
        Me.txtMSteps.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMSteps, "Number of counts to move the motor using inbuilt trapezoidal motion profile. Use " & _
        "M+ or M- Buttons.")
        '
        'btnNegM
        '
        Me.btnNegM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNegM.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnNegM.Location = New System.Drawing.Point(166, 92)
        Me.btnNegM.Name = "btnNegM"
        Me.btnNegM.Size = New System.Drawing.Size(47, 23)
        Me.btnNegM.TabIndex = 63
        Me.btnNegM.Text = "-M"
        Me.ToolTip1.SetToolTip(Me.btnNegM, "Move number of counts backward specified in text box")
        Me.btnNegM.UseVisualStyleBackColor = True
        '
        'btnM1000
        '
        Me.btnM1000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnM1000.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnM1000.Location = New System.Drawing.Point(76, 120)
        Me.btnM1000.Name = "btnM1000"
        Me.btnM1000.Size = New System.Drawing.Size(65, 23)
        Me.btnM1000.TabIndex = 66
        Me.btnM1000.Text = "M1000"
        Me.ToolTip1.SetToolTip(Me.btnM1000, "Move +1000 Counts")
        Me.btnM1000.UseVisualStyleBackColor = True
        '
        'btnMN1000
        '
        Me.btnMN1000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMN1000.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnMN1000.Location = New System.Drawing.Point(76, 143)
        Me.btnMN1000.Name = "btnMN1000"
        Me.btnMN1000.Size = New System.Drawing.Size(65, 23)
        Me.btnMN1000.TabIndex = 67
        Me.btnMN1000.Text = "M-1000"
        Me.ToolTip1.SetToolTip(Me.btnMN1000, "Move -1000 Counts")
        Me.btnMN1000.UseVisualStyleBackColor = True
        '
        'btnM4000
        '
        Me.btnM4000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnM4000.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnM4000.Location = New System.Drawing.Point(154, 120)
        Me.btnM4000.Name = "btnM4000"
        Me.btnM4000.Size = New System.Drawing.Size(59, 23)
        Me.btnM4000.TabIndex = 68
        Me.btnM4000.Text = "M4000"
        Me.ToolTip1.SetToolTip(Me.btnM4000, "Move +4000 Counts")
        Me.btnM4000.UseVisualStyleBackColor = True
        '
        'btnMN4000
        '
        Me.btnMN4000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMN4000.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnMN4000.Location = New System.Drawing.Point(154, 143)
        Me.btnMN4000.Name = "btnMN4000"
        Me.btnMN4000.Size = New System.Drawing.Size(59, 23)
        Me.btnMN4000.TabIndex = 69
        Me.btnMN4000.Text = "M-4000"
        Me.ToolTip1.SetToolTip(Me.btnMN4000, "Move  -4000 Counts")
        Me.btnMN4000.UseVisualStyleBackColor = True
        '
        'btnMN100
        '
        Me.btnMN100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMN100.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnMN100.Location = New System.Drawing.Point(7, 143)
        Me.btnMN100.Name = "btnMN100"
        Me.btnMN100.Size = New System.Drawing.Size(55, 23)
        Me.btnMN100.TabIndex = 65
        Me.btnMN100.Text = "M-100"
        Me.ToolTip1.SetToolTip(Me.btnMN100, "Move -100 Counts")
        Me.btnMN100.UseVisualStyleBackColor = True
        '
        'btnM100
        '
        Me.btnM100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnM100.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnM100.Location = New System.Drawing.Point(7, 120)
        Me.btnM100.Name = "btnM100"
        Me.btnM100.Size = New System.Drawing.Size(55, 23)
        Me.btnM100.TabIndex = 64
        Me.btnM100.Text = "M100"
        Me.ToolTip1.SetToolTip(Me.btnM100, "Move +100 Counts")
        Me.btnM100.UseVisualStyleBackColor = True
        '
        'lblErrorScale
        '
        Me.lblErrorScale.AutoSize = True
        Me.lblErrorScale.BackColor = System.Drawing.Color.White
        Me.lblErrorScale.Location = New System.Drawing.Point(500, 367)
        Me.lblErrorScale.Name = "lblErrorScale"
        Me.lblErrorScale.Size = New System.Drawing.Size(66, 13)
        Me.lblErrorScale.TabIndex = 179
        Me.lblErrorScale.Text = "Graph Scale"
        Me.ToolTip1.SetToolTip(Me.lblErrorScale, "Error Multiplier in Graph")
        '
        'btnGoHome
        '
        Me.btnGoHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoHome.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnGoHome.Location = New System.Drawing.Point(147, 221)
        Me.btnGoHome.Name = "btnGoHome"
        Me.btnGoHome.Size = New System.Drawing.Size(93, 20)
        Me.btnGoHome.TabIndex = 73
        Me.btnGoHome.Text = "Go To Home"
        Me.ToolTip1.SetToolTip(Me.btnGoHome, "Go to home position.")
        Me.btnGoHome.UseVisualStyleBackColor = True
        '
        'BtnStop
        '
        Me.BtnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnStop.ForeColor = System.Drawing.Color.DarkRed
        Me.BtnStop.Location = New System.Drawing.Point(7, 247)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(93, 20)
        Me.BtnStop.TabIndex = 74
        Me.BtnStop.Text = "Stop Motion"
        Me.ToolTip1.SetToolTip(Me.BtnStop, "Stop running motor with decceleration.")
        Me.BtnStop.UseVisualStyleBackColor = True
        '
        'GrpModbus
        '
        Me.GrpModbus.Controls.Add(Me.LblHearBeat)
        Me.GrpModbus.Controls.Add(Me.CmbPollDelay)
        Me.GrpModbus.Controls.Add(Me.cmbAvailableSlaves)
        Me.GrpModbus.Controls.Add(Me.BtnSearchAvailableSlaves)
        Me.GrpModbus.Controls.Add(Me.Label27)
        Me.GrpModbus.Controls.Add(Me.Label26)
        Me.GrpModbus.Controls.Add(Me.CmbSlaveAddress)
        Me.GrpModbus.Controls.Add(Me.Label14)
        Me.GrpModbus.Controls.Add(Me.cmbComPorts)
        Me.GrpModbus.Controls.Add(Me.btnConnect)
        Me.GrpModbus.Controls.Add(Me.lblStatus)
        Me.GrpModbus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpModbus.Location = New System.Drawing.Point(269, 382)
        Me.GrpModbus.Name = "GrpModbus"
        Me.GrpModbus.Size = New System.Drawing.Size(251, 151)
        Me.GrpModbus.TabIndex = 183
        Me.GrpModbus.TabStop = False
        Me.GrpModbus.Text = "Modbus Serial Port Connection"
        '
        'LblHearBeat
        '
        Me.LblHearBeat.BackColor = System.Drawing.Color.Red
        Me.LblHearBeat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblHearBeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHearBeat.ForeColor = System.Drawing.Color.Orange
        Me.LblHearBeat.Location = New System.Drawing.Point(123, 45)
        Me.LblHearBeat.Name = "LblHearBeat"
        Me.LblHearBeat.Size = New System.Drawing.Size(29, 14)
        Me.LblHearBeat.TabIndex = 174
        Me.ToolTip1.SetToolTip(Me.LblHearBeat, "Modbus Communication Indicator")
        '
        'CmbPollDelay
        '
        Me.CmbPollDelay.FormattingEnabled = True
        Me.CmbPollDelay.Items.AddRange(New Object() {"5", "10", "20", "30", "40", "50", "60", "70", "80", "90", "100", "125", "150", "175", "200", "250", "300", "350", "400", "450", "500", "600", "700", "800", "900", "1000"})
        Me.CmbPollDelay.Location = New System.Drawing.Point(130, 117)
        Me.CmbPollDelay.Name = "CmbPollDelay"
        Me.CmbPollDelay.Size = New System.Drawing.Size(116, 21)
        Me.CmbPollDelay.TabIndex = 52
        '
        'cmbAvailableSlaves
        '
        Me.cmbAvailableSlaves.Enabled = False
        Me.cmbAvailableSlaves.FormattingEnabled = True
        Me.cmbAvailableSlaves.Location = New System.Drawing.Point(113, 90)
        Me.cmbAvailableSlaves.Name = "cmbAvailableSlaves"
        Me.cmbAvailableSlaves.Size = New System.Drawing.Size(63, 21)
        Me.cmbAvailableSlaves.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.cmbAvailableSlaves, "Addresses of available slaves on modbus line. Choose one to connect. Click Search" & _
        " button to refresh list.")
        '
        'BtnSearchAvailableSlaves
        '
        Me.BtnSearchAvailableSlaves.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.75!, System.Drawing.FontStyle.Bold)
        Me.BtnSearchAvailableSlaves.ForeColor = System.Drawing.Color.Sienna
        Me.BtnSearchAvailableSlaves.Location = New System.Drawing.Point(182, 90)
        Me.BtnSearchAvailableSlaves.Name = "BtnSearchAvailableSlaves"
        Me.BtnSearchAvailableSlaves.Size = New System.Drawing.Size(64, 21)
        Me.BtnSearchAvailableSlaves.TabIndex = 51
        Me.BtnSearchAvailableSlaves.Text = "Search"
        Me.ToolTip1.SetToolTip(Me.BtnSearchAvailableSlaves, "Search for availble slaves on current modbus serial port")
        Me.BtnSearchAvailableSlaves.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(6, 94)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(101, 13)
        Me.Label27.TabIndex = 196
        Me.Label27.Text = "Available Slaves"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(6, 70)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 13)
        Me.Label26.TabIndex = 195
        Me.Label26.Text = "Modbus Slave Address"
        '
        'CmbSlaveAddress
        '
        Me.CmbSlaveAddress.FormattingEnabled = True
        Me.CmbSlaveAddress.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "100", "101", "102", "103", "104", "105", "106", "107", "108", "109", "110", "111", "112", "113", "114", "115", "116", "117", "118", "119", "120", "121", "122", "123", "124", "125", "126", "127", "128", "129", "130", "131", "132", "133", "134", "135", "136", "137", "138", "139", "140", "141", "142", "143", "144", "145", "146", "147", "148", "149", "150", "151", "152", "153", "154", "155", "156", "157", "158", "159", "160", "161", "162", "163", "164", "165", "166", "167", "168", "169", "170", "171", "172", "173", "174", "175", "176", "177", "178", "179", "180", "181", "182", "183", "184", "185", "186", "187", "188", "189", "190", "191", "192", "193", "194", "195", "196", "197", "198", "199", "200", "201", "202", "203", "204", "205", "206", "207", "208", "209", "210", "211", "212", "213", "214", "215", "216", "217", "218", "219", "220", "221", "222", "223", "224", "225", "226", "227", "228", "229", "230", "231", "232", "233", "234", "235", "236", "237", "238", "239", "240", "241", "242", "243", "244", "245", "246", "247"})
        Me.CmbSlaveAddress.Location = New System.Drawing.Point(148, 66)
        Me.CmbSlaveAddress.Name = "CmbSlaveAddress"
        Me.CmbSlaveAddress.Size = New System.Drawing.Size(50, 21)
        Me.CmbSlaveAddress.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.CmbSlaveAddress, "Select Slave Address of Device to configure")
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(6, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 15)
        Me.Label14.TabIndex = 174
        Me.Label14.Text = "Update Interval (ms)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ParametersToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1333, 24)
        Me.MenuStrip1.TabIndex = 184
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenSettingsFileToolStripMenuItem, Me.SaveSettingsToFileToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenSettingsFileToolStripMenuItem
        '
        Me.OpenSettingsFileToolStripMenuItem.Name = "OpenSettingsFileToolStripMenuItem"
        Me.OpenSettingsFileToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.OpenSettingsFileToolStripMenuItem.Text = "&Open Settings File"
        '
        'SaveSettingsToFileToolStripMenuItem
        '
        Me.SaveSettingsToFileToolStripMenuItem.Name = "SaveSettingsToFileToolStripMenuItem"
        Me.SaveSettingsToFileToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SaveSettingsToFileToolStripMenuItem.Text = "&Save Settings to File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadParametersFromDriveToolStripMenuItem, Me.WriteParametersToDriveToolStripMenuItem, Me.ResetParametersToDefaultToolStripMenuItem})
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        Me.ParametersToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.ParametersToolStripMenuItem.Text = "&Parameters"
        '
        'ReadParametersFromDriveToolStripMenuItem
        '
        Me.ReadParametersFromDriveToolStripMenuItem.Name = "ReadParametersFromDriveToolStripMenuItem"
        Me.ReadParametersFromDriveToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ReadParametersFromDriveToolStripMenuItem.Text = "&Read Parameters From Drive"
        '
        'WriteParametersToDriveToolStripMenuItem
        '
        Me.WriteParametersToDriveToolStripMenuItem.Name = "WriteParametersToDriveToolStripMenuItem"
        Me.WriteParametersToDriveToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.WriteParametersToDriveToolStripMenuItem.Text = "&Write Parameters to Drive"
        '
        'ResetParametersToDefaultToolStripMenuItem
        '
        Me.ResetParametersToDefaultToolStripMenuItem.Name = "ResetParametersToDefaultToolStripMenuItem"
        Me.ResetParametersToDefaultToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ResetParametersToDefaultToolStripMenuItem.Text = "Reset Parameters to &Default"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnableTooltipHelpToolStripMenuItem, Me.UserManualToolStripMenuItem, Me.UserMaualOnlineToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'EnableTooltipHelpToolStripMenuItem
        '
        Me.EnableTooltipHelpToolStripMenuItem.Checked = True
        Me.EnableTooltipHelpToolStripMenuItem.CheckOnClick = True
        Me.EnableTooltipHelpToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableTooltipHelpToolStripMenuItem.Name = "EnableTooltipHelpToolStripMenuItem"
        Me.EnableTooltipHelpToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.EnableTooltipHelpToolStripMenuItem.Text = "Enable Tooltip Help"
        Me.EnableTooltipHelpToolStripMenuItem.ToolTipText = "Enable or disable tooltip help when mouse is hover on any item."
        '
        'UserManualToolStripMenuItem
        '
        Me.UserManualToolStripMenuItem.Name = "UserManualToolStripMenuItem"
        Me.UserManualToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.UserManualToolStripMenuItem.Text = "User Manual Offline"
        '
        'UserMaualOnlineToolStripMenuItem
        '
        Me.UserMaualOnlineToolStripMenuItem.Name = "UserMaualOnlineToolStripMenuItem"
        Me.UserMaualOnlineToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.UserMaualOnlineToolStripMenuItem.Text = "User Maual Online"
        '
        'SaveDlg
        '
        Me.SaveDlg.DefaultExt = "rht"
        Me.SaveDlg.FileName = "*.rht"
        Me.SaveDlg.ShowHelp = True
        '
        'OpenDlg
        '
        Me.OpenDlg.FileName = "*.rht"
        Me.OpenDlg.RestoreDirectory = True
        Me.OpenDlg.ShowReadOnly = True
        Me.OpenDlg.Title = "Open Servo Controller File"
        '
        'lblEncoderScale
        '
        Me.lblEncoderScale.AutoSize = True
        Me.lblEncoderScale.BackColor = System.Drawing.Color.White
        Me.lblEncoderScale.Location = New System.Drawing.Point(644, 367)
        Me.lblEncoderScale.Name = "lblEncoderScale"
        Me.lblEncoderScale.Size = New System.Drawing.Size(66, 13)
        Me.lblEncoderScale.TabIndex = 185
        Me.lblEncoderScale.Text = "Graph Scale"
        Me.ToolTip1.SetToolTip(Me.lblEncoderScale, "Encoder Multiplier in Graph")
        '
        'lblCurrentScale
        '
        Me.lblCurrentScale.AutoSize = True
        Me.lblCurrentScale.BackColor = System.Drawing.Color.White
        Me.lblCurrentScale.Location = New System.Drawing.Point(757, 367)
        Me.lblCurrentScale.Name = "lblCurrentScale"
        Me.lblCurrentScale.Size = New System.Drawing.Size(66, 13)
        Me.lblCurrentScale.TabIndex = 186
        Me.lblCurrentScale.Text = "Graph Scale"
        Me.ToolTip1.SetToolTip(Me.lblCurrentScale, "Current Multiplier in Graph.")
        '
        'lblSpeedScale
        '
        Me.lblSpeedScale.AutoSize = True
        Me.lblSpeedScale.BackColor = System.Drawing.Color.White
        Me.lblSpeedScale.Location = New System.Drawing.Point(873, 367)
        Me.lblSpeedScale.Name = "lblSpeedScale"
        Me.lblSpeedScale.Size = New System.Drawing.Size(66, 13)
        Me.lblSpeedScale.TabIndex = 187
        Me.lblSpeedScale.Text = "Graph Scale"
        Me.ToolTip1.SetToolTip(Me.lblSpeedScale, "Speed Multiplier in Graph")
        '
        'lblGraphRange
        '
        Me.lblGraphRange.AutoSize = True
        Me.lblGraphRange.BackColor = System.Drawing.Color.White
        Me.lblGraphRange.Location = New System.Drawing.Point(986, 367)
        Me.lblGraphRange.Name = "lblGraphRange"
        Me.lblGraphRange.Size = New System.Drawing.Size(66, 13)
        Me.lblGraphRange.TabIndex = 188
        Me.lblGraphRange.Text = "Graph Scale"
        Me.ToolTip1.SetToolTip(Me.lblGraphRange, "Graph display range on Y Axis")
        '
        'PBoxPelrizo
        '
        Me.PBoxPelrizo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PBoxPelrizo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBoxPelrizo.Image = CType(resources.GetObject("PBoxPelrizo.Image"), System.Drawing.Image)
        Me.PBoxPelrizo.Location = New System.Drawing.Point(1159, 533)
        Me.PBoxPelrizo.Name = "PBoxPelrizo"
        Me.PBoxPelrizo.Size = New System.Drawing.Size(160, 115)
        Me.PBoxPelrizo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBoxPelrizo.TabIndex = 189
        Me.PBoxPelrizo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PBoxPelrizo, "Visit our website.")
        '
        'tmrTemp
        '
        Me.tmrTemp.Enabled = True
        '
        'cmbGraphOfflineReading
        '
        Me.cmbGraphOfflineReading.FormattingEnabled = True
        Me.cmbGraphOfflineReading.Items.AddRange(New Object() {"1", "5", "10", "20", "50", "100", "250", "500", "750", "1000"})
        Me.cmbGraphOfflineReading.Location = New System.Drawing.Point(1218, 72)
        Me.cmbGraphOfflineReading.Name = "cmbGraphOfflineReading"
        Me.cmbGraphOfflineReading.Size = New System.Drawing.Size(97, 21)
        Me.cmbGraphOfflineReading.TabIndex = 190
        Me.ToolTip1.SetToolTip(Me.cmbGraphOfflineReading, "Update graph after specified readings. If your computer is slow set this to highe" & _
        "r number.")
        '
        'PBoxVelneVex
        '
        Me.PBoxVelneVex.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PBoxVelneVex.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBoxVelneVex.Image = CType(resources.GetObject("PBoxVelneVex.Image"), System.Drawing.Image)
        Me.PBoxVelneVex.Location = New System.Drawing.Point(1157, 531)
        Me.PBoxVelneVex.Name = "PBoxVelneVex"
        Me.PBoxVelneVex.Size = New System.Drawing.Size(164, 119)
        Me.PBoxVelneVex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBoxVelneVex.TabIndex = 191
        Me.PBoxVelneVex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PBoxVelneVex, "Visit our website.")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 10
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ChkTestMode
        '
        Me.ChkTestMode.AutoSize = True
        Me.ChkTestMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChkTestMode.Location = New System.Drawing.Point(9, 71)
        Me.ChkTestMode.Name = "ChkTestMode"
        Me.ChkTestMode.Size = New System.Drawing.Size(107, 17)
        Me.ChkTestMode.TabIndex = 60
        Me.ChkTestMode.Text = "M+ Test Mode"
        Me.ToolTip1.SetToolTip(Me.ChkTestMode, "Contineously give M+ command when motion ends. This will repeat the M+ command w" & _
        "hen motion ends. You can change the number of counts when motor is running. Unch" & _
        "eck to stop motion.")
        Me.ChkTestMode.UseVisualStyleBackColor = True
        '
        'TxtMotionSpeed
        '
        Me.TxtMotionSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMotionSpeed.Location = New System.Drawing.Point(90, 19)
        Me.TxtMotionSpeed.Name = "TxtMotionSpeed"
        Me.TxtMotionSpeed.Size = New System.Drawing.Size(70, 20)
        Me.TxtMotionSpeed.TabIndex = 54
        Me.TxtMotionSpeed.Text = "1000"
        Me.TxtMotionSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtMotionSpeed, "Speed for Motion Command")
        '
        'TxtMotionAcceleration
        '
        Me.TxtMotionAcceleration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMotionAcceleration.Location = New System.Drawing.Point(90, 44)
        Me.TxtMotionAcceleration.Name = "TxtMotionAcceleration"
        Me.TxtMotionAcceleration.Size = New System.Drawing.Size(70, 20)
        Me.TxtMotionAcceleration.TabIndex = 57
        Me.TxtMotionAcceleration.Text = "200"
        Me.TxtMotionAcceleration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtMotionAcceleration, "Acceleration for motion command")
        '
        'BtnSpeedPlus
        '
        Me.BtnSpeedPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSpeedPlus.ForeColor = System.Drawing.Color.DarkGreen
        Me.BtnSpeedPlus.Location = New System.Drawing.Point(166, 18)
        Me.BtnSpeedPlus.Name = "BtnSpeedPlus"
        Me.BtnSpeedPlus.Size = New System.Drawing.Size(31, 23)
        Me.BtnSpeedPlus.TabIndex = 55
        Me.BtnSpeedPlus.Text = "+"
        Me.ToolTip1.SetToolTip(Me.BtnSpeedPlus, "Move number of counts forward specified in text box")
        Me.BtnSpeedPlus.UseVisualStyleBackColor = True
        '
        'BtnSpeedMinus
        '
        Me.BtnSpeedMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSpeedMinus.ForeColor = System.Drawing.Color.Red
        Me.BtnSpeedMinus.Location = New System.Drawing.Point(203, 18)
        Me.BtnSpeedMinus.Name = "BtnSpeedMinus"
        Me.BtnSpeedMinus.Size = New System.Drawing.Size(31, 23)
        Me.BtnSpeedMinus.TabIndex = 56
        Me.BtnSpeedMinus.Text = "-"
        Me.ToolTip1.SetToolTip(Me.BtnSpeedMinus, "Move number of counts forward specified in text box")
        Me.BtnSpeedMinus.UseVisualStyleBackColor = True
        '
        'BtnAccMinus
        '
        Me.BtnAccMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAccMinus.ForeColor = System.Drawing.Color.Red
        Me.BtnAccMinus.Location = New System.Drawing.Point(203, 43)
        Me.BtnAccMinus.Name = "BtnAccMinus"
        Me.BtnAccMinus.Size = New System.Drawing.Size(31, 23)
        Me.BtnAccMinus.TabIndex = 59
        Me.BtnAccMinus.Text = "-"
        Me.ToolTip1.SetToolTip(Me.BtnAccMinus, "Move number of counts forward specified in text box")
        Me.BtnAccMinus.UseVisualStyleBackColor = True
        '
        'BtnAccPlus
        '
        Me.BtnAccPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAccPlus.ForeColor = System.Drawing.Color.DarkGreen
        Me.BtnAccPlus.Location = New System.Drawing.Point(166, 43)
        Me.BtnAccPlus.Name = "BtnAccPlus"
        Me.BtnAccPlus.Size = New System.Drawing.Size(31, 23)
        Me.BtnAccPlus.TabIndex = 58
        Me.BtnAccPlus.Text = "+"
        Me.ToolTip1.SetToolTip(Me.BtnAccPlus, "Move number of counts forward specified in text box")
        Me.BtnAccPlus.UseVisualStyleBackColor = True
        '
        'BtnEStop
        '
        Me.BtnEStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEStop.ForeColor = System.Drawing.Color.DarkRed
        Me.BtnEStop.Location = New System.Drawing.Point(147, 247)
        Me.BtnEStop.Name = "BtnEStop"
        Me.BtnEStop.Size = New System.Drawing.Size(93, 20)
        Me.BtnEStop.TabIndex = 75
        Me.BtnEStop.Text = "E-Stop Drive"
        Me.ToolTip1.SetToolTip(Me.BtnEStop, "E-Stop System. Motor may give heavy vibrations.")
        Me.BtnEStop.UseVisualStyleBackColor = True
        '
        'TxtAbsolutePositionCommand
        '
        Me.TxtAbsolutePositionCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAbsolutePositionCommand.Location = New System.Drawing.Point(7, 177)
        Me.TxtAbsolutePositionCommand.Name = "TxtAbsolutePositionCommand"
        Me.TxtAbsolutePositionCommand.Size = New System.Drawing.Size(94, 20)
        Me.TxtAbsolutePositionCommand.TabIndex = 70
        Me.TxtAbsolutePositionCommand.Text = "4000"
        Me.TxtAbsolutePositionCommand.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtAbsolutePositionCommand, "Set absolute position to go to the absolute position using Go to Absolute Positio" & _
        "n' button.")
        '
        'BtnGoToAbsolutePosition
        '
        Me.BtnGoToAbsolutePosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGoToAbsolutePosition.ForeColor = System.Drawing.Color.DarkGreen
        Me.BtnGoToAbsolutePosition.Location = New System.Drawing.Point(106, 177)
        Me.BtnGoToAbsolutePosition.Name = "BtnGoToAbsolutePosition"
        Me.BtnGoToAbsolutePosition.Size = New System.Drawing.Size(134, 38)
        Me.BtnGoToAbsolutePosition.TabIndex = 71
        Me.BtnGoToAbsolutePosition.Text = "Go to absolute position"
        Me.ToolTip1.SetToolTip(Me.BtnGoToAbsolutePosition, "Go to absolute position as specified in text box.")
        Me.BtnGoToAbsolutePosition.UseVisualStyleBackColor = True
        '
        'BtnSetHome
        '
        Me.BtnSetHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSetHome.ForeColor = System.Drawing.Color.DarkGreen
        Me.BtnSetHome.Location = New System.Drawing.Point(7, 221)
        Me.BtnSetHome.Name = "BtnSetHome"
        Me.BtnSetHome.Size = New System.Drawing.Size(93, 20)
        Me.BtnSetHome.TabIndex = 72
        Me.BtnSetHome.Text = "Set Home"
        Me.ToolTip1.SetToolTip(Me.BtnSetHome, "Set current position to home. - Set current position to 0.")
        Me.BtnSetHome.UseVisualStyleBackColor = True
        '
        'ChkTestPlusMinus
        '
        Me.ChkTestPlusMinus.AutoSize = True
        Me.ChkTestPlusMinus.Checked = True
        Me.ChkTestPlusMinus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkTestPlusMinus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChkTestPlusMinus.Location = New System.Drawing.Point(127, 71)
        Me.ChkTestPlusMinus.Name = "ChkTestPlusMinus"
        Me.ChkTestPlusMinus.Size = New System.Drawing.Size(101, 17)
        Me.ChkTestPlusMinus.TabIndex = 199
        Me.ChkTestPlusMinus.Text = "Test M+ && M-"
        Me.ToolTip1.SetToolTip(Me.ChkTestPlusMinus, "When in M+ Test Mode give both forward and backward commands one by one.")
        Me.ChkTestPlusMinus.UseVisualStyleBackColor = True
        '
        'ChkShowError
        '
        Me.ChkShowError.AutoSize = True
        Me.ChkShowError.BackColor = System.Drawing.Color.White
        Me.ChkShowError.Checked = True
        Me.ChkShowError.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkShowError.Location = New System.Drawing.Point(1218, 166)
        Me.ChkShowError.Name = "ChkShowError"
        Me.ChkShowError.Size = New System.Drawing.Size(93, 17)
        Me.ChkShowError.TabIndex = 195
        Me.ChkShowError.Text = "Log Pos. Error"
        Me.ToolTip1.SetToolTip(Me.ChkShowError, "Enable/Disable graph. Keep disabled for slow computers.")
        Me.ChkShowError.UseVisualStyleBackColor = False
        '
        'ChkShowEncoder
        '
        Me.ChkShowEncoder.AutoSize = True
        Me.ChkShowEncoder.BackColor = System.Drawing.Color.White
        Me.ChkShowEncoder.Checked = True
        Me.ChkShowEncoder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkShowEncoder.Location = New System.Drawing.Point(1218, 187)
        Me.ChkShowEncoder.Name = "ChkShowEncoder"
        Me.ChkShowEncoder.Size = New System.Drawing.Size(87, 17)
        Me.ChkShowEncoder.TabIndex = 196
        Me.ChkShowEncoder.Text = "Log Encoder"
        Me.ToolTip1.SetToolTip(Me.ChkShowEncoder, "Enable/Disable graph. Keep disabled for slow computers.")
        Me.ChkShowEncoder.UseVisualStyleBackColor = False
        '
        'ChkShowCurrent
        '
        Me.ChkShowCurrent.AutoSize = True
        Me.ChkShowCurrent.BackColor = System.Drawing.Color.White
        Me.ChkShowCurrent.Checked = True
        Me.ChkShowCurrent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkShowCurrent.Location = New System.Drawing.Point(1218, 208)
        Me.ChkShowCurrent.Name = "ChkShowCurrent"
        Me.ChkShowCurrent.Size = New System.Drawing.Size(81, 17)
        Me.ChkShowCurrent.TabIndex = 197
        Me.ChkShowCurrent.Text = "Log Current"
        Me.ToolTip1.SetToolTip(Me.ChkShowCurrent, "Enable/Disable graph. Keep disabled for slow computers.")
        Me.ChkShowCurrent.UseVisualStyleBackColor = False
        '
        'ChkShowSpeed
        '
        Me.ChkShowSpeed.AutoSize = True
        Me.ChkShowSpeed.BackColor = System.Drawing.Color.White
        Me.ChkShowSpeed.Checked = True
        Me.ChkShowSpeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkShowSpeed.Location = New System.Drawing.Point(1218, 229)
        Me.ChkShowSpeed.Name = "ChkShowSpeed"
        Me.ChkShowSpeed.Size = New System.Drawing.Size(78, 17)
        Me.ChkShowSpeed.TabIndex = 198
        Me.ChkShowSpeed.Text = "Log Speed"
        Me.ToolTip1.SetToolTip(Me.ChkShowSpeed, "Enable/Disable graph. Keep disabled for slow computers.")
        Me.ChkShowSpeed.UseVisualStyleBackColor = False
        '
        'BtnMotionSequencer
        '
        Me.BtnMotionSequencer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMotionSequencer.ForeColor = System.Drawing.Color.DarkGreen
        Me.BtnMotionSequencer.Location = New System.Drawing.Point(1079, 378)
        Me.BtnMotionSequencer.Name = "BtnMotionSequencer"
        Me.BtnMotionSequencer.Size = New System.Drawing.Size(251, 81)
        Me.BtnMotionSequencer.TabIndex = 200
        Me.BtnMotionSequencer.Text = "Motion Sequencer Mode"
        Me.ToolTip1.SetToolTip(Me.BtnMotionSequencer, "Create motion sequences for multiple motors. Useful tool for simulating multi axi" & _
        "s motion sequences.")
        Me.BtnMotionSequencer.UseVisualStyleBackColor = True
        Me.BtnMotionSequencer.Visible = False
        '
        'BtnStopSearch
        '
        Me.BtnStopSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.75!, System.Drawing.FontStyle.Bold)
        Me.BtnStopSearch.ForeColor = System.Drawing.Color.Sienna
        Me.BtnStopSearch.Location = New System.Drawing.Point(435, 539)
        Me.BtnStopSearch.Name = "BtnStopSearch"
        Me.BtnStopSearch.Size = New System.Drawing.Size(85, 21)
        Me.BtnStopSearch.TabIndex = 197
        Me.BtnStopSearch.Text = "Stop Search"
        Me.ToolTip1.SetToolTip(Me.BtnStopSearch, "Search for availble slaves on current modbus serial port")
        Me.BtnStopSearch.UseVisualStyleBackColor = True
        Me.BtnStopSearch.Visible = False
        '
        'Modbus
        '
        Me.Modbus.ContextMenuStrip = Me.ctxMnu1
        Me.Modbus.Enabled = True
        Me.Modbus.Location = New System.Drawing.Point(242, 197)
        Me.Modbus.Name = "Modbus"
        Me.Modbus.OcxState = CType(resources.GetObject("Modbus.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Modbus.Size = New System.Drawing.Size(212, 25)
        Me.Modbus.TabIndex = 192
        Me.Modbus.Visible = False
        '
        'TmrMotionTest
        '
        Me.TmrMotionTest.Interval = 3000
        '
        'TmrMsgOk
        '
        Me.TmrMsgOk.Interval = 2000
        '
        'GrpMotion
        '
        Me.GrpMotion.Controls.Add(Me.ChkTestPlusMinus)
        Me.GrpMotion.Controls.Add(Me.BtnSetHome)
        Me.GrpMotion.Controls.Add(Me.BtnGoToAbsolutePosition)
        Me.GrpMotion.Controls.Add(Me.TxtAbsolutePositionCommand)
        Me.GrpMotion.Controls.Add(Me.BtnEStop)
        Me.GrpMotion.Controls.Add(Me.BtnAccMinus)
        Me.GrpMotion.Controls.Add(Me.BtnAccPlus)
        Me.GrpMotion.Controls.Add(Me.BtnSpeedMinus)
        Me.GrpMotion.Controls.Add(Me.BtnSpeedPlus)
        Me.GrpMotion.Controls.Add(Me.Label12)
        Me.GrpMotion.Controls.Add(Me.Label9)
        Me.GrpMotion.Controls.Add(Me.btnGoHome)
        Me.GrpMotion.Controls.Add(Me.TxtMotionAcceleration)
        Me.GrpMotion.Controls.Add(Me.TxtMotionSpeed)
        Me.GrpMotion.Controls.Add(Me.btnMCommand)
        Me.GrpMotion.Controls.Add(Me.txtMSteps)
        Me.GrpMotion.Controls.Add(Me.ChkTestMode)
        Me.GrpMotion.Controls.Add(Me.btnNegM)
        Me.GrpMotion.Controls.Add(Me.BtnStop)
        Me.GrpMotion.Controls.Add(Me.btnM1000)
        Me.GrpMotion.Controls.Add(Me.btnMN1000)
        Me.GrpMotion.Controls.Add(Me.btnM4000)
        Me.GrpMotion.Controls.Add(Me.btnMN4000)
        Me.GrpMotion.Controls.Add(Me.btnM100)
        Me.GrpMotion.Controls.Add(Me.btnMN100)
        Me.GrpMotion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GrpMotion.Location = New System.Drawing.Point(760, 382)
        Me.GrpMotion.Name = "GrpMotion"
        Me.GrpMotion.Size = New System.Drawing.Size(246, 275)
        Me.GrpMotion.TabIndex = 194
        Me.GrpMotion.TabStop = False
        Me.GrpMotion.Text = "Motion"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(6, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 13)
        Me.Label12.TabIndex = 198
        Me.Label12.Text = "Acceleration"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(7, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 197
        Me.Label9.Text = "Speed"
        '
        'lblSlaveSearchDisplay
        '
        Me.lblSlaveSearchDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlaveSearchDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSlaveSearchDisplay.Location = New System.Drawing.Point(274, 543)
        Me.lblSlaveSearchDisplay.Name = "lblSlaveSearchDisplay"
        Me.lblSlaveSearchDisplay.Size = New System.Drawing.Size(155, 36)
        Me.lblSlaveSearchDisplay.TabIndex = 197
        Me.lblSlaveSearchDisplay.Text = "Slave Searching..."
        Me.lblSlaveSearchDisplay.Visible = False
        '
        'BtnJogPlus
        '
        Me.BtnJogPlus.Location = New System.Drawing.Point(1032, 483)
        Me.BtnJogPlus.Name = "BtnJogPlus"
        Me.BtnJogPlus.Size = New System.Drawing.Size(75, 23)
        Me.BtnJogPlus.TabIndex = 201
        Me.BtnJogPlus.Text = "Jog +"
        Me.BtnJogPlus.UseVisualStyleBackColor = True
        Me.BtnJogPlus.Visible = False
        '
        'BtnJogMinus
        '
        Me.BtnJogMinus.Location = New System.Drawing.Point(1113, 483)
        Me.BtnJogMinus.Name = "BtnJogMinus"
        Me.BtnJogMinus.Size = New System.Drawing.Size(75, 23)
        Me.BtnJogMinus.TabIndex = 202
        Me.BtnJogMinus.Text = "Jog -"
        Me.BtnJogMinus.UseVisualStyleBackColor = True
        Me.BtnJogMinus.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(1333, 683)
        Me.Controls.Add(Me.BtnJogMinus)
        Me.Controls.Add(Me.BtnJogPlus)
        Me.Controls.Add(Me.lblSlaveSearchDisplay)
        Me.Controls.Add(Me.BtnStopSearch)
        Me.Controls.Add(Me.BtnMotionSequencer)
        Me.Controls.Add(Me.ChkShowSpeed)
        Me.Controls.Add(Me.ChkShowCurrent)
        Me.Controls.Add(Me.ChkShowEncoder)
        Me.Controls.Add(Me.ChkShowError)
        Me.Controls.Add(Me.GrpMotion)
        Me.Controls.Add(Me.Modbus)
        Me.Controls.Add(Me.cmbGraphOfflineReading)
        Me.Controls.Add(Me.lblGraphRange)
        Me.Controls.Add(Me.lblSpeedScale)
        Me.Controls.Add(Me.lblCurrentScale)
        Me.Controls.Add(Me.lblEncoderScale)
        Me.Controls.Add(Me.GrpModbus)
        Me.Controls.Add(Me.lblErrorScale)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.btnSaveGraph)
        Me.Controls.Add(Me.chkEnableGraph)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.grpStreamData)
        Me.Controls.Add(Me.grpParams)
        Me.Controls.Add(Me.PBoxVelneVex)
        Me.Controls.Add(Me.PBoxPelrizo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Veltrix Hybrid Servo Tuner V2.0"
        Me.grpParams.ResumeLayout(False)
        Me.grpParams.PerformLayout()
        Me.grpStreamData.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMnu1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GrpModbus.ResumeLayout(False)
        Me.GrpModbus.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PBoxPelrizo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxVelneVex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Modbus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpMotion.ResumeLayout(False)
        Me.GrpMotion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
