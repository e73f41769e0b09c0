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
        Assert.That(MySettings.Default.pulseInFSV, [Is].EqualTo(2.5))
    End Sub
End Class
