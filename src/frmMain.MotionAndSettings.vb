' Drives a servo over Modbus and stores the form's tuning and display settings. The move buttons
' all end in DoMotion. DoMotion writes speed, acceleration, the two target words and then the
' Start_Stop command as separate single-register presets on the shared WriteHoldingSingleGroup,
' calling WaitForSendOk after each one before the group is set up for the next register.
' DoMotionAbsoluteFlag must be set before each DoMotion call because it selects the command value.
' Tuning gains go to and from .rht files in a dash-separated letter format. Display and connection
' choices are written to SettingsFile by SaveSettings on every change and read back by
' LoadSettings.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading
Imports Hybrid_Servo_Assistant.Modbus
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps is parsed with Val, so only leading numeric text counts: "250abc" moves 250 and ""
    ''' gives 0. An Integer argument, such as the 0 from btnGoHome, is converted to text first.
    ''' Nothing is sent unless the link is connected, MotionStatus is 4 and the form is not closing,
    ''' but the status bar shows the split words in every case.
    ''' </summary>
    Private Sub DoMotion(Steps As String)
        Dim TargetBytes() As Byte
        Dim LowWord As Short
        Dim HighWord As Short

        ' CInt rounds half to even after Val, so "2.5" becomes 2 and "3.5" becomes 4. This
        ' conversion runs before On Error Resume Next, so a value outside the Integer range raises
        ' an error out of the method instead of being skipped.
        Dim Target As Integer = CInt(Val(Steps))
        ' The 32-bit target is split into low and high 16-bit words, low first on Windows: 100000
        ' is 0x000186A0, giving LowWord = -31072 (0x86A0) and HighWord = 1, while -100 gives
        ' LowWord = -100 and HighWord = -1.
        TargetBytes = BitConverter.GetBytes(Target)
        LowWord = BitConverter.ToInt16(TargetBytes, 0)
        HighWord = BitConverter.ToInt16(TargetBytes, 2)

        ' Hex shows each word in two's complement, so a target of -100 appears as "FF9C,FFFF".
        StatusBar.Text = "M " & Target & " : " & LowWord & "," & HighWord & "  --  " & Hex(LowWord) & "," & Hex(HighWord)

        ' From here a failing call is skipped and the next statement runs, so one failed register
        ' step does not stop the steps after it.
        On Error Resume Next
        ' And evaluates both sides, so IsConnected() is called even when MotionStatus is not 4.
        If IsConnected() And MotionStatus = 4 And Not FormCLosingFlag Then
            ' Both boxes are clamped as when they are left, so each value fits its register.
            TxtMotionSpeed_Validated(Nothing, Nothing)
            TxtMotionAcceleration_Validated(Nothing, Nothing)
            ' Each register uses the same four steps. PresetSingleRegister points the group at one
            ' register of Current_Slave_ID, Register(group, 0) takes the value, UpdateOnce is
            ' called once, and WaitForSendOk blocks. Its Boolean result is ignored, so a write
            ' that timed out or failed still leads on to the next register.
            Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Speed, 1)
            ' Speed is sent as the text value, 15 to 4000, divided by 14 with integer division:
            ' 4000 gives 285 and 100 gives 7.
            Modbus.Register(WriteHoldingSingleGroup, 0) = CShort(CInt(Val(ValidateTextbox(TxtMotionSpeed.Text)) \ 14))
            Modbus.UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)

            Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Acceleration, 1)
            ' Acceleration is sent unscaled, 0 to 500.
            Modbus.Register(WriteHoldingSingleGroup, 0) = CShort(Val(ValidateTextbox(TxtMotionAcceleration.Text)))
            Modbus.UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)

            ' The target's low word goes to register 8194 and its high word to 8195, and both are
            ' written before the Start_Stop command.
            Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, 8194, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = LowWord
            Modbus.UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)

            Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, 8195, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = HighWord
            Modbus.UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)

            Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Start_Stop, 1)
            ' The command value is 6 after an absolute request and 0 after a relative one.
            ' BtnSetHome writes 7 to the same register.
            If DoMotionAbsoluteFlag Then
                Modbus.Register(WriteHoldingSingleGroup, 0) = 6
            Else
                Modbus.Register(WriteHoldingSingleGroup, 0) = 0
            End If
            Modbus.UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)

        End If
    End Sub

    ''' <summary>
    ''' Waits on the UI thread, pumping messages with DoEvents so events are still handled. The loop
    ''' never sets SendOk, ResultError or MsgOkTimeout itself, so it ends only when other code sets
    ''' one of them or FormCLosingFlag. It returns False on error or timeout. It returns True on
    ''' success, and also when it stops because the form is closing.
    ''' </summary>
    Private Function WaitForSendOk(Handle As Byte) As Boolean
        MsgOkTimeout = False

        ' Turning the timer off and on again restarts its interval, so the timeout is counted from
        ' this call, not from an earlier wait.
        TmrMsgOk.Enabled = False
        TmrMsgOk.Enabled = True

        ' Both flags for this handle are cleared before waiting, so a result left over from the
        ' previous write is not taken as this one's.
        SendOk(Handle) = False
        ResultError(Handle) = False
        ' Each pass checks SendOk before DoEvents and ResultError after it, then sleeps 10 ms.
        While True
            If SendOk(Handle) Then Exit While
            Application.DoEvents()
            If ResultError(Handle) Then Exit While

            Thread.Sleep(10)
            If MsgOkTimeout Then
                Exit While
            End If

            If FormCLosingFlag Then Exit While
        End While

        If ResultError(Handle) Then
            TmrMsgOk.Enabled = False
            Return False
        End If

        ' On timeout the timer is left enabled, while the error and success paths switch it off.
        If MsgOkTimeout Then
            Return False
        End If


        TmrMsgOk.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Writes 7 to Start_Stop with no speed, acceleration or target registers, and only when
    ''' connected with MotionStatus 4. Test mode is cleared first, as in the fixed-step move
    ''' buttons.
    ''' </summary>
    Private Sub BtnSetHome_Click(sender As Object, e As EventArgs) Handles BtnSetHome.Click
        ChkTestMode.Checked = False
        If IsConnected() And MotionStatus = 4 Then
            Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Start_Stop, 1)
            Modbus.Register(WriteHoldingSingleGroup, 0) = 7

            Modbus.UpdateOnce(WriteHoldingSingleGroup)
            WaitForSendOk(WriteHoldingSingleGroup)
        End If
    End Sub

    ''' <summary>
    ''' Absolute move to the position typed in TxtAbsolutePositionCommand, after passing it through
    ''' ValidateTextbox.
    ''' </summary>
    Private Sub BtnGoToAbsolutePosition_Click(sender As Object, e As EventArgs) Handles BtnGoToAbsolutePosition.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = True
        DoMotion(ValidateTextbox(TxtAbsolutePositionCommand.Text))
    End Sub


    Private Sub btnGoHome_Click(sender As Object, e As EventArgs) Handles btnGoHome.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = True
        ' The Integer 0 becomes the text "0" for DoMotion's String parameter, giving an absolute
        ' move to position 0.
        DoMotion(0)
    End Sub


    ''' <summary>
    ''' Relative move. With test mode on, it waits for MotionStatus to return to 4, optionally flips
    ''' the sign of txtMSteps and moves again, repeating until test mode is cleared, the link is no
    ''' longer connected or the form closes.
    ''' </summary>
    Private Sub btnMCommand_Click(sender As Object, e As EventArgs) Handles btnMCommand.Click
        ' Unlike the other relative buttons, this handler does not clear ChkTestMode, and that is
        ' what lets the loop below repeat.
        DoMotionAbsoluteFlag = False
        DoMotion(ValidateTextbox(txtMSteps.Text))
        On Error Resume Next
        Do While ChkTestMode.Checked And Not FormCLosingFlag
            ' The 100 ms pause comes before the first MotionStatus check in each cycle.
            Thread.Sleep(100)
            While True
                ' DoEvents lets the user uncheck ChkTestMode or close the form during the wait,
                ' and both are tested right after it.
                Application.DoEvents()
                If FormCLosingFlag Or Not ChkTestMode.Checked Then
                    Exit While
                End If
                If MotionStatus = 4 Then Exit While
                Thread.Sleep(10)
            End While
            If ChkTestMode.Checked Then
                ' The box text is replaced by Val times -1 converted back to text, so "500"
                ' becomes "-500" and then "500" on the next cycle.
                If ChkTestPlusMinus.Checked Then txtMSteps.Text = Val(txtMSteps.Text) * -1
                ' The link is checked before each repeat, so a lost connection ends the loop while
                ' ChkTestMode stays checked.
                If Not IsConnected() Then Exit Do
                DoMotionAbsoluteFlag = False
                DoMotion(ValidateTextbox(txtMSteps.Text))
            End If
        Loop
    End Sub

    Private Sub btnNegM_Click(sender As Object, e As EventArgs) Handles btnNegM.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        ' Negates the step count for a move in the opposite direction, so -500 moves 500; as in
        ' txtMSteps_Validated, the count stays within the Integer range.
        DoMotion(Math.Min(-ValidateTextbox(txtMSteps.Text), Integer.MaxValue))
    End Sub

    ''' <summary>
    ''' The fixed-step buttons each clear test mode and set the relative flag before calling
    ''' DoMotion with a constant step count.
    ''' </summary>
    Private Sub btnM100_Click(sender As Object, e As EventArgs) Handles btnM100.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("100")
    End Sub

    Private Sub btnMN100_Click(sender As Object, e As EventArgs) Handles btnMN100.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("-100")
    End Sub

    Private Sub btnM1000_Click(sender As Object, e As EventArgs) Handles btnM1000.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("1000")
    End Sub

    Private Sub btnMN1000_Click(sender As Object, e As EventArgs) Handles btnMN1000.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("-1000")
    End Sub

    Private Sub btnM4000_Click(sender As Object, e As EventArgs) Handles btnM4000.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("4000")
    End Sub

    Private Sub btnMN4000_Click(sender As Object, e As EventArgs) Handles btnMN4000.Click
        ChkTestMode.Checked = False
        DoMotionAbsoluteFlag = False
        DoMotion("-4000")
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ReadParametersFromDriveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _
        ReadParametersFromDriveToolStripMenuItem.Click
        ' Each menu item reuses a button handler by calling it with Nothing for sender and e.
        btnReadParams_Click(Nothing, Nothing)
    End Sub

    Private Sub WriteParametersToDriveToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles WriteParametersToDriveToolStripMenuItem.Click
        btnWriteParams_Click(Nothing, Nothing)
    End Sub

    Private Sub SaveSettingsToFileToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles SaveSettingsToFileToolStripMenuItem.Click
        ' The graph is unchecked while the save dialog is open and checked again afterwards only
        ' if it was on before.
        Dim GraphWasEnabled As Boolean = False
        If chkEnableGraph.Checked Then
            chkEnableGraph.Checked = False
            GraphWasEnabled = True
        Else
            GraphWasEnabled = False
        End If
        Dim s As String = ""

        ' Each field is a key letter, a tab and the box text, ended by "-". A value of 12 in
        ' TxtPP_Gain gives A, tab, 12, "-". The letters A to P are the keys the open handler
        ' searches for.
        s = "A" & vbTab & TxtPP_Gain.Text & "-"
        s = s & "B" & vbTab & TxtPFFGain.Text & "-"
        s = s & "C" & vbTab & TxtPDGain.Text & "-"
        s = s & "D" & vbTab & TxtPVGain.Text & "-"
        s = s & "E" & vbTab & TxtIVGain.Text & "-"
        s = s & "F" & vbTab & TxtDVGain.Text & "-"
        s = s & "G" & vbTab & TxtC_Limit.Text & "-"
        s = s & "H" & vbTab & TxtCPGain.Text & "-"
        s = s & "I" & vbTab & TxtCIGain.Text & "-"
        s = s & "J" & vbTab & TxtCTrigger.Text & "-"
        s = s & "K" & vbTab & TxtFltTimeCnst.Text & "-"
        s = s & "L" & vbTab & TxtPFAGain.Text & "-"
        s = s & "M" & vbTab & TxtIMul.Text & "-"
        s = s & "N" & vbTab & TxtSLVAddr.Text & "-"
        s = s & "O" & vbTab & TxtEncPPR.Text & "-"
        s = s & "P" & vbTab & TxtMPoles.Text & "-"


        SaveDlg.Filter = "Examplesoft Modbus Servo Tuner Files (*.rht)|*.rht"
        If SaveDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' SaveTextToFile returns False when creating or writing the file throws, and that
            ' result picks the status text.
            If SaveTextToFile(s, SaveDlg.FileName) Then StatusBar.Text = "File Saved Successfully" Else StatusBar.Text = "Error in saving file, check path for permissions."
        End If
        If GraphWasEnabled Then chkEnableGraph.Checked = True
    End Sub

    Private Sub OpenSettingsFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _
        OpenSettingsFileToolStripMenuItem.Click
        ' Reads a file in the save handler's format, with the graph paused in the same way as when
        ' saving.
        Dim GraphWasEnabled As Boolean = False
        If chkEnableGraph.Checked Then
            chkEnableGraph.Checked = False
            GraphWasEnabled = True
        Else
            GraphWasEnabled = False
        End If

        OpenDlg.Filter = "Examplesoft Modbus Servo Tuner Files (*.rht)|*.rht"
        ' A cancelled dialog skips the read, and only the graph state is restored.
        If OpenDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim AllText As String = ""
            Dim MySplit() As String
            Dim ThisString As String
            Dim IOStream As StreamReader
            Dim FileValid As Boolean

            IOStream = New StreamReader(OpenDlg.FileName)
            FileValid = True
            AllText = IOStream.ReadToEnd
            IOStream.Close()
            ' Splitting on "-" gives one piece per field. The trailing "-" leaves an empty last
            ' piece that matches no letter and is ignored.
            MySplit = AllText.Split("-")
            ' Each piece fills the box for the first letter, in A to P order, that the piece
            ' contains.
            For Each ThisString In MySplit
                If ThisString.Contains("A") Then
                    ' IndexOf is zero-based and Mid is one-based, so adding 3 starts just past the
                    ' letter and the tab. For "A", tab, "12", IndexOf gives 0 and Mid from 3
                    ' returns "12". Refresh repaints each box as it is filled.
                    TxtPP_Gain.Text = Trim(Mid(ThisString, ThisString.IndexOf("A") + 3))
                    TxtPP_Gain.Refresh()
                ElseIf ThisString.Contains("B") Then
                    TxtPFFGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("B") + 3))
                    TxtPFFGain.Refresh()
                ElseIf ThisString.Contains("C") Then
                    TxtPDGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("C") + 3))
                    TxtPDGain.Refresh()
                ElseIf ThisString.Contains("D") Then
                    TxtPVGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("D") + 3))
                    TxtPVGain.Refresh()
                ElseIf ThisString.Contains("E") Then
                    TxtIVGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("E") + 3))
                    TxtIVGain.Refresh()
                ElseIf ThisString.Contains("F") Then
                    TxtDVGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("F") + 3))
                    TxtDVGain.Refresh()
                ElseIf ThisString.Contains("G") Then
                    TxtC_Limit.Text = Trim(Mid(ThisString, ThisString.IndexOf("G") + 3))
                    TxtC_Limit.Refresh()
                ElseIf ThisString.Contains("H") Then
                    TxtCPGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("H") + 3))
                    TxtCPGain.Refresh()
                ElseIf ThisString.Contains("I") Then
                    TxtCIGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("I") + 3))
                    TxtCIGain.Refresh()
                ElseIf ThisString.Contains("J") Then
                    TxtCTrigger.Text = Trim(Mid(ThisString, ThisString.IndexOf("J") + 3))
                    TxtCTrigger.Refresh()
                ElseIf ThisString.Contains("K") Then
                    TxtFltTimeCnst.Text = Trim(Mid(ThisString, ThisString.IndexOf("K") + 3))
                    TxtFltTimeCnst.Refresh()
                ElseIf ThisString.Contains("L") Then
                    TxtPFAGain.Text = Trim(Mid(ThisString, ThisString.IndexOf("L") + 3))
                    TxtPFAGain.Refresh()
                ElseIf ThisString.Contains("M") Then
                    TxtIMul.Text = Trim(Mid(ThisString, ThisString.IndexOf("M") + 3))
                    TxtIMul.Refresh()
                ElseIf ThisString.Contains("N") Then
                    TxtSLVAddr.Text = Trim(Mid(ThisString, ThisString.IndexOf("N") + 3))
                    TxtSLVAddr.Refresh()
                ElseIf ThisString.Contains("O") Then
                    TxtEncPPR.Text = Trim(Mid(ThisString, ThisString.IndexOf("O") + 3))
                    TxtEncPPR.Refresh()
                ElseIf ThisString.Contains("P") Then
                    TxtMPoles.Text = Trim(Mid(ThisString, ThisString.IndexOf("P") + 3))
                    TxtMPoles.Refresh()
                End If
            Next

        End If
        If GraphWasEnabled Then chkEnableGraph.Checked = True
    End Sub

    ''' <summary>
    ''' Writes strData to FullPath with a new StreamWriter, which replaces any existing file. It
    ''' returns True only when the write and the close both complete.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, _
                                   ByVal FullPath As String, _
                          Optional ByVal ErrInfo As String = "") _
                                   As Boolean
        Dim bAns As Boolean = False
        Dim objReader As StreamWriter
        Try
            objReader = New StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            bAns = False
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function


    Private Sub mnuSaveGraph_Click(sender As Object, e As EventArgs) Handles mnuSaveGraph.Click
        btnSaveGraph_Click(Nothing, Nothing)
    End Sub

    Private Sub cmbGraphScale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbGraphScale.SelectedIndexChanged
        ' The Y axis is made symmetric around zero from the chosen item: Minimum is the negated
        ' value and Maximum the value. The choice is then saved.
        lblGraphRange.Text = cmbGraphScale.SelectedItem.ToString
        Chart1.ChartAreas.Item(0).AxisY.Minimum = ValidateTextbox(cmbGraphScale.SelectedItem.ToString) * -1
        Chart1.ChartAreas.Item(0).AxisY.Maximum = ValidateTextbox(cmbGraphScale.SelectedItem.ToString)
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Each scale combo copies its item into a label, takes the multiplier from that text and saves
    ''' settings. The encoder, current and speed handlers below repeat this for EncoderMul,
    ''' CurrentMul and SpeedMul.
    ''' </summary>
    Private Sub cmbPositionErrScale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbPositionErrScale.SelectedIndexChanged
        lblErrorScale.Text = cmbPositionErrScale.SelectedItem.ToString
        Dim ScaleText As String = lblErrorScale.Text
        ' The multiplier is the number after " X". For "Speed X10", IndexOf(" X") is 5, so Mid
        ' starts at 8 and returns "10", and Val gives 10.
        ScaleText = Mid(ScaleText, ScaleText.IndexOf(" X") + 3)
        PosErrorMul = Val(ScaleText)
        SaveSettings()
    End Sub

    Private Sub cmbEncoderPosScale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbEncoderPosScale.SelectedIndexChanged
        lblEncoderScale.Text = cmbEncoderPosScale.SelectedItem.ToString
        Dim ScaleText As String = lblEncoderScale.Text
        ScaleText = Mid(ScaleText, ScaleText.IndexOf(" X") + 3)
        EncoderMul = Val(ScaleText)
        SaveSettings()
    End Sub

    Private Sub cmbCurrentScale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbCurrentScale.SelectedIndexChanged
        lblCurrentScale.Text = cmbCurrentScale.SelectedItem.ToString
        Dim ScaleText As String = lblCurrentScale.Text
        ScaleText = Mid(ScaleText, ScaleText.IndexOf(" X") + 3)
        CurrentMul = Val(ScaleText)
        SaveSettings()
    End Sub

    Private Sub cmbSpeedScale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbSpeedScale.SelectedIndexChanged
        lblSpeedScale.Text = cmbSpeedScale.SelectedItem.ToString
        Dim ScaleText As String = lblSpeedScale.Text
        ScaleText = Mid(ScaleText, ScaleText.IndexOf(" X") + 3)
        SpeedMul = Val(ScaleText)
        SaveSettings()
    End Sub

    Private Sub cmbComPorts_Click(sender As Object, e As EventArgs) Handles cmbComPorts.Click
        Dim _pname As String
        ' Convert.ToString turns a missing selection into an empty string before the list is
        ' rebuilt.
        _pname = Convert.ToString(cmbComPorts.SelectedItem)
        RefreshPorts()
        ' After the refresh, the earlier port stays selected if it is still listed. Otherwise the
        ' first port is chosen, and nothing is selected when no ports are found.
        If cmbComPorts.Items.Contains(_pname) Then
            cmbComPorts.SelectedItem = _pname
        ElseIf cmbComPorts.Items.Count > 0 Then
            cmbComPorts.SelectedIndex = 0
        End If
    End Sub

    Private Sub PBoxPelrizo_Click(sender As Object, e As EventArgs) Handles PBoxPelrizo.Click
        Diagnostics.Process.Start("http://www.vendor-one.example")
    End Sub

    Private Sub PBoxVelneVex_Click(sender As Object, e As EventArgs) Handles PBoxVelneVex.Click
        Diagnostics.Process.Start("http://www.vendor-two.example")
    End Sub

    Private Sub EnableTooltipHelpToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) _
            Handles EnableTooltipHelpToolStripMenuItem.CheckStateChanged
        ' Tooltips follow the menu check state, and the choice is saved.
        If EnableTooltipHelpToolStripMenuItem.Checked Then
            ToolTip1.Active = True
        Else
            ToolTip1.Active = False
        End If
        SaveSettings()
    End Sub

    Private Sub cmbGraphOfflineReading_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbGraphOfflineReading.SelectedIndexChanged
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Rewrites the whole SettingsFile as Key=Value lines. Check boxes are stored as 1 or 0, the
    ''' scale combos as their SelectedIndex, and PollDelay as the item itself. The write result is
    ''' ignored.
    ''' </summary>
    Private Sub SaveSettings()
        ' Nothing is written while StartupFinished is False. If LoadSettings runs before then, the
        ' change handlers it triggers leave the file untouched.
        If StartupFinished Then
            Dim _sData As String
            _sData = "EnableTooltip="
            If EnableTooltipHelpToolStripMenuItem.Checked Then
                _sData = _sData & "1" & vbNewLine
            Else
                _sData = _sData & "0" & vbNewLine
            End If

            If chkEnableGraph.Checked Then
                _sData = _sData & "EnableGraph=1" & vbNewLine
            Else
                _sData = _sData & "EnableGraph=0" & vbNewLine
            End If

            If ChkShowError.Checked Then
                _sData = _sData & "ShowError=1" & vbNewLine
            Else
                _sData = _sData & "ShowError=0" & vbNewLine
            End If

            If ChkShowCurrent.Checked Then
                _sData = _sData & "ShowCurrent=1" & vbNewLine
            Else
                _sData = _sData & "ShowCurrent=0" & vbNewLine
            End If

            If ChkShowEncoder.Checked Then
                _sData = _sData & "ShowEncoder=1" & vbNewLine
            Else
                _sData = _sData & "ShowEncoder=0" & vbNewLine
            End If

            If ChkShowSpeed.Checked Then
                _sData = _sData & "ShowSpeed=1" & vbNewLine
            Else
                _sData = _sData & "ShowSpeed=0" & vbNewLine
            End If

            _sData = _sData & "SpeedScale=" & cmbSpeedScale.SelectedIndex & vbNewLine
            _sData = _sData & "CurrentScale=" & cmbCurrentScale.SelectedIndex & vbNewLine
            _sData = _sData & "PositionErrScale=" & cmbPositionErrScale.SelectedIndex & vbNewLine
            _sData = _sData & "GraphScale=" & cmbGraphScale.SelectedIndex & vbNewLine
            _sData = _sData & "EncoderPosScale=" & cmbEncoderPosScale.SelectedIndex & vbNewLine
            _sData = _sData & "GraphOfflineReadings=" & cmbGraphOfflineReading.SelectedIndex & vbNewLine

            ' LastComPort and LastSlaveId are written from the fields, not read from any combo.
            _sData = _sData & "LastComPort=" & LastComPort & vbNewLine
            _sData = _sData & "LastSlaveId=" & LastSlaveId & vbNewLine

            _sData = _sData & "PollDelay=" & CmbPollDelay.SelectedItem & vbNewLine

            _sData = _sData & "MotionSpeed=" & TxtMotionSpeed.Text & vbNewLine
            _sData = _sData & "MotionAcc=" & TxtMotionAcceleration.Text & vbNewLine

            SaveTextToFile(_sData, SettingsFile)
        End If
    End Sub

    ''' <summary>
    ''' Applies each Key=Value line of SettingsFile to its control or field. Keys are matched with
    ''' Contains in a fixed order, and the first key found in a line wins.
    ''' </summary>
    Private Sub LoadSettings()
        ' Failures are skipped. With no file, New StreamReader fails, then ReadToEnd fails on
        ' Nothing, AllText stays "" and no line matches, so the controls keep their current
        ' values.
        On Error Resume Next
        Dim AllText As String = ""
        Dim MySplit() As String
        Dim ThisString As String = ""
        Dim IOStream As StreamReader
        Dim FileValid As Boolean

        IOStream = New StreamReader(SettingsFile)
        FileValid = True
        AllText = IOStream.ReadToEnd
        IOStream.Close()
        MySplit = AllText.Split(vbCrLf)
        For Each ThisString In MySplit
            ' A leading CR or LF left on a line by the split is removed before matching.
            If Mid(ThisString, 1, 1) = vbCr Or Mid(ThisString, 1, 1) = vbLf Then
                ThisString = Mid(ThisString, 2)
            End If
            Dim DataStr = ""
            If ThisString.Contains("EnableTooltip") Then
                ' For "SpeedScale=3", IndexOf("=") is 10, so Mid starts at 12 and returns "3".
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then EnableTooltipHelpToolStripMenuItem.Checked = True Else EnableTooltipHelpToolStripMenuItem.Checked = False
            ElseIf ThisString.Contains("SpeedScale") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                ' Setting SelectedIndex raises that combo's SelectedIndexChanged handler, which
                ' updates its label and multiplier. An index outside the list raises an error,
                ' which is skipped.
                cmbSpeedScale.SelectedIndex = Val(DataStr)
            ElseIf ThisString.Contains("CurrentScale") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                cmbCurrentScale.SelectedIndex = Val(DataStr)
            ElseIf ThisString.Contains("PositionErrScale") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                cmbPositionErrScale.SelectedIndex = Val(DataStr)
            ElseIf ThisString.Contains("GraphScale") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                cmbGraphScale.SelectedIndex = Val(DataStr)
            ElseIf ThisString.Contains("EncoderPosScale") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                cmbEncoderPosScale.SelectedIndex = Val(DataStr)
            ElseIf ThisString.Contains("GraphOfflineReadings") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                cmbGraphOfflineReading.SelectedIndex = Val(DataStr)
            ElseIf ThisString.Contains("LastComPort") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                ' CByte of a value above 255 fails and is skipped, so the field keeps its earlier
                ' value.
                LastComPort = CByte(Val(DataStr))
            ElseIf ThisString.Contains("LastSlaveId") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                LastSlaveId = CByte(Val(DataStr))
                ' The slave list position is one less than the ID, so ID 1 selects index 0.
                CmbSlaveAddress.SelectedIndex = LastSlaveId - 1
            ElseIf ThisString.Contains("PollDelay") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                ' A PollDelay that is not in the list is ignored, and the current choice stays.
                If CmbPollDelay.Items.Contains(DataStr) Then
                    CmbPollDelay.SelectedItem = DataStr
                End If

            ElseIf ThisString.Contains("EnableGraph") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then chkEnableGraph.Checked = True Else chkEnableGraph.Checked = False
            ElseIf ThisString.Contains("EnableGraph") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then chkEnableGraph.Checked = True Else chkEnableGraph.Checked = False
            ElseIf ThisString.Contains("ShowError") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then ChkShowError.Checked = True Else ChkShowError.Checked = False
            ElseIf ThisString.Contains("ShowCurrent") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then ChkShowCurrent.Checked = True Else ChkShowCurrent.Checked = False
            ElseIf ThisString.Contains("ShowEncoder") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then ChkShowEncoder.Checked = True Else ChkShowEncoder.Checked = False
            ElseIf ThisString.Contains("ShowSpeed") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                If Val(DataStr) = 1 Then ChkShowSpeed.Checked = True Else ChkShowSpeed.Checked = False
            ElseIf ThisString.Contains("MotionSpeed") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                ' The stored motion values go into the boxes as text, and nothing here clamps
                ' them.
                TxtMotionSpeed.Text = DataStr
            ElseIf ThisString.Contains("MotionAcc") Then
                DataStr = Trim(Mid(ThisString, ThisString.IndexOf("=") + 2))
                TxtMotionAcceleration.Text = DataStr
            End If

        Next
    End Sub

    Private Sub TxtPP_Gain_Click(sender As Object, e As EventArgs) Handles TxtPP_Gain.Click
        ' Clicking a tuning box selects all its text, so typing replaces the old value. Each gain
        ' box below has the same handler.
        TxtPP_Gain.SelectAll()
    End Sub

    Private Sub TxtPFFGain_Click(sender As Object, e As EventArgs) Handles TxtPFFGain.Click
        TxtPFFGain.SelectAll()
    End Sub

    Private Sub TxtPDGain_Click(sender As Object, e As EventArgs) Handles TxtPDGain.Click
        TxtPDGain.SelectAll()
    End Sub

    Private Sub TxtPVGain_Click(sender As Object, e As EventArgs) Handles TxtPVGain.Click
        TxtPVGain.SelectAll()
    End Sub

    Private Sub TxtIVGain_Click(sender As Object, e As EventArgs) Handles TxtIVGain.Click
        TxtIVGain.SelectAll()
    End Sub

    Private Sub TxtDVGain_Click(sender As Object, e As EventArgs) Handles TxtDVGain.Click
        TxtDVGain.SelectAll()
    End Sub

    Private Sub TxtC_Limit_Click(sender As Object, e As EventArgs) Handles TxtC_Limit.Click
        TxtC_Limit.SelectAll()
    End Sub

    Private Sub TxtCPGain_Click(sender As Object, e As EventArgs) Handles TxtCPGain.Click
        TxtCPGain.SelectAll()
    End Sub

    Private Sub TxtCIGain_Click(sender As Object, e As EventArgs) Handles TxtCIGain.Click
        TxtCIGain.SelectAll()
    End Sub

    Private Sub TxtCTrigger_Click(sender As Object, e As EventArgs) Handles TxtCTrigger.Click
        TxtCTrigger.SelectAll()
    End Sub

    Private Sub TxtFltTimeCnst_Click(sender As Object, e As EventArgs) Handles TxtFltTimeCnst.Click
        TxtFltTimeCnst.SelectAll()
    End Sub

    Private Sub TxtPFAGain_Click(sender As Object, e As EventArgs) Handles TxtPFAGain.Click
        TxtPFAGain.SelectAll()
    End Sub


End Class
