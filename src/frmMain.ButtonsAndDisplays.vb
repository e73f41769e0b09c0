' Runs the pulse editor's main-window buttons and refreshes its readouts. Click handlers move
' through or build up the points of currentPulse and switch the laser between run-enable,
' external-control and XTC modes by setting output bits and starting or stopping the pulser. Value
' prompts block inside Application.DoEvents loops until tbHasFocus changes or abort is set, so the
' form keeps handling events while a handler waits. Each edit saves an undo snapshot, adds points,
' then calls fit and createRawArray so the raw array matches the new points. The display methods
' turn currentPulse, xScale, yScale and timeScale into energy, power, duty-cycle and time labels.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Main Window Button Click"

    ''' <summary>
    ''' In PulseScope mode both arrow buttons only scroll the timeline. In other modes, buttons 0
    ''' and 1 move the current point and its selection, and button 2 appends a point and asks for
    ''' its time and wattage.
    ''' </summary>
    Private Sub cmdNextPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextPrev.Click
        Dim Index As Short = cmdNextPrev.GetIndex(eventSender)
        If tabUserMode.SelectedIndex = UserModes.PulseScope Then
            Dim x As Short
            ' Button 0 steps back 50 and any other index steps forward 50; for example, Value 120
            ' with index 0 gives 70.
            x = hscrlTimeLine.Value + IIf(Index = 0, -50, 50)
            ' The upper limit Maximum - LargeChange + 1 is the highest value a user can reach by
            ' dragging the scroll bar; for example, Maximum 1000 and LargeChange 100 give 901.
            hscrlTimeLine.Value = DisplayTools.inRangeInt(x, hscrlTimeLine.Minimum, hscrlTimeLine.Maximum - hscrlTimeLine.LargeChange + 1)
        Else
			'scroll left/right in pulse data list
			Dim ourPoint As Integer
			Dim T As pulsePoint
			Select Case Index
				Case 0 'backwards
					' At point 0 the back button does nothing, so the index never goes below zero.
					If currentDataPoint > 0 Then
						' With Shift held the selection grows. If the point moved onto is already
						' selected, the move reverses direction, so the point just left is
						' deselected and the selection shrinks by one.
						If shiftIsDown Then
							currentDataPoint -= 1
							If currentPulse.pulse(currentDataPoint).inSelection Then currentPulse.pulse(currentDataPoint + 1).inSelection = False
						Else
							currentPulse.clearSelection = True
							currentDataPoint -= 1
						End If
						currentPulse.pulse(currentDataPoint).inSelection = True
					End If
				Case 1 'forwards
					' The last valid index is Count - 1, so the forward button stops at the final
					' point.
					If currentDataPoint < currentPulse.pulse.Count - 1 Then
						If shiftIsDown Then
							currentDataPoint += 1
							If currentPulse.pulse(currentDataPoint).inSelection Then currentPulse.pulse(currentDataPoint - 1).inSelection = False
						Else
							currentPulse.clearSelection = True
							currentDataPoint += 1
						End If
						currentPulse.pulse(currentDataPoint).inSelection = True
					End If
				Case 2 'add a point at end of data
					tbTimeSet.Enabled = True
					tbWattageSet.Enabled = True
					' Remembers the current point so that Escape can restore it after the new
					' point is deleted.
					ourPoint = currentDataPoint
					currentPulse.saveUndoList()
					T = New pulsePoint
					' The new point starts at the last point's plot position; its real time and
					' wattage come from the two text boxes that follow.
					T.plotPosition = currentPulse.lastPt.plotPosition
					currentPulse.addPoint(T)
					updateDataPoint(False)
					' Clears the flag first so that an Escape from an earlier prompt cannot cancel
					' this entry.
					escapePressed = False
					tbTimeSet.Focus()
					' Waits, while still pumping events, until focus leaves the time box or abort
					' is set.
					Do While (tbHasFocus Is tbTimeSet) And Not abort
						Application.DoEvents()
					Loop
					' Escape in either prompt removes the new point and selects the point that was
					' current before the add.
					If escapePressed Then
						currentPulse.deletePoint(New pulsePoint() {T})
						currentDataPoint = ourPoint
						currentPulse.pulse(currentDataPoint).inSelection = True
						updateDataPoint(False)
					Else
						tbWattageSet.Focus()
						Do While (tbHasFocus Is tbWattageSet) And Not abort
							Application.DoEvents()
						Loop
						If escapePressed Then
							currentPulse.deletePoint(New pulsePoint() {T})
							currentDataPoint = ourPoint
							currentPulse.pulse(currentDataPoint).inSelection = True
							updateDataPoint(False)
						Else
							If editMode = editModeValues.ENTRY Then cmdNextPrev(2).Focus()
						End If
					End If

			End Select
            ' Every non-scope branch ends here, so the fields and the plot are refreshed even when
            ' the index was already at a limit.
            updateDataPoint(True)
            currentPulse.draw()
        End If
    End Sub

    ''' <summary>
    ''' Buttons 0 to 2 pick the editing mode, 3 clears all points, 4 appends a rectangular pulse and
    ''' 5 appends a space.
    ''' </summary>
    Public Sub cmdDrawMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrawMode.Click
        Dim Index As Short = cmdDrawMode.GetIndex(eventSender) 'use eventsender AND index
        Dim t_in As Integer, p_in As Double, t As Integer
        ' Only the three mode buttons take the lime highlight; the action buttons 3 to 5 leave the
        ' current mode's highlight in place.
        If Index <= 2 Then
            clrDrawMode()
            cmdDrawMode(Index).BackColor = Color.Lime
        End If
        Select Case Index
            Case 0
                editMode = editModeValues.EDIT
            Case 1
                editMode = editModeValues.ENTRY
                lblWatts.Text = "Watts:"
                lblTime.Text = "Time:"
                ' Entering ENTRY mode starts adding a point at once by calling the add handler as
                ' if button 2 had been clicked.
                cmdNextPrev_Click(cmdNextPrev(2), New System.EventArgs())
            Case 2
                editMode = editModeValues.SKETCH
                mnuEndDrawing.Enabled = True
                sketchPulse()
            Case 3 'clear all points
                currentPulse.saveUndoList()
                currentPulse.clear()
                hscrlTimeLine.Value = 1
                createRawArray()
            Case 4 'add a pulse
                currentPulse.saveUndoList()
                t_in = currentPulse.lastPt.location.X
                tbTimeSet.Enabled = True
                ' A zero or negative answer, including one Val cannot parse, leaves without adding
                ' anything, although the undo snapshot has already been saved.
                p_in = doQuery(tbTimeSet, lastXresponse)
                If p_in <= 0 Then Exit Sub
                lastXresponse = p_in
                ' The entered duration is divided by timeScale into internal time units, and
                ' assigning to an Integer rounds it; for example, 2.5 with timeScale 0.01 gives
                ' 250.
                t = p_in / timeScale
                'pulse duration can't extend farther than the right edge of the screen
                t = DisplayTools.inRangeLong(t, 0, (MAXRAWPOINTS * currentPulse.resolution) - t_in)
                tbWattageSet.Enabled = True
                p_in = doQuery(tbWattageSet, lastYresponse)
                lastYresponse = p_in
                ' Power is kept within 0 and the laser's rated power.
                p_in = DisplayTools.inRangeLong(p_in, 0, ioFunctions._laserPower)
                ' The three points rise to p_in at the start time, hold p_in until t_in + t, then
                ' fall to zero, which makes a rectangular pulse after the last point.
                createPoint(t_in, p_in, True)
                createPoint(t_in + t, p_in, True)
                createPoint(t_in + t, 0, True)
                fit()
				createRawArray() 'need to repopulate raw array w/ data points
            Case 5 'add a space
                currentPulse.saveUndoList()
                t_in = currentPulse.lastPt.location.X
                tbTimeSet.Enabled = True
                p_in = doQuery(tbTimeSet, lastSpaceResponse)
                If p_in <= 0 Then Exit Sub
                lastSpaceResponse = p_in
                t = p_in / timeScale
                'pulse duration can't extend farther than the right edge of the screen
                t = DisplayTools.inRangeLong(t, 0, (MAXRAWPOINTS * currentPulse.resolution) - t_in)
                ' A space is a single zero-power point; a duration that clamps to 0 adds no point.
                If t > 0 Then createPoint(t_in + t, 0, True)
                fit()
                createRawArray()
        End Select
    End Sub

    Private Sub clrDrawMode()
        Dim Index As Short

        For Index = 0 To cmdDrawMode.UBound
            cmdDrawMode(Index).BackColor = SystemColors.Control
        Next Index

    End Sub

	''' <summary>
	''' The button's colour holds the state: the plain control colour means off, so a click switches
	''' it on.
	''' </summary>
	Private Sub cmdRunEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunEnable.Click
		If cmdRunEnable.BackColor = SystemColors.Control Then
			setRunEnable(True)
		Else
			setRunEnable(False)
		End If
	End Sub

	''' <summary>
	''' Switching on stops any running pulser, locks the menus and local controls, rebuilds the raw
	''' array with pulse output enabled, reinitialises the pulser, sets bit 8 and clears bit 9.
	''' Switching off stops the pulser, unlocks the controls and clears both bits.
	''' </summary>
	Public Sub setRunEnable(ByVal state As Boolean)
		' This setting depends on:
		' 1. external control button (0=off, -1=on)
		' 2. run enable button (0=off, -1=on)
		With cmdRunEnable
			If state Then '-----------------------------------start run state
				If chkShowFdbk.Checked Then chkShowFdbk.Checked = False
				ioFunctions.runPulser(False) 'stop pulser if it was running
				setMenuState(False)
				boxLocalControls.Enabled = False
				cmdExternalCtrl.Enabled = False
				enablePulseOut = True 'need to set this here so createRawArray() will show pulse out bit set during run
				createRawArray() 'need to repopulate raw array w/ data points
				initPulser()
				.BackColor = Color.Lime
				' Under XTC control the button is disabled, so it cannot be toggled by hand.
				If XTcontrol Then .Enabled = False

				setBit(8, True) 'set laser output enable on
				setBit(9, False) 'set EXT_CTRL_ON off
				frmIO.cmdLaserOutputState(8).BackColor = Color.Lime 'turn laser block indicator LED in i/o window green
				' The inScanInputs check keeps scanInputs from being entered a second time while
				' it is already running.
				If Not inScanInputs Then scanInputs()
			Else '------------------------------------end run state
                If tabChangeActive Then Debug.Print("tabChangeActive in cmdRunEnable off")
				ioFunctions.runPulser(False)
				setMenuState(True)
				boxLocalControls.Enabled = True
				boxLocalControls.Refresh()
				' The external-control button can only be used again when the pulse is in BURST
				' mode.
				cmdExternalCtrl.Enabled = IIf(currentPulse.runMode = runModes.BURST, True, False)
				setBit(8, False) 'turn laser output bit off
				setBit(9, False) 'set EXT_CTRL_ON off (turn off)
				frmIO.cmdLaserOutputState(8).BackColor = SystemColors.Control 'turn laser block indicator LED in i/o window OFF
				.BackColor = SystemColors.Control
			End If
		End With
	End Sub

	Private Sub cmdExternalCtrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExternalCtrl.Click
		If cmdExternalCtrl.BackColor = SystemColors.Control Then
			setExternalControl(True)
		Else
			setExternalControl(False)
		End If
	End Sub

	Private Sub cmdXTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXTC.Click
		' Passes True when the button currently shows off, so each click toggles the mode.
		setXTCmode(cmdXTC.BackColor = SystemColors.Control)
	End Sub

	''' <summary>
	''' Turning XTC on starts XTCtimer with a 100 ms interval. Turning it off clears XTcontrol
	''' before releasing the other two modes, so setExternalControl(False) sees XTcontrol as False
	''' and re-enables the run-enable button.
	''' </summary>
	Private Sub setXTCmode(ByVal state As Boolean)
		With cmdXTC
			If state Then
				.BackColor = Color.Lime
				XTcontrol = True
				XTCtimer.Interval = 100
				XTCtimer.Start()
			Else
				XTcontrol = False
				XTCtimer.Stop()
				setExternalControl(False)
				setRunEnable(False)
				.BackColor = SystemColors.Control
			End If
		End With
	End Sub

	''' <summary>
	''' Switching on rebuilds the raw array, turns on external triggers and pulse output, clears bit
	''' 8, sets bit 9, forces BURST mode and then starts the pulser, so the pulser always starts in
	''' BURST. Switching off reverses these steps.
	''' </summary>
	Public Sub setExternalControl(ByVal state As Boolean)
		' This setting depends ONLY on external control
		' button (0=off, -1=on) as well as XTcontrol variable 
		With cmdExternalCtrl
			If state Then
				If chkShowFdbk.Checked Then chkShowFdbk.Checked = False
				ioFunctions.runPulser(False) 'stop pulser if it was running
				setMenuState(False)
				boxLocalControls.Enabled = False
				cmdRunEnable.Enabled = False
				createRawArray() 'need to repopulate raw array w/ data points
				useExternalTriggers = True
				enablePulseOut = True 'need to set this here so createRawArray() will show pulse out bit set during run
				setBit(8, False)  'set laser output enable OFF
				setBit(9, True) 'set EXT_CTRL_ON on
				frmIO.cmdLaserOutputState(9).BackColor = Color.Lime 'turn laser block indicator LED in i/o window green
				selectRunMode(runModes.BURST)
				ioFunctions.runPulser(True)
				.BackColor = Color.Lime
				If XTcontrol Then .Enabled = False
				If Not inScanInputs Then scanInputs()
			Else
				setMenuState(True)
				useExternalTriggers = False
				ioFunctions.runPulser(False)
				.BackColor = SystemColors.Control
				setBit(8, False) 'turn laser output bit off
				setBit(9, False) 'set EXT_CTRL_ON off (turn off)
				frmIO.cmdLaserOutputState(9).BackColor = SystemColors.Control 'turn laser block indicator LED in i/o window OFF
				boxLocalControls.Enabled = True
				' The run-enable button is re-enabled only when XTC control is not active.
				If Not XTcontrol Then cmdRunEnable.Enabled = True
			End If
		End With
	End Sub

    ''' <summary>
    ''' After the dialog returns OK, appends a train of numPulses pulses starting at the last point.
    ''' Power steps evenly from startPwr to endPwr, where -1 means no end power was given, and width
    ''' steps from pw to endPw; for example, powers 100 to 400 over 4 pulses give 100, 200, 300,
    ''' 400.
    ''' </summary>
    Private Sub cmdPulseBuilder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPulseBuilder.Click
        PulseTrainDialog.ShowDialog()
        If PulseTrainDialog.DialogResult <> DialogResult.OK Then Exit Sub
        currentPulse.saveUndoList()
        Dim x As Integer = currentPulse.lastPt.location.X
        With PulseTrainDialog
            Dim DeltaP As Double = 0
            Dim BasePw As Double = .startPwr
            Dim DeltaPw As Double = 0
            If (.startPwr <> -1) And (.endPwr <> -1) Then
                DeltaP = (.endPwr - .startPwr) / (.numPulses - 1)
            End If
            If (.pw > 0) And (.endPw > 0) Then
                ' Same stepping for pulse width, from pw to endPw across the train. A single pulse
                ' takes pw, with no step.
                DeltaPw = (.endPw - .pw) / Math.Max(1, .numPulses - 1)
            End If
            ' Each pulse adds a rise at x, a flat top that is pw + DeltaPw*i wide, and a fall to
            ' zero, then moves x forward by offT. For example, pw 10 and endPw 40 over 4 pulses
            ' give widths of 10, 20, 30 and 40.
            For i As Integer = 0 To .numPulses - 1
                If i <> 0 Then
                    ' The first pulse rises straight from the last existing point, with no leading
                    ' zero-power point.
                    createPoint(x, 0, False)
                End If
                createPoint(x, CInt(BasePw), False)
                x = CInt(x + (.pw + (DeltaPw * i)))
                createPoint(x, CInt(BasePw), False)
                createPoint(x, 0, False)
                x = CInt(x + .offT)
                ' Make sure the current power doesn't go negative
                BasePw += DeltaP
                ' If stepping takes the power below zero, it is replaced with endPwr.
                If BasePw < 0 Then
                    BasePw = .endPwr
                End If
            Next
            ' The optional trailing zero point marks the end of the last off time.
            If .AddSpaceCheckBox.Checked Then
                createPoint(x, 0, False)
            End If
        End With
        fit()
        createRawArray()
    End Sub

	Private Sub cmdMiscSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMiscSetup.Click
		' The check marks are refreshed from the saved settings each time the menu opens.
		MiscSetupContextMenuStrip.Show(PointToScreen(cmdMiscSetup.Location), ToolStripDropDownDirection.Right)
		ReloadLastPulseUsedToolStripMenuItem.Checked = My.Settings.reloadLastFile
		AllowScreenClickToSetPowerToolStripMenuItem.Checked = My.Settings.screenClickSetsPower
	End Sub

	Private Sub funcGenShapesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles funcGenShapesButton.Click
		funcGenShapeDialog.ShowDialog()
	End Sub
