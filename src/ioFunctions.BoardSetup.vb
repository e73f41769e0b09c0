Option Strict Off
Option Explicit On

Imports OpenLayers.Base

Partial Module ioFunctions

    ''' <summary>
    ''' Opens the first Data Translation board and takes its subsystems: counters 0 to 3 are the
    ''' rate clock, one-shot, DAck and burst counter, analog output 0 plays the pulse, analog
    ''' output 1 is the analog trigger and analog input 0 reads the feedback. With DEBUG on the
    ''' command line (noHardware), or no board, hdwrExists stays False.
    ''' </summary>
    Public Sub initDTsystem()
        hdwrExists = False
        If frmMain.noHardware Then Return
        Dim names() As String = deviceMgr.GetDeviceNames()
        If names.Length = 0 Then
            MsgBox("No Data Translation board was found, so the pulser runs without hardware.", , "RENLAVIO")
            Return
        End If
        Try
            dtDevice = deviceMgr.GetDevice(names(0))
            dtRateCk = dtDevice.CounterTimerSubsystem(0)
            dtOneShot = dtDevice.CounterTimerSubsystem(1)
            dtDAck = dtDevice.CounterTimerSubsystem(2)
            dtBurstCounter = dtDevice.CounterTimerSubsystem(3)
            dtPulseOut = dtDevice.AnalogOutputSubsystem(0)
            dtAnalogTrig = dtDevice.AnalogOutputSubsystem(1)
            dtPulseIn = dtDevice.AnalogInputSubsystem(0)
            dtDOUT = dtDevice.DigitalOutputSubsystem(0)
            dtDIN = dtDevice.DigitalInputSubsystem(0)
            ' The pulse plays on output channel 0; funcGenConfig sizes its buffers by this list.
            dtPulseOut.ChannelList.Add(New ChannelListEntry(dtPulseOut.SupportedChannels.GetChannelInfo(SubsystemType.AnalogOutput, 0)))
            ' The digital ports are read and written one value at a time.
            dtDOUT.DataFlow = DataFlow.SingleValue
            dtDOUT.Config()
            dtDIN.DataFlow = DataFlow.SingleValue
            dtDIN.Config()
        Catch ex As OpenLayers.Base.OlException
            MsgBox(ex.Message, , "initDTsystem error")
            Return
        End Try
        AddHandler dtPulseIn.BufferDoneEvent, AddressOf frmMain.dtPulsein_BufferDoneEvent
        AddHandler dtPulseIn.QueueStoppedEvent, AddressOf dtPulsein_BufferOverrun
        AddHandler dtPulseIn.GeneralFailureEvent, AddressOf frmMain.dtPulsein_GeneralFailureEvent
        AddHandler dtPulseOut.GeneralFailureEvent, AddressOf frmMain.dtPulseout_GeneralFailureEvent
        AddHandler dtPulseOut.IOCompleteEvent, AddressOf frmMain.HandleIOComplete
        AddHandler dtDevice.DriverRunTimeErrorEvent, AddressOf HandleDriverRunTimeErrorEvent
        AddHandler dtDevice.DeviceRemovedEvent, AddressOf frmMain.deviceRemoved
        hdwrExists = True
    End Sub

    ''' <summary>
    ''' Loads the samples built by createRawArray into the pulse output and sets the counters from
    ''' the pulse: the rate clock repeats it at its frequency, each rate pulse triggers the
    ''' one-shot, which gates the DAck for the pulse length, and the DAck clocks out a sample every
    ''' resolution microseconds; the clocks are left running. Feedback capture restarts when
    ''' feedback is shown.
    ''' </summary>
    Public Sub initPulser()
        If Not hdwrExists Then Return
        ' An empty pulse has nothing to play.
        If rawPtr <= 0 Then Return
        With frmMain.currentPulse
            Try
                If dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Abort()
                dtPulseOut.BufferQueue.FreeAllQueuedBuffers()
                Dim pulseBuffer As New OlBuffer(rawPtr, dtPulseOut)
                pulseBuffer.PutDataAsVolts(.rawVolts)
                dtPulseOut.BufferQueue.QueueBuffer(pulseBuffer)
                ' The DAck clocks the output, which replays its one buffer for every pulse.
                dtPulseOut.Clock.Source = ClockSource.External
                dtPulseOut.DataFlow = DataFlow.Continuous
                dtPulseOut.WrapSingleBuffer = True
                dtPulseOut.Config()

                If dtRateCk.State = SubsystemState.Running Then dtRateCk.Stop()
                dtRateCk.CounterMode = CounterMode.RateGenerator
                dtRateCk.Clock.Frequency = .frequency
                dtRateCk.Config()

                ' The one-shot is high for MAXDUTYCYCLE of its period, so that part is the pulse
                ' length; for example a 1 ms pulse gives a 900 Hz clock.
                If dtOneShot.State = SubsystemState.Running Then dtOneShot.Stop()
                dtOneShot.CounterMode = CounterMode.OneShotRepeat
                dtOneShot.GateType = GateType.HighEdge
                dtOneShot.PulseWidth = MAXDUTYCYCLE * 100.0#
                dtOneShot.Clock.Frequency = Math.Min(Math.Max(MAXDUTYCYCLE / .totalWidth, dtOneShot.Clock.MinFrequency), dtOneShot.Clock.MaxFrequency)
                dtOneShot.Config()

                ' In recycle mode no one-shot runs, so the DAck runs ungated.
                dtDAck.CounterMode = CounterMode.RateGenerator
                dtDAck.GateType = IIf(.runMode = RunMode.recycle And recycleMode, GateType.None, GateType.HighLevel)
            Catch ex As OpenLayers.Base.OlException
                MsgBox(ex.Message, , "initPulser error")
                Return
            End Try
            ' For example a resolution of 2 microseconds gives 500000 samples a second.
            setDAckFrequency(1000000.0# / .resolution)
            ' The rate clock and one-shot run from here on; the burst counter's output lets their
            ' pulses through (a burst starts nothing else).
            dtOneShot.Start()
            dtRateCk.Start()
            If .fdbkPulse.showFdbk Or frmMain.tabUserMode.SelectedIndex = frmMain.UserModes.PulseScope Then initPulseAD()
        End With
    End Sub

    ''' <summary>
    ''' Holds the pulse output at a steady CW power, for example 50 W at 10 W per volt gives 5 V.
    ''' The volts are kept within 0 to _DACoutFSV.
    ''' </summary>
    Public Sub setWattage(ByVal watts As Double)
        If Not hdwrExists Then Return
        Try
            If dtPulseOut.State = SubsystemState.Running Then dtPulseOut.Abort()
            dtPulseOut.DataFlow = DataFlow.SingleValue
            dtPulseOut.Config()
            dtPulseOut.SetSingleValue(Math.Min(Math.Max(watts / wattsPerVolt, 0.0#), _DACoutFSV))
        Catch ex As OpenLayers.Base.OlException
            Debug.Print("setWattage error: " + ex.Message)
        End Try
    End Sub
End Module
