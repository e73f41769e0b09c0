Imports System.Reflection


''' <summary>
''' Brings a new main window to where frmMain_Load leaves it after the licence check, without the
''' check: the licence stand-in always refuses and a refused check ends the process.
''' </summary>
Friend Module MainWindow

    Public Function Open() As frmMain
        MySettings.Default.Reset()
        Close()
        Dim f As frmMain = MyProject.Forms.frmMain
        Dim load = [Delegate].CreateDelegate(GetType(EventHandler), f, "frmMain_Load")
        GetType(Form).GetEvent("Load").RemoveEventHandler(f, load)
        f.Show()
        ' What frmMain_Load does after checkHasp.
        f.tabPulsePlots.SelectedTab.Text = "Pulse 1"
        AddPulse(f, f.tabPulsePlots.SelectedTab)
        set_defaults()
        Run(f, "restoreSettings")
        ' default.pul's one pulse replaces the first, made before the settings were restored.
        f.currentPulse.plotArea.Dispose()
        f.pulseList.Clear()
        AddPulse(f, f.tabPulsePlots.SelectedTab)
        f.restorePulse()
        f.hscrlZoom.Value = 0
        f.cmdDrawMode_Click(f.cmdDrawMode(0), EventArgs.Empty)
        f.cmdRunMode(0).PerformClick()
        f.currentPulse.clearSelection = True
        initDTsystem()
        recycleMode = True
        xScale = 1
        f.fit()
        currentDataPoint = 0
        f.currentPulse.pulse(0).inSelection = True
        f.tabUserMode.SelectTab(0)
        f.setEditLocking(MySettings.Default.lockEditing)
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Ends the window without FormClosing, whose exitApp ends the process.</summary>
    Public Sub Close()
        MyProject.Forms.frmMain = Nothing
        MyProject.Forms.frmIO = Nothing
        dirty = False
    End Sub

    ''' <summary>createNewPulse, less its licence check.</summary>
    Public Sub AddPulse(ByVal f As frmMain, ByVal tab As TabPage)
        Dim thePulse As New PulseClass(tab)
        f.pulseList.Add(thePulse)
        With thePulse
            .title = tab.Text
            .resolution = _minTimeUnit
            .frequency = _frequency
            .burstCount = 1
            .lineColorPen = MySettings.Default.defaultLineColor
            .backColor = MySettings.Default.defaultBkndColor
            .gridColor = MySettings.Default.defaultGridColor
            .amplitude = _laserPower * 0.1
        End With
        f.currentPulse = thePulse
        thePulse.addPoint(0.0, 0.0)
        For Each name In {"MouseMove", "MouseDown", "MouseUp", "Paint"}
            Dim ev = GetType(Control).GetEvent(name)
            ev.AddEventHandler(thePulse.plotArea, [Delegate].CreateDelegate(ev.EventHandlerType, f, "plotArea_" & name))
        Next
    End Sub

    ''' <summary>Calls one of the window's private members.</summary>
    Public Function Run(ByVal f As frmMain, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Function

    ''' <summary>A key as the window previews it; an arrow is also marked down for GetKeyState.</summary>
    Public Sub Press(ByVal f As frmMain, ByVal k As Keys, Optional ByVal arrow As Integer = 0)
        If arrow <> 0 Then WindowsApi.SetKeyDown(arrow, True)
        Run(f, "frmMain_KeyDown", f, New KeyEventArgs(k))
        If arrow <> 0 Then WindowsApi.SetKeyDown(arrow, False)
    End Sub

    ''' <summary>Holds Control down as Mono's keyboard state sees it (Control.ModifierKeys, so the Ctrl test).</summary>
    Public Sub HoldControl(ByVal down As Boolean)
        Const flags = BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.NonPublic
        Dim keyboard = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", flags).GetValue(Nothing)
        Dim table = CType(keyboard.GetType().GetField("key_state_table", flags).GetValue(keyboard), Byte())
        table(Keys.ControlKey) = If(down, &H80, 0)
    End Sub

    ''' <summary>One of the window's private controls.</summary>
    Public Function Part(Of T)(ByVal f As frmMain, ByVal name As String) As T
        Return CType(GetType(frmMain).GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), T)
    End Function
End Module
