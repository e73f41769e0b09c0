' Holds one editable pulse shape as an ordered list of pulsePoint objects, each with a time and a
' power, along with its run settings, display settings and undo history. Editing methods select,
' move, snap, insert and delete points while keeping the first point at index 0. Most of them end
' with draw(), which only invalidates plotArea; the painting itself is done by draw(Graphics),
' which lays down the grid, the feedback trace and then a CW level, a function-generator waveform
' or the point polyline. Selection is not a separate list but an inSelection flag on each point,
' gathered on demand through the shared isSelected predicate. Movement limits come from
' findSelectionLimits and limitTime, which measure the gaps to neighbouring points. saveUndoList
' is called before a change so that restoreUndoList can later pop the earlier point locations
' back.
Option Strict On
Option Explicit On

<Serializable()> Public Class PulseClass
    '===Public Variables==================
    Public fdbkPulse As inputPulseClass

    'the list of dataPoints
    Public pulse As New List(Of pulsePoint)
    ''' <summary>
    ''' Declared with upper bound 2, so it holds three values at indices 0 to 2.
    ''' </summary>
    Public rawVolts(2) As Double  'the output voltages to the 3 polygon axes

    '===Private Variables=================
    <NonSerialized()> Private _parent As Control       'object that the pulse object is associated with on the main form
    ''' <summary>
    ''' The resolution setter clamps this value, but it starts at 0 until set; roundToResolution
    ''' uses it as a Mod divisor, so it must be nonzero there.
    ''' </summary>
    Private _resolution As Integer      '# of microsec per pixel
    Private _frequency As Decimal       'in Hz
    Private _burstCount As Integer    'in # cycles
    Private _runMode As frmMain.runModes
    Private _title As String
    Private _backColor As System.Drawing.Color
    Private _lineColorPen As System.Drawing.Color
    Private _gridColor As System.Drawing.Color 'changed after 2.1.6
    Private _disp_zoomScroll As Integer   'setting of the zoom scroll bar (saved with pulse)
    Private _disp_timeScroll As Integer   'setting of the timeline scroll bar (saved with pulse)
    ''' <summary>
    ''' Read and written through both disp_xScale and disp_timeScale.
    ''' </summary>
    Private _disp_xScale As Single        'zoom factor (saved with pulse)
    Private _disp_uSecScale As Integer    'zoom factor (saved with pulse)
    ''' <summary>
    ''' Side of the plotting square in pixels; the constructor makes plotArea 10 pixels larger to
    ''' leave the 5-pixel margin that pulsePoint.plotPosition adds on each side.
    ''' </summary>
    Private _plotSize As Integer = 400  'area of main window used for the plot
    Private _notes As String        'variable to store notes about pulses (ver 2.1.6)
    Private _userID As String           'identifies who created this pulse file (ver 2.1.6)
    Private _cwWatts As Integer  'power level for CW runs
    Private _amplitude As Integer   'amplitude for the function generator mode  ver 2.2.3
    Private _funcGenShape As Integer  'control for shape of pulse for function generator  ver 2.2.3

    ''' <summary>
    ''' Excluded from serialization along with the parent control.
    ''' </summary>
    <NonSerialized()> Public plotArea As New PictureBox
    ''' <summary>
    ''' Each entry is a Point array of point locations pushed by saveUndoList; the stack is
    ''' serialized with the pulse.
    ''' </summary>
    Public undoStack As New Stack

    '===Public properties=================
    Public Property disp_uSecScale() As Integer
        Get
            Return _disp_uSecScale
        End Get
        Set(ByVal Value As Integer)
            _disp_uSecScale = Value
        End Set
    End Property
    Public Property disp_timeScroll() As Integer
        Get
            Return _disp_timeScroll
        End Get
        Set(ByVal Value As Integer)
            _disp_timeScroll = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same backing field as disp_xScale, so the two properties always read the same
    ''' value.
    ''' </summary>
    Public Property disp_timeScale() As Single
        Get
            Return _disp_xScale
        End Get
        Set(ByVal Value As Single)
            _disp_xScale = Value
        End Set
    End Property
    Public Property disp_xScale() As Single
        Get
            Return _disp_xScale
        End Get
        Set(ByVal Value As Single)
            _disp_xScale = Value
        End Set
    End Property
    Public Property disp_zoomScroll() As Integer
        Get
            Return _disp_zoomScroll
        End Get
        Set(ByVal Value As Integer)
            _disp_zoomScroll = Value
        End Set
    End Property
    ''' <summary>
    ''' Default property, so Me(pt) gives the point's list index, or -1 when the point is not in the
    ''' list; selectByRect and deleteSelection use it to set currentDataPoint.
    ''' </summary>
    Default Public ReadOnly Property IndexOf(ByVal pt As pulsePoint) As Integer
        Get
            Return pulse.IndexOf(pt)
        End Get
    End Property
    Public ReadOnly Property firstPt() As pulsePoint
        Get
            ' List.Item throws on an empty list, unlike lastPt, which returns Nothing.
            Return (pulse.Item(0))      'instead of using pulse.item(0) anywhere, use this "property"
        End Get
    End Property
    Public ReadOnly Property lastPt() As pulsePoint
        Get
            If pulse.Count - 1 >= 0 Then Return pulse.Item(pulse.Count - 1) Else Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Highest power among the selected points; it is 0 when nothing is selected, because the
    ''' running maximum starts at 0.
    ''' </summary>
    Public ReadOnly Property findPeakWatts() As Integer
        Get
            Dim temp As New Integer
            For Each pt As pulsePoint In theSelection()
                If pt.power > temp Then temp = pt.power
            Next
            Return temp
        End Get
    End Property
    Public Property parent() As Windows.Forms.Control
        Get
            Return _parent          'the object on the main form associated with this pulse
        End Get
        Set(ByVal value As Windows.Forms.Control)
            _parent = value
        End Set
    End Property
    Public Property lineColorPen() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            _lineColorPen = value
        End Set
        Get
            Return _lineColorPen
        End Get
    End Property
    Public Property gridColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            _gridColor = value
        End Set
        Get
            Return _gridColor
        End Get
    End Property
    Public Property backColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            _backColor = value
        End Set
        Get
            Return _backColor
        End Get
    End Property
    ''' <summary>
    ''' Reading it returns True only when no point is selected: theSelection holds only selected
    ''' points, so the loop returns False on the first one. Assigning any value, True or False,
    ''' clears every flag and disables the Insert Point menu item.
    ''' </summary>
    Public Property clearSelection() As Boolean
        Get
            For Each pt As pulsePoint In theSelection()
                If pt.inSelection Then Return False       'if any of the points are selected, return false
            Next
            Return True                                 'if all points unselected, return true
        End Get
        Set(ByVal value As Boolean)
            Dim tempList As List(Of pulsePoint) = pulse.FindAll(AddressOf isSelected)
            For Each aPoint In tempList
                aPoint.inSelection = False
            Next
            frmMain.InsertPointToolStripMenuItem.Enabled = False
        End Set
    End Property
    Public Property resolution() As Integer
        Get
            Return _resolution
        End Get
        Set(ByVal Value As Integer)
            ' Input outside _minTimeUnit to _maxTimeUnit is coerced to the nearest bound rather
            ' than rejected.
            _resolution = Math.Min(Math.Max(Value, ioFunctions._minTimeUnit), ioFunctions._maxTimeUnit)
        End Set
    End Property
    Public Property frequency() As Decimal
        Get
            Return _frequency
        End Get
        Set(ByVal Value As Decimal)
            ' Clamped into _minFrequency to _maxFrequency, then converted back to Decimal for
            ' storage.
            _frequency = CType(Math.Min(Math.Max(Value, ioFunctions._minFrequency), ioFunctions._maxFrequency), Decimal)
        End Set
    End Property
    Public ReadOnly Property getFrequencyString() As String
        Get
            ' Writes back through the frequency setter, so reading this string also clamps the
            ' stored value.
            frequency = Math.Max(0, frequency)
            ' Fewer decimals as the value grows: 5 gives 5.000, 50 gives 50.00, 500 gives 500.0,
            ' and from 1000 up one decimal is kept.
            If frequency < 10 Then Return Format(frequency, "0.000")
            If frequency < 100 Then Return Format(frequency, "#0.00")
            If frequency < 1000 Then Return Format(frequency, "##0.0")
            Return Format(frequency, "0.0")
        End Get
    End Property
    Public Property burstCount() As Integer
        Get
            Return _burstCount
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 become 1; the upper clamp at Long.MaxValue never binds for an Integer
            ' argument.
            _burstCount = CInt(Math.Min(Math.Max(Value, 1), Long.MaxValue))
        End Set
    End Property
    Public Property amplitude() As Integer
        Get
            Return _amplitude
        End Get
        Set(ByVal Value As Integer)
            ' Kept between 1 and the laser power, so the function generator always has a nonzero
            ' swing.
            _amplitude = Math.Min(Math.Max(Value, 1), ioFunctions._laserPower)
        End Set
    End Property
    Public Property funcGenShape() As Integer
        Get
            Return _funcGenShape
        End Get
        Set(ByVal Value As Integer)
            ' Only 0, 1 and 2 are kept, matching the sine, triangle and square cases in
            ' draw(Graphics); any other value is pulled to the nearest end.
            _funcGenShape = Math.Min(Math.Max(Value, 0), 2)
        End Set
    End Property
    ''' <summary>
    ''' Stored as the frmMain.runModes enum but exposed as Integer, so callers compare it against
    ''' the enum values.
    ''' </summary>
    Public Property runMode() As Integer
        Get
            Return CInt(_runMode)
        End Get
        Set(ByVal value As Integer)
            _runMode = CType(value, frmMain.runModes)
        End Set
    End Property
    Public Property title() As String
        Get
            Return _title
        End Get
        Set(ByVal Value As String)
            _title = Value
        End Set
    End Property
    Public ReadOnly Property maxTime() As Integer
        Get
            ' The same resolution times MAXRAWPOINTS product serves as the right-hand cap in
            ' limitTime, setToMousePos and findSelectionLimits.
            Return resolution * MAXRAWPOINTS
        End Get
    End Property
    Public Property notes() As String
        Get
            Return _notes
        End Get
        Set(ByVal value As String)
            _notes = value
        End Set
    End Property
    Public Property cwWatts() As Integer
        Get
            Return _cwWatts
        End Get
        Set(ByVal value As Integer)
            ' Clamped to the range 0 to laser power, so offsetSelection can add deltas freely in
            ' CW mode.
            _cwWatts = Math.Min(Math.Max(value, 0), ioFunctions._laserPower)
        End Set
    End Property
    Public ReadOnly Property totalWidth() As Double         'time of pulse in seconds
        Get
            ' Point times are microseconds, so a last point at 2500 gives 0.0025; there must be at
            ' least one point, because lastPt is Nothing on an empty list.
            Return lastPt.time * 0.000001
        End Get
    End Property

    '===Public Sub/Functions=================
    '*subroutine called when the PulseClass constructor is called (on frmMain_Load)
    'it draws a blank window, and inserts the pulse class into one of the tabs of the frmMain.
    Public Sub New(ByVal parent As Control)

        'throw an exception if called with a null parent control
        If parent Is Nothing Then Throw New System.ArgumentNullException("parent", "PulseClass must be associated with a control.")

        'the "parent" is the panel control which exists on the 3 tab pages
        'set the private variable to this parent, and then set its background color
        'finally add the pulseClass's plotArea (picture control) to the panel, and resize the plotArea
        _parent = parent
        parent.BackColor = My.Settings.defaultBkndColor
        parent.Controls.Add(plotArea)
        ' The extra 10 pixels hold the 5-pixel margins that plotPosition adds above, below and to
        ' the left.
        plotArea.SetBounds(0, 0, _plotSize + 10, _plotSize + 10)
        ' Sets the shared yScale to watts per pixel, e.g. 1000 W over 400 pixels gives 2.5;
        ' pulsePoint.plotPosition's setter and setToMousePos both use it.
        yScale = ioFunctions._laserPower / _plotSize

        'feedback data on other tabs
        fdbkPulse = New inputPulseClass
        fdbkPulse.fdbkColorPen = My.Settings.defaultFdbkColor

        'user credentials
        _userID = haspUserName
    End Sub
    '*internal subroutine -- Return true if Pt is in selection, false otherwise
    Private Shared Function isSelected(ByVal pt As pulsePoint) As Boolean
        ' Any exception, such as one from a Nothing entry, counts as not selected, so the Find and
        ' FindAll callers do not throw on such entries.
        Try
            Return (pt.inSelection)
        Catch
            Return False
        End Try
    End Function
    '*subroutine is called by the frmMain_Zoom sub; it sets inSelection flags for each point
    Public Sub selectByRect(ByVal rect As Rectangle)
        ' Without Shift the rectangle replaces the old selection; with Shift the contained points
        ' are added to it.
        If frmMain.shiftIsDown = 0 Then clearSelection = True
        For Each pt As pulsePoint In pulse
            If rect.Contains(pt.plotPosition) Then
                pt.inSelection = True
                ' After the loop, currentDataPoint holds the index of the last contained point in
                ' list order.
                currentDataPoint = Me(pt)
            End If
        Next

    End Sub
    '*function selectAll
    Public Sub selectAll()
        ' Only sets the flags; nothing is redrawn here.
        For Each pt As pulsePoint In pulse
            pt.inSelection = True
        Next
    End Sub
    '*function theSelection() - returns List of the selected points
    Public Function theSelection() As List(Of pulsePoint)
        'return all points in the selection range
        theSelection = pulse.FindAll(AddressOf isSelected)
    End Function
    '*
    Public Function firstSelected() As pulsePoint
        ' Returns Nothing when no point is selected.
        Return pulse.Find(AddressOf isSelected)
    End Function
    '*
    Public Function lastSelected() As pulsePoint
        Return pulse.FindLast(AddressOf isSelected)
    End Function
    '*
    Public Function beforePt(ByVal pt As pulsePoint) As pulsePoint
        Dim j As Integer = pulse.IndexOf(pt)

        Try
            ' For the first point the index becomes -1, and for a point not in the list it becomes
            ' -2; both make Item throw, and the catch returns Nothing.
            Return pulse.Item(pulse.IndexOf(pt) - 1)
        Catch
            Return Nothing
        End Try
    End Function
    '*
    Public Function afterPt(ByVal pt As pulsePoint) As pulsePoint
        Dim index As Integer = pulse.IndexOf(pt)
        ' A point not in the list (index -1) has no next point.
        If index < 0 Then Return Nothing
        Try
            ' The last point has no successor, so Item throws and Nothing is returned.
            Return pulse.Item(index + 1)
        Catch
            Return Nothing
        End Try
    End Function
    '*
    Public Sub addPoint(ByVal thePt As pulsePoint)
        ' The new point becomes the only selected point and the current data point.
        pulse.Add(thePt)
        clearSelection = True
        thePt.inSelection = True
        currentDataPoint = pulse.Count - 1
        draw()
    End Sub
    '*
    Public Sub addPoint(ByVal x As Single, ByVal y As Single)
        ' Sets location directly, bypassing the time and power setters, so no neighbour or
        ' laser-power clamp applies; the selection is left unchanged.
        Dim temp As New pulsePoint
        temp.location.X = CInt(x)
        temp.location.Y = CInt(y)
        Try
            pulse.Add(temp)
        Catch ex As Exception

        End Try
        draw()
    End Sub
    '*
    Public Sub deletePoint(ByVal ParamArray theItem() As Integer)       'delete a pt by index
        ' Indexes are removed one after another, so each later index refers to the already
        ' shortened list. Index 0 is skipped so that the first point stays, and a bad index is
        ' ignored.
        For Each item As Integer In theItem
            If item <> 0 Then
                Try
                    pulse.Remove(pulse.Item(item))
                Catch ex As Exception

                End Try
            End If
        Next
        draw()
    End Sub
    '*
    Public Sub deletePoint(ByVal ParamArray thePt() As pulsePoint)      'delete a point by passing reference
        For Each item As pulsePoint In thePt
            ' The first point is kept; items that are not in the list make Remove do nothing.
            If Not item.Equals(pulse.Item(0)) Then
                pulse.Remove(item)
            End If
        Next
        draw()
    End Sub
    '*
    Public Sub deleteSelection()
        ' Remembers the point before the first selected one so it can take over the selection
        ' after the deletion; this is Nothing when the first point is selected or when nothing is
        ' selected.
        Dim tempPoint = beforePt(firstSelected())
        ' The snapshot is taken before the removal, so restoreUndoList brings the deleted points
        ' back.
        saveUndoList()
        For Each item As pulsePoint In theSelection()
            If Not item.Equals(pulse.Item(0)) Then pulse.Remove(item)
            'since we know that the first point must remain visible, we don't need to check for that case
        Next
        If Not tempPoint Is Nothing Then
            tempPoint.inSelection = True
            currentDataPoint = Me(tempPoint)
        End If
        ' Raw output data is rebuilt after the point list changes, as restoreUndoList also does.
        createRawArray()
        draw()
    End Sub
    '*
    Public Sub insertPoint(ByVal beforePt As pulsePoint, ByVal thePt As pulsePoint)
        ' Inserting at beforePt's index puts thePt just ahead of it. A request to insert ahead of
        ' the first point only beeps, which keeps that point at index 0.
        If pulse.IndexOf(beforePt) = 0 Then
            Beep()
        Else
            saveUndoList()
            Try
                pulse.Insert(pulse.IndexOf(beforePt), thePt)
                beforePt.inSelection = False
                thePt.inSelection = True

            Catch ex As Exception

            End Try
            draw()
        End If
    End Sub
    '*
    Public Sub insertPoint(ByVal beforePt As Integer, ByVal thePt As pulsePoint)
        ' An out-of-range index is swallowed, leaving the list unchanged apart from the redraw.
        Try
            pulse.Insert(beforePt, thePt)
        Catch ex As Exception

        End Try
        draw()
    End Sub
    '*
    Public Sub insertPoint(ByVal beforePt As Integer, ByVal x As Single, ByVal y As Single)
        Dim temp As New pulsePoint
        ' Goes through the time setter, which asks frmMain.currentPulse.limitTime for neighbour
        ' limits; the new point is not yet in the list, so only 0 and the maximum time bound it.
        ' Power is clamped to the range 0 to laser power.
        temp.time = CInt(x)
        temp.power = CInt(y)
        pulse.Insert(beforePt, temp)
        draw()
    End Sub

    'this just offsets the points in the selection
    Public Sub offsetSelection(ByVal timeDelta As Integer, ByVal powerDelta As Integer)     '1-17-05 name changed from movePointsBy
        Dim tempList As List(Of pulsePoint) = pulse.FindAll(AddressOf isSelected)
        ' No snapshot is taken while frmMain.inStretch is set, so repeated calls during a stretch
        ' add no undo entries.
        If Not frmMain.inStretch Then
            saveUndoList()
        End If

        'CW runs only change the CW power level
        If frmMain.currentPulse.runMode = frmMain.runModes.cw Then
            frmMain.currentPulse.cwWatts += powerDelta

        Else
            ' Limits are computed once, before any point moves, so every selected point shifts by
            ' the same clamped delta and the selection keeps its shape. Example: selected powers
            ' of 200 to 800 with laser power 1000 give top 200, so a powerDelta of 300 becomes
            ' 200.
            Dim limits As fourPoints = Me.findSelectionLimits

            For Each item In tempList
                'don't allow moved first point to shift if endsToZero is set
                If My.Settings.forceEndsToZero Then
                    If item.Equals(firstPt) Then
                        Continue For
                    End If
                End If
                'the first point only allows a vertical shift
                If Not (item Is Nothing) Then
                    If Not (item.Equals(firstPt)) Then
                        If timeDelta > 0 Then
                            ' Time is changed by writing location.X directly, so limitTime is not
                            ' consulted; the clamp to limits.right and limits.left keeps the
                            ' selection between its unselected neighbours.
                            item.location.X += Math.Min(timeDelta, limits.right)
                        ElseIf timeDelta < 0 Then
                            item.location.X += Math.Max(timeDelta, limits.left)
                        End If
                    End If
                    If powerDelta > 0 Then
                        ' The power setter clamps again to the range 0 to laser power.
                        item.power += Math.Min(powerDelta, limits.top)
                    ElseIf powerDelta < 0 Then
                        item.power += Math.Max(powerDelta, limits.bottom)
                    End If

                End If
            Next
        End If
    End Sub
    '*
    Public Sub setToMousePos(ByVal thePoint As pulsePoint, ByVal absMousePos As Point)
        Dim limits As fourPoints
        Dim tempNewPosition As pulsePoint
        Dim tempYVal As Integer, tempXVal As Integer

        'temporary limits until cursor snap can be circumvented when placed between points
        limits.top = ioFunctions._laserPower
        limits.bottom = 0
        Try
            ' The left bound is the time of the point before thePoint; for the first point
            ' beforePt is Nothing, the access throws, and 0 is used.
            limits.left = Me.beforePt(thePoint).location.X
        Catch
            limits.left = 0
        End Try
        Try
            ' The right bound is the point after the last selected point, not after thePoint; when
            ' there is no successor, the catch uses the maximum time.
            limits.right = Me.afterPt(frmMain.currentPulse.lastSelected()).location.X
        Catch
            limits.right = MAXRAWPOINTS * resolution
        End Try

        ' Converts pixel to time by adding the timeline scroll offset and dividing by xScale.
        ' Example: mouse X 100, scroll 0 and xScale 0.5 give time 200.
        tempXVal = CInt((absMousePos.X + frmMain.hscrlTimeLine.Value) / xScale)
        ' Converts pixel to power measured down from the top: with laser power 1000 and yScale
        ' 2.5, mouse Y 0 gives 1000 and mouse Y 400 gives 0.
        tempYVal = CInt(ioFunctions._laserPower + absMousePos.Y * -yScale)
        tempNewPosition = New pulsePoint

        If pulse IsNot Nothing Then
            ' The first point gets X 0, because tempNewPosition starts at 0 and is left unchanged
            ' for it.
            If Not thePoint.Equals(firstPt) Then
                tempNewPosition.location.X = CInt(Math.Min(Math.Max(tempXVal, limits.left), limits.right))
            End If
            tempNewPosition.location.Y = CInt(Math.Min(Math.Max(tempYVal, limits.bottom), limits.top))
            thePoint.location = tempNewPosition.location
        End If
    End Sub
    '*
    Public Sub snapToGrid(ByVal ptList As List(Of pulsePoint))
        Dim offset As Point
        ' The limits come from the current selection even when ptList holds other points.
        Dim aLimit As fourPoints = Me.findSelectionLimits
        Dim actualX As Integer, snapPower As Boolean, gridSnap As Integer
        ' When grid snap is unchecked or disabled, only time snaps, to the resolution. A
        ' resolution of 1 already puts every integer time on that step, so the method returns.
        If Not frmMain.chkSnapToGrid.Enabled Or frmMain.chkSnapToGrid.CheckState = CheckState.Unchecked Then
            gridSnap = resolution
            If gridSnap = 1 Then Exit Sub
            snapPower = False
        Else
            snapPower = True
            ' With the grid on, time snaps to _gridSizeTime and power to _gridSizePower.
            gridSnap = _gridSizeTime
        End If
        ' A zero step would make Mod divide by zero.
        If gridSnap = 0 Then Exit Sub

        ' Each point moves by its own offset, clamped by the selection's limits computed before
        ' this loop.
        For Each aPoint As pulsePoint In ptList
            ' Rounds to the nearest step, with halves going up: with step 10, time 37 has
            ' remainder 7, which is at least 5, so it moves +3 to 40, while time 33 moves -3 to
            ' 30.
            actualX = aPoint.time Mod gridSnap
            offset.X = CInt(IIf(actualX >= gridSnap / 2, gridSnap - actualX, -actualX))
            If snapPower Then
                actualX = aPoint.power Mod _gridSizePower
                ' Power uses a strict comparison for the half, so with step 100 a power of 150
                ' rounds down to 100. When power is not snapped, offset.Y stays 0 for the whole
                ' call.
                offset.Y = CInt(IIf(actualX > _gridSizePower / 2, _gridSizePower - actualX, -actualX))
            End If

            'don't allow the selection to be moved outside of the limits
            If offset.X > 0 Then offset.X = Math.Min(offset.X, aLimit.right) _
            Else If offset.X < 0 Then offset.X = Math.Max(offset.X, aLimit.left)
            If offset.Y > 0 Then offset.Y = Math.Min(offset.Y, aLimit.top) _
            Else If offset.Y < 0 Then offset.Y = Math.Max(offset.Y, aLimit.bottom)
            If offset.X = 0 And offset.Y = 0 Then
                'do nothing
            Else
                ' Time moves directly through location, while power goes through the clamping
                ' setter.
                aPoint.location.X += offset.X
                aPoint.power += offset.Y

            End If
        Next
    End Sub
    '*
    Public Sub drawGrid(ByVal gr As Graphics)
        Dim dotWidth As Integer, tempNdx As pulsePoint
        Dim pixelsPerGridX As Double, pixelsPerGridY As Double
        Dim tempTime As Double

        ' Returns before any division if the laser power or either grid step is zero.
        If (ioFunctions._laserPower = 0) Or (ioFunctions._gridSizePower = 0) Or (_gridSizeTime = 0) Or (ioFunctions._gridSizePower = 0) Then Exit Sub
        Dim tempPen As New System.Drawing.Pen(frmMain.currentPulse.gridColor, 1)
        tempPen.DashStyle = Drawing2D.DashStyle.Dot
        Dim tempBrush As New SolidBrush(frmMain.currentPulse.gridColor)
        ' Pixels per power division: the usable height (bounds minus the 10-pixel margin) divided
        ' by the number of divisions. Example: height 410, laser power 1000 and grid 100 give 400
        ' / 10 = 40 pixels.
        pixelsPerGridY = (plotArea.Bounds.Height - 10) / (ioFunctions._laserPower / ioFunctions._gridSizePower)
        pixelsPerGridX = ioFunctions._gridSizeTime * xScale
        dotWidth = 1

        'if setting to show gridlines, draw them on 
        If frmMain.chkLineGrid.CheckState = CheckState.Checked Then

            tempNdx = New pulsePoint
            'show vertical and horizontal lines of dashes
            If ioFunctions._gridDisplayType = frmMain.GridTypes.LINES Then
                ' Lines are skipped in a direction where the divisions are 5 pixels apart or
                ' closer.
                If pixelsPerGridX > 5 Then
                    tempNdx.time = 0
                    ' A scratch pulsePoint walks the time axis one grid step at a time. Its
                    ' plotPosition applies xScale and the scroll offset, so the lines match the
                    ' points; the loop ends once it passes the right edge.
                    Do Until tempNdx.plotPosition.X >= plotArea.Bounds.Width + 10
                        gr.DrawLine(tempPen, tempNdx.plotPosition.X, 5, tempNdx.plotPosition.X, plotArea.Bounds.Height - 5)
                        tempNdx.location.X += ioFunctions._gridSizeTime
                    Loop
                End If
                If pixelsPerGridY > 5 Then
                    ' Horizontal lines run from the bottom up in pixel steps, offset by 5 for the
                    ' margin.
                    For tempTime = plotArea.Bounds.Height - 10 To 0 Step -pixelsPerGridY
                        gr.DrawLine(tempPen, 5, CInt(tempTime) + 5, plotArea.Bounds.Width - 5, CInt(tempTime) + 5)
                    Next
                End If

            ElseIf ioFunctions._gridDisplayType = frmMain.GridTypes.DOTS Then
                'show dots where the grid lines cross
                tempNdx.time = 0
                ' Dots mode has no minimum spacing check; a 1-pixel stroke is drawn at each
                ' crossing.
                Do Until tempNdx.plotPosition.X >= plotArea.Bounds.Width + 10
                    For tempTime = plotArea.Bounds.Height - 5 To 0 Step -pixelsPerGridY
                        gr.DrawLine(tempPen, tempNdx.plotPosition.X, CInt(tempTime), tempNdx.plotPosition.X + dotWidth, CInt(tempTime) + 0)
                    Next

                    tempNdx.location.X += ioFunctions._gridSizeTime
                Loop
            End If
        End If
        tempPen.Dispose()
        tempBrush.Dispose()
    End Sub

    Public Sub draw()
        ' Only marks plotArea for repainting; the rendering itself is in draw(Graphics).
        plotArea.Invalidate()
    End Sub
    '*
    Public Sub draw(ByVal gr As Graphics)

        ' This local shadows the firstPt property, so the loop reaches the property as Me.firstPt.
        Dim firstPt As Boolean = True
        Dim prevPoint As New pulsePoint
        Dim alterPen As System.Drawing.Pen = New Pen(lineColorPen, 1)
        Dim myBrush As New SolidBrush(Color.Red)
        Dim alterPenAll As System.Drawing.Pen = New Pen(Color.Red, 2)
        alterPenAll.DashStyle = Drawing2D.DashStyle.Dot
        Dim myBrush2 As SolidBrush
        Dim tempFont As Font
        Dim tempInt As Integer
        Dim tempCWpixels As Integer 'pixel position of the user-specified power in CW run
        Dim tempAmpY As Integer     'integer pixel y-value used for positive/negative amplitude in func gen
        Dim tempAmpDouble As Double, tempF As Double    'temp vars used in func gen calcs
        Dim tempPhase As Double, tempStep As Double
        Dim count As Integer, numSteps As Integer
        Dim tempX As Integer, tempY As Integer, tempNextY As Integer

        'don't try and draw if the display array is not initialized
        If frmMain.IsInitializing Then Exit Sub
        If ((frmMain.currentPulse Is Nothing) Or (gr Is Nothing)) Then Exit Sub

        ' Layers are drawn in order: background, grid, feedback trace, then the pulse on top.
        gr.Clear(backColor)
        Me.drawGrid(gr)

        '<<< feedback data
        If (numScopePoints <> 0) And (frmMain.tabUserMode.SelectedIndex = frmMain.UserModes.PulseScope Or (frmMain.chkShowFdbk.Enabled And frmMain.chkShowFdbk.Checked)) Then
            fdbkPulse.Draw(gr)
        End If
        '>>>

        If frmMain.runMode = frmMain.runModes.cw Then
            tempFont = New Font("Arial", 10, FontStyle.Bold)
            myBrush2 = New SolidBrush(Color.Blue)
            ' getPixelFromWattage turns the CW level into a pixel row; the line spans x 10 to 370,
            ' and the value is printed at its right end.
            tempCWpixels = getPixelFromWattage(_cwWatts)
            gr.DrawLine(Pens.Blue, 10, tempCWpixels, 370, tempCWpixels)
            gr.DrawString(Str(_cwWatts), tempFont, myBrush2, 370, tempCWpixels - 7)
            frmMain.updateDataPoint(True)
        ElseIf frmMain.runMode = frmMain.runModes.funcGen And Not recycleMode Then
            '--- function generator code added ver. 2.2.3
            tempFont = New Font("Arial", 10, FontStyle.Bold)
            myBrush2 = New SolidBrush(Color.Blue)
            tempCWpixels = getPixelFromWattage(_cwWatts)
            ' Half the amplitude in pixels: with height 410, amplitude 200 and laser power 1000
            ' this is 410 * 0.2 / 2 = 41.
            tempAmpY = CInt(frmMain.currentPulse.plotArea.Bounds.Height * (_amplitude / My.Settings.laserPower) / 2)
            gr.DrawLine(Pens.Blue, 10, tempCWpixels, 40, tempCWpixels)
            Select Case funcGenShape
                'Case = sine wave
                Case 0
                    'one full cycle drawn in 2-pixel steps
                    tempStep = 0.02
                    tempAmpDouble = 0
                    tempPhase = 0
                    tempF = 2 * Math.PI
                    ' The phase step is 0.02 of a full turn, so 50 steps cover exactly one cycle
                    ' across 100 pixels, from x 40 to x 140.
                    tempStep *= tempF
                    numSteps = 50
                    tempY = tempCWpixels
                    tempX = 40
                    ' count is a local that starts at 0 on every call.
                    Do While count < numSteps
                        ' The swing is amplitude/2 around cwWatts, so amplitude 200 and cwWatts
                        ' 500 give 400 to 600 W.
                        tempAmpDouble = Math.Sin(tempPhase) * (frmMain.currentPulse.amplitude / 2)
                        tempAmpDouble += frmMain.currentPulse.cwWatts
                        tempInt = CInt(tempAmpDouble)
                        tempNextY = getPixelFromWattage(tempInt)
                        gr.DrawLine(Pens.Blue, tempX, tempY, tempX + 2, tempNextY)
                        tempX += 2
                        tempY = tempNextY
                        tempPhase += tempStep
                        count += 1
                    Loop
                    ' After the cycle, the line returns to the CW level and continues flat to x
                    ' 370.
                    gr.DrawLine(Pens.Blue, tempX, tempY, tempX + 2, tempCWpixels)
                    gr.DrawLine(Pens.Blue, tempX + 2, tempCWpixels, 370, tempCWpixels)

                'Case = triangle wave
                Case 1
                    ' The triangle rises to its peak at x 65, falls to its trough at x 115 and
                    ' returns to the level at x 140, covering the same 100 pixels as the sine.
                    gr.DrawLine(Pens.Blue, 40, tempCWpixels, 65, tempCWpixels - tempAmpY)
                    gr.DrawLine(Pens.Blue, 65, tempCWpixels - tempAmpY, 115, tempCWpixels + tempAmpY)
                    gr.DrawLine(Pens.Blue, 115, tempCWpixels + tempAmpY, 140, tempCWpixels)
                    gr.DrawLine(Pens.Blue, 140, tempCWpixels, 370, tempCWpixels)

                'Case = square wave
                Case 2
                    ' The square goes high from x 40 to x 90 and low from x 90 to x 140, then
                    ' returns to the CW level.
                    gr.DrawLine(Pens.Blue, 40, tempCWpixels, 40, tempCWpixels - tempAmpY)
                    gr.DrawLine(Pens.Blue, 40, tempCWpixels - tempAmpY, 90, tempCWpixels - tempAmpY)
                    gr.DrawLine(Pens.Blue, 90, tempCWpixels - tempAmpY, 90, tempCWpixels + tempAmpY)
                    gr.DrawLine(Pens.Blue, 90, tempCWpixels + tempAmpY, 140, tempCWpixels + tempAmpY)
                    gr.DrawLine(Pens.Blue, 140, tempCWpixels + tempAmpY, 140, tempCWpixels)
                    gr.DrawLine(Pens.Blue, 140, tempCWpixels, 370, tempCWpixels)
                    gr.DrawString(Str(_cwWatts), tempFont, myBrush2, 370, tempCWpixels - 7)
            End Select

            ' The level label is printed after every shape.
            gr.DrawString(Str(_cwWatts), tempFont, myBrush2, 370, tempCWpixels - 7)
        Else
            ' Pulse mode draws a polyline through the points in list order.
            Cursor.Current = Cursors.WaitCursor
            For Each aPoint As pulsePoint In pulse
                If aPoint Is Nothing Then
                    'do nothing
                Else
                    ' The first point only seeds prevPoint; each later point draws a segment from
                    ' its predecessor.
                    If firstPt Then
                        firstPt = False
                    Else
                        gr.DrawLine(alterPen, prevPoint.plotPosition, aPoint.plotPosition)
                    End If
                    ' Point markers and handles are drawn only in the DesignEdit tab.
                    If frmMain.tabUserMode.SelectedIndex = frmMain.UserModes.DesignEdit Then
                        'generic current point on the plot
                        gr.DrawEllipse(Pens.Green, CInt(aPoint.plotPosition.X - 3), CInt(aPoint.plotPosition.Y - 3), 6, 6)
                        'mark overlapped points
                        If Not aPoint.Equals(Me.firstPt) And aPoint.location = prevPoint.location Then gr.DrawEllipse(alterPenAll, CInt(aPoint.plotPosition.X - 6), CInt(aPoint.plotPosition.Y - 6), 12, 12)
                        ' Selected points get a red fill. A segment with both ends selected gets a
                        ' grab handle at its midpoint, sized from _clickFUZZ like the hit square
                        ' in pointInFuzz.
                        If aPoint.inSelection Then
                            gr.FillEllipse(myBrush, aPoint.plotPosition.X - 3, aPoint.plotPosition.Y - 3, 6, 6)
                            If prevPoint.inSelection Then
                                Dim halfway As New pulsePoint
                                halfway = midpoint(aPoint, prevPoint)

                                Dim radius As Integer = CInt(ioFunctions._clickFUZZ / 2 - 1)
                                Dim dim2 As Integer = ioFunctions._clickFUZZ - 2
                                Dim tempRect As New Rectangle(halfway.plotPosition.X - radius, halfway.plotPosition.Y - radius, dim2, dim2)
                                Windows.Forms.ControlPaint.DrawGrabHandle(gr, tempRect, True, True)
                            End If
                        End If
                    End If
                    prevPoint = aPoint
                End If
            Next
            ' The data-point display is refreshed after drawing, in both CW and pulse modes.
            frmMain.updateDataPoint(True)
            Cursor.Current = Cursors.Default
        End If
        alterPen.Dispose() : myBrush.Dispose() : alterPenAll.Dispose()
        ' tempFont and myBrush2 are created together, only in the CW and function-generator
        ' branches; on a single-line If, both statements after Then are conditional.
        If tempFont IsNot Nothing Then tempFont.Dispose() : myBrush2.Dispose()

    End Sub
    '*
    Public Function limitTime(ByVal thePt As pulsePoint, ByVal theTime As Integer) As Integer

        Dim lower As New pulsePoint
        Dim higher As New pulsePoint
        Dim difference As pulsePoint = New pulsePoint
        Dim where As Integer
        ' Asking for time 0 on a point at power 0 leaves its time unchanged.
        If theTime = 0 And thePt.location.Y = 0 Then Return thePt.location.X


        ' beforePt returns Nothing for the first point and for points not in the list, which
        ' leaves the lower bound at 0.
        difference = Me.beforePt(thePt)
        If difference Is Nothing Then
            lower.location.X = 0
        Else
            lower = difference
        End If

        difference = Me.afterPt(thePt)
        If difference Is Nothing Then
            higher.location.X = MAXRAWPOINTS * resolution
        Else
            higher = difference
        End If

        ' Keeps the time between the neighbouring points. Without a next point the cap is 128000 *
        ' resolution.
        where = Math.Min(Math.Max(theTime, lower.location.X), higher.location.X)

        ' Example: neighbours at 100 and 300 turn a request for 350 into 300 and a request for 50
        ' into 100.
        Return where
    End Function
    '*
    Public Sub validate()

        Dim firstPt As Boolean = True

        Dim prevPoint As pulsePoint = New pulsePoint

        ' Forces the times to be non-decreasing in list order by raising each point to its
        ' predecessor's time, so 0, 200, 150, 400 becomes 0, 200, 200, 400; no point is ever moved
        ' earlier.
        For Each thePoint As pulsePoint In pulse
            If firstPt Then
                firstPt = False
            Else
                If thePoint.location.X < prevPoint.location.X Then
                    thePoint.location.X = prevPoint.location.X
                End If
            End If

            prevPoint = thePoint
        Next

    End Sub
    '*
    Public Function findSelectionLimits() As fourPoints
        ' Returns how far the selection may move: left (zero or negative) and right are the time
        ' gaps to the unselected neighbours, and top and bottom are the power headroom up to the
        ' laser power and down to 0.
        Dim tempList As List(Of pulsePoint) = pulse.FindAll(AddressOf isSelected)
        Dim first As pulsePoint, last As pulsePoint
        Dim temp As New fourPoints
        ' high starts at 0 and low at MaxValue, so the first selected point sets both.
        Dim low As Integer = Integer.MaxValue, high As Integer
        For Each item As pulsePoint In tempList
            low = Math.Min(item.location.Y, low)
            high = Math.Max(item.location.Y, high)
        Next
        first = pulse.Find(AddressOf isSelected)
        last = pulse.FindLast(AddressOf isSelected)

        'this is the case if moving a selection past the end point 
        If first Is Nothing Or last Is Nothing Then Return temp


        'If moving first point of pulse, return 0 for limit
        If tempList.Item(0).Equals(pulse.Item(0)) Then
            temp.left = 0
        Else
            ' Example: a previous point at 100 and a first selected point at 150 give left = -50.
            temp.left = beforePt(frmMain.currentPulse.firstSelected()).location.X - first.location.X
        End If

        'account for extreme case where the current ending point is out of range
        Try
            ' A next point at 400 and a last selected point at 300 give right = 100; when the last
            ' point is selected, afterPt is Nothing, the access throws, and the maximum time is
            ' used.
            temp.right = afterPt(frmMain.currentPulse.lastSelected()).location.X - last.location.X
        Catch
            temp.right = MAXRAWPOINTS * resolution
        End Try

        ' Example: selected powers of 200 to 800 with laser power 1000 give top 200 and bottom
        ' -200.
        temp.top = _laserPower - high
        temp.bottom = 0 - low

        Return temp

    End Function
    '*
    Private Function pointInFuzz(ByVal where As Point, ByVal pt As pulsePoint) As Boolean
        Dim blackBoxSize As Integer
        ' The square is _clickFUZZ pixels wide and starts radius pixels above and to the left of
        ' the point's pixel position; Rectangle.Contains excludes its right and bottom edges.
        Dim radius As Integer = CInt(ioFunctions._clickFUZZ / 2)

        blackBoxSize = ioFunctions._clickFUZZ

        If pt IsNot Nothing Then
            Dim tempRect As New Rectangle(pt.plotPosition.X - radius, pt.plotPosition.Y - radius, blackBoxSize, blackBoxSize)
            Return tempRect.Contains(where)
        Else
            Return False
        End If
    End Function
    '*
    Public Function onLine(ByVal where As Point) As Boolean
        Dim tempFlag As Boolean = False
        Dim pt As New pulsePoint, midPt As New pulsePoint

        ' Walks consecutive pairs, and a click inside the fuzz square of a segment's midpoint
        ' counts as on that line. The first matching pair is stored in ptIsOnLine as L and R.
        For Each pt2 As pulsePoint In pulse
            If tempFlag Then
                ' The midpoint is in data coordinates; pointInFuzz converts it to pixels through
                ' plotPosition.
                midPt = midpoint(pt, pt2)
                If pointInFuzz(where, midPt) Then
                    ptIsOnLine.R = pt2
                    ptIsOnLine.L = pt
                    Return True
                End If
            Else
                tempFlag = True
            End If
            pt = pt2
        Next

        Return False

    End Function
    '*
    Public Sub roundToResolution()

        For Each item In pulse
            ' Rounds each time to the nearest multiple of resolution, with halves going up: with
            ' resolution 4, time 6 becomes 8 and time 5 becomes 4. Writes location.X directly, so
            ' no neighbour limit is applied.
            Dim remainder As Integer = item.time Mod resolution
            If remainder >= resolution / 2 Then
                item.location.X += resolution - remainder
            Else
                item.location.X -= remainder
            End If
        Next

    End Sub
    '*
    Public Function findPoint(ByVal where As Point) As pulsePoint
        Dim tempFlag As Boolean = False
        Dim pt As New pulsePoint
        Dim radius As Integer = CInt(ioFunctions._clickFUZZ / 2)
        Dim max1 As Integer, min1 As Integer, min2 As Integer, max2 As Integer
        ' Uses an inclusive square of plus or minus radius pixels. Among consecutive matching
        ' points, such as stacked ones, the last of the first run wins, because the scan stops at
        ' the first miss after a hit.
        For Each pt In pulse
            max1 = pt.plotPosition.X + radius
            min1 = pt.plotPosition.X - radius
            max2 = pt.plotPosition.Y + radius
            min2 = pt.plotPosition.Y - radius

            If where.X <= max1 And where.X >= min1 And where.Y >= min2 And where.Y <= max2 Then
                If Not tempFlag Then tempFlag = True
                findPoint = pt
            ElseIf tempFlag Then
                Exit For
            End If

        Next

        If tempFlag Then
            Return findPoint
        Else : Return Nothing
        End If
    End Function
    '*
    Public Function midpoint(ByVal pt1 As pulsePoint, ByVal pt2 As pulsePoint) As pulsePoint
        If pt1 Is Nothing Or pt2 Is Nothing Then Return Nothing
        midpoint = New pulsePoint
        ' Works in data coordinates, and CInt rounds halves to even, so (0,0) and (5,3) give
        ' (2,2).
        midpoint.location.X = CInt(pt1.location.X + (pt2.location.X - pt1.location.X) / 2)
        midpoint.location.Y = CInt(pt1.location.Y + (pt2.location.Y - pt1.location.Y) / 2)
    End Function
    '*
    Public Sub fixFirstPoint()
        If My.Settings.forceEndsToZero Then
            ' Writes location directly, so only the power changes and nothing is redrawn.
            firstPt.location.Y = 0

        End If
    End Sub
    '*
    Public Sub fixLastPoint()
        Try
            ' Two identical end points collapse into one by removing the one before last. The first
            ' point is never removed, so a pulse of two points or fewer is left as it is.
            If pulse.Count > 2 AndAlso lastPt.location.Equals(pulse.Item(pulse.Count - 2).location) Then
                ' Calls the Integer overload, which removes by index and redraws; the index here
                ' is at least 1, so its first-point guard does not block it.
                deletePoint(pulse.Count - 2)
                ' Keeps currentDataPoint on the same last point after the list shrinks by one.
                currentDataPoint -= 1
            End If

        Catch ex As Exception

        End Try
        ' After the end is forced to zero power, the selection is snapped to the grid.
        If My.Settings.forceEndsToZero Then
            lastPt.location.Y = 0
            snapToGrid(theSelection)
        End If
    End Sub
    '*
    Public Sub clear()

        pulse.Clear()
        ' Resets the shared feedback sample count, so draw(Graphics) stops drawing the feedback
        ' trace.
        numScopePoints = 0
        ' Resets to a single origin point through the Single overload, which also schedules a
        ' redraw, so clear never leaves the pulse empty.
        addPoint(0, 0)
        pulse.Item(0).inSelection = True
        currentDataPoint = 0
    End Sub
    '*
    Public Function getSelectionRect() As Rectangle
        ' Both indexes are -1 when nothing is selected, and Exit Function then returns an all-zero
        ' Rectangle.
        Dim beginSelect As Integer = Me.IndexOf(Me.firstSelected)
        Dim endSelect As Integer = Me.IndexOf(Me.lastSelected)
        If beginSelect < 0 Or endSelect < 0 Then Exit Function

        Dim index As Integer
        Dim max As Integer = Integer.MinValue, min As Integer = Integer.MaxValue
        ' The height spans every point between the first and last selected ones, selected or not;
        ' the width runs from the first to the last selected point in pixels.
        For index = beginSelect To endSelect
            min = Math.Min(Me.pulse.Item(index).plotPosition.Y, min)
            max = Math.Max(Me.pulse.Item(index).plotPosition.Y, max)
        Next

        Dim first As pulsePoint = Me.pulse.Find(AddressOf isSelected)
        Dim last As pulsePoint = Me.pulse.FindLast(AddressOf isSelected)

        If first Is Nothing Or last Is Nothing Then Exit Function

        Return New Rectangle(first.plotPosition.X, min, last.plotPosition.X - first.plotPosition.X, _
                             max - min)
    End Function
    '*
    Public Sub saveUndoList()         'keep the last changes in the undoList (up to undoMaxSize)
        Dim index As Integer
        ' The array has Count + 1 slots because VB array bounds are upper limits; restoreUndoList
        ' stops one short of the upper bound, which skips the spare slot.
        Dim undoItem(pulse.Count) As Point
        ' Sets the shared dirty flag every time a snapshot is taken.
        dirty = True

        For index = 0 To pulse.Count - 1
            undoItem(index) = pulse.Item(index).location
        Next
        ' At the cap, the oldest entry is dropped. Popping everything into newStack reverses the
        ' order so the oldest is on top; one Pop discards it, and pushing back restores the order.
        ' Example with cap 3 and stack C,B,A (top first): newStack becomes A,B,C, A is removed,
        ' and C ends on top again. Loop bounds are read once, so the shrinking Count does not cut
        ' the loops short.
        If Me.undoStack.Count = My.Settings.undoMaxSize Then
            'unpack undostack and chop top off, put back
            Dim newStack As New Stack
            For index = 0 To Me.undoStack.Count - 1
                newStack.Push(Me.undoStack.Pop())
            Next
            'remove the oldest item in the stack
            newStack.Pop()
            For index = 0 To newStack.Count - 1
                Me.undoStack.Push(newStack.Pop())
            Next
        End If
        undoStack.Push(undoItem)
    End Sub
    '*
    Public Sub restoreUndoList()
        ' With nothing to undo, the pulse is left untouched.
        If Me.undoStack.Count = 0 Then Exit Sub
        Dim undoItem() As Point
        Dim index As Integer
        'this only gets called on a control-z, so clear the list and start over
        pulse.Clear()
        ' Snapshots hold only locations, so selection flags are not restored.
        undoItem = CType(undoStack.Pop(), Point())
        For index = 0 To undoItem.GetUpperBound(0) - 1
            ' The list was just cleared, so index always equals pulse.Count and each location is
            ' appended through addPoint, which redraws each time.
            If index = pulse.Count Then
                addPoint(undoItem(index).X, undoItem(index).Y)
            Else : pulse.Item(index).location = undoItem(index)
            End If
        Next
        createRawArray()
        draw()
    End Sub

End Class
