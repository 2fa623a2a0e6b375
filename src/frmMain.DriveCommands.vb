' Event handlers for the drive-control side of the main form, all talking to the connected drive
' over Modbus through the same write-and-confirm pattern. Each write pauses the polling groups
' with UpdateDisable, loads one register or coil into a dedicated group, sends it once with
' UpdateOnce, waits on WaitForSendOk and then resumes polling with UpdateEnable. The handlers
' share form-level state: Current_Slave_ID chooses the target drive, SearchSlaveFlag tells the
' combo box handlers that a bus scan is running, and StartupFinished keeps startup-time events
' quiet. Button captions double as state: the E-Stop, sequencer and stop-search buttons are
' toggled and tested by their text.
Option Explicit On
Imports System.Threading
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Text
Imports Microsoft.VisualBasic.ControlChars
Imports AxMBAXPLib
Imports MBAXPLib
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " EVENTS to be hadled once At Program Startup "

    ''' <summary>
    ''' The acceleration box is clamped to the range 0 to 500 after it is cleaned up. For example,
    ''' 520 becomes 500 and -10 becomes 0. The +/- buttons call this handler directly with Nothing,
    ''' so it must not use sender or e.
    ''' </summary>
    Private Sub TxtMotionAcceleration_Validated(sender As Object, e As EventArgs) Handles TxtMotionAcceleration.Validated
        TxtMotionAcceleration.Text = ValidateTextbox(TxtMotionAcceleration.Text)
        If (Val(TxtMotionAcceleration.Text) <= 0) Then
            TxtMotionAcceleration.Text = 0
        ElseIf (Val(TxtMotionAcceleration.Text) >= 500) Then
            TxtMotionAcceleration.Text = 500
        End If
    End Sub

    Private Sub TmrMotionTest_Tick(sender As Object, e As EventArgs) Handles TmrMotionTest.Tick

    End Sub


    ''' <summary>
    ''' Both polling groups are paused so no read is sent while command 5 is being written to the
    ''' Start_Stop register. Polling resumes only after WaitForSendOk returns.
    ''' </summary>
    Private Sub btnCurrentGainAutoTune_Click(sender As Object, e As EventArgs) Handles btnCurrentGainAutoTune.Click

        'Issue AutoTune Command
        If (IsConnected() = True) Then 'Check Connection
            UpdateDisable(HoldingReadGroup)
            UpdateDisable(HoldingReadAllGroup)
            PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Start_Stop, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = 5
            UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
            UpdateEnable(HoldingReadGroup)
            UpdateEnable(HoldingReadAllGroup)

        Else
            ' The error box is suppressed until StartupFinished, so a disconnected state during
            ' form initialisation stays silent.
            If StartupFinished Then MsgBox("Not Connected", vbCritical) 'if not connected

        End If


    End Sub

    ''' <summary>
    ''' The list index maps to the slave ID as index + 1, so index 0 is slave 1. During a bus scan
    ''' only Current_Slave_ID is updated. Otherwise both polling groups are re-aimed at the new
    ''' slave and the screen is refreshed.
    ''' </summary>
    Private Sub CmbSlaveAddress_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbSlaveAddress.SelectedIndexChanged

        If SearchSlaveFlag Then
            Current_Slave_ID = CByte(CmbSlaveAddress.SelectedIndex + 1) 'Array Starts at 0, but we started our query at Slave Address 1
        Else

            ' Polling is paused before the read definitions are rewritten, so no poll goes out
            ' while a group points at half-updated settings.
            UpdateDisable(HoldingReadAllGroup)
            UpdateDisable(HoldingReadGroup)

            'Make sure any changes in the dropdown list of slave addresses are immediately reflected to other modbus commands
            Current_Slave_ID = CByte(CmbSlaveAddress.SelectedIndex + 1)

            ' The all-parameters group reads 15 registers from address 0 with interval 500. The
            ' live group reads 13 registers from Start_position at the user-chosen RefreshDelay.
            ReadHoldingRegisters(HoldingReadAllGroup, Current_Slave_ID, 0, 15, 500)
            ReadHoldingRegisters(HoldingReadGroup, Current_Slave_ID, Start_position, 13, RefreshDelay)

            ' Every parameter box is zeroed and then passed through its own Validated handler.
            ' Values from the previous slave cannot linger while btnReadParams_Click fetches the
            ' new ones.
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


            UpdateEnable(HoldingReadAllGroup)
            UpdateEnable(HoldingReadGroup)

            ' The parameter read runs only after both groups are enabled again.
            btnReadParams_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' This is a one-shot timeout. The timer switches itself off on its first tick, so MsgOkTimeout
    ''' is raised once per time the timer is enabled.
    ''' </summary>
    Private Sub TmrMsgOk_Tick(sender As Object, e As EventArgs) Handles TmrMsgOk.Tick
        MsgOkTimeout = True
        TmrMsgOk.Enabled = False
    End Sub

    Private Sub BtnSearchAvailableSlaves_Click(sender As Object, e As EventArgs) Handles BtnSearchAvailableSlaves.Click

        Dim SlaveAddress As Byte
        ' This holds the list index, not the slave ID. It is written back at the end so the user's
        ' selection survives the scan.
        Dim TempCurrentSlaveId As Byte = CByte(CmbSlaveAddress.SelectedIndex)
        Dim FoundSlaves As Byte
        'Search for slaves

        If IsConnected() = True Then

            ' The other groups are locked during the scan so no other command can be sent while
            ' every address is being probed.
            grpParams.Enabled = False
            grpStreamData.Enabled = False
            GrpModbus.Enabled = False
            GrpMotion.Enabled = False


            BtnStopSearch.Text = "Stop Search"
            BtnStopSearch.Visible = True
            lblSlaveSearchDisplay.Visible = True
            lblSlaveSearchDisplay.Text = "Query Slave Add. 1"

            'Disable all modbus transactions
            UpdateDisable(HoldingReadAllGroup)
            UpdateDisable(HoldingReadGroup)

            cmbAvailableSlaves.Items.Clear()

            ' While this flag is set, the combo box handlers change no polling. Setting
            ' cmbAvailableSlaves.SelectedIndex inside the loop therefore does not switch the
            ' active slave.
            SearchSlaveFlag = True
            StatusBar.Text = ""

            ' The loop covers 1 to 247, the unicast address range of the Modbus standard. The stop
            ' button signals by changing its own caption to "Stopping...", and that caption is
            ' checked at the top of each pass.
            For SlaveAddress = 1 To 247
                If BtnStopSearch.Text = "Stopping..." Then
                    BtnStopSearch.Visible = False
                    lblSlaveSearchDisplay.Visible = False
                    Exit For

                End If

                ' This appends to the previous result. After a miss on slave 3 the bar reads
                ' "Slave Add. 3 not found,  Seaching for Slave Add. 4 ...".
                StatusBar.Text = StatusBar.Text + "  " + "Seaching for Slave Add. " + SlaveAddress.ToString + Tab + ". Total " + cmbAvailableSlaves.Items.Count.ToString + " Devices Found."

                ' Group 20 is re-aimed at each address to read one register at 8197. An answer
                ' counts as a slave found.
                ReadHoldingRegisters(20, SlaveAddress, 8197, 1, 1)
                UpdateOnce(20)
                lblSlaveSearchDisplay.Text = "Query Slave Add. " + SlaveAddress.ToString
                If (WaitForSendOk(20) = True) Then
                    cmbAvailableSlaves.Items.Add(SlaveAddress)
                    StatusBar.Text = "Slave Add. " + SlaveAddress.ToString + " Found,"
                Else
                    ' A silent address gets one retry before it is recorded as not found, so each
                    ' address is tried at most twice.
                    UpdateOnce(20)
                    If (WaitForSendOk(20) = True) Then
                        cmbAvailableSlaves.Items.Add(SlaveAddress)
                        StatusBar.Text = "Slave Add. " + SlaveAddress.ToString + " Found,"
                    Else
                        StatusBar.Text = "Slave Add. " + SlaveAddress.ToString + " not found,"
                    End If
                End If
                ' The first found slave is preselected, and the list stays disabled while it is
                ' empty.
                If (cmbAvailableSlaves.Items.Count > 0) Then
                    cmbAvailableSlaves.SelectedIndex = 0
                    cmbAvailableSlaves.Enabled = True
                Else
                    cmbAvailableSlaves.Enabled = False
                End If

            Next

            'Enable all modbus transactions
            UpdateEnable(HoldingReadGroup)

        End If 'If Connection successful, search for available slaves

        ' The flag is cleared before the index is restored. If the index really changes,
        ' CmbSlaveAddress_SelectedIndexChanged then runs its full re-polling branch for the
        ' original slave.
        SearchSlaveFlag = False

        CmbSlaveAddress.SelectedIndex = TempCurrentSlaveId
        BtnStopSearch.Visible = False
        lblSlaveSearchDisplay.Visible = False
        'Check how many slaves found
        FoundSlaves = CByte(cmbAvailableSlaves.Items.Count)
        If (FoundSlaves = 1) Then
            StatusBar.Text = "1 Device found"
        ElseIf (FoundSlaves > 1) Then
            StatusBar.Text = FoundSlaves.ToString + " Devices Found"
        Else
            StatusBar.Text = "No Slaves Found"
        End If

        ' The groups are unlocked on every path, including when not connected.
        grpParams.Enabled = True
        grpStreamData.Enabled = True
        GrpModbus.Enabled = True
        GrpMotion.Enabled = True


    End Sub

    Private Sub cmbAvailableSlaves_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAvailableSlaves.SelectedIndexChanged
        ' The chosen slave is copied into the main address list only when no scan is running. An
        ' item of 5 becomes index 4, which in turn fires CmbSlaveAddress_SelectedIndexChanged and
        ' sets Current_Slave_ID to 5.
        If (SearchSlaveFlag = False) Then
            CmbSlaveAddress.SelectedIndex = CInt(Val(cmbAvailableSlaves.SelectedItem.ToString) - 1)
        End If
    End Sub

    Private Sub CmbPollDelay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPollDelay.SelectedIndexChanged
        ' Selections made while the form is still loading are ignored. After startup, a selection
        ' of "200" sets RefreshDelay to 200 and re-registers the live read group with that
        ' interval.
        If StartupFinished = True Then
            RefreshDelay = CInt(Val(CmbPollDelay.SelectedItem))

            UpdateDisable(HoldingReadGroup)

            ReadHoldingRegisters(HoldingReadGroup, Current_Slave_ID, Start_position, 13, RefreshDelay)

            UpdateEnable(HoldingReadGroup)

            StatusBar.Text = "Refresh delay changed to " + RefreshDelay.ToString
        End If
    End Sub

    Private Sub UserManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserManualToolStripMenuItem.Click
        ' This opens the manual PDF from the program's startup folder with the shell's default
        ' viewer.
        Diagnostics.Process.Start(Application.StartupPath & "\RMCS1120_v1.pdf")
    End Sub

    Private Sub UserMaualOnlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserMaualOnlineToolStripMenuItem.Click
        ' This opens the online copy of the manual through the shell.
        Diagnostics.Process.Start("http://drives.example/datasheets/RMCS1120_v1.pdf")
    End Sub

    Private Sub btnResetDefaults_Click(sender As Object, e As EventArgs) Handles btnResetDefaults.Click

        Dim reply As Integer
        'Reset Default will reset all parameters of that slave device back to factory settings. It will also set 
        'the slave address of that slave device as 1.
        If (IsConnected() = True) Then
            ' The reset runs only after the user answers Yes.
            reply = MsgBox("Pressing Yes will reset all parameters on all connected drives and program the slave address to 1." & vbCrLf & vbCrLf & "Are you sure want to continue?", MsgBoxStyle.YesNo, "Reset all parameters on all drives !!!")
            If (reply = vbYes) Then

                UpdateDisable(HoldingReadGroup)
                UpdateDisable(HoldingReadAllGroup)
                ' Both polling groups are paused, then coil 0 of DigitalGroup is set up for the
                ' current slave and sent once.
                ForceSingleCoil(DigitalGroup, Current_Slave_ID, 0, &HA)
                Modbus.Coil(DigitalGroup, 0) = False
                UpdateOnce(DigitalGroup)
                WaitForSendOk(DigitalGroup)

                MsgBox("All Drives Resetted." & vbCrLf & vbCrLf & " If there are more than 1 drives are connected to the modbus, they all now have slave address 1." & vbCrLf & "Connect all of them one by one and change slave address first before configuring.", MsgBoxStyle.OkOnly)

                ' The selection passes through "10" before going back to "1". Setting an item that
                ' is already selected raises no SelectedIndexChanged, so this detour makes sure
                ' the re-polling handler runs for slave 1 even when 1 was already chosen.
                CmbSlaveAddress.SelectedItem = "10"
                Thread.Sleep(500)
                CmbSlaveAddress.SelectedItem = "1"

                ' The ID is set explicitly, because after the reset the drive answers at address 1
                ' whatever was selected before.
                Current_Slave_ID = 1
                LastSlaveId = 1
                ' WriteHoldingSingleGroup is re-aimed as a 15-register read from address 0 and
                ' sent once to refresh the screen. The live group is rebuilt for slave 1.
                ReadHoldingRegisters(WriteHoldingSingleGroup, Current_Slave_ID, 0, 15, 500)
                ReadHoldingRegisters(HoldingReadGroup, Current_Slave_ID, Start_position, 13, RefreshDelay)

                UpdateOnce(WriteHoldingSingleGroup)
                UpdateEnable(HoldingReadGroup)
            End If
        Else
            MsgBox("Not Connected", vbCritical) 'if not connected
        End If
    End Sub

    Private Sub ResetParametersToDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetParametersToDefaultToolStripMenuItem.Click
        btnResetDefaults_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Speed steps up by 100. The register receives speed / 14 after CShort rounding, so a box
    ''' value of 1000 sends 71 and 1400 sends 100.
    ''' </summary>
    Private Sub BtnSpeedPlus_Click(sender As Object, e As EventArgs) Handles BtnSpeedPlus.Click

        Dim i As Int16
        i = CShort(Val(TxtMotionSpeed.Text))
        i = CShort(i + 100)
        TxtMotionSpeed.Text = i.ToString
        ValidateTextbox(TxtMotionSpeed.Text)
        TxtMotionSpeed_Validated(Nothing, Nothing)

        If (IsConnected() = True) Then 'Check Connection

            UpdateDisable(HoldingReadGroup)
            PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Speed, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = CShort((Val(ValidateTextbox(TxtMotionSpeed.Text))) / 14)
            UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
            UpdateEnable(HoldingReadGroup)
        End If
    End Sub


    ''' <summary>
    ''' This mirrors BtnSpeedPlus_Click with a step of -100, using the same /14 register scaling.
    ''' </summary>
    Private Sub BtnSpeedMinus_Click(sender As Object, e As EventArgs) Handles BtnSpeedMinus.Click

        Dim i As Int16
        i = CShort(Val(TxtMotionSpeed.Text))
        i = CShort(i - 100)
        TxtMotionSpeed.Text = i.ToString
        ValidateTextbox(TxtMotionSpeed.Text)
        TxtMotionSpeed_Validated(Nothing, Nothing)
        If (IsConnected() = True) Then 'Check Connection

            UpdateDisable(HoldingReadGroup)
            PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Speed, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = CShort((Val(ValidateTextbox(TxtMotionSpeed.Text))) / 14)
            UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
            UpdateEnable(HoldingReadGroup)
        End If

    End Sub

    ''' <summary>
    ''' Acceleration steps by 10 and is clamped to 0..500 by TxtMotionAcceleration_Validated before
    ''' being written unscaled. For example, 495 becomes 505, is clamped to 500, and 500 is sent.
    ''' </summary>
    Private Sub BtnAccPlus_Click(sender As Object, e As EventArgs) Handles BtnAccPlus.Click

        Dim i As Int16
        i = CShort(Val(TxtMotionAcceleration.Text))
        i = CShort(i + 10)
        TxtMotionAcceleration.Text = i.ToString
        ValidateTextbox(TxtMotionAcceleration.Text)
        TxtMotionAcceleration_Validated(Nothing, Nothing)
        If (IsConnected() = True) Then 'Check Connection

            UpdateDisable(HoldingReadGroup)
            PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Acceleration, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = CShort(Val(ValidateTextbox(TxtMotionAcceleration.Text)))
            UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
            UpdateEnable(HoldingReadGroup)
        End If

    End Sub
    ''' <summary>
    ''' This is the -10 counterpart. A value of 5 becomes -5, is clamped to 0, and 0 is sent.
    ''' </summary>
    Private Sub BtnAccMinus_Click(sender As Object, e As EventArgs) Handles BtnAccMinus.Click

        Dim i As Int16
        i = CShort(Val(TxtMotionAcceleration.Text))
        i = CShort(i - 10)
        TxtMotionAcceleration.Text = i.ToString
        ValidateTextbox(TxtMotionAcceleration.Text)
        TxtMotionAcceleration_Validated(Nothing, Nothing)

        If (IsConnected() = True) Then 'Check Connection

            UpdateDisable(HoldingReadGroup)
            PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Acceleration, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = CShort(Val(ValidateTextbox(TxtMotionAcceleration.Text)))
            UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
            UpdateEnable(HoldingReadGroup)
        End If
    End Sub

    ''' <summary>
    ''' Stop writes command value 2 to Start_Stop. It sends nothing when not connected, which
    ''' BtnMotionSequencer_Click relies on by calling it before disconnecting.
    ''' </summary>
    Private Sub BtnStop_Click(sender As Object, e As EventArgs) Handles BtnStop.Click
        If (IsConnected() = True) Then 'Check Connection


            UpdateDisable(HoldingReadGroup)
            PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Start_Stop, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = 2
            UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
            UpdateEnable(HoldingReadGroup)

        End If
    End Sub

    Private Sub BtnEStop_Click(sender As Object, e As EventArgs) Handles BtnEStop.Click
        ' The caption holds the button's state. E-stop writes command 3, and the caption flips to
        ' "Start Drive" only when the write is confirmed. An unconfirmed e-stop leaves the caption
        ' unchanged, so the next click tries again.
        If (BtnEStop.Text = "E-Stop Drive") Then
            If (IsConnected() = True) Then 'Check Connection


                UpdateDisable(HoldingReadGroup)
                PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Start_Stop, 1)
                Modbus.Register(WriteHoldingSingleGroup, 0) = 3
                UpdateOnce(WriteHoldingSingleGroup)
                If (WaitForSendOk(WriteHoldingSingleGroup) = True) Then
                    BtnEStop.Text = "Start Drive"
                    BtnEStop.ForeColor = Color.DarkGreen
                End If
                UpdateEnable(HoldingReadGroup)

            End If
        Else ' If E-Drive is pressed
            ' Any caption other than "E-Stop Drive" takes this restart path. The caption is
            ' restored whether or not ResetDrive's writes succeed.
            ResetDrive()
            BtnEStop.Text = "E-Stop Drive"
            BtnEStop.ForeColor = Color.DarkRed
        End If
    End Sub

    ''' <summary>
    ''' The drive is restarted in two confirmed steps, Motion_Speed_feedback set to 0 and then
    ''' command 4 to Start_Stop, with a 500 ms pause after each. ErrorState is cleared only when
    ''' both writes are confirmed. The motion boxes are set back to 1000 and 200.
    ''' </summary>
    Private Sub ResetDrive()
        TxtMotionSpeed.Text = 1000
        TxtMotionAcceleration.Text = 200
        Dim SpeedReset As Boolean = False

        PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Speed_feedback, 1)
        Modbus.Register(WriteHoldingSingleGroup, 0) = 0
        UpdateOnce(WriteHoldingSingleGroup)
        If (WaitForSendOk(WriteHoldingSingleGroup) = True) Then
            SpeedReset = True
        Else
            SpeedReset = False
        End If
        ' Thread.Sleep blocks the UI thread, so the form does not respond during these pauses.
        Thread.Sleep(500)

        PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Start_Stop, 1)
        Modbus.Register(WriteHoldingSingleGroup, 0) = 4
        UpdateOnce(WriteHoldingSingleGroup)
        If (WaitForSendOk(WriteHoldingSingleGroup) = True) And (SpeedReset = True) Then
            ErrorState = False
        End If
        Thread.Sleep(500)
        UpdateEnable(HoldingReadGroup)
    End Sub

    Private Sub ChkTestMode_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTestMode.CheckedChanged
        ' Parameters cannot be edited while test mode is on.
        If ChkTestMode.Checked Then
            grpParams.Enabled = False
        Else
            grpParams.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The caption chooses the direction. Entering sequencer mode saves settings, stops the drive,
    ''' disconnects and hides the tuning and graph controls. Leaving it reloads settings and shows
    ''' them again, but does not reconnect.
    ''' </summary>
    Private Sub BtnMotionSequencer_Click(sender As Object, e As EventArgs) Handles BtnMotionSequencer.Click
        'Reconfigure the layout of the applications
        'The layout will now support motion sequncer
        'Hide things like graph etc


        If BtnMotionSequencer.Text = "Motion Sequencer Mode" Then
            ' The form is disabled for the switch so no click lands on half-hidden controls.
            Me.Enabled = False
            SaveSettings()

            ChkTestMode.Checked = False
            chkEnableGraph.Checked = False
            ' Stop is sent before the disconnect, because BtnStop_Click does nothing once the link
            ' is closed.
            BtnStop_Click(Nothing, Nothing)

            ' A caption of "Disconnect" means a connection is open, so btnConnect_Click is invoked
            ' to close it.
            If (btnConnect.Text = "Disconnect") Then
                btnConnect_Click(Nothing, Nothing)
            End If

            grpParams.Visible = False
            Chart1.Visible = False
            GrpMotion.Visible = False
            grpStreamData.Visible = False
            chkEnableGraph.Visible = False
            cmbGraphOfflineReading.Visible = False
            btnSaveGraph.Visible = False
            ChkShowCurrent.Visible = False
            ChkShowEncoder.Visible = False
            ChkShowError.Visible = False
            ChkShowSpeed.Visible = False
            lblEncoderScale.Visible = False
            lblErrorScale.Visible = False
            lblCurrentScale.Visible = False
            lblSpeedScale.Visible = False
            lblGraphRange.Visible = False
            ' The Modbus group is moved up into the space left by the hidden chart and parameter
            ' groups. It is moved back to (269, 382) on return.
            GrpModbus.Location = New Point(5, 507)

            'Disable modbus streaming
            UpdateDisable(HoldingReadAllGroup)
            UpdateDisable(HoldingReadGroup)

            BtnMotionSequencer.Text = "Configuration Mode"
            Me.Enabled = True
        Else
            Me.Enabled = False
            LoadSettings()


            grpParams.Visible = True
            Chart1.Visible = True
            GrpMotion.Visible = True
            grpStreamData.Visible = True
            chkEnableGraph.Visible = True
            cmbGraphOfflineReading.Visible = True
            btnSaveGraph.Visible = True
            ChkShowCurrent.Visible = True
            ChkShowEncoder.Visible = True
            ChkShowError.Visible = True
            ChkShowSpeed.Visible = True
            lblEncoderScale.Visible = True
            lblErrorScale.Visible = True
            lblCurrentScale.Visible = True
            lblSpeedScale.Visible = True
            lblGraphRange.Visible = True
            GrpModbus.Location = New Point(269, 382)

            BtnMotionSequencer.Text = "Motion Sequencer Mode"
            Me.Enabled = True
        End If


    End Sub

    Private Sub BtnStopSearch_Click(sender As Object, e As EventArgs) Handles BtnStopSearch.Click
        ' Only the caption changes here. The search loop reads it as its stop signal and exits on
        ' its next pass.
        BtnStopSearch.Text = "Stopping..."
    End Sub

    Private Sub BtnJogPlus_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnJogPlus.MouseDown
        'Turn test motion mode off
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False ' Since Jog is always relative move, set it false.
        ' Jog is a relative move to a target just under the Int32 limit of 2147483647, so the
        ' drive keeps moving until MouseUp sends stop.
        DoMotion("2147483640")
    End Sub

    Private Sub BtnJogPlus_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnJogPlus.MouseUp

        ' Releasing the button ends the jog with the normal stop command.
        BtnStop_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnJogMinus_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnJogMinus.MouseDown
        ' Same as jog plus, but in the negative direction, with test mode cleared first.
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("-2147483640")
    End Sub

    Private Sub BtnJogMinus_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnJogMinus.MouseUp
        ' Releasing the button ends the negative jog.
        BtnStop_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnJogPlus_Click(sender As Object, e As EventArgs) Handles BtnJogPlus.Click

    End Sub

#End Region

End Class
