Imports System.Reflection

''' <summary>
''' Shapes, pulse train builder, startup options and password, help, hotkeys and about. The
''' dialogs are modal: a timer answers each one while it is shown.
''' </summary>
<TestFixture>
Public Class DialogTests

    ''' <summary>
    ''' WithEvents ties answerer_Tick to whichever timer this field holds, and reassigning it in
    ''' Answer moves the handler to the new timer.
    ''' </summary>
    Private WithEvents answerer As Timer
    ''' <summary>
    ''' The acts are used in order, one per modal window that comes up, so their order must match
    ''' the order the windows appear.
    ''' </summary>
    Private answers As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' The window whose act is still running; it is skipped so it is not answered twice while a
    ''' window it opened is waiting.
    ''' </summary>
    Private answering As Form

    <TearDown>
    Public Sub CloseWindow()
        If answerer IsNot Nothing Then answerer.Dispose()
        answerer = Nothing
        answers.Clear()
        answering = Nothing
        ' Clearing the default instances makes the next test open fresh dialogs instead of ones
        ' holding this test's values.
        MyProject.Forms.funcGenShapeDialog = Nothing
        MyProject.Forms.PulseTrainDialog = Nothing
        MyProject.Forms.StartupOptionsDialog = Nothing
        MyProject.Forms.PwdDialog = Nothing
        MyProject.Forms.HotKey_Dialog = Nothing
        MyProject.Forms.frmSplash = Nothing
        MainWindow.Close()
    End Sub

    ''' <summary>Each act answers the next modal window shown (a dialog or a message box).</summary>
    Private Sub Answer(ByVal ParamArray acts() As Action(Of Form))
        For Each act In acts
            answers.Enqueue(act)
        Next
        ' Answer must come before the call that shows the dialog, since that call blocks until the
        ' dialog is closed.
        answerer = New Timer With {.Interval = 50}
        answerer.Start()
    End Sub

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        Dim shown As Form = Nothing
        ' The last matching form in OpenForms wins, which for nested dialogs is the one opened
        ' last.
        For Each w As Form In Application.OpenForms
            If w.Modal AndAlso w.Visible AndAlso w IsNot answering Then shown = w
        Next
        ' With no acts left, a window that comes up is left open.
        If shown Is Nothing OrElse answers.Count = 0 Then Return
        answering = shown
        ' Once the answered window hides, the window under it, if it is still waiting, can be
        ' answered again, as the startup dialog is after its password dialog closes.
        AddHandler shown.VisibleChanged, Sub() If Not shown.Visible AndAlso answering Is shown Then answering = Nothing
        ' Acting from the message queue, not from Tick, lets the timer answer windows the act opens.
        Dim act = answers.Dequeue()
        shown.BeginInvoke(Sub() act(shown))
    End Sub

    ''' <summary>Calls a dialog's private handler.</summary>
    Private Shared Sub Handler(ByVal dlg As Form, ByVal name As String)
        ' Both arguments are Nothing, so only handlers that do not read sender or e can be called
        ' this way.
        dlg.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {Nothing, Nothing})
    End Sub

    Private Shared Function Points(ByVal f As frmMain) As String
        Dim s As New List(Of String)
        ' Each point is written as x:y and joined with spaces, so a whole pulse compares as one
        ' string.
        For Each pt In f.currentPulse.pulse
            s.Add(pt.location.X & ":" & pt.location.Y)
        Next
        Return String.Join(" ", s)
    End Function

    ' shapes

    <Test>
    Public Sub ShapesBuildOnePeriodOfTheChosenWaveInFunctionGeneratorMode()
        Dim f = MainWindow.Open()
        f.currentPulse.frequency = 50
        f.currentPulse.amplitude = 100
        f.currentPulse.cwWatts = 60
        Dim boxes As String = ""
        Answer(Sub(d As funcGenShapeDialog)
                   ' The boxes are read before anything is changed, to show they open filled from
                   ' the pulse's rate, amplitude and cw power.
                   boxes = d.freqBox.Text & " " & d.pk2pkBox.Text & " " & d.offsetBox.Text
                   Handler(d, "triangleWaveCheck_MouseDown")
                   d.OK_Button.PerformClick()
               End Sub)
        MainWindow.Part(Of Button)(f, "funcGenShapesButton").PerformClick()
        Assert.That(boxes, [Is].EqualTo("50 100 60"))
        ' Worked: 50 Hz gives a 20000 µs period; 100 peak to peak around 60 puts the quarter point
        ' at 110 and the three-quarter point at 10.
        Assert.That(Points(f), [Is].EqualTo("0:60 5000:110 15000:10 20000:60"))
        Assert.That(f.runMode, [Is].EqualTo(frmMain.runModes.funcGen))
        Assert.That(f.currentPulse.runMode, [Is].EqualTo(4))
    End Sub

    <Test>
    Public Sub SineAndSquareKeepTheLowestPointAtZeroOrAbove()
        Dim f = MainWindow.Open()
        Dim dlg As New funcGenShapeDialog
        dlg.freqBox.Text = "400"
        dlg.pk2pkBox.Text = "100"
        dlg.offsetBox.Text = "20"
        dlg.shape = funcGenShapeDialog.shapes.square
        dlg.createWaveform()
        ' Worked: 400 Hz gives a 2500 µs period; 100 peak to peak around 20 would dip to -30, so
        ' the wave is raised to run from 0 to 100 around 50 W.
        Assert.That(Points(f), [Is].EqualTo("0:100 1250:100 1250:0 2500:0"))
        Assert.That(f.currentPulse.cwWatts, [Is].EqualTo(50))
        dlg.shape = funcGenShapeDialog.shapes.sine
        dlg.createWaveform()
        Dim pts = f.currentPulse.pulse
        Assert.That(pts(0).location, [Is].EqualTo(New Point(0, 50)))
        ' The last sine point stops short of the period's end.
        Assert.That(pts(pts.Count - 1).location.X, [Is].LessThan(2500))
        Assert.That(pts(pts.Count \ 4).location.Y, [Is].EqualTo(100))
        Assert.That(pts(3 * pts.Count \ 4).location.Y, [Is].EqualTo(0))
        dlg.Dispose()
    End Sub

    <Test>
    Public Sub ShapeWithAZeroOrUnreadableFrequencyShowsItsMessageAndBuildsNothing()
        Dim f = MainWindow.Open()
        For Each freq In {"0", "fifty"}
            Dim before = Points(f)
            Dim dlg As New funcGenShapeDialog
            dlg.freqBox.Text = freq
            dlg.pk2pkBox.Text = "100"
            dlg.offsetBox.Text = "60"
            dlg.shape = funcGenShapeDialog.shapes.triangle
            Dim message As String = Nothing
            ' The act closes the message box and keeps its title, so createWaveform can return.
            Answer(Sub(box As Form)
                       message = box.Text
                       box.Close()
                   End Sub)
            Assert.That(dlg.createWaveform(), [Is].False)
            Assert.That(message, [Is].EqualTo("Waveform failed"), freq)
            ' The pulse is compared with its own earlier string for each frequency tried.
            Assert.That(Points(f), [Is].EqualTo(before), freq)
            dlg.Dispose()
        Next
    End Sub

    ' pulse train builder

    <Test>
    Public Sub PulseBuilderAddsTheTrainAfterTheLastPoint()
        Dim f = MainWindow.Open()
        ' The train begins after this point at 1000 µs.
        f.createPoint(1000, 0, False)
        f.tabUserMode.SelectTab(2)
        Answer(Sub(d As PulseTrainDialog)
                   d.numPulsesBox.Text = "3"
                   d.pwBox.Text = "100"
                   d.endPwBox.Text = "300"
                   d.offTBox.Text = "50"
                   d.startPwrBox.Text = "10"
                   d.endPwrBox.Text = "25"
                   d.AddSpaceCheckBox.Checked = True
                   d.OK_Button.PerformClick()
               End Sub)
        f.cmdPulseBuilder.PerformClick()
        ' Worked: widths step from 100 through 200 to 300 µs with 50 µs off between, and powers
        ' 10, 17.5 kept as 18, and 25 W; the added space ends it at 1750.
        Assert.That(Points(f), [Is].EqualTo("0:0 1000:0 1000:10 1100:10 1100:0 " &
            "1150:0 1150:18 1350:18 1350:0 1400:0 1400:25 1700:25 1700:0 1750:0"), "the powers step evenly to the end power")
    End Sub

    <Test>
    Public Sub PulseBuilderMakesASinglePulseWithAnEndWidthGiven()
        Dim f = MainWindow.Open()
        f.tabUserMode.SelectTab(2)
        Answer(Sub(d As PulseTrainDialog)
                   d.numPulsesBox.Text = "1"
                   d.pwBox.Text = "100"
                   d.endPwBox.Text = "300"
                   d.startPwrBox.Text = "50"
                   d.endPwrBox.Text = "50"
                   d.OK_Button.PerformClick()
               End Sub)
        f.cmdPulseBuilder.PerformClick()
        ' With one pulse, only the first width is used and no off time follows.
        Assert.That(Points(f), [Is].EqualTo("0:0 0:50 100:50 100:0"))
    End Sub

    <Test>
    Public Sub PulseBuilderCancelAddsNothing()
        Dim f = MainWindow.Open()
        f.tabUserMode.SelectTab(2)
        Dim before = Points(f)
        Dim asked As Boolean
        Answer(Sub(d As PulseTrainDialog)
                   asked = True
                   d.numPulsesBox.Text = "3"
                   d.pwBox.Text = "100"
                   d.Cancel_Button.PerformClick()
               End Sub)
        f.cmdPulseBuilder.PerformClick()
        ' Checking that the dialog came up keeps the unchanged pulse from passing when no dialog
        ' opened.
        Assert.That(asked, [Is].True)
        Assert.That(Points(f), [Is].EqualTo(before))
    End Sub

    <Test>
    Public Sub MaxPulseWidthLabelShowsTheLongestPulseInItsUnits()
        Dim f = MainWindow.Open()
        f.currentPulse.resolution = 10
        f.updateMaxPw()
        ' The label shows the longest pulse in seconds with three decimals.
        Assert.That(f.lblMaxPulseWidth.Text, [Is].EqualTo("1.280 S"))
    End Sub

    ' startup options and password

    <Test>
    Public Sub StartupModeChoiceIsKeptInTheSettings()
        Dim f = MainWindow.Open()
        Answer(Sub(d As StartupOptionsDialog)
                   d.TriggerModeButton.PerformClick()
                   d.OK_Button.PerformClick()
               End Sub)
        MainWindow.Part(Of ToolStripMenuItem)(f, "StartupOptionMenuItem").PerformClick()
        Assert.That(MySettings.Default.startupInTrigMode, [Is].True)
        ' Choosing trigger mode clears the other two startup modes.
        Assert.That(MySettings.Default.startupInRunMode Or MySettings.Default.startupInXTCmode, [Is].False)
    End Sub

    <Test>
    Public Sub LockEditingWithThePasswordLocksAndUnlocksTheWindow()
        Dim f = MainWindow.Open()
        MySettings.Default.lockEditPwd = "secret"
        ' The same three acts run twice: the first pass locks editing and the second unlocks it.
        For Each locked In {True, False}
            Answer(Sub(d As StartupOptionsDialog) Handler(d, "LockEditCheckBox_Click"),
                   Sub(p As PwdDialog)
                       p.TextBox1.Text = "secret"
                       p.OK_Button.PerformClick()
                   End Sub,
                   Sub(d As StartupOptionsDialog) d.OK_Button.PerformClick())
            MainWindow.Part(Of ToolStripMenuItem)(f, "StartupOptionMenuItem").PerformClick()
            Assert.That(MySettings.Default.lockEditing, [Is].EqualTo(locked))
            ' Locking disables both the mode tabs and the pulse tabs.
            Assert.That(f.tabUserMode.Enabled, [Is].EqualTo(Not locked))
            Assert.That(f.tabPulsePlots.Enabled, [Is].EqualTo(Not locked))
        Next
    End Sub

    <Test>
    Public Sub WrongPasswordIsRefusedWithItsMessage()
        Dim f = MainWindow.Open()
        MySettings.Default.lockEditPwd = "secret"
        Dim messages As New List(Of String)
        Dim wrong = Sub(p As PwdDialog)
                        p.TextBox1.Text = "guess"
                        p.OK_Button.PerformClick()
                    End Sub
        Dim readMessage = Sub(box As Form)
                              messages.Add(box.Text)
                              box.Close()
                          End Sub
        ' Each wrong password brings up a message box that the next act reads and closes before
        ' the dialog gets its next act.
        Answer(Sub(d As StartupOptionsDialog) Handler(d, "LockEditCheckBox_Click"), wrong, readMessage,
               Sub(d As StartupOptionsDialog) d.ChangePwdButton.PerformClick(), wrong, readMessage,
               Sub(d As StartupOptionsDialog) d.OK_Button.PerformClick())
        MainWindow.Part(Of ToolStripMenuItem)(f, "StartupOptionMenuItem").PerformClick()
        Assert.That(messages, [Is].EqualTo({"Password not recognized", "Password not recognized"}))
        Assert.That(MySettings.Default.lockEditing, [Is].False)
        Assert.That(f.tabUserMode.Enabled, [Is].True)
        ' A refused password leaves editing unlocked and the stored password unchanged.
        Assert.That(MySettings.Default.lockEditPwd, [Is].EqualTo("secret"))
    End Sub

    <Test>
    Public Sub ChangePasswordAsksTheOldOneFirst()
        Dim f = MainWindow.Open()
        MySettings.Default.lockEditPwd = "secret"
        Dim prompts As New List(Of String)
        Dim type = Function(text As String) Sub(p As PwdDialog)
                                                prompts.Add(p.Text)
                                                p.TextBox1.Text = text
                                                p.OK_Button.PerformClick()
                                            End Sub
        Answer(Sub(d As StartupOptionsDialog) d.ChangePwdButton.PerformClick(), type("secret"), type("new one"),
               Sub(d As StartupOptionsDialog) d.OK_Button.PerformClick())
        MainWindow.Part(Of ToolStripMenuItem)(f, "StartupOptionMenuItem").PerformClick()
        ' The prompts are the password dialog's titles, in the order it was shown.
        Assert.That(prompts, [Is].EqualTo({"Enter existing password:", "Enter new password"}))
        Assert.That(MySettings.Default.lockEditPwd, [Is].EqualTo("new one"))
    End Sub

    <Test>
    Public Sub CancelRestoresWhatTheDialogChanged()
        Dim f = MainWindow.Open()
        Answer(Sub(d As StartupOptionsDialog)
                   d.RunModeButton.PerformClick()
                   Handler(d, "LockEditCheckBox_Click")
               End Sub,
               Sub(p As PwdDialog) p.OK_Button.PerformClick(),
               Sub(d As StartupOptionsDialog) d.ChangePwdButton.PerformClick(),
               Sub(p As PwdDialog)
                   p.TextBox1.Text = "new one"
                   p.OK_Button.PerformClick()
               End Sub,
               Sub(d As StartupOptionsDialog) d.Cancel_Button.PerformClick())
        MainWindow.Part(Of ToolStripMenuItem)(f, "StartupOptionMenuItem").PerformClick()
        Assert.That(MySettings.Default.startupInRunMode, [Is].False)
        Assert.That(MySettings.Default.lockEditing, [Is].False)
        ' Cancel puts back the run mode, the lock and the password changed while the dialog was
        ' open.
        Assert.That(MySettings.Default.lockEditPwd, [Is].EqualTo(""))
        Assert.That(f.tabUserMode.Enabled, [Is].True)
    End Sub

    ' help, hotkeys and about

    <Test>
    Public Sub HotkeysShowsTheKeysFileFromTheProgramFolder()
        Dim f = MainWindow.Open()
        Dim text As String = Nothing
        Answer(Sub(d As HotKey_Dialog)
                   text = d.RichTextBox1.Text
                   d.OK_Button.PerformClick()
               End Sub)
        MainWindow.Part(Of ToolStripMenuItem)(f, "HotkeysToolStripMenuItem").PerformClick()
        ' The file's text must name each of these keys.
        For Each key In {"Ctrl+Left", "PageUp", "Home / End", "Delete", "Insert", "Space", "Shift+Z", "Escape"}
            Assert.That(text, [Does].Contain(key))
        Next
    End Sub

    <Test>
    Public Sub HelpGuideIsAOnePagePdfBesideTheProgram()
        Dim folder = IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Dim pdf = IO.File.ReadAllText(IO.Path.Combine(folder, "RENLAVIO.pdf"))
        Assert.That(pdf, [Does].StartWith("%PDF-1."))
        ' In a PDF's page tree, /Count gives the number of pages, so this reads one page.
        Assert.That(pdf, [Does].Contain("/Count 1"))
        Assert.That(pdf.TrimEnd(), [Does].EndWith("%%EOF"))
    End Sub

    <Test>
    Public Sub AboutShowsTheSplash()
        Dim f = MainWindow.Open()
        Dim shown As Boolean
        ' shown keeps any moment the splash was visible, as it may hide again before the
        ' assertion.
        AddHandler MyProject.Forms.frmSplash.VisibleChanged, Sub(s, e) shown = shown Or CType(s, Form).Visible
        MainWindow.Part(Of ToolStripMenuItem)(f, "mnuAbout").PerformClick()
        Assert.That(shown, [Is].True)
        Assert.That(MyProject.Forms.frmSplash.Version.Text, [Is].EqualTo("Arbitrary Pulse Generator v1.0.0"))
    End Sub
End Class
