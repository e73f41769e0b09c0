Friend Module FuncGen

    Enum funcGenShapes
        SINE
        TRIANGLE
        SQUAREWAVE
    End Enum

    Private Const SINE As Integer = 0
    Private Const TRIANGLE As Integer = 1
    Private Const SQUARE As Integer = 2

    Dim divider As Integer = 100

    Private samplesPerChannel As Integer
    Public dtBuffer As OpenLayers.Base.OlBuffer

    Public Sub funcGenConfig()
        'divider sets the multiple of the required
        'output frequency to the scan clock rate: frequency*divider = scan clock rate

        If Not hdwrExists Then Exit Sub
        ' On a single-line If every colon-separated statement belongs to Then, so Exit Sub runs
        ' only when dtDevice is Nothing.
        If dtDevice Is Nothing Then MessageBox.Show("No Device Selected.", "Error") : Exit Sub

        ' The scan clock runs at 400 times the output frequency, so 10 Hz requested gives a 4000
        ' Hz clock.
        divider = 400

        Dim numBuffers As Integer
        Dim whichBuf As Integer

        'Make sure there's no waveform generating...
        Call funcGenStop()

        'clear the output buffers of any old waveform buffers
        Try
            ' Old buffers are freed after the stop so a previous waveform is not played again.
            dtPulseOut.BufferQueue.FreeAllQueuedBuffers()
        Catch ex As Exception
            MsgBox(ex.Message, , "funcGenConfig: FreeAllQueuedBuffers-1")
        End Try

        Try
            'this subroutine computes a valid output frequency based on the requested
            'frequency and returns it in actualFrequency.
            'Also, the call computes the number of samplesPerChannel
            Dim reqFreq As Double
            Dim actualFreq As Double

            ' Non-numeric text raises FormatException, which the OlException handler below does
            ' not catch, so it reaches the caller.
            reqFreq = Single.Parse(frmMain.tbSetFrequency.Text)

            ' Caps the request so the scan clock stays within the board limit; a 100000 Hz maximum
            ' caps the output at 250 Hz.
            If reqFreq * divider > dtPulseOut.Clock.MaxFrequency Then
                reqFreq = dtPulseOut.Clock.MaxFrequency / divider
            End If

            'set the scan clock rate and configure the subsystem
            dtPulseOut.Clock.Frequency = reqFreq * divider
            dtPulseOut.Clock.Source = OpenLayers.Base.ClockSource.Internal
            dtPulseOut.WrapSingleBuffer = False
            dtPulseOut.AsynchronousStop = True
            dtPulseOut.StopOnError = True

            ' Must follow the clock setup because it reads Clock.Frequency; it also sets
            ' samplesPerChannel, which sizes the buffers below.
            actualFreq = SetWaveFreq(reqFreq, dtPulseOut.Clock.Frequency)
            'figure out what the actual frequency is going to be and set that in frmMain textbox
            frmMain.tbSetFrequency.Text = String.Format("{0:0.00}", actualFreq)
            frmMain.currentPulse.frequency = CType(actualFreq, Decimal)

            dtPulseOut.DataFlow = OpenLayers.Base.DataFlow.Continuous
            dtPulseOut.Config()

            'setup buffers for this board and set them on the queue
            numBuffers = 2
            ' Two buffers holding identical waveform data are queued, each with samplesPerChannel
            ' samples for every channel in the list.
            For whichBuf = 0 To numBuffers - 1
                dtBuffer = New OpenLayers.Base.OlBuffer(samplesPerChannel * dtPulseOut.ChannelList.Count, dtPulseOut)
                Dim fdata(samplesPerChannel) As Double
                GenerateOutputSignal(frmMain.currentPulse.funcGenShape, samplesPerChannel, fdata)
                dtBuffer.PutDataAsVolts(fdata)
                dtPulseOut.BufferQueue.QueueBuffer(dtBuffer)
            Next whichBuf
        Catch ex As OpenLayers.Base.OlException
            MsgBox(ex.Message, , "freq gen config 1")
        End Try

    End Sub

    Public Sub funcGenStart()
        If Not hdwrExists Then Exit Sub

        Try
            'start the background operation
            dtPulseOut.Start()
        Catch ex As OpenLayers.Base.OlException
            MsgBox(ex.Message, , "freq gen start")
        End Try
    End Sub

    Public Sub funcGenStop()
        If Not hdwrExists Then Exit Sub

        ' An abort is attempted only while the subsystem is running; a failure goes only to the
        ' debug output and the caller is not told.
        If dtPulseOut.State = OpenLayers.Base.SubsystemState.Running Then
            Try
                dtPulseOut.Abort()
            Catch ex As OpenLayers.Base.OlException
                Debug.Print("freq gen stop error: " & ex.Message)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Picks a buffer length that holds a whole number of cycles and returns the exact frequency
    ''' for it, so consecutive buffers join without a step.
    ''' </summary>
    Private Function SetWaveFreq(ByVal Freq As Double, ByVal SampFreq As Double) As Double
        ' this function takes a requested frequency, Freq, and determines what the
        ' the next valid frequency able to be set for the given DT hardware.  It also
        ' computes the number of samples to be loaded into each channel of the DT hardware.
        ' It returns this valid frequency to the calling program.

        Dim numSamplesPerPeriod As Double
        Dim error1 As Double

        Dim minError As Double
        Dim n As Integer
        Dim m As Integer
        Dim nfactor As Double

        ' The starting length is half a second of samples, which holds Freq/2 cycles; 10 Hz gives
        ' exactly 5 cycles and is returned unchanged.
        samplesPerChannel = SampFreq / 2.0

        '   if the requested frequency fits the current number of samples per channel
        '   closely enough, it is used as it is.

        numSamplesPerPeriod = (samplesPerChannel * Freq) / SampFreq
        ' CInt rounds to the nearest whole number of cycles.
        error1 = Math.Abs(numSamplesPerPeriod - CInt(numSamplesPerPeriod))

        If error1 < 0.01 Then
            SetWaveFreq = Freq
            Exit Function
        End If

        '   find optimum number of samplesPerChannel
        nfactor = Freq / SampFreq
        minError = 1.0

        n = CInt(samplesPerChannel / 2)
        Dim startLength As Integer = samplesPerChannel
        ' Scans lengths from half the starting length up to one less than it; strict less-than
        ' keeps the shortest length on a tie.
        Do While n < startLength
            m = CInt(n * nfactor)
            error1 = Math.Abs((n * nfactor) - m)

            If (error1 < minError) Then
                minError = error1
                samplesPerChannel = n
            End If
            n += 1
        Loop

        'determine the accurate output frequency for this samplesPerChannel
        m = CInt(samplesPerChannel * nfactor)
        ' Example: 5 Hz with a 2000 Hz clock gives 2.5 cycles in 1000 samples, so the search
        ' settles on 800 samples, 2 cycles and exactly 5 Hz.
        SetWaveFreq = (SampFreq * m) / samplesPerChannel

    End Function

    Private Sub GenerateOutputSignal(ByVal pulseType As Integer, ByVal numSamples As Integer, ByVal data() As Double)
        ' generates an output signal based on the selected function
        ' and writes the data in the form of Volts() to the data array
        ' that is then put into the buffer.

        Dim Two_PI As Double = 6.283185307179586

        Dim currentPhase As Double
        Dim incPhase As Double
        Dim sampleNum As Integer
        Dim Shape As Integer
        Dim reqfreq As Double
        Dim relFreq As Double
        Dim Volts As Double = 0

        ' The frequency SetWaveFreq fitted to the buffer, not the box's two-decimal copy of it.
        reqfreq = frmMain.currentPulse.frequency
        ' relFreq is cycles per sample.
        relFreq = reqfreq / dtPulseOut.Clock.Frequency
        currentPhase = 0.0

        ' The shape codes follow the enum order; a negative value gives a negative remainder, so
        ' no case matches and the samples stay zero.
        Shape = pulseType Mod 3

        Select Case Shape
            Case SINE
                '   compute frequency in radians/s
                incPhase = Two_PI * relFreq

                For sampleNum = 0 To numSamples - 1
                    ' compute the sine wave points
                    Volts = Math.Sin(currentPhase) * (frmMain.currentPulse.amplitude / 2) / wattsPerVolt
                    Volts += frmMain.currentPulse.cwWatts / wattsPerVolt
                    ' Every sample is clamped to the range from 0 to _DACoutFSV.
                    data(sampleNum) = Math.Min(Math.Max(Volts, 0), _DACoutFSV)
                    currentPhase += incPhase
                Next 'sampleNum

            Case TRIANGLE
                ' compute the triangle wave points
                Dim direction As Integer = 1

                For sampleNum = 0 To numSamples - 1
                    Volts = 2.0 * currentPhase * (direction * frmMain.currentPulse.amplitude / 2 / wattsPerVolt)
                    Volts += frmMain.currentPulse.cwWatts / wattsPerVolt
                    data(sampleNum) = Math.Min(Math.Max(Volts, 0), _DACoutFSV)
                    ' Phase stays within -0.5 to 0.5 and advances twice per cycle; each wrap flips
                    ' direction, so one ramp up plus one ramp down make a full cycle.
                    currentPhase += 2.0 * relFreq
                    If currentPhase > 0.5 Then
                        currentPhase -= 1.0
                        direction = -direction
                    End If
                Next 'sampleNum

            Case SQUARE
                ' compute the square wave points
                ' compute the waveform starting at the maximum
                ' amplitude and then transition to the minimal
                ' amplitude one half cycle later

                incPhase = 1.0 * relFreq

                For sampleNum = 0 To numSamples - 1
                    ' The phase starts at 0, so the first half cycle is high.
                    If currentPhase < 0 Then
                        Volts = (frmMain.currentPulse.cwWatts - (frmMain.currentPulse.amplitude / 2)) / wattsPerVolt
                    Else ' must set Data to something
                        Volts = (frmMain.currentPulse.cwWatts + (frmMain.currentPulse.amplitude / 2)) / wattsPerVolt
                    End If
                    data(sampleNum) = Math.Min(Math.Max(Volts, 0), _DACoutFSV)
                    currentPhase += incPhase
                    If currentPhase > 0.5 Then
                        currentPhase -= 1
                    End If
                Next 'sampleNum

        End Select

    End Sub

End Module
