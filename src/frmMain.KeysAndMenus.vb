' Keyboard and menu handling for the main pulse-editor form. frmMain_KeyDown routes each key by a
' fixed order: Ctrl+arrow tab cycling, a one-shot suppress flag, text-box focus, sketch or point
' editing on the DesignEdit tab, CW power stepping, and finally single-letter shortcuts. Arrow
' state comes from testArrowKeys as a bitmask read live from the keyboard, so a handler that acts
' on a key exits early to stop later stages from acting on it again. The menu handlers share the
' dirty flag and My.Settings.lastFileName: New and Open offer to save first, and saveAs records
' the chosen name so later Saves reuse it. The export handlers write text files from rawVolts,
' from the pulse points or from the feedback data, and the Edit menu handlers copy and paste
' points through the form's own theClipboard list.
Imports System.IO
Imports RENLAVIO.HaspStuff
Imports RENLAVIO.ioFunctions
Imports RENLAVIO.Globals_Renamed
Imports RENLAVIO.DisplayTools
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "form events"

    Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        ' Keys.Shift is &H10000, so Shift alone gives 1; Control (&H20000) and Alt (&H40000) raise
        ' the quotient as well, so any held modifier leaves a nonzero value, and later code treats
        ' nonzero as true.
        shiftIsDown = eventArgs.KeyData \ &H10000 'Shift key is set if "1"

        Dim delta As Integer

        'control and right/left arrows tabs through tabPulsePlot
        If (ModifierKeys And Keys.Control) <> 0 Then

            ' Tab selection wraps at both ends. With three tabs, Left from index 0 goes to 2 and
            ' Right from 2 goes to 0.
            If eventArgs.KeyCode = Keys.Left Then
                If tabPulsePlots.SelectedIndex > 0 Then
                    tabPulsePlots.SelectedIndex -= 1
                Else
                    tabPulsePlots.SelectedIndex = tabPulsePlots.TabCount - 1
                End If
                eventArgs.SuppressKeyPress = True
                Exit Sub
            End If

            If eventArgs.KeyCode = Keys.Right Then
                If tabPulsePlots.SelectedIndex < tabPulsePlots.TabCount - 1 Then
                    tabPulsePlots.SelectedIndex += 1
                Else
                    tabPulsePlots.SelectedIndex = 0
                End If
                eventArgs.SuppressKeyPress = True
                Exit Sub
            End If

        End If

        ' A one-shot flag set outside these handlers: it swallows exactly one KeyDown and then
        ' rearms itself.
        If suppressThisKey Then
            suppressThisKey = False
            Exit Sub
        End If

        ' While a text box has focus, none of the plot shortcuts below run. The notes box returns
        ' before the Enter handling, so Enter still reaches it.
        If tbHasFocus IsNot Nothing Then
            If tbHasFocus Is tbNotes Then Exit Sub

            If eventArgs.KeyValue = Keys.Enter Then      'if in a text box and cr
                eventArgs.SuppressKeyPress = True 'don't let system beep in text boxes
                eventArgs.Handled = True
                tabPulsePlots.Focus()
            End If

            Exit Sub
        End If

        Dim arrows As Short
        ' Bits 1, 2, 4 and 8 are Left, Right, Up and Down. Several can be set together, and the
        ' ElseIf chains below act only on the first in that order, so Left+Up (5) moves left only.
        arrows = testArrowKeys()

        'arrow key support for data point editing on pulse screen
        ' (not while in sketch mode)
        If tabUserMode.SelectedIndex = UserModes.DesignEdit Then


            ' In sketch mode the arrows move the sketch cursor and do not touch points. The step
            ' is one grid unit with snap on, and otherwise one resolution step in time or about
            ' one pixel in power.
            If editMode = editModeValues.SKETCH Then

                'arrow keys move the sketch cursor
                If arrows Then
                    If arrows And 1 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizeTime, currentPulse.resolution))
                        mousePos.X -= delta
                    ElseIf arrows And 2 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizeTime, currentPulse.resolution))
                        mousePos.X += delta
                    ElseIf arrows And 4 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizePower, yScale))
                        ' Up subtracts from Y here, while offsetSelection below takes +delta for
                        ' up. delta is in watts and yScale in watts per pixel.
                        mousePos.Y -= delta / yScale
                    ElseIf arrows And 8 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizePower, yScale))
                        mousePos.Y += delta / yScale
                    End If
                Else
                    Select Case eventArgs.KeyCode
                        Case Keys.Enter ' this allows us to keyboard enter a point in sketch mode
                            ' Sets the same flags a mouse click would, so the sketch code handles
                            ' Enter as a click at the cursor.
                            mouseClicked = 1
                            mouseReleased = True
                        Case Keys.Escape
                            endSketch()

                            'let the UI get updated
                            cmdDrawMode_Click(cmdDrawMode.Item(0), New System.EventArgs())
                    End Select
                End If

            Else

                ' Points move only when an arrow is down and the pulse is not in runModes.funcGen, unless
                ' recycleMode is set.
                If tabUserMode.SelectedIndex = UserModes.DesignEdit _
                    And Not (currentPulse.runMode = runModes.funcGen And Not recycleMode) _
                    And Not arrows = 0 Then

                    ' A snapshot is taken before every arrow move, so a later Undo can restore the
                    ' points as they were before that move.
                    currentPulse.saveUndoList()

                    If arrows And 1 Then
                        ' Snap or Shift moves a time step of _gridSizeTime, otherwise one
                        ' resolution step. Power moves by _gridSizePower under snap or Shift,
                        ' otherwise by 1.
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizeTime, _
                            IIf(shiftIsDown, _gridSizeTime, currentPulse.resolution)))
                        currentPulse.offsetSelection(-delta, 0)
                    ElseIf arrows And 2 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizeTime, _
                            IIf(shiftIsDown, _gridSizeTime, currentPulse.resolution)))
                        currentPulse.offsetSelection(delta, 0)
                    ElseIf arrows And 4 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizePower, IIf(shiftIsDown, _gridSizePower, 1)))
                        currentPulse.offsetSelection(0, delta)
                    ElseIf arrows And 8 Then
                        delta = CInt(IIf(chkSnapToGrid.CheckState = 1, _gridSizePower, IIf(shiftIsDown, _gridSizePower, 1)))
                        currentPulse.offsetSelection(0, -delta)
                    End If

                    eventArgs.SuppressKeyPress = True   'suppress the key beep
                    ' After a move the plot is redrawn and rawVolts rebuilt. The Exit Sub keeps
                    ' the CW and letter-key stages from running on the same key.
                    currentPulse.draw()
                    createRawArray()
                    Exit Sub

                Else    '"del" key aka "remove"
                    ' This branch is also reached with no arrow down or while runModes.funcGen blocks
                    ' moves, so Delete and Insert are not gated by run mode.
                    Select Case eventArgs.KeyCode
                        Case Keys.Delete
                            currentPulse.deleteSelection()
                            updateDataPoint(False)
                        Case Keys.Insert
                            ' The new point goes at the midpoint between the last selected point
                            ' and the point before it.
                            currentPulse.insertPoint(currentPulse.lastSelected, currentPulse.midPoint(currentPulse.lastSelected, _
                                                                      currentPulse.beforePt(currentPulse.lastSelected)))
                    End Select
                End If
            End If
        End If

        'CW mode arrow keys change power
        'Arrow keys only work if the special InLab tab is selected, and the mode is CW
        If ((tabUserMode.SelectedIndex = UserModes.Run And My.Settings.screenClickSetsPower) _
                    Or (tabUserMode.SelectedIndex = UserModes.DesignEdit)) _
                    And (runMode = runModes.cw Or runMode = runModes.funcGen) Then

            ' The CW stage checks the form-level runMode, while the editing branch above checks
            ' currentPulse.runMode.
            Dim theRectangle As Rectangle = currentPulse.plotArea.Bounds
            Dim inc As Integer = CInt(theRectangle.Height / (_laserPower / _gridSizePower))

            ' On tab 2 this is reached only when the edit branch above did not exit, that is in
            ' sketch mode or while runModes.funcGen blocks editing. The step is 1 watt, or _gridSizePower
            ' with Shift.
            If arrows And 4 Then ' up arrow
                ' The plot is redrawn and the new value passed to setWattage, so output power
                ' follows each Up or Down press.
                currentPulse.cwWatts += IIf(shiftIsDown <> 0, _gridSizePower, 1)
                currentPulse.draw()
                setWattage(currentPulse.cwWatts)
                Exit Sub
            ElseIf arrows And 8 Then ' down arrow
                currentPulse.cwWatts -= IIf(shiftIsDown <> 0, _gridSizePower, 1)
                currentPulse.draw()
                setWattage(currentPulse.cwWatts)
                Exit Sub
            End If

        End If

        ' With Ctrl held, no letter shortcut below runs.
        If ctrlIsDown() Then ' if cntl is down and not going to a particular tab, return

            Exit Sub

        End If

        Select Case eventArgs.KeyCode

            Case Keys.PageDown
                ' PageUp and PageDown act only on the DesignEdit tab, through the same handler as
                ' the previous and next buttons (items 0 and 1).
                If tabUserMode.SelectedIndex = UserModes.DesignEdit Then cmdNextPrev_Click(cmdNextPrev.Item(1), New System.EventArgs())

            Case Keys.PageUp
                If tabUserMode.SelectedIndex = UserModes.DesignEdit Then cmdNextPrev_Click(cmdNextPrev.Item(0), New System.EventArgs())

            Case Keys.Home
                ' Home scrolls the time line to its start and makes point 0 the only selection.
                ' This needs at least one point in the pulse.
                hscrlTimeLine.Value = hscrlTimeLine.Minimum
                currentDataPoint = 0
                currentPulse.clearSelection = True
                currentPulse.pulse.Item(currentDataPoint).inSelection = True
                updateDataPoint(True)
                currentPulse.draw()

            Case Keys.End
                ' End selects the last point, index Count - 1.
                currentDataPoint = currentPulse.pulse.Count - 1
                currentPulse.clearSelection = True
                currentPulse.pulse.Item(currentDataPoint).inSelection = True
                updateDataPoint(True)
                currentPulse.draw()
                eventArgs.SuppressKeyPress = True   'suppress the key beep

            Case Keys.A
                cmdNextPrev_Click(cmdNextPrev.Item(2), New System.EventArgs())

            Case Keys.R
            Case Keys.F
                fit()
            Case Keys.G
                ' The grid setting is flipped in My.Settings and the checkbox is set to match.
                My.Settings.gridOn = Not My.Settings.gridOn
                chkLineGrid.Checked = My.Settings.gridOn
            Case Keys.H
                ' H, P, T and W only move focus to an entry box. After that the text-box check
                ' near the top of this handler sends Enter back to the plot tabs.
                tbSetFrequency.Focus()
            Case Keys.P
                tbDataPoint.Focus()
            Case Keys.T
                Select Case tabUserMode.SelectedIndex
                    Case UserModes.DesignEdit
                        tbTimeSet.Focus()
                    Case UserModes.Run
                End Select
            Case Keys.W
                tbWattageSet.Focus()
            Case Keys.Space
                ' Space and S both act as draw-mode button 5.
                cmdDrawMode_Click(cmdDrawMode.Item(5), New System.EventArgs())
            Case Keys.S
                cmdDrawMode_Click(cmdDrawMode.Item(5), New System.EventArgs())

            Case Keys.Z

                ' temp keeps xScale from before the step. If xScale afterwards compares the given
                ' way, Value moves one more step in the same direction. The upper clamp, Maximum -
                ' LargeChange + 1, is the highest value a WinForms scrollbar reaches by user
                ' input.
                Dim temp As Decimal = CDec(xScale)

                If shiftIsDown Then
                    hscrlZoom.Value = inRangeInt(hscrlZoom.Value - 1, hscrlZoom.Minimum, hscrlZoom.Maximum - hscrlZoom.LargeChange + 1)
                    If temp < xScale Then hscrlZoom.Value -= 1
                Else
                    If Not ctrlIsDown() Then
                        hscrlZoom.Value = inRangeInt(hscrlZoom.Value + 1, hscrlZoom.Minimum, hscrlZoom.Maximum - hscrlZoom.LargeChange + 1)
                        If temp > xScale Then hscrlZoom.Value += 1
                    End If
                End If

                ' After zooming, the plot, time labels and data-point fields are all refreshed so
                ' they agree with the new scale.
                currentPulse.draw()

                updateTimeLabels()
                updateDataPoint(True)

            Case Keys.Escape
        End Select
    End Sub

    Private Sub frmMain_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = eventArgs.KeyCode
        ' The modifier state is taken again from the key-up event, using the same division as in
        ' KeyDown.
        shiftIsDown = eventArgs.KeyData \ &H10000 'Shift key is set if "1"
    End Sub

    ''' <summary>
    ''' Reads the keyboard directly through GetKeyState, whose high bit (&amp;H80) marks a key that
    ''' is down. Alt forces 0, so no arrow editing happens while Alt is held.
    ''' </summary>
    Function testArrowKeys() As Short

        Dim tArrows As Short
        'detect cursor movement arrows

        If GetKeyState(Keys.Menu) And &H80S Then

            testArrowKeys = 0
            Exit Function


        End If

        tArrows = CShort(IIf(GetKeyState(VK_LEFT) And &H80S, 1, 0))
        tArrows += IIf(GetKeyState(VK_RIGHT) And &H80S, 2, 0)
        tArrows += IIf(GetKeyState(VK_UP) And &H80S, 4, 0)
        tArrows += IIf(GetKeyState(VK_DOWN) And &H80S, 8, 0)

        testArrowKeys = tArrows

    End Function

    ' is the control key currently pressed
    Function ctrlIsDown() As Boolean

        ' Same high-bit test as testArrowKeys, applied to the Control key.
        ctrlIsDown = CBool(IIf(GetKeyState(VK_CONTROL) And &H80S, True, False))

    End Function

    ''' <summary>
    ''' Enables or disables the file, edit, pulse and help menus together, then gives focus back to
    ''' the plot area.
    ''' </summary>
    Public Sub setMenuState(ByVal state As Boolean)
        Me.mnuNew.Enabled = state
        Me.mnuOpen.Enabled = state
        Me.mnuSave.Enabled = state
        Me.mnuResetBox.Enabled = state
        Me.mnuSaveAs.Enabled = state
        Me.mnuExportPulse.Enabled = state
        Me.mnuExportScope.Enabled = state
        Me.mnuEdit.Enabled = state
        Me.PulseToolStripMenuItem.Enabled = state
        Me.mnuHelpTop.Enabled = state

        currentPulse.plotArea.Focus()
    End Sub

    Public Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click

        ' When the file is dirty, Yes saves to the last file name or through saveAs, and No
        ' discards the changes.
        checkHasp()

        If dirty Then
            Dim msg As MsgBoxResult
            msg = MsgBox("Do you wish to save the current file?", vbYesNo)
            If msg = vbYes Then

                If My.Settings.lastFileName <> "" Then
                    Serialize(My.Settings.lastFileName)
                Else
                    ' Cancelling the Save As dialog cancels New, so the pages are kept.
                    If Not saveAs() Then Exit Sub
                End If
            End If
        End If

        ' The pages are cleared before the new pulse is created, and lastFileName is then emptied,
        ' so the next Save opens the Save As dialog.
        clearAllPulsePages()

        Me.NewToolStripMenuItem_Click(Me, New System.EventArgs())

        My.Settings.lastFileName = ""
        openFilenameLabel.Text = "(no filename)"

    End Sub

    Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        Dim msg As MsgBoxResult
        ' Uses the same save prompt as New. checkHasp is called inside doOpen instead.
        If dirty Then
            msg = MsgBox("Do you wish to save the current file?", vbYesNo)
            If msg = vbYes Then
                If My.Settings.lastFileName <> "" Then
                    Serialize(My.Settings.lastFileName)
                Else
                    If Not saveAs() Then Exit Sub
                End If
            End If
        End If

        Call doOpen()
        currentPulse.plotArea.Focus()
        clickedTab = tabPulsePlots.SelectedIndex ' and force a refresh
    End Sub


    Sub doOpen()

        ' killAll and runPulser run before the dialog opens, so the pulser is off even when the
        ' user cancels the open.
        Dim openFileDialog1 As New OpenFileDialog()

        checkHasp()
        killAll()

        If cmdRunEnable.BackColor = System.Drawing.Color.Lime _
            Or cmdRunPulser.BackColor = System.Drawing.Color.Lime _
            Then
            runPulser(False) 'turn off the laser
        End If

        openFileDialog1.Filter = "pulse files (*.pul)|*.pul"
        openFileDialog1.RestoreDirectory = True

        If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

            Deserialize(openFileDialog1.FileName)

        End If
    End Sub

    Sub killAll()
        ' Stops the pulser, resets the run button colour and turns external control off.
        runPulser(False) 'turn off the laser

        cmdRunPulser.BackColor = System.Drawing.SystemColors.Control
        setExternalControl(False)

    End Sub

    Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click

        checkHasp()

        ' Saves without a dialog when a file name is known. The result of saveAs is not used here.
        If My.Settings.lastFileName <> "" Then
            Serialize(My.Settings.lastFileName)
        Else
            saveAs()

        End If

    End Sub

    Public Sub mnuSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveAs.Click

        checkHasp()


        saveAs()

    End Sub

    ''' <summary>
    ''' Save a file as. Returns whether or not the user clicked save, instead of cancel.
    ''' </summary>
    Function saveAs() As Boolean
        SaveFileDialog1.Filter = "pulse files (*.pul)|*.pul"
        SaveFileDialog1.RestoreDirectory = True

        ' Returns True only when the dialog returns OK and the name is not empty, and only then is
        ' lastFileName updated. Callers take False to mean the save was cancelled.
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Serialize(SaveFileDialog1.FileName)

            If SaveFileDialog1.FileName <> "" Then
                My.Settings.lastFileName = SaveFileDialog1.FileName
                Return True
            End If

        End If
        Return False
    End Function


    Sub mnuExit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuExit.Click

        'this causes a reentry on FormClosing
        Me.Close()

    End Sub

    Private Sub StartupOptionMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartupOptionMenuItem.Click

        StartupOptionsDialog.ShowDialog()

    End Sub

    Private Sub InWattsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InWattsToolStripMenuItem.Click

        ' createRawArray runs first so rawVolts holds the current pulse up to rawPtr.
        createRawArray()

        Dim filename As String = saveFile("", "Text files | *.txt") 'full path to file
        Dim theSaveFile As System.IO.StreamWriter

        ' saveFile gives an empty name when the user cancels, and nothing is written then.
        If filename = "" Then Exit Sub

        Try
            theSaveFile = My.Computer.FileSystem.OpenTextFileWriter(filename, False)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        theSaveFile.WriteLine("Power data points (in watts) for: " & currentPulse.title & vbTab & DateString & " " & TimeString)
        theSaveFile.WriteLine("In file: " & filename)
        theSaveFile.WriteLine(Str(currentPulse.resolution) & " uSec's per sample")
        theSaveFile.WriteLine()

        Dim i As Integer

        ' The loop runs to rawPtr inclusive, so rawPtr + 1 samples are written. A sample of 2.5 V
        ' with wattsPerVolt 40 is written as "100.0".
        For i = 0 To rawPtr
            theSaveFile.WriteLine(Format$(currentPulse.rawVolts(i) * wattsPerVolt, "###0.0"))
        Next i

        theSaveFile.Close()

    End Sub    'Send pulse power data as watt's to file

    Private Sub InVoltsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InVoltsToolStripMenuItem.Click
        ' Same as the watts export, but it writes raw volts with six decimals and has only a
        ' two-line header.
        createRawArray()

        Dim filename As String = saveFile("", "Text files | *.txt") 'full path to file
        Dim theSaveFile As System.IO.StreamWriter


        If filename = "" Then Exit Sub
        Try
            theSaveFile = My.Computer.FileSystem.OpenTextFileWriter(filename, False)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        theSaveFile.WriteLine("Power data points (in volts) for: " & currentPulse.title & vbTab & DateString & " " & TimeString)
        theSaveFile.WriteLine(Str(currentPulse.resolution) & " uSec's per sample")

        Dim i As Integer
        For i = 0 To rawPtr
            theSaveFile.WriteLine(Format$(currentPulse.rawVolts(i), "###0.000000"))
        Next i

        theSaveFile.Close()
    End Sub

    Private Sub InVectorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InVectorsToolStripMenuItem.Click
        ' Unlike the other two exports, this one writes the pulse points themselves, so it does
        ' not call createRawArray.
        Dim filename As String = saveFile("", "Text files | *.txt") 'full path to file
        Dim theSaveFile As System.IO.StreamWriter
        Dim pulsePt As pulsePoint
        Dim scaledTimeStr As String, powerStr As String, voltsStr As String
        If filename <> "" Then
            theSaveFile = My.Computer.FileSystem.OpenTextFileWriter(filename, False)
            theSaveFile.WriteLine("Power data (as vectors) for: " & currentPulse.title & vbTab & DateString & " " & TimeString)
            theSaveFile.WriteLine("In file: " & filename)
            ' With disp_uSecScale 0, times are whole microseconds. Otherwise they are milliseconds
            ' with three decimals, after multiplying by timeScale.
            theSaveFile.WriteLine("Time units are in " & IIf(currentPulse.disp_uSecScale = 0, "µSec", "mSec"))
            theSaveFile.WriteLine("Time" & vbTab & "Power" & vbTab & "Volts")

            ' Each row is time, power and volts for one pulse point, separated by tabs.
            For Each pulsePt In currentPulse.pulse
                scaledTimeStr = Format$(pulsePt.time * timeScale, IIf(currentPulse.disp_uSecScale = 0, "0", "0.000"))
                powerStr = Format$(pulsePt.power, "0")
                voltsStr = Format$(pulsePt.volts, "0.000000")
                theSaveFile.WriteLine(scaledTimeStr & vbTab & powerStr & vbTab & voltsStr)
            Next pulsePt

            theSaveFile.Close()
        End If
    End Sub

    Public Sub mnuExportScope_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportScope.Click
        Dim filename As String

        Dim e As Exception
        Try
            ' An empty array and any exception while reading it, such as a missing feedback pulse,
            ' both lead to the same message.
            If currentPulse.fdbkPulse.fbkPulseVolts.Length < 1 Then
                message("No feedback pulse data to export")
                Exit Sub
            End If
        Catch e
            message("No feedback pulse data to export")
            Exit Sub
        End Try

        Dim fileRef As Short
        ' The legacy VB file-channel API is used here, with FreeFile picking an unused channel
        ' number.
        fileRef = FreeFile()

        filename = saveFile("", "Text files | *.txt") 'full path to file
        If filename <> "" Then
            Try
                FileOpen(fileRef, filename, OpenMode.Output)
            Catch ex As Exception
                message(ex.Message)
                Exit Sub
            End Try


            PrintLine(fileRef, Str(currentPulse.resolution) & " uSec's per sample")

            Dim vWatts As Single, i As Integer
            For i = 0 To UBound(currentPulse.fdbkPulse.fbkPulseVolts)
                ' Each sample is converted with fdbkWattsPerVolt. The "#.0000" format has no
                ' leading zero, so 0.5 W is written as ".5000".
                vWatts = CSng(My.Settings.fdbkWattsPerVolt * currentPulse.fdbkPulse.fbkPulseVolts(i))
                PrintLine(fileRef, VB6.Format(vWatts, "#.0000"))
            Next

        End If

        FileClose(fileRef)

    End Sub

    Public Sub mnuIO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuIO.Click

        'suppress some of the checks in the UI change_event handlers
        frmIO.frmIOisInitializing = True

        frmIO.Show()
        frmIO.Select()

    End Sub

    Public Sub mnuUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUndo.Click

        ' Counterpart to the saveUndoList calls made before arrow-key moves and pastes.
        currentPulse.restoreUndoList()

    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click

        ' Runs when the Edit menu opens, so Undo, Copy and Paste are enabled only when there is
        ' something for them to act on.
        If currentPulse.undoStack.Count <> 0 Then
            Me.mnuUndo.Enabled = True
        Else
            Me.mnuUndo.Enabled = False
        End If

        If currentPulse.theSelection.Count = 0 Then
            Me.mnuCopy.Enabled = False
        Else
            Me.mnuCopy.Enabled = True
        End If

        If theClipboard.Count = 0 Then
            Me.mnuPaste.Enabled = False
            Me.mnuPasteMultiple.Enabled = False
        Else
            Me.mnuPaste.Enabled = True
            Me.mnuPasteMultiple.Enabled = True
        End If

    End Sub

    Public Sub mnuCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopy.Click
        ' theClipboard is a list held by the program, separate from the Windows clipboard, and a
        ' Copy replaces its contents.
        theClipboard.Clear()
        theClipboard.AddRange(currentPulse.theSelection())
    End Sub

    Public Sub mnuPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaste.Click


        If theClipboard.Count < 1 Then Exit Sub

        ' A snapshot is saved first so the whole paste can be undone. The current selection is
        ' then cleared.
        currentPulse.saveUndoList()
        currentPulse.clearSelection = True

        'translation to get correct paste location
        Dim currentPos As Point = currentPulse.lastPt.location
        Dim copyPos As Point = theClipboard.Item(0).location

        For Each pt As pulsePoint In theClipboard

            ' Any point at the first point's location is skipped, since it would land on lastPt.
            ' Power comes from pt.power and not from location.Y.
            If pt.location <> copyPos Then   'don't paste pt that was copied
                currentPulse.addPoint(pt.location.X - copyPos.X + currentPos.X, _
                                      pt.power)

            End If

        Next

    End Sub

#End Region

End Class
