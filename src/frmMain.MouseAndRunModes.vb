' Handles the main form's menu commands, plot-area mouse events, display options and run-mode
' buttons for an editor that keeps one pulse in pulseList per tab of tabPulsePlots, with
' currentPulse as the pulse being edited. The mouse handlers share form-level state (mouseDownPt,
' lastMousePos, pointUnderCursor, inStretch, wasStretching, stretchLineValid). A press in
' MouseDown starts a drag, MouseMove carries it out, and MouseUp snaps and validates the result.
' Most edits set dirty, redraw currentPulse and call createRawArray so the raw array follows the
' points on screen. Run-mode changes go through selectRunMode, which stops the pulser, stores the
' mode on both the pulse and the form, and then calls setRunModes to update the buttons.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports hasp_net_windows
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pastes the clipboard a user-chosen number of times. The undo list is saved once, before any
    ''' paste, and fit and createRawArray run once, after the last paste.
    ''' </summary>
    Public Sub mnuPasteMultiple_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPasteMultiple.Click
        Dim pasteCount As Short
        Dim inputString As String
        currentPulse.saveUndoList()
        ' Any exception while reading the count asks again; the loop only ends through Exit Do
        ' after a read that did not throw.
        Do
            Try
                inputString = InputBox("How many copies to paste?", My.Application.Info.Title)
                pasteCount = Val(inputString)
            Catch ex As Exception
                Continue Do
            End Try
            Exit Do
        Loop
        ' The count is read again from inputString, with pasteCount reused as the loop counter.
        ' Empty or non-numeric text gives Val 0, so nothing is pasted.
        For pasteCount = 1 To Val(inputString)
            mnuPaste_Click(mnuPaste, New System.EventArgs())
        Next
        fit()
        ioFunctions.createRawArray()
    End Sub


    Private Sub mnuLineGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLineGrid.Click
        ' Writes both the saved setting and the live field in ioFunctions so the next draw uses
        ' the new grid style. The two menu checks are kept mutually exclusive.
        My.Settings.gridDisplayType = GridTypes.LINES
        ioFunctions._gridDisplayType = GridTypes.LINES
        mnuLineGrid.Checked = True
        mnuDotGrid.Checked = False
        currentPulse.draw()
    End Sub

    Private Sub mnuDotGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDotGrid.Click
        My.Settings.gridDisplayType = GridTypes.DOTS
        ioFunctions._gridDisplayType = GridTypes.DOTS
        mnuLineGrid.Checked = False
        mnuDotGrid.Checked = True
        currentPulse.draw()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        currentPulse.selectAll()
        currentPulse.draw()
    End Sub

    ''' <summary>
    ''' Runs on mouse down, before the Pulse menu drops down. Delete is enabled only when more than
    ''' one tab exists. New is disabled once the tab count reaches maxPulsesPerFile.
    ''' </summary>
    Private Sub PulseToolStripMenuItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PulseToolStripMenuItem.MouseDown
        If tabPulsePlots.TabCount > 1 Then
            DeleteToolStripMenuItem.Enabled = True
        Else
            DeleteToolStripMenuItem.Enabled = False
        End If
        If tabPulsePlots.TabCount >= My.Settings.maxPulsesPerFile Then
            NewToolStripMenuItem.Enabled = False
        Else
            NewToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds a tab and a pulse for it. The name starts at the tab count plus one; Str puts a leading
    ''' space before positive numbers, so three tabs give "Pulse 4".
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Dim newTab As New TabPage
        Dim tabNum As Integer
        newTab.Text = "Pulse" & Str(tabPulsePlots.TabPages.Count + 1)
        tabNum = tabPulsePlots.TabPages.Count + 1
        ' The tab is added with its text as its key, so ContainsKey finds earlier names. For
        ' example, with tabs "Pulse 1" and "Pulse 3" open, the first try "Pulse 3" is taken and
        ' the loop moves on to "Pulse 4".
        While tabPulsePlots.TabPages.ContainsKey(newTab.Text)
            tabNum = tabNum + 1
            newTab.Text = "Pulse" & Str(tabNum)
        End While
        tabPulsePlots.TabPages.Add(newTab.Text, newTab.Text)
        ' The new tab is last in the collection. Selecting it makes the following createNewPulse,
        ' restorePulse and Freerun calls act on it.
        tabPulsePlots.SelectedTab = tabPulsePlots.TabPages(tabPulsePlots.TabCount - 1)
        tabPulsePlots.SelectedTab.UseVisualStyleBackColor = True
        createNewPulse(tabPulsePlots.SelectedTab)
        restorePulse()
        selectRunMode(runModes.Freerun)
        dirty = True
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        deleteActivePulsePage()
        dirty = True
    End Sub

    ''' <summary>
    ''' Duplicates the selected pulse into a new tab. The source index is read before
    ''' NewToolStripMenuItem_Click changes the selection, and pulseList is indexed by tab position
    ''' for both pulses.
    ''' </summary>
    Private Sub DuplicatePulseMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicatePulseMenuItem.Click
        Dim sourceIndex As Integer
        Dim targetIndex As Integer
        Dim copySource As PulseClass
        Dim findCopyCount As Integer
        Dim pulseTitle As String
        Dim strCount As String
        Dim startPt As Integer
        Dim pt As pulsePoint
        Dim pt2 As pulsePoint
        sourceIndex = tabPulsePlots.SelectedIndex
        dirty = True
        NewToolStripMenuItem_Click(Me, New System.EventArgs())
        targetIndex = tabPulsePlots.SelectedIndex
        ' Lets the tab switch from the new-pulse call be processed before the copy begins.
        System.Windows.Forms.Application.DoEvents()
        copySource = pulseList(sourceIndex)
        pulseList(targetIndex).resolution = copySource.resolution
        pulseList(targetIndex).backColor = copySource.backColor
        pulseList(targetIndex).burstCount = copySource.burstCount
        pulseList(targetIndex).frequency = copySource.frequency
        pulseList(targetIndex).amplitude = copySource.amplitude
        pulseList(targetIndex).cwWatts = copySource.cwWatts
        pulseList(targetIndex).gridColor = copySource.gridColor
        pulseList(targetIndex).lineColorPen = copySource.lineColorPen
        pulseList(targetIndex).runMode = copySource.runMode
        Try
            ' Removes the first point of the freshly created pulse before copying. If the pulse
            ' has no points, the exception is only printed.
            pulseList(targetIndex).pulse.Remove(pulseList(targetIndex).pulse(0))
        Catch ex As SystemException
            Debug.Print(ex.ToString())
        End Try
        ' Each copied point is a new pulsePoint that takes only the location, so the two pulses do
        ' not share point objects.
        For Each pt In pulseList(sourceIndex).pulse
            pt2 = New pulsePoint
            pt2.location = pt.location
            pulseList(targetIndex).addPoint(pt2)
        Next
        pulseTitle = copySource.title
        ' Builds the copy's title from any "copy N" suffix. For "Scan copy 2", InStr gives 6, Mid
        ' from position 11 gives "2", and Left 9 gives "Scan copy", so the title becomes "Scan
        ' copy 3".
        startPt = InStr(pulseTitle, "copy")
        If startPt Then
            strCount = Mid(pulseTitle, startPt + 5)
            Try
                findCopyCount = Integer.Parse(strCount)
            Catch ex As Exception
                ' An unparseable number after "copy" gives -1, so the title ends in " 0".
                findCopyCount = -1
            End Try
            pulseList(targetIndex).title = Strings.Left(copySource.title, startPt + 3) & Str(findCopyCount + 1)
        Else
            pulseList(targetIndex).title = copySource.title & " copy 1"
        End If
        tabPulsePlots.SelectedTab.Text = pulseList(targetIndex).title
        currentPulse.parent = tabPulsePlots.SelectedTab
        Dim boundRect As New Rectangle(5, 5, 405, 405)
        copySource = Nothing
        ' Resets horizontal zoom and refits before refreshing the frequency and burst-count boxes
        ' from currentPulse.
        xScale = 1
        fit()
        tbSetFrequency.Text = currentPulse.getFrequencyString
        tbSetBurstCount.Text = Str(currentPulse.burstCount)
        createRawArray()
    End Sub

    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        frmSplash.ShowDialog()
    End Sub

    Public Sub mnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp.Click
        Try
            ' Opens the manual from the application folder through the shell. Any failure is shown
            ' as a message box.
            Process.Start(My.Application.Info.DirectoryPath & "\RENLAVIO.pdf")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub HotkeysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HotkeysToolStripMenuItem.Click
        HotKey_Dialog.ShowDialog()
    End Sub
    Private Sub InsertPointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertPointToolStripMenuItem.Click
        ' Inserts a point at the midpoint between the last selected point and the point before it.
        currentPulse.insertPoint(currentPulse.lastSelected, currentPulse.midpoint(currentPulse.lastSelected, currentPulse.beforePt(currentPulse.lastSelected)))
        dirty = True
    End Sub

    Private Sub DeletePointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePointToolStripMenuItem.Click
        currentPulse.deleteSelection()
        updateDataPoint(False)
        dirty = True
    End Sub

    Private Sub EndDrawingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndDrawingToolStripMenuItem.Click
        endSketch()
    End Sub

    Private Sub ReloadLastPulseUsedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadLastPulseUsedToolStripMenuItem.Click
        ' Reshows the setup menu after the click, then stores the item's Checked state in the
        ' settings.
        MiscSetupContextMenuStrip.Show()
        My.Settings.reloadLastFile = ReloadLastPulseUsedToolStripMenuItem.Checked
    End Sub

    Private Sub AllowScreenClickToSetPowerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllowScreenClickToSetPowerToolStripMenuItem.Click
        MiscSetupContextMenuStrip.Show()
        My.Settings.screenClickSetsPower = AllowScreenClickToSetPowerToolStripMenuItem.Checked
    End Sub

    ''''''''''''''''''''''
    ' Mouse handlers
    ''''''''''''''''''''''
    Private Sub plotArea_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ' MouseButtons.Left is &H100000 and Right is &H200000, so integer division gives 1 for
        ' left, 2 for right and 0 when no button is down.
        Dim Index As Short = CInt(eventArgs.Button \ &H100000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim pt As System.Drawing.Point = eventArgs.Location
        Dim dblTemp As Double, timeTemp As Double, txtTemp As String
        Dim cPoint As pulsePoint

        ' Focuses the plot area so that later wheel and key input goes to it.
        currentPulse.plotArea.Focus()

        ' handle screen click
        If (((tabUserMode.SelectedIndex = UserModes.Run) Or (tabUserMode.SelectedIndex = UserModes.DesignEdit)) And ((runMode = runModes.cw) Or (runMode = runModes.funcGen And recycleMode = False))) Then
            ' Screen-click handling applies in Run or DesignEdit when the mode is CW, or function
            ' generator without recycle. If neither branch exits, the click falls through to point
            ' editing.
            Select Case Index
                Case 1
                    ' A Lime cmdRunPulser means the pulser is running, as cmdRunPulser_Click uses
                    ' it. While running in function-generator mode on the Run tab, clicks are
                    ' ignored.
                    If cmdRunPulser.BackColor = Color.Lime And runMode = runModes.funcGen And recycleMode = False And tabUserMode.SelectedIndex = UserModes.Run Then
                        Exit Sub
                    ElseIf (tabUserMode.SelectedIndex = UserModes.DesignEdit Or ((tabUserMode.SelectedIndex = UserModes.Run) And My.Settings.screenClickSetsPower)) Then
                        ' The click height sets the power. On the Run tab with cwSketchPower on,
                        ' the new wattage is also sent at once.
                        setPowerWithMouse(Y)
                        If cwSketchPower And tabUserMode.SelectedIndex = UserModes.Run Then setWattage(currentPulse.cwWatts)
                        Exit Sub
                    End If
                Case 2
                    ' A right click in CW opens the wattage popup, prefilled with the pulse's
                    ' current wattage. In function-generator mode, the popup opens only while the
                    ' pulser is not running.
                    If runMode = runModes.cw Then
                        tbCWpwr.Text = Str(currentPulse.cwWatts)
                        cwPwrPopUp.Show(tabPulsePlots.PointToScreen(pt), ToolStripDropDownDirection.AboveRight)
                        Exit Sub
                    ElseIf runMode = runModes.funcGen And recycleMode = False Then
                        If cmdRunPulser.BackColor <> Color.Lime Then funcGenPopUp.Show(tabPulsePlots.PointToScreen(pt), ToolStripDropDownDirection.BelowRight)
                        Exit Sub
                    End If
            End Select
        End If

        ' Point editing only happens on tabs 2 and 3. A left click on tab 3 just records the
        ' position and lets go of a point clicked on tab 2, so a drag there never moves it.
        If tabUserMode.SelectedIndex <> UserModes.DesignEdit And tabUserMode.SelectedIndex <> UserModes.PulseScope Then Exit Sub
        ' Stores the press position. MouseMove measures its drag delta from lastMousePos.
        lastMousePos = eventArgs.Location
        mouseDownPt.X = X
        mouseDownPt.Y = Y

        Select Case Index
            Case 1
                mouseClicked = 1
                If tabUserMode.SelectedIndex = UserModes.DesignEdit Then
                    If sketching = True Then
                        sketchPulse()
                        Exit Sub
                    End If
                ElseIf tabUserMode.SelectedIndex = UserModes.PulseScope Then
                    pointUnderCursor = Nothing
                    Exit Sub
                End If
                ' Hit-tests for a point. Ctrl toggles that point's selection; a plain click clears
                ' the selection and selects only that point.
                cPoint = currentPulse.findPoint(mouseDownPt)
                If Not (cPoint Is Nothing) Then
                    tabPulsePlots.Cursor = System.Windows.Forms.Cursors.SizeAll
                    currentDataPoint = currentPulse.pulse.IndexOf(cPoint)
                    pointUnderCursor = cPoint
                    If ctrlIsDown() = True Then
                        cPoint.inSelection = Not (cPoint.inSelection)
                    Else
                        currentPulse.clearSelection = True
                        cPoint.inSelection() = True
                    End If

                    lblWatts.Text = "Watts:"
                    lblTime.Text = "Time:"
                    ' inStretch makes MouseMove redraw while dragging and makes MouseUp snap,
                    ' validate and rebuild. The undo list is saved at the press, before the drag
                    ' changes anything.
                    inStretch = True
                    If Not (editMode = editModeValues.EDIT) Then cmdDrawMode_Click(cmdDrawMode(0), New System.EventArgs())
                    updateDataPoint(False)
                    currentPulse.saveUndoList()
                ElseIf (currentPulse.onLine(mouseDownPt)) Then
                    tabPulsePlots.Cursor = System.Windows.Forms.Cursors.SizeAll
                    pointUnderCursor = Nothing
                    If currentPulse.theSelection.Count <= 2 Then
                        If Control.ModifierKeys <> Keys.Shift Then currentPulse.clearSelection = True
                        If ptIsOnLine IsNot Nothing Then
                            ptIsOnLine.L.inSelection() = True
                            ptIsOnLine.R.inSelection() = True
                            ' Shows the segment's time span and absolute power change. With µs
                            ' units, a span of 3000 reads "Δ3000 µS" and 25000 reads "Δ25.000 mS".
                            ' Spans from 1,000,000 up show in seconds. In ms units, spans under
                            ' 10000 also use the mS form.
                            timeTemp = ptIsOnLine.R.time - ptIsOnLine.L.time
                            dblTemp = Math.Abs(ptIsOnLine.R.power - ptIsOnLine.L.power)
                            If timeTemp < 10000 And timeScale = 1 Then
                                txtTemp = Format(Math.Max(0, timeTemp), "0") & " µS"
                            ElseIf timeTemp < 1000000 Then
                                txtTemp = Format(timeTemp * 0.001, "0.000") & " mS"
                            Else
                                txtTemp = Format(timeTemp * 0.000001, "0.000") & " S"
                            End If
                            tbLeftTime.Text = String.Format("Δ" & txtTemp & Chr(13) & Chr(10) & "Δ{0:0}W", dblTemp)
                        End If
                    End If
                    stretchLineValid = True
                    currentPulse.saveUndoList()
                    inStretch = True
                    If Not (editMode = editModeValues.EDIT) Then cmdDrawMode_Click(cmdDrawMode(0), New System.EventArgs())
                    updateDataPoint(False)
                Else
                    ' A click on empty space clears the selection unless Shift is held, and resets
                    ' the cursor and hover state.
                    If Control.ModifierKeys <> Keys.Shift Then currentPulse.clearSelection = True
                    currentPulse.draw()
                    pointUnderCursor = Nothing
                    lineUnderCursor = 0
                    updateDataPoint(False)
                    tabPulsePlots.Cursor = System.Windows.Forms.Cursors.Arrow
                End If
            Case 2
                ' The selection check runs after the sketching check. So while sketching with
                ' points selected, Delete and Insert still end up enabled.
                If tabUserMode.SelectedIndex = UserModes.DesignEdit Then
                    If sketching = True Then
                        DeletePointToolStripMenuItem.Enabled = False
                        InsertPointToolStripMenuItem.Enabled = False
                        EndDrawingToolStripMenuItem.Enabled = True
                    Else
                        EndDrawingToolStripMenuItem.Enabled = False
                    End If
                    If currentPulse.theSelection.count <> 0 Then
                        DeletePointToolStripMenuItem.Enabled = True
                        InsertPointToolStripMenuItem.Enabled = True
                    Else
                        DeletePointToolStripMenuItem.Enabled = False
                        InsertPointToolStripMenuItem.Enabled = False
                    End If
                    ContextMenuStrip1.Show(tabPulsePlots.PointToScreen(pt), ToolStripDropDownDirection.BelowRight)
                ElseIf tabUserMode.SelectedIndex = UserModes.PulseScope Then
                    ContextMenuStrip3.Show(tabPulsePlots.PointToScreen(pt), ToolStripDropDownDirection.BelowRight)
                End If
                mousePos.X = X
                mousePos.Y = Y
        End Select

    End Sub


    Private Sub plotArea_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ' Same button decoding as MouseDown. The value is 0 when the mouse moves with no button
        ' held.
        Dim Index As Short = CInt(eventArgs.Button \ &H100000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ' The delta is measured from lastMousePos, which MouseDown sets to the press point.
        mousePos = eventArgs.Location
        mouseDelta.X = mousePos.X - lastMousePos.X
        mouseDelta.Y = mousePos.Y - lastMousePos.Y
        updateFloatingData(mousePos, False)

        ' handle screen click
        If (Index = 1 And ((tabUserMode.SelectedIndex = UserModes.Run) Or (tabUserMode.SelectedIndex = UserModes.DesignEdit)) And ((runMode = runModes.cw) Or (runMode = runModes.funcGen And recycleMode = False))) Then
            ' A left drag in the screen-click modes keeps setting power from the cursor height,
            ' with the same rules as a click.
            If cmdRunPulser.BackColor = Color.Lime And runMode = runModes.funcGen And recycleMode = False And tabUserMode.SelectedIndex = UserModes.Run Then
                Exit Sub
            ElseIf (tabUserMode.SelectedIndex = UserModes.DesignEdit Or ((tabUserMode.SelectedIndex = UserModes.Run) And My.Settings.screenClickSetsPower)) Then
                setPowerWithMouse(Y)
                If cwSketchPower And tabUserMode.SelectedIndex = UserModes.Run Then setWattage(currentPulse.cwWatts)
                Exit Sub
            End If
        End If

        If tabUserMode.SelectedIndex <> UserModes.DesignEdit And tabUserMode.SelectedIndex <> UserModes.PulseScope Then Exit Sub
        ' During a point stretch or a sketch, each move redraws the pulse inside the area that
        ' updateRefreshRect prepares.
        If (Index = 1 And inStretch = True) Then
            updateRefreshRect()
            currentPulse.draw()
        ElseIf sketching = True Then
            updateRefreshRect()
            currentPulse.draw()
        ElseIf doingSelection = True Then
            Exit Sub
        Else
            ' When no button is held, the cursor shows SizeAll over a segment as a hint that it
            ' can be dragged.
            If Index = 0 Then
                If currentPulse.onLine(mousePos) = True Then
                    tabPulsePlots.Cursor = System.Windows.Forms.Cursors.SizeAll
                Else
                    tabPulsePlots.Cursor = System.Windows.Forms.Cursors.Arrow
                End If
            ElseIf Index = 1 Then
                mouseClicked = 1
                If Not (pointUnderCursor Is Nothing) Then
                    wasStretching = True
                    stretchSelection(mouseDelta)
                ElseIf Not (ptIsOnLine Is Nothing) Then
                    If doingSelection = False Then doSelection()
                    doingSelection = False
                    currentPulse.draw()
                End If
            End If
        End If
    End Sub

    Private Sub plotArea_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = CInt(eventArgs.Button \ &H100000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        scrollingTime = False
        ' After a stretch outside sketch mode, snaps the selected points to the grid.
        If (editMode <> editModeValues.SKETCH) And (wasStretching = True) Then
            wasStretching = False
            currentPulse.snapToGrid(currentPulse.theSelection)
        End If
        mouseReleased = True
        stretchLineValid = False
        ' Ends a stretch from MouseDown: snaps, validates and redraws the pulse, then rebuilds the
        ' raw array.
        If (inStretch = True) Then
            currentPulse.snapToGrid(currentPulse.theSelection)
            inStretch = False
            currentPulse.validate()
            currentPulse.draw()
            createRawArray()
        End If
        ' Stores the release point after passing each coordinate through inRangeInt with bounds 0
        ' and the plot area's width or height.
        mouseUpPt.X = inRangeInt(Int(X), 0, currentPulse.plotArea.Bounds.Width)
        mouseUpPt.Y = inRangeInt(Int(Y), 0, currentPulse.plotArea.Bounds.Height)

    End Sub

    Private Sub plotArea_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' One wheel notch reports a Delta of 120. With Shift, the step is _gridSizePower,
        ' otherwise 1. For example, two notches with Shift and _gridSizePower 10 give 20.
        Dim deltaAmount As Integer = IIf(shiftIsDown, _gridSizePower, 1)
        ' The division is floating point and the product is rounded back to Integer. So a partial
        ' Delta of 60 with step 1 gives 0.5, which rounds to 0.
        deltaAmount = deltaAmount * (e.Delta / 120)
        ' Offsets the selection by the step in the second coordinate only, with zero in the first.
        currentPulse.offsetSelection(0, deltaAmount)
    End Sub

    Private Sub chkLineGrid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLineGrid.CheckedChanged
        ' The IsInitializing guard stops setup code that sets the control from writing the value
        ' back to the settings.
        If Not IsInitializing Then
            My.Settings.gridOn = chkLineGrid.CheckState
            currentPulse.draw()
        End If
    End Sub

    Private Sub chkshowFdbk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowFdbk.CheckedChanged
        If Not IsInitializing Then
            My.Settings.showFdbk = chkShowFdbk.CheckState
            currentPulse.draw()
        End If
    End Sub

    Public Sub chkSnapToGrid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSnapToGrid.CheckedChanged
        If Not IsInitializing Then
            My.Settings.gridSnap = chkSnapToGrid.CheckState
            currentPulse.draw()
        End If
    End Sub

    Private Sub chkForceEnds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForceEnds.CheckedChanged
        If IsInitializing Then Exit Sub
        My.Settings.forceEndsToZero = chkForceEnds.Checked
        ' Acts only when the option is turned on, by pinning the first and last points. Turning it
        ' off leaves the points as they are.
        If My.Settings.forceEndsToZero Then
            currentPulse.fixLastPoint()
            currentPulse.fixFirstPoint()
            currentPulse.draw()
            createRawArray()
        End If
    End Sub
   
    Public Sub optUnits_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUnits.CheckedChanged
        ' The handler fires for both the option losing its check and the one gaining it; only the
        ' newly checked option changes units.
        If Not IsInitializing And eventSender.Checked Then
            changeTimeUnits(CType(optUnits.GetIndex(eventSender), timeUnits))
        End If
    End Sub

    ''' <summary>
    ''' Switches the display between ms and µs. timeScale multiplies µs values for display, so a 500
    ''' µs grid shows as "0.500" in ms and "500" in µs. disp_uSecScale and the usec setting take
    ''' opposite values.
    ''' </summary>
    Public Sub changeTimeUnits(ByVal index As timeUnits)
        dirty = True
        Select Case index
            Case timeUnits.msec
                timeLabel = "mSec"
                timeScale = 0.001
                timeFormat = "0.000"
                currentPulse.disp_uSecScale = 1
                My.Settings.usec = 0
            Case timeUnits.usec
                timeLabel = "µSec"
                timeScale = 1
                timeFormat = "0"
                currentPulse.disp_uSecScale = 0
                My.Settings.usec = 1
        End Select
        Me.tbGridTime.Text = Format(ioFunctions._gridSizeTime * timeScale, timeFormat)
        currentPulse.draw()
        updateTimeLabels()
    End Sub

    Private Sub cbPulseInGain_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbPulseInGain.SelectedIndexChanged
        If Not IsInitializing Then
            ' Runs the same gain update as validation whenever the list selection changes.
            cbPulseInGain_Validating(cbPulseInGain, New System.ComponentModel.CancelEventArgs(False))
        End If
    End Sub

    Private Sub cbPulseInGain_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cbPulseInGain.Validating
        If IsInitializing Then Exit Sub
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Gain doubles per list entry: index 0 to 3 gives 1, 2, 4 and 8, and the full scale is 10
        ' volts over the gain (10, 5, 2.5 and 1.25), as restoreSettings sets it.
        My.Settings.pulseInGain = 2 ^ cbPulseInGain.SelectedIndex
        _pulseInFSV = 10.0 / (2 ^ cbPulseInGain.SelectedIndex)
        My.Settings.pulseInFSV = _pulseInFSV
        eventArgs.Cancel = Cancel
    End Sub

    Public Sub setRunModes(ByVal newRunMode As runModes)
        ' Button colours follow currentPulse.runMode, while the enabled states below follow
        ' newRunMode.
        _cmdRunMode_0.BackColor = IIf((currentPulse.runMode = runModes.Freerun), Color.Lime, SystemColors.Control)
        _cmdRunMode_1.BackColor = IIf((currentPulse.runMode = runModes.BURST), Color.Lime, SystemColors.Control)
        _cmdRunMode_2.BackColor = IIf((currentPulse.runMode = runModes.funcGen), Color.Lime, SystemColors.Control)
        _cmdRunMode_3.BackColor = IIf((currentPulse.runMode = runModes.cw), Color.Lime, SystemColors.Control)
        ' The momentary run button is enabled only for free-run, CW and function-generator modes.
        If newRunMode = runModes.Freerun Or newRunMode = runModes.cw Or newRunMode = runModes.funcGen Then
            cmdPulserMom.Enabled = True
        Else
            cmdPulserMom.Enabled = False
        End If
        ' External control is enabled only in burst mode while cmdRunEnable is not lit.
        If newRunMode = runModes.BURST And cmdRunEnable.BackColor <> Color.Lime Then
            cmdExternalCtrl.Enabled = True
        Else
            cmdExternalCtrl.Enabled = False
        End If
        updateRunModes()
    End Sub

    Private Sub cmdFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFit.Click
        Dim Index As Short = cmdFit.GetIndex(eventSender)
        Try
            Select Case Index
                ' Index 0 fits the pulse. Index 1 resets zoom: the scroll goes back to 0 and
                ' xScale to 1.
                Case 0  'fit button
                    fit()
                Case 1
                    fitWasClicked = True
                    hscrlTimeLine.Value() = 0
                    xScale = 1
                    autoSizeTimeScroll()
                    updateTimeLabels()
                    currentPulse.draw()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdRunMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRunMode.Click
        If IsInitializing Then Exit Sub
        selectRunMode(CType(cmdRunMode.GetIndex(eventSender), runModes))
    End Sub

    Private Sub _cmdRunMode_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmdRunMode_2.Click
        ' Sets the pulse's mode before the common selectRunMode path runs.
        currentPulse.runMode = runModes.funcGen
        selectRunMode(runModes.funcGen)
    End Sub

    Public Sub selectRunMode(ByVal theMode As runModes)
        ' Ignored while a file is loading, so loaded modes do not mark the file dirty or restart
        ' anything.
        If loadingFile Then Exit Sub
        dirty = True
        ' Stops the pulser first, so changing modes never leaves it running.
        runPulser(False)
        Select Case theMode
            Case runModes.Freerun
                currentPulse.runMode = runModes.Freerun
                runMode = runModes.Freerun
                testOverlay()
                cmdExternalCtrl.Enabled = False
            Case runModes.BURST
                currentPulse.runMode = runModes.BURST
                runMode = runModes.BURST
                If Not XTcontrol Then cmdExternalCtrl.Enabled = True
            Case runModes.cw
                currentPulse.runMode = runModes.cw
                runMode = runModes.cw
                ' CW also switches the pulse output mode and disables the feedback display.
                setPulseOutMode(runModes.cw)
                chkShowFdbk.Enabled = False
                cmdExternalCtrl.Enabled = False
            Case runModes.funcGen
                currentPulse.runMode = runModes.funcGen
                runMode = runModes.funcGen
                chkShowFdbk.Enabled = False
                cmdExternalCtrl.Enabled = False
        End Select
        ' Refreshes the buttons, rebuilds the raw array and redraws after the mode change.
        setRunModes(theMode)
        createRawArray()
        updateEnergyDisplay(-1)
        currentPulse.draw()
    End Sub

    Private Sub cmdRunPulser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunPulser.Click
        ' Toggles the pulser on the Lime running indicator. Menus are disabled while it runs,
        ' except in burst mode, and are re-enabled when it stops.
        If cmdRunPulser.BackColor = Color.Lime Then
            runPulser(False)
            setMenuState(True)
        Else
            runPulser(True)
            currentRunningTab = tabPulsePlots.SelectedIndex
            If currentPulse.runMode <> runModes.BURST Then setMenuState(False)
        End If
    End Sub

    Private Sub cmdPulserMom_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPulserMom.MouseDown
        ' The momentary button runs the pulser only while the left button is held, and records the
        ' tab that is running.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            runPulser(True)
            currentRunningTab = tabPulsePlots.SelectedIndex
        End If
    End Sub

    Private Sub cmdPulserMom_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPulserMom.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            runPulser(False)
        End If
    End Sub

End Class
