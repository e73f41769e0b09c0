' Event handlers and helpers for the main form's numeric entry boxes, notes box, scroll bars, zoom
' fitting and drag-selection frame. Editable boxes share one pattern. Enter highlights the box and
' records it in tbHasFocus, KeyDown filters keys, and Leave parses the text into the current pulse
' or settings and then redraws. Escape clears tbHasFocus, so the following Leave discards the
' edit. The zoom bar maps its value v to xScale = 2^v * 0.01. After fit sets an arbitrary xScale,
' fitWasClicked makes the next zoom change snap to the nearest power-of-two level in the scroll
' direction. scrollingTime stops autoSizeTimeScroll from resizing the timeline while the user is
' moving it.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Imports System.Math
Imports OpenLayers


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Input TextBox key handlers"

    'Handles the numeric text boxes that the user is allowed to modify with the keyboard.

    Private Sub pointData_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles tbSetFrequency.KeyDown, tbSetBurstCount.KeyDown, tbWattageSet.KeyDown, tbTimeSet.KeyDown, tbDataPoint.KeyDown
        ' Ignores the key events that control setup raises while IsInitializing is set.
        If IsInitializing Then Exit Sub

        If justQuery And eventArgs.KeyCode = Keys.Enter Then
            eventArgs.SuppressKeyPress = True  'use Enter key to set focus to pulse plot
            tabPulsePlots.Focus()
            eventArgs.Handled = True
        End If

        ' Escape clears tbHasFocus before focus moves away, so pointData_Leave stops at its
        ' tbHasFocus check and the typed text is never applied.
        If eventArgs.KeyCode = Keys.Escape Then
            If Not tbHasFocus Is Nothing Then
                tbHasFocus.BackColor = Color.White
                eventArgs.Handled = True
                tabPulsePlots.SelectedTab.Focus()
                tbHasFocus = Nothing
                escapePressed = True
            End If
            Exit Sub
        End If
        ' Empty cases let digits, sign keys, the decimal point and editing keys through;
        ' SuppressKeyPress drops every other key, Enter included, before it reaches the box.
        Select Case eventArgs.KeyCode
            Case Keys.D0 To Keys.D9
            Case Keys.NumPad0 To Keys.NumPad9
            Case Keys.Add, Keys.Subtract, Keys.Decimal, Keys.OemPeriod, Keys.OemMinus, Keys.Oemplus
            Case Keys.Back, Keys.Left, Keys.Right, Keys.Delete
            Case Else
                eventArgs.SuppressKeyPress = True
        End Select
    End Sub

