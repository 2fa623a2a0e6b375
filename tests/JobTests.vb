''' <summary>
''' One test a job of the program, each run as a user runs it.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub StartWritesDefaultSettingsOnFirstRunAndLoadsThemLater()
        ' Exits first so the next Form call starts the program again, and deletes the settings
        ' file so that start has nothing to load and must write the defaults.
        App.ExitProgram()
        File.Delete(App.SettingsFile)
        Dim f As frmMain = App.Form()
        Assert.Equal("Zentrel Hybrid Servo Tuner V2.0 - Velnevex.com", App.Ui(Function() f.Text))
        ' The new file holds one Key=Value entry per line, and the newline in each check keeps
        ' GraphScale=1 from also matching a longer value such as GraphScale=10.
        Dim written As String = File.ReadAllText(App.SettingsFile)
        Assert.Contains("GraphScale=1" & vbNewLine, written)
        Assert.Contains("PollDelay=20" & vbNewLine, written)
        Assert.Contains("LastSlaveId=1" & vbNewLine, written)

        ' Restarting with the edited file shows the values are read at start: a stored GraphScale
        ' of 5 shows as Graph Range 500, and PollDelay 50 selects the 50 entry.
        App.ExitProgram()
        File.WriteAllText(App.SettingsFile, written.Replace("GraphScale=1", "GraphScale=5").Replace("PollDelay=20", "PollDelay=50"))
        f = App.Form()
        Assert.Equal("Graph Range 500", App.Ui(Function() f.lblGraphRange.Text))
        Assert.Equal("50", App.Ui(Function() f.CmbPollDelay.SelectedItem))
    End Sub

    <Fact>
    Public Sub ConnectFillsTheParametersAndPollsUntilDisconnect()
        Dim f As frmMain = App.Form()
        ' Connect toggles, so a link left open by an earlier test is closed first; otherwise the
        ' next click would disconnect instead of connecting.
        If App.Ui(Function() f.lblStatus.Text) = "Connected" Then App.Ui(Sub() f.btnConnect.PerformClick())

        App.Ui(Sub() f.btnConnect.PerformClick())
        Assert.Equal("Disconnect", App.Ui(Function() f.btnConnect.Text))
        ' Choosing slave 2 is expected to reload the parameter boxes from that drive, so the wait
        ' checks three boxes at once.
        App.Ui(Sub() f.CmbSlaveAddress.SelectedItem = "2")
        App.WaitUntil(Function() f.TxtSLVAddr.Text = "2" AndAlso f.TxtEncPPR.Text = "4000" AndAlso f.TxtC_Limit.Text = "1200", "the parameters")
        App.WaitForPolling()

        App.Ui(Sub() f.btnConnect.PerformClick())
        Assert.Equal("No Connection", App.Ui(Function() f.lblStatus.Text))
        ' Both the label and the link itself are checked, so a disconnect that only changed the
        ' label would fail here.
        Assert.False(App.Ui(Function() f.Modbus.IsConnected()))

        ' With no port selected, a click on the list selects the first port, and Connect keeps the link's port.
        App.Ui(Sub() f.cmbComPorts.SelectedIndex = -1)
        ' ComboBox has no PerformClick, so its protected OnClick is invoked through reflection to
        ' raise Click as a mouse click would.
        App.Ui(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.cmbComPorts, {EventArgs.Empty}))
        Assert.Equal(0, App.Ui(Function() f.cmbComPorts.SelectedIndex))
        ' Both steps share one lambda, so the click sees the index still at -1.
        App.Ui(Sub()
                   f.cmbComPorts.SelectedIndex = -1
                   f.btnConnect.PerformClick()
               End Sub)
        Assert.Equal("Connected", App.Ui(Function() f.lblStatus.Text))
    End Sub

    <Fact>
    Public Sub ConnectWithoutADriveLineFails()
        Dim f As frmMain = App.Form()
        If App.Ui(Function() f.lblStatus.Text) = "Connected" Then App.Ui(Sub() f.btnConnect.PerformClick())
        ' The current directory is switched to a new, empty subfolder, and the click made there is
        ' expected to fail to open the link.
        Dim line As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(line, "empty")).FullName
        Try
            App.Ui(Sub() f.btnConnect.PerformClick())
        Finally
            Environment.CurrentDirectory = line
        End Try
        Assert.Equal("Open connection failed", App.Ui(Function() f.lblStatus.Text))
        ' A failed open leaves the button on Connect, so the next click tries to connect again
        ' instead of disconnecting.
        Assert.Equal("Connect", App.Ui(Function() f.btnConnect.Text))
    End Sub

    <Fact>
    Public Sub ReadParametersRestoresTheBoxesFromTheDrive()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' The drive does not hold 77, so seeing 20 afterwards shows the box was refilled from the
        ' drive.
        App.Ui(Sub() f.TxtPDGain.Text = "77")
        App.Ui(Sub() f.btnReadParams.PerformClick())
        App.WaitUntil(Function() f.TxtPDGain.Text = "20", "the drive's PD gain")

        App.Ui(Sub() f.btnConnect.PerformClick())
        ' Later is used because this menu item shows a message box when disconnected; Answer
        ' presses OK on it and returns the text it showed.
        App.Later(Sub() f.ReadParametersFromDriveToolStripMenuItem.PerformClick())
        Assert.Equal("Not Connected", App.Answer("OK"))
    End Sub

    <Fact>
    Public Sub WriteParametersWritesEachChangedBoxClamped()
        Dim f As frmMain = App.Form()
        App.Connected()
        App.Ui(Sub()
                   ' 40000 is above the box's 32000 limit, and the C trigger box changes too, so a
                   ' single Enter is expected to write both registers.
                   f.TxtPP_Gain.Text = "40000"
                   f.TxtCTrigger.Text = "600"
               End Sub)
        Try
            App.PressEnter(f.TxtPP_Gain)
            ' Enter is pressed in the PP gain box, yet the status bar shows the C trigger message,
            ' so the write covers every changed box and not only the focused one.
            Assert.Equal("C trigger Written", App.Ui(Function() f.StatusBar.Text))
            App.WaitUntil(Function() PP_Gain = 32000 AndAlso C_Trigger = 600, "the drive's new values")

            ' The menu takes no focus, so the boxes are clamped when it writes them.
            App.Ui(Sub()
                       f.TxtPDGain.Text = "40000"
                       f.TxtPFAGain.Text = "300"
                       f.WriteParametersToDriveToolStripMenuItem.PerformClick()
                   End Sub)
            ' Register 11 keeps PFA gain in its low byte and the input multiplier in its high
            ' byte: 300 clamps to 255 (&HFF) and the multiplier stays 2, giving &H2FF.
            App.WaitUntil(Function() PD_Gain = 32000 AndAlso PFA_Gain_n_I_Mul = &H2FF, "PD gain 32000 and PFA gain 255")
        Finally
            ' The starting values are written back even when an assertion fails, so later tests
            ' see gain 30, trigger 500, PD 20 and PFA 5 on the drive.
            App.Ui(Sub()
                       f.TxtPP_Gain.Text = "30"
                       f.TxtCTrigger.Text = "500"
                       f.TxtPDGain.Text = "20"
                       f.TxtPFAGain.Text = "5"
                   End Sub)
            App.Ui(Sub() f.WriteParametersToDriveToolStripMenuItem.PerformClick())
        End Try
        ' The wait comes after Finally, so the restore is confirmed on the drive before the next
        ' test starts.
        App.WaitUntil(Function() PP_Gain = 30 AndAlso C_Trigger = 500, "the drive's values back")
    End Sub

    <Fact>
    Public Sub WritingTheSlaveAddressLastMakesTheFormFollowTheDrive()
        Dim f As frmMain = App.Form()
        ' Connects at address 2; the parameter write below then moves the drive to address 7.
        App.Connected(2)
        App.Ui(Sub() f.TxtSLVAddr.Text = "7")
        Try
            App.Ui(Sub() f.btnWriteParams.PerformClick())
            ' The status bar ends on the slave address message, and the address list has already
            ' followed to 7.
            Assert.Equal("Slave Address Written", App.Ui(Function() f.StatusBar.Text))
            Assert.Equal("7", App.Ui(Function() f.CmbSlaveAddress.SelectedItem))
            App.WaitUntil(Function() Slave_Addr_Read = 7 AndAlso f.TxtSLVAddr.Text = "7", "the drive at its new address")
        Finally
            ' The form now talks to address 7, so writing 2 through it returns the drive to 2, and
            ' Connected(2) below reconnects there.
            App.Ui(Sub() f.TxtSLVAddr.Text = "2")
            App.Ui(Sub() f.btnWriteParams.PerformClick())
        End Try
        App.Connected(2)
    End Sub

    <Fact>
    Public Sub LiveStatusShowsAMoveAndWhereItEnds()
        Dim f As frmMain = App.Form()
        App.ConnectedAtHome()
        App.Ui(Sub()
                   ' 101000 steps at speed 1000 keep the motor running long enough for the running
                   ' labels to be read.
                   f.TxtMotionSpeed.Text = "1000"
                   f.txtMSteps.Text = "101000"
                   f.btnMCommand.PerformClick()
               End Sub)
        ' lblError only has to be nonzero, since the test does not fix its exact value during the
        ' move.
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Running" AndAlso f.lblSpeed.Text = "1001" AndAlso f.lblCurrent.Text = "2344" AndAlso
                                f.lblError.Text <> "0", "the running motor")
        App.WaitForPosition(101000)
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Idle" AndAlso f.lblSpeed.Text = "0", "the idle motor")
        ' With 4000 encoder counts per turn, 101000 mod 4000 is 1000, and 1000 of 4000 counts is a
        ' quarter turn, which matches 90°.
        Assert.Equal("1000", App.Ui(Function() f.lblEncoder.Text))
        Assert.Equal("90°", App.Ui(Function() f.lblEncoderDegrees.Text))
    End Sub

    <Fact>
    Public Sub GraphPlotsTheCheckedSeriesScaledAndRanged()
        Dim f As frmMain = App.Form()
        App.Connected()
        App.Ui(Sub()
                   f.TxtAbsolutePositionCommand.Text = "1000"
                   f.BtnGoToAbsolutePosition.PerformClick()
               End Sub)
        App.WaitForPosition(1000)
        App.Ui(Sub()
                   ' Encoder X2 doubles the plotted encoder value, and Graph Range 2500 sets the Y
                   ' axis to ±2500, both checked below.
                   f.cmbGraphOfflineReading.SelectedItem = "5"
                   f.cmbEncoderPosScale.SelectedItem = "Encoder X2"
                   f.cmbGraphScale.SelectedItem = "Graph Range 2500"
                   f.ChkShowEncoder.Checked = True
                   f.ChkShowSpeed.Checked = False
                   f.chkEnableGraph.Checked = True
               End Sub)
        Try
            ' Last() reads the newest point, so the wait passes once a sample taken at position
            ' 1000 is plotted as 2000.
            App.WaitUntil(Function() f.Chart1.Series(1).Points.Last().Y = 2000, "the encoder line at 2 x 1000")
            ' Series 3 is asserted to plot 0 once speed is unchecked.
            Assert.Equal(0, App.Ui(Function() f.Chart1.Series(3).Points.Last().Y))
            Assert.Equal(2500, App.Ui(Function() f.Chart1.ChartAreas(0).AxisY.Maximum))
            Assert.Equal(-2500, App.Ui(Function() f.Chart1.ChartAreas(0).AxisY.Minimum))
        Finally
            ' Graphing is switched off and the encoder scale reset, so later tests do not see a
            ' doubled encoder line.
            App.Ui(Sub()
                       f.chkEnableGraph.Checked = False
                       f.ChkShowSpeed.Checked = True
                       f.cmbEncoderPosScale.SelectedIndex = 0
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SaveGraphWritesAJpegOfTheWindow()
        Dim f As frmMain = App.Form()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Zentrel Tuner Screenshots")
        ' The folder is removed first, so Single() below finds exactly the one file this click
        ' wrote and fails on zero files or several.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        App.Ui(Sub() f.btnSaveGraph.PerformClick())
        Dim shot As String = Directory.GetFiles(folder).Single()
        Assert.StartsWith("Screenshot saved to ", App.Ui(Function() f.StatusBar.Text))
        ' FF D8 is the JPEG start-of-image marker, and an image size equal to the form's size
        ' shows that the whole window was captured.
        Assert.Equal({CByte(&HFF), CByte(&HD8)}, File.ReadAllBytes(shot).Take(2).ToArray())
        Using image As Image = Image.FromFile(shot)
            Assert.Equal(App.Ui(Function() f.Size), image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub MovesGoByStepsToPositionsAndHome()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' Set Home makes the current position 0, giving the relative moves that follow a known
        ' start.
        App.Ui(Sub() f.BtnSetHome.PerformClick())
        App.WaitForPosition(0)
        ' Moves go +1000 to 1000, -100 to 900, Enter on 300 to 1200, the negative button to 900,
        ' then absolute to -2500 and Home back to 0.
        App.Ui(Sub() f.btnM1000.PerformClick())
        App.WaitForPosition(1000)
        App.Ui(Sub() f.btnMN100.PerformClick())
        App.WaitForPosition(900)
        App.Ui(Sub() f.txtMSteps.Text = "300")
        App.PressEnter(f.txtMSteps)
        App.WaitForPosition(1200)
        App.Ui(Sub() f.btnNegM.PerformClick())
        App.WaitForPosition(900)
        App.Ui(Sub() f.TxtAbsolutePositionCommand.Text = "-2500")
        App.PressEnter(f.TxtAbsolutePositionCommand)
        App.WaitForPosition(-2500)
        App.Ui(Sub() f.btnGoHome.PerformClick())
        App.WaitForPosition(0)

        ' A move sends the speed and acceleration clamped, as their boxes clamp them.
        App.Ui(Sub()
                   ' 500000 and 40000 exceed both limits, so the move must send 4000 and 500, and
                   ' the boxes show the same clamped text.
                   f.TxtMotionSpeed.Text = "500000"
                   f.TxtMotionAcceleration.Text = "40000"
                   f.btnM100.PerformClick()
               End Sub)
        App.WaitForPosition(100)
        Assert.Equal({"4000", "500"}, App.Ui(Function() {f.TxtMotionSpeed.Text, f.TxtMotionAcceleration.Text}))
        ' Register(2, 0) is expected to hold speed over 14, where 4000 \ 14 truncates 285.7 to
        ' 285, and Register(2, 1) the acceleration unchanged.
        App.WaitUntil(Function() f.Modbus.Register(2, 0) = 285 AndAlso f.Modbus.Register(2, 1) = 500, "speed 4000 \ 14 and acceleration 500")
    End Sub

    <Fact>
    Public Sub SpeedAndAccelerationStepClampedToTheDrive()
        Dim f As frmMain = App.Form()
        App.Connected()
        App.Ui(Sub()
                   ' Starting just below the limits, one plus click each must stop at exactly 4000
                   ' and 500.
                   f.TxtMotionSpeed.Text = "3950"
                   f.TxtMotionAcceleration.Text = "495"
               End Sub)
        App.Ui(Sub() f.BtnSpeedPlus.PerformClick())
        App.Ui(Sub() f.BtnAccPlus.PerformClick())
        Assert.Equal("4000", App.Ui(Function() f.TxtMotionSpeed.Text))
        Assert.Equal("500", App.Ui(Function() f.TxtMotionAcceleration.Text))
        ' Here the register is expected at 286, which is 4000 / 14 = 285.71 rounded, while the
        ' Enter and move paths give 285.
        App.WaitUntil(Function() f.Modbus.Register(2, 0) = 286 AndAlso f.Modbus.Register(2, 1) = 500, "speed 4000 / 14 and acceleration 500")

        ' One minus click each is expected to reach 3900 and 490, and 3900 / 14 = 278.57 rounds to
        ' 279.
        App.Ui(Sub() f.BtnSpeedMinus.PerformClick())
        App.Ui(Sub() f.BtnAccMinus.PerformClick())
        App.WaitUntil(Function() f.Modbus.Register(2, 0) = 279 AndAlso f.Modbus.Register(2, 1) = 490, "speed 3900 / 14 and acceleration 490")

        App.Ui(Sub()
                   f.TxtMotionSpeed.Text = "5000"
                   f.TxtMotionAcceleration.Text = "600"
               End Sub)
        ' Enter on each box clamps 5000 and 600 to 4000 and 500 before sending, giving 285 and 500
        ' again.
        App.PressEnter(f.TxtMotionSpeed)
        App.PressEnter(f.TxtMotionAcceleration)
        App.WaitUntil(Function() f.Modbus.Register(2, 0) = 285 AndAlso f.Modbus.Register(2, 1) = 500, "speed 4000 \ 14 and acceleration 500")
        ' Only the box text is put back here; nothing is sent to the drive.
        App.Ui(Sub()
                   f.TxtMotionSpeed.Text = "1000"
                   f.TxtMotionAcceleration.Text = "200"
               End Sub)
    End Sub

    <Fact>
    Public Sub StopAndEStopHaltTheMotorAndStartDriveResetsIt()
        Dim f As frmMain = App.Form()
        App.Connected()
        App.Ui(Sub()
                   f.TxtMotionSpeed.Text = "1000"
                   ' Ten million steps keep the motor running until Stop, so the stop is what ends
                   ' this move.
                   f.txtMSteps.Text = "10000000"
                   f.btnMCommand.PerformClick()
               End Sub)
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Running", "the running motor")
        App.Ui(Sub() f.BtnStop.PerformClick())
        ' The decelerating state is awaited before idle, so a stop that went straight to idle
        ' would time out here.
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Stop (Decelleration)", "the stop")
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Idle", "the idle motor")

        ' E-Stop toggles: the first click stops the drive and relabels the button Start Drive, and
        ' the second resets the drive to idle.
        App.Ui(Sub() f.BtnEStop.PerformClick())
        Assert.Equal("Start Drive", App.Ui(Function() f.BtnEStop.Text))
        App.WaitUntil(Function() f.lblDBG.Text = "Motor E-Stop", "the E-stop")
        App.Ui(Sub() f.BtnEStop.PerformClick())
        Assert.Equal("E-Stop Drive", App.Ui(Function() f.BtnEStop.Text))
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Idle", "the reset drive")
    End Sub

    <Fact>
    Public Sub TestModeMovesBackAndForthUntilUnchecked()
        Dim f As frmMain = App.Form()
        App.ConnectedAtHome()
        App.Ui(Sub()
                   f.TxtMotionSpeed.Text = "1000"
                   ' With plus-minus test mode the motor goes to +40000, back to 0 and starts
                   ' again; Later is used because the click starts this repeating cycle.
                   f.txtMSteps.Text = "40000"
                   f.ChkTestPlusMinus.Checked = True
                   f.ChkTestMode.Checked = True
               End Sub)
        App.Later(Sub() f.btnMCommand.PerformClick())
        App.WaitForPosition(40000)
        App.WaitForPosition(0)
        ' MotionStatus 1 shows the next cycle has begun, and the parameter group stays disabled
        ' while the test cycle runs.
        App.WaitUntil(Function() MotionStatus = 1, "the next move")
        Assert.False(App.Ui(Function() f.grpParams.Enabled))
        App.Ui(Sub() f.ChkTestMode.Checked = False)
        ' Unchecking lets the current move end at status 4 and re-enables the parameters; a
        ' position unchanged after a second shows no further move began.
        App.WaitUntil(Function() MotionStatus = 4 AndAlso f.grpParams.Enabled, "the end of the move")
        Dim rest As Integer = CurrentPosition
        Thread.Sleep(1000)
        Assert.Equal(rest, CurrentPosition)
    End Sub

    <Fact>
    Public Sub CurrentGainsAutoTuneRunsOnTheDrive()
        Dim f As frmMain = App.Form()
        App.Connected()
        App.Ui(Sub() f.btnCurrentGainAutoTune.PerformClick())
        ' Each label is awaited in turn, so the tune must show its own state before the drive
        ' returns to idle.
        App.WaitUntil(Function() f.lblDBG.Text = "Current Gains Auto Tunning", "the auto-tune")
        App.WaitUntil(Function() f.lblDBG.Text = "Motor Idle", "the end of the auto-tune")
    End Sub

    <Fact>
    Public Sub DriveErrorStopsPollingAndYesResetsTheDrive()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' A current limit of 0 is expected to make the next move fault the drive and raise the
        ' reset prompt.
        App.Ui(Sub() f.TxtC_Limit.Text = "0")
        App.PressEnter(f.TxtC_Limit)
        Try
            ' Later lets Answer press Yes on the prompt; after the reset the error flag clears,
            ' the motion controls are enabled and polling runs again.
            App.Later(Sub() f.btnM100.PerformClick())
            Assert.Contains("Do you want to reset?", App.Answer("Yes"))
            App.WaitUntil(Function() Not ErrorState AndAlso f.GrpMotion.Enabled, "the reset")
            App.WaitForPolling()
        Finally
            ' 1200 is the limit read on connect, restored even if the reset fails.
            App.Ui(Sub() f.TxtC_Limit.Text = "1200")
            App.PressEnter(f.TxtC_Limit)
        End Try
    End Sub

    <Fact>
    Public Sub SlaveSearchFindsTheDrivesOnTheLine()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' The search is stopped once it reaches address 4, after the drives at 1 and 2 have been
        ' queried.
        App.Later(Sub() f.BtnSearchAvailableSlaves.PerformClick())
        App.WaitUntil(Function() f.lblSlaveSearchDisplay.Text = "Query Slave Add. 4", "the search to reach address 4")
        App.Ui(Sub() f.BtnStopSearch.PerformClick())
        App.WaitUntil(Function() f.StatusBar.Text = "2 Devices Found", "the end of the search")
        ' Found addresses are held as bytes, so the selection below uses CByte(2), and the address
        ' list then follows and reloads drive 2.
        Assert.Equal({"1", "2"}, App.Ui(Function() f.cmbAvailableSlaves.Items.Cast(Of Object)().Select(Function(item) item.ToString()).ToArray()))

        App.Ui(Sub() f.cmbAvailableSlaves.SelectedItem = CByte(2))
        Assert.Equal("2", App.Ui(Function() f.CmbSlaveAddress.SelectedItem))
        App.WaitUntil(Function() f.TxtSLVAddr.Text = "2" AndAlso f.TxtEncPPR.Text = "4000", "the parameters of drive 2")
    End Sub

    <Fact>
    Public Sub UpdateIntervalSetsThePollDelay()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' Selecting an entry sets the global RefreshDelay at once and reports it, and polling is
        ' then checked to still be running.
        App.Ui(Sub() f.CmbPollDelay.SelectedItem = "100")
        Try
            Assert.Equal("Refresh delay changed to 100", App.Ui(Function() f.StatusBar.Text))
            Assert.Equal(100, RefreshDelay)
            App.WaitForPolling()
        Finally
            App.Ui(Sub() f.CmbPollDelay.SelectedItem = "20")
        End Try
    End Sub

    <Fact>
    Public Sub ResetParametersReturnsTheDriveToItsDefaultsAtAddressOne()
        Dim f As frmMain = App.Form()
        App.Connected()
        ' 99 is written first so the reset has a change to undo.
        App.Ui(Sub() f.TxtPDGain.Text = "99")
        App.PressEnter(f.TxtPDGain)
        App.WaitUntil(Function() PD_Gain = 99, "the changed gain")

        ' Two dialogs follow, a Yes to confirm and then OK on the notice; afterwards the form is
        ' back at PD gain 20 and slave 1.
        App.Later(Sub() f.ResetParametersToDefaultToolStripMenuItem.PerformClick())
        Assert.Contains("Are you sure", App.Answer("Yes"))
        Assert.Contains("All Drives Resetted", App.Answer("OK"))
        App.WaitUntil(Function() f.TxtPDGain.Text = "20" AndAlso f.CmbSlaveAddress.SelectedItem.ToString() = "1", "the defaults of drive 1")
    End Sub

    <Fact>
    Public Sub FileMenuSavesTheBoxesAndOpensThemBack()
        Dim f As frmMain = App.Form()
        ' The process id keeps the temp file name apart from other test processes.
        Dim saved As String = Path.Combine(Path.GetTempPath(), "gains-" & Process.GetCurrentProcess().Id & ".rht")
        Dim boxes As TextBox() = {f.TxtPP_Gain, f.TxtPFFGain, f.TxtPDGain, f.TxtPVGain, f.TxtIVGain, f.TxtDVGain, f.TxtC_Limit, f.TxtCPGain,
                                  f.TxtCIGain, f.TxtCTrigger, f.TxtFltTimeCnst, f.TxtPFAGain, f.TxtIMul, f.TxtSLVAddr, f.TxtEncPPR, f.TxtMPoles}
        ' Each box gets a distinct value, 10 to 25 in array order, so any swapped field would show
        ' in the file.
        App.Ui(Sub()
                   For index As Integer = 0 To boxes.Length - 1
                       boxes(index).Text = CStr(index + 10)
                   Next
               End Sub)
        App.Later(Sub() f.SaveSettingsToFileToolStripMenuItem.PerformClick())
        App.Answer("Save", saved)
        App.WaitUntil(Function() f.StatusBar.Text = "File Saved Successfully", "the saved file")
        ' The file holds one entry per box in the array's order: a letter A to P, a tab, the value
        ' and a dash, with no line breaks.
        Assert.Equal("A" & vbTab & "10-B" & vbTab & "11-C" & vbTab & "12-D" & vbTab & "13-E" & vbTab & "14-F" & vbTab & "15-G" & vbTab & "16-H" & vbTab & "17-" &
                     "I" & vbTab & "18-J" & vbTab & "19-K" & vbTab & "20-L" & vbTab & "21-M" & vbTab & "22-N" & vbTab & "23-O" & vbTab & "24-P" & vbTab & "25-",
                     File.ReadAllText(saved))

        App.Ui(Sub()
                   For Each box As TextBox In boxes
                       box.Text = "0"
                   Next
               End Sub)
        ' All boxes are zeroed first, so the values seen after Open come from the file.
        App.Later(Sub() f.OpenSettingsFileToolStripMenuItem.PerformClick())
        App.Answer("Open", saved)
        ' The poles box is last in the array, so its value marks that loading has finished.
        App.WaitUntil(Function() f.TxtMPoles.Text = "25", "the opened file")
        Assert.Equal(Enumerable.Range(10, 16).Select(Function(value) CStr(value)), App.Ui(Function() boxes.Select(Function(box) box.Text).ToArray()))
    End Sub

    <Fact>
    Public Sub TooltipHelpIsSwitchedAndSaved()
        Dim f As frmMain = App.Form()
        ' Tooltips are turned on first, so the next two clicks go off and then on from a known
        ' state.
        If Not App.Ui(Function() f.EnableTooltipHelpToolStripMenuItem.Checked) Then App.Ui(Sub() f.EnableTooltipHelpToolStripMenuItem.PerformClick())
        App.Ui(Sub() f.EnableTooltipHelpToolStripMenuItem.PerformClick())
        Assert.False(App.Ui(Function() f.ToolTip1.Active))
        ' Each switch writes the settings file immediately, without waiting for exit.
        Assert.Contains("EnableTooltip=0", File.ReadAllText(App.SettingsFile))
        App.Ui(Sub() f.EnableTooltipHelpToolStripMenuItem.PerformClick())
        Assert.True(App.Ui(Function() f.ToolTip1.Active))
        Assert.Contains("EnableTooltip=1", File.ReadAllText(App.SettingsFile))
    End Sub

    <Fact>
    Public Sub ExitClosesTheLinkAndSavesTheSettings()
        Dim f As frmMain = App.Form()
        App.Connected()
        App.Ui(Sub() f.TxtMotionAcceleration.Text = "300")
        ' Exit is expected to close the link, save the settings including the motion acceleration
        ' typed just before, and dispose the form.
        App.ExitProgram()
        Assert.False(f.Modbus.IsConnected())
        Assert.Contains("MotionAcc=300", File.ReadAllText(App.SettingsFile))
        Assert.True(f.IsDisposed)
    End Sub

End Class
