''' <summary>
''' Checks what the splash screen and the main window show on a first start: the splash's title and
''' version, saved settings pushed into the window and the module's globals, and the IO definitions
''' read from beside the program. Each window test opens through MainWindow.Open, which resets the
''' settings first, and the teardown drops the window so the next test starts fresh.
''' </summary>
<TestFixture>
Public Class StartTests

    <TearDown>
    Public Sub CloseWindow()
        MainWindow.Close()
    End Sub

    <Test>
    Public Sub SplashShowsTitleAndVersion()
        Dim splash As New frmSplash
        splash.Show()
        Assert.That(splash.ApplicationTitle.Text, [Is].EqualTo("RENLAVIO"))
        Assert.That(splash.Version.Text, [Is].EqualTo("Arbitrary Pulse Generator v1.0.0"))
        splash.Dispose()
    End Sub

    <Test>
    Public Sub SavedSettingsAreRestoredIntoTheWindow()
        Dim f = MainWindow.Open()
        MySettings.Default.frequency = 25
        MySettings.Default.pulseInGain = 4
        MainWindow.Run(f, "restoreSettings")
        Assert.That(f.tbSetFrequency.Text, [Is].EqualTo(" 25"))
        Assert.That(_frequency, [Is].EqualTo(25))
        ' A pulse-input gain of 4 is expected to give a full scale of 2.5 volts.
        Assert.That(MySettings.Default.pulseInFSV, [Is].EqualTo(2.5))
        ' A setting left at its default keeps it through a save and the next start's load. As on a
        ' first start, user.config holds nothing for it.
        With MySettings.Default
            .PropertyValues.Remove("defaultBkndColor")
            ' A fresh SettingsPropertyValue carries no stored value, so the colour counts as never
            ' set when it is saved.
            .PropertyValues.Add(New Configuration.SettingsPropertyValue(.Properties("defaultBkndColor")))
            .Save()
            .Reload()
        End With
        Assert.That(MySettings.Default.defaultBkndColor, [Is].EqualTo(Color.White))
    End Sub

    <Test>
    Public Sub IOdefsBesideTheProgramGiveEveryIOButtonItsEntry()
        Dim f = MainWindow.Open()
        ' Without the file loadIOdefs shows a message box.
        Assert.That(System.IO.File.Exists(My.Application.Info.DirectoryPath & "\IOdefs.dat"))
        f.userIO = Nothing
        MainWindow.Run(f, "loadIOdefs")
        Assert.That(f.userIO.inButton.Count, [Is].EqualTo(MySettings.Default.numInputs))
        Assert.That(f.userIO.outButton.Count, [Is].EqualTo(MySettings.Default.numOutputs))
    End Sub
End Class
