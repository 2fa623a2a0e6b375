' Filters keystrokes, clamps typed numbers to fixed ranges and acts on Enter for frmMain's numeric
' text boxes. Each KeyPress handler blanks characters other than digits, control keys, '-' and
' '.'. On Enter, it either runs that box's Validated handler and then btnWriteParams_Click, or
' calls a motion handler such as btnMCommand_Click or BtnGoToAbsolutePosition_Click. Speed and
' acceleration instead write one holding register through Modbus, with HoldingReadGroup updates
' disabled around the write. Each Validated handler passes the text through ValidateTextbox, then
' writes a clamped number back into the box, and the non-empty Click handlers select all text so
' new input replaces it.
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '---------UI Control Events---------
    Private Sub TxtIMul_Click(sender As Object, e As EventArgs) Handles TxtIMul.Click
        ' Selecting everything on click means the next keystrokes replace the whole value rather
        ' than being inserted into it; the other non-empty Click handlers below follow the same
        ' pattern.
        TxtIMul.SelectAll()
    End Sub
    Private Sub TxtSLVAddr_Click(sender As Object, e As EventArgs) Handles TxtSLVAddr.Click
        TxtSLVAddr.SelectAll()
    End Sub
    Private Sub TxtEncPPR_Click(sender As Object, e As EventArgs) Handles TxtEncPPR.Click
        TxtEncPPR.SelectAll()
    End Sub
    Private Sub TxtMPoles_Click(sender As Object, e As EventArgs) Handles TxtMPoles.Click
        TxtMPoles.SelectAll()
    End Sub
    Private Sub TxtMotionSpeed_Click(sender As Object, e As EventArgs) Handles TxtMotionSpeed.Click
        TxtMotionSpeed.SelectAll()
    End Sub
    Private Sub TxtMotionAcceleration_Click(sender As Object, e As EventArgs) Handles TxtMotionAcceleration.Click
        TxtMotionAcceleration.SelectAll()
    End Sub
    Private Sub txtMSteps_Click(sender As Object, e As EventArgs) Handles txtMSteps.Click
    End Sub
    Private Sub TxtAbsolutePositionCommand_Click(sender As Object, e As EventArgs) Handles TxtAbsolutePositionCommand.Click
    End Sub
    Private Sub TxtPP_Gain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPP_Gain.KeyPress
        ' Char.IsNumber also accepts non-ASCII Unicode numerals, and '-' and '.' are let through
        ' anywhere and any number of times, so text such as "1-2.5." can be typed; Val reads only
        ' the leading number, so that text on its own would give 1. Control characters pass so
        ' that Backspace and Enter still work.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            ' Overwriting KeyChar here keeps the rejected key out of the text.
            e.KeyChar = ""
        End If
        ' Enter is a control character, so it survives the filter above and reaches this check.
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            ' The Validated handler is called by hand because pressing Enter does not move focus,
            ' so Validated would not otherwise fire before the write; passing Nothing for sender
            ' and e works because the Validated handlers never read them.
            TxtPP_Gain_Validated(Nothing, Nothing)
            ' The write comes after validation so that btnWriteParams_Click finds the clamped text
            ' in the box, not the raw typed text.
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Each gain box below repeats the same filter and Enter sequence; only the Validated handler
    ''' it calls differs, so a change to the filter has to be made in every copy.
    ''' </summary>
    Private Sub TxtPFFGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPFFGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtPFFGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtPDGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPDGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtPDGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtPVGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPVGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtPVGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtDVGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDVGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtDVGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtIVGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtIVGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtIVGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtC_Limit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC_Limit.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtC_Limit_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtCPGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCPGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtCPGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtCIGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCIGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtCIGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtCTrigger_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCTrigger.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtCTrigger_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtFltTimeCnst_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFltTimeCnst.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtFltTimeCnst_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtPFAGain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPFAGain.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtPFAGain_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtIMul_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtIMul.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtIMul_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtSLVAddr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSLVAddr.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            ' For the slave address, Enter clamps the text to 1 through 247 before
            ' btnWriteParams_Click runs.
            TxtSLVAddr_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtEncPPR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEncPPR.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtEncPPR_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub TxtMPoles_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMPoles.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtMPoles_Validated(Nothing, Nothing)
            btnWriteParams_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub txtMSteps_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMSteps.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            ' Unlike the parameter boxes, Enter here does not call txtMSteps_Validated first, so
            ' btnMCommand_Click sees the text as typed, without the Integer range clamp.
            btnMCommand_Click(Nothing, Nothing)
            ' Reselecting the text after the command lets the next step count be typed straight
            ' over it and sent with another Enter.
            txtMSteps.SelectAll()
        End If
    End Sub
    Private Sub TxtAbsolutePositionCommand_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtAbsolutePositionCommand.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            ' As with the step box, the position goes to BtnGoToAbsolutePosition_Click without
            ' TxtAbsolutePositionCommand_Validated being run first.
            BtnGoToAbsolutePosition_Click(Nothing, Nothing)
            TxtAbsolutePositionCommand.SelectAll()
        End If
    End Sub
    Private Sub TxtMotionSpeed_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMotionSpeed.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            ' Validation runs whether or not a connection exists, so the box is clamped even when
            ' nothing is sent.
            TxtMotionSpeed_Validated(Nothing, Nothing)
            If Modbus.IsConnected Then
                ' HoldingReadGroup updates are disabled before the single-register write and
                ' enabled again only after WaitForSendOk returns. The write is therefore set up,
                ' sent and waited on without that read group updating in between.
                Modbus.UpdateDisable(HoldingReadGroup)
                ' The preset targets Current_Slave_ID at the Motion_Speed address with a count of
                ' &H1, so only Register(WriteHoldingSingleGroup, 0) is filled before sending.
                Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Speed, &H1)
                ' Speed is integer-divided by 14 before it goes into the register: 4000 gives 285,
                ' 1000 gives 71; the text was clamped to 15 to 4000 above, so 15 gives 1.
                Modbus.Register(WriteHoldingSingleGroup, 0) = Val(ValidateTextbox(TxtMotionSpeed.Text)) \ 14
                Modbus.UpdateOnce(WriteHoldingSingleGroup)
                WaitForSendOk(WriteHoldingSingleGroup)
                ' If WaitForSendOk does not return, reads stay disabled, because re-enabling
                ' happens only on this line.
                Modbus.UpdateEnable(HoldingReadGroup)
            End If
            TxtMotionSpeed.SelectAll()
        End If
    End Sub
    Private Sub TxtMotionAcceleration_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMotionAcceleration.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 13 Then ' 13 = Carriage Return
            TxtMotionAcceleration_Validated(Nothing, Nothing)
            If Modbus.IsConnected Then
                Modbus.UpdateDisable(HoldingReadGroup)
                Modbus.PresetSingleRegister(WriteHoldingSingleGroup, Current_Slave_ID, Motion_Acceleration, &H1)
                ' Acceleration goes into the register unscaled, unlike speed, which is divided by
                ' 14; the write sequence is otherwise the same as for speed.
                Modbus.Register(WriteHoldingSingleGroup, 0) = Val(ValidateTextbox(TxtMotionAcceleration.Text))
                Modbus.UpdateOnce(WriteHoldingSingleGroup)
                WaitForSendOk(WriteHoldingSingleGroup)
                Modbus.UpdateEnable(HoldingReadGroup)
            End If
            TxtMotionAcceleration.SelectAll()
        End If
    End Sub
    '----------UI Textbox Validations--------------------------------------
    Private Sub TxtPP_Gain_Validated(sender As Object, e As EventArgs) Handles TxtPP_Gain.Validated
        ' ValidateTextbox runs before the range check, so Val sees its output; Val reads only the
        ' leading number, so "12.5abc" gives 12.5 and "abc" gives 0.
        TxtPP_Gain.Text = ValidateTextbox(TxtPP_Gain.Text)
        ' Anything at or below 0, including negatives and text Val reads as 0, becomes "0";
        ' anything at or above 32000 becomes "32000". In-range values such as "12.5" are left as
        ' ValidateTextbox returned them, fraction included.
        If Val(TxtPP_Gain.Text) <= 0 Then
            TxtPP_Gain.Text = 0
        ElseIf Val(TxtPP_Gain.Text) >= 32000 Then
            TxtPP_Gain.Text = 32000
        End If
    End Sub
    Private Sub TxtPFFGain_Validated(sender As Object, e As EventArgs) Handles TxtPFFGain.Validated
        TxtPFFGain.Text = ValidateTextbox(TxtPFFGain.Text)
        If Val(TxtPFFGain.Text) <= 0 Then
            TxtPFFGain.Text = 0
        ElseIf Val(TxtPFFGain.Text) >= 32000 Then
            TxtPFFGain.Text = 32000
        End If
    End Sub
    Private Sub TxtPDGain_Validated(sender As Object, e As EventArgs) Handles TxtPDGain.Validated
        TxtPDGain.Text = ValidateTextbox(TxtPDGain.Text)
        If Val(TxtPDGain.Text) <= 0 Then
            TxtPDGain.Text = 0
        ElseIf Val(TxtPDGain.Text) >= 32000 Then
            TxtPDGain.Text = 32000
        End If
    End Sub
    Private Sub TxtPVGain_Validated(sender As Object, e As EventArgs) Handles TxtPVGain.Validated
        TxtPVGain.Text = ValidateTextbox(TxtPVGain.Text)
        If Val(TxtPVGain.Text) <= 0 Then
            TxtPVGain.Text = 0
        ElseIf Val(TxtPVGain.Text) >= 32000 Then
            TxtPVGain.Text = 32000
        End If
    End Sub
    Private Sub TxtIVGain_Validated(sender As Object, e As EventArgs) Handles TxtIVGain.Validated
        TxtIVGain.Text = ValidateTextbox(TxtIVGain.Text)
        If Val(TxtIVGain.Text) <= 0 Then
            TxtIVGain.Text = 0
        ElseIf Val(TxtIVGain.Text) >= 32000 Then
            TxtIVGain.Text = 32000
        End If
    End Sub
    Private Sub TxtDVGain_Validated(sender As Object, e As EventArgs) Handles TxtDVGain.Validated
        TxtDVGain.Text = ValidateTextbox(TxtDVGain.Text)
        If Val(TxtDVGain.Text) <= 0 Then
            TxtDVGain.Text = 0
        ElseIf Val(TxtDVGain.Text) >= 32000 Then
            TxtDVGain.Text = 32000
        End If
    End Sub
    Private Sub TxtC_Limit_Validated(sender As Object, e As EventArgs) Handles TxtC_Limit.Validated
        TxtC_Limit.Text = ValidateTextbox(TxtC_Limit.Text)
        If Val(TxtC_Limit.Text) <= 0 Then
            TxtC_Limit.Text = 0
        ElseIf Val(TxtC_Limit.Text) >= 32000 Then
            TxtC_Limit.Text = 32000
        End If
    End Sub
    Private Sub TxtCPGain_Validated(sender As Object, e As EventArgs) Handles TxtCPGain.Validated
        TxtCPGain.Text = ValidateTextbox(TxtCPGain.Text)
        If Val(TxtCPGain.Text) <= 0 Then
            TxtCPGain.Text = 0
        ElseIf Val(TxtCPGain.Text) >= 32000 Then
            TxtCPGain.Text = 32000
        End If
    End Sub
    Private Sub TxtCIGain_Validated(sender As Object, e As EventArgs) Handles TxtCIGain.Validated
        TxtCIGain.Text = ValidateTextbox(TxtCIGain.Text)
        If Val(TxtCIGain.Text) <= 0 Then
            TxtCIGain.Text = 0
        ElseIf Val(TxtCIGain.Text) >= 32000 Then
            TxtCIGain.Text = 32000
        End If
    End Sub
    Private Sub TxtCTrigger_Validated(sender As Object, e As EventArgs) Handles TxtCTrigger.Validated
        TxtCTrigger.Text = ValidateTextbox(TxtCTrigger.Text)
        If Val(TxtCTrigger.Text) <= 0 Then
            TxtCTrigger.Text = 0
        ElseIf Val(TxtCTrigger.Text) >= 32000 Then
            TxtCTrigger.Text = 32000
        End If
    End Sub
    Private Sub TxtFltTimeCnst_Validated(sender As Object, e As EventArgs) Handles TxtFltTimeCnst.Validated
        TxtFltTimeCnst.Text = ValidateTextbox(TxtFltTimeCnst.Text)
        If Val(TxtFltTimeCnst.Text()) <= 0 Then
            TxtFltTimeCnst.Text = 0
        ElseIf Val(TxtFltTimeCnst.Text) >= 32000 Then
            TxtFltTimeCnst.Text = 32000
        End If
    End Sub
    Private Sub TxtPFAGain_Validated(sender As Object, e As EventArgs) Handles TxtPFAGain.Validated
        TxtPFAGain.Text = ValidateTextbox(TxtPFAGain.Text)
        If Val(TxtPFAGain.Text) <= 0 Then
            TxtPFAGain.Text = 0
        ElseIf Val(TxtPFAGain.Text) >= 255 Then
            TxtPFAGain.Text = 255
        End If
    End Sub
    Private Sub TxtIMul_Validated(sender As Object, e As EventArgs) Handles TxtIMul.Validated
        TxtIMul.Text = ValidateTextbox(TxtIMul.Text)
        If Val(TxtIMul.Text) <= 0 Then
            TxtIMul.Text = 0
        ElseIf Val(TxtIMul.Text) >= 255 Then
            TxtIMul.Text = 255
        End If
    End Sub
    Private Sub TxtSLVAddr_Validated(sender As Object, e As EventArgs) Handles TxtSLVAddr.Validated
        TxtSLVAddr.Text = ValidateTextbox(TxtSLVAddr.Text)
        ' Slave addresses are held to 1 through 247, the Modbus range for individually addressed
        ' slaves, so 0 or a negative entry becomes 1.
        If Val(TxtSLVAddr.Text) <= 1 Then
            TxtSLVAddr.Text = 1
        ElseIf Val(TxtSLVAddr.Text) >= 247 Then
            TxtSLVAddr.Text = 247
        End If
    End Sub
    Private Sub TxtEncPPR_Validated(sender As Object, e As EventArgs) Handles TxtEncPPR.Validated
        TxtEncPPR.Text = ValidateTextbox(TxtEncPPR.Text)
        ' Encoder PPR uses the same 0 to 32000 range as the gains.
        If Val(TxtEncPPR.Text) <= 0 Then
            TxtEncPPR.Text = 0
        ElseIf Val(TxtEncPPR.Text) >= 32000 Then
            TxtEncPPR.Text = 32000
        End If
    End Sub
    Private Sub TxtMPoles_Validated(sender As Object, e As EventArgs) Handles TxtMPoles.Validated
        TxtMPoles.Text = ValidateTextbox(TxtMPoles.Text)
        If Val(TxtMPoles.Text) <= 0 Then
            TxtMPoles.Text = 0
        ElseIf Val(TxtMPoles.Text) >= 255 Then
            TxtMPoles.Text = 255
        End If
    End Sub
    Private Sub txtMSteps_Validated(sender As Object, e As EventArgs) Handles txtMSteps.Validated
        txtMSteps.Text = ValidateTextbox(txtMSteps.Text)
        ' Val returns a Double, so text beyond the Int32 range can still be compared here:
        ' "3000000000" becomes 2147483647, "-3000000000" becomes -2147483648, and anything in
        ' between is left unchanged.
        If Val(txtMSteps.Text) <= Integer.MinValue Then
            txtMSteps.Text = Integer.MinValue
        ElseIf Val(txtMSteps.Text) >= Integer.MaxValue Then
            txtMSteps.Text = Integer.MaxValue
        End If
    End Sub
    Private Sub TxtAbsolutePositionCommand_Validated(sender As Object, e As EventArgs) Handles TxtAbsolutePositionCommand.Validated
        TxtAbsolutePositionCommand.Text = ValidateTextbox(TxtAbsolutePositionCommand.Text)
        ' Same Int32 clamp as the step box, applied when focus leaves this box.
        If Val(TxtAbsolutePositionCommand.Text) <= Integer.MinValue Then
            TxtAbsolutePositionCommand.Text = Integer.MinValue
        ElseIf Val(TxtAbsolutePositionCommand.Text) >= Integer.MaxValue Then
            TxtAbsolutePositionCommand.Text = Integer.MaxValue
        End If
    End Sub
    Private Sub TxtMotionSpeed_Validated(sender As Object, e As EventArgs) Handles TxtMotionSpeed.Validated
        TxtMotionSpeed.Text = ValidateTextbox(TxtMotionSpeed.Text)
        ' The lower bound is 15 rather than 0, unlike the gains, so the register value derived
        ' from speed on Enter cannot fall to 0.
        If Val(TxtMotionSpeed.Text) <= 15 Then
            TxtMotionSpeed.Text = 15
        ElseIf Val(TxtMotionSpeed.Text) >= 4000 Then
            TxtMotionSpeed.Text = 4000
        End If
    End Sub

End Class