#End Region

    Private Sub pointData_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbSetFrequency.Enter, tbSetBurstCount.Enter, tbWattageSet.Enter, tbTimeSet.Enter, tbDataPoint.Enter
        If IsInitializing Then Exit Sub

        ' The box stays in tbHasFocus until Leave, Escape or finishEdit clears it; the Leave
        ' handlers use it to know which value to parse.
        tbHasFocus = CType(eventSender, System.Windows.Forms.TextBox)
        tbHasFocus.BackColor = Color.Yellow
        tbHasFocus.SelectionStart = 0
        ' Selecting the whole text, up to 100 characters, makes the first typed key replace the
        ' old value.
        tbHasFocus.SelectionLength = 100
    End Sub

    Private Sub pointData_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbSetFrequency.Leave, tbSetBurstCount.Leave, tbWattageSet.Leave, tbTimeSet.Leave, tbDataPoint.Leave
        If IsInitializing Then Exit Sub
        ' Without a current pulse there is nothing to edit, so the highlight is also left as it
        ' is.
        If currentPulse Is Nothing Then Exit Sub
        If tbHasFocus Is Nothing Then Exit Sub

        tbHasFocus.BackColor = Color.White

        ' When justQuery is set, the flag is only cleared and the pulse stays unchanged, but
        ' finishEdit still runs.
        If justQuery Then
            justQuery = False  'user hit Enter key, just return current values without making changes
        Else
            dirty = True
            Dim tokens() As String
            Dim label As String

            ' Only the text before the first space is used, so "+5 us" is read as "+5".
            tokens = Split(LTrim(tbHasFocus.Text), " ", 2)
            label = Trim(tokens(0))
            If label = "" Then GoTo finishEdit

            Dim thisChar As Char
            ' A leading "+" or "-" makes the entry a relative shift; anything else is an absolute
            ' value.
            thisChar = CType(Mid(label, 1, 1), Char)
            Dim hwResponse As Integer
            If thisChar = "+" Then 'incremental shift
                ' The "+" is stripped before Val; in the "-" branch the sign stays in the text, so
                ' Val returns a negative step that is still added.
                label = Mid(label, 2, Len(label))
                If tbHasFocus.Equals(tbTimeSet) Then
                    ' The step is converted from display units into internal time units, then
                    ' falls through to offsetSelection below.
                    hwResponse = Val(label) / timeScale
                ElseIf tbHasFocus.Equals(tbWattageSet) Then
                    hwResponse = Val(label)
                ElseIf tbHasFocus.Equals(tbDataPoint) Then
                    ' For the point index, "+3" with currentDataPoint 4 gives 7, which is clamped
                    ' to the point range further down.
                    hwResponse = currentDataPoint + Val(label)
                ElseIf tbHasFocus.Equals(tbSetFrequency) Then
                    currentPulse.frequency += Val(label)
                    tbSetFrequency.Text = currentPulse.getFrequencyString
                    GoTo finishEdit
                ElseIf tbHasFocus.Equals(tbSetBurstCount) Then
                    currentPulse.burstCount += Val(label)
                    tbSetBurstCount.Text = Str(currentPulse.burstCount)
                    GoTo finishEdit
                ElseIf tbHasFocus.Equals(tbWattageSet) Then
                    hwResponse = Val(label)
                End If
            ElseIf thisChar = "-" Then 'incremental shift
                If tbHasFocus.Equals(tbTimeSet) Then
                    hwResponse = Val(label) / timeScale
                ElseIf tbHasFocus.Equals(tbWattageSet) Then
                    hwResponse = Val(label)
                ElseIf tbHasFocus.Equals(tbDataPoint) Then
                    hwResponse = currentDataPoint + Val(label)
                ElseIf tbHasFocus.Equals(tbSetFrequency) Then
                    currentPulse.frequency += Val(label)
                    tbSetFrequency.Text = currentPulse.getFrequencyString
                    GoTo finishEdit
                ElseIf tbHasFocus.Equals(tbSetBurstCount) Then
                    currentPulse.burstCount += Val(label)
                    tbSetBurstCount.Text = Str(currentPulse.burstCount)
                    GoTo finishEdit
                End If
            Else 'absolute shift
                If tbHasFocus.Equals(tbTimeSet) Then
                    hwResponse = Val(label) / timeScale
                    ' With one selected point the time is written straight to that point, so its
                    ' neighbours do not move.
                    If Not justQuery And (currentPulse.theSelection.Count = 1) Then
                        currentPulse.pulse.Item(currentDataPoint).time = hwResponse
                        GoTo updatePlot 'isolate single points without left/right shift
                    End If
                    'Offset all selected points
                    hwResponse -= currentPulse.lastSelected.location.X

                ElseIf tbHasFocus.Equals(tbWattageSet) Then

                    ' When forceEndsToZero is set, the first point's power cannot be edited; the
                    ' box goes back to the stored power.
                    If My.Settings.forceEndsToZero And currentDataPoint = 0 Then
                        Beep()
                        tbWattageSet.Text = CStr(currentPulse.pulse(currentDataPoint).power)
                        GoTo finishEdit
                    End If

                    hwResponse = Val(label)
                    If Not justQuery And (currentPulse.theSelection.Count = 1) Then
                        currentPulse.pulse.Item(currentDataPoint).power = hwResponse
                        GoTo updatePlot 'isolate single points without up/down shift
                    End If
                    ' As with time, a multi-point edit becomes an offset, here relative to the
                    ' pulse's peak watts, so the peak lands on the typed value.
                    hwResponse -= currentPulse.findPeakWatts
                ElseIf tbHasFocus.Equals(tbDataPoint) Then
                    hwResponse = Val(label)
                ElseIf tbHasFocus.Equals(tbSetFrequency) Then
                    Try
                        ' Double.Parse throws on unreadable text, so a bad entry beeps and leaves
                        ' the frequency unchanged.
                        currentPulse.frequency = Double.Parse(label)
                    Catch ex As Exception
                        Beep()
                        ' The box shows the kept rate, which funcGenConfig parses.
                        tbSetFrequency.Text = currentPulse.getFrequencyString
                    End Try
                    GoTo finishEdit
                ElseIf tbHasFocus.Equals(tbSetBurstCount) Then
                    Try
                        ' A failed parse keeps the old count; the box and the saved setting are
                        ' refreshed from the kept count either way.
                        currentPulse.burstCount = Double.Parse(label)
                    Catch ex As Exception
                        Beep()
                    End Try
                    tbSetBurstCount.Text = Str(currentPulse.burstCount)
                    My.Settings.burstCount = currentPulse.burstCount
                    GoTo finishEdit
                End If
            End If

            If justQuery Then
                lResponse = hwResponse
                GoTo finishEdit
            End If

            ' Time and power offsets go to offsetSelection only while clearSelection reads False.
            If Not currentPulse.clearSelection And tbHasFocus.Equals(tbTimeSet) Then
                currentPulse.offsetSelection(hwResponse, 0)
            ElseIf Not currentPulse.clearSelection And tbHasFocus.Equals(tbWattageSet) Then
                currentPulse.offsetSelection(0, hwResponse)
            ElseIf tbHasFocus.Equals(tbDataPoint) Then
                ' Clamps the index to 0..Count-1; with 10 points, 15 becomes 9 and -3 becomes 0.
                currentDataPoint = Min(Max(0, hwResponse), currentPulse.pulse.Count - 1)
                tbDataPoint.Text = Str(currentDataPoint)
                updateDataPoint(True)
                ' The new current point becomes the only selected point.
                currentPulse.clearSelection = True
                currentPulse.pulse(currentDataPoint).inSelection = True
            End If

