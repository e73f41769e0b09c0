''' <summary>
''' The view, setup, pulse-tab, file, export, energy and preference jobs of the main window.
''' </summary>
<TestFixture>
Public Class ViewAndFileTests

    ''' <summary>
    ''' The window under test, opened afresh with reset settings before each test and dropped after
    ''' it.
    ''' </summary>
    Private f As frmMain
    ''' <summary>
    ''' A random temporary .txt path used as the save target for files and exports; the teardown
    ''' deletes whatever is left there.
    ''' </summary>
    Private temp As String
    ''' <summary>
    ''' Every timer Answer starts is kept here, so the teardown can dispose of any still waiting for
    ''' a dialog that never came up.
    ''' </summary>
    Private answers As New List(Of Timer)

    <SetUp>
    Public Sub OpenWindow()
        f = MainWindow.Open()
        temp = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName() & ".txt")
        ' As the module works it out at the start, from the settings.
        wattsPerVolt = MySettings.Default.laserPower / MySettings.Default.DACoutFSV
    End Sub

    <TearDown>
    Public Sub CloseWindow()
        MainWindow.Close()
        For Each t In answers
            t.Dispose()
        Next
        If System.IO.File.Exists(temp) Then System.IO.File.Delete(temp)
    End Sub

    ''' <summary>Gives the current pulse these (time, watts) points.</summary>
    Private Sub Shape(ByVal ParamArray timeAndWatts() As Integer)
        ' Clearing first replaces the whole shape, including the point AddPulse put at (0, 0);
        ' callers must pass an even count, since each step reads a time and the watts after it.
        f.currentPulse.pulse.Clear()
        For i As Integer = 0 To timeAndWatts.Length - 1 Step 2
            f.currentPulse.addPoint(timeAndWatts(i), timeAndWatts(i + 1))
        Next
        ' Called after every reshape, so each test that checks energy, duty cycle or an export
        ' sees figures for the points just given.
        createRawArray()
    End Sub

    ''' <summary>Types into a box on the shown tab the way a user does: into it, then out of it.</summary>
    Private Sub TypeInto(ByVal box As TextBox, ByVal text As String)
        box.Focus()
        box.Text = text
        ' Moving focus from the box to the tab strip makes the box lose focus as a user's Tab
        ' would, so its leave handling runs; DoEvents lets the queued focus messages be handled
        ' before the test reads the results.
        f.tabPulsePlots.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a check box (CheckBox has no PerformClick).</summary>
    Private Shared Sub Click(ByVal box As CheckBox)
        ' OnClick is protected; calling it raises Click and toggles Checked, just as a mouse click
        ' does on an auto-check box.
        GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog once it is up, other than skip; a dialog the answer leaves open is cancelled.
    ''' </summary>
    Private Sub Answer(ByVal reply As Action(Of Form), Optional ByVal skip As Form = Nothing)
        ' A Windows Forms timer ticks on the UI thread, and a modal dialog's own message loop
        ' keeps pumping, so the tick runs while ShowDialog blocks the test; Answer must therefore
        ' be called before the action that opens the dialog.
        Dim t As New Timer With {.Interval = 50}
        answers.Add(t)
        AddHandler t.Tick,
            Sub()
                ' Polls the open forms every 50 ms; only a form shown modally counts, and skip
                ' lets a nested Answer pass over a dialog still open beneath the one it wants.
                For Each d As Form In Application.OpenForms
                    If d.Modal AndAlso d IsNot skip Then
                        ' Stopping before the reply makes each Answer handle exactly one dialog,
                        ' even if the reply itself opens another.
                        t.Stop()
                        reply(d)
                        ' Setting DialogResult on a modal form ends its ShowDialog; without this,
                        ' a reply that only looks at the dialog would leave the test hanging.
                        If d.DialogResult = DialogResult.None Then d.DialogResult = DialogResult.Cancel
                        Exit Sub
                    End If
                Next
            End Sub
        t.Start()
    End Sub

    ''' <summary>Types a file name into a save dialog and clicks Save.</summary>
    Private Sub SaveAs(ByVal fileName As String)
        Answer(Sub(d)
                   For Each c As Control In d.Controls
                       ' The exact-type test skips ComboBox subclasses, and the editable DropDown
                       ' style picks the box that takes typed text.
                       If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = fileName
                   Next
                   For Each c As Control In d.Controls
                       If TypeOf c Is Button AndAlso c.Text = "Save" Then CType(c, Button).PerformClick()
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' Set inside the dialog reply, so it holds the chosen colour only once the dialog has been
    ''' answered.
    ''' </summary>
    Private picked As Color

    ''' <summary>Picks (into picked) the colour of one of the colour dialog's base colour boxes and clicks OK.</summary>
    Private Sub PickColour(ByVal box As Integer)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Answer(Sub(d)
                   For Each c As Control In d.Controls
                       If c.GetType().Name = "BaseColorControl" Then
                           ' box indexes the swatches among BaseColorControl's children; the
                           ' colour is read before the click so the test can compare it with what
                           ' the window stores.
                           Dim swatch = c.Controls(box)
                           picked = CType(swatch.GetType().GetProperty("InternalColor", flags).GetValue(swatch), Color)
                           ' The swatch's OnClick selects it as a user's click does, and OK then
                           ' accepts that colour.
                           swatch.GetType().GetMethod("OnClick", flags).Invoke(swatch, {EventArgs.Empty})
                       End If
                   Next
                   For Each c As Control In d.Controls
                       If TypeOf c Is Button AndAlso c.Text = "OK" Then CType(c, Button).PerformClick()
                   Next
               End Sub)
    End Sub

    ''' <summary>The lines an export wrote; the file goes, so the next save asks no question.</summary>
    Private Function Lines() As String()
        Lines = System.IO.File.ReadAllLines(temp)
        System.IO.File.Delete(temp)
    End Function

    ''' <summary>A second pulse tab, as Pulse > New leaves it after its licence check.</summary>
    Private Function SecondPulse() As PulseClass
        ' Key and text are both "Pulse 2", which AddPulse then takes as the pulse's title.
        f.tabPulsePlots.TabPages.Add("Pulse 2", "Pulse 2")
        ' Selecting the new tab first makes it the tab AddPulse builds the pulse on and the one
        ' restorePulse shows.
        f.tabPulsePlots.SelectedIndex = 1
        MainWindow.AddPulse(f, f.tabPulsePlots.SelectedTab)
        f.restorePulse()
        Return f.currentPulse
    End Function

