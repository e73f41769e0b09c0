' Defines the small data types behind the pulse editor: I/O button titles and types, a left/right
' point pair, the pulsePoint that stores one time/power pair, and the feedback trace. pulsePoint
' keeps its data in location, with X as time in microseconds and Y as power in watts. It converts
' to and from plot pixels on demand through the shared xScale, yScale, the timeline scroll value
' and the current pulse's plotArea height, so a point renders correctly after zooming or
' scrolling. Its time setter delegates to frmMain.currentPulse.limitTime, tying every point to the
' pulse currently shown. inputPulseClass draws sampled feedback volts over the plot and updates
' the shared peak and energy totals as it does so.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing

<Serializable()> Public Class inputButton
    Public title As String
End Class

<Serializable()> Public Class outputButton
    Public title As String
    Public type As Integer
End Class

<Serializable()> Public Class IOlist
    Public outButton As New List(Of outputButton)
    Public inButton As New List(Of inputButton)
    ''' <summary>
    ''' Entries are created empty, one per configured input and output count, so titles and types
    ''' can be assigned by button index.
    ''' </summary>
    Public Sub New()
        For index As Integer = 0 To My.Settings.numInputs - 1
            inButton.Add(New inputButton)
        Next
        For index As Integer = 0 To My.Settings.numOutputs - 1
            outButton.Add(New outputButton)
        Next
    End Sub

End Class

Public Class rangeDef
    Public L As pulsePoint
    Public R As pulsePoint
    ''' <summary>
    ''' Both indexes must be non-negative, otherwise L and R keep their previous values; an index
    ''' past the end makes the list throw.
    ''' </summary>
    Public Sub create(ByVal pulseRef As PulseClass, ByVal lPulseNum As Integer, ByVal rPulseNum As Integer)
        If rPulseNum >= 0 And lPulseNum >= 0 Then
            L = pulseRef.pulse(lPulseNum)
            R = pulseRef.pulse(rPulseNum)
        End If

    End Sub
    Public Sub create(ByVal newL As pulsePoint, ByVal newR As pulsePoint)
        L = newL
        R = newR
    End Sub

End Class

