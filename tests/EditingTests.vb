''' <summary>Drawing and editing the pulse on the Design tab and through the Edit menu.</summary>
<TestFixture>
Public Class EditingTests

    Private f As frmMain
    ''' <summary>
    ''' Timers made by QueueTyping and by the Paste Multiple test are kept here so teardown can
    ''' dispose any that did not run out. Otherwise a leftover tick could type into the next test's
    ''' window.
    ''' </summary>
    Private ReadOnly typing As New List(Of Timer)

    <SetUp>
    Public Sub OpenDesignTab()
        ' Each test gets a new main window and drives the plot on the Design tab. Every helper
        ' below reads the form through f.
        f = MainWindow.Open()
        f.tabUserMode.SelectTab(frmMain.UserModes.DesignEdit)
    End Sub

    <TearDown>
    Public Sub CloseWindow()
        ' Control and the arrow keys are released even when a test fails while holding them, so
        ' the next test does not start with them down.
        MainWindow.HoldControl(False)
        For Each vk In {VK_LEFT, VK_RIGHT, VK_UP, VK_DOWN}
            WindowsApi.SetKeyDown(vk, False)
        Next
        ' theClipboard is not tied to the form, so it is cleared to stop a copy in one test from
        ' being pasted in another.
        theClipboard.Clear()
        typing.ForEach(Sub(t) t.Dispose())
        ' The flag is a class field that AddPointTakesTypedTimeThenPower sets, so it is reset for
        ' the tests that type whole values.
        typeOverSelection = False
        MainWindow.Close()
    End Sub

    ''' <summary>The pulse 0,0 100,40 200,40 300,0 with only the first point selected.</summary>
    Private Sub Trapezoid()
        ' The pulse already holds 0,0 after opening, so these three give four points, indexes 0 to
        ' 3, which the tests address by number.
        For Each pt In {New Point(100, 40), New Point(200, 40), New Point(300, 0)}
            f.currentPulse.addPoint(pt.X, pt.Y)
        Next
    End Sub

    ''' <summary>Each point as "time,power", a star when selected.</summary>
    Private Function Points() As String
        ' Tests compare the whole string, so order, values and selection are checked at once; for
        ' example, 100,40 and 200,40 selected gives "0,0 100,40* 200,40* 300,0".
        Return String.Join(" ", From p In f.currentPulse.pulse Select String.Format("{0},{1}{2}", p.time, p.power, If(p.inSelection, "*", "")))
    End Function

    ''' <summary>A mouse event on the plot at the pixel of the given time and power.</summary>
    Private Sub Mouse(ByVal name As String, ByVal button As MouseButtons, ByVal time As Integer, ByVal power As Integer)
        Dim at As New pulsePoint
        at.location = New Point(time, power)
        ' The point's plotPosition turns a time and power into plot pixels, so the tests speak in
        ' data units and do not depend on the plot's scale.
        Dim pixel = at.plotPosition
        ' The handler is called by name with the plot area as sender, as though the mouse had
        ' acted on it.
        MainWindow.Run(f, "plotArea_" & name, f.currentPulse.plotArea, New MouseEventArgs(button, 1, pixel.X, pixel.Y, 0))
    End Sub

    Private Sub Click(ByVal time As Integer, ByVal power As Integer)
        ' A click is a press and a release at the same place with no move between, so it selects
        ' rather than drags.
        Mouse("MouseDown", MouseButtons.Left, time, power)
        Mouse("MouseUp", MouseButtons.Left, time, power)
    End Sub

    ''' <summary>Drags with the left button from one place to another; the plot's paint moves the points.</summary>
    Private Sub Drag(ByVal fromTime As Integer, ByVal fromPower As Integer, ByVal toTime As Integer, ByVal toPower As Integer)
        Mouse("MouseDown", MouseButtons.Left, fromTime, fromPower)
        Mouse("MouseMove", MouseButtons.Left, toTime, toPower)
        ' The refresh paints synchronously, and the paint is where the dragged points move;
        ' MouseUp comes after it, at the destination, where snapping is applied.
        f.currentPulse.plotArea.Refresh()
        Mouse("MouseUp", MouseButtons.Left, toTime, toPower)
    End Sub

    ''' <summary>
    ''' A marker that QueueTyping reads as "press Escape" instead of text to type.
    ''' </summary>
    Private Const Escape As String = "Esc"

    ''' <summary>Set, QueueTyping types over the box's selection as keys do, not into the whole box.</summary>
    Private typeOverSelection As Boolean

    ''' <summary>
    ''' Types each text into the box the program waits on and presses Enter, or presses Escape.
    ''' Queued before the handler that waits.
    ''' </summary>
    Private Sub QueueTyping(ByVal ParamArray texts() As String)
        ' One text is taken per tick, in the order given.
        Dim pending As New Queue(Of String)(texts)
        ' The click that starts the prompt does not return until the program has its input, so
        ' this timer must be running before that click; its ticks fire while the program waits.
        Dim t As New Timer With {.Interval = 20}
        typing.Add(t)
        AddHandler t.Tick, Sub()
                               ' No focused box means the program is not waiting for input yet, so
                               ' this tick does nothing and the next one, 20 ms later, tries
                               ' again.
                               If f.tbHasFocus Is Nothing Then Return
                               Dim text = pending.Dequeue()
                               ' Disposing after the last text stops further ticks. When a test
                               ' queues more texts than the program asks for, the rest stay queued
                               ' until teardown disposes the timer.
                               If pending.Count = 0 Then t.Dispose()
                               If text = Escape Then
                                   ' Escape goes through the point boxes' KeyDown handler with the
                                   ' waiting box as sender, the way the key would reach it.
                                   MainWindow.Run(f, "pointData_KeyDown", f.tbHasFocus, New KeyEventArgs(Keys.Escape))
                               Else
                                   ' With the flag set, only the box's selected text is replaced,
                                   ' as keystrokes would do; otherwise the whole text is set.
                                   If typeOverSelection Then f.tbHasFocus.SelectedText = text Else f.tbHasFocus.Text = text
                                   MainWindow.Press(f, Keys.Enter)
                               End If
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Types into a point box as the user does: focus, text, Enter.</summary>
    Private Sub TypeInto(ByVal box As TextBox, ByVal text As String)
        ' Focus comes first so the Enter press reaches this box's handler.
        box.Focus()
        box.Text = text
        MainWindow.Press(f, Keys.Enter)
    End Sub

    Private Function Item(ByVal name As String) As ToolStripMenuItem
        Return MainWindow.Part(Of ToolStripMenuItem)(f, name)
    End Function

    ' edit mode

    <Test>
    Public Sub ClickAndCtrlClickSelectAndTheDeleteKeyRemoves()
        Trapezoid()
        ' Plain click selects 100,40. With Control held, 200,40 is added, and clicking 300,0 twice
        ' toggles it on and then off again.
        Click(100, 40)
        MainWindow.HoldControl(True)
        Click(200, 40)
        Click(300, 0)
        Click(300, 0)
        MainWindow.HoldControl(False)
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40* 300,0"))
        MainWindow.Press(f, Keys.Delete)
        ' Deleting both selected points moves the selection to the point before them, 0,0.
        Assert.That(Points(), [Is].EqualTo("0,0* 300,0"))
    End Sub

    <Test>
    Public Sub ClickingAwayClearsTheSelectionAndARubberBandSelectsThePointsInsideIt()
        Trapezoid()
        Click(300, 0)
        Mouse("MouseDown", MouseButtons.Left, 50, 80)
        ' Pressing on empty plot at 50,80 clears the selection the click on 300,0 made.
        Assert.That(f.currentPulse.theSelection, [Is].Empty)
        ' The release is posted before the move so it is already waiting in the message queue
        ' while the rubber band is dragged by the move below.
        f.BeginInvoke(New Action(Sub() Mouse("MouseUp", MouseButtons.Left, 250, 20)))
        Mouse("MouseMove", MouseButtons.Left, 250, 20)
        ' The band spans time 50 to 250 and power 20 to 80, so it holds 100,40 and 200,40 but not
        ' the ends at power 0.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40* 300,0"))
        ' The current point becomes 2, the last point inside the band.
        Assert.That(currentDataPoint, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub DraggedPointFollowsTheMouseAndSnapsToTheGridOnRelease()
        Trapezoid()
        f.chkSnapToGrid.Checked = True
        Drag(100, 40, 133, 53)
        ' Released at 133,53 with snap on, the point lands on the grid at 100,50.
        Assert.That(Points(), [Is].EqualTo("0,0 100,50* 200,40 300,0"))
        ' The whole drag leaves one undo step, not one per move.
        Assert.That(f.currentPulse.undoStack.Count, [Is].EqualTo(1))
        ' Each end of a segment snaps to its own grid point.
        f.currentPulse.pulse(2).location = New Point(170, 48)
        ' A drag of no length still snaps on release: 100,50 stays, and 170,48 becomes 200,50.
        Drag(135, 49, 135, 49)
        Assert.That(Points(), [Is].EqualTo("0,0 100,50* 200,50* 300,0"))
    End Sub

    <Test>
    Public Sub DraggingASegmentMovesBothEnds()
        Trapezoid()
        ' 150,40 lies on the segment from 100,40 to 200,40, so grabbing it moves and selects both
        ' ends: 40 plus 20 gives 60 for each.
        Drag(150, 40, 150, 60)
        Assert.That(Points(), [Is].EqualTo("0,0 100,60* 200,60* 300,0"))
    End Sub

    <Test>
    Public Sub ArrowKeysMoveTheSelectionAndShiftTakesAGridStep()
        Trapezoid()
        Click(200, 40)
        ' The virtual key is passed so the key reads as down. Without Shift, Right moves 2 time
        ' units: 200 becomes 202.
        MainWindow.Press(f, Keys.Right, VK_RIGHT)
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 202,40* 300,0"))
        ' Shift takes a grid step in power: 40 becomes 50.
        MainWindow.Press(f, Keys.Up Or Keys.Shift, VK_UP)
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 202,50* 300,0"))
        MainWindow.Press(f, Keys.Right Or Keys.Shift, VK_RIGHT)
        ' A grid step right from 202 would pass the next point, so the time stops at 300, that
        ' point's time.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 300,50* 300,0"), "no further than the next point")
    End Sub

    <Test>
    Public Sub InsertKeyAndThePlotMenuInsertAndDeletePoints()
        Trapezoid()
        Click(200, 40)
        MainWindow.Press(f, Keys.Insert)
        ' Insert adds a point midway between the selected point and the one before it, (100+200)/2
        ' = 150 at power 40, and selects it.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 150,40* 200,40 300,0"))
        ' A right press on the plot opens the plot menu; outside sketch mode, End drawing is
        ' disabled.
        Mouse("MouseDown", MouseButtons.Right, 250, 90)
        Assert.That(Item("DeletePointToolStripMenuItem").Enabled And Item("InsertPointToolStripMenuItem").Enabled)
        Assert.That(Item("EndDrawingToolStripMenuItem").Enabled, [Is].False)
        Item("DeletePointToolStripMenuItem").PerformClick()
        ' Deleting 150,40 moves the selection to the point before it.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40 300,0"))
        Item("InsertPointToolStripMenuItem").PerformClick()
        ' Inserting before 100,40 gives the midpoint with 0,0, which is 50,20.
        Assert.That(Points(), [Is].EqualTo("0,0 50,20* 100,40 200,40 300,0"))
    End Sub

    ' entry mode and add point

    <Test>
    Public Sub AddPointTakesTypedTimeThenPower()
        Trapezoid()
        Click(100, 40)
        typeOverSelection = True
        ' The time is typed first, then the power. Both are queued before the click because the
        ' click waits for them.
        QueueTyping("600", "60")
        f.cmdNextPrev(2).PerformClick()
        ' The new point goes at the end, after 300,0, even though 100,40 was selected.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40 300,0 600,60*"), "the typed time replaces the new point's")
    End Sub

    <Test>
    Public Sub EscapeCancelsTheNewPointAtEitherStep()
        Trapezoid()
        Click(100, 40)
        ' Escape at the time prompt adds nothing and keeps the old selection.
        QueueTyping(Escape)
        f.cmdNextPrev(2).PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40 300,0"))
        ' Escape at the power prompt, after a time was typed, also adds nothing.
        QueueTyping("350", Escape)
        f.cmdNextPrev(2).PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40 300,0"))
    End Sub

    <Test>
    Public Sub EntryModeStartsAddingAPointAtOnce()
        ' Entry mode prompts at once, so the typing must be queued before its button is pressed.
        QueueTyping("80", "30")
        f.cmdDrawMode(1).PerformClick()
        Assert.That(f.editMode, [Is].EqualTo(frmMain.editModeValues.ENTRY))
        ' Lime marks the active mode button.
        Assert.That(f.cmdDrawMode(1).BackColor, [Is].EqualTo(Color.Lime))
        Assert.That(Points(), [Is].EqualTo("0,0 80,30*"))
    End Sub

    ' sketch mode

    <Test>
    Public Sub SketchClicksPlacePointsAndEscapeEndsIt()
        f.cmdDrawMode(2).PerformClick()
        Assert.That(f.sketching)
        ' Moving with no button held and painting shows where the next sketch point would go.
        Mouse("MouseMove", MouseButtons.None, 100, 50)
        f.currentPulse.plotArea.Refresh()
        Click(100, 50)
        Mouse("MouseMove", MouseButtons.None, 200, 0)
        f.currentPulse.plotArea.Refresh()
        MainWindow.Press(f, Keys.Escape)
        Assert.That(f.sketching, [Is].False)
        Assert.That(f.editMode, [Is].EqualTo(frmMain.editModeValues.EDIT))
        ' Besides the clicked 100,50, the point under the pointer when Escape is pressed, 200,0,
        ' is placed too and ends up selected.
        Assert.That(Points(), [Is].EqualTo("0,0 100,50 200,0*"))
    End Sub

    <Test>
    Public Sub EndDrawingInThePlotMenuEndsTheSketch()
        f.cmdDrawMode(2).PerformClick()
        ' In sketch mode, a right press opens the plot menu with End drawing enabled.
        Mouse("MouseDown", MouseButtons.Right, 100, 50)
        Assert.That(Item("EndDrawingToolStripMenuItem").Enabled)
        Item("EndDrawingToolStripMenuItem").PerformClick()
        Assert.That(f.sketching, [Is].False)
        Assert.That(f.editMode, [Is].EqualTo(frmMain.editModeValues.EDIT))
    End Sub

    ' clear, add pulse, add space

    <Test>
    Public Sub ClearAllLeavesOneSelectedPointAtZero()
        Trapezoid()
        createRawArray()
        ' The flag is cleared after the pulse is built, so the next assertion can pass only if
        ' Clear All itself marks the pulse unsaved.
        dirty = False
        f.cmdDrawMode(3).PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0*"))
        Assert.That(dirty, "an edit is unsaved")
        ' With only 0,0 left, the energy label reads zero joules.
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblJoules").Text, [Is].EqualTo(".000 J "))
        Item("mnuUndo").PerformClick()
        ' One undo brings back all four points.
        Assert.That(f.currentPulse.pulse.Count, [Is].EqualTo(4))
    End Sub

    <Test>
    Public Sub AddPulseMakesThreePointsFromTypedTimeAndPower()
        QueueTyping("100", "500")
        f.cmdDrawMode(4).PerformClick()
        ' Length 100 and power 500 give a rise at time 0, a flat top and a fall at 100; 500 is
        ' held to 100, the laser's limit.
        Assert.That(Points(), [Is].EqualTo("0,0 0,100 100,100 100,0*"), "power no more than the laser's")
    End Sub

    <Test>
    Public Sub AddSpaceAndItsSpaceAndSKeysAddAZeroPowerPoint()
        QueueTyping("50")
        ' Add Space with length 50 adds 50,0.
        f.cmdDrawMode(5).PerformClick()
        QueueTyping("30")
        ' The Space key prompts the same way and adds 30 more, giving 80,0.
        MainWindow.Press(f, Keys.Space)
        QueueTyping("20", "10")
        ' The S key adds 20 more, giving 100,0; the second queued text is never asked for.
        MainWindow.Press(f, Keys.S)
        Assert.That(Points(), [Is].EqualTo("0,0 50,0 80,0 100,0*"))
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblDutyCycle").Text, [Is].EqualTo("0.10%"))
    End Sub

    <Test>
    Public Sub ZeroOrTextForTheLengthAddsNothing()
        ' A length of 0 for Add Pulse and text for Add Space both leave only the starting 0,0,
        ' still selected.
        QueueTyping("0")
        f.cmdDrawMode(4).PerformClick()
        QueueTyping("abc")
        f.cmdDrawMode(5).PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0*"))
    End Sub

    ' stepping and typed values

    <Test>
    Public Sub StepButtonsAndKeysMoveThroughThePoints()
        Trapezoid()
        f.cmdNextPrev(1).PerformClick()
        f.cmdNextPrev(1).PerformClick()
        ' Next twice and previous once, starting from 0, leave point 1 selected.
        f.cmdNextPrev(0).PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40 300,0"))
        MainWindow.Press(f, Keys.PageDown)
        ' Page Down steps to the next point, and the point box shows its number.
        Assert.That(f.tbDataPoint.Text, [Is].EqualTo("2"))
        MainWindow.Press(f, Keys.PageUp)
        Assert.That(f.tbDataPoint.Text, [Is].EqualTo("1"))
        MainWindow.Press(f, Keys.End)
        ' End selects the last point; Home goes back to point 0.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40 300,0*"))
        MainWindow.Press(f, Keys.Home)
        MainWindow.Press(f, Keys.PageDown Or Keys.Shift)
        MainWindow.Press(f, Keys.PageDown Or Keys.Shift)
        ' Shift+Page Down grows the selection by one point each time: 0, then 0 to 1, then 0 to 2.
        Assert.That(Points(), [Is].EqualTo("0,0* 100,40* 200,40* 300,0"))
        MainWindow.Press(f, Keys.PageUp Or Keys.Shift)
        Assert.That(Points(), [Is].EqualTo("0,0* 100,40* 200,40 300,0"), "moving back shrinks the selection")
    End Sub

    <Test>
    Public Sub PointNumberBoxSelectsThatPoint()
        Trapezoid()
        TypeInto(f.tbDataPoint, "2")
        ' Typing a number into the point box selects that point alone.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40* 300,0"))
        TypeInto(f.tbDataPoint, "-1")
        ' Typing -1 with point 2 current leaves point 1 selected.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40* 200,40 300,0"))
        TypeInto(f.tbDataPoint, "9")
        ' A number past the last point shows the last index, 3.
        Assert.That(f.tbDataPoint.Text, [Is].EqualTo("3"))
    End Sub

    <Test>
    Public Sub TypedTimeAndPowerAreAbsoluteOrWithASignRelative()
        Trapezoid()
        Click(200, 40)
        TypeInto(f.tbTimeSet, "250")
        TypeInto(f.tbWattageSet, "70")
        ' Unsigned values replace the point's time and power.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 250,70* 300,0"))
        TypeInto(f.tbTimeSet, "+10")
        TypeInto(f.tbWattageSet, "-5")
        ' A sign makes the value relative: 250+10 = 260 and 70-5 = 65.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 260,65* 300,0"))
        TypeInto(f.tbTimeSet, "400")
        ' A time of 400 is held to 300, the next point's time.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 300,65* 300,0"), "no later than the next point")
        Click(300, 0)
        TypeInto(f.tbTimeSet, "100000")
        ' The last point has no next point, so 100000 is accepted, within the longest allowed
        ' pulse.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 300,65 100000,0*"), "the last point, within the longest pulse")
    End Sub

    <Test>
    Public Sub SeveralSelectedShowThePeakAndMoveTogether()
        Trapezoid()
        ' Point 2's power is raised so the peak, 60, differs from point 1's 40.
        f.currentPulse.pulse(2).power = 60
        Click(100, 40)
        MainWindow.Press(f, Keys.PageDown Or Keys.Shift)
        Assert.That(f.tbDataPoint.Text, [Is].EqualTo(" 1 ... 2"))
        ' With two points selected, the number box shows the range and the power box shows the
        ' highest power.
        Assert.That(f.tbWattageSet.Text, [Is].EqualTo(" 60"))
        TypeInto(f.tbWattageSet, "80")
        TypeInto(f.tbTimeSet, "250")
        ' Typed values set the peak point and shift the others by the same amount. Power 60 to 80
        ' is +20, so 40 becomes 60. Time 200 to 250 is +50, so 100 becomes 150.
        Assert.That(Points(), [Is].EqualTo("0,0 150,60* 250,80* 300,0"))
    End Sub

    <Test>
    Public Sub TheHotkeyLettersOpenNoMenu()
        ' ProcessDialogChar is protected, so reflection is used; a False result means no mnemonic
        ' took the letter.
        Dim processDialogChar = GetType(Control).GetMethod("ProcessDialogChar", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each letter In "FHPR"
            Assert.That(processDialogChar.Invoke(f.tabPulsePlots, {letter}), [Is].False, letter)
        Next
    End Sub

    ' Edit menu

    <Test>
    Public Sub CopyPasteAndUndo()
        Trapezoid()
        Click(100, 40)
        MainWindow.Press(f, Keys.PageDown Or Keys.Shift)
        Item("mnuCopy").PerformClick()
        ' Pasting the copied points adds 400,40 after the last point.
        Item("mnuPaste").PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40 300,0 400,40"))
        ' One undo removes the whole paste.
        Item("mnuUndo").PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40 300,0"))
    End Sub

    <Test>
    Public Sub SelectAllSelectsEveryPoint()
        Trapezoid()
        Item("SelectAllToolStripMenuItem").PerformClick()
        Assert.That(Points(), [Is].EqualTo("0,0* 100,40* 200,40* 300,0*"))
    End Sub

    <Test>
    Public Sub EditMenuEnablesOnlyWhatApplies()
        ' With nothing selected, nothing copied and no edits yet, opening the Edit menu must leave
        ' all four items disabled.
        f.currentPulse.clearSelection = True
        Item("mnuEdit").PerformClick()
        Assert.That(Item("mnuUndo").Enabled Or Item("mnuCopy").Enabled Or Item("mnuPaste").Enabled Or Item("mnuPasteMultiple").Enabled, [Is].False)
        Trapezoid()
        Click(100, 40)
        Item("mnuEdit").PerformClick()
        ' After a copy, the Paste items also apply, so every item is enabled.
        Item("mnuCopy").PerformClick()
        Item("mnuEdit").PerformClick()
        Assert.That({Item("mnuUndo").Enabled, Item("mnuCopy").Enabled, Item("mnuPaste").Enabled, Item("mnuPasteMultiple").Enabled}, [Is].All.True)
    End Sub

    <Test>
    Public Sub PasteMultiplePastesTheTypedNumberOfCopies()
        Trapezoid()
        Click(100, 40)
        MainWindow.Press(f, Keys.PageDown Or Keys.Shift)
        Item("mnuCopy").PerformClick()
        ' This timer answers the modal count dialog that Paste Multiple opens, because the menu
        ' click below does not return until that dialog closes.
        Dim t As New Timer With {.Interval = 50}
        typing.Add(t)
        AddHandler t.Tick, Sub()
                               For Each form As Form In Application.OpenForms
                                   ' Only a modal form is the count dialog; the main window is
                                   ' skipped.
                                   If Not form.Modal Then Continue For
                                   ' The timer is disposed as soon as the dialog is found, so the
                                   ' answer is entered once.
                                   t.Dispose()
                                   ' The dialog's first text box takes the count, and its OK
                                   ' button is clicked.
                                   form.Controls.OfType(Of TextBox)().First().Text = "3"
                                   form.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                   Return
                               Next
                           End Sub
        t.Start()
        Item("mnuPasteMultiple").PerformClick()
        ' Three copies land 100 apart after the last point: 400, 500 and 600.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40 300,0 400,40 500,40 600,40"))
    End Sub

    <Test>
    Public Sub UndoKeepsAtMostUndoMaxSizeSteps()
        ' The undo limit is set to 2 before any edit, so the history will hold at most two steps.
        MySettings.Default.undoMaxSize = 2
        Trapezoid()
        For i = 1 To 3
            MainWindow.Press(f, Keys.End)
            ' Three deletes of the last point leave only 0,0.
            MainWindow.Press(f, Keys.Delete)
        Next
        For i = 1 To 3
            Item("mnuUndo").PerformClick()
        Next
        ' Only the last two deletes can be undone, bringing back 100,40 and then 200,40; the third
        ' undo finds nothing.
        Assert.That(Points(), [Is].EqualTo("0,0 100,40 200,40"))
    End Sub
End Class