#Region "Grid, snap, zoom, fit, scroll and units"

    <Test>
    Public Sub GridTurnsOffAndShowsDotsFromTheSetupTabMenusAndKeys()
        ' Open resets the settings, so the grid starts on and one click turns it off.
        Click(f.chkLineGrid)
        Assert.That(MySettings.Default.gridOn, [Is].False)
        Dim redrawn As Boolean
        ' Any invalidation of the plot sets redrawn, which the G-key assertion below needs.
        AddHandler f.currentPulse.plotArea.Invalidated, Sub() redrawn = True
        MainWindow.Press(f, Keys.G)
        ' And on two Booleans here requires both the box and the setting to be back on.
        Assert.That(f.chkLineGrid.Checked And MySettings.Default.gridOn, [Is].True)
        Assert.That(redrawn, "the G key redraws the grid")
        MainWindow.Part(Of ToolStripMenuItem)(f, "mnuDotGrid").PerformClick()
        ' 1 is the dot grid's display type, expected both in the module global and in the setting,
        ' with the line-grid item unchecked.
        Assert.That(_gridDisplayType, [Is].EqualTo(1))
        Assert.That(MySettings.Default.gridDisplayType, [Is].EqualTo(1))
        Assert.That(MainWindow.Part(Of ToolStripMenuItem)(f, "mnuLineGrid").Checked, [Is].False)
    End Sub

    <Test>
    Public Sub SnapAndGridSizesAreTypedOnTheSetupTab()
        f.tabUserMode.SelectTab(1)
        Click(f.chkSnapToGrid)
        TypeInto(f.tbGridTime, "250")
        ' 0 is below the smallest power grid, so it is expected to be raised to 1, with the box
        ' reformatted as " 1".
        TypeInto(f.tbGridPower, "0")
        Assert.That(MySettings.Default.gridSnap, [Is].True)
        Assert.That(_gridSizeTime, [Is].EqualTo(250))
        Assert.That(MySettings.Default.gridSizeTime, [Is].EqualTo(250))
        Assert.That(_gridSizePower, [Is].EqualTo(1))
        Assert.That(f.tbGridPower.Text, [Is].EqualTo(" 1"))
    End Sub

    <Test>
    Public Sub RebuildRoundsTheTimesToTheResolutionAndTheGridFollowsIt()
        f.tabUserMode.SelectTab(frmMain.UserModes.DesignEdit)
        f.currentPulse.resolution = 4
        ' At a resolution of 4 the times 3, 6 and 14 fall between steps; the rebuild is expected
        ' to give 4, 8 and 16, so 3 moves up to 4 and the half steps 6 and 14 go to 8 and 16.
        Shape(0, 0, 3, 50, 6, 50, 6, 0, 14, 0)
        MainWindow.Part(Of ToolStripMenuItem)(f, "RebuildToolStripMenuItem").PerformClick()
        Assert.That(f.currentPulse.pulse.ConvertAll(Function(p) p.time), [Is].EqualTo({0, 4, 8, 8, 16}))
        ' Afterwards the time grid takes the resolution, 4, in both the global and the setting.
        Assert.That(_gridSizeTime, [Is].EqualTo(4))
        Assert.That(MySettings.Default.gridSizeTime, [Is].EqualTo(4))
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblDutyCycle").Text, [Is].EqualTo("0.02%"))
    End Sub

    <Test>
    Public Sub AutoTimeGridTakesTheResolutionInMilliseconds()
        f.tabUserMode.SelectTab(1)
        ' Milliseconds are chosen first, so the grid box shows ms: a 10 µs grid appears as 0.010.
        f._optUnits_1.PerformClick()
        f.currentPulse.resolution = 25
        Click(MainWindow.Part(Of CheckBox)(f, "autoTimeGridCheck"))
        ' Checking the auto time grid copies the 25 µs resolution into the time grid.
        Assert.That(_gridSizeTime, [Is].EqualTo(25))
        TypeInto(f.tbMinTimeRes, "10")
        Assert.That(f.tbGridTime.Text, [Is].EqualTo("0.010"))
        Assert.That(_gridSizeTime, [Is].EqualTo(10))
        Assert.That(MySettings.Default.gridSizeTime, [Is].EqualTo(10))
        ' TypeInto leaves focus on the tab strip, so neither box should still hold it.
        Assert.That(f.tbMinTimeRes.Focused Or f.tbGridTime.Focused, [Is].False)
    End Sub

    <Test>
    Public Sub ForcingTheEndsToZeroDropsTheLastPoint()
        f.tabUserMode.SelectTab(1)
        ' The shape ends at 50 W; forcing the ends to zero is expected to drop the (200, 50) point
        ' rather than add one, leaving a last power of 0.
        Shape(0, 0, 100, 50, 200, 50)
        Click(MainWindow.Part(Of CheckBox)(f, "chkForceEnds"))
        Assert.That(MySettings.Default.forceEndsToZero, [Is].True)
        Assert.That(f.currentPulse.lastPt.power, [Is].EqualTo(0))
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblJoules").Text, [Is].EqualTo(".005 J "))
    End Sub

    <Test>
    Public Sub FitResetZoomKeysAndTheTimeScroll()
        ' A 50 W block from 0 to 1000 µs, for which the first fit button is expected to set xScale
        ' to 0.4.
        Shape(0, 0, 0, 50, 1000, 50, 1000, 0)
        f.cmdFit(0).PerformClick()
        Assert.That(xScale, [Is].EqualTo(0.4).Within(0.000001))
        ' Z is expected to step the zoom scroll to 6 and the scale to 0.64; Shift+Z then halves it
        ' to 0.32.
        MainWindow.Press(f, Keys.Z)
        Assert.That(f.hscrlZoom.Value, [Is].EqualTo(6))
        Assert.That(xScale, [Is].EqualTo(0.64).Within(0.000001))
        ' Setting Value does not raise Scroll, so the handler is invoked by hand with the same
        ' position.
        f.hscrlTimeLine.Value = 64
        MainWindow.Run(f, "hscrlTimeLine_Scroll", f.hscrlTimeLine, New ScrollEventArgs(ScrollEventType.EndScroll, 64))
        ' At position 64 and xScale 0.64 the view is expected to span 100 to 733 µs, each label
        ' holding the number and its unit on two lines.
        Assert.That(MainWindow.Part(Of TextBox)(f, "tbLeftTime").Text, [Is].EqualTo("100" & Environment.NewLine & "µSec"))
        Assert.That(MainWindow.Part(Of Label)(f, "lblRightTime").Text, [Is].EqualTo("733" & Environment.NewLine & "µSec"))
        MainWindow.Press(f, Keys.Z Or Keys.Shift)
        Assert.That(xScale, [Is].EqualTo(0.32).Within(0.000001))
        ' The second fit button resets the view: xScale back to 1 and the time scroll back to the
        ' start.
        f.cmdFit(1).PerformClick()
        Assert.That(xScale, [Is].EqualTo(1))
        Assert.That(f.hscrlTimeLine.Value, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub MillisecondsShowTimesAndGridInMilliseconds()
        Shape(0, 0, 1500, 50)
        f._optUnits_1.PerformClick()
        ' timeScale 0.001 turns µs into ms, so the time grid shows as 0.100, a 100 µs grid in
        ' milliseconds.
        Assert.That(timeScale, [Is].EqualTo(0.001F))
        Assert.That(f.tbGridTime.Text, [Is].EqualTo("0.100"))
        Assert.That(MySettings.Default.usec, [Is].False)
        Assert.That(f.currentPulse.disp_uSecScale, [Is].EqualTo(1))
        ' The µs option sets usec back to True.
        f._optUnits_0.PerformClick()
        Assert.That(MySettings.Default.usec, [Is].True)
    End Sub

#End Region

#Region "Setup values"

    <Test>
    Public Sub LaserResolutionAndFeedbackScaleAreTypedOnTheSetupTab()
        f.tabUserMode.SelectTab(1)
        ' wattsPerVolt is expected to become 20 for 200 W, laser power over the DAC full-scale
        ' volts as in the set-up, which puts those volts at 10 here.
        TypeInto(f.tbLaserWattage, "200")
        TypeInto(f.tbMinTimeRes, "4")
        TypeInto(f.tbWattsPerVolt, "50")
        Assert.That(MySettings.Default.laserPower, [Is].EqualTo(200))
        Assert.That(wattsPerVolt, [Is].EqualTo(20))
        Assert.That(f.currentPulse.resolution, [Is].EqualTo(4))
        ' 512 ms is 128000 steps of the 4 µs resolution.
        Assert.That(f.lblMaxPulseWidth.Text, [Is].EqualTo("512.000 mS"))
        Assert.That(MySettings.Default.fdbkWattsPerVolt, [Is].EqualTo(50))
        Assert.That(fbkScale, [Is].EqualTo(100))
        ' Emptied boxes, or a point alone, take each box's floor.
        TypeInto(f.tbLaserWattage, "")
        TypeInto(f.tbMinTimeRes, ".")
        TypeInto(f.tbWattsPerVolt, "")
        ' The floors are 1 W of laser power, a 2 µs resolution and 1 W per volt of feedback scale.
        Assert.That(MySettings.Default.laserPower, [Is].EqualTo(1))
        Assert.That(f.currentPulse.resolution, [Is].EqualTo(2))
        Assert.That(MySettings.Default.fdbkWattsPerVolt, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub PulseInRangeAndOffsetAreSetOnTheSetupTab()
        f.tabUserMode.SelectTab(1)
        ' Index 1 of the gain list is gain 2.
        f.cbPulseInGain.SelectedIndex = 1
        Assert.That(MySettings.Default.pulseInGain, [Is].EqualTo(2))
        ' The full scale of "±5v", as restoreSettings gives it for gain 2.
        Assert.That(MySettings.Default.pulseInFSV, [Is].EqualTo(5))
        f.hscrlPulseInoffset.Value = 30
        ' As with the time scroll, the handler is called by hand after Value is set; the offset is
        ' expected in both the label and the setting.
        MainWindow.Run(f, "hscrlPulseInoffset_Scroll", f.hscrlPulseInoffset, New ScrollEventArgs(ScrollEventType.EndScroll, 30))
        Assert.That(f.lblPulseInOffset.Text, [Is].EqualTo("30"))
        Assert.That(MySettings.Default.pulseInPlotOffset, [Is].EqualTo(30))
    End Sub

#End Region

#Region "Pulse tabs and notes"

    <Test>
    Public Sub DeletingAPulseLeavesTheOtherOnItsTab()
        ' Kept to check that the first pulse object itself survives the delete, not an equal one.
        Dim first = f.currentPulse
        SecondPulse()
        Dim menu = MainWindow.Part(Of ToolStripMenuItem)(f, "PulseToolStripMenuItem")
        ' The menu's MouseDown handler is fired as when the menu opens; the items' Enabled state
        ' is read only after it runs.
        MainWindow.Run(f, "PulseToolStripMenuItem_MouseDown", menu, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' Deletes the selected second tab; the list, the current pulse and the dirty flag are then
        ' expected to point back to the first.
        MainWindow.Part(Of ToolStripMenuItem)(f, "DeleteToolStripMenuItem").PerformClick()
        Assert.That(f.tabPulsePlots.TabCount, [Is].EqualTo(1))
        Assert.That(f.pulseList, [Is].EqualTo({first}))
        Assert.That(f.currentPulse, [Is].SameAs(first))
        Assert.That(dirty, [Is].True)
        ' Opened again with one tab left, Delete is expected to be disabled.
        MainWindow.Run(f, "PulseToolStripMenuItem_MouseDown", menu, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.That(MainWindow.Part(Of ToolStripMenuItem)(f, "DeleteToolStripMenuItem").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub DeletingTheFirstPulseLeavesTheSecond()
        Dim second = SecondPulse()
        ' With the first tab selected, Delete is expected to remove it and leave the second as
        ' both the current pulse and the selected tab.
        f.tabPulsePlots.SelectedIndex = 0
        MainWindow.Part(Of ToolStripMenuItem)(f, "DeleteToolStripMenuItem").PerformClick()
        Assert.That(f.pulseList, [Is].EqualTo({second}))
        Assert.That(f.currentPulse, [Is].SameAs(second))
        Assert.That(f.tabPulsePlots.SelectedTab.Text, [Is].EqualTo("Pulse 2"))
    End Sub

    <Test>
    Public Sub NoNewPulseTabPastTheMostAFileHolds()
        ' With room for two pulses and two tabs already present, New is expected to be disabled
        ' once the menu opens.
        MySettings.Default.maxPulsesPerFile = 2
        SecondPulse()
        MainWindow.Run(f, "PulseToolStripMenuItem_MouseDown", MainWindow.Part(Of ToolStripMenuItem)(f, "PulseToolStripMenuItem"), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.That(MainWindow.Part(Of ToolStripMenuItem)(f, "NewToolStripMenuItem").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub DoubleClickingATabRenamesThePulse()
        ' The double-click handler is expected to fill the rename box with the current tab's
        ' title, Pulse 1.
        MainWindow.Run(f, "tabPulsePlots_DoubleClick", f.tabPulsePlots, EventArgs.Empty)
        Dim box = MainWindow.Part(Of ToolStripTextBox)(f, "ToolStripTextBox1")
        Assert.That(box.Text, [Is].EqualTo("Pulse 1"))
        box.Text = "Alpha"
        ' Enter in the box: Mono's menu takes it as a click on the box and closes.
        MainWindow.Part(Of ContextMenuStrip)(f, "ContextMenuStrip2").Close(ToolStripDropDownCloseReason.ItemClicked)
        Assert.That(f.tabPulsePlots.SelectedTab.Text, [Is].EqualTo("Alpha"))
        Assert.That(f.currentPulse.title, [Is].EqualTo("Alpha"))
    End Sub

    <Test>
    Public Sub ControlArrowsStepThroughThePulseTabsAndWrapAround()
        Dim first = f.currentPulse
        Dim second = SecondPulse()
        ' HoldControl marks Control down in Mono's keyboard table, so the handler's
        ' Control.ModifierKeys test passes; the Finally clears it so later tests never see Control
        ' held, even after a failed assertion.
        MainWindow.HoldControl(True)
        Try
            ' From the second tab (index 1), Right wraps to the first, and Left from the first
            ' wraps back to the second.
            MainWindow.Press(f, Keys.Control Or Keys.Right)
            Assert.That(f.tabPulsePlots.SelectedIndex, [Is].EqualTo(0))
            Assert.That(f.currentPulse, [Is].SameAs(first))
            MainWindow.Press(f, Keys.Control Or Keys.Left)
            Assert.That(f.currentPulse, [Is].SameAs(second))
        Finally
            MainWindow.HoldControl(False)
        End Try
    End Sub

    <Test>
    Public Sub EachPulseKeepsItsOwnNotes()
        Dim second = SecondPulse()
        Dim notes = MainWindow.Part(Of TextBox)(f, "tbNotes")
        ' The text typed while the second tab shows belongs to the second pulse; switching tabs is
        ' expected to swap the box's text for the selected pulse's notes.
        TypeInto(notes, "second's")
        f.tabPulsePlots.SelectedIndex = 0
        Assert.That(notes.Text, [Is].Empty)
        f.tabPulsePlots.SelectedIndex = 1
        Assert.That(notes.Text, [Is].EqualTo("second's"))
        Assert.That(second.notes, [Is].EqualTo("second's"))
    End Sub

#End Region

#Region "Files"

    <Test>
    Public Sub SaveWritesEveryPulseTab()
        Dim second = SecondPulse()
        ' Shape works on the current pulse, which SecondPulse left as the second, so the (100, 50)
        ' point is the second pulse's.
        second.notes = "n"
        Shape(0, 0, 100, 50)
        dirty = True
        ' Serialize is private, so it is reached through Run with the temp path as its file.
        MainWindow.Run(f, "Serialize", temp)
        Using file = System.IO.File.OpenRead(temp)
            Dim reader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' The stream is read back in order: the number 1, then the pulse count 2, then each
            ' PulseClass in tab order.
            Assert.That(reader.Deserialize(file), [Is].EqualTo(1))
            Assert.That(reader.Deserialize(file), [Is].EqualTo(2))
            Assert.That(CType(reader.Deserialize(file), PulseClass).title, [Is].EqualTo("Pulse 1"))
            Dim saved = CType(reader.Deserialize(file), PulseClass)
            Assert.That(saved.title & saved.notes, [Is].EqualTo("Pulse 2n"))
            Assert.That(saved.pulse(1).location, [Is].EqualTo(New Point(100, 50)))
        End Using
        ' A save is expected to clear dirty and show the file's name, without its folder, in the
        ' status bar.
        Assert.That(dirty, [Is].False)
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "openFilenameLabel").Text, [Is].EqualTo(System.IO.Path.GetFileName(temp)))
    End Sub

    <Test>
    Public Sub NewAndOpenClearEveryPulseTabFirst()
        SecondPulse()
        ' clearAllPulsePages is expected to leave no tabs and no pulses.
        MainWindow.Run(f, "clearAllPulsePages")
        Assert.That(f.tabPulsePlots.TabCount, [Is].EqualTo(0))
        Assert.That(f.pulseList, [Is].Empty)
    End Sub

    <Test>
    Public Sub DefaultPulBesideTheProgramHoldsOnePlainPulse()
        ' default.pul is looked for beside the tested assembly.
        Dim folder = System.IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Using file = System.IO.File.OpenRead(System.IO.Path.Combine(folder, "default.pul"))
            Dim reader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Assert.That(reader.Deserialize(file), [Is].EqualTo(1))
            ' As in a saved file, the second number is the pulse count, here 1; that pulse has a 2
            ' µs resolution and a single point.
            Assert.That(reader.Deserialize(file), [Is].EqualTo(1))
            Dim pulse = CType(reader.Deserialize(file), PulseClass)
            Assert.That(pulse.title, [Is].EqualTo("Pulse 1"))
            Assert.That(pulse.resolution, [Is].EqualTo(2))
            Assert.That(pulse.pulse.Count, [Is].EqualTo(1))
        End Using
    End Sub

    ''' <summary>
    ''' A serializable type the window does not know, written to a file to see whether Deserialize
    ''' rebuilds it.
    ''' </summary>
    <Serializable>
    Private Class NotAPulse
        Implements System.Runtime.Serialization.IDeserializationCallback
        ''' <summary>
        ''' Shared, so the test can read it without holding any instance the formatter makes.
        ''' </summary>
        Public Shared rebuilt As Boolean
        ''' <summary>
        ''' BinaryFormatter calls this once it has rebuilt the object graph, so it runs only if the
        ''' object was rebuilt.
        ''' </summary>
        Public Sub OnDeserialization(ByVal sender As Object) Implements System.Runtime.Serialization.IDeserializationCallback.OnDeserialization
            rebuilt = True
        End Sub
    End Class

    <Test>
    Public Sub OpeningAFileThatIsNotAPulseFileSaysSoAndKeepsThePulses()
        ' A copy of the list taken before both bad opens, to compare with afterwards.
        Dim pulses = f.pulseList.ToArray()
        Dim messages As Integer
        System.IO.File.WriteAllText(temp, "not a pulse file")
        ' Each message box is counted, then cancelled by Answer because the reply sets no result;
        ' one box per bad file gives 2.
        Answer(Sub(box) messages += 1)
        MainWindow.Run(f, "Deserialize", temp)
        ' A file holding an object of another kind: the object is not rebuilt.
        Using file = System.IO.File.Create(temp)
            Call New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(file, New NotAPulse)
        End Using
        ' Reset after the file is written and before the open, so only Deserialize could set it.
        NotAPulse.rebuilt = False
        Answer(Sub(box) messages += 1)
        MainWindow.Run(f, "Deserialize", temp)
        Assert.That(NotAPulse.rebuilt, [Is].False)
        Assert.That(messages, [Is].EqualTo(2))
        Assert.That(f.pulseList, [Is].EqualTo(pulses))
        ' loadingFile is expected back at False after a failed open.
        Assert.That(f.loadingFile, [Is].False)
    End Sub

    <Test>
    Public Sub CancellingSaveAsFromTheExitPromptKeepsTheWindowOpen()
        ' Two cases, no last file and default.pul beside the program; lastFile doubles as the
        ' assertion's message.
        For Each lastFile In {"", Application.StartupPath & "\default.pul"}
            MySettings.Default.lastFileName = lastFile
            dirty = True
            Answer(Sub(box)
                       ' While this reply runs the message box is still open, so the save dialog's
                       ' Answer skips it; it is started before Yes is set so that it is already
                       ' waiting when the save dialog comes up.
                       Answer(Sub(save) save.DialogResult = DialogResult.Cancel, box)
                       box.DialogResult = DialogResult.Yes
                   End Sub)
            ' Yes to saving, then cancelling Save As, is expected to return Cancel, so the exit
            ' stops.
            Assert.That(f.queryExitApp(), [Is].EqualTo(CInt(MsgBoxResult.Cancel)), lastFile)
        Next
    End Sub

    <Test>
    Public Sub ExitWithNothingUnsavedAsksNothing()
        dirty = False
        ' No Answer is queued, so a dialog here would hang the test; with nothing dirty, No is
        ' expected straight back.
        Assert.That(f.queryExitApp(), [Is].EqualTo(CInt(MsgBoxResult.No)))
    End Sub

#End Region

#Region "Exports"

    <Test>
    Public Sub ThePulseExportsInWattsVoltsAndVectors()
        Shape(0, 0, 0, 50, 10, 50, 10, 0)
        ' SaveAs is queued before the click, because the export's save dialog blocks until it is
        ' answered.
        SaveAs(temp)
        MainWindow.Part(Of ToolStripMenuItem)(f, "InWattsToolStripMenuItem").PerformClick()
        Dim watts = Lines()
        Assert.That(watts(0), [Does].StartWith("Power data points (in watts) for: Pulse 1"))
        ' 2 µs per sample is the pulse's default resolution; the samples start on the fifth line.
        Assert.That(watts(2), [Is].EqualTo(" 2 uSec's per sample"))
        ' The 50 W plateau from 0 to 10 µs is expected as four samples at 50 between zeros.
        Assert.That(watts.Skip(4), [Is].EqualTo({"0.0", "50.0", "50.0", "50.0", "50.0", "0.0", "0.0"}))
        SaveAs(temp)
        MainWindow.Part(Of ToolStripMenuItem)(f, "InVoltsToolStripMenuItem").PerformClick()
        ' At 10 W per volt, 50 W is expected as 5 volts.
        Assert.That(Lines()(3), [Is].EqualTo("5.000000"))
        SaveAs(temp)
        MainWindow.Part(Of ToolStripMenuItem)(f, "InVectorsToolStripMenuItem").PerformClick()
        ' Vectors list each point as time, power and volts, tab-separated, after a header row.
        Assert.That(Lines().Skip(3), [Is].EqualTo({"Time" & vbTab & "Power" & vbTab & "Volts", "0" & vbTab & "0" & vbTab & "0.000000",
            "0" & vbTab & "50" & vbTab & "5.000000", "10" & vbTab & "50" & vbTab & "5.000000", "10" & vbTab & "0" & vbTab & "0.000000"}))
    End Sub

    <Test>
    Public Sub VectorsInMillisecondsKeepTheirFractions()
        Shape(0, 0, 1500, 50)
        ' Switching to milliseconds after shaping makes the 1500 µs point export as 1.500.
        f._optUnits_1.PerformClick()
        SaveAs(temp)
        MainWindow.Part(Of ToolStripMenuItem)(f, "InVectorsToolStripMenuItem").PerformClick()
        Dim vectors = Lines()
        Assert.That(vectors(2), [Is].EqualTo("Time units are in mSec"))
        Assert.That(vectors(5), [Does].StartWith("1.500" & vbTab & "50" & vbTab))
    End Sub

    <Test>
    Public Sub TheScopesFeedbackExportsInWatts()
        Shape(0, 0, 0, 50, 10, 50, 10, 0)
        ' The pulser runs while the Scope tab shows (Run enable's input 0 starts it), so the input captures.
        f.tabUserMode.SelectTab(3)
        runPulser(True)
        runPulser(False)
        ' A captured feedback trace is what the scope export reads, so it must exist before
        ' saving.
        Assert.That(f.currentPulse.fdbkPulse.fbkPulseVolts, [Is].Not.Null)
        SaveAs(temp)
        MainWindow.Part(Of ToolStripMenuItem)(f, "mnuExportScope").PerformClick()
        Dim rows = Lines()
        Assert.That(rows(0), [Is].EqualTo(" 2 uSec's per sample"))
        ' The feedback is expected to follow the same 50 W block at 2 µs per sample, written with
        ' four decimals.
        Assert.That(rows.Skip(1), [Is].EqualTo({".0000", "50.0000", "50.0000", "50.0000", "50.0000", ".0000"}))
    End Sub

#End Region

#Region "Energy display"

    <Test>
    Public Sub EnergyAveragePowerAndDutyCycleShowInTheStatusBar()
        Shape(0, 0, 0, 50, 1000, 50, 1000, 0)
        ' 50 W held for 1000 µs is 0.05 J.
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblJoules").Text, [Is].EqualTo(".050 J "))
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblAvgPower").Text, [Is].EqualTo(".5 W"))
        Dim duty = MainWindow.Part(Of ToolStripStatusLabel)(f, "lblDutyCycle")
        Assert.That(duty.Text, [Is].EqualTo("1.00%"))
        Assert.That(duty.BackColor, [Is].EqualTo(SystemColors.Control))
        ' At 2000 pulses a second, 0.05 J each is 100 W, and 1000 µs out of a 500 µs period is
        ' 200%; past 100% the duty label is expected in orange-red with yellow text.
        TypeInto(f.tbSetFrequency, "2000")
        Assert.That(duty.Text, [Is].EqualTo("200.00%"))
        Assert.That(duty.BackColor, [Is].EqualTo(Color.OrangeRed))
        Assert.That(duty.ForeColor, [Is].EqualTo(Color.Yellow))
        Assert.That(MainWindow.Part(Of ToolStripStatusLabel)(f, "lblAvgPower").Text, [Is].EqualTo("100 W"))
    End Sub

#End Region

#Region "Colours, tooltips and misc setup"

    <Test>
    Public Sub ColoursOfThisPulseAndTheDefaultsComeFromTheColourDialog()
        ' PickColour is queued before the menu click that opens the colour dialog; box 5 is the
        ' sixth base-colour swatch.
        PickColour(5)
        MainWindow.Part(Of ToolStripMenuItem)(f, "SetBackgroundColorToolStripMenuItem1").PerformClick()
        Assert.That(f.currentPulse.backColor, [Is].EqualTo(picked))
        ' The background colour is expected on both the pulse and its tab.
        Assert.That(f.tabPulsePlots.SelectedTab.BackColor, [Is].EqualTo(picked))
        ' A different swatch, 20, for the default line colour, which is expected in the settings.
        PickColour(20)
        MainWindow.Part(Of ToolStripMenuItem)(f, "mnuDefaultLineColor").PerformClick()
        Assert.That(MySettings.Default.defaultLineColor, [Is].EqualTo(picked))
    End Sub

    <Test>
    Public Sub TooltipsTurnOffFromThePreferencesMenu()
        ' Tooltips start on after the settings reset, so one click turns them off.
        MainWindow.Part(Of ToolStripMenuItem)(f, "ShowToolTipsToolStripMenuItem").PerformClick()
        Assert.That(f.ToolTip1.Active, [Is].False)
        Assert.That(MySettings.Default.showToolTips, [Is].False)
    End Sub

    <Test>
    Public Sub MiscSetupItemsSetTheirSettings()
        f.tabUserMode.SelectTab(1)
        ' The button opens the misc setup menu; its items are then clicked and the menu is closed
        ' by hand.
        MainWindow.Part(Of Button)(f, "cmdMiscSetup").PerformClick()
        Dim reload = MainWindow.Part(Of ToolStripMenuItem)(f, "ReloadLastPulseUsedToolStripMenuItem")
        ' Reload-last-file starts unchecked after the settings reset, so one click turns it on.
        Assert.That(reload.Checked, [Is].False)
        reload.PerformClick()
        MainWindow.Part(Of ToolStripMenuItem)(f, "AllowScreenClickToSetPowerToolStripMenuItem").PerformClick()
        MainWindow.Part(Of ContextMenuStrip)(f, "MiscSetupContextMenuStrip").Close()
        Assert.That(MySettings.Default.reloadLastFile, [Is].True)
        Assert.That(MySettings.Default.screenClickSetsPower, [Is].True)
    End Sub

#End Region

End Class