<Serializable()> Public Class pulsePoint
    Public location As Point

    Public Property plotPosition() As Point
        Get
            Dim pointX As Double, pointY As Double
            Try
                ' The pixel X is 5 plus time times xScale minus the scroll value; if the
                ' multiplication throws, a factor of 1 is used instead.
                pointX = location.X * xScale
            Catch ex As Exception
                pointX = location.X * 1
            End Try
            plotPosition.X = CInt(5 + pointX - frmMain.hscrlTimeLine.Value)
            ' Power as a fraction of laser power, times the usable height (height minus 10).
            ' Example: height 410, laser power 1000 and power 500 give 200, so Y = 410 - 200 - 5 =
            ' 205; power 0 lands at 405 and full power at 5.
            pointY = (location.Y / _laserPower) * (frmMain.currentPulse.plotArea.Bounds.Height - 10)
            plotPosition.Y = CInt(frmMain.currentPulse.plotArea.Bounds.Height - pointY - 5)
        End Get
        Set(ByVal Value As Point)
            Dim top As Decimal
            Dim tempscrl As Integer = frmMain.hscrlTimeLine.Value
            ' Inverse of the getter; a pixel X of exactly 0 maps to time 0 without going through
            ' the formula.
            If Value.X <> 0 Then
                location.X = CInt((Value.X - 5 + frmMain.hscrlTimeLine.Value) / xScale)
            Else
                location.X = 0
            End If

            ' Power comes from the pixel height above the bottom margin, multiplied by the shared
            ' yScale in watts per pixel.
            top = (frmMain.currentPulse.plotArea.Bounds.Height - Value.Y - 5) * yScale
            location.Y = CInt(top)
        End Set
    End Property
    Private _selected As Boolean
    Private _pixels As Point
    Public Property volts() As Double
        Get
            volts = (location.Y / _laserPower) * _DACoutFSV
        End Get
        Set(ByVal value As Double)
            ' Clamps to the range 0 to _DACoutFSV, then scales to watts: with full scale 10 and
            ' laser power 1000, 2.5 V stores 250 W.
            value = Min(Max(0, value), _DACoutFSV)
            location.Y = CInt((value / _DACoutFSV) * _laserPower)
        End Set
    End Property

    Public Property power() As Integer
        Get
            power = location.Y
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range watts are clamped, never rejected.
            location.Y = Min(Max(0, value), _laserPower)
        End Set
    End Property
    Public Property time() As Integer
        Get
            time = location.X
        End Get
        Set(ByVal value As Integer)
            ' Limited to the gap between this point's neighbours in frmMain.currentPulse, then
            ' floored at 0.
            location.X = frmMain.currentPulse.limitTime(Me, value)
            location.X = Math.Max(location.X, 0)
        End Set
    End Property

    Public ReadOnly Property getTimeString() As String
        Get
            ' Microseconds are shown only below 10000 and when timeScale is 1: 2500 shows 2500 µS,
            ' 25000 shows 25.000 mS and 1500000 shows 1.500 S.
            If (time < 10000) And (timeScale = 1) Then
                getTimeString = Format(Math.Max(0, time), "0") & " µS"
            ElseIf time < 1000000 Then
                getTimeString = Format(time * 0.001, "0.000") & " mS"
            Else
                getTimeString = Format(time * 0.000001, "0.000") & " S"
            End If
        End Get
    End Property
    Public ReadOnly Property getPowerString() As String
        Get
            ' Reading this string writes the power back through its setter, clamping it as a side
            ' effect.
            power = Math.Max(0, power)
            If power < 1000 Then
                getPowerString = Format(power, "0") & " W"
            Else
                ' Example: 1500 shows as 1.50 kW.
                getPowerString = Format(power * 0.001, "0.00") & " kW"
            End If
        End Get
    End Property

    Public Property inSelection() As Boolean
        Get
            inSelection = _selected
        End Get
        Set(ByVal Value As Boolean)
            _selected = Value
            ' Selecting a point enables the Insert Point menu item; deselecting leaves the item as
            ' it is, and PulseClass.clearSelection is what disables it.
            If Value Then
                frmMain.InsertPointToolStripMenuItem.Enabled = True
            End If
        End Set
    End Property
    Public ReadOnly Property isOrigin() As Boolean
        Get
            isOrigin = (location.X = 0) And (location.Y = 0)
        End Get
    End Property


End Class

