' Sets up the main form of a servo tuning tool and writes changed drive parameters over Modbus. On
' load it builds a settings path under the user's local application data, then loads the saved
' settings or writes defaults. It pre-fills the chart and runs each parameter box's Validated
' handler. It then sets up two polling read groups on the Modbus control, one for registers 0 to
' 14 and one for a 13-register block from Start_position. The write button pauses both groups and
' sends only the boxes whose text differs from the last value read, one register at a time through
' group 6, then resumes polling. A one-shot timer re-reads the parameters, and a screenshot
' handler saves the form to the desktop.
Imports AxMBAXPLib
Imports System.Threading
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The path is built one folder at a time, and each folder is created if missing, so the
        ' folder holding Settings.ini exists before LoadSettings or SaveSettings use it.
        SettingsFile = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        SettingsFile = SettingsFile & "\AppData\Local\Zentrel"
        If (Not Directory.Exists(SettingsFile)) Then
            Directory.CreateDirectory(SettingsFile)
        End If
        SettingsFile = SettingsFile & "\ZentrelTunerModbus"
        If (Not Directory.Exists(SettingsFile)) Then
            Directory.CreateDirectory(SettingsFile)
        End If
        SettingsFile = SettingsFile & "\Settings.ini"
        ' These defaults are assigned before the settings are loaded, so any value LoadSettings
        ' gives them is not overwritten afterwards.
        PosErrorMul = 1
        CurrentPositionMul = 1
        SpeedMul = 1
        EncoderMul = 1
        CurrentMul = 1
        EncoderCountsMul = 1
        StreamAvoidCounts = 0

        ' StartupFinished is True only around the SaveSettings call below and again at the end of
        ' this handler. In between it stays False, including while the Validated handlers run.
        If (File.Exists(SettingsFile)) Then
            LoadSettings()
            StartupFinished = False
        Else
            ' With no settings file, every combo box and the remembered port and slave get fixed
            ' defaults, which are then written out once through SaveSettings.
            cmbGraphOfflineReading.SelectedIndex = 3
            cmbSpeedScale.SelectedIndex = 0
            cmbCurrentScale.SelectedIndex = 0
            cmbPositionErrScale.SelectedIndex = 0
            cmbGraphScale.SelectedIndex = 1
            cmbEncoderPosScale.SelectedIndex = 0
            EnableTooltipHelpToolStripMenuItem.Checked = True
            LastComPort = 0
            LastSlaveId = 1
            CmbSlaveAddress.SelectedIndex = 0
            CmbPollDelay.SelectedIndex = 2
            StartupFinished = True
            SaveSettings()
            StartupFinished = False
        End If
        FormCLosingFlag = False

        ' OEM_Variant is fixed to "1", so only the ElseIf branch runs. The variable is then
        ' overwritten with the display name chosen there, and the window title and visible logo
        ' picture box follow it.
        OEM_Variant = "1"
        If OEM_Variant = "2" Then
            OEM_Variant = "Pelrizo.com"
            Me.Text = "Zentrel Hybrid Servo Tuner V2.0 - Pelrizo.com"
            PBoxPelrizo.Visible = True
            PBoxVelneVex.Visible = False
        ElseIf OEM_Variant = "1" Then
            OEM_Variant = "Velnevex.com"
            Me.Text = "Zentrel Hybrid Servo Tuner V2.0 - Velnevex.com"
            PBoxPelrizo.Visible = False
            PBoxVelneVex.Visible = True
        End If

        ' RefreshPorts fills cmbComPorts before the first entry is selected. The count check
        ' avoids setting index 0 on an empty list.
        RefreshPorts()

        StreamDataCount = 0

        If cmbComPorts.Items.Count > 0 Then
            cmbComPorts.SelectedIndex = 0
        End If

        ' Each series gets one point at -300 and one at +300, then 2001 zeros (0 To 2000
        ' inclusive), so 2003 points per series. All of them use the current value of GraphOffset,
        ' which is set to 2000 only afterwards.
        Chart1.Series(0).Points.AddXY(GraphOffset, -300)
        Chart1.Series(1).Points.AddXY(GraphOffset, -300)
        Chart1.Series(2).Points.AddXY(GraphOffset, -300)
        Chart1.Series(3).Points.AddXY(GraphOffset, -300)
        Chart1.Series(0).Points.AddXY(GraphOffset, +300)
        Chart1.Series(1).Points.AddXY(GraphOffset, +300)
        Chart1.Series(2).Points.AddXY(GraphOffset, +300)
        Chart1.Series(3).Points.AddXY(GraphOffset, +300)


        For PointIndex As Integer = 0 To 2000
            Chart1.Series(0).Points.AddXY(GraphOffset, 0)
            Chart1.Series(1).Points.AddXY(GraphOffset, 0)
            Chart1.Series(2).Points.AddXY(GraphOffset, 0)
            Chart1.Series(3).Points.AddXY(GraphOffset, 0)
        Next
        GraphOffset = 2000
        WriteFlag = False

        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.DimGray
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.DimGray
        ' Zooming is turned off on the Y axis only; the X axis keeps whatever setting the designer
        ' gave it.
        Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False

        ' Each box's Validated handler is called directly with no sender or event args. Whatever
        ' those handlers do to the text and the stored values therefore also happens to the values
        ' present at startup.
        TxtPP_Gain_Validated(Nothing, Nothing)
        TxtPFFGain_Validated(Nothing, Nothing)
        TxtPDGain_Validated(Nothing, Nothing)
        TxtPVGain_Validated(Nothing, Nothing)
        TxtIVGain_Validated(Nothing, Nothing)
        TxtDVGain_Validated(Nothing, Nothing)

        TxtC_Limit_Validated(Nothing, Nothing)
        TxtCPGain_Validated(Nothing, Nothing)
        TxtCIGain_Validated(Nothing, Nothing)
        TxtCTrigger_Validated(Nothing, Nothing)

        TxtFltTimeCnst_Validated(Nothing, Nothing)
        TxtPFAGain_Validated(Nothing, Nothing)
        TxtIMul_Validated(Nothing, Nothing)

        TxtSLVAddr_Validated(Nothing, Nothing)
        TxtEncPPR_Validated(Nothing, Nothing)
        TxtMPoles_Validated(Nothing, Nothing)
        ' This value is replaced at 125 by the poll delay combo before anything reads it.
        RefreshDelay = 10

        ' The port is restored only if it is still present. The item text is rebuilt as "COM" plus
        ' the number, so LastComPort 3 looks for "COM3".
        If LastComPort > 0 Then
            If cmbComPorts.Items.Contains("COM" & LastComPort) Then
                cmbComPorts.SelectedItem = "COM" & LastComPort
            End If
        End If
        ' A LastSlaveId of zero or less leaves Current_Slave_ID unchanged.
        If LastSlaveId > 0 Then
            Current_Slave_ID = LastSlaveId
        End If
        ' Val takes the leading numeric part of the selected item's text, and gives 0 if the text
        ' starts with no digits.
        RefreshDelay = Val(CmbPollDelay.SelectedItem)

        ' The first group covers addresses 0 to 14 (15 registers), the same addresses the write
        ' button sends. The second reads 13 registers from Start_position and is passed
        ' RefreshDelay rather than 500. UpdateEnable starts each group.
        Modbus.ReadHoldingRegisters(HoldingReadAllGroup, Current_Slave_ID, 0, 15, 500)
        Modbus.UpdateEnable(HoldingReadAllGroup)

        Modbus.ReadHoldingRegisters(HoldingReadGroup, Current_Slave_ID, Start_position, 13, RefreshDelay)
        Modbus.UpdateEnable(HoldingReadGroup)

        btnConnect.Select()

        StartupFinished = True
    End Sub
    ''' <summary>
    ''' Clears every parameter box to "0" and reruns the Validated handlers on those zeros. It then
    ''' points both read groups at slave 3, with the second group's delay fixed at 10 instead of the
    ''' combo value.
    ''' </summary>
    Private Sub ResetTextBoxesAndVariables()
        TxtPP_Gain.Text = "0"
        TxtPFFGain.Text = "0"
        TxtPDGain.Text = "0"
        TxtPVGain.Text = "0"
        TxtIVGain.Text = "0"
        TxtDVGain.Text = "0"

        TxtC_Limit.Text = "0"
        TxtCPGain.Text = "0"
        TxtCIGain.Text = "0"
        TxtCTrigger.Text = "0"

        TxtFltTimeCnst.Text = "0"
        TxtPFAGain.Text = "0"
        TxtIMul.Text = "0"

        TxtSLVAddr.Text = "0"
        TxtEncPPR.Text = "0"
        TxtMPoles.Text = "0"

        TxtPP_Gain_Validated(Nothing, Nothing)
        TxtPFFGain_Validated(Nothing, Nothing)
        TxtPDGain_Validated(Nothing, Nothing)
        TxtPVGain_Validated(Nothing, Nothing)
        TxtIVGain_Validated(Nothing, Nothing)
        TxtDVGain_Validated(Nothing, Nothing)

        TxtC_Limit_Validated(Nothing, Nothing)
        TxtCPGain_Validated(Nothing, Nothing)
        TxtCIGain_Validated(Nothing, Nothing)
        TxtCTrigger_Validated(Nothing, Nothing)

        TxtFltTimeCnst_Validated(Nothing, Nothing)
        TxtPFAGain_Validated(Nothing, Nothing)
        TxtIMul_Validated(Nothing, Nothing)

        TxtSLVAddr_Validated(Nothing, Nothing)
        TxtEncPPR_Validated(Nothing, Nothing)
        TxtMPoles_Validated(Nothing, Nothing)

        Current_Slave_ID = 3

        Modbus.ReadHoldingRegisters(HoldingReadAllGroup, Current_Slave_ID, 0, 15, 500)
        Modbus.UpdateEnable(HoldingReadAllGroup)

        RefreshDelay = 10

        Modbus.ReadHoldingRegisters(HoldingReadGroup, Current_Slave_ID, Start_position, 13, RefreshDelay)
        Modbus.UpdateEnable(HoldingReadGroup)
    End Sub
    ''' <summary>
    ''' Keeps only the digits, '-' and '.' and converts the result with Val, then applies Int, which
    ''' rounds down. For example, "12.7 V" becomes "12.7" and then 12, "-3.5" becomes -4, and "1-2"
    ''' becomes 1 because Val stops at the second sign. An empty or all-letter input gives 0.
    ''' </summary>
    Private Function ValidateTextbox(ByVal TextData As String)
        Dim StrArry() As Char, CharData As Char
        Dim IsDigit As Integer
        StrArry = TextData.ToCharArray()
        TextData = ""
        For Each CharData In StrArry
            ' Character codes 48 to 57 are the ASCII digits '0' to '9'.
            If Asc(CharData) >= 48 And Asc(CharData) <= 57 Then IsDigit = 1 Else IsDigit = 0
            If IsDigit = 1 Or CharData = "-" Or CharData = "." Then TextData = TextData & CharData
        Next
        If Val(TextData) = 0 Then
            Return Int(0)
        Else
            Return Int(Val(TextData))
        End If
    End Function
    Private Sub btnWriteParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteParams.Click
        Dim Tim As Int16

        If Modbus.IsConnected = False Then
            MsgBox("Not Connected", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Each box is clamped by its Validated handler first, as the menu takes no focus from the
        ' box being edited, so every value fits its register.
        ValidateChildren()

        ' The input groups stay disabled and both read groups stay paused for the whole write
        ' sequence. Both are restored at the end of this handler.
        grpParams.Enabled = False
        GrpModbus.Enabled = False
        GrpMotion.Enabled = False
        grpStreamData.Enabled = False

        Modbus.UpdateDisable(HoldingReadAllGroup)
        Modbus.UpdateDisable(HoldingReadGroup)


        Dim PfaGainAndIMulBytes(2) As Byte
        Dim PfaGainAndIMul As Int16

        ' A 1 ms pause comes before each register write.
        Tim = 1
        ' The box text is compared as a string with the last value read, so only differing boxes
        ' are written. For example, "10" against a PP_Gain of 10 is skipped, but "010" differs and
        ' is sent.
        If TxtPP_Gain.Text <> CStr(PP_Gain) Then
            Thread.Sleep(Tim)
            ' Group 6 is redefined for each write: PresetSingleRegister targets one address,
            ' Register(6, 0) holds the value, UpdateOnce sends it once, and WaitForSendOk reports
            ' the result. Each status message replaces the one before it.
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 0, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtPP_Gain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "PP Gain Written" Else StatusBar.Text = "PP Gain Write Error"
        End If
        If TxtPFFGain.Text <> CStr(PFF_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 1, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtPFFGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "PPF Gain Written" Else StatusBar.Text = "PPF Gain Write Error"
        End If

        If TxtPDGain.Text <> CStr(PD_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 2, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtPDGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "PD Gain Written" Else StatusBar.Text = "PD Gain Write Error"
        End If

        If TxtPVGain.Text <> CStr(PV_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 3, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtPVGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "PV Gain Written" Else StatusBar.Text = "PV Gain Write Error"
        End If

        If TxtIVGain.Text <> CStr(IV_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 4, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtIVGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "IV Gain Written" Else StatusBar.Text = "IV Gain Write Error"
        End If

        If TxtDVGain.Text <> CStr(DV_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 5, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtDVGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "DV Gain Written" Else StatusBar.Text = "DV Gain Write Error"
        End If

        If TxtC_Limit.Text <> CStr(C_Limit) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 6, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtC_Limit.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "C_Limit Written" Else StatusBar.Text = "C_Limit Write Error"
        End If

        If TxtCPGain.Text <> CStr(CP_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 7, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtCPGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "CP Gain Written" Else StatusBar.Text = "CP Gain Write Error"
        End If
        If TxtCIGain.Text <> CStr(CI_Gain) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 8, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtCIGain.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "CI Gain Written" Else StatusBar.Text = "CI Gain Write Error"
        End If

        If TxtCTrigger.Text <> CStr(C_Trigger) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 9, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtCTrigger.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "C trigger Written" Else StatusBar.Text = "C trigger Write Error"
        End If

        If TxtFltTimeCnst.Text <> CStr(Flt_Time_Cnst) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 10, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtFltTimeCnst.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "Flt Time Written" Else StatusBar.Text = "Flt Time Write Error"
        End If

        ' Register 11 packs two bytes: PFA gain in the low byte, input multiplier in the high
        ' byte, for example 5 and 2 give 0x0205 = 517. Only the first two of the three bytes are
        ' read. Both boxes were clamped to 0 to 255 above, so each fits its byte.
        ReDim PfaGainAndIMulBytes(2)
        PfaGainAndIMulBytes(0) = Val(TxtPFAGain.Text)
        PfaGainAndIMulBytes(1) = Val(TxtIMul.Text)
        PfaGainAndIMul = BitConverter.ToInt16(PfaGainAndIMulBytes, 0)
        ' Unlike the other registers, this one is compared as a number against the combined value
        ' last read, not as text.
        If PfaGainAndIMul <> PFA_Gain_n_I_Mul Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 11, 10)
            Modbus.Register(6, 0) = PfaGainAndIMul
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "PFA & Input Multipler Written" Else StatusBar.Text = "PFA & Input Multipler Write Error"
        End If


        ' Address 12 is skipped here and written last at 345, after 13 and 14.
        If TxtEncPPR.Text <> CStr(ENC_PPR) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 13, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtEncPPR.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "Encoder PPR Written" Else StatusBar.Text = "Encoder PPR Write Error"
        End If
        If TxtMPoles.Text <> CStr(M_Poles) Then
            Thread.Sleep(Tim)
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 14, 10)
            Modbus.Register(6, 0) = Val(ValidateTextbox(TxtMPoles.Text))
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then StatusBar.Text = "Motor Poles Written" Else StatusBar.Text = "Motor Poles Write Error"
        End If

        If TxtSLVAddr.Text <> CStr(Slave_Addr_Read) Then
            Thread.Sleep(Tim)
            ' Group 6 is set up while Current_Slave_ID still holds the old address, so this write,
            ' like every earlier one, goes to the address the drive answers on now. The variable
            ' only takes the new value afterwards.
            Modbus.PresetSingleRegister(6, Current_Slave_ID, 12, 10)
            Current_Slave_ID = Val(ValidateTextbox(TxtSLVAddr.Text))
            Modbus.Register(6, 0) = Current_Slave_ID
            Modbus.UpdateOnce(6)
            If WaitForSendOk(6) Then
                StatusBar.Text = "Slave Address Written"
            Else
                StatusBar.Text = "Slave Address Write Error"
                ' The drive keeps its address, and the form stays with it.
                Current_Slave_ID = CmbSlaveAddress.SelectedIndex + 1
            End If
            ' The combo index is the slave id minus one, so id 5 selects index 4, the inverse of
            ' the mapping used on failure.
            CmbSlaveAddress.SelectedIndex = Current_Slave_ID - 1
        End If

        Thread.Sleep(Tim)
        ' Polling resumes only after every write has been attempted, whatever its result.
        Modbus.UpdateEnable(HoldingReadAllGroup)
        Modbus.UpdateEnable(HoldingReadGroup)

        grpParams.Enabled = True
        GrpModbus.Enabled = True
        GrpMotion.Enabled = True
        grpStreamData.Enabled = True
    End Sub


    ''' <summary>
    ''' Graph updating is switched off while the image is taken and switched back on only if it was
    ''' on before.
    ''' </summary>
    Private Sub btnSaveGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveGraph.Click
        Dim L_chkEnableGraphChecked As Boolean
        If (chkEnableGraph.Checked = False) Then
            L_chkEnableGraphChecked = False
        Else
            L_chkEnableGraphChecked = True
            chkEnableGraph.Checked = False
        End If
        Dim Path As String
        Path = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Path = Path & "\Zentrel Tuner Screenshots"
        If (Not Directory.Exists(Path)) Then
            Directory.CreateDirectory(Path)
        End If
        ' The file name joins the year, month, day, hour, minute and second as plain numbers, with
        ' no separators.
        Path = Path & "\Graph_" & Date.Today.Year & Date.Today.Month & Date.Today.Day & TimeOfDay.Hour & TimeOfDay.Minute & TimeOfDay.Second & ".bmp"
        ' The whole form, not just the chart, is passed to ControlBmpToFile.
        ControlBmpToFile(Me, Path)
        If (L_chkEnableGraphChecked) Then
            chkEnableGraph.Checked = True
        End If
        StatusBar.Text = "Screenshot saved to " & Path
    End Sub


    ''' <summary>
    ''' The timer disables itself first, so each start gives exactly one tick. WriteFlag is set
    ''' before ReadParameters runs, and only the parameter and stream groups are re-enabled here.
    ''' </summary>
    Private Sub tmrWriteEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWriteEnd.Tick
        tmrWriteEnd.Enabled = False
        WriteFlag = True
        ReadParameters()
        grpParams.Enabled = True

        grpStreamData.Enabled = True

    End Sub
End Class
