Imports System.Management
Imports System.IO
Imports System.IO.Ports
Imports AxMBAXPLib
Imports MBAXPLib
Imports System.Threading


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        'selection from comport combobox
        Select Case CByte(Val(Mid(Convert.ToString(cmbComPorts.SelectedItem), 4)))
            ' Mid(...,4) takes the text after "COM", and Val reads its leading digits. A number
            ' above 255 makes CByte throw. Numbers outside 1–32 leave Connection unchanged. If no
            ' port is selected, SelectedItem is Nothing, which Convert.ToString turns into "", so 0.
            Case 1
                Modbus.Connection = enumConnection.cnCOM1
            Case 2
                Modbus.Connection = enumConnection.cnCOM2
            Case 3
                Modbus.Connection = enumConnection.cnCOM3
            Case 4
                Modbus.Connection = enumConnection.cnCOM4
            Case 5
                Modbus.Connection = enumConnection.cnCOM5
            Case 6
                Modbus.Connection = enumConnection.cnCOM6
            Case 7
                Modbus.Connection = enumConnection.cnCOM7
            Case 8
                Modbus.Connection = enumConnection.cnCOM8
            Case 9
                Modbus.Connection = enumConnection.cnCOM9
            Case 10
                Modbus.Connection = enumConnection.cnCOM10
            Case 11
                Modbus.Connection = enumConnection.cnCOM11
            Case 12
                Modbus.Connection = enumConnection.cnCOM12
            Case 13
                Modbus.Connection = enumConnection.cnCOM13
            Case 14
                Modbus.Connection = enumConnection.cnCOM14
            Case 15
                Modbus.Connection = enumConnection.cnCOM15
            Case 16
                Modbus.Connection = enumConnection.cnCOM16
            Case 17
                Modbus.Connection = enumConnection.cnCOM17
            Case 18
                Modbus.Connection = enumConnection.cnCOM18
            Case 19
                Modbus.Connection = enumConnection.cnCOM19
            Case 20
                Modbus.Connection = enumConnection.cnCOM20
            Case 21
                Modbus.Connection = enumConnection.cnCOM21
            Case 22
                Modbus.Connection = enumConnection.cnCOM22
            Case 23
                Modbus.Connection = enumConnection.cnCOM23
            Case 24
                Modbus.Connection = enumConnection.cnCOM24
            Case 25
                Modbus.Connection = enumConnection.cnCOM25
            Case 26
                Modbus.Connection = enumConnection.cnCOM26
            Case 27
                Modbus.Connection = enumConnection.cnCOM27
            Case 28
                Modbus.Connection = enumConnection.cnCOM28
            Case 29
                Modbus.Connection = enumConnection.cnCOM29
            Case 30
                Modbus.Connection = enumConnection.cnCOM30
            Case 31
                Modbus.Connection = enumConnection.cnCOM31
            Case 32
                Modbus.Connection = enumConnection.cnCOM32

        End Select

        Modbus.BaudRate = 11 '7=9600, 9=38400, 11=115200
        Modbus.Timeout = 1000

        ' The label text doubles as the connection state, so this toggle depends on the exact
        ' string "Connected". Port and baud are set before this check, on disconnect as well.
        If lblStatus.Text = "Connected" Then
            Modbus.CloseConnection()
            btnConnect.Text = "Connect"
            lblStatus.Text = "No Connection"

            LblHearBeat.BackColor = Color.Red
            Return
        End If


        Modbus.OpenConnection()

        ' On failure the button still reads "Connect", so the next click tries to open again.
        If Modbus.GetLastError <> 0 Then
            lblStatus.Text = "Open connection failed"
            Return
        End If

        'connected
        btnConnect.Text = "Disconnect"
        lblStatus.Text = "Connected"

        grpParams.Enabled = True


        LastComPort = Val(Mid(Convert.ToString(cmbComPorts.SelectedItem), 4))
        lblDBG.Visible = True

        'read all parameters
        btnReadParams_Click(Nothing, Nothing)

        ' Handle 2 is the repeating status block that is decoded under e.handle = 2 below.
        Modbus.UpdateEnable(HoldingReadGroup) 'read  drive status
    End Sub

    Private Sub Modbus_ResultError(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultErrorEvent) Handles Modbus.ResultError
        ' Only errors on handle 20 are recorded, and nothing here clears the flag.
        If (e.handle = 20) Then
            ResultError(20) = True
        End If
    End Sub
    Private Sub Modbus_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles Modbus.ResultOk

        ' The heartbeat label flips once every 10 successful replies of any handle, not per status
        ' poll.
        HeartBeatCount += 1
        If HeartBeatCount = 10 Then
            HeartBeatCount = 0

            If LblHearBeat.BackColor = Color.Green Then
                LblHearBeat.BackColor = Color.GreenYellow
            Else
                LblHearBeat.BackColor = Color.Green
            End If
        End If


        'read all parameters
        If (e.handle = HoldingReadAllGroup) Then

            ' Block 1 holds registers 0–14 in this fixed order. Changing the order changes which
            ' text box gets which gain.
            PP_Gain = Modbus.Register(HoldingReadAllGroup, 0) ' PP_GAIN
            PFF_Gain = Modbus.Register(HoldingReadAllGroup, 1) 'PFF_GAIN
            PD_Gain = Modbus.Register(HoldingReadAllGroup, 2) 'PD_GAIN
            PV_Gain = Modbus.Register(HoldingReadAllGroup, 3) 'PV_GAIN
            IV_Gain = Modbus.Register(HoldingReadAllGroup, 4) 'IV_GAIN
            DV_Gain = Modbus.Register(HoldingReadAllGroup, 5) 'DV_GAIN
            C_Limit = Modbus.Register(HoldingReadAllGroup, 6) 'C_LIMIT
            CP_Gain = Modbus.Register(HoldingReadAllGroup, 7) 'CP_GAIN
            CI_Gain = Modbus.Register(HoldingReadAllGroup, 8) 'CI_GAIN
            C_Trigger = Modbus.Register(HoldingReadAllGroup, 9) 'C_TRIGGER
            Flt_Time_Cnst = Modbus.Register(HoldingReadAllGroup, 10) 'FLT_TIME_CNST
            PFA_Gain_n_I_Mul = Modbus.Register(HoldingReadAllGroup, 11) 'PFA_GAIN,I_MUL
            Slave_Addr_Read = Modbus.Register(HoldingReadAllGroup, 12) 'SLAVE_ADDR
            ENC_PPR = Modbus.Register(HoldingReadAllGroup, 13) 'ENC_PPR
            M_Poles = Modbus.Register(HoldingReadAllGroup, 14) '14 M_POLES


            TxtPP_Gain.Text = PP_Gain '0 Proportional Gain "PPGain"
            TxtPFFGain.Text = PFF_Gain '1 Proportional Feed Forward Gain "PFFGain"
            TxtPDGain.Text = PD_Gain '2 Derivitive Gain "PDGain"
            TxtPVGain.Text = PV_Gain '3 Velocity Feed Forward Proportional Gain "PvelGain"
            TxtIVGain.Text = IV_Gain '4 "IVelGain"
            TxtDVGain.Text = DV_Gain '5  "Dvel Gain"
            TxtC_Limit.Text = C_Limit '6 MaxCurrent"
            TxtCPGain.Text = CP_Gain '7 "CurrGain"
            TxtCIGain.Text = CI_Gain
            TxtCTrigger.Text = C_Trigger
            TxtFltTimeCnst.Text = Flt_Time_Cnst '10 "VelFltTimeCnst"
            Dim PfaGainAndIMulBytes As Byte()
            ' Register 11 packs two values. On little-endian Windows, byte 0 is the low byte (PFA
            ' gain) and byte 1 the high byte (I_MUL). Example: 0x0A05 gives PFA 5 and IMul 10.
            PfaGainAndIMulBytes = BitConverter.GetBytes(PFA_Gain_n_I_Mul)
            TxtPFAGain.Text = PfaGainAndIMulBytes(0) '11  "AccGain"
            TxtIMul.Text = PfaGainAndIMulBytes(1) '11 "IMulGain
            TxtSLVAddr.Text = Slave_Addr_Read
            TxtEncPPR.Text = ENC_PPR
            TxtMPoles.Text = M_Poles

            ' Later displays use EncoderCounts. A zero read here falls back to 4000 below.
            EncoderCounts = ENC_PPR 'set to default

            'disable bulk of parameters once all have been read also it helps to conserve bandwidth and cpu load
            Modbus.UpdateDisable(HoldingReadAllGroup)
        End If

        'auto drive status update (heartbeat)
        If (e.handle = HoldingReadGroup) Then
            '6=d1 current Target Position Command 15:0 in Pulses Current Target Position Command 31:16 in Pulses
            LastSlaveId = Current_Slave_ID
            MotionStatus = Modbus.Register(HoldingReadGroup, 4) '4 D1 Go Go - 1 = RUN 2 = STOP 3 = E-STOP 4 = IDLE
            PosError = Modbus.Register(HoldingReadGroup, 5) '5 Current Position Error in Pulse Counts

            ' Register 7 is the high word and register 6 the low word. The And 65535 mask keeps a
            ' negative low value from spreading its sign bits over the high word. Example: 7=1,
            ' 6=-1 gives 65536 Or 65535 = 131071.
            CurrentPosition = CLng(Modbus.Register(HoldingReadGroup, 7)) << 16 Or Modbus.Register(HoldingReadGroup, 6) And 65535 '6 Current Position command in Pulse counts
            'Error MsgBox : Does not translate to 4000 when the "Current Position" goes to 4000 from 0 !?
            'temporary solution
            'Start
            If EncoderCounts = 0 Then
                ' With 0, the EncoderCounts >= 4000 test would never pass and degrees would never
                ' show.
                EncoderCounts = 4000
            End If
            'End 

            Speed = Modbus.Register(HoldingReadGroup, 9) * 28.6 '9 Current Speed
            Encoder = Modbus.Register(HoldingReadGroup, 8) '8 A0 Current Encoder Value (0-EncoderCounts 0)
            Current = Modbus.Register(HoldingReadGroup, 10) * 3.90625 '10 A1 Motor Booster Current Current

            'while motor is turning - change appearence of D1 button "STOP" mode
            If (PreviousMotionStatus <> MotionStatus) Then
                PreviousMotionStatus = MotionStatus
                If MotionStatus = 1 Then
                    lblDBG.ForeColor = Color.DarkGreen
                    lblDBG.Text = "Motor Running"
                ElseIf MotionStatus = 2 Then
                    lblDBG.Text = "Motor Stop (Decelleration)"
                ElseIf MotionStatus = 3 Then
                    lblDBG.ForeColor = Color.DarkRed
                    lblDBG.Text = "Motor E-Stop"
                ElseIf MotionStatus = 4 Then
                    lblDBG.ForeColor = Color.Navy
                    lblDBG.Text = "Motor Idle"
                ElseIf MotionStatus = 5 Then
                    lblDBG.ForeColor = Color.DarkKhaki
                    lblDBG.Text = "Current Gains Auto Tunning"
                End If
            End If


            'change only every second stream event so the modbus doesn't get overflowed
            If StreamAvoidCounts > 2 Then
                ' Counting 0, 1, 2 and then updating at 3 refreshes the labels on every fourth
                ' status reply, not every second.
                StreamAvoidCounts = 0
                lblError.Text = PosError 'position error count
                lblCurrentPosition.Text = CurrentPosition 'current position in counts
                lblSpeed.Text = Speed 'RPM
                lblEncoder.Text = Encoder 'Encoder count
                lblCurrent.Text = Current 'current

                lblEncoder.Refresh()
                lblError.Refresh()
                lblSpeed.Refresh()
                lblCurrentPosition.Refresh()
                lblCurrent.Refresh()


                'added display of the encoder degrees
                If EncoderCounts >= 4000 Then   'since the ENC_PPR is seldomly changed this line is just a formality
                    ' A turn of EncoderCounts counts is 360°. Example: 1000 of 4000 counts shows 90°.
                    lblEncoderDegrees.Text = CStr(360 * Encoder / EncoderCounts) & "°"
                End If

            Else 'change only every second stream so the modbus doesn't buffer flood stop the update
                StreamAvoidCounts = StreamAvoidCounts + 1
            End If

            'graphing data updates on each stream heartbeat
            If chkEnableGraph.Checked = True Then   'check if graphing is enabled
                ' Using <= stores indices 0 to N, so every Stream array must have room for index
                ' N.
                If StreamDataCount <= Val(cmbGraphOfflineReading.SelectedItem) Then   'check if StreamDataCount is lower or equal to the max vaue set by combobox

                    If ChkShowEncoder.Checked = True Then
                        StreamEncoder(StreamDataCount) = Encoder * EncoderMul
                    Else
                        ' Unchecked series still get a 0 so all four buffers stay the same length
                        ' and stay aligned by index.
                        StreamEncoder(StreamDataCount) = 0

                    End If

                    If ChkShowError.Checked = True Then
                        StreamPosError(StreamDataCount) = PosError * PosErrorMul
                    Else
                        StreamPosError(StreamDataCount) = 0
                    End If

                    If ChkShowCurrent.Checked = True Then
                        StreamCurrent(StreamDataCount) = Current * CurrentMul
                    Else
                        StreamCurrent(StreamDataCount) = 0
                    End If

                    If ChkShowSpeed.Checked = True Then
                        StreamSpeed(StreamDataCount) = Speed * SpeedMul
                    Else
                        StreamSpeed(StreamDataCount) = 0
                    End If

                    StreamDataCount += 1
                Else 'if max count from combobox is reached reset the StreamDataCount and start storing again
                    Dim SampleIndex As Integer
                    StreamDataCount = 0
                    For SampleIndex = 0 To Val(cmbGraphOfflineReading.SelectedItem) - 1
                        'check if for number of graph fields
                        Chart1.Series(0).Points.AddXY(GraphOffset, StreamPosError(SampleIndex))

                        Chart1.Series(1).Points.AddXY(GraphOffset, StreamEncoder(SampleIndex))
                        Chart1.Series(2).Points.AddXY(GraphOffset, StreamCurrent(SampleIndex))
                        Chart1.Series(3).Points.AddXY(GraphOffset, StreamSpeed(SampleIndex))

                        GraphOffset += 1   'increase offset

                        If GraphOffset > 1000 Then
                            Chart1.Series(0).Points.RemoveAt(0)

                            Chart1.Series(1).Points.RemoveAt(0)
                            Chart1.Series(2).Points.RemoveAt(0)
                            Chart1.Series(3).Points.RemoveAt(0)
                        End If

                    Next
                End If


            End If

            'detect drive error and report
            If Modbus.Register(HoldingReadGroup, 12) = 4 Then 'drive has error
                ' In register 12, only the value 4 counts as a drive error.
                ErrorState = True
            Else
                ErrorState = False
            End If

            If ErrorState = True Then

                'disable all functions in case of error to avoid confusion
                Modbus.UpdateDisable(HoldingReadGroup) 'disable heartbeat
                ' Polling is stopped before the modal dialog so later status replies cannot raise
                ' it again. Nothing after the dialog restarts handle 2.
                grpParams.Enabled = False
                GrpMotion.Enabled = False
                ChkTestMode.Checked = False

                Dim result1 As Integer

                ' MsgBox blocks inside the event handler until answered.
                result1 = MsgBox("Drive Error" & vbCrLf & vbCrLf & "Do you want to reset?", vbYesNo, "DRIVE ERROR !!!")
                If result1 = vbYes Then
                    ResetDrive()
                End If


                ' The groups are enabled again whatever the answer, but status polling stays off
                ' unless ResetDrive turns it back on.
                grpParams.Enabled = True
                GrpMotion.Enabled = True

            End If


        End If

        'WRITE OK
        If e.handle = WriteHoldingSingleGroup Then
            ' This handler only sets these flags. Nothing in it clears them.
            SendOk(WriteHoldingSingleGroup) = True
        End If
        If e.handle = 6 Then
            SendOk(6) = True
        End If
        If e.handle = DigitalGroup Then
            SendOk(DigitalGroup) = True
        End If
        If e.handle = 20 Then
            SendOk(20) = True
        End If

    End Sub

    ''' <summary>
    ''' The image is always written as JPEG whatever the extension of file.
    ''' </summary>
    Public Sub ControlBmpToFile(ByVal control As Control, ByVal [file] As String)

        Using bmp As New Bitmap(control.Width, control.Height)
            control.DrawToBitmap(bmp, control.DisplayRectangle)
            ' Through a FileStream, so that Mono maps the backslashes of the path as it does for the folder.
            Using stream As New FileStream([file], FileMode.Create)
                bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        End Using

    End Sub

    Private Sub RefreshPorts()
        cmbComPorts.Items.Clear()
        Dim PortList() As String
        PortList = SerialPort.GetPortNames()
        Dim PortName As String
        For Each PortName In PortList
            ' Only one trailing lowercase "c" is removed. Other names are listed as returned.
            If Mid(PortName, Len(PortName), 1) = "c" Then
                PortName = Mid(PortName, 1, Len(PortName) - 1)
            End If
            cmbComPorts.Items.Add(PortName)
        Next
    End Sub

    Private Sub btnReadParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadParams.Click
        ReadParameters()
    End Sub

    ''' <summary>
    ''' Block 1 turns itself off in ResultOk after one read, so each call reads the parameters once.
    ''' The warning is suppressed until StartupFinished so a read during startup without a link
    ''' stays silent.
    ''' </summary>
    Private Sub ReadParameters()
        If Modbus.IsConnected = True Then
            Modbus.UpdateEnable(HoldingReadAllGroup)
        Else
            If StartupFinished Then
                MsgBox("Not Connected", vbCritical)
            End If
        End If
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is set before the link is closed and settings are saved.
        FormCLosingFlag = True
        If Modbus.IsConnected = True Then
            Modbus.CloseConnection()
        End If
        SaveSettings()

    End Sub

End Class
