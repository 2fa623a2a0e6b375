''' <summary>
''' The rules that the jobs rest on, where a fault would hide.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub ValidatedClampsEachBoxToItsRange()
        Dim f As frmMain = App.Form()
        ' Typed returns the box text after validation; the limits are 32000 for PP gain, 0 upward
        ' for the current limit, 255 for PFA gain and poles, 1 to 247 for the slave address, 15 to
        ' 4000 for speed and 0 to 500 for acceleration.
        Assert.Equal("32000", App.Typed(f.TxtPP_Gain, "40000"))
        Assert.Equal("0", App.Typed(f.TxtC_Limit, "-5"))
        Assert.Equal("255", App.Typed(f.TxtPFAGain, "300"))
        Assert.Equal("255", App.Typed(f.TxtMPoles, "256"))
        Assert.Equal("1", App.Typed(f.TxtSLVAddr, "0"))
        Assert.Equal("247", App.Typed(f.TxtSLVAddr, "300"))
        Assert.Equal("15", App.Typed(f.TxtMotionSpeed, "10"))
        Assert.Equal("4000", App.Typed(f.TxtMotionSpeed, "5000"))
        Assert.Equal("0", App.Typed(f.TxtMotionAcceleration, "-10"))
        Assert.Equal("500", App.Typed(f.TxtMotionAcceleration, "600"))
        ' The steps and position boxes clamp to the Int32 range, so 3000000000 becomes 2147483647
        ' and -3000000000 becomes -2147483648.
        Assert.Equal("2147483647", App.Typed(f.txtMSteps, "3000000000"))
        Assert.Equal("-2147483648", App.Typed(f.TxtAbsolutePositionCommand, "-3000000000"))
    End Sub

    <Fact>
    Public Sub ValidateTextboxKeepsTheLeadingNumberRoundedDown()
        Dim f As frmMain = App.Form()
        ' Letters are dropped, so 12a3 reads as 123, and text with no digits gives 0.
        Assert.Equal("123", App.Typed(f.txtMSteps, "12a3"))
        ' 1.2.3 gives 1 and -2.5 gives -3, so the value is rounded toward negative infinity, not
        ' truncated toward zero.
        Assert.Equal("1", App.Typed(f.txtMSteps, "1.2.3"))
        Assert.Equal("-3", App.Typed(f.txtMSteps, "-2.5"))
        Assert.Equal("0", App.Typed(f.txtMSteps, "abc"))
    End Sub

    <Fact>
    Public Sub SettingsComeBackAfterARestart()
        Dim f As frmMain = App.Form()
        ' Connecting at 2 makes address 2 the one expected back after the restart.
        App.Connected(2)
        App.Ui(Sub()
                   f.ChkShowCurrent.Checked = False
                   f.cmbCurrentScale.SelectedItem = "Current X20"
                   f.cmbGraphOfflineReading.SelectedItem = "250"
                   f.CmbPollDelay.SelectedItem = "40"
                   f.TxtMotionSpeed.Text = "1500"
               End Sub)
        ' Exit saves the settings and the new Form loads them, and each setting is then checked in
        ' its own kind of control.
        App.ExitProgram()
        f = App.Form()
        Try
            Assert.False(App.Ui(Function() f.ChkShowCurrent.Checked))
            Assert.Equal("Current X20", App.Ui(Function() f.lblCurrentScale.Text))
            ' The global CurrentMul follows the Current X20 choice as 20.
            Assert.Equal(20, CurrentMul)
            Assert.Equal("250", App.Ui(Function() f.cmbGraphOfflineReading.SelectedItem))
            Assert.Equal("40", App.Ui(Function() f.CmbPollDelay.SelectedItem))
            Assert.Equal("1500", App.Ui(Function() f.TxtMotionSpeed.Text))
            Assert.Equal("2", App.Ui(Function() f.CmbSlaveAddress.SelectedItem))
        Finally
            ' Restored so that later tests show current, scale it by the first entry and poll
            ' every 20.
            App.Ui(Sub()
                       f.ChkShowCurrent.Checked = True
                       f.cmbCurrentScale.SelectedIndex = 0
                       f.CmbPollDelay.SelectedItem = "20"
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub RegisterElevenPacksPfaGainLowAndInputMultiplierHigh()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' 5 and 2 are the values the drive reports on connect.
        Assert.Equal({"5", "2"}, App.Ui(Function() {f.TxtPFAGain.Text, f.TxtIMul.Text}))
        App.Ui(Sub()
                   f.TxtPFAGain.Text = "7"
                   f.TxtIMul.Text = "3"
                   f.btnWriteParams.PerformClick()
               End Sub)
        Try
            Assert.Equal("PFA & Input Multipler Written", App.Ui(Function() f.StatusBar.Text))
            ' Register 11 packs PFA gain 7 low and input multiplier 3 high: 3 * 256 + 7 = 775,
            ' which is &H307.
            App.WaitUntil(Function() PFA_Gain_n_I_Mul = &H307, "register 11 read back as &H307")
        Finally
            App.Ui(Sub()
                       f.TxtPFAGain.Text = "5"
                       f.TxtIMul.Text = "2"
                       f.btnWriteParams.PerformClick()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AWriteThatNoDriveAnswersTimesOut()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' No drive answers at address 9, so any write made now goes unanswered.
        App.Ui(Sub() f.CmbSlaveAddress.SelectedItem = "9")
        Try
            Dim took As Stopwatch = Stopwatch.StartNew()
            App.Ui(Sub() f.BtnEStop.PerformClick())
            Assert.Equal("E-Stop Drive", App.Ui(Function() f.BtnEStop.Text))
            ' The button keeps its text because the write got no answer, and the click returns
            ' only after a wait bounded between 1.9 and 6 seconds.
            Assert.InRange(took.ElapsedMilliseconds, 1900, 6000)
        Finally
            App.Ui(Sub() f.CmbSlaveAddress.SelectedItem = "1")
        End Try
    End Sub

End Class
