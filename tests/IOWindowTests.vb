Imports System.IO
Imports System.Reflection

''' <summary>The I/O window, File > I/O.</summary>
<TestFixture>
Public Class IOWindowTests

    Private f As frmMain
    ''' <summary>
    ''' The program keeps the I/O names and types in this file beside the executable.
    ''' </summary>
    Private ReadOnly defsFile As String = My.Application.Info.DirectoryPath & "\IOdefs.dat"
    ''' <summary>
    ''' The file's bytes are read in setup and written back in teardown, so each test starts without
    ''' the file and leaves it as it was found.
    ''' </summary>
    Private shipped As Byte()

    <SetUp>
    Public Sub OpenWindow()
        ' ReadAllBytes throws if the file is absent, so setup needs the file to be there.
        shipped = File.ReadAllBytes(defsFile)
        File.Delete(defsFile)
        ' Both values are bit masks, one bit per channel: output 3 is 8 and output 4 is 16.
        ' Zeroing them starts every test with all channels off.
        outputs = 0
        inputs = 0
        f = MainWindow.Open()
    End Sub

    <TearDown>
    Public Sub CloseWindow()
        ' Setting a My.Forms default instance to Nothing disposes it, so the next test gets new
        ' dialogs.
        MyProject.Forms.frmOutputs = Nothing
        MyProject.Forms.frmInputs = Nothing
        MainWindow.Close()
        File.WriteAllBytes(defsFile, shipped)
    End Sub

    ''' <summary>Raises a mouse press (down) or release on one of the window's buttons.</summary>
    Private Shared Sub Mouse(ByVal b As Button, ByVal which As MouseButtons, ByVal down As Boolean)
        Dim name = If(down, "OnMouseDown", "OnMouseUp")
        ' The protected OnMouseDown or OnMouseUp is called by reflection so the button's own
        ' handlers run as for a real press, at 5,5 inside it.
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(b, {New MouseEventArgs(which, 1, 5, 5, 0)})
    End Sub

    ''' <summary>Runs edit, which ends with the dialog's OK, once the next right-click shows the dialog.</summary>
    Private Shared Sub WhenShown(ByVal dialog As Form, ByVal edit As Action)
        ' The right-click that shows the dialog returns only after the dialog closes, so the edit
        ' is scheduled here first and runs once the dialog is visible.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If Not dialog.Visible Then Return
                               t.Stop()
                               edit()
                           End Sub
        t.Start()
    End Sub

    Private Shared ReadOnly Property IO As frmIO
        Get
            Return MyProject.Forms.frmIO
        End Get
    End Property

    Private Sub OpenIO()
        MainWindow.Part(Of ToolStripMenuItem)(f, "mnuIO").PerformClick()
        ' Pending messages from opening the window are handled before the test inspects it.
        Application.DoEvents()
    End Sub

    <Test>
    Public Sub FileIOOpensTheWindowAtItsPlaceTitledFromUserIO()
        MySettings.Default.IOwinLoc = New Point(120, 90)
        f.userIO.outButton(1).title = "Shutter"
        f.userIO.outButton(1).type = outputButtonTypes.latching
        f.userIO.inButton(2).title = "Door"
        ' A mask of 2 sets bit 1, so output 1 starts on and its latching button shows Lime.
        outputs = 2
        OpenIO()
        ' Timer2 runs while the I/O window is open.
        Assert.That(IO.Visible And f.Timer2.Enabled)
        Assert.That(IO.Location, [Is].EqualTo(New Point(120, 90)))
        Assert.That(IO.cmdLaserOutputState(1).Text, [Is].EqualTo("Shutter"))
        Assert.That(IO.cmdLaserInputState(2).Text, [Is].EqualTo("Door"))
        ' Without names (no IOdefs.dat) the buttons are untitled.
        Assert.That(IO.cmdLaserOutputState(3).Text, [Is].Empty)
        Assert.That(IO.cmdLaserOutputState(1).BackColor, [Is].EqualTo(Color.Lime))
    End Sub

    <Test>
    Public Sub Timer2LightsTheInputsTheBoardReports()
        OpenIO()
        ' Clearing bit 2 (value 4) lights input 2. A cleared bit shows as on, and a set bit as
        ' off.
        dtDIN.InputValue = &HFFFF And Not 4
        ' The tick handler is called directly instead of waiting for the timer.
        MainWindow.Run(f, "Timer2_Tick", f.Timer2, EventArgs.Empty)
        Assert.That(IO.cmdLaserInputState(2).BackColor, [Is].EqualTo(Color.Lime))
        Assert.That(IO.cmdLaserInputState(3).BackColor, [Is].Not.EqualTo(Color.Lime))
        dtDIN.InputValue = &HFFFF
        MainWindow.Run(f, "Timer2_Tick", f.Timer2, EventArgs.Empty)
        Assert.That(IO.cmdLaserInputState(2).BackColor, [Is].Not.EqualTo(Color.Lime))
    End Sub

    <Test>
    Public Sub ClosingStopsTimer2AndSavesIOdefsThatLoadIOdefsReadsBack()
        OpenIO()
        f.userIO.outButton(5).title = "Gas"
        f.userIO.outButton(5).type = outputButtonTypes.tactil
        f.userIO.inButton(6).title = "Interlock"
        IO.Close()
        Assert.That(f.Timer2.Enabled, [Is].False)
        ' Without the file loadIOdefs shows a message box.
        Assert.That(File.Exists(defsFile))
        ' A new list is used so the titles checked below can only have come from the file.
        f.userIO = New IOlist
        MainWindow.Run(f, "loadIOdefs")
        Assert.That(f.userIO.outButton(5).title, [Is].EqualTo("Gas"))
        ' A saved tactil type reads back equal to MOM_BUTTON.
        Assert.That(f.userIO.outButton(5).type, [Is].EqualTo(MOM_BUTTON))
        Assert.That(f.userIO.inButton(6).title, [Is].EqualTo("Interlock"))
    End Sub

    <Test>
    Public Sub MomentaryOutputIsOnWhileTheMouseIsHeld()
        f.userIO.outButton(3).type = outputButtonTypes.tactil
        OpenIO()
        Dim b = IO.cmdLaserOutputState(3)
        Mouse(b, MouseButtons.Left, True)
        ' Holding output 3 sets bit 3, 8, in the shared mask and in the last value written to the
        ' board.
        Assert.That(outputs, [Is].EqualTo(8))
        Assert.That(dtDOUT.LastSingleValue, [Is].EqualTo(8))
        Assert.That(b.BackColor, [Is].EqualTo(Color.Lime))
        Mouse(b, MouseButtons.Left, False)
        ' Releasing the mouse writes 0 and clears the colour.
        Assert.That(dtDOUT.LastSingleValue, [Is].EqualTo(0))
        Assert.That(b.BackColor, [Is].Not.EqualTo(Color.Lime))
    End Sub

    <Test>
    Public Sub ToggleOutputFlipsAtEachClick()
        f.userIO.outButton(4).type = outputButtonTypes.latching
        OpenIO()
        Dim b = IO.cmdLaserOutputState(4)
        Mouse(b, MouseButtons.Left, True)
        Mouse(b, MouseButtons.Left, False)
        ' A full press and release turns latching output 4 on (16); the next one turns it off (0).
        Assert.That(dtDOUT.LastSingleValue, [Is].EqualTo(16))
        Assert.That(b.BackColor, [Is].EqualTo(Color.Lime))
        Mouse(b, MouseButtons.Left, True)
        Mouse(b, MouseButtons.Left, False)
        Assert.That(dtDOUT.LastSingleValue, [Is].EqualTo(0))
        Assert.That(b.BackColor, [Is].Not.EqualTo(Color.Lime))
    End Sub

    <Test>
    Public Sub DisabledOutputDoesNothing()
        OpenIO()
        Dim b = IO.cmdLaserOutputState(2)
        Mouse(b, MouseButtons.Left, True)
        Mouse(b, MouseButtons.Left, False)
        ' Output 2 has no type set here and no defs file was loaded, so pressing it writes nothing
        ' and its colour stays Control.
        Assert.That(outputs, [Is].EqualTo(0))
        Assert.That(b.BackColor, [Is].EqualTo(SystemColors.Control))
    End Sub

    <Test>
    Public Sub RightClickAnOutputEditsItsTitleAndType()
        f.userIO.outButton(6).title = "Old"
        OpenIO()
        Dim shownTitle As String = Nothing
        Dim dialog = MyProject.Forms.frmOutputs
        WhenShown(dialog, Sub()
                              shownTitle = dialog.tbTitle.Text
                              dialog.tbTitle.Text = "Beam dump"
                              dialog.optMomToggle(outputButtonTypes.latching).Checked = True
                              dialog.OKButton.PerformClick()
                          End Sub)
        Mouse(IO.cmdLaserOutputState(6), MouseButtons.Right, True)
        ' The dialog opens showing the output's current title.
        Assert.That(shownTitle, [Is].EqualTo("Old"))
        Assert.That(f.userIO.outButton(6).title, [Is].EqualTo("Beam dump"))
        ' Latching read back equals TOGGLE_BUTTON.
        Assert.That(f.userIO.outButton(6).type, [Is].EqualTo(TOGGLE_BUTTON))
        Assert.That(IO.cmdLaserOutputState(6).Text, [Is].EqualTo("Beam dump"))
        ' A latching output that is off shows ControlLightLight, unlike the Control colour of a
        ' disabled one.
        Assert.That(IO.cmdLaserOutputState(6).BackColor, [Is].EqualTo(SystemColors.ControlLightLight))
    End Sub

    <Test>
    Public Sub RightClickAnInputEditsItsTitle()
        OpenIO()
        Dim dialog = MyProject.Forms.frmInputs
        WhenShown(dialog, Sub()
                              dialog.tbTitle.Text = "Cover open"
                              dialog.OKButton.PerformClick()
                          End Sub)
        Mouse(IO.cmdLaserInputState(5), MouseButtons.Right, True)
        Assert.That(f.userIO.inButton(5).title, [Is].EqualTo("Cover open"))
        Assert.That(IO.cmdLaserInputState(5).Text, [Is].EqualTo("Cover open"))
    End Sub

    <Test>
    Public Sub RemoteProgramSelectKeepsTheSettingAndItsCopyInStep()
        MySettings.Default.enableRemoteSel = True
        OpenIO()
        Assert.That(IO.AllowRemoteSelect.Checked, [Is].True)
        IO.AllowRemoteSelect.Checked = False
        ' Or being False means the setting and _enableRemoteSel both turned off.
        Assert.That(MySettings.Default.enableRemoteSel Or _enableRemoteSel, [Is].False)
        IO.AllowRemoteSelect.Checked = True
        ' And being True means both turned back on together.
        Assert.That(MySettings.Default.enableRemoteSel And _enableRemoteSel, [Is].True)
    End Sub
End Class
