''' <summary>
''' Running pulses on the board stand-in: the run modes, Run enable, External control, XTC mode,
''' program select through the digital inputs, the pulse scope, the duty-cycle click and the
''' board's events. Each test reads what the stand-in was told.
''' </summary>
<TestFixture>
Public Class BoardTests

    ''' <summary>
    ''' The main window under test, opened anew in OpenWindow before every test and closed in
    ''' CloseWindow after it.
    ''' </summary>
    Private f As frmMain

    <SetUp>
    Public Sub OpenWindow()
        ' These flags live outside the window and outlive it, so each test first clears whatever
        ' an earlier test, above all one that failed mid-loop, left set.
        abort = False
        doingSelection = False
        inScanInputs = False
        XTcontrol = False
        useExternalTriggers = False
        pointUnderCursor = Nothing
        ' The laser's 100 W over the DAC's 10 V, whatever wattage an earlier test typed.
        wattsPerVolt = 10
        f = MainWindow.Open()
        ' 998 µs at 50 W after the start point: 500 samples of 2 µs.
        f.createPoint(0, 50, False)
        ' The drop to 0 W at the same 998 µs ends the pulse, so createRawArray builds the samples
        ' from three points, not two.
        f.createPoint(998, 50, False)
        f.createPoint(998, 0, False)
        createRawArray()
    End Sub

    <TearDown>
    Public Sub CloseWindow()
        MainWindow.Close()
        ' DuringLoop sets abort to make a job's loop exit, so it is cleared again for the next
        ' test.
        abort = False
    End Sub

    ''' <summary>
    ''' Starts a job that loops pumping messages (scanInputs, the drawn box) and runs the steps one
    ''' a timer tick while looping says it loops; the last step must end the loop.
    ''' </summary>
    Private Sub DuringLoop(ByVal looping As Func(Of Boolean), ByVal start As Action, ByVal ParamArray steps() As Action)
        ' The tick handler below writes these; they are read after the message loop ends, on the
        ' same thread, since Timer ticks arrive through the message queue.
        Dim failure As Exception = Nothing
        Dim n As Integer
        Dim overran As Boolean
        Dim t As New Timer With {.Interval = 30}
        AddHandler t.Tick, Sub()
                               ' Until the steps are used up, a tick waits while the job is not
                               ' yet inside its loop, so each step runs only while the job is
                               ' pumping messages; with And, looping() is called on every tick,
                               ' even after the steps run out.
                               If n < steps.Length And Not looping() Then Return
                               ' The tick after the last step stops the timer: if the job is still
                               ' looping, the last step failed to end it, and abort is set so
                               ' start can still return.
                               If n = steps.Length Then
                                   t.Stop()
                                   overran = looping()
                                   abort = abort Or overran
                                   Return
                               End If
                               ' n moves on before the step runs, so a step that throws is not run
                               ' again on the next tick.
                               n += 1
                               Try
                                   steps(n - 1)()
                               Catch ex As Exception
                                   failure = ex
                                   ' A failing step also sets abort so the job leaves its loop and
                                   ' the failure can be thrown from this method.
                                   abort = True
                               End Try
                           End Sub
        ' The timer must be running before start, since start does not return until its loop ends
        ' and the steps are what end it.
        t.Start()
        start()
        Dim until As Date = Now.AddSeconds(20)
        ' After start returns, messages are still pumped so the closing tick can check the loop;
        ' if the job ended its loop before all steps ran, no tick ever stops the timer and the
        ' wait runs to the 20 s limit.
        Do While t.Enabled And Now < until
            Application.DoEvents()
        Loop
        t.Dispose()
        If failure IsNot Nothing Then Throw New Exception("a step failed", failure)
        ' This fails both on that timeout and when the loop outlived the last step.
        Assert.That(Now < until And Not overran, "the steps did not end the loop")
    End Sub

    Private Sub Scanning(ByVal start As Action, ByVal ParamArray steps() As Action)
        ' Scanning uses the inScanInputs flag, which is set while the window's input scan is
        ' looping, as the loop test.
        DuringLoop(Function() inScanInputs, start, steps)
    End Sub

    Private Function Running(ByVal s As OpenLayers.Base.SubsystemBase) As Boolean
        Return s.State = OpenLayers.Base.SubsystemState.Running
    End Function

    <Test>
    Public Sub FreerunPlaysThePulseAtItsRateUntilStopped()
        f.currentPulse.frequency = 20
        f.cmdRunPulser.PerformClick()
        ' The first rawPtr samples of the pulse are the whole buffer, and WrapSingleBuffer below
        ' replays that one buffer on every trigger.
        Assert.That(dtPulseOut.BufferQueue(0).GetDataAsVolts(), [Is].EqualTo(f.currentPulse.rawVolts.Take(rawPtr)))
        Assert.That(dtPulseOut.WrapSingleBuffer And Running(dtPulseOut) And Running(dtOneShot))
        ' 500000 Hz is one sample every 2 µs, the spacing of the pulse's samples; the rate clock
        ' runs at the 20 Hz set above.
        Assert.That(dtDAck.Clock.Frequency, [Is].EqualTo(500000))
        Assert.That(dtRateCk.Clock.Frequency, [Is].EqualTo(20))
        Assert.That(Running(dtRateCk) And Running(dtDAck))
        Assert.That(f.cmdRunPulser.BackColor, [Is].EqualTo(Color.Lime))

        ' The same button toggles: the second click stops everything and leaves the output as a
        ' single value of 0 V.
        f.cmdRunPulser.PerformClick()
        Assert.That(dtPulseOut.DataFlow, [Is].EqualTo(OpenLayers.Base.DataFlow.SingleValue))
        Assert.That(dtPulseOut.LastSingleValue, [Is].EqualTo(0))
        Assert.That(Running(dtRateCk) Or Running(dtDAck) Or Running(dtPulseOut), [Is].False)
        Assert.That(f.cmdRunPulser.BackColor, [Is].EqualTo(SystemColors.Control))
    End Sub

    <Test>
    Public Sub MomentaryRunLastsWhileTheButtonIsHeld()
        Dim left As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        ' MainWindow.Run calls the named private handler directly, as a press and release of the
        ' button would.
        MainWindow.Run(f, "cmdPulserMom_MouseDown", f.cmdPulserMom, left)
        Assert.That(Running(dtRateCk) And Running(dtPulseOut))
        MainWindow.Run(f, "cmdPulserMom_MouseUp", f.cmdPulserMom, left)
        Assert.That(Running(dtRateCk) Or Running(dtPulseOut), [Is].False)
    End Sub

    ' Five periods of 1 ms and 0.1 µs; one pulse gets twice its 998 µs.
    <TestCase(5, 1000, 1 / 0.0050001)>
    <TestCase(1, 10, 1 / 0.001996)>
    Public Sub BurstGatesTheCountOfPulses(ByVal count As Integer, ByVal rate As Integer, ByVal gateHz As Double)
        f.cmdRunMode(1).PerformClick()
        f.currentPulse.burstCount = count
        f.currentPulse.frequency = rate
        f.cmdRunPulser.PerformClick()
        ' Worked for the first case: 5 periods of 1 ms plus 0.1 µs is 0.0050001 s, so the gate
        ' clock runs at 1/0.0050001, about 199.996 Hz.
        Assert.That(dtBurstCounter.Clock.Frequency, [Is].EqualTo(gateHz).Within(0.000001))
        Assert.That(dtBurstCounter.CounterMode, [Is].EqualTo(OpenLayers.Base.CounterMode.OneShotRepeat))
        Assert.That(dtBurstCounter.GateType, [Is].EqualTo(OpenLayers.Base.GateType.None))
        Assert.That(Running(dtBurstCounter) And Running(dtPulseOut) And Running(dtRateCk) And Running(dtOneShot))
        ' Unlike Freerun, starting a burst leaves the run button's colour unchanged.
        Assert.That(f.cmdRunPulser.BackColor, [Is].EqualTo(SystemColors.Control))
    End Sub

    <Test>
    Public Sub BurstCountAndRateKeepTheirValuesWhenASignOrAPointIsTypedAlone()
        f.cmdRunMode(1).PerformClick()
        Dim count = f.currentPulse.burstCount, rate = f.currentPulse.frequency
        ' Each text goes through Enter, a change and Leave on both boxes, as a user tabbing
        ' through would.
        For Each typed In {"+", "-", "+.", "."}
            For Each box In {f.tbSetBurstCount, f.tbSetFrequency}
                MainWindow.Run(f, "pointData_Enter", box, EventArgs.Empty)
                box.Text = typed
                MainWindow.Run(f, "pointData_Leave", box, EventArgs.Empty)
            Next
        Next
        Assert.That(f.currentPulse.burstCount, [Is].EqualTo(count))
        ' Str puts a leading space before a number that isn't negative, so the box must read "
        ' 5"-style text after a rejected entry.
        Assert.That(f.tbSetBurstCount.Text, [Is].EqualTo(Str(count)))
        Assert.That(f.currentPulse.frequency, [Is].EqualTo(rate))
        ' The rate box is compared by Val, since its text may carry a different number format than
        ' Str gives.
        Assert.That(Val(f.tbSetFrequency.Text), [Is].EqualTo(rate))
    End Sub

    <Test>
    Public Sub ExternalControlRunsTriggeredBurstsUntilClickedOff()
        Dim bits As Integer
        Dim gate As OpenLayers.Base.GateType
        Dim bursting As Boolean
        f.cmdRunMode(1).PerformClick()
        Scanning(Sub() f.cmdExternalCtrl.PerformClick(),
                 Sub()
                     ' These are read while External control's scan is still looping; the click
                     ' afterwards turns it off and ends the loop.
                     bits = dtDOUT.LastSingleValue
                     gate = dtBurstCounter.GateType
                     bursting = Running(dtBurstCounter)
                     f.cmdExternalCtrl.PerformClick()
                 End Sub)
        ' Of the two output bits &H300, External control drives &H200 alone, and the burst counter
        ' waits for a falling edge.
        Assert.That(bits And &H300, [Is].EqualTo(&H200))
        Assert.That(gate, [Is].EqualTo(OpenLayers.Base.GateType.LowEdge))
        Assert.That(bursting)
        Assert.That(f.currentPulse.runMode, [Is].EqualTo(CInt(frmMain.runModes.BURST)))
        ' Both control bits are cleared again once External control is clicked off.
        Assert.That(dtDOUT.LastSingleValue And &H300, [Is].EqualTo(0))
        Assert.That(Running(dtBurstCounter), [Is].False)
    End Sub

    <Test>
    Public Sub RunEnableLetsInputZeroRunAndStopThePulser()
        Dim bits As Integer
        Dim ranOnInput, stoppedOnInput As Boolean
        ' The feedback overlay is turned on first so the test can see that Run enable turns it
        ' off.
        MySettings.Default.showFdbk = True
        f.chkShowFdbk.Checked = True
        Scanning(Sub() f.cmdRunEnable.PerformClick(),
                 Sub()
                     bits = dtDOUT.LastSingleValue
                     ' &HFFFE pulls input zero low with all other inputs high; each following step
                     ' runs on a later tick, so the scan loop sees the value before the next step
                     ' reads the result.
                     dtDIN.InputValue = &HFFFE
                 End Sub,
                 Sub()
                     ranOnInput = Running(dtRateCk) And f.cmdRunPulser.BackColor = Color.Lime
                     ' Setting input zero high again must stop the pulser that input zero low
                     ' started.
                     dtDIN.InputValue = &HFFFF
                 End Sub,
                 Sub()
                     stoppedOnInput = Not Running(dtRateCk) And f.cmdRunPulser.BackColor = SystemColors.Control
                     f.cmdRunEnable.PerformClick()
                 End Sub)
        ' Run enable drives &H100 of the two output bits.
        Assert.That(bits And &H300, [Is].EqualTo(&H100))
        Assert.That(ranOnInput)
        Assert.That(stoppedOnInput)
        Assert.That(MySettings.Default.showFdbk, [Is].False, "Run enable turns the feedback overlay off")
        Assert.That(dtDOUT.LastSingleValue And &H300, [Is].EqualTo(0))
        Assert.That(inScanInputs, [Is].False)
    End Sub

    <Test>
    Public Sub ARemoteProgramNumberSelectsItsPulseWhenReleasedAndInputZeroRunsIt()
        ' Two more tabs make three pulses, so that index 2 can be chosen by the inputs.
        For Each name In {"Pulse 2", "Pulse 3"}
            f.tabPulsePlots.TabPages.Add(name, name)
            MainWindow.AddPulse(f, f.tabPulsePlots.TabPages(name))
        Next
        ' These 200 µs at 30 W are what the last assertion expects to read as the selected pulse's
        ' feedback peak.
        f.createPoint(0, 30, False)
        f.createPoint(200, 30, False)
        f.createPoint(200, 0, False)
        f.restorePulse()
        ' Remote program selection is enabled directly through this field.
        _enableRemoteSel = True
        Scanning(Sub() f.cmdRunEnable.PerformClick(),
                 Sub()
                     f.tabUserMode.SelectTab(3)
                     ' Inputs 4 and 5 go low on the scope tab; the asserts expect the third pulse
                     ' once they are released in the next step, and input zero then runs it.
                     dtDIN.InputValue = &HFFFF And Not &H30
                 End Sub,
                 Sub() dtDIN.InputValue = &HFFFF,
                 Sub() dtDIN.InputValue = &HFFFE,
                 Sub()
                     ' Leaving the scope tab before clicking Run enable off ends the scan loop
                     ' cleanly.
                     f.tabUserMode.SelectTab(0)
                     f.cmdRunEnable.PerformClick()
                 End Sub)
        Assert.That(f.tabPulsePlots.SelectedIndex, [Is].EqualTo(2))
        Assert.That(f.currentPulse, [Is].SameAs(f.pulseList(2)))
        Assert.That(f.fdbkPkWattsLabel.Text, [Is].EqualTo("30 Wpk"), "the feedback of the pulse selected is drawn")
    End Sub

    <Test>
    Public Sub CwPowerFollowsArrowsClicksAndThePopup()
        MySettings.Default.screenClickSetsPower = True
        f.cmdRunMode(3).PerformClick()
        f.currentPulse.cwWatts = 30
        f.cmdRunPulser.PerformClick()
        ' 30 W over 10 W a volt gives 3 V on the output.
        Assert.That(dtPulseOut.LastSingleValue, [Is].EqualTo(3))

        SetKeyDown(Keys.Up, True)
        MainWindow.Run(f, "frmMain_KeyDown", f, New KeyEventArgs(Keys.Up))
        SetKeyDown(Keys.Up, False)
        Assert.That(dtPulseOut.LastSingleValue, [Is].EqualTo(3.1).Within(0.000001))

        ' 240 pixels above the plot's foot at a quarter watt each.
        MainWindow.Run(f, "plotArea_MouseDown", f.currentPulse.plotArea, New MouseEventArgs(MouseButtons.Left, 1, 100, 165, 0))
        ' Worked: 240 pixels at a quarter watt each is 60 W, which is 6 V.
        Assert.That(dtPulseOut.LastSingleValue, [Is].EqualTo(6))

        MainWindow.Part(Of ToolStripTextBox)(f, "tbCWpwr").Text = "45"
        ' Losing focus is what applies the typed 45 W, giving 4.5 V.
        MainWindow.Run(f, "tbCWpwr_LostFocus", f, EventArgs.Empty)
        Assert.That(dtPulseOut.LastSingleValue, [Is].EqualTo(4.5))
    End Sub

    <Test>
    Public Sub FunctionGeneratorRecyclesThePulseUngated()
        ' _cmdRunMode_2 is the member of the run-mode control array with index 2.
        f._cmdRunMode_2.PerformClick()
        f.cmdRunPulser.PerformClick()
        Assert.That(dtPulseOut.BufferQueue(0).GetDataAsVolts(), [Is].EqualTo(f.currentPulse.rawVolts.Take(rawPtr)))
        Assert.That(dtDAck.GateType, [Is].EqualTo(OpenLayers.Base.GateType.None))
        Assert.That(Running(dtDAck) And Running(dtPulseOut))
        f.cmdRunPulser.PerformClick()
        Assert.That(Running(dtDAck) Or Running(dtPulseOut), [Is].False)
    End Sub

    ''' <summary>
    ''' At sample 50 of a 400-sample cycle, an eighth of the way in, the first case is 50 W plus 10
    ''' W times sin 45°, the second halfway up a straight rise to 60 W and the third already at its
    ''' 60 W top.
    ''' </summary>
    <TestCase(0, 50 + 10 * 0.70710678)>
    <TestCase(1, 55.0)>
    <TestCase(2, 60.0)>
    Public Sub FunctionGeneratorQueuesTheShapeAroundTheCwPower(ByVal shape As Integer, ByVal wattsAtAnEighth As Double)
        ' With recycling off, the cycles are queued in buffers instead of one buffer being
        ' replayed.
        recycleMode = False
        f._cmdRunMode_2.PerformClick()
        f.currentPulse.funcGenShape = shape
        f.currentPulse.cwWatts = 50
        f.currentPulse.amplitude = 20
        f.tbSetFrequency.Text = "5"
        f.cmdRunPulser.PerformClick()
        ' 5 Hz at 400 samples a cycle: two whole cycles of 800 samples in each of two buffers.
        Assert.That(dtPulseOut.Clock.Frequency, [Is].EqualTo(2000))
        ' The rate is written back with two decimals.
        Assert.That(f.tbSetFrequency.Text, [Is].EqualTo("5.00"))
        Assert.That(dtPulseOut.BufferQueue.Count, [Is].EqualTo(2))
        Dim volts = dtPulseOut.BufferQueue(1).GetDataAsVolts()
        Assert.That(volts.Length, [Is].EqualTo(800))
        Assert.That(volts(50) * wattsPerVolt, [Is].EqualTo(wattsAtAnEighth).Within(0.01))
        ' Sample 300 is three quarters through a cycle, where every case sits at its 40 W low: 50
        ' W cw minus half the 20 W amplitude.
        Assert.That(volts(300) * wattsPerVolt, [Is].EqualTo(40).Within(0.01))
        Assert.That(Running(dtPulseOut))
    End Sub

    <Test>
    Public Sub FunctionGeneratorKeepsARateThatFillsTheBufferWithWholeCycles()
        recycleMode = False
        f._cmdRunMode_2.PerformClick()
        f.tbSetFrequency.Text = "10"
        f.cmdRunPulser.PerformClick()
        ' Half a second at 4000 Hz holds 5 whole cycles, so the buffer keeps its 2000 samples.
        Assert.That(dtPulseOut.BufferQueue(0).GetDataAsVolts().Length, [Is].EqualTo(2000))
        Assert.That(f.tbSetFrequency.Text, [Is].EqualTo("10.00"))
    End Sub

    <Test>
    Public Sub XtcModeFollowsInputOneBetweenRunEnableAndExternalControl()
        Dim external, enabled As Boolean
        Dim timer = MainWindow.Part(Of Timer)(f, "XTCtimer")
        Dim xtc = MainWindow.Part(Of Button)(f, "cmdXTC")
        f.cmdRunMode(1).PerformClick()
        ' &HFFFD holds input one low, which puts XTC mode into External control first.
        dtDIN.InputValue = &HFFFD
        ' Mono's timer does not tick again inside its own tick, so the later steps call testXTC
        ' as the XTC timer's ticks do.
        Scanning(Sub() xtc.PerformClick(),
                 Sub()
                     ' Input one going high makes testXTC switch to Run enable, checked on the
                     ' next step.
                     external = f.cmdExternalCtrl.BackColor = Color.Lime And (dtDOUT.LastSingleValue And &H300) = &H200
                     dtDIN.InputValue = &HFFFF
                     f.testXTC()
                 End Sub,
                 Sub()
                     enabled = f.cmdRunEnable.BackColor = Color.Lime And (dtDOUT.LastSingleValue And &H300) = &H100
                     xtc.PerformClick()
                 End Sub)
        Assert.That(external)
        Assert.That(enabled)
        ' Clicking XTC off stops its timer and clears XTcontrol, as well as both output bits.
        Assert.That(timer.Enabled Or XTcontrol, [Is].False)
        Assert.That(dtDOUT.LastSingleValue And &H300, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub TheFeedbackIsCapturedDrawnAndMeasured()
        f.cmdRunMode(1).PerformClick()
        ' Typing a rate of 10 Hz or less in Burst offers the feedback overlay.
        MainWindow.Run(f, "pointData_Enter", f.tbSetFrequency, EventArgs.Empty)
        f.tbSetFrequency.Text = "10"
        MainWindow.Run(f, "pointData_Leave", f.tbSetFrequency, EventArgs.Empty)
        f.chkShowFdbk.CheckState = CheckState.Checked
        f.cmdRunPulser.PerformClick()
        Assert.That(f.currentPulse.fdbkPulse.fbkPulseVolts, [Is].EqualTo(f.currentPulse.rawVolts.Take(rawPtr)))

        f.tabUserMode.SelectTab(3)
        Dim shot As New Bitmap(410, 410)
        f.currentPulse.plotArea.DrawToBitmap(shot, New Rectangle(0, 0, 410, 410))
        ' Pixel (105, 205) lies on the drawn feedback trace, which is red.
        Assert.That(shot.GetPixel(105, 205).ToArgb, [Is].EqualTo(Color.Red.ToArgb))
        Assert.That(f.fdbkPkWattsLabel.Text, [Is].EqualTo("50 Wpk"))
        ' 50 W for about 1 ms is .050 J, shown without a leading zero.
        Assert.That(f.fdbkEnergyLabel.Text, [Is].EqualTo(".050 J "))
        f.cmdFit(0).PerformClick()
        Assert.That(xScale, [Is].EqualTo(0.4).Within(0.000001))
    End Sub

    <Test>
    Public Sub OnTheScopeTabInputZeroCapturesTheWholePulse()
        Scanning(Sub() f.cmdRunEnable.PerformClick(),
                 Sub()
                     f.tabUserMode.SelectTab(3)
                     ' Input zero low on the scope tab captures the pulse while Run enable scans.
                     dtDIN.InputValue = &HFFFE
                 End Sub,
                 Sub()
                     f.tabUserMode.SelectTab(0)
                     f.cmdRunEnable.PerformClick()
                 End Sub)
        Assert.That(f.currentPulse.fdbkPulse.fbkPulseVolts, [Is].EqualTo(f.currentPulse.rawVolts.Take(rawPtr)))
        ' The capture is clocked from the board's internal clock.
        Assert.That(dtPulseIn.Clock.Source, [Is].EqualTo(OpenLayers.Base.ClockSource.Internal))
    End Sub

    <TestCase("DeltaTdeltaPToolStripMenuItem1", "Δ100 µS" & vbCrLf & "Δ10 W")>
    <TestCase("FrequencyToolStripMenuItem1", "10000.00 Hz")>
    Public Sub TheScopesBoxMeasures(ByVal measure As String, ByVal shown As String)
        Dim left = Function(x As Integer, y As Integer) New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        ' A point clicked on the Design tab first must not be dragged by the box.
        f.tabUserMode.SelectTab(2)
        Dim pt = f.currentPulse.pulse(2).plotPosition
        MainWindow.Run(f, "plotArea_MouseDown", f.currentPulse.plotArea, left(pt.X, pt.Y))
        MainWindow.Run(f, "plotArea_MouseUp", f.currentPulse.plotArea, left(pt.X, pt.Y))
        Dim before = f.currentPulse.pulse.ConvertAll(Function(p) p.location)
        f.tabUserMode.SelectTab(3)
        MainWindow.Part(Of ToolStripMenuItem)(f, measure).PerformClick()
        ' The mouse down opens the box at (50, 100); the move below, with the button still held,
        ' runs the drawing loop that doingSelection marks, and the mouse up step ends it.
        MainWindow.Run(f, "plotArea_MouseDown", f.currentPulse.plotArea, left(50, 100))
        ' 100 pixels wide and 40 high at 1 µs and a quarter watt a pixel.
        DuringLoop(Function() doingSelection,
                   Sub() MainWindow.Run(f, "plotArea_MouseMove", f.currentPulse.plotArea, left(150, 140)),
                   Sub() MainWindow.Run(f, "plotArea_MouseUp", f.currentPulse.plotArea, left(150, 140)))
        ' Worked: 100 pixels at 1 µs is Δ100 µS and 40 at a quarter watt is Δ10 W; one period of
        ' 100 µs is 10000 Hz.
        Assert.That(MainWindow.Part(Of TextBox)(f, "tbLeftTime").Text, [Is].EqualTo(shown))
        Assert.That(f.currentPulse.pulse.ConvertAll(Function(p) p.location), [Is].EqualTo(before))
    End Sub

    <Test>
    Public Sub ClickingTheRedDutyCycleLowersTheRate()
        ' Running and stopping the pulser once before the rate is changed leaves it stopped.
        f.cmdRunPulser.PerformClick()
        f.cmdRunPulser.PerformClick()
        MainWindow.Run(f, "pointData_Enter", f.tbSetFrequency, EventArgs.Empty)
        f.tbSetFrequency.Text = "2000"
        MainWindow.Run(f, "pointData_Leave", f.tbSetFrequency, EventArgs.Empty)
        Dim duty = MainWindow.Part(Of ToolStripStatusLabel)(f, "lblDutyCycle")
        ' 2000 Hz with a 998 µs pulse is about 200 % duty, shown in orange-red.
        Assert.That(duty.BackColor, [Is].EqualTo(Color.OrangeRed))
        Dim joules = MainWindow.Part(Of ToolStripStatusLabel)(f, "lblJoules").Text

        duty.PerformClick()
        ' Lowering the rate leaves the pulse and so its energy unchanged.
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblJoules").Text, [Is].EqualTo(joules))
        ' One percent under the one-shot's 90 % of a 998 µs period.
        Assert.That(f.tbSetFrequency.Text, [Is].EqualTo("891.78"))
        ' Worked: 0.89 / 998 µs is 891.78 Hz, and 891.78 × 998 µs shows as 89.00 %.
        Assert.That(duty.Text, [Is].EqualTo("89.00%"))
        f.cmdRunPulser.PerformClick()
        Assert.That(dtRateCk.Clock.Frequency, [Is].EqualTo(891.78).Within(0.01))
    End Sub

    <Test>
    Public Sub BoardFailuresAreOnlyLogged()
        Dim log As New IO.StringWriter
        Dim listener As New TextWriterTraceListener(log)
        f.cmdRunPulser.PerformClick()
        ' The listener is only added once the pulser runs, so only the two failures raised below
        ' are logged to it.
        Trace.Listeners.Add(listener)
        dtPulseIn.RaiseGeneralFailure()
        dtPulseOut.RaiseGeneralFailure()
        Trace.Listeners.Remove(listener)
        listener.Flush()
        Assert.That(log.ToString, Does.Contain("dtPulseIn gen failure:").And.Contains("dtPulseOut gen failure:  State: Running"))
        ' The run keeps its Lime colour, so a failure does not stop the pulser's shown state.
        Assert.That(f.cmdRunPulser.BackColor, [Is].EqualTo(Color.Lime))
    End Sub

    <Test>
    Public Sub UnpluggingTheBoardReachesDeviceRemoved()
        ' deviceRemoved shows a message box and ends the process, and a driver error's handler
        ' shows one too: the test stops at what the board was given to call.
        Dim handler = Function(name As String) CType(GetType(OpenLayers.Base.Device).GetField(name, _
            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dtDevice), [Delegate])
        Assert.That(handler("DeviceRemovedEventEvent").Method.Name, [Is].EqualTo("deviceRemoved"))
        Assert.That(handler("DeviceRemovedEventEvent").Target, [Is].SameAs(f))
        Assert.That(handler("DriverRunTimeErrorEventEvent").Method.Name, [Is].EqualTo("HandleDriverRunTimeErrorEvent"))
    End Sub
End Class
