Imports System.Windows
Imports System.Drawing.Drawing2D
Imports NationalInstruments.NI4882
Imports System.ComponentModel
Imports System.Math
Imports RENLAVIO.Globals_Renamed
Imports RENLAVIO.DisplayTools
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports RENLAVIO.XTC_Stuff
Imports vb2005Tools.vb2005Tools
Imports FTD2XX_NET
Imports AuditLogging
Imports SharedMemory

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members take values by declaration order from Freerun as 0, and SINGLE is an alias with the
    ''' same value as SINGLESHOT. The binder at the end of this class admits this type when a pulse
    ''' file is read, so inserting or reordering members would change what a stored mode loads as.
    ''' </summary>
    Enum runModes
        Freerun
        BURST
        SINGLESHOT
        cw
        funcGen
        GATE_CW
        GATE_BW
        [SINGLE] = SINGLESHOT
    End Enum

    Enum editModeValues
        EDIT
        ENTRY
        SKETCH
    End Enum

    Enum measureTypes
        deltaT_deltaP
        frequency
    End Enum

    Enum timeUnits
        uSec
        mSec
    End Enum


    Enum GridTypes
        LINES
        DOTS
    End Enum

    ''' <summary>
    ''' tabUserMode.SelectedIndex is compared directly against these members, so their order must
    ''' match the order of the pages in tabUserMode.
    ''' </summary>
    Enum UserModes
        Run
        Setup
        DesignEdit
        PulseScope
    End Enum

    ''' <summary>
    ''' Runs its own message loop until the mouse-up handler sets mouseReleased or abort is raised.
    ''' DoEvents inside the loop lets mouse events update mousePos while the rubber-band rectangle
    ''' is redrawn. In PulseScope mode the box only marks an area. In the other modes the enclosed
    ''' points are selected and prepStretch readies them for dragging.
    ''' </summary>
    Sub doSelection()
        doingSelection = True
        mouseReleased = False
        While Not (mouseReleased Or abort)
            System.Windows.Forms.Application.DoEvents()
            drawSelectionRect(mouseDownPt, mousePos)
            updateFloatingData(mousePos, False)
        End While
        ' A reversible frame drawn a second time over the same rectangle reverses the first
        ' drawing, so this wipes the last rubber-band outline before anything else is drawn.
        ControlPaint.DrawReversibleFrame(dragRect, tabPulsePlots.SelectedTab.BackColor, FrameStyle.Dashed)
        If abort = True Then Exit Sub
        If tabUserMode.SelectedIndex = UserModes.PulseScope Then
            dragRect = nullRect
        Else
            currentPulse.selectByRect(selectionRect)
            dragRect = nullRect
            prepStretch()
        End If
    End Sub

    ''' <summary>
    ''' Finds the point just before the first selected point and the point just after the last one.
    ''' If nothing follows the selection, the last selected point serves as the right anchor. If
    ''' there is no point before the selection, it returns without touching inRangeRect. Otherwise
    ''' inRangeRect spans the plot's full height plus 5 between the two anchors. For example,
    ''' anchors at X=100 and X=250 give x=100 and width 150.
    ''' </summary>
    Sub prepStretch()
        Dim theRect As Rectangle
        theSelectionRect = currentPulse.getSelectionRect
        leftAnchor = currentPulse.beforePt(currentPulse.firstSelected)
        rightAnchor = currentPulse.afterPt(currentPulse.lastSelected)
        If rightAnchor Is Nothing Then rightAnchor = currentPulse.lastSelected
        If leftAnchor Is Nothing Or rightAnchor Is Nothing Then Exit Sub
        theRect = New Rectangle(leftAnchor.plotPosition.X + 0, 0, rightAnchor.plotPosition.X - leftAnchor.plotPosition.X, currentPulse.plotArea.Bounds.Height + 5)
        inRangeRect = theRect
        updateRefreshRect()
    End Sub

    ''' <summary>
    ''' Converts a mouse movement in pixels into pulse units before moving the selection. X is
    ''' divided by xScale. Y is multiplied by yScale and negated, because screen Y grows downward.
    ''' Assigning to Integer rounds the result, so with xScale 2 a 7-pixel move becomes 4.
    ''' </summary>
    Sub stretchSelection(ByVal byMouseOffset As Point)
        dirty = True
        Dim tempXoff As Integer = byMouseOffset.X / xScale
        Dim tempYoff As Integer = -byMouseOffset.Y * yScale
        ' This shifts the shared mousePos field itself, 5 pixels up and left. That shifted
        ' position is the target when a single point is moved.
        mousePos.Offset(-5, -5)
        Try
            ' With only one point selected, the point jumps to the cursor. With a range selected,
            ' every selected point is offset by the same amount.
            If currentPulse.lastSelected.Equals(currentPulse.firstSelected) Then
                currentPulse.setToMousePos(currentPulse.firstSelected, mousePos)
            Else
                currentPulse.offsetSelection(tempXoff, tempYoff)
            End If
            ' lastMousePos moves only along an axis that produced a whole-unit offset, so small
            ' movements that round to zero do not advance it.
            If tempXoff <> 0 Then lastMousePos.X += byMouseOffset.X
            If tempYoff <> 0 Then lastMousePos.Y += byMouseOffset.Y
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Starts a sketch stroke. The selection is snapped and an undo copy is saved first. A new
    ''' point is then added on top of the last point, and the cursor is warped onto it. Setting
    ''' sketching makes plotArea_Paint drag the new point with each mouse movement, and prepStretch
    ''' gives that drag its anchor range.
    ''' </summary>
    Sub sketchPulse()
        Dim newPt As New pulsePoint
        dirty = True
        currentPulse.snapToGrid(currentPulse.theSelection)
        currentPulse.saveUndoList()
        updateDataPoint(False)
        newPt.plotPosition = currentPulse.lastPt.plotPosition
        currentPulse.addPoint(newPt)
        pointUnderCursor = currentPulse.firstSelected
        lastMousePos = newPt.plotPosition
        setCursorLocation(newPt.plotPosition)
        setCursorLocation(newPt.plotPosition)
        currentPulse.plotArea.Cursor = Cursors.Cross
        sketching = True
        prepStretch()
    End Sub

    ''' <summary>
    ''' Leaves sketch mode by redrawing and by invoking the first draw-mode button's click handler
    ''' as if it had been pressed. fixLastPoint is called after that handler runs.
    ''' </summary>
    Sub endSketch()
        sketching = False
        currentPulse.draw()
        cmdDrawMode_Click(cmdDrawMode(0), New System.EventArgs)
        currentPulse.fixLastPoint()
        updateDataPoint(False)
        currentPulse.plotArea.Cursor = Cursors.Arrow
        clrDrawMode()
    End Sub

    ''' <summary>
    ''' Where is taken in the selected tab page's client coordinates and converted to screen
    ''' coordinates for Cursor.Position.
    ''' </summary>
    Sub setCursorLocation(ByVal where As Point)
        Cursor.Position = tabPulsePlots.SelectedTab.PointToScreen(where)
    End Sub

    ''' <summary>
    ''' One handler serves both the form's Paint event and each plot area's Paint event. Paints
    ''' raised by the form itself draw nothing. During a stretch or sketch, the pending mouseDelta
    ''' is applied inside the paint itself, so each repaint moves the selection and its outline
    ''' before drawing.
    ''' </summary>
    Sub plotArea_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs)
        eventArgs.Graphics.SmoothingMode = SmoothingMode.HighQuality
        If eventSender.Equals(Me) Then
        ElseIf currentPulse.plotArea Is Nothing = False Then
            If inStretch Or sketching Then
                If Not (mouseDelta.IsEmpty) Then
                    stretchSelection(mouseDelta)
                    theSelectionRect.Offset(mouseDelta)
                End If
                currentPulse.draw(eventArgs.Graphics)
            Else
                Select Case tabUserMode.SelectedIndex
                    Case UserModes.PulseScope
                        ' PulseScope shows only the feedback trace; every other user mode draws
                        ' the designed pulse.
                        currentPulse.fdbkPulse.Draw(eventArgs.Graphics)
                    Case UserModes.DesignEdit
                        currentPulse.draw(eventArgs.Graphics)
                    Case Else
                        currentPulse.draw(eventArgs.Graphics)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds one pulse per tab page. restorePulse reads pulseList at the selected tab index, so
    ''' list order must stay aligned with tab order.
    ''' </summary>
    Public WithEvents pulseList As List(Of PulseClass)

    ''' <summary>
    ''' Builds a pulse for the given tab page from the form's current settings and the saved default
    ''' colours, then makes it current. The amplitude starts at a tenth of _laserPower, so 50 gives
    ''' 5. Every new pulse starts with a single point at (0, 0).
    ''' </summary>
    Private Sub createNewPulse(ByVal parentPulseTab As TabPage)
        Dim thePulse As PulseClass

        checkHasp()
        thePulse = New PulseClass(parentPulseTab)
        pulseList.Add(thePulse)
        With thePulse
            .title = parentPulseTab.Text
            .resolution = _minTimeUnit
            .frequency = _frequency
            .burstCount = 1
            .lineColorPen = My.Settings.defaultLineColor
            .backColor = My.Settings.defaultBkndColor
            .gridColor = My.Settings.defaultGridColor
            .funcGenShape = 0
            .amplitude = _laserPower * 0.1
            .cwWatts = 0
        End With

        currentPulse = thePulse
        currentPulse.addPoint(0.0, 0.0)

        ' The form's handlers are added once, however many pulses are made.
        RemoveHandler MyBase.MouseMove, AddressOf plotArea_MouseMove
        RemoveHandler MyBase.MouseDown, AddressOf plotArea_MouseDown
        RemoveHandler MyBase.MouseUp, AddressOf plotArea_MouseUp
        RemoveHandler MyBase.Paint, AddressOf plotArea_Paint
        AddHandler MyBase.MouseMove, AddressOf plotArea_MouseMove
        AddHandler MyBase.MouseDown, AddressOf plotArea_MouseDown
        AddHandler MyBase.MouseUp, AddressOf plotArea_MouseUp
        AddHandler MyBase.Paint, AddressOf plotArea_Paint

        ' These plot-area handlers are attached once for each new pulse, because every pulse has
        ' its own plot area.
        AddHandler currentPulse.plotArea.MouseMove, AddressOf plotArea_MouseMove
        AddHandler currentPulse.plotArea.MouseDown, AddressOf plotArea_MouseDown
        AddHandler currentPulse.plotArea.MouseUp, AddressOf plotArea_MouseUp
        AddHandler currentPulse.plotArea.Paint, AddressOf plotArea_Paint
    End Sub

    ''' <summary>
    ''' Removes the selected page and its pulse, then moves to a neighbouring page. Deleting the
    ''' first page moves to the page after it, and any other page moves to the one before. The pulse
    ''' is taken out of pulseList before the neighbour is chosen, so list indices past the deleted
    ''' page are one lower than tab indices. restorePulse at the end re-reads currentPulse from
    ''' whichever page ends up selected.
    ''' </summary>
    Private Sub deleteActivePulsePage()
        RemoveHandler tabPulsePlots.SelectedTab.MouseMove, AddressOf plotArea_MouseMove
        RemoveHandler tabPulsePlots.SelectedTab.MouseDown, AddressOf plotArea_MouseDown
        RemoveHandler tabPulsePlots.SelectedTab.MouseUp, AddressOf plotArea_MouseUp
        RemoveHandler tabPulsePlots.SelectedTab.Paint, AddressOf plotArea_Paint
        Dim idx As Integer = tabPulsePlots.SelectedIndex
        Dim theTab As TabPage = tabPulsePlots.SelectedTab

        currentPulse.plotArea.Dispose()
        pulseList.Remove(currentPulse)
        If tabPulsePlots.TabPages.Count > 1 Then
            If idx = 0 Then
                idx = idx + 1
            Else
                idx = idx - 1
            End If
            tabPulsePlots.SelectTab(idx)
            If idx < 1 Then
                currentPulse = pulseList(idx)
            Else
                currentPulse = pulseList(idx - 1)
            End If
        End If

        ' An exception from removing the tab page is discarded, and restorePulse still runs.
        Try
            tabPulsePlots.TabPages.Remove(theTab)
        Catch ex As Exception
        End Try
        ' When the last page has been removed, SelectedIndex is -1. The list lookup in
        ' restorePulse then throws, so it returns and leaves currentPulse as it was.
        restorePulse()
    End Sub

    ''' <summary>
    ''' Copies the selected pulse's stored values back into the shared UI controls and form state.
    ''' </summary>
    Sub restorePulse()
        'reestablish the current pulse variable
        Try
            currentPulse = pulseList(tabPulsePlots.SelectedIndex)
        Catch
            Exit Sub
        End Try
        With currentPulse
            tbNotes.Text = .notes
            tbNotes.Refresh()
            tbSetFrequency.Text = String.Format("{0:F2}", .frequency)
            tbSetBurstCount.Text = .burstCount
            tbMinTimeRes.Text = .resolution
            ' The stored scroll position is clamped into the scrollbar's current range, so a value
            ' saved under a different range cannot throw.
            hscrlTimeLine.Value = inRangeInt(.disp_timeScroll, hscrlTimeLine.Minimum, hscrlTimeLine.Maximum)
            ' A stored scale of zero or less leaves the form's current xScale in place.
            If .disp_xScale > 0 Then _
              xScale = .disp_xScale
            ' disp_uSecScale is used as an index into the optUnits array, so it must be a valid
            ' index there.
            optUnits(currentPulse.disp_uSecScale).Checked = True
            runMode = .runMode
            updateRunModes()
        End With
        fitWasClicked = True
        updateFdbkScale()
        updateMaxPw()
        updateEnergyDisplay(0)
        testOverlay()
    End Sub

    ''' <summary>
    ''' Only the modes listed here change the text boxes. SINGLESHOT and the GATE modes leave both
    ''' enabled states as they already were.
    ''' </summary>
    Sub updateRunModes()
        '--------------------------------------------------------
        'sets global state to reflect new run mode

        With currentPulse
            Select Case .runMode
                Case runModes.funcGen, runModes.cw
                    tbSetBurstCount.Enabled = False
                    tbSetFrequency.Enabled = False
                Case runModes.BURST
                    tbSetBurstCount.Enabled = True
                    tbSetFrequency.Enabled = True
                Case runModes.Freerun
                    tbSetBurstCount.Enabled = False
                    tbSetFrequency.Enabled = True
            End Select
        End With
    End Sub

    Sub clearAllPulsePages()
        Dim thePage As TabPage


        ' A copy of the pages: each pass removes one from the control.
        For Each thePage In New ArrayList(tabPulsePlots.TabPages)
            ' The page is selected and currentPulse is set explicitly, because
            ' deleteActivePulsePage works on the selected page and on currentPulse.
            tabPulsePlots.SelectedTab = thePage
            currentPulse = pulseList(tabPulsePlots.SelectedIndex)
            deleteActivePulsePage()
        Next
    End Sub

    ''' <summary>
    ''' Opens the rename menu at tabMousePos, which the same menu opening handler prefills with the
    ''' page's current title.
    ''' </summary>
    Private Sub tabPulsePlots_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabPulsePlots.DoubleClick
        ContextMenuStrip2.Show(tabPulsePlots.PointToScreen(tabMousePos), ToolStripDropDownDirection.AboveRight)
    End Sub

    Private Sub ToolStripTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.GotFocus
        ToolStripTextBox1.SelectAll()
    End Sub

    ''' <summary>
    ''' Return writes the name onto the tab at once. Both keys hide the menu, and the pulse title
    ''' and dirty flag are set by the Closing handler.
    ''' </summary>
    Private Sub ContextMenuStrip2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If e.KeyValue = Keys.Return Then
            tabPulsePlots.SelectedTab.Text = ToolStripTextBox1.Text
            ContextMenuStrip2.Visible = False
        ElseIf e.KeyValue = Keys.Escape Then
            ContextMenuStrip2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close of the rename menu, including one made with Escape. It copies the box
    ''' text onto the tab and the pulse, and it marks the file dirty even when the text did not
    ''' change.
    ''' </summary>
    Private Sub ContextMenuStrip2_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles ContextMenuStrip2.Closing
        tabPulsePlots.SelectedTab.Text = ToolStripTextBox1.Text
        currentPulse.title = ToolStripTextBox1.Text
        dirty = True
    End Sub

    Private Sub ContextMenuStrip2_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        ToolStripTextBox1.Text = tabPulsePlots.SelectedTab.Text
    End Sub

    ''' <summary>
    ''' Selecting a page stops the pulser, reloads the page's pulse into the controls, and
    ''' reinitialises the output for its run mode. The handler is skipped while the form initialises
    ''' and while a file loads. During a load, Deserialize creates and selects many pages and does
    ''' its own setup afterwards.
    ''' </summary>
    Private Sub tabPulsePlots_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tabPulsePlots.Selected
        'When a new pulse page is selected this event is triggered allowing the
        'currentPulse variable to be reestablished

        If IsInitializing Then Exit Sub
        If loadingFile Then Exit Sub
        runPulser(False)
        If Not My.Settings.lockEditing Then
            setMenuState(True)
        End If
        tabChangeActive = True
        restorePulse()
        currentPulse.draw()
        ' External control stays on only for BURST pulses, so moving to any other mode turns it
        ' off first.
        If currentPulse.runMode <> runModes.BURST And cmdExternalCtrl.BackColor = Color.Lime Then
            setExternalControl(False)
        End If
        ' funcGen pulses skip the raw-array rebuild; every other mode gets a fresh one for the new
        ' page.
        If currentPulse.runMode <> runModes.funcGen Then createRawArray()
        setRunModes(currentPulse.runMode)
        If XTcontrol Then
            If cmdExternalCtrl.BackColor = Color.Lime Then setExternalControl(False)
            If cmdRunEnable.BackColor = Color.Lime Then setRunEnable(False)
        Else
            initPulser()
        End If
        clickedTab = tabPulsePlots.SelectedIndex
        tabChangeActive = False
    End Sub

    Private Sub SnagImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Shows a colour dialog and returns the chosen colour, or startingColor on cancel. Custom
    ''' colours are kept in settings as a comma-separated list of integers. At most 16 pieces are
    ''' read, and they load only when there are at least two. Slots with no stored entry stay 0. The
    ''' dialog's custom colours are written back whether the dialog was confirmed or cancelled.
    ''' </summary>
    Private Function getColor(ByVal startingColor As Color) As Color

        Dim dlg As New ColorDialog
        Dim x As Integer
        Dim customColorsStr() As String
        Dim customColorsText As String

        dlg.AllowFullOpen = True
        dlg.ShowHelp = True
        dlg.Color = startingColor
        Dim tempColors(15) As Integer
        customColorsStr = Split(My.Settings.customColorsArray, ",", 16)
        If UBound(customColorsStr) > 0 Then
            For x = 0 To UBound(customColorsStr)
                tempColors(x) = customColorsStr(x)
            Next
            dlg.CustomColors = tempColors
        End If
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            getColor = dlg.Color
        Else : getColor = startingColor
        End If
        tempColors = dlg.CustomColors.Clone
        customColorsText = tempColors(0).ToString
        For x = 1 To UBound(tempColors)
            customColorsText = customColorsText & "," & tempColors(x).ToString
        Next
        My.Settings.customColorsArray = customColorsText
    End Function

    Private Sub mnuDefaultLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultLineColor.Click

        My.Settings.defaultLineColor = getColor(My.Settings.defaultLineColor)
    End Sub

    Private Sub mnuDefaultBkgndColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultBkgndColor.Click
        My.Settings.defaultBkndColor = getColor(My.Settings.defaultBkndColor)
    End Sub

    Private Sub mnuDefaultGridColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultGridColor.Click

        My.Settings.defaultGridColor = getColor(My.Settings.defaultGridColor)
    End Sub

    Private Sub SetBackgroundColorToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetBackgroundColorToolStripMenuItem1.Click
        ' The dialog starts from the tab's own background, and the new colour is applied to the
        ' pulse's parent page as well as to the pulse.
        currentPulse.backColor = getColor(tabPulsePlots.SelectedTab.BackColor)
        currentPulse.parent.BackColor = currentPulse.backColor
        currentPulse.draw()
    End Sub

    Private Sub SetLineColorToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetLineColorToolStripMenuItem1.Click
        currentPulse.lineColorPen = getColor(currentPulse.lineColorPen)
        currentPulse.draw()
    End Sub

    Private Sub SetGridColorToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGridColorToolStripMenuItem1.Click
        currentPulse.gridColor = getColor(currentPulse.gridColor)
        currentPulse.draw()
    End Sub


    ''' <summary>
    ''' Writes userIO to IOdefs.dat in the application folder, replacing any earlier file. A
    ''' serialization error is shown and the partly written file is kept.
    ''' </summary>
    Sub saveIOdefs()
        Dim theDefsStream = New FileStream(My.Application.Info.DirectoryPath & "\IOdefs.dat", FileMode.Create)
        Dim theFormatter = New BinaryFormatter
        Try
            theFormatter.Serialize(theDefsStream, userIO)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        theDefsStream.Close()

    End Sub

    ''' <summary>
    ''' If IOdefs.dat cannot be opened, or it fails to read, a message is shown and userIO keeps its
    ''' current value.
    ''' </summary>
    Sub loadIOdefs()
        Dim theDefsStream As FileStream
        Dim theFormatter As BinaryFormatter

        Try
            theDefsStream = New FileStream(My.Application.Info.DirectoryPath & "\IOdefs.dat", FileMode.Open)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        theFormatter = New BinaryFormatter
        Try
            userIO = theFormatter.Deserialize(theDefsStream)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        theDefsStream.Close()

    End Sub

    ''' <summary>
    ''' The file layout is the major version, then the tab count, then each pulse in pulseList
    ''' order. Deserialize reads the same sequence, so the count must equal the number of pulses
    ''' written. The status label is repainted through DoEvents before the write starts. dirty is
    ''' cleared only when the write completes.
    ''' </summary>
    Sub Serialize(ByVal fileName As String)
        Dim FormatBinary As New BinaryFormatter
        Dim theStream As FileStream

        'set save status text
        Dim captionColor As Color = openFilenameLabel.BackColor
        openFilenameLabel.Text = "Saving..."
        openFilenameLabel.BackColor = Color.Yellow
        Application.DoEvents()

        theStream = New FileStream(fileName, FileMode.Create)
        ' A failure still closes the file and restores the label's colour before it reaches the
        ' caller.
        Try
            FormatBinary.Serialize(theStream, My.Application.Info.Version.Major)
            FormatBinary.Serialize(theStream, tabPulsePlots.TabCount)

            For Each thePulse As PulseClass In pulseList
                FormatBinary.Serialize(theStream, thePulse)
            Next
        Finally
            theStream.Close()
            openFilenameLabel.BackColor = captionColor
        End Try
        openFilenameLabel.Text = Path.GetFileName(fileName)
        dirty = False
    End Sub

    ''' <summary>
    ''' Rebuilds every page from a file written by Serialize. All existing pages are cleared first.
    ''' For each stored pulse, a new page is added through the New menu handler, and the stored
    ''' values are copied field by field onto the page's fresh currentPulse. The deserialized object
    ''' itself is never placed in pulseList. loadingFile keeps the tab-selection handler idle during
    ''' the rebuild.
    ''' </summary>
    Sub Deserialize(ByVal fileName As String)
        Dim FormatBinary = New BinaryFormatter
        Dim theStream As FileStream
        Dim i As Integer
        Dim num_pp As Integer
        Dim fileversion As Integer
        Dim alltestpulses As New List(Of PulseClass)

        Try
            theStream = New FileStream(fileName, FileMode.Open)
        Catch ex As Exception
            MsgBox("Failed to open file: " & fileName)
            Exit Sub
        End Try
        loadingFile = True
        ' Only the types a pulse file holds are read back.
        FormatBinary.Binder = New PulseFileBinder
        Try
            fileversion = FormatBinary.Deserialize(theStream)
            num_pp = FormatBinary.Deserialize(theStream)
            clearAllPulsePages()
            Dim testpulse As New PulseClass(Me)
            ' The scale is reset to 1 before any page is fitted, so no page inherits the previous
            ' file's zoom.
            xScale = 1

            ' With a stored count of 0, no pages are created after the old ones are cleared.
            For i = 0 To num_pp - 1
                testpulse = FormatBinary.Deserialize(theStream)
                Me.BackColor = Control.DefaultBackColor
                '--------------------------------------------
                'add a new page to the tabControl
                NewToolStripMenuItem_Click(Me, New System.EventArgs)

                'set its associated pulse object instance's properties
                currentPulse.resolution = testpulse.resolution
                currentPulse.burstCount = testpulse.burstCount
                tbSetBurstCount.Text = Str(testpulse.burstCount)
                currentPulse.frequency = testpulse.frequency
                tbSetFrequency.Text = Str(testpulse.frequency)
                currentPulse.gridColor = testpulse.gridColor
                currentPulse.backColor = testpulse.backColor
                currentPulse.lineColorPen = testpulse.lineColorPen
                currentPulse.fdbkPulse.fdbkColorPen = testpulse.fdbkPulse.fdbkColorPen
                currentPulse.notes = testpulse.notes
                currentPulse.pulse = testpulse.pulse
                currentPulse.title = testpulse.title
                currentPulse.runMode = testpulse.runMode
                currentPulse.cwWatts = testpulse.cwWatts
                currentPulse.amplitude = testpulse.amplitude
                currentPulse.funcGenShape = testpulse.funcGenShape
                currentPulse.disp_uSecScale = testpulse.disp_uSecScale
                optUnits(currentPulse.disp_uSecScale).Checked = True
                tabPulsePlots.SelectedTab.Text = testpulse.title
                currentPulse.parent = tabPulsePlots.SelectedTab
                fit()
                createRawArray()
            Next
        Catch ex As Exception
            ' The file is closed and loadingFile is reset here. Pages built before the failure
            ' stay in place, and the earlier pages are already gone.
            MsgBox("Failed to read file: " & fileName)
            theStream.Close()
            loadingFile = False
            Exit Sub
        End Try

        theStream.Close()
        openFilenameLabel.Text = Path.GetFileName(fileName)
        My.Settings.lastFileName = fileName
        updateDataPoint(False)
        updateMaxPw()
        If frmIO.Visible Then
            frmIO.refreshButtons(False)
        End If
        selectRunMode(currentPulse.runMode)
        loadingFile = False
        ' Page 0 is selected after loadingFile is cleared, so the selection handler now runs
        ' normally for that page.
        tabPulsePlots.SelectedIndex = 0
        selectRunMode(currentPulse.runMode)
        dirty = False
    End Sub


    ''' <summary>
    ''' Polls the digital I/O ports and refreshes the I/O buttons. Every tick sets the interval to
    ''' 400 ms, so only the first tick runs at the designer's interval. Nothing runs while the form
    ''' is initialising or when no hardware is present.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If IsInitializing Or hdwrExists = False Then
            Exit Sub
        End If
        getDIOports()
        frmIO.refreshButtons(True)
        Timer2.Interval = 400
    End Sub

    Private Sub DeltaTdeltaPToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeltaTdeltaPToolStripMenuItem1.Click
        DeltaTdeltaPToolStripMenuItem1.Checked = True
        FrequencyToolStripMenuItem1.Checked = False
        scopeMeasureMode = measureTypes.deltaT_deltaP
    End Sub

    Private Sub FrequencyToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrequencyToolStripMenuItem1.Click
        DeltaTdeltaPToolStripMenuItem1.Checked = False
        FrequencyToolStripMenuItem1.Checked = True
        scopeMeasureMode = measureTypes.frequency
    End Sub

    Private Sub FeedbackLineColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeedbackLineColorToolStripMenuItem.Click
        currentPulse.fdbkPulse.fdbkColorPen = getColor(currentPulse.fdbkPulse.fdbkColorPen)
        currentPulse.draw()
    End Sub

    Private Sub SetFeedbackLineColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetFeedbackLineColorToolStripMenuItem.Click
        My.Settings.defaultFdbkColor = getColor(My.Settings.defaultFdbkColor)
    End Sub

    ''' <summary>
    ''' Derives a frequency from the last point's time, taken as microseconds. A time of 500 gives
    ''' 2000 Hz. Below 1 Hz the result is cut to 90%, so 2,000,000 µs gives 0.45 Hz. Otherwise it is
    ''' scaled by (dtOneShot.PulseWidth − 1) %, so a PulseWidth of 51 turns 2000 Hz into 1000 Hz. If
    ''' the pulse rejects the value, 1 is stored, while the text box keeps the computed figure.
    ''' </summary>
    Private Sub lblDutyCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDutyCycle.Click
        Dim newFreq As Double
        If lblDutyCycle.BackColor = SystemColors.Control Then Exit Sub
        If Not hdwrExists Then Exit Sub
        newFreq = 1 / (currentPulse.lastPt.time * 0.000001)
        If newFreq < 1 Then
            newFreq = newFreq * 0.9
        Else
            newFreq = newFreq * (dtOneShot.PulseWidth - 1) * 0.01
        End If
        tabUserMode.SelectTab(UserModes.Run)
        tbSetFrequency.Text = Format(newFreq, "##0.00")
        Try
            currentPulse.frequency = newFreq
        Catch ex As Exception
            currentPulse.frequency = 1
        End Try
        updateEnergyDisplay(pulseEnergy)
    End Sub

    ''' <summary>
    ''' Only turning the option on rebuilds the grid and re-rounds the points; turning it off
    ''' changes nothing.
    ''' </summary>
    Private Sub autoTimeGridCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoTimeGridCheck.CheckedChanged
        If autoTimeGridCheck.Checked Then
            forceGridChange()
            currentPulse.roundToResolution()
            currentPulse.draw()
        End If
    End Sub

    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        ContextMenuStrip2.Show(tabPulsePlots.PointToScreen(tabMousePos), ToolStripDropDownDirection.AboveRight)
    End Sub

    ''' <summary>
    ''' This does the same rebuild as enabling the automatic time grid, and also regenerates the raw
    ''' output array.
    ''' </summary>
    Private Sub RebuildToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebuildToolStripMenuItem.Click
        forceGridChange()
        currentPulse.roundToResolution()
        currentPulse.draw()
        createRawArray()
    End Sub

    Private Sub ShowToolTipsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowToolTipsToolStripMenuItem.Click
        Me.ToolTip1.Active = ShowToolTipsToolStripMenuItem.Checked
        My.Settings.showToolTips = ShowToolTipsToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' These keys only close the pop-up. The value is applied when the box loses focus.
    ''' </summary>
    Private Sub tbCWpwr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbCWpwr.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Escape Then
            cwPwrPopUp.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Text that does not parse as a number leaves the pulse, the display and the output power
    ''' unchanged. A valid number is stored, drawn and sent through setWattage.
    ''' </summary>
    Private Sub tbCWpwr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCWpwr.LostFocus
        Dim tempWatts As Double
        If Double.TryParse(tbCWpwr.Text, tempWatts) Then
            currentPulse.cwWatts = tempWatts
        Else
            MsgBox("CW value is invalid", , "CW setpower failed")
            Exit Sub
        End If

        currentPulse.draw()
        setWattage(currentPulse.cwWatts)
        dirty = True
    End Sub

    Private Sub cwPwrPopUp_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cwPwrPopUp.Opened
        tbCWpwr.Focus()
        tbCWpwr.SelectAll()
    End Sub

    Private Sub XTCtimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles XTCtimer.Tick
        testXTC()
    End Sub

    ''' <summary>
    ''' Called on each XTCtimer tick, and acts only when XTcontrol is set. The branches are tested
    ''' in order, and the button colours show whether run enable and external control are on. A
    ''' BURST pulse with DI1 high hands control to the external input. The empty second branch keeps
    ''' that state from being undone by the later branches. A non-BURST pulse, or DI1 going low,
    ''' turns external control off and run enable on.
    ''' </summary>
    Sub testXTC()
        getDIOports()
        useExternalTriggers = useExternalTriggers
        If XTcontrol Then

            '================== DI1
            If currentPulse.runMode = runModes.BURST And DI1state And cmdExternalCtrl.BackColor <> Color.Lime Then
                setRunEnable(False)
                setExternalControl(True)
            ElseIf currentPulse.runMode = runModes.BURST And DI1state And cmdExternalCtrl.BackColor = Color.Lime Then
            ElseIf currentPulse.runMode <> runModes.BURST And cmdRunEnable.BackColor <> Color.Lime Then
                setExternalControl(False)
                setRunEnable(True)
            ElseIf DI1state = False And cmdRunEnable.BackColor <> Color.Lime Then
                If cmdExternalCtrl.BackColor = Color.Lime Then setExternalControl(False)
                setRunEnable(True)
            End If
        End If
    End Sub

    ''' <summary>Lets a pulse file bring back only the types that Serialize writes into it.</summary>
    Private Class PulseFileBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' These are the types a pulse file may name: Integer for the version and count, the pulse
        ''' classes, and the types their fields use. Adding a field of another type to a stored
        ''' class requires adding that type here, or files containing it fail to load.
        ''' </summary>
        Private Shared ReadOnly pulseFileTypes() As Type = {GetType(Integer), GetType(PulseClass), GetType(inputPulseClass), _
            GetType(pulsePoint), GetType(List(Of pulsePoint)), GetType(Stack), GetType(Point), GetType(Point()), GetType(Color), _
            GetType(frmMain.runModes)}

        ''' <summary>
        ''' The name is resolved in its stated assembly. A type that cannot be found resolves to
        ''' Nothing, which is not in the list, so it is refused like any other unlisted type.
        ''' Deserialize catches the exception and reports that the file could not be read.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim theType As Type = Type.GetType(typeName & ", " & assemblyName)
            If Array.IndexOf(pulseFileTypes, theType) < 0 Then
                Throw New System.Runtime.Serialization.SerializationException("Not a pulse file type: " & typeName)
            End If
            Return theType
        End Function
    End Class

End Class