#End Region

#Region "Active X Events"
    ' set energy label for on-screen display...
    ' also compute value of global dutyCycle...

    Public Sub updateEnergyDisplay(ByVal E As Decimal)
        ' In the gate modes none of the three readouts applies. A negative E leaves the energy and
        ' power labels unchanged, but the duty cycle is still recalculated. For example, 2,500,000
        ' µJ gives 2.5 J, which uses the two-decimal format; at 10 Hz that is 25 W, and averages
        ' of 1000 W or more are shown in kW.
        Dim avgPwr As Decimal
        Dim t As Double
        If (currentPulse.runMode = runModes.GATE_CW) Or (currentPulse.runMode = runModes.GATE_BW) Then
            lblAvgPower.Text = "n/a"
            lblJoules.Text = "n/a"
            lblDutyCycle.Text = "n/a"
        Else
            If E >= 0 Then
                ' E arrives in microjoules and is converted to joules.
                E *= 0.000001
                If E < 1 Then
                    Me.lblJoules.Text = Format(E, "#.000 J ")
                ElseIf E < 10D Then
                    Me.lblJoules.Text = Format(E, "##.00 J ")
                Else
                    Me.lblJoules.Text = Format(E, "###.0 J ")
                End If
                avgPwr = E * currentPulse.frequency
                If avgPwr >= 1000 Then
                    Me.lblAvgPower.Text = Format(avgPwr * 0.001, "####.0 kW")
                Else
                    Me.lblAvgPower.Text = Format(avgPwr, "#####.# W")
                End If
            End If
            ' The duty cycle is the last point's time, converted from µs to seconds, divided by
            ' the period 1/frequency. For example, 500 µs at 100 Hz gives 0.05, shown as 5.00%. A
            ' value above 1 means the pulse is longer than its period and is highlighted in orange
            ' and yellow. The frequency check also prevents a division by zero.
            If (rawPtr > 0) And (currentPulse.frequency > 0) Then
                t = (currentPulse.lastPt.time * 0.000001)
                dutyCycle = t / CDbl(1D / currentPulse.frequency)
                If dutyCycle > 1 Then
                    lblDutyCycle.BackColor = Color.OrangeRed
                    lblDutyCycle.ForeColor = Color.Yellow
                Else
                    lblDutyCycle.BackColor = SystemColors.Control
                    lblDutyCycle.ForeColor = Color.Black
                End If
                lblDutyCycle.Text = String.Format("{0:F2}%", dutyCycle * 100)
            End If
        End If
    End Sub

    Public Sub updateFdbkData()
        ' Feedback energy arrives in microjoules and is shown in joules with the same three
        ' formats as the main energy label; a peak of 1000 W or more is shown in kW.
        Dim E As Double = DisplayTools.pulseInEnergy * 0.000001
        If E < 1 Then
            fdbkEnergyLabel.Text = Format(E, "#.000 J ")
        ElseIf E < 10 Then
            fdbkEnergyLabel.Text = Format(E, "##.00 J ")
        Else
            fdbkEnergyLabel.Text = Format(E, "###.0 J ")
        End If
        If peakFdbkAmplitude >= 1000 Then
            fdbkPkWattsLabel.Text = Format(peakFdbkAmplitude * 0.001, "####.0 kWpk")
        Else
            fdbkPkWattsLabel.Text = Format(peakFdbkAmplitude, "##### Wpk")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Moves the floating readout to the cursor. During a drag selection it shows the time and
    ''' power spanned, or the frequency in scope frequency-measure mode; otherwise it shows the time
    ''' and power under the cursor. Near either edge it can also scroll the timeline.
    ''' </summary>
    Public Sub updateFloatingData(ByVal where As System.Drawing.Point, ByVal autoScroll As Boolean)
        Dim pp As New pulsePoint
        ' X is clamped to 0 through plotSize before any position is worked out.
        where.X = DisplayTools.inRangeInt(where.X, 0, ioFunctions.plotSize)
        pp.plotPosition = where
        Dim a As Double
        lblRightTime.Visible = False
        If doingSelection Then
            Dim tx As Double
            Dim ts As String
            ' Dividing the width by xScale gives the time span in µs, and multiplying the height
            ' by yScale gives watts.
            tx = dragRect.Width / xScale
            a = (dragRect.Height * yScale)
            If tabUserMode.SelectedIndex = UserModes.PulseScope AndAlso scopeMeasureMode = measureTypes.frequency Then 'measure frequency between edges
                ' For example, a span of 2000 µs gives 1/0.002 = 500 Hz.
                Dim FF As Double = (1 / (tx * 0.000001))
                tbLeftTime.Text = String.Format("{0:0.00} Hz", FF)
            Else
                ' Below 10000 µs with timeScale 1 the span is shown in µs, below 1,000,000 in ms,
                ' and otherwise in seconds; for example, 25000 gives 25.000 mS.
                If (tx < 10000) And (timeScale = 1) Then
                    ts = Format(Math.Max(0, tx), "0") & " µS"
                Else
                    If tx < 1000000 Then
                        ts = Format(tx * 0.001, "0.000") & " mS"
                    Else
                        ts = Format(tx * 0.000001, "0.000") & " S"
                    End If
                End If
                tbLeftTime.Text = String.Format("Δ" & ts & vbCrLf & "Δ{0:0} W", a)
            End If
        Else
            tbLeftTime.Text = pp.getTimeString & Environment.NewLine & pp.getPowerString
        End If
        If pp.plotPosition.X < 5 Then
            Try
                If autoScroll Then
                    ' At X 0 with a mouse button down the timeline jumps to the start. Otherwise
                    ' it scrolls back by 5 - X; for example, X 2 moves Value back by 3.
                    If (pp.plotPosition.X = 0) And (mouseClicked <> 0) Then
                        hscrlTimeLine.Value = 0
                    Else
                        hscrlTimeLine.Value = DisplayTools.inRangeInt(hscrlTimeLine.Value + pp.plotPosition.X - 5, hscrlTimeLine.Minimum, hscrlTimeLine.Maximum)
                    End If
                End If
                ' The label is centred on the cursor. Any exception from setting the scroll value
                ' or the position is silently ignored.
                tbLeftTime.Left = CInt(tabPulsePlots.Location.X + pp.plotPosition.X - (tbLeftTime.Width / 2))
            Catch
            End Try
        Else
            If pp.plotPosition.X > currentPulse.plotArea.Bounds.Width Then
                Try
                    If autoScroll Then _
                    hscrlTimeLine.Value = DisplayTools.inRangeInt(CInt(hscrlTimeLine.Value + pp.plotPosition.X - currentPulse.plotArea.Bounds.Width + 5), hscrlTimeLine.Minimum, hscrlTimeLine.Maximum)
                    tbLeftTime.Left = CInt(tabPulsePlots.Location.X + pp.plotPosition.X - (tbLeftTime.Width / 2))
                Catch
                End Try
            Else
                ' Inside the plot, auto-scroll resets the timeline only when the current point is
                ' 0 and Fit has not been clicked.
                If autoScroll And (currentDataPoint = 0) And Not fitWasClicked Then hscrlTimeLine.Value = 0
                tbLeftTime.Left = CInt(tabPulsePlots.Location.X + pp.plotPosition.X - (tbLeftTime.Width / 2))
            End If
        End If
    End Sub

    Public Sub updateTimeLabels()
        ' The left label shows the time at the scroll position, Value / xScale * timeScale; for
        ' example, 200 / 2 * 1 gives 100. The right label uses the plot width less 5 plus the
        ' scroll value.
        tbLeftTime.Text = Format(CSng(hscrlTimeLine.Value / xScale * timeScale), timeFormat) & Environment.NewLine & timeLabel
        tbLeftTime.Left = CInt(tabPulsePlots.Location.X - (tbLeftTime.Width / 2))
        lblRightTime.Text = Format(((currentPulse.plotArea.Bounds.Width - 5 + hscrlTimeLine.Value) / xScale * timeScale), timeFormat) & Environment.NewLine & timeLabel
        lblRightTime.Visible = True
        frameZoom.Text = "Display/Zoom (" & Format(xScale, "#.###") & ")"
        lblTimeGridUnits.Text = timeLabel
        autoSizeTimeScroll()

        ' The scroll, zoom and scale settings are stored on currentPulse so the pulse keeps its
        ' view.
        currentPulse.disp_timeScroll = hscrlTimeLine.Value
        currentPulse.disp_zoomScroll = hscrlZoom.Value
        currentPulse.disp_xScale = xScale
    End Sub

    Public Sub updateDataPoint(ByVal autoScroll As Boolean)
        Static first As pulsePoint = New pulsePoint
        Static last As pulsePoint = New pulsePoint
        Dim P As pulsePoint
        Dim pk As Integer
        ' With no selection the fields are cleared and disabled, with one point they show its
        ' index, time and power, and with a range they show the last point's time and the peak
        ' power.
        first = currentPulse.firstSelected
        last = currentPulse.lastSelected
        ' While time is scrolling the method returns before touching any field.
        If scrollingTime Then Exit Sub
        If (first Is Nothing) And (last Is Nothing) Then
            tbDataPoint.Text = ""
            tbWattageSet.Text = ""
            tbTimeSet.Text = ""
            lblWatts.Text = "Watts:"
            lblTime.Text = "Time:"
            tbTimeSet.Enabled = False
            tbWattageSet.Enabled = False
        Else
            tbTimeSet.Enabled = True
            tbWattageSet.Enabled = True
            If (first.Equals(last)) Then
                tbDataPoint.Text = CStr(currentDataPoint)
                tbTimeSet.Text = Format(first.time * timeScale, timeFormat)
                tbWattageSet.Text = Format(first.power, "####0")
                lblWatts.Text = "Watts:"
                lblTime.Text = "Time:"
            Else
                tbDataPoint.Text = Str(currentPulse(first)) & " ..." & Str(currentPulse(last))
                tbTimeSet.Text = ""
                ' pk starts at 0, so a selection whose points all have zero power shows a peak of
                ' 0.
                For Each P In currentPulse.theSelection
                    pk = Math.Max(pk, P.power)
                Next
                lblTime.Text = "Peak T:"
                tbTimeSet.Text = Format(last.time * timeScale, timeFormat)
                lblWatts.Text = "Peak W:"
                tbWattageSet.Text = Str(pk)
            End If
            testOverlay()
        End If
    End Sub

    Public Sub setTimeLabel(ByRef theTime As Integer)
        ' The left label is the scroll value times timeScale; the right label adds the plot width
        ' divided by xScale before scaling.
        tbLeftTime.Text = Format(Str(hscrlTimeLine.Value * timeScale), timeFormat) & vbCr & timeLabel
        tbLeftTime.Left = CInt(currentPulse.plotArea.Bounds.Left - (tbLeftTime.Width / 2))
        lblRightTime.Text = Format(Str((hscrlTimeLine.Value + (currentPulse.plotArea.Bounds.Width / xScale)) * timeScale), timeFormat) & Environment.NewLine & timeLabel
        lblRightTime.Visible = True
    End Sub
#Region "Time/Pulse Scope Mode Dials"
    Private Sub tabUserMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabUserMode.SelectedIndexChanged
        ' Tab changes made while the form is still initialising are ignored.
        If IsInitializing Then Exit Sub

        Select Case tabUserMode.SelectedIndex
            Case UserModes.PulseScope
            Case UserModes.DesignEdit
            Case UserModes.Setup
            Case UserModes.Run
                ' Only the Run tab reinitialises the pulser, and only when none of the three run
                ' buttons shows the laser running.
                If (cmdRunPulser.BackColor <> Color.Lime) And (cmdExternalCtrl.BackColor <> Color.Lime) And (cmdRunEnable.BackColor <> Color.Lime) Then initPulser() 'only do this if we are not running laser
        End Select
        ' Every tab change, on any tab, redraws the pulse and returns focus to the plot.
        currentPulse.draw()
        tabPulsePlots.Focus()
    End Sub
#End Region


    Public Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' Only sets delay_timeout; nothing else happens on a tick.
        delay_timeout = True
    End Sub
    Public Sub testOverlay()
        ' The feedback overlay is allowed only at 10 Hz or less in SINGLE or BURST mode; otherwise
        ' it is disabled and unchecked.
        If (currentPulse.frequency <= 10) And ((currentPulse.runMode = runModes.SINGLE) Or (currentPulse.runMode = runModes.BURST)) Then
            chkShowFdbk.Enabled = True
        Else
            chkShowFdbk.Enabled = False
            chkShowFdbk.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the default value selected on a yellow box, then pumps events until tbHasFocus becomes
    ''' Nothing or abort is set. Val reads any leading number, so "12.5 us" gives 12.5 and text with
    ''' no number gives 0, which the add-pulse and add-space callers treat as a cancel. The value in
    ''' def is not changed.
    ''' </summary>
    Public Function doQuery(ByRef tb As TextBox, ByRef def As Double) As Double
        justQuery = True
        tb.BackColor = Color.Yellow
        tb.Text = Str(def)
        tb.Refresh()
        tb.Focus()
        tb.SelectionStart = 0
        ' A selection length of 100 covers the whole default text, so typing replaces it.
        tb.SelectionLength = 100
        Do While (tbHasFocus IsNot Nothing) And Not abort
            Application.DoEvents()
        Loop
        Dim result As Double
        Try
            result = Val(tb.Text)
        Catch ex As Exception
        End Try
        tb.BackColor = Color.White
        Return result
    End Function

    ''' <summary>
    ''' Works like doQuery but parses with CInt, which rounds, so "7.6" gives 8. Text that CInt
    ''' cannot convert is caught and returns 0.
    ''' </summary>
    Public Function doLongQuery(ByRef tb As TextBox, ByRef def As Integer) As Integer
        justQuery = True
        tb.BackColor = Color.Yellow
        tb.Text = Str(def)
        tb.Refresh()
        tb.Focus()
        tb.SelectionStart = 0
        tb.SelectionLength = 100
        Do While (tbHasFocus IsNot Nothing) And Not abort
            Application.DoEvents()
        Loop
        Dim result As Integer
        Try
            result = CInt(tb.Text)
        Catch ex As Exception
        End Try
        tb.BackColor = Color.White
        Return result
    End Function

End Class