<Serializable()> Public Class inputPulseClass
    ''' <summary>
    ''' Feedback samples in volts, one per resolution step; Draw skips the trace while the array is
    ''' Nothing.
    ''' </summary>
    Public fbkPulseVolts() As Double

    Public ReadOnly Property showFdbk() As Boolean
        Get
            showFdbk = My.Settings.showFdbk
        End Get
    End Property

    Private _fdbkColorPen As Color

    Public Property fdbkColorPen() As Color
        Get
            fdbkColorPen = _fdbkColorPen
        End Get
        Set(ByVal Value As Color)
            _fdbkColorPen = Value
        End Set
    End Property
    <NonSerialized()> Public plotArea As New PictureBox
    <NonSerialized()> Private _parent As Control

    Public Property parent() As Control
        Get
            parent = _parent
        End Get
        Set(ByVal Value As Control)
            _parent = Value
        End Set
    End Property
    Public drawloop As Integer

    Default Public ReadOnly Property plotPosition(ByVal index As Integer) As Point
        Get
            Dim screenLoc As Point
            Dim input As Decimal
            Dim tempSngl As Decimal
            ' The sample index times resolution gives the time, then the same scale and scroll are
            ' applied as in pulsePoint.plotPosition.
            input = (index * frmMain.currentPulse.resolution) * xScale
            screenLoc.X = 5 + input - frmMain.hscrlTimeLine.Value
            tempSngl = (fbkScale * fbkPulseVolts(index))
            ' fbkScale converts volts to pixels measured up from the bottom of plotSize, plus the
            ' 5-pixel margin.
            screenLoc.Y = ((plotSize - tempSngl) + 5)
            plotPosition = screenLoc
        End Get
    End Property
    Public Sub Draw(ByVal gr As Graphics)
        Dim first As Boolean = True
        Dim lastPoint As Point = New Point(0, 0)
        Dim thisPoint As Point
        Dim thisPen As System.Drawing.Pen
        Dim fdbkFloat As Double

        ' Draws only when the running tab is the selected plot tab.
        If (frmMain.IsInitializing) Or ((Not (currentRunningTab = frmMain.tabPulsePlots.SelectedIndex))) Then Exit Sub
        If frmMain.tabUserMode.SelectedIndex = frmMain.UserModes.PulseScope Then drawGrid(gr)
        If (fbkPulseVolts Is Nothing) Or (gr Is Nothing) Then Exit Sub
        thisPen = New System.Drawing.Pen(_fdbkColorPen, 1)
        Dim EnergyperUnitVoltage As Double
        ' The shared peak and energy totals are recomputed from zero on every draw.
        peakFdbkAmplitude = 0
        pulseInEnergy = 0
        EnergyperUnitVoltage = My.Settings.fdbkWattsPerVolt
        Dim i As Integer
        Try
            For i = 0 To UBound(fbkPulseVolts)
                ' Example: with 100 W per volt and three samples of 2 V at resolution 10, each
                ' sample is 200 W, the peak is 200, and the energy sum is 3 × 200 × 10 = 6000.
                fdbkFloat = EnergyperUnitVoltage * fbkPulseVolts(i)
                peakFdbkAmplitude = IIf(fdbkFloat > peakFdbkAmplitude, fdbkFloat, peakFdbkAmplitude)
                pulseInEnergy += fdbkFloat * frmMain.currentPulse.resolution
                thisPoint = plotPosition(i)
                ' Each point is shifted right by the input-offset scroll bar.
                thisPoint.X += frmMain.hscrlPulseInoffset.Value
                If first Then
                    first = False
                Else
                    gr.DrawLine(thisPen, lastPoint, thisPoint)
                End If
                lastPoint = thisPoint
            Next
            ' updateFdbkData runs only when the whole loop completes; an exception skips it, but
            ' the pen is still disposed afterwards.
            frmMain.updateFdbkData()
        Catch ex As Exception

        End Try
        thisPen.Dispose()

    End Sub

    Public Sub drawGrid(ByVal gr As Graphics)
        Dim j As Integer
        Dim x As pulsePoint
        Dim voltsPerDiv As Single, sizePerDiv As Single, t As Double
        If (_laserPower = 0) Or (_gridSizePower = 0) Or (_gridSizeTime = 0) Or (_gridSizePower = 0) Then Exit Sub
        ' Pixels per power division and per time division; if either is under 5, the whole grid is
        ' skipped.
        voltsPerDiv = (plotSize / (_laserPower / _gridSizePower))
        sizePerDiv = _gridSizeTime * xScale
        If (voltsPerDiv < 5) Or (sizePerDiv < 5) Then
            Exit Sub
        End If
        Dim myPen As New System.Drawing.Pen(frmMain.currentPulse.gridColor, 1)
        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        j = 1
        If (frmMain.chkLineGrid.CheckState = CheckState.Checked) Then
            x = New pulsePoint
            If _gridDisplayType = frmMain.GridTypes.LINES Then

                'Draw vertical lines
                x.time = 0
                ' Walks the time axis as PulseClass.drawGrid does, but stops at plotSize rather
                ' than at the picture box width.
                Do While x.plotPosition.X < (plotSize + 10)
                    gr.DrawLine(myPen, x.plotPosition.X, 5, x.plotPosition.X, plotSize + 5)
                    x.location.X = x.location.X + _gridSizeTime
                Loop

                ' Draw horizontal lines
                For t = plotSize To 0 Step -voltsPerDiv
                    gr.DrawLine(myPen, 5, CInt(t) + 5, plotSize + 5, CInt(t) + 5)
                Next t

            ElseIf _gridDisplayType = frmMain.GridTypes.DOTS Then

                x.time = 0
                Do While x.plotPosition.X < (plotSize + 10)
                    ' In dots mode, a stroke j pixels long is drawn at each crossing.
                    For t = (plotSize + 5) To 0 Step -voltsPerDiv
                        gr.DrawLine(myPen, x.plotPosition.X, CInt(t), x.plotPosition.X + j, CInt(t) + 0)
                    Next t
                    x.location.X = x.location.X + _gridSizeTime
                Loop

            End If
        End If
        myPen.Dispose()
    End Sub
End Class