updatePlot:
            ' Both the relative path and the single-point path end here to redraw and refresh the
            ' point fields.
            currentPulse.draw()
            updateDataPoint(True)

        End If
finishEdit:
        ' Every exit path arrives here, so the raw output array is rebuilt and the overlay is
        ' tested even after a refused or queried edit.
        createRawArray()
        tbHasFocus = Nothing
        testOverlay()
        ' In burst mode the pulser is initialised again, so a changed frequency or burst count
        ' takes effect.
        If currentPulse.runMode = runModes.BURST Then initPulser()
    End Sub

    Private Sub numericTb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbWattsPerVolt.Enter, tbGridPower.Enter, tbGridTime.Enter, tbMinTimeRes.Enter, tbLaserWattage.Enter
        If IsInitializing Then Exit Sub

        tbHasFocus = CType(eventSender, System.Windows.Forms.TextBox)
        tbHasFocus.BackColor = Color.Yellow
        tbHasFocus.SelectionStart = 0
        tbHasFocus.SelectionLength = 100
    End Sub
    Private Sub numericTb_KeyDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles tbWattsPerVolt.KeyDown, tbGridPower.KeyDown, tbGridTime.KeyDown, tbMinTimeRes.KeyDown, tbLaserWattage.KeyDown
        If IsInitializing Then Exit Sub

        If eventArgs.KeyCode = Keys.Escape Then
            If Not tbHasFocus Is Nothing Then
                tbHasFocus.BackColor = Color.White
                eventArgs.Handled = True
                tabPulsePlots.SelectedTab.Focus()
                tbHasFocus = Nothing
                escapePressed = True
            End If
            Exit Sub
        End If
        ' Sign keys are absent here because each of these values is clamped to a positive minimum
        ' on Leave.
        Select Case eventArgs.KeyCode
            Case Keys.D0 To Keys.D9
            Case Keys.NumPad0 To Keys.NumPad9
            Case Keys.Decimal, Keys.OemPeriod
            Case Keys.Back, Keys.Left, Keys.Right, Keys.Delete
            Case Else
                eventArgs.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub numericTb_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbWattsPerVolt.Leave, tbGridPower.Leave, tbGridTime.Leave, tbMinTimeRes.Leave, tbLaserWattage.Leave
        If IsInitializing Then Exit Sub

        If Not tbHasFocus Is Nothing Then
            dirty = True
            tbHasFocus.BackColor = Color.White
            If tbHasFocus.Equals(tbGridTime) Then
                ' Grid time is stored in internal units and shown in display units; with timeScale
                ' 1000, typing 2 gives 0.002, which is raised to 1 and shown back as 1000.
                _gridSizeTime = Max(1.0#, Val(tbGridTime.Text) / timeScale)
                My.Settings.gridSizeTime = _gridSizeTime
                tbGridTime.Text = Str(_gridSizeTime * timeScale)

            ElseIf tbHasFocus.Equals(tbGridPower) Then
                _gridSizePower = Max(1.0#, Val(tbGridPower.Text))
                My.Settings.gridSizePower = _gridSizePower
                tbGridPower.Text = Str(_gridSizePower)

            ElseIf tbHasFocus.Equals(tbLaserWattage) Then
                _laserPower = Max(1.0#, Val(tbLaserWattage.Text))
                My.Settings.laserPower = _laserPower
                tbLaserWattage.Text = Str(_laserPower)
                ' yScale is watts per plot pixel, using the plot height minus a 10-pixel margin;
                ' 1000 W on a 510-pixel plot gives 2.
                yScale = _laserPower / (currentPulse.plotArea.Bounds.Height - 10)
                ' wattsPerVolt follows the same full-scale laser power, spread over _DACoutFSV.
                wattsPerVolt = _laserPower / _DACoutFSV
                createRawArray()
                updateFdbkScale()

            ElseIf tbHasFocus.Equals(tbMinTimeRes) Then
                currentPulse.resolution = Val(tbMinTimeRes.Text)
                ' The resolution is kept at 2 or more, and the raw array and maximum pulse width
                ' are recomputed from it.
                currentPulse.resolution = Max(2, currentPulse.resolution) 'no point in plotting single data points
                tbMinTimeRes.Text = Str(currentPulse.resolution)
                createRawArray()
                updateMaxPw()
            ElseIf tbHasFocus.Equals(tbWattsPerVolt) Then
                My.Settings.fdbkWattsPerVolt = Max(1.0#, Val(tbWattsPerVolt.Text))
                _fdbkWattsPerVolt = My.Settings.fdbkWattsPerVolt
                tbWattsPerVolt.Text = Str(My.Settings.fdbkWattsPerVolt)
                updateFdbkScale()
            End If
            currentPulse.draw()
            tbHasFocus = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the longest pulse the raw array can hold as resolution times MAXRAWPOINTS. The
    ''' time grid is reset when auto grid is checked or when the grid has become finer than the
    ''' resolution.
    ''' </summary>
    Public Sub updateMaxPw()
        tbMinTimeRes.Text = Str(currentPulse.resolution)
        maxPW = currentPulse.resolution * MAXRAWPOINTS
        lblMaxPulseWidth.Text = PulseTrainDialog.getTimeString(maxPW)
        If autoTimeGridCheck.Checked Or _gridSizeTime < currentPulse.resolution Then forceGridChange()
    End Sub
    Public Sub forceGridChange()
        ' The grid label equals the resolution, scaled by 0.001 when disp_uSecScale is nonzero;
        ' resolution 2 with scale 0 gives "2.000".
        Dim gridSizeLabel As Double = currentPulse.resolution * IIf(currentPulse.disp_uSecScale = 0, 1, 0.001)
        tbGridTime.Text = String.Format("{0:F3}", gridSizeLabel)
        ' The new text is applied as numericTb_Leave applies a typed grid time, without moving focus.
        _gridSizeTime = Max(1.0#, Val(tbGridTime.Text) / timeScale)
        My.Settings.gridSizeTime = _gridSizeTime
    End Sub

    Private Sub tbNotes_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNotes.Enter
        ' While editing is locked, focus is pushed to Frame1, so the notes cannot be entered.
        If IsInitializing Or My.Settings.lockEditing Then Frame1.Focus() : Exit Sub
        tbNotes.Text = currentPulse.notes
        tbHasFocus = CType(sender, TextBox)
        ' The box grows to four text lines while editing and shrinks back on Leave.
        tbNotes.Height = tbNotes.PreferredHeight * 4
        tbNotes.SelectionStart = tbNotes.TextLength 'Text caret starts at end of text
        tbNotes.Refresh()
    End Sub

    Private Sub tbNotes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNotes.KeyDown
        ' While editing is locked, keystrokes are dropped.
        If My.Settings.lockEditing Then e.SuppressKeyPress = True : Exit Sub

        If e.KeyCode = Keys.Escape Then
            currentPulse.plotArea.Focus()
        End If
        dirty = True
    End Sub

    Private Sub tbNotes_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNotes.Leave
        tbNotes.Height = tbNotes.PreferredHeight
        tbNotes.SelectionStart = 0
        tbNotes.ScrollToCaret()
        ' The notes are copied into the pulse only on Leave; Enter reloads the box from the pulse.
        currentPulse.notes = tbNotes.Text
        tbHasFocus = Nothing
        dirty = True
    End Sub

    ''' <summary>
    ''' Returns the zoom bar value whose level 2^v * 0.01 is nearest xScale in the given direction.
    ''' For dir &lt; 0 it is the highest level not above xScale, otherwise the lowest level not
    ''' below it. With xScale 0.3 and a minimum of 0 the levels run 0.01, 0.02 … 0.16, 0.32, so down
    ''' gives 4 and up gives 5. When no level qualifies, the function returns 0.
    ''' </summary>
    Private Function fixTimeScaleScroll(ByVal dir As Int32) As Int32
        Dim maxScroll As Int32
        Dim candidateScale As Int32
        Dim candidateXscale As Decimal
        If dir < 0 Then
            maxScroll = hscrlZoom.Maximum
            For candidateScale = maxScroll To hscrlZoom.Minimum Step -1
                candidateXscale = 2 ^ candidateScale * 0.01
                If candidateXscale - xScale <= 0 Then
                    fixTimeScaleScroll = candidateScale
                    Exit Function
                End If
            Next
        Else
            maxScroll = hscrlZoom.Maximum
            For candidateScale = hscrlZoom.Minimum To maxScroll
                candidateXscale = 2 ^ candidateScale * 0.01
                If candidateXscale - xScale >= 0 Then
                    fixTimeScaleScroll = candidateScale
                    Exit Function
                End If
            Next
        End If
    End Function

    Private Sub hscrlZoom_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hscrlZoom.Scroll
        If IsInitializing Then Exit Sub

        ' Redraws at the zoom that ValueChanged has already set; the Scroll event comes after
        ' ValueChanged.
        currentPulse.draw()
        updateTimeLabels()
        scrollingTime = False
    End Sub

    'The Scroll event doesn't fire when the scroll bar's value is changed programmatically
    Private Sub hscrlZoom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hscrlZoom.ValueChanged
        If IsInitializing Then Exit Sub

        ' After a fit, xScale lies between levels. The first zoom move snaps to the nearest level
        ' in the direction of the move instead of jumping to the bar's old value.
        If fitWasClicked Then
            fitWasClicked = False
            Dim newScrollValue As Int32
            If lastZoomValue > hscrlZoom.Value Then
                newScrollValue = fixTimeScaleScroll(-1)
            ElseIf lastZoomValue < hscrlZoom.Value Then
                newScrollValue = fixTimeScaleScroll(+1)
            Else
                Exit Sub
            End If

            ' Setting Value here raises ValueChanged again. fitWasClicked is already False, so
            ' that nested call just recomputes xScale from the snapped value.
            hscrlZoom.Value = Min(Max(hscrlZoom.Minimum, newScrollValue), hscrlZoom.Maximum)
        End If

        xScale = (2 ^ hscrlZoom.Value) * 0.01
        If xScale = 0 Then xScale = 1
        lastZoomValue = hscrlZoom.Value
        scrollingTime = False
    End Sub

    Private Sub hscrlTimeLine_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hscrlTimeLine.Enter
        If IsInitializing Then Exit Sub

        ' While the timeline has focus or is being dragged, scrollingTime is set so
        ' autoSizeTimeScroll leaves its Maximum alone.
        scrollingTime = True
    End Sub

    Private Sub hscrlTimeLine_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hscrlTimeLine.Leave
        If IsInitializing Then Exit Sub

        scrollingTime = False
    End Sub

    Private Sub hscrlTimeLine_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hscrlTimeLine.Scroll
        If IsInitializing Then Exit Sub

        scrollingTime = True
        updateTimeLabels()
        currentPulse.draw()
    End Sub
    Private Sub hscrlTimeLine_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hscrlTimeLine.Validated
        scrollingTime = False
    End Sub
    ''' <summary>
    ''' Sizes the timeline bar to the plot's full width in pixels at the current zoom.
    ''' </summary>
    Public Sub autoSizeTimeScroll()
        If scrollingTime Then Exit Sub

        Try
            Dim lastLocationTime As Int32
            If tabUserMode.SelectedIndex = UserModes.PulseScope Then
                ' In PulseScope mode the extent is the number of feedback samples times resolution
                ' times xScale; otherwise it is the last point's time times xScale.
                lastLocationTime = currentPulse.resolution * (UBound(currentPulse.fdbkPulse.fbkPulseVolts) + 1) * xScale
            Else
                lastLocationTime = currentPulse.lastPt.time * xScale
            End If
            ' Extents up to &H7FFD are clamped into 1..32000 for the bar. Larger ones leave the
            ' bar unchanged and label the zoom frame as over-zoomed in orange.
            If lastLocationTime < &H7FFD Then
                hscrlTimeLine.Maximum = inRangeInt(lastLocationTime, 1, 32000)
                If frameZoom.ForeColor <> SystemColors.ControlText Then _
                    frameZoom.ForeColor = SystemColors.ControlText
            Else
                frameZoom.ForeColor = Color.Orange
                frameZoom.Text = "OVERZOOM (" & Format(xScale, "#.###") & ")"
            End If
        Catch ex As Exception
            ' Any exception, such as an overflow when the extent is converted to Int32, is only
            ' written to debug output.
            Debug.Print("autoSizeTimeScroll failed: " & ex.Message)
        End Try
    End Sub

    Private Sub hscrlPulseInoffset_Change(ByVal newScrollValue As Int32)
        If IsInitializing Then Exit Sub

        lblPulseInOffset.Text = newScrollValue
        My.Settings.pulseInPlotOffset = hscrlPulseInoffset.Value

        currentPulse.draw()
    End Sub

    Private Sub hscrlPulseInoffset_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hscrlPulseInoffset.Scroll
        If IsInitializing Then Exit Sub

        ' Only the final EndScroll value is applied, so dragging does not save and redraw at every
        ' step.
        Select Case eventArgs.Type
            Case ScrollEventType.EndScroll
                hscrlPulseInoffset_Change(eventArgs.NewValue)
            Case Else
        End Select
    End Sub

    Public Sub fitFdbk()
        Dim fbkLength As Integer
        Try
            ' UBound throws when the feedback array is absent; there is then nothing to fit.
            fbkLength = UBound(currentPulse.fdbkPulse.fbkPulseVolts) + 1
        Catch ex As Exception
            Exit Sub
        End Try

        If fbkLength > 0 Then
            Me.hscrlTimeLine.Value = 0
            ' Fits all feedback samples into plotSize; 400 samples at resolution 2 on an 800-pixel
            ' plot give xScale 1.
            xScale = plotSize / (fbkLength * currentPulse.resolution)
            ' A quotient above Decimal.MaxValue, or one equal to zero, resets the scale to 1, so
            ' the zoom stays finite and nonzero.
            If _
                xScale > Decimal.MaxValue _
                Or xScale = 0 _
            Then
                xScale = 1
            End If
            autoSizeTimeScroll()
            currentPulse.draw()
            ' Tells hscrlZoom_ValueChanged that the next zoom move must snap from this fitted
            ' scale.
            fitWasClicked = True
        End If
    End Sub

    Public Sub fit()
        If tabUserMode.SelectedIndex = UserModes.PulseScope Then
            fitFdbk()
            Exit Sub
        ElseIf Not currentPulse.pulse.Count > 0 Then
            Exit Sub
        End If

        ' With several points selected, their span plus 10 percent fills the plot width minus 10
        ' pixels. A 100-unit span on a 610-pixel plot gives 600 / 110, about 5.45.
        If currentPulse.theSelection.Count > 1 Then
            xScale = (currentPulse.plotArea.Bounds.Width - 10) / (1.1 * (currentPulse.lastSelected.location.X - currentPulse.firstSelected.location.X))
        Else
            Me.hscrlTimeLine.Value = 0
            ' Otherwise the whole pulse, from time 0 to the last point, fills the plot.
            xScale = (currentPulse.plotArea.Bounds.Width - 10) / currentPulse.lastPt.location.X
        End If
        If _
                xScale > Decimal.MaxValue _
                Or xScale = 0 _
            Then
            xScale = 1
        End If
        autoSizeTimeScroll()
        ' The timeline is sized first, so scrolling to 10 pixels before the first selected point
        ' stays within its new range.
        If currentPulse.theSelection.Count > 1 Then
            Me.hscrlTimeLine.Value = inRangeInt( _
            currentPulse.firstSelected.location.X * xScale - 10, hscrlTimeLine.Minimum, hscrlTimeLine.Maximum)
        End If

        currentPulse.draw()
        fitWasClicked = True
        updateTimeLabels()
    End Sub

    ''' <summary>
    ''' Builds refreshRect around the selection and both anchors, so a redraw can be limited to that
    ''' area.
    ''' </summary>
    Public Sub updateRefreshRect()
        Dim ulPtIndex, brPtIndex As Int32
        ' The pulse's default indexer maps a point to its index; a negative index means the point
        ' is not in the list, and then refreshRect is left unchanged.
        ulPtIndex = currentPulse(currentPulse.firstSelected)
        brPtIndex = currentPulse(currentPulse.lastSelected)

        If ulPtIndex < 0 Or brPtIndex < 0 Then Exit Sub

        ' Ybot starts at Int32.MaxValue and Ytop at 0, so the loop finds the smallest and largest
        ' plotted Y of the selected points.
        Dim Ybot As Int32 = Int32.MaxValue
        Dim Ytop As Int32
        Dim i As Int32

        For i = ulPtIndex To brPtIndex
            Ybot = System.Math.Min(currentPulse.pulse.Item(i).plotPosition.Y, Ybot)
            Ytop = Max(currentPulse.pulse.Item(i).plotPosition.Y, Ytop)
        Next i

        If leftAnchor Is Nothing Or rightAnchor Is Nothing Then Exit Sub
        Ybot = Min(leftAnchor.plotPosition.Y, System.Math.Min(rightAnchor.plotPosition.Y, Ybot))
        Ytop = Max(leftAnchor.plotPosition.Y, Max(rightAnchor.plotPosition.Y, Ytop))
        ' The rectangle spans the left anchor's X minus 3 to the right anchor's X, and is then
        ' inflated by 6 pixels on every side.
        refreshRect = Rectangle.FromLTRB(leftAnchor.plotPosition.X - 3, Ybot - 3, rightAnchor.plotPosition.X, Ytop)
        refreshRect.Inflate(6, 6)
    End Sub

    ''' <summary>
    ''' The parameters are ByRef but are only read. The undo snapshot is taken before the point is
    ''' added, so an undo removes it.
    ''' </summary>
    Public Sub createPoint(ByRef timeVal As Integer, ByRef watts As Integer, Optional ByVal saveUndo As Boolean = True)
        Dim newPoint As pulsePoint = New RENLAVIO.pulsePoint

        If saveUndo Then currentPulse.saveUndoList()

        newPoint.location.X = timeVal
        newPoint.location.Y = watts
        newPoint.inSelection = True
        currentPulse.addPoint(newPoint)
    End Sub

    ''' <summary>
    ''' Draws the dashed rubber-band frame for a drag selection. Only the moving corner BRpt is
    ''' clamped to the plot bounds; ULpt is taken as given.
    ''' </summary>
    Public Sub drawSelectionRect(ByVal ULpt As Point, ByVal BRpt As Point)
        Dim newRectLocation As Point
        Dim plotBounds As New Rectangle(currentPulse.plotArea.Bounds.Location.X, currentPulse.plotArea.Bounds.Location.Y, currentPulse.plotArea.Bounds.Width, currentPulse.plotArea.Bounds.Height)
        If BRpt.X < plotBounds.Left Then
            BRpt.X = plotBounds.Left
        ElseIf BRpt.X > plotBounds.Right Then
            BRpt.X = plotBounds.Right
        End If
        If BRpt.Y < plotBounds.Top Then
            BRpt.Y = plotBounds.Top
        ElseIf BRpt.Y > plotBounds.Bottom Then
            BRpt.Y = plotBounds.Bottom
        End If

        ' The top-left is the smaller coordinate on each axis, so dragging up or left still gives
        ' a rectangle with positive size.
        newRectLocation.X = System.Math.Min(ULpt.X, BRpt.X)
        newRectLocation.Y = System.Math.Min(ULpt.Y, BRpt.Y)

        ' DrawReversibleFrame inverts pixels, so drawing the previous frame again erases it.
        ' nullRect marks that no frame is on screen yet.
        If dragRect.Equals(nullRect) = False Then _
            System.Windows.Forms.ControlPaint.DrawReversibleFrame(dragRect, tabPulsePlots.SelectedTab.BackColor, System.Windows.Forms.FrameStyle.Dashed)

        dragRect.Location = newRectLocation
        dragRect.Size = New Size(System.Math.Abs(BRpt.X - ULpt.X), System.Math.Abs(BRpt.Y - ULpt.Y))
        ' selectionRect keeps the client-coordinate rectangle for hit testing. dragRect keeps the
        ' screen-coordinate copy, shifted by (5, 22), so the next call can erase exactly what it
        ' drew.
        selectionRect = dragRect
        dragRect = tabPulsePlots.RectangleToScreen(dragRect)
        dragRect.Offset(5, 22)
        System.Windows.Forms.ControlPaint.DrawReversibleFrame(dragRect, tabPulsePlots.SelectedTab.BackColor, System.Windows.Forms.FrameStyle.Dashed)
    End Sub

End Class
