' Drives a data-acquisition board through the OpenLayers subsystems held in this module's fields:
' an analog input that captures the feedback pulse, counter/timers that pace and gate pulses, an
' analog output for the pulse, and digital ports. createRawArray turns the current pulse's
' breakpoints into a voltage array with one sample per resolution step plus an energy total, and
' the sample count it leaves in rawPtr sizes the capture in initPulseAD when the feedback scope is
' off. runPulser is the start/stop entry point: it branches on the current pulse's run mode and
' calls initPulser, setBurstMode, startRateClock, stopRateClock or the function-generator
' routines. Several routines return at once when hdwrExists is false, and OpenLayers errors are
' shown in a message box or printed to debug output rather than rethrown. The digital routines
' keep the whole output word in outputs and store the input word inverted.
Option Strict Off
Option Explicit On 

Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic
Imports OpenLayers.Base
Imports OpenLayers.Base.OpenLayers

Partial Module ioFunctions

    Public plotSize As Integer = 400
    ''' <summary>
    ''' Upper bound MAXRAWPOINTS, so each of these arrays holds MAXRAWPOINTS + 1 elements.
    ''' </summary>
    Public rawVolts(MAXRAWPOINTS) As Double
    Public rawPulse(MAXRAWPOINTS) As Short
    ''' <summary>
    ''' Converts watts to output volts in createRawArray; for example, a laserPower of 100 with a
    ''' DACoutFSV of 10 gives 10 W per volt.
    ''' </summary>
    Public wattsPerVolt As Double = My.Settings.laserPower / My.Settings.DACoutFSV
    Public inScanInputs As Boolean
    Public deviceMgr As DeviceMgr = DeviceMgr.Get
    Public dtDevice As Device
    Public dtRateCk As CounterTimerSubsystem
    Public dtOneShot As CounterTimerSubsystem
    Public dtDAck As CounterTimerSubsystem
    Public dtBurstCounter As CounterTimerSubsystem
    Public dtPulseOut As AnalogOutputSubsystem
    Public dtPulseIn As AnalogInputSubsystem
    Public dtDOUT As DigitalOutputSubsystem
    Public dtDIN As DigitalInputSubsystem
    Public dtAnalogTrig As AnalogOutputSubsystem
    ''' <summary>
    ''' Rebuilt on every initPulseAD call, sized by the run mode and the point count.
    ''' </summary>
    Private pulseInBuffers() As OlBuffer
    Public nRetries As Integer
    Public nRetries1 As Integer
    Public XTcontrol As Boolean
    Public DI1state As Boolean
    Public useExternalTriggers As Boolean
    Public pulseSize As Integer
    Public _frequency As Double
    Public _burstCount As Double
    Public _gridSizePower As Integer
    Public _gridSizeTime As Integer
    Public _laserPower As Integer
    Public _DACoutFSV As Double
    Public _gridDisplayType As Integer
    Public _pulseInFSV As Double
    Public _fdbkWattsPerVolt As Double
    Public _minTimeUnit As Integer
    Public _maxTimeUnit As Integer
    Public _minFrequency As Double
    Public _maxFrequency As Double
    Public _clickFUZZ As Integer
    Public sw As New Stopwatch
    Public interruptOnChangeMask As Integer
    Public changedBits As Integer
    Public inputs As Integer
    Public outputs As Integer
    Public pulserActive As Boolean
    Public singleShotAnalog As Boolean
    Public enablePulseOut As Boolean
    ''' <summary>
    ''' createRawArray sets this to -1 while building and leaves it at the sample count of
    ''' currentPulse.rawVolts; initPulseAD uses it as the default capture length.
    ''' </summary>
    Public rawPtr As Integer
    ''' <summary>
    ''' Set only after dtPulseIn has been started and cleared whenever it is aborted or
    ''' reconfigured.
    ''' </summary>
    Public pulseInRunning As Boolean
    Public peakFdbkAmplitude As Single
    Private codeLock As New Object
    Public numScopePoints As Integer
    Public fbkScale As Double
    Public toggle As Boolean

    ''' <summary>
    ''' The run modes as ioFunctions names them, with frmMain.runModes' values; recycle is the
    ''' function-generator mode.
    ''' </summary>
    Public Enum RunMode
        burst = frmMain.runModes.BURST
        singleShot = frmMain.runModes.SINGLESHOT
        cw = frmMain.runModes.cw
        recycle = frmMain.runModes.funcGen
    End Enum

    Public Sub dtPulsein_BufferOverrun(ByVal sender As Object, ByVal eventArgs As GeneralEventArgs)
        If pulseInRunning Then
            Return
        End If
    End Sub

    Public Sub HandleDriverRunTimeErrorEvent(ByVal sender As Object, ByVal eventData As DriverRunTimeErrorEventArgs)
        'Handles event if problems occur at runtime

        ' Notifies the end user of the problem
        MsgBox(String.Format("DT Error: {0} Occured on subsystem {1} element {2}", _
                                     eventData.Message, eventData.Subsystem, _
                                     eventData.Subsystem.Element), , "DT Runtime Error")

    End Sub
    ''' <summary>
    ''' Sets up continuous capture on channel 0 of dtPulseIn and starts it. With the feedback
    ''' display on, the point count is PulseScopeTimeSet divided by the pulse resolution, with the
    ''' time raised to at least one resolution step so the count is at least 1; otherwise it is
    ''' numDataPoints, or rawPtr when that is 0, and a count of 0 or less returns without starting.
    ''' </summary>
    Public Sub initPulseAD(Optional ByRef numDataPoints As Integer = 0)
        Dim i As Short
        If dtPulseIn Is Nothing Then Return
        Dim ChannelList_Entry As ChannelListEntry
        ' A running capture is aborted first so its buffer queue and channel list can be rebuilt.
        If dtPulseIn.State = SubsystemState.Running Then dtPulseIn.Abort()
        Dim ch As Integer
        Dim minSpacing As Double
        pulseInRunning = False
        Try
            If frmMain.currentPulse.fdbkPulse.showFdbk Then
                minSpacing = My.Settings.PulseScopeTimeSet
                If minSpacing < frmMain.currentPulse.resolution Then minSpacing = frmMain.currentPulse.resolution
                ' CType rounds to the nearest integer, ties to even; for example, 25 / 10 = 2.5
                ' gives 2 points, and 500 / 10 gives 50.
                numScopePoints = CType(minSpacing / frmMain.currentPulse.resolution, Integer)
                ReDim frmMain.currentPulse.fdbkPulse.fbkPulseVolts(numScopePoints)
                dtPulseIn.Clock.Frequency = My.Settings.PulseScopeFreqSet
            Else
                dtPulseIn.Clock.Source = ClockSource.Internal
                numScopePoints = IIf(numDataPoints = 0, rawPtr + 0, numDataPoints)
                If numScopePoints <= 0 Then Return
            End If
            ' Single-shot mode queues four buffers; every other mode queues one.
            Dim pulseInBufferCount As Integer = _
                    IIf(frmMain.currentPulse.runMode = RunMode.singleShot, 4, 1)
            ' Buffers from an earlier call, possibly of another size, are released before the new
            ' ones are queued.
            dtPulseIn.BufferQueue.FreeAllQueuedBuffers()
            ReDim pulseInBuffers(Convert.ToInt32(pulseInBufferCount))
            For i = 0 To pulseInBufferCount - 1
                pulseInBuffers(i) = New OlBuffer(numScopePoints - 0, dtPulseIn)
                dtPulseIn.BufferQueue.QueueBuffer(pulseInBuffers(i))
            Next
            dtPulseIn.DataFlow = DataFlow.Continuous
            dtPulseIn.ChannelList.Clear()

            ch = 0
            ChannelList_Entry = New ChannelListEntry(dtPulseIn.SupportedChannels.GetChannelInfo(SubsystemType.AnalogInput, ch))
            ChannelList_Entry.Gain = My.Settings.pulseInGain
            dtPulseIn.ChannelList.Add(ChannelList_Entry)
            dtPulseIn.Config()
            dtPulseIn.Start()
            pulseInRunning = True
        Catch ex As OpenLayers.Base.OlException
            ' On a kernel buffer overrun the capture is restarted as configured; any other error
            ' is reported, and pulseInRunning stays False.
            If ex.ErrorCode = ErrorCode.KernelBufferOverrun Then
                If dtPulseIn.State = SubsystemState.Running Then dtPulseIn.Abort()
                dtPulseIn.Start()
                pulseInRunning = True
            Else
                MsgBox(ex.Message)
                Debug.Print(ex.ErrorCode)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Walks each pair of consecutive breakpoints. The X gap in resolution steps gives the number
    ''' of samples, and each sample ramps from the earlier point's volts by fillV per step. Example:
    ''' X 0 to 30 at resolution 10 with Y 0 to 60 W and wattsPerVolt 10 gives 3 samples, a slope of
    ''' 20 W per step and a fillV of 2 V, so the volts are v, v+2, v+4, and (0+20+40)*10 = 600 is
    ''' added to the energy.
    ''' </summary>
    Public Sub createRawArray()
        If frmMain.currentPulse Is Nothing Then Return
        Dim dx As Double
        Dim dy As Double
        Dim fillV As Double
        Dim ccdx As Integer
        Dim lccdx As Integer
        Dim I As Integer
        Dim x As Double
        ' Scratch buffer; only the filled part is copied into currentPulse.rawVolts at the end.
        Dim rv(MAXRAWPOINTS) As Double
        Dim slope As Double
        DisplayTools.pulseEnergy = 0.0#
        rawPtr = -1
        With frmMain.currentPulse
            For ccdx = 1 To .pulse.Count - 1
                lccdx = ccdx - 1
                dx = (.pulse(ccdx).location.X - .pulse(lccdx).location.X) / .resolution
                dy = .pulse(ccdx).location.Y - .pulse(lccdx).location.Y
                ' A vertical edge adds no samples; only when nothing has been written yet does it
                ' seed rv(0) with the first breakpoint's volts.
                If dx = 0 Then
                    If rawPtr < 0 Then
                        rawPtr = rawPtr + 1
                        ' Exceeding the sample limit reports the maximum pulse length in ms and
                        ' leaves currentPulse.rawVolts unchanged.
                        If rawPtr > MAXRAWPOINTS Then
                            MsgBox("You have exceeded the maximum pulse size of" & Str(MAXRAWPOINTS * frmMain.currentPulse.resolution * 0.001) & " mSec's" & _
                            vbCrLf & vbCrLf & "Either go to the Setup tab and increase your minimum" & vbCrLf & _
                            "resolution or decrease the pulse size")
                            Return
                        End If
                        rv(0) = .pulse(0).volts
                    Else
                    End If
                Else

                    If dy <> 0 Then
                        slope = dy / dx
                        ' The slope is in watts per step, so dividing by wattsPerVolt gives the
                        ' voltage increment per sample.
                        fillV = slope / wattsPerVolt
                    Else
                        fillV = 0.0#
                        slope = 0.0#
                    End If
                    For I = 0 To dx - 1
                        rawPtr = rawPtr + 1
                        If rawPtr > MAXRAWPOINTS Then
                            MsgBox("You have exceeded the maximum pulse size of" & Str(MAXRAWPOINTS * frmMain.currentPulse.resolution * 0.001) & " mSec's" & _
                                   vbCrLf & vbCrLf & "Either go to the Setup tab and increase your minimum" & vbCrLf & _
                                   "resolution or decrease the pulse size")
                            Return
                        End If
                        x = frmMain.currentPulse.pulse(ccdx - 1).volts
                        If fillV <> 0.0# Then
                            rv(rawPtr) = x + (I * fillV)
                        Else
                            rv(rawPtr) = x
                        End If
                        ' Energy uses the watts coordinate (Y), not volts, summing the left-edge
                        ' value of each step times the step length.
                        DisplayTools.pulseEnergy = DisplayTools.pulseEnergy + _
                            (.pulse(ccdx - 1).location.Y + I * slope) * .resolution
                    Next
                End If
            Next
        End With
        ' The energy is shown before the early return, so it is updated even when no array is
        ' produced.
        frmMain.updateEnergyDisplay(DisplayTools.pulseEnergy)
        ' With at most one sample written, currentPulse.rawVolts keeps its previous contents.
        If rawPtr <= 0 Then Return
        ' The last sample is replaced by the final breakpoint's volts so the waveform ends at that
        ' level.
        rv(rawPtr) = frmMain.currentPulse.lastPt.volts
        ' rawPtr becomes the sample count; the array is dimensioned with that upper bound and the
        ' first rawPtr samples are copied into it.
        rawPtr = rawPtr + 1
        ReDim frmMain.currentPulse.rawVolts(rawPtr)
        Array.Copy(rv, frmMain.currentPulse.rawVolts, rawPtr)
    End Sub

    ''' <summary>
    ''' Only CW mode acts: it aborts a running analog output; other modes do nothing, and errors go
    ''' to debug output.
    ''' </summary>
    Public Sub setPulseOutMode(ByRef mode As Integer)
        If Not hdwrExists Then Return
        Select Case mode
            Case RunMode.cw
                Try
                    If dtPulseOut.State = OpenLayers.Base.SubsystemState.Running Then
                        dtPulseOut.Abort()
                    End If

                Catch ex As Exception
                    Debug.Print("setPulseOutMode error: " + ex.Message)
                End Try

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Requests above the clock's maximum are clamped to that maximum. A Config error is reported,
    ''' but Start is still tried. In recycle mode with recycleMode set the clock is left stopped,
    ''' and runPulser starts it later through startRateClock.
    ''' </summary>
    Public Sub setDAckFrequency(ByVal freq As Double)
        With dtDAck
            If .State = SubsystemState.Running Then .Stop()
            .Clock.Frequency = IIf(freq <= .Clock.MaxFrequency, freq, .Clock.MaxFrequency)
            Try
                .Config()
            Catch ex As OpenLayers.Base.OlException
                MsgBox(ex.Message)
            End Try
            If Not (frmMain.currentPulse.runMode = RunMode.recycle And recycleMode) Then
                .Start()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Programs the burst counter as a repeating one-shot on an external clock; the period covers
    ''' one burst. Example: a burstCount of 5 at 100 Hz gives 0.05 s plus 0.1 microsecond, so about
    ''' 20 Hz, clamped between the clock's minimum and maximum frequency. A single pulse uses twice
    ''' the pulse's totalWidth instead.
    ''' </summary>
    Public Sub setBurstMode(ByRef burstCount As Integer)
        Dim pulseW As Double
        With dtBurstCounter
            If .State = SubsystemState.Running Then .Stop()
            .CounterMode = CounterMode.OneShotRepeat
            .Clock.Source = ClockSource.External
            .PulseType = PulseType.LowToHigh
            ' With external triggers enabled, each burst is gated by a falling edge; otherwise the
            ' counter runs ungated.
            If useExternalTriggers Then .GateType = GateType.LowEdge Else .GateType = GateType.None
            .PulseWidth = 100.0#
            If burstCount = 1 Then
                pulseW = 2.0# * frmMain.currentPulse.totalWidth
            Else
                pulseW = burstCount / frmMain.currentPulse.frequency + 0.0000001
            End If
            .Clock.Frequency = Math.Min(Math.Max((1.0# / pulseW), .Clock.MinFrequency), .Clock.MaxFrequency)
            Try
                .Config()
            Catch ex As OpenLayers.Base.OlException
                MsgBox(ex.Message)
                ' On a Config failure the counter is left stopped.
                Return
            End Try
            .Start()
        End With
    End Sub
    ''' <summary>
    ''' False stops output: it zeroes the wattage, stops the rate clock, does the mode-specific
    ''' stop, aborts the feedback capture and resets the button colour. True starts output by run
    ''' mode. Both paths end at showEnergy, which refreshes the energy display with -1.
    ''' </summary>
    Public Sub runPulser(ByVal state As Boolean)
        If Not hdwrExists Then Return
        If frmMain.IsInitializing Then Return
        If Not state Then
            ' Wattage is zeroed before the clocks stop.
            Call setWattage(0)
            Call stopRateClock()
            Select Case frmMain.currentPulse.runMode
                Case RunMode.recycle
                    If recycleMode And hdwrExists Then
                        If dtDAck.State = SubsystemState.Running Then dtDAck.Stop()
                    Else
                        funcGenStop()
                    End If
                Case RunMode.cw
                    cwSketchPower = False
                Case RunMode.burst
                    If hdwrExists Then
                        If dtBurstCounter.State = SubsystemState.Running Then dtBurstCounter.Stop()
                    End If
                Case Else
                    If Not hdwrExists Then
                        frmMain.cmdRunPulser.BackColor = SystemColors.Control
                        GoTo showEnergy
                    End If
            End Select
            If hdwrExists And Not dtPulseIn Is Nothing Then
                If dtPulseIn.State = SubsystemState.Running Then
                    dtPulseIn.Abort()
                    pulseInRunning = False
                End If
            End If
            frmMain.cmdRunPulser.BackColor = SystemColors.Control
        Else
            frmMain.cmdRunPulser.BackColor = Color.Lime
            enablePulseOut = True
            If frmMain.cmdRunEnable.BackColor = SystemColors.Control Then frmMain.currentPulse.draw()
            If Not hdwrExists Then GoTo showEnergy
            Select Case frmMain.currentPulse.runMode
                Case RunMode.burst
                    initPulser()
                    With frmMain.currentPulse
                        setBurstMode(.burstCount)
                    End With
                    If Not dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Start()
                    frmMain.cmdRunPulser.BackColor = SystemColors.Control
                Case RunMode.cw
                    With frmMain.currentPulse
                        setWattage(.cwWatts)
                        DisplayTools.cwSketchPower = True
                    End With
                Case RunMode.recycle
                    ' With recycleMode set the hardware rate clock paces the cycle; otherwise the
                    ' function-generator routines drive the output.
                    If recycleMode Then
                        Try
                            initPulser()
                            If Not dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Start()
                            startRateClock()
                        Catch ex As OpenLayers.Base.OlException
                            Debug.Print(ex.Message)
                        End Try
                    Else
                        funcGenConfig()
                        funcGenStart()
                        If Not dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Start()
                    End If
                ' Single shot and any other mode: every counter and the output are stopped, then
                ' restarted in the order output, one-shot, DAck, rate clock. The burst counter is
                ' only reconfigured to HighToLow and is not started here.
                Case Else
                    initPulser()
                    Try
                        If dtRateCk.State = SubsystemState.Running Then dtRateCk.Stop()
                        If dtOneShot.State = SubsystemState.Running Then dtOneShot.Stop()
                        If dtDAck.State = SubsystemState.Running Then dtDAck.Stop()
                        If dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Stop()
                        If dtBurstCounter.State = SubsystemState.Running Then dtBurstCounter.Stop()
                        If Not dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Start()
                        If Not dtOneShot.State = SubsystemState.Running Then dtOneShot.Start()
                        If Not dtDAck.State = SubsystemState.Running Then dtDAck.Start()
                        If Not dtRateCk.State = SubsystemState.Running Then dtRateCk.Start()
                        With dtBurstCounter
                            .PulseType = PulseType.HighToLow
                            .Config()
                        End With
                    Catch ex As OpenLayers.Base.OlException
                        Debug.Print(ex.Message)
                    End Try
            End Select
        End If
showEnergy:
        frmMain.updateEnergyDisplay(-1)
    End Sub
    ''' <summary>
    ''' Reconfigures the stopped burst counter for HighToLow pulses and starts DAck if it is idle;
    ''' the burst counter itself is not started here.
    ''' </summary>
    Public Sub startRateClock()
        If dtBurstCounter.State = SubsystemState.Running Then dtBurstCounter.Stop()
        With dtBurstCounter
            .PulseType = PulseType.HighToLow
            Try
                .Config()
                If Not dtDAck.State = SubsystemState.Running Then dtDAck.Start()
            Catch ex As OpenLayers.Base.OlException
                MsgBox(ex.Message, , "startRateClock error")
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Aborts DAck and the rate clock and returns it to LowToHigh, then stops the burst counter and
    ''' returns it to LowToHigh. The two Try blocks keep a failure in the first part from skipping
    ''' the burst counter.
    ''' </summary>
    Public Sub stopRateClock()
        If dtRateCk Is Nothing Then Return
        Try
            If dtDAck.State = SubsystemState.Running Then dtDAck.Abort()
            If dtRateCk.State = SubsystemState.Running Then dtRateCk.Abort()
            With dtRateCk
                .PulseType = PulseType.LowToHigh
                .Config()
            End With
        Catch ex As OpenLayers.Base.OlException
            MsgBox(ex.Message, , "stopRateClock-1")
        End Try
        Try
            If Not dtBurstCounter Is Nothing Then
                If dtBurstCounter.State = SubsystemState.Running Then dtBurstCounter.Stop()
                dtBurstCounter.PulseType = PulseType.LowToHigh
                dtBurstCounter.Config()
            End If
        Catch ex As OpenLayers.Base.OlException
            MsgBox(ex.Message, , "stopRateClock-2")
        End Try
    End Sub
    ''' <summary>
    ''' Fires one ungated one-shot pulse, first stopping the rate clock if the pulser was marked
    ''' active.
    ''' </summary>
    Public Sub doSpot()
        Try
            If pulserActive Then
                dtRateCk.Stop()
                pulserActive = False
            End If
            With dtOneShot
                .Stop()
                .CounterMode = CounterMode.OneShot
                .GateType = GateType.None
                .Config()
                .Start()
            End With
        Catch ex As OpenLayers.Base.OlException
            MsgBox(ex.Message, , "doSpot")
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Converts feedback volts to plot units; for example, 20 W/V with a plotSize of 400 and a
    ''' laser power of 100 gives 80 per volt.
    ''' </summary>
    Public Sub updateFdbkScale()
        fbkScale = _fdbkWattsPerVolt * plotSize / _laserPower
    End Sub
    '====================================================================================
    '                              DIGITAL I/O routines
    '====================================================================================

    Public Sub message(ByRef msg As String)
        MsgBox(msg, MsgBoxStyle.OkOnly, "RENLAVIO")
    End Sub
    ''' <summary>
    ''' 2 ^ IOnum gives the bit weight, for example IOnum 3 gives 8; Not of that weight (-9) clears
    ''' only that bit. The updated word is written out, and any error is ignored.
    ''' </summary>
    Public Sub setBit(ByVal IOnum As Integer, ByVal state As Boolean)
        Try
            If state Then
                outputs = outputs Or 2 ^ IOnum
            Else
                outputs = outputs And Not (2 ^ IOnum)
            End If
            Call writePort(outputs)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Writes the whole output word, not a single bit, so callers must pass the full state kept in
    ''' outputs.
    ''' </summary>
    Public Sub writePort(ByRef data As Integer)
        If Not hdwrExists Then Return
        Try
            dtDOUT.SetSingleValue(data)
        Catch e As OpenLayers.Base.OlException
            MsgBox(e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The input word is stored inverted, so a low input line reads as a set bit; DI1state is True
    ''' when bit 1 (value 2) of the inverted word is set.
    ''' </summary>
    Public Sub getDIOports()
        If Not hdwrExists Then Return
        Try
            inputs = Not dtDIN.GetSingleValue()
            DI1state = IIf((inputs And &H2) = 2, True, False)
        Catch e As OpenLayers.Base.OlException
            MsgBox(e.Message, , "getDIOport error")
        End Try
    End Sub
End Module
