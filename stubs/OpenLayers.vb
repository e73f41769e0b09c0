' Stand-in for DT-Open Layers for .NET (OpenLayers.Base), the Data Translation board library: one
' simulated board with four counter/timers, two analog outputs, one analog input and a digital
' input and output port. Every subsystem keeps what it is told (clocks, modes, channel lists,
' queued buffers, single values). Analog input channel 0 is wired to analog output channel 0, so
' a started input hands back what the output plays. Tests set the digital input lines through
' DigitalInputSubsystem.InputValue and unplug the board with Device.RaiseDeviceRemoved.
Namespace OpenLayers.Base

    Public Enum SubsystemState
        Initialized
        ConfiguredForSingleValue
        ConfiguredForContinuous
        Running
    End Enum

    Public Enum SubsystemType
        AnalogInput
        AnalogOutput
        DigitalInput
        DigitalOutput
        CounterTimer
    End Enum

    Public Enum ClockSource
        Internal
        External
    End Enum

    Public Enum DataFlow
        SingleValue
        Continuous
    End Enum

    Public Enum CounterMode
        RateGenerator
        OneShot
        OneShotRepeat
    End Enum

    Public Enum PulseType
        HighToLow
        LowToHigh
    End Enum

    Public Enum GateType
        None
        HighLevel
        LowLevel
        HighEdge
        LowEdge
    End Enum

    Public Enum ErrorCode
        NoError
        GeneralFailure
        KernelBufferOverrun
        DeviceNotFound
    End Enum

    Public Class OlException
        Inherits Exception

        Private ReadOnly code As ErrorCode

        Public Sub New(ByVal message As String, ByVal errCode As ErrorCode)
            MyBase.New(message)
            code = errCode
        End Sub

        Public ReadOnly Property ErrorCode() As ErrorCode
            Get
                Return code
            End Get
        End Property
    End Class

    Public Class GeneralEventArgs
        Inherits EventArgs
    End Class

    Public Class BufferDoneEventArgs
        Inherits EventArgs

        Private ReadOnly buffer As OlBuffer

        Public Sub New(ByVal doneBuffer As OlBuffer)
            buffer = doneBuffer
        End Sub

        Public ReadOnly Property OlBuffer() As OlBuffer
            Get
                Return buffer
            End Get
        End Property
    End Class

    Public Class DriverRunTimeErrorEventArgs
        Inherits EventArgs

        Public ReadOnly Message As String
        Public ReadOnly Subsystem As SubsystemBase

        Public Sub New(ByVal errorSubsystem As SubsystemBase, ByVal errorMessage As String)
            Subsystem = errorSubsystem
            Message = errorMessage
        End Sub
    End Class

    Public Delegate Sub GeneralEventHandler(ByVal sender As Object, ByVal e As GeneralEventArgs)
    Public Delegate Sub BufferDoneHandler(ByVal sender As Object, ByVal e As BufferDoneEventArgs)
    Public Delegate Sub IOCompleteHandler(ByVal sender As Object, ByVal e As GeneralEventArgs)
    Public Delegate Sub DeviceRemovedHandler(ByVal sender As Object, ByVal e As GeneralEventArgs)
    Public Delegate Sub DriverRunTimeErrorEventHandler(ByVal sender As Object, ByVal e As DriverRunTimeErrorEventArgs)

    ''' <summary>A buffer of samples; it holds at most the size it was made with.</summary>
    Public Class OlBuffer
        Private ReadOnly data() As Double
        Private count As Integer

        Public Sub New(ByVal size As Integer, ByVal subsystem As SubsystemBase)
            data = New Double(Math.Max(size, 0) - 1) {}
        End Sub

        Public ReadOnly Property SizeInSamples() As Integer
            Get
                Return data.Length
            End Get
        End Property

        Public ReadOnly Property ValidSamples() As Integer
            Get
                Return count
            End Get
        End Property

        ''' <summary>Copies as many volts as fit; they become the valid samples.</summary>
        Public Sub PutDataAsVolts(ByVal volts() As Double)
            count = Math.Min(volts.Length, data.Length)
            Array.Copy(volts, data, count)
        End Sub

        Public Function GetDataAsVolts() As Double()
            Dim volts(count - 1) As Double
            Array.Copy(data, volts, count)
            Return volts
        End Function
    End Class

    Public Class Clock
        Public Frequency As Double = 1000.0
        Public Source As ClockSource = ClockSource.Internal
        Private ReadOnly minFreq As Double
        Private ReadOnly maxFreq As Double

        Public Sub New(ByVal minimum As Double, ByVal maximum As Double)
            minFreq = minimum
            maxFreq = maximum
        End Sub

        Public ReadOnly Property MinFrequency() As Double
            Get
                Return minFreq
            End Get
        End Property

        Public ReadOnly Property MaxFrequency() As Double
            Get
                Return maxFreq
            End Get
        End Property
    End Class

    ''' <summary>The buffers queued on a subsystem, first queued first.</summary>
    Public Class BufferQueue
        Inherits List(Of OlBuffer)

        Public Sub QueueBuffer(ByVal buffer As OlBuffer)
            Add(buffer)
        End Sub

        Public Sub FreeAllQueuedBuffers()
            Clear()
        End Sub
    End Class

    Public Class ChannelInfo
        Public ReadOnly SubsystemType As SubsystemType
        Public ReadOnly PhysicalChannelNumber As Integer

        Public Sub New(ByVal type As SubsystemType, ByVal channel As Integer)
            SubsystemType = type
            PhysicalChannelNumber = channel
        End Sub
    End Class

    Public Class SupportedChannels
        Public Function GetChannelInfo(ByVal type As SubsystemType, ByVal channel As Integer) As ChannelInfo
            Return New ChannelInfo(type, channel)
        End Function
    End Class

    Public Class ChannelListEntry
        Public ReadOnly Info As ChannelInfo
        Public Gain As Double = 1.0

        Public Sub New(ByVal channel As ChannelInfo)
            Info = channel
        End Sub
    End Class

    Public Class ChannelList
        Inherits List(Of ChannelListEntry)
    End Class

    ''' <summary>
    ''' What every subsystem has. Config settles the state from DataFlow; Stop and Abort go back to
    ''' it, and only Stop of a running subsystem raises IOCompleteEvent.
    ''' </summary>
    Public MustInherit Class SubsystemBase
        Implements IDisposable

        Public ReadOnly Clock As Clock
        Public ReadOnly BufferQueue As New BufferQueue
        Public ReadOnly ChannelList As New ChannelList
        Public ReadOnly SupportedChannels As New SupportedChannels
        Public DataFlow As DataFlow
        Public WrapSingleBuffer As Boolean
        Public AsynchronousStop As Boolean
        Public StopOnError As Boolean
        Private ReadOnly elementNumber As Integer
        Private configured As SubsystemState = SubsystemState.Initialized
        Private currentState As SubsystemState = SubsystemState.Initialized

        Public Event GeneralFailureEvent As GeneralEventHandler
        Public Event IOCompleteEvent As IOCompleteHandler

        Protected Sub New(ByVal element As Integer, ByVal minFrequency As Double, ByVal maxFrequency As Double)
            elementNumber = element
            Clock = New Clock(minFrequency, maxFrequency)
        End Sub

        Public ReadOnly Property Element() As Integer
            Get
                Return elementNumber
            End Get
        End Property

        Public ReadOnly Property State() As SubsystemState
            Get
                Return currentState
            End Get
        End Property

        Public Sub Config()
            If DataFlow = DataFlow.Continuous Then
                configured = SubsystemState.ConfiguredForContinuous
            Else
                configured = SubsystemState.ConfiguredForSingleValue
            End If
            currentState = configured
        End Sub

        Public Overridable Sub Start()
            currentState = SubsystemState.Running
        End Sub

        Public Sub [Stop]()
            If currentState <> SubsystemState.Running Then Return
            currentState = configured
            RaiseEvent IOCompleteEvent(Me, New GeneralEventArgs)
        End Sub

        Public Sub Abort()
            If currentState = SubsystemState.Running Then currentState = configured
        End Sub

        Public Sub Reset()
            BufferQueue.Clear()
            configured = SubsystemState.Initialized
            currentState = configured
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Reset()
        End Sub

        ''' <summary>Simulates a general failure of this subsystem.</summary>
        Public Sub RaiseGeneralFailure()
            RaiseEvent GeneralFailureEvent(Me, New GeneralEventArgs)
        End Sub
    End Class

    Public Class CounterTimerSubsystem
        Inherits SubsystemBase

        Public CounterMode As CounterMode
        Public PulseType As PulseType
        Public GateType As GateType
        ''' <summary>The part of each clock period the output is active, in percent.</summary>
        Public PulseWidth As Double = 50.0

        Public Sub New(ByVal element As Integer)
            MyBase.New(element, 0.01, 12000000.0)
        End Sub
    End Class

    Public Class AnalogOutputSubsystem
        Inherits SubsystemBase

        Private lastValue As Double

        Public Sub New(ByVal element As Integer)
            MyBase.New(element, 0.01, 500000.0)
        End Sub

        Public Sub SetSingleValue(ByVal volts As Double)
            lastValue = volts
        End Sub

        ''' <summary>The volts last written by SetSingleValue.</summary>
        Public ReadOnly Property LastSingleValue() As Double
            Get
                Return lastValue
            End Get
        End Property

        ''' <summary>
        ''' What the output plays: its first queued buffer while set for continuous output, else
        ''' the last single value.
        ''' </summary>
        Friend Function PlayedVolts() As Double()
            If DataFlow = DataFlow.Continuous AndAlso BufferQueue.Count > 0 AndAlso BufferQueue(0).ValidSamples > 0 Then
                Return BufferQueue(0).GetDataAsVolts()
            End If
            Return New Double() {lastValue}
        End Function
    End Class

    Public Class AnalogInputSubsystem
        Inherits SubsystemBase

        Private ReadOnly wiredOutput As AnalogOutputSubsystem

        Public Event BufferDoneEvent As BufferDoneHandler
        Public Event QueueStoppedEvent As GeneralEventHandler

        Public Sub New(ByVal element As Integer, ByVal channel0Output As AnalogOutputSubsystem)
            MyBase.New(element, 0.01, 500000.0)
            wiredOutput = channel0Output
        End Sub

        ''' <summary>
        ''' Takes the first queued buffer, fills it with what the wired output plays (holding its
        ''' last value to the end of the buffer) and hands it back through BufferDoneEvent on the
        ''' caller's thread. With nothing queued the input stops and raises QueueStoppedEvent.
        ''' </summary>
        Public Overrides Sub Start()
            MyBase.Start()
            If BufferQueue.Count = 0 Then
                Abort()
                RaiseEvent QueueStoppedEvent(Me, New GeneralEventArgs)
                Return
            End If
            Dim buffer As OlBuffer = BufferQueue(0)
            BufferQueue.RemoveAt(0)
            Dim played() As Double = wiredOutput.PlayedVolts()
            Dim volts(buffer.SizeInSamples - 1) As Double
            For i As Integer = 0 To volts.Length - 1
                volts(i) = played(Math.Min(i, played.Length - 1))
            Next
            buffer.PutDataAsVolts(volts)
            RaiseEvent BufferDoneEvent(Me, New BufferDoneEventArgs(buffer))
        End Sub
    End Class

    Public Class DigitalInputSubsystem
        Inherits SubsystemBase

        ''' <summary>
        ''' The levels of the input lines, bit n for line n; all 16 lines are high until a test
        ''' sets them.
        ''' </summary>
        Public InputValue As Integer = &HFFFF

        Public Sub New(ByVal element As Integer)
            MyBase.New(element, 0.01, 500000.0)
        End Sub

        Public Function GetSingleValue() As Integer
            Return InputValue
        End Function
    End Class

    Public Class DigitalOutputSubsystem
        Inherits SubsystemBase

        Private lastValue As Integer

        Public Sub New(ByVal element As Integer)
            MyBase.New(element, 0.01, 500000.0)
        End Sub

        Public Sub SetSingleValue(ByVal value As Integer)
            lastValue = value
        End Sub

        ''' <summary>The port value last written by SetSingleValue.</summary>
        Public ReadOnly Property LastSingleValue() As Integer
            Get
                Return lastValue
            End Get
        End Property
    End Class

    ''' <summary>The simulated board and its subsystems, made when the board is opened.</summary>
    Public Class Device
        Private ReadOnly name As String
        Private ReadOnly counters() As CounterTimerSubsystem = {New CounterTimerSubsystem(0), New CounterTimerSubsystem(1), New CounterTimerSubsystem(2), New CounterTimerSubsystem(3)}
        Private ReadOnly analogOutputs() As AnalogOutputSubsystem = {New AnalogOutputSubsystem(0), New AnalogOutputSubsystem(1)}
        Private ReadOnly analogInput As New AnalogInputSubsystem(0, analogOutputs(0))
        Private ReadOnly digitalInput As New DigitalInputSubsystem(0)
        Private ReadOnly digitalOutput As New DigitalOutputSubsystem(0)

        Public Event DeviceRemovedEvent As DeviceRemovedHandler
        Public Event DriverRunTimeErrorEvent As DriverRunTimeErrorEventHandler

        Public Sub New(ByVal deviceName As String)
            name = deviceName
        End Sub

        Public ReadOnly Property DeviceName() As String
            Get
                Return name
            End Get
        End Property

        Public Function CounterTimerSubsystem(ByVal element As Integer) As CounterTimerSubsystem
            Return counters(element)
        End Function

        Public Function AnalogOutputSubsystem(ByVal element As Integer) As AnalogOutputSubsystem
            Return analogOutputs(element)
        End Function

        Public Function AnalogInputSubsystem(ByVal element As Integer) As AnalogInputSubsystem
            Return analogInput
        End Function

        Public Function DigitalInputSubsystem(ByVal element As Integer) As DigitalInputSubsystem
            Return digitalInput
        End Function

        Public Function DigitalOutputSubsystem(ByVal element As Integer) As DigitalOutputSubsystem
            Return digitalOutput
        End Function

        ''' <summary>Simulates unplugging the board.</summary>
        Public Sub RaiseDeviceRemoved()
            RaiseEvent DeviceRemovedEvent(Me, New GeneralEventArgs)
        End Sub

        ''' <summary>Simulates a driver error on one of the board's subsystems.</summary>
        Public Sub RaiseDriverRunTimeError(ByVal subsystem As SubsystemBase, ByVal message As String)
            RaiseEvent DriverRunTimeErrorEvent(Me, New DriverRunTimeErrorEventArgs(subsystem, message))
        End Sub
    End Class

    ''' <summary>Finds the one simulated board; each GetDevice opens it afresh.</summary>
    Public Class DeviceMgr
        Public Const BoardName As String = "Simulated board"
        Private Shared ReadOnly manager As New DeviceMgr

        Public Shared Function [Get]() As DeviceMgr
            Return manager
        End Function

        Public Function GetDeviceNames() As String()
            Return New String() {BoardName}
        End Function

        Public Function GetDevice(ByVal deviceName As String) As Device
            If deviceName <> BoardName Then Throw New OlException("No board named " & deviceName, ErrorCode.DeviceNotFound)
            Return New Device(deviceName)
        End Function
    End Class
End Namespace
