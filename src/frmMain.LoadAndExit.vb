' Handles the main window's startup and shutdown, and the events raised by the OpenLayers
' acquisition hardware. frmMain_Load restores the window position inside the combined screen area
' and calls checkHasp. It then builds the first pulse, restores settings, and loads the last or
' default pulse file. It waits for the splash form to close before applying the startup mode.
' Closing goes through queryExitApp, which may save the file, and then exitApp, which saves
' settings, stops the pulser and disposes the hardware objects before ending the process.
' scanInputs polls the digital inputs to start and stop the pulser and to pick a pulse tab.
#Region "Imports"

Option Strict Off
Option Explicit On

Imports OpenLayers.Base

#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Event handlers"

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Me.DoubleBuffered = True  'reduces flicker, uses a bit more memory
        ' With this set, any control touched from an acquisition thread throws instead of working
        ' by chance, which is why the hardware handlers below re-enter through Me.Invoke.
        Control.CheckForIllegalCrossThreadCalls = True

        Dim winPoint As Point
        Dim maxW, maxH As Int32
        maxW = 0 : maxH = 0
        Dim position As Point
        Dim item As String

        ' Runs before any My.Settings value is read, so values carried over from an earlier
        ' version are the ones used below.
        testIfUpgrading()

        'find smallest window location
        For Each scn As Screen In Screen.AllScreens()
            ' position starts at (0,0), so it only moves to negative coordinates. maxW adds up
            ' every screen width, and maxH keeps the tallest screen. With two 1920x1080 screens,
            ' one at X=-1920, this gives position.X=-1920 and maxW=3840.
            If scn.Bounds.X < position.X Then position.X = scn.Bounds.X
            If scn.Bounds.Y < position.Y Then position.Y = scn.Bounds.Y
            maxW += scn.Bounds.Width
            If scn.Bounds.Height > maxH Then maxH = scn.Bounds.Height
        Next


        ' Holding Shift at startup skips the saved location and lets Windows place the window.
        If Control.ModifierKeys And Keys.Shift Then
            StartPosition = FormStartPosition.WindowsDefaultLocation
        Else
            'check saved location
            winPoint = My.Settings.winLoc
            ' A saved X outside position.X..position.X+maxW is moved to the leftmost screen edge.
            If (My.Settings.winLoc.X < position.X) Or (My.Settings.winLoc.X > (position.X + maxW)) Then winPoint.X = position.X
            ' The Y limit is 50 pixels short of the bottom. With maxH=1080, a saved Y of 1050 is
            ' past 1030, so it becomes position.Y.
            If (My.Settings.winLoc.Y < position.Y) Or (My.Settings.winLoc.Y > (position.Y + maxH - 50)) Then winPoint.Y = position.Y
            Location = winPoint
        End If

        ' Shown early so the window is visible while the slower loading below runs.
        Me.Show()

        Me.Text = "Arbitrary Pulse Generator v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

        ' A DEBUG argument in any letter case sets noHardware before checkHasp and initDTsystem
        ' run.
        For Each item In My.Application.CommandLineArgs
            If item.ToUpper = "DEBUG" Then
                noHardware = True
            End If
        Next

        'check for hasp
        checkHasp()

        VerticalScaleScroll.Visible = False

        tabPulsePlots.SelectedTab.Text = "Pulse 1"
        ' A pulse has to exist before set_defaults and restoreSettings run, since later steps use
        ' currentPulse.
        createNewPulse(tabPulsePlots.SelectedTab)
        set_defaults()
        restoreSettings()
        loadIOdefs()

        hscrlZoom.Value = 0
        ' Calls the first draw-mode and run-mode button handlers directly, so the interface starts
        ' in those modes.
        cmdDrawMode_Click(cmdDrawMode.Item(0), New System.EventArgs)
        cmdRunMode_Click(cmdRunMode.Item(0), New System.EventArgs)

        currentPulse.clearSelection = True

        mnuLineGrid.Checked = IIf(My.Settings.gridDisplayType = GridTypes.LINES, True, False)
        mnuDotGrid.Checked = Not mnuLineGrid.Checked

        initDTsystem()

        recycleMode = True
        ' When reloading is on, a named last file is loaded. Otherwise the early pulse is replaced
        ' with a fresh one. If either path throws, Default.pul beside the program is tried, and a
        ' second failure is ignored. When reloading is off, default.pul is loaded, and if that
        ' fails a new pulse is created.
        If My.Settings.reloadLastFile = True Then
            Try
                If My.Settings.lastFileName <> "" Then
                    Deserialize(My.Settings.lastFileName)
                Else
                    ' The pulse made before the settings were restored gives way to a new one.
                    currentPulse.plotArea.Dispose()
                    pulseList.Clear()
                    createNewPulse(tabPulsePlots.SelectedTab)
                    restorePulse()
                End If
            Catch
                Try
                    Deserialize(My.Application.Info.DirectoryPath & "\Default.pul")
                Catch
                End Try
            End Try
        Else
            Try
                Deserialize(My.Application.Info.DirectoryPath & "\default.pul")
            Catch
                createNewPulse(tabPulsePlots.SelectedTab)
                restorePulse()
            End Try
        End If

        ' After loading, the zoom is reset and refit, and the first point is selected. This needs
        ' pulse(0) to exist.
        xScale = 1
        fit()
        currentDataPoint = 0
        currentPulse.pulse(0).inSelection = True

        currentPulse.plotArea.Focus()

        tabUserMode.SelectTab(UserModes.Run)
        AddHandler Timer2.Tick, AddressOf Timer2_Tick
        Timer2.Interval = 500

        tabUserMode.Enabled = True
        ' Waits for the splash form to hide, pumping messages every 10 ms so the form still
        ' repaints. The loop only ends once frmSplash.Visible is False.
        Do Until frmSplash.Visible = False
            Sleep(10)
            Application.DoEvents()
        Loop

        ' Edit locking is applied first. The startup modes are exclusive by the order of the
        ' ElseIf checks: run mode wins over trigger mode, which wins over XTC mode.
        With My.Settings

            setEditLocking(.lockEditing)
            If .startupInRunMode Then
                setRunEnable(True)
            ElseIf .startupInTrigMode Then
                setExternalControl(True)
            ElseIf .startupInXTCmode Then
                setXTCmode(True)
            End If

        End With

        currentPulse.plotArea.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns a MsgBoxResult value as Integer. No means carry on without saving, Cancel means stop
    ''' closing, and Yes means the file was saved.
    ''' </summary>
    Public Function queryExitApp() As Integer

        If dirty = False Then
            Return MsgBoxResult.No
        End If

        Dim style As MsgBoxStyle
        Dim reply As MsgBoxResult
        Dim message, caption As String
        message = "Do you wish to save this file?"    ' Define message.
        ' The style values add up to known fields: OkCancel(1)+AbortRetryIgnore(2)=3, which is
        ' YesNoCancel. Critical(16)+Question(32)=48, which is the Exclamation icon. DefaultButton3
        ' makes Cancel the default button.
        style = MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3 + MsgBoxStyle.MsgBoxSetForeground   ' Define buttons.
        caption = "Save before exiting?"

        ' Display message.
        reply = MsgBox(message, style, caption)

        Select Case reply
            Case MsgBoxResult.Yes 'save
                ' The default.pul beside the program, matched case-insensitively, is always saved
                ' through Save As.
                If String.Compare(My.Settings.lastFileName, Application.StartupPath & "\default.pul", True) = 0 Then
                    ' A cancelled Save As returns Cancel, so the caller keeps the window open.
                    If Not saveAs() Then
                        Return MsgBoxResult.Cancel
                    End If
                ElseIf My.Settings.lastFileName <> "" Then
                    ' A named file is overwritten directly, without a dialog.
                    Serialize(My.Settings.lastFileName)
                Else
                    If Not saveAs() Then
                        Return MsgBoxResult.Cancel
                    End If
                End If
            Case MsgBoxResult.No
                Return MsgBoxResult.No
            Case MsgBoxResult.Cancel
                Return MsgBoxResult.Cancel
        End Select

        ' Reached only after a successful save. The No path returns without setting abort.
        abort = True
        Return MsgBoxResult.Yes

    End Function

    ''' <summary>
    ''' Compares the stored version string with the running assembly's version. On a mismatch,
    ''' Upgrade brings forward the previous version's user settings. The new version is stored even
    ''' when Upgrade fails, so the upgrade is tried once per version.
    ''' </summary>
    Public Sub testIfUpgrading()
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim ver As Version = asm.GetName().Version
        Dim verString As String = ver.ToString()
        If My.Settings.ApplicationVersion <> verString Then
            Try
                My.Settings.Upgrade()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Settings upgrade error")
            End Try
            My.Settings.ApplicationVersion = verString
        End If
    End Sub

    ''' <summary>
    ''' Only Cancel keeps the form open. Yes and No both go on to exitApp.
    ''' </summary>
    Sub frmMain_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs)
        If queryExitApp() = MsgBoxResult.Cancel Then
            eventArgs.Cancel = True
        Else
            exitApp()
        End If
    End Sub

    ''' <summary>
    ''' Stores the location and saves settings first. It then sets abort so polling loops such as
    ''' scanInputs stop, and stops the pulser. The hardware is then reset, aborted and disposed, and
    ''' the process ends with End, so no close code runs after this.
    ''' </summary>
    Public Sub exitApp()
        My.Settings.winLoc = Me.Location

        abort = True
        My.Settings.Save()

        runPulser(False)
        'clean up

        If dtPulseIn IsNot Nothing Then
            Try
                Debug.Print("x 1")
                dtPulseIn.Reset() 'nominal 300ms (max 1 sec) to finish after aborting
            Catch ex As Exception
            End Try
        End If

        If dtPulseOut IsNot Nothing Then
            Try
                Debug.Print("x 2")
                dtPulseOut.Abort() 'was reset, but abort is less likely to hang
            Catch ex As Exception
            End Try
        End If

        ' All the Dispose calls share one Try block, so an exception from one skips every Dispose
        ' after it.
        Try
            If dtRateCk IsNot Nothing Then dtRateCk.Dispose()
            If dtOneShot IsNot Nothing Then dtOneShot.Dispose()
            If dtDAck IsNot Nothing Then dtDAck.Dispose()
            If dtBurstCounter IsNot Nothing Then dtBurstCounter.Dispose()
            If dtPulseOut IsNot Nothing Then dtPulseOut.Dispose()
            If dtPulseIn IsNot Nothing Then dtPulseIn.Dispose()
            If dtDOUT IsNot Nothing Then dtDOUT.Dispose()
            If dtDIN IsNot Nothing Then dtDIN.Dispose()
            If dtAnalogTrig IsNot Nothing Then dtAnalogTrig.Dispose()
        Catch ex As Exception
            Debug.Print("Box Reset errored: " & ex.Message)
        End Try

        'end and clean up
        Debug.Print("ending")
        End
    End Sub

    ''' <summary>
    ''' Copies each stored setting into its text box or check box and into the matching backing
    ''' field.
    ''' </summary>
    Private Sub restoreSettings()
        With My.Settings
            tbSetFrequency.Text = Str(.frequency)
            _frequency = .frequency
            tbWattsPerVolt.Text = Str(.fdbkWattsPerVolt)
            _fdbkWattsPerVolt = .fdbkWattsPerVolt
            tbSetBurstCount.Text = Str(.burstCount)
            _burstCount = .burstCount
            tbGridPower.Text = .gridSizePower
            _gridSizePower = .gridSizePower
            tbGridTime.Text = .gridSizeTime
            _gridSizeTime = .gridSizeTime
            tbLaserWattage.Text = Str(.laserPower)
            _laserPower = .laserPower
            tbMinTimeRes.Text = Str(.minTimeUnit)
            chkLineGrid.Checked = .gridOn
            chkSnapToGrid.Checked = .gridSnap
            ' The usec flag picks microseconds, and otherwise milliseconds.
            changeTimeUnits(IIf(.usec, timeUnits.uSec, timeUnits.mSec))
            chkShowFdbk.Checked = .showFdbk
            chkForceEnds.Checked = .forceEndsToZero
            ShowToolTipsToolStripMenuItem.Checked = .showToolTips
            ToolTip1.Active = ShowToolTipsToolStripMenuItem.Checked

            cbPulseInGain.Items.Clear()
            cbPulseInGain.Items.Add("±10v")
            cbPulseInGain.Items.Add("±5v")
            cbPulseInGain.Items.Add("±2.5v")
            cbPulseInGain.Items.Add("±1.25v")

            ' A gain of 1, 2, 4 or 8 gives a full-scale range of 10/gain volts. For example, gain
            ' 4 selects index 2 and ±2.5 V. Any other gain leaves both the selection and
            ' pulseInFSV unchanged.
            Select Case .pulseInGain
                Case 1
                    cbPulseInGain.SelectedIndex = 0
                    My.Settings.pulseInFSV = 10
                Case 2
                    cbPulseInGain.SelectedIndex = 1
                    My.Settings.pulseInFSV = 5
                Case 4
                    cbPulseInGain.SelectedIndex = 2
                    My.Settings.pulseInFSV = 2.5
                Case 8
                    cbPulseInGain.SelectedIndex = 3
                    My.Settings.pulseInFSV = 1.25
            End Select

            hscrlPulseInoffset.Value = .pulseInPlotOffset
            lblPulseInOffset.Text = .pulseInPlotOffset

            ' Read after the Select above, so it gets the full-scale value that was just written.
            _pulseInFSV = .pulseInFSV
            _DACoutFSV = .DACoutFSV
            _gridDisplayType = .gridDisplayType
            _minTimeUnit = .minTimeUnit
            _maxTimeUnit = .maxTimeUnit
            _minFrequency = .minFrequency
            _maxFrequency = .maxFrequency
            _clickFUZZ = .clickFUZZ
            _enableRemoteSel = .enableRemoteSel
        End With

    End Sub

    ''' <summary>
    ''' Locking disables the mode tabs, the menus, the pulse tabs and the startup option buttons.
    ''' The Run tab is selected in either state.
    ''' </summary>
    Sub setEditLocking(ByVal state As Boolean)
        tabUserMode.Enabled = Not state
        setMenuState(Not state)
        tabUserMode.SelectTab(UserModes.Run)
        tabPulsePlots.Enabled = Not state
        With StartupOptionsDialog
            .NoStartupOptionsButton.Enabled = Not state
            .TriggerModeButton.Enabled = Not state
            .RunModeButton.Enabled = Not state
            .XTCmodeButton.Enabled = Not state

        End With

    End Sub

    Public Sub dtPulsein_BufferDoneEvent(ByVal sender As Object, ByVal bufferDoneData As BufferDoneEventArgs) 'Buffer for convert completes.
        If dtPulseIn Is Nothing Then Exit Sub
        ' Called on a hardware thread, it calls itself again on the UI thread and waits for that
        ' call.
        If Me.InvokeRequired Then
            Me.Invoke(New BufferDoneHandler(AddressOf dtPulsein_BufferDoneEvent), sender, bufferDoneData)
        Else
            Dim olb As OlBuffer = bufferDoneData.OlBuffer
            Try
                ' A buffer whose valid sample count differs from numScopePoints is dropped and not
                ' queued again.
                If olb.ValidSamples <> numScopePoints Then
                    Debug.Print("Sample mismatch: {0} valid vs. {1} numScopePts", olb.ValidSamples, numScopePoints)
                    Exit Sub
                End If

                currentPulse.fdbkPulse.fbkPulseVolts = bufferDoneData.OlBuffer.GetDataAsVolts
                ' A single-shot capture draws once and clears its flag without requeueing the
                ' buffer. Continuous sampling puts the buffer back in the queue before drawing, so
                ' acquisition can keep filling it.
                If singleShotAnalog Then
                    currentPulse.draw()
                    singleShotAnalog = False
                Else
                    dtPulseIn.BufferQueue.QueueBuffer(bufferDoneData.OlBuffer)
                    currentPulse.draw()
                    doingSample = False
                End If
            Catch ex As Exception
                Debug.Print("dtPulsein_BufferDoneEvent failed: " & ex.Message & " " & sender.ToString)
            End Try
        End If

    End Sub

    Sub HandleBufferDone(ByVal sender As Object, ByVal bufferDoneData As BufferDoneEventArgs)

    End Sub

    ''' <summary>
    ''' Moves onto the UI thread, but does nothing once there.
    ''' </summary>
    Sub HandleIOComplete(ByVal sender As Object, ByVal eventData As GeneralEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New IOCompleteHandler(AddressOf HandleIOComplete), sender, eventData)
        Else
        End If
    End Sub
    Public Sub deviceRemoved(ByVal sender As Object, ByVal eventData As GeneralEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New DeviceRemovedHandler(AddressOf deviceRemoved), sender, eventData)
        Else
            ' hdwrExists is cleared first. queryExitApp still offers a save, but its result is
            ' ignored, so Cancel cannot keep the program running. The settings are saved and the
            ' process ends without disposing the hardware objects.
            hdwrExists = False
            MsgBox("Hardware was unplugged... program will exit", , "Device removed error")
            queryExitApp()
            My.Settings.winLoc = Me.Location

            abort = True
            My.Settings.Save()
            End
        End If
    End Sub

    Sub scanInputs()
        Dim lastInputs As Int32
        Dim lastPgm As Int32
        inScanInputs = True

        ' The button colours act as the state flags: polling continues while either the run button
        ' or the external-control button is lime. inScanInputs shows whether the loop is active.
        Do While cmdRunEnable.BackColor = Color.Lime Or cmdExternalCtrl.BackColor = Color.Lime
            If abort Then
                inScanInputs = False
                Exit Sub
            End If
            getDIOports()
            ' lastInputs starts at 0, so any input already high on the first poll counts as a
            ' change.
            changedBits = lastInputs Xor inputs
            lastInputs = inputs
            ' A change on bit 0 while run mode is lime starts the pulser when the bit is high, and
            ' records the running tab. It stops the pulser when the bit is low.
            If ((changedBits And 1)) = 1 And (cmdRunEnable.BackColor = Color.Lime) Then
                If (inputs And 1) = 1 Then
                    runPulser(True)
                    currentRunningTab = tabPulsePlots.SelectedIndex
                    Sleep(10)
                Else
                    runPulser(False)
                End If
            ElseIf _enableRemoteSel And (changedBits And &H70) <> 0 Then
                If (inputs And &H70) = 0 Then 'new program selected
                    Dim newPgm As Int32 = (lastPgm And &H70) >> 4
                    ' A code of 0, or a code larger than the tab count, selects nothing.
                    If newPgm > 0 And newPgm <= tabPulsePlots.TabCount Then
                        Debug.Print("pgm: " & newPgm.ToString)
                        tabPulsePlots.SelectedIndex = newPgm - 1
                    End If
                    lastPgm = 0
                ElseIf (inputs And &H70) > lastPgm Then
                    lastPgm = inputs And &H70
                End If
            End If
            ' The loop does not sleep. DoEvents lets clicks and hardware events, including the
            ' ones that turn the buttons off, be handled between polls.
            Application.DoEvents()
        Loop
        inScanInputs = False
    End Sub

    ''' <summary>
    ''' Only logs the device state. Nothing is stopped or retried here.
    ''' </summary>
    Sub dtPulsein_GeneralFailureEvent(ByVal sender As Object, ByVal eventArgs As GeneralEventArgs)
        Debug.Print("dtPulseIn gen failure:  State: {0}", dtPulseIn.State)
    End Sub
    Sub dtPulseout_GeneralFailureEvent(ByVal sender As Object, ByVal eventArgs As GeneralEventArgs)
        Debug.Print("dtPulseOut gen failure:  State: {0}", dtPulseOut.State)
        Debug.Print(eventArgs.ToString)
    End Sub


#End Region

End Class
