Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
		'createNewPulse adds each tab's pulse to this list
		pulseList = New List(Of PulseClass)
		userIO = New IOlist
		'the form handlers have no Handles clause
		AddHandler Me.Load, AddressOf frmMain_Load
		AddHandler Me.FormClosing, AddressOf frmMain_FormClosing
		AddHandler Me.KeyDown, AddressOf frmMain_KeyDown
		AddHandler Me.KeyUp, AddressOf frmMain_KeyUp
		'the wheel over a plot area is passed on up to the form
		AddHandler Me.MouseWheel, AddressOf plotArea_MouseWheel
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
    Public WithEvents _optUnits_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optUnits_0 As System.Windows.Forms.RadioButton
    Public WithEvents _cmdFit_0 As System.Windows.Forms.Button
	Public WithEvents hscrlZoom As System.Windows.Forms.HScrollBar
	Public WithEvents _cmdFit_1 As System.Windows.Forms.Button
	Public WithEvents frameZoom As System.Windows.Forms.GroupBox
	Public WithEvents hscrlTimeLine As System.Windows.Forms.HScrollBar
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents _cmdRunMode_3 As System.Windows.Forms.Button
    Public WithEvents _cmdRunMode_1 As System.Windows.Forms.Button
    Public WithEvents _cmdRunMode_0 As System.Windows.Forms.Button
    Public WithEvents frameOutputMode As System.Windows.Forms.GroupBox
    Public WithEvents tbSetFrequency As System.Windows.Forms.TextBox
    Public WithEvents tbSetBurstCount As System.Windows.Forms.TextBox
    Public WithEvents chkShowFdbk As System.Windows.Forms.CheckBox
    Public WithEvents _tabUserMode_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents hscrlPulseInoffset As System.Windows.Forms.HScrollBar
    Public WithEvents tbWattsPerVolt As System.Windows.Forms.TextBox
    Public WithEvents cbPulseInGain As System.Windows.Forms.ComboBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents lblPulseInOffset As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents SetupAnalogInputFrame As System.Windows.Forms.GroupBox
    Public WithEvents chkSnapToGrid As System.Windows.Forms.CheckBox
    Public WithEvents chkLineGrid As System.Windows.Forms.CheckBox
    Public WithEvents tbGridPower As System.Windows.Forms.TextBox
    Public WithEvents tbGridTime As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblTimeGridUnits As System.Windows.Forms.Label
    Public WithEvents frameGrid As System.Windows.Forms.GroupBox
    Public WithEvents _tabUserMode_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents tbWattageSet As System.Windows.Forms.TextBox
    Public WithEvents tbTimeSet As System.Windows.Forms.TextBox
	Public WithEvents _cmdNextPrev_0 As System.Windows.Forms.Button
	Public WithEvents _cmdNextPrev_1 As System.Windows.Forms.Button
	Public WithEvents tbDataPoint As System.Windows.Forms.TextBox
	Public WithEvents _cmdNextPrev_2 As System.Windows.Forms.Button
	Public WithEvents lblWatts As System.Windows.Forms.Label
	Public WithEvents lblTime As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents _cmdDrawMode_4 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawMode_2 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawMode_3 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawMode_1 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawMode_0 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawMode_5 As System.Windows.Forms.Button
    Public WithEvents _tabUserMode_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _tabUserMode_TabPage3 As System.Windows.Forms.TabPage
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.XTCtimer = New System.Windows.Forms.Timer(Me.components)
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me._optUnits_1 = New System.Windows.Forms.RadioButton
        Me._optUnits_0 = New System.Windows.Forms.RadioButton
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me._cmdFit_0 = New System.Windows.Forms.Button
        Me.hscrlZoom = New System.Windows.Forms.HScrollBar
        Me._cmdFit_1 = New System.Windows.Forms.Button
        Me.frameZoom = New System.Windows.Forms.GroupBox
        Me.hscrlTimeLine = New System.Windows.Forms.HScrollBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me._cmdRunMode_3 = New System.Windows.Forms.Button
        Me._cmdRunMode_2 = New System.Windows.Forms.Button
        Me._cmdRunMode_1 = New System.Windows.Forms.Button
        Me._cmdRunMode_0 = New System.Windows.Forms.Button
        Me.funcGenShapesButton = New System.Windows.Forms.Button
        Me.frameOutputMode = New System.Windows.Forms.GroupBox
        Me.tbSetFrequency = New System.Windows.Forms.TextBox
        Me.tbSetBurstCount = New System.Windows.Forms.TextBox
        Me.chkShowFdbk = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmdRunPulser = New System.Windows.Forms.Button
        Me.cmdPulserMom = New System.Windows.Forms.Button
        Me.boxLocalControls = New System.Windows.Forms.GroupBox
        Me.cmdRunEnable = New System.Windows.Forms.Button
        Me.cmdExternalCtrl = New System.Windows.Forms.Button
        Me.cmdXTC = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me._tabUserMode_TabPage0 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbLaserWattage = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbMinTimeRes = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblMaxPulseWidth = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.hscrlPulseInoffset = New System.Windows.Forms.HScrollBar
        Me.tbWattsPerVolt = New System.Windows.Forms.TextBox
        Me.cbPulseInGain = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblPulseInOffset = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.SetupAnalogInputFrame = New System.Windows.Forms.GroupBox
        Me.chkSnapToGrid = New System.Windows.Forms.CheckBox
        Me.chkLineGrid = New System.Windows.Forms.CheckBox
        Me.tbGridPower = New System.Windows.Forms.TextBox
        Me.tbGridTime = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTimeGridUnits = New System.Windows.Forms.Label
        Me.autoTimeGridCheck = New System.Windows.Forms.CheckBox
        Me.frameGrid = New System.Windows.Forms.GroupBox
        Me.chkForceEnds = New System.Windows.Forms.CheckBox
        Me.cmdMiscSetup = New System.Windows.Forms.Button
        Me._tabUserMode_TabPage1 = New System.Windows.Forms.TabPage
        Me._cmdDrawMode_0 = New System.Windows.Forms.Button
        Me._cmdDrawMode_1 = New System.Windows.Forms.Button
        Me._cmdDrawMode_2 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me._cmdDrawMode_4 = New System.Windows.Forms.Button
        Me._cmdDrawMode_5 = New System.Windows.Forms.Button
        Me._cmdDrawMode_3 = New System.Windows.Forms.Button
        Me.cmdPulseBuilder = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me._cmdNextPrev_0 = New System.Windows.Forms.Button
        Me.tbDataPoint = New System.Windows.Forms.TextBox
        Me._cmdNextPrev_1 = New System.Windows.Forms.Button
        Me._cmdNextPrev_2 = New System.Windows.Forms.Button
        Me.lblTime = New System.Windows.Forms.Label
        Me.tbTimeSet = New System.Windows.Forms.TextBox
        Me.lblWatts = New System.Windows.Forms.Label
        Me.tbWattageSet = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me._tabUserMode_TabPage2 = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.fdbkEnergyLabel = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.fdbkPkWattsLabel = New System.Windows.Forms.Label
        Me.scopeDataGroupBox = New System.Windows.Forms.GroupBox
        Me._tabUserMode_TabPage3 = New System.Windows.Forms.TabPage
        Me.tabUserMode = New System.Windows.Forms.TabControl
        Me.TabPageDefault = New System.Windows.Forms.TabPage
        Me.tabPulsePlots = New System.Windows.Forms.TabControl
        Me.VerticalScaleScroll = New System.Windows.Forms.VScrollBar
        Me.tbLeftTime = New System.Windows.Forms.TextBox
        Me.lblRightTime = New System.Windows.Forms.Label
        Me.tbNotes = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.InWattsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InVoltsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InVectorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportPulse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportScope = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSpacer1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuIO = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuResetBox = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSpacer2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteMultiple = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DuplicatePulseMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RebuildToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PulseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDefaultLineColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDefaultBkgndColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDefaultGridColor = New System.Windows.Forms.ToolStripMenuItem
        Me.SetFeedbackLineColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLineGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDotGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ShowToolTipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.StartupOptionMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.HotkeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSpacer3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEndDrawing = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeletePoint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertPoint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopUp = New System.Windows.Forms.ToolStripMenuItem
        Me.PromptToolStripMenuItem = New System.Windows.Forms.ToolStripTextBox
        Me.PopUpPromptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.EndDrawingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeletePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetLineColorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SetBackgroundColorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SetGridColorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FeedbackLineColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeltaTdeltaPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FrequencyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbCWpwr = New System.Windows.Forms.ToolStripTextBox
        Me.OKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cwPwrPopUp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.funcGenSine = New System.Windows.Forms.ToolStripMenuItem
        Me.funcGenTriangle = New System.Windows.Forms.ToolStripMenuItem
        Me.funcGenSquare = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShape = New System.Windows.Forms.ToolStripMenuItem
        Me.tbFuncGenAmplitude = New System.Windows.Forms.ToolStripTextBox
        Me.pkAmplitude = New System.Windows.Forms.ToolStripMenuItem
        Me.tbFuncGenOffset = New System.Windows.Forms.ToolStripTextBox
        Me.pwrOffset = New System.Windows.Forms.ToolStripMenuItem
        Me.funcGenOK = New System.Windows.Forms.ToolStripMenuItem
        Me.funcGenPopUp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ReloadLastPulseUsedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllowScreenClickToSetPowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OKToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MiscSetupContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblJoules = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblAvgPower = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblPeakWatts = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblDutyCycle = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel
        Me.openFilenameLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.chkPulseScopeOptions = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdDrawMode = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdFit = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdNextPrev = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdRunMode = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdRunStop = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.optSampleMode = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optUnits = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame6.SuspendLayout()
        Me.frameZoom.SuspendLayout()
        Me.frameOutputMode.SuspendLayout()
        Me.boxLocalControls.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me._tabUserMode_TabPage0.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SetupAnalogInputFrame.SuspendLayout()
        Me.frameGrid.SuspendLayout()
        Me._tabUserMode_TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me._tabUserMode_TabPage2.SuspendLayout()
        Me.scopeDataGroupBox.SuspendLayout()
        Me._tabUserMode_TabPage3.SuspendLayout()
        Me.tabUserMode.SuspendLayout()
        Me.tabPulsePlots.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.cwPwrPopUp.SuspendLayout()
        Me.funcGenPopUp.SuspendLayout()
        Me.MiscSetupContextMenuStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.chkPulseScopeOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDrawMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNextPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRunMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRunStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSampleMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'XTCtimer
        '
        Me.XTCtimer.Interval = 100
        '
        '_optUnits_1
        '
        Me.optUnits.SetIndex(Me._optUnits_1, CType(1, Short))
        Me._optUnits_1.Location = New System.Drawing.Point(100, 16)
        Me._optUnits_1.Name = "_optUnits_1"
        Me._optUnits_1.Size = New System.Drawing.Size(80, 20)
        Me._optUnits_1.TabIndex = 1
        Me._optUnits_1.Text = "mSec"
        '
        '_optUnits_0
        '
        Me._optUnits_0.Checked = True
        Me.optUnits.SetIndex(Me._optUnits_0, CType(0, Short))
        Me._optUnits_0.Location = New System.Drawing.Point(12, 16)
        Me._optUnits_0.Name = "_optUnits_0"
        Me._optUnits_0.Size = New System.Drawing.Size(80, 20)
        Me._optUnits_0.TabIndex = 0
        Me._optUnits_0.TabStop = True
        Me._optUnits_0.Text = "µSec"
        '
        'Frame6
        '
        Me.Frame6.Controls.Add(Me._optUnits_1)
        Me.Frame6.Controls.Add(Me._optUnits_0)
        Me.Frame6.Location = New System.Drawing.Point(4, 476)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(300, 42)
        Me.Frame6.TabIndex = 2
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Time units"
        '
        '_cmdFit_0
        '
        Me._cmdFit_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFit.SetIndex(Me._cmdFit_0, CType(0, Short))
        Me._cmdFit_0.Location = New System.Drawing.Point(8, 16)
        Me._cmdFit_0.Name = "_cmdFit_0"
        Me._cmdFit_0.Size = New System.Drawing.Size(60, 24)
        Me._cmdFit_0.TabIndex = 0
        Me._cmdFit_0.Text = "Fit"
        Me.ToolTip1.SetToolTip(Me._cmdFit_0, "Fit the pulse (or the selection) to the plot (F)")
        Me._cmdFit_0.UseVisualStyleBackColor = False
        '
        'hscrlZoom
        '
        Me.hscrlZoom.Maximum = 14
        Me.hscrlZoom.Minimum = -10
        Me.hscrlZoom.LargeChange = 1
        Me.hscrlZoom.Location = New System.Drawing.Point(76, 20)
        Me.hscrlZoom.Name = "hscrlZoom"
        Me.hscrlZoom.Size = New System.Drawing.Size(272, 17)
        Me.hscrlZoom.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.hscrlZoom, "Zoom (Z zooms in, Shift+Z zooms out)")
        '
        '_cmdFit_1
        '
        Me._cmdFit_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFit.SetIndex(Me._cmdFit_1, CType(1, Short))
        Me._cmdFit_1.Location = New System.Drawing.Point(356, 16)
        Me._cmdFit_1.Name = "_cmdFit_1"
        Me._cmdFit_1.Size = New System.Drawing.Size(60, 24)
        Me._cmdFit_1.TabIndex = 2
        Me._cmdFit_1.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me._cmdFit_1, "Zoom 1, scrolled to the start")
        Me._cmdFit_1.UseVisualStyleBackColor = False
        '
        'frameZoom
        '
        Me.frameZoom.Controls.Add(Me._cmdFit_0)
        Me.frameZoom.Controls.Add(Me.hscrlZoom)
        Me.frameZoom.Controls.Add(Me._cmdFit_1)
        Me.frameZoom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameZoom.Location = New System.Drawing.Point(312, 532)
        Me.frameZoom.Name = "frameZoom"
        Me.frameZoom.Size = New System.Drawing.Size(424, 48)
        Me.frameZoom.TabIndex = 6
        Me.frameZoom.TabStop = False
        Me.frameZoom.Text = "Display/Zoom"
        '
        'hscrlTimeLine
        '
        Me.hscrlTimeLine.Maximum = 409
        Me.hscrlTimeLine.LargeChange = 400
        Me.hscrlTimeLine.Location = New System.Drawing.Point(312, 478)
        Me.hscrlTimeLine.Name = "hscrlTimeLine"
        Me.hscrlTimeLine.Size = New System.Drawing.Size(424, 17)
        Me.hscrlTimeLine.SmallChange = 10
        Me.hscrlTimeLine.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Frequency (Hz):"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Burst count:"
        '
        '_cmdRunMode_3
        '
        Me._cmdRunMode_3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRunMode.SetIndex(Me._cmdRunMode_3, CType(3, Short))
        Me._cmdRunMode_3.Location = New System.Drawing.Point(140, 18)
        Me._cmdRunMode_3.Name = "_cmdRunMode_3"
        Me._cmdRunMode_3.Size = New System.Drawing.Size(60, 24)
        Me._cmdRunMode_3.TabIndex = 2
        Me._cmdRunMode_3.Text = "CW"
        Me._cmdRunMode_3.UseVisualStyleBackColor = False
        '
        '_cmdRunMode_2
        '
        'Not in cmdRunMode: its own Click handler sets the function generator mode (4),
        'which differs from its index 2.
        Me._cmdRunMode_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdRunMode_2.Location = New System.Drawing.Point(204, 18)
        Me._cmdRunMode_2.Name = "_cmdRunMode_2"
        Me._cmdRunMode_2.Size = New System.Drawing.Size(64, 24)
        Me._cmdRunMode_2.TabIndex = 3
        Me._cmdRunMode_2.Text = "Func gen"
        Me._cmdRunMode_2.UseVisualStyleBackColor = False
        '
        '_cmdRunMode_1
        '
        Me._cmdRunMode_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRunMode.SetIndex(Me._cmdRunMode_1, CType(1, Short))
        Me._cmdRunMode_1.Location = New System.Drawing.Point(74, 18)
        Me._cmdRunMode_1.Name = "_cmdRunMode_1"
        Me._cmdRunMode_1.Size = New System.Drawing.Size(60, 24)
        Me._cmdRunMode_1.TabIndex = 1
        Me._cmdRunMode_1.Text = "Burst"
        Me._cmdRunMode_1.UseVisualStyleBackColor = False
        '
        '_cmdRunMode_0
        '
        Me._cmdRunMode_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRunMode.SetIndex(Me._cmdRunMode_0, CType(0, Short))
        Me._cmdRunMode_0.Location = New System.Drawing.Point(8, 18)
        Me._cmdRunMode_0.Name = "_cmdRunMode_0"
        Me._cmdRunMode_0.Size = New System.Drawing.Size(60, 24)
        Me._cmdRunMode_0.TabIndex = 0
        Me._cmdRunMode_0.Text = "Freerun"
        Me._cmdRunMode_0.UseVisualStyleBackColor = False
        '
        'funcGenShapesButton
        '
        Me.funcGenShapesButton.BackColor = System.Drawing.SystemColors.Control
        Me.funcGenShapesButton.Location = New System.Drawing.Point(204, 48)
        Me.funcGenShapesButton.Name = "funcGenShapesButton"
        Me.funcGenShapesButton.Size = New System.Drawing.Size(64, 24)
        Me.funcGenShapesButton.TabIndex = 4
        Me.funcGenShapesButton.Text = "Shapes..."
        Me.ToolTip1.SetToolTip(Me.funcGenShapesButton, "Sine, triangle or square wave for the function generator")
        Me.funcGenShapesButton.UseVisualStyleBackColor = False
        '
        'frameOutputMode
        '
        Me.frameOutputMode.Controls.Add(Me._cmdRunMode_3)
        Me.frameOutputMode.Controls.Add(Me._cmdRunMode_2)
        Me.frameOutputMode.Controls.Add(Me._cmdRunMode_1)
        Me.frameOutputMode.Controls.Add(Me._cmdRunMode_0)
        Me.frameOutputMode.Controls.Add(Me.funcGenShapesButton)
        Me.frameOutputMode.Location = New System.Drawing.Point(8, 8)
        Me.frameOutputMode.Name = "frameOutputMode"
        Me.frameOutputMode.Size = New System.Drawing.Size(276, 80)
        Me.frameOutputMode.TabIndex = 0
        Me.frameOutputMode.TabStop = False
        Me.frameOutputMode.Text = "Output mode"
        '
        'tbSetFrequency
        '
        Me.tbSetFrequency.Location = New System.Drawing.Point(120, 97)
        Me.tbSetFrequency.Name = "tbSetFrequency"
        Me.tbSetFrequency.Size = New System.Drawing.Size(80, 20)
        Me.tbSetFrequency.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.tbSetFrequency, "Repetition rate (H); +n or -n changes it by n")
        '
        'tbSetBurstCount
        '
        Me.tbSetBurstCount.Location = New System.Drawing.Point(120, 123)
        Me.tbSetBurstCount.Name = "tbSetBurstCount"
        Me.tbSetBurstCount.Size = New System.Drawing.Size(80, 20)
        Me.tbSetBurstCount.TabIndex = 4
        '
        'chkShowFdbk
        '
        Me.chkShowFdbk.Location = New System.Drawing.Point(8, 150)
        Me.chkShowFdbk.Name = "chkShowFdbk"
        Me.chkShowFdbk.Size = New System.Drawing.Size(240, 20)
        Me.chkShowFdbk.TabIndex = 5
        Me.chkShowFdbk.Text = "Show feedback over the pulse"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Run / stop:"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 16)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Momentary:"
        '
        'cmdRunPulser
        '
        Me.cmdRunPulser.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRunPulser.Location = New System.Drawing.Point(104, 18)
        Me.cmdRunPulser.Name = "cmdRunPulser"
        Me.cmdRunPulser.Size = New System.Drawing.Size(100, 26)
        Me.cmdRunPulser.TabIndex = 1
        Me.cmdRunPulser.Text = "Run"
        Me.cmdRunPulser.UseVisualStyleBackColor = False
        '
        'cmdPulserMom
        '
        Me.cmdPulserMom.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPulserMom.Location = New System.Drawing.Point(104, 48)
        Me.cmdPulserMom.Name = "cmdPulserMom"
        Me.cmdPulserMom.Size = New System.Drawing.Size(100, 26)
        Me.cmdPulserMom.TabIndex = 3
        Me.cmdPulserMom.Text = "Hold to run"
        Me.ToolTip1.SetToolTip(Me.cmdPulserMom, "Runs the pulser only while the button is held down")
        Me.cmdPulserMom.UseVisualStyleBackColor = False
        '
        'boxLocalControls
        '
        Me.boxLocalControls.Controls.Add(Me.Label15)
        Me.boxLocalControls.Controls.Add(Me.cmdRunPulser)
        Me.boxLocalControls.Controls.Add(Me.Label16)
        Me.boxLocalControls.Controls.Add(Me.cmdPulserMom)
        Me.boxLocalControls.Location = New System.Drawing.Point(8, 178)
        Me.boxLocalControls.Name = "boxLocalControls"
        Me.boxLocalControls.Size = New System.Drawing.Size(276, 84)
        Me.boxLocalControls.TabIndex = 6
        Me.boxLocalControls.TabStop = False
        Me.boxLocalControls.Text = "Local control"
        '
        'cmdRunEnable
        '
        Me.cmdRunEnable.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRunEnable.Location = New System.Drawing.Point(8, 20)
        Me.cmdRunEnable.Name = "cmdRunEnable"
        Me.cmdRunEnable.Size = New System.Drawing.Size(124, 26)
        Me.cmdRunEnable.TabIndex = 0
        Me.cmdRunEnable.Text = "Run enable"
        Me.ToolTip1.SetToolTip(Me.cmdRunEnable, "Digital input 0 starts and stops the pulser")
        Me.cmdRunEnable.UseVisualStyleBackColor = False
        '
        'cmdExternalCtrl
        '
        Me.cmdExternalCtrl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExternalCtrl.Location = New System.Drawing.Point(140, 20)
        Me.cmdExternalCtrl.Name = "cmdExternalCtrl"
        Me.cmdExternalCtrl.Size = New System.Drawing.Size(128, 26)
        Me.cmdExternalCtrl.TabIndex = 1
        Me.cmdExternalCtrl.Text = "External control"
        Me.ToolTip1.SetToolTip(Me.cmdExternalCtrl, "External triggers run bursts (Burst mode only)")
        Me.cmdExternalCtrl.UseVisualStyleBackColor = False
        '
        'cmdXTC
        '
        Me.cmdXTC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdXTC.Location = New System.Drawing.Point(8, 52)
        Me.cmdXTC.Name = "cmdXTC"
        Me.cmdXTC.Size = New System.Drawing.Size(124, 26)
        Me.cmdXTC.TabIndex = 2
        Me.cmdXTC.Text = "XTC mode"
        Me.cmdXTC.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdRunEnable)
        Me.GroupBox5.Controls.Add(Me.cmdExternalCtrl)
        Me.GroupBox5.Controls.Add(Me.cmdXTC)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 270)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(276, 88)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Remote control"
        '
        '_tabUserMode_TabPage0
        '
        Me._tabUserMode_TabPage0.Controls.Add(Me.frameOutputMode)
        Me._tabUserMode_TabPage0.Controls.Add(Me.Label7)
        Me._tabUserMode_TabPage0.Controls.Add(Me.tbSetFrequency)
        Me._tabUserMode_TabPage0.Controls.Add(Me.Label8)
        Me._tabUserMode_TabPage0.Controls.Add(Me.tbSetBurstCount)
        Me._tabUserMode_TabPage0.Controls.Add(Me.chkShowFdbk)
        Me._tabUserMode_TabPage0.Controls.Add(Me.boxLocalControls)
        Me._tabUserMode_TabPage0.Controls.Add(Me.GroupBox5)
        Me._tabUserMode_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._tabUserMode_TabPage0.Name = "_tabUserMode_TabPage0"
        Me._tabUserMode_TabPage0.Size = New System.Drawing.Size(292, 420)
        Me._tabUserMode_TabPage0.TabIndex = 0
        Me._tabUserMode_TabPage0.Text = "Run"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Laser wattage (W):"
        '
        'tbLaserWattage
        '
        Me.tbLaserWattage.Location = New System.Drawing.Point(164, 19)
        Me.tbLaserWattage.Name = "tbLaserWattage"
        Me.tbLaserWattage.Size = New System.Drawing.Size(70, 20)
        Me.tbLaserWattage.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Minimum time resolution:"
        '
        'tbMinTimeRes
        '
        Me.tbMinTimeRes.Location = New System.Drawing.Point(164, 45)
        Me.tbMinTimeRes.Name = "tbMinTimeRes"
        Me.tbMinTimeRes.Size = New System.Drawing.Size(70, 20)
        Me.tbMinTimeRes.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(238, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(34, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "µSec"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Maximum pulse width:"
        '
        'lblMaxPulseWidth
        '
        Me.lblMaxPulseWidth.Location = New System.Drawing.Point(164, 74)
        Me.lblMaxPulseWidth.Name = "lblMaxPulseWidth"
        Me.lblMaxPulseWidth.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxPulseWidth.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.tbLaserWattage)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.tbMinTimeRes)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblMaxPulseWidth)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(276, 98)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Laser"
        '
        'hscrlPulseInoffset
        '
        Me.hscrlPulseInoffset.Location = New System.Drawing.Point(70, 78)
        Me.hscrlPulseInoffset.Maximum = 209
        Me.hscrlPulseInoffset.Minimum = -200
        Me.hscrlPulseInoffset.Name = "hscrlPulseInoffset"
        Me.hscrlPulseInoffset.Size = New System.Drawing.Size(150, 17)
        Me.hscrlPulseInoffset.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.hscrlPulseInoffset, "Shifts the feedback trace left or right (plot pixels)")
        '
        'tbWattsPerVolt
        '
        Me.tbWattsPerVolt.Location = New System.Drawing.Point(120, 19)
        Me.tbWattsPerVolt.Name = "tbWattsPerVolt"
        Me.tbWattsPerVolt.Size = New System.Drawing.Size(80, 20)
        Me.tbWattsPerVolt.TabIndex = 1
        '
        'cbPulseInGain
        '
        Me.cbPulseInGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPulseInGain.Location = New System.Drawing.Point(120, 46)
        Me.cbPulseInGain.Name = "cbPulseInGain"
        Me.cbPulseInGain.Size = New System.Drawing.Size(80, 21)
        Me.cbPulseInGain.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Offset:"
        '
        'lblPulseInOffset
        '
        Me.lblPulseInOffset.Location = New System.Drawing.Point(226, 78)
        Me.lblPulseInOffset.Name = "lblPulseInOffset"
        Me.lblPulseInOffset.Size = New System.Drawing.Size(44, 16)
        Me.lblPulseInOffset.TabIndex = 6
        Me.lblPulseInOffset.Text = "0"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Input range:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Watts per volt:"
        '
        'SetupAnalogInputFrame
        '
        Me.SetupAnalogInputFrame.Controls.Add(Me.Label10)
        Me.SetupAnalogInputFrame.Controls.Add(Me.tbWattsPerVolt)
        Me.SetupAnalogInputFrame.Controls.Add(Me.Label11)
        Me.SetupAnalogInputFrame.Controls.Add(Me.cbPulseInGain)
        Me.SetupAnalogInputFrame.Controls.Add(Me.Label12)
        Me.SetupAnalogInputFrame.Controls.Add(Me.hscrlPulseInoffset)
        Me.SetupAnalogInputFrame.Controls.Add(Me.lblPulseInOffset)
        Me.SetupAnalogInputFrame.Location = New System.Drawing.Point(8, 280)
        Me.SetupAnalogInputFrame.Name = "SetupAnalogInputFrame"
        Me.SetupAnalogInputFrame.Size = New System.Drawing.Size(276, 104)
        Me.SetupAnalogInputFrame.TabIndex = 3
        Me.SetupAnalogInputFrame.TabStop = False
        Me.SetupAnalogInputFrame.Text = "Feedback (pulse in)"
        '
        'chkSnapToGrid
        '
        Me.chkSnapToGrid.Location = New System.Drawing.Point(140, 18)
        Me.chkSnapToGrid.Name = "chkSnapToGrid"
        Me.chkSnapToGrid.Size = New System.Drawing.Size(120, 20)
        Me.chkSnapToGrid.TabIndex = 1
        Me.chkSnapToGrid.Text = "Snap to grid"
        '
        'chkLineGrid
        '
        Me.chkLineGrid.Location = New System.Drawing.Point(8, 18)
        Me.chkLineGrid.Name = "chkLineGrid"
        Me.chkLineGrid.Size = New System.Drawing.Size(120, 20)
        Me.chkLineGrid.TabIndex = 0
        Me.chkLineGrid.Text = "Show grid"
        '
        'tbGridPower
        '
        Me.tbGridPower.Location = New System.Drawing.Point(100, 43)
        Me.tbGridPower.Name = "tbGridPower"
        Me.tbGridPower.Size = New System.Drawing.Size(70, 20)
        Me.tbGridPower.TabIndex = 3
        '
        'tbGridTime
        '
        Me.tbGridTime.Location = New System.Drawing.Point(100, 69)
        Me.tbGridTime.Name = "tbGridTime"
        Me.tbGridTime.Size = New System.Drawing.Size(70, 20)
        Me.tbGridTime.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Power grid:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Time grid:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(176, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "W"
        '
        'lblTimeGridUnits
        '
        Me.lblTimeGridUnits.Location = New System.Drawing.Point(176, 72)
        Me.lblTimeGridUnits.Name = "lblTimeGridUnits"
        Me.lblTimeGridUnits.Size = New System.Drawing.Size(40, 16)
        Me.lblTimeGridUnits.TabIndex = 7
        Me.lblTimeGridUnits.Text = "µSec"
        '
        'autoTimeGridCheck
        '
        Me.autoTimeGridCheck.Location = New System.Drawing.Point(8, 94)
        Me.autoTimeGridCheck.Name = "autoTimeGridCheck"
        Me.autoTimeGridCheck.Size = New System.Drawing.Size(260, 20)
        Me.autoTimeGridCheck.TabIndex = 8
        Me.autoTimeGridCheck.Text = "Time grid follows the resolution"
        '
        'frameGrid
        '
        Me.frameGrid.Controls.Add(Me.chkLineGrid)
        Me.frameGrid.Controls.Add(Me.chkSnapToGrid)
        Me.frameGrid.Controls.Add(Me.Label2)
        Me.frameGrid.Controls.Add(Me.tbGridPower)
        Me.frameGrid.Controls.Add(Me.Label5)
        Me.frameGrid.Controls.Add(Me.Label3)
        Me.frameGrid.Controls.Add(Me.tbGridTime)
        Me.frameGrid.Controls.Add(Me.lblTimeGridUnits)
        Me.frameGrid.Controls.Add(Me.autoTimeGridCheck)
        Me.frameGrid.Location = New System.Drawing.Point(8, 110)
        Me.frameGrid.Name = "frameGrid"
        Me.frameGrid.Size = New System.Drawing.Size(276, 120)
        Me.frameGrid.TabIndex = 1
        Me.frameGrid.TabStop = False
        Me.frameGrid.Text = "Grid"
        '
        'chkForceEnds
        '
        Me.chkForceEnds.Location = New System.Drawing.Point(16, 236)
        Me.chkForceEnds.Name = "chkForceEnds"
        Me.chkForceEnds.Size = New System.Drawing.Size(260, 20)
        Me.chkForceEnds.TabIndex = 2
        Me.chkForceEnds.Text = "Force the ends of the pulse to zero"
        '
        'cmdMiscSetup
        '
        Me.cmdMiscSetup.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMiscSetup.Location = New System.Drawing.Point(8, 390)
        Me.cmdMiscSetup.Name = "cmdMiscSetup"
        Me.cmdMiscSetup.Size = New System.Drawing.Size(110, 24)
        Me.cmdMiscSetup.TabIndex = 4
        Me.cmdMiscSetup.Text = "Misc. setup..."
        Me.cmdMiscSetup.UseVisualStyleBackColor = False
        '
        '_tabUserMode_TabPage1
        '
        Me._tabUserMode_TabPage1.Controls.Add(Me.GroupBox1)
        Me._tabUserMode_TabPage1.Controls.Add(Me.frameGrid)
        Me._tabUserMode_TabPage1.Controls.Add(Me.chkForceEnds)
        Me._tabUserMode_TabPage1.Controls.Add(Me.SetupAnalogInputFrame)
        Me._tabUserMode_TabPage1.Controls.Add(Me.cmdMiscSetup)
        Me._tabUserMode_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tabUserMode_TabPage1.Name = "_tabUserMode_TabPage1"
        Me._tabUserMode_TabPage1.Size = New System.Drawing.Size(292, 420)
        Me._tabUserMode_TabPage1.TabIndex = 1
        Me._tabUserMode_TabPage1.Text = "Setup"
        '
        '_cmdDrawMode_0
        '
        Me._cmdDrawMode_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawMode.SetIndex(Me._cmdDrawMode_0, CType(0, Short))
        Me._cmdDrawMode_0.Location = New System.Drawing.Point(8, 18)
        Me._cmdDrawMode_0.Name = "_cmdDrawMode_0"
        Me._cmdDrawMode_0.Size = New System.Drawing.Size(80, 26)
        Me._cmdDrawMode_0.TabIndex = 0
        Me._cmdDrawMode_0.Text = "Edit"
        Me.ToolTip1.SetToolTip(Me._cmdDrawMode_0, "Select and drag points")
        Me._cmdDrawMode_0.UseVisualStyleBackColor = False
        '
        '_cmdDrawMode_1
        '
        Me._cmdDrawMode_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawMode.SetIndex(Me._cmdDrawMode_1, CType(1, Short))
        Me._cmdDrawMode_1.Location = New System.Drawing.Point(96, 18)
        Me._cmdDrawMode_1.Name = "_cmdDrawMode_1"
        Me._cmdDrawMode_1.Size = New System.Drawing.Size(80, 26)
        Me._cmdDrawMode_1.TabIndex = 1
        Me._cmdDrawMode_1.Text = "Entry"
        Me.ToolTip1.SetToolTip(Me._cmdDrawMode_1, "Type the time, then the power, of each new point")
        Me._cmdDrawMode_1.UseVisualStyleBackColor = False
        '
        '_cmdDrawMode_2
        '
        Me._cmdDrawMode_2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawMode.SetIndex(Me._cmdDrawMode_2, CType(2, Short))
        Me._cmdDrawMode_2.Location = New System.Drawing.Point(184, 18)
        Me._cmdDrawMode_2.Name = "_cmdDrawMode_2"
        Me._cmdDrawMode_2.Size = New System.Drawing.Size(80, 26)
        Me._cmdDrawMode_2.TabIndex = 2
        Me._cmdDrawMode_2.Text = "Sketch"
        Me.ToolTip1.SetToolTip(Me._cmdDrawMode_2, "Each click places a point; Escape ends")
        Me._cmdDrawMode_2.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me._cmdDrawMode_0)
        Me.GroupBox2.Controls.Add(Me._cmdDrawMode_1)
        Me.GroupBox2.Controls.Add(Me._cmdDrawMode_2)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(276, 54)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Draw mode"
        '
        '_cmdDrawMode_4
        '
        Me._cmdDrawMode_4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawMode.SetIndex(Me._cmdDrawMode_4, CType(4, Short))
        Me._cmdDrawMode_4.Location = New System.Drawing.Point(8, 18)
        Me._cmdDrawMode_4.Name = "_cmdDrawMode_4"
        Me._cmdDrawMode_4.Size = New System.Drawing.Size(80, 26)
        Me._cmdDrawMode_4.TabIndex = 0
        Me._cmdDrawMode_4.Text = "Add pulse"
        Me.ToolTip1.SetToolTip(Me._cmdDrawMode_4, "Adds a pulse of a typed length and power")
        Me._cmdDrawMode_4.UseVisualStyleBackColor = False
        '
        '_cmdDrawMode_5
        '
        Me._cmdDrawMode_5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawMode.SetIndex(Me._cmdDrawMode_5, CType(5, Short))
        Me._cmdDrawMode_5.Location = New System.Drawing.Point(96, 18)
        Me._cmdDrawMode_5.Name = "_cmdDrawMode_5"
        Me._cmdDrawMode_5.Size = New System.Drawing.Size(80, 26)
        Me._cmdDrawMode_5.TabIndex = 1
        Me._cmdDrawMode_5.Text = "Add space"
        Me.ToolTip1.SetToolTip(Me._cmdDrawMode_5, "Adds a zero-power space of a typed length (Space or S)")
        Me._cmdDrawMode_5.UseVisualStyleBackColor = False
        '
        '_cmdDrawMode_3
        '
        Me._cmdDrawMode_3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawMode.SetIndex(Me._cmdDrawMode_3, CType(3, Short))
        Me._cmdDrawMode_3.Location = New System.Drawing.Point(184, 18)
        Me._cmdDrawMode_3.Name = "_cmdDrawMode_3"
        Me._cmdDrawMode_3.Size = New System.Drawing.Size(80, 26)
        Me._cmdDrawMode_3.TabIndex = 2
        Me._cmdDrawMode_3.Text = "Clear all"
        Me._cmdDrawMode_3.UseVisualStyleBackColor = False
        '
        'cmdPulseBuilder
        '
        Me.cmdPulseBuilder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPulseBuilder.Location = New System.Drawing.Point(8, 50)
        Me.cmdPulseBuilder.Name = "cmdPulseBuilder"
        Me.cmdPulseBuilder.Size = New System.Drawing.Size(120, 26)
        Me.cmdPulseBuilder.TabIndex = 3
        Me.cmdPulseBuilder.Text = "Pulse builder..."
        Me.cmdPulseBuilder.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me._cmdDrawMode_4)
        Me.GroupBox3.Controls.Add(Me._cmdDrawMode_5)
        Me.GroupBox3.Controls.Add(Me._cmdDrawMode_3)
        Me.GroupBox3.Controls.Add(Me.cmdPulseBuilder)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(276, 86)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add / clear"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Point #:"
        '
        '_cmdNextPrev_0
        '
        Me._cmdNextPrev_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNextPrev.SetIndex(Me._cmdNextPrev_0, CType(0, Short))
        Me._cmdNextPrev_0.Location = New System.Drawing.Point(70, 20)
        Me._cmdNextPrev_0.Name = "_cmdNextPrev_0"
        Me._cmdNextPrev_0.Size = New System.Drawing.Size(28, 24)
        Me._cmdNextPrev_0.TabIndex = 1
        Me._cmdNextPrev_0.Text = "<"
        Me.ToolTip1.SetToolTip(Me._cmdNextPrev_0, "Previous point (PageUp)")
        Me._cmdNextPrev_0.UseVisualStyleBackColor = False
        '
        'tbDataPoint
        '
        Me.tbDataPoint.Location = New System.Drawing.Point(102, 22)
        Me.tbDataPoint.Name = "tbDataPoint"
        Me.tbDataPoint.Size = New System.Drawing.Size(70, 20)
        Me.tbDataPoint.TabIndex = 2
        '
        '_cmdNextPrev_1
        '
        Me._cmdNextPrev_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNextPrev.SetIndex(Me._cmdNextPrev_1, CType(1, Short))
        Me._cmdNextPrev_1.Location = New System.Drawing.Point(176, 20)
        Me._cmdNextPrev_1.Name = "_cmdNextPrev_1"
        Me._cmdNextPrev_1.Size = New System.Drawing.Size(28, 24)
        Me._cmdNextPrev_1.TabIndex = 3
        Me._cmdNextPrev_1.Text = ">"
        Me.ToolTip1.SetToolTip(Me._cmdNextPrev_1, "Next point (PageDown)")
        Me._cmdNextPrev_1.UseVisualStyleBackColor = False
        '
        '_cmdNextPrev_2
        '
        Me._cmdNextPrev_2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNextPrev.SetIndex(Me._cmdNextPrev_2, CType(2, Short))
        Me._cmdNextPrev_2.Location = New System.Drawing.Point(208, 20)
        Me._cmdNextPrev_2.Name = "_cmdNextPrev_2"
        Me._cmdNextPrev_2.Size = New System.Drawing.Size(60, 24)
        Me._cmdNextPrev_2.TabIndex = 4
        Me._cmdNextPrev_2.Text = "Add"
        Me.ToolTip1.SetToolTip(Me._cmdNextPrev_2, "Add a point at the end (A)")
        Me._cmdNextPrev_2.UseVisualStyleBackColor = False
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(8, 55)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(58, 16)
        Me.lblTime.TabIndex = 5
        Me.lblTime.Text = "Time:"
        '
        'tbTimeSet
        '
        Me.tbTimeSet.Location = New System.Drawing.Point(70, 52)
        Me.tbTimeSet.Name = "tbTimeSet"
        Me.tbTimeSet.Size = New System.Drawing.Size(102, 20)
        Me.tbTimeSet.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.tbTimeSet, "Time of the selected point(s) (T); +n or -n moves by n")
        '
        'lblWatts
        '
        Me.lblWatts.Location = New System.Drawing.Point(8, 81)
        Me.lblWatts.Name = "lblWatts"
        Me.lblWatts.Size = New System.Drawing.Size(58, 16)
        Me.lblWatts.TabIndex = 7
        Me.lblWatts.Text = "Watts:"
        '
        'tbWattageSet
        '
        Me.tbWattageSet.Location = New System.Drawing.Point(70, 78)
        Me.tbWattageSet.Name = "tbWattageSet"
        Me.tbWattageSet.Size = New System.Drawing.Size(102, 20)
        Me.tbWattageSet.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.tbWattageSet, "Power of the selected point(s) (W); +n or -n moves by n")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me._cmdNextPrev_0)
        Me.GroupBox4.Controls.Add(Me.tbDataPoint)
        Me.GroupBox4.Controls.Add(Me._cmdNextPrev_1)
        Me.GroupBox4.Controls.Add(Me._cmdNextPrev_2)
        Me.GroupBox4.Controls.Add(Me.lblTime)
        Me.GroupBox4.Controls.Add(Me.tbTimeSet)
        Me.GroupBox4.Controls.Add(Me.lblWatts)
        Me.GroupBox4.Controls.Add(Me.tbWattageSet)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 158)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(276, 108)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Points"
        '
        '_tabUserMode_TabPage2
        '
        Me._tabUserMode_TabPage2.Controls.Add(Me.GroupBox2)
        Me._tabUserMode_TabPage2.Controls.Add(Me.GroupBox3)
        Me._tabUserMode_TabPage2.Controls.Add(Me.GroupBox4)
        Me._tabUserMode_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._tabUserMode_TabPage2.Name = "_tabUserMode_TabPage2"
        Me._tabUserMode_TabPage2.Size = New System.Drawing.Size(292, 420)
        Me._tabUserMode_TabPage2.TabIndex = 2
        Me._tabUserMode_TabPage2.Text = "Design"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Energy:"
        '
        'fdbkEnergyLabel
        '
        Me.fdbkEnergyLabel.Location = New System.Drawing.Point(92, 24)
        Me.fdbkEnergyLabel.Name = "fdbkEnergyLabel"
        Me.fdbkEnergyLabel.Size = New System.Drawing.Size(120, 16)
        Me.fdbkEnergyLabel.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Peak power:"
        '
        'fdbkPkWattsLabel
        '
        Me.fdbkPkWattsLabel.Location = New System.Drawing.Point(92, 48)
        Me.fdbkPkWattsLabel.Name = "fdbkPkWattsLabel"
        Me.fdbkPkWattsLabel.Size = New System.Drawing.Size(120, 16)
        Me.fdbkPkWattsLabel.TabIndex = 3
        '
        'scopeDataGroupBox
        '
        Me.scopeDataGroupBox.Controls.Add(Me.Label13)
        Me.scopeDataGroupBox.Controls.Add(Me.fdbkEnergyLabel)
        Me.scopeDataGroupBox.Controls.Add(Me.Label14)
        Me.scopeDataGroupBox.Controls.Add(Me.fdbkPkWattsLabel)
        Me.scopeDataGroupBox.Location = New System.Drawing.Point(8, 6)
        Me.scopeDataGroupBox.Name = "scopeDataGroupBox"
        Me.scopeDataGroupBox.Size = New System.Drawing.Size(276, 74)
        Me.scopeDataGroupBox.TabIndex = 0
        Me.scopeDataGroupBox.TabStop = False
        Me.scopeDataGroupBox.Text = "Feedback"
        '
        '_tabUserMode_TabPage3
        '
        Me._tabUserMode_TabPage3.Controls.Add(Me.scopeDataGroupBox)
        Me._tabUserMode_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._tabUserMode_TabPage3.Name = "_tabUserMode_TabPage3"
        Me._tabUserMode_TabPage3.Size = New System.Drawing.Size(292, 420)
        Me._tabUserMode_TabPage3.TabIndex = 3
        Me._tabUserMode_TabPage3.Text = "Scope"
        '
        'tabUserMode
        '
        Me.tabUserMode.Controls.Add(Me._tabUserMode_TabPage0)
        Me.tabUserMode.Controls.Add(Me._tabUserMode_TabPage1)
        Me.tabUserMode.Controls.Add(Me._tabUserMode_TabPage2)
        Me.tabUserMode.Controls.Add(Me._tabUserMode_TabPage3)
        Me.tabUserMode.Location = New System.Drawing.Point(4, 28)
        Me.tabUserMode.Name = "tabUserMode"
        Me.tabUserMode.SelectedIndex = 0
        Me.tabUserMode.Size = New System.Drawing.Size(300, 446)
        Me.tabUserMode.TabIndex = 1
        '
        'TabPageDefault
        '
        Me.TabPageDefault.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDefault.Name = "TabPageDefault"
        Me.TabPageDefault.Size = New System.Drawing.Size(416, 420)
        Me.TabPageDefault.TabIndex = 0
        Me.TabPageDefault.Text = "Pulse 1"
        '
        'tabPulsePlots
        '
        Me.tabPulsePlots.Controls.Add(Me.TabPageDefault)
        Me.tabPulsePlots.Location = New System.Drawing.Point(312, 28)
        Me.tabPulsePlots.Name = "tabPulsePlots"
        Me.tabPulsePlots.SelectedIndex = 0
        Me.tabPulsePlots.Size = New System.Drawing.Size(424, 446)
        Me.tabPulsePlots.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tabPulsePlots, "Double-click a tab to rename the pulse; Ctrl+Left/Right changes pulse")
        '
        'VerticalScaleScroll
        '
        Me.VerticalScaleScroll.Location = New System.Drawing.Point(738, 50)
        Me.VerticalScaleScroll.Name = "VerticalScaleScroll"
        Me.VerticalScaleScroll.Size = New System.Drawing.Size(17, 420)
        Me.VerticalScaleScroll.TabIndex = 4
        Me.VerticalScaleScroll.Visible = False
        '
        'tbLeftTime
        '
        Me.tbLeftTime.BackColor = System.Drawing.SystemColors.Control
        Me.tbLeftTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbLeftTime.Location = New System.Drawing.Point(312, 498)
        Me.tbLeftTime.Multiline = True
        Me.tbLeftTime.Name = "tbLeftTime"
        Me.tbLeftTime.Size = New System.Drawing.Size(80, 30)
        Me.tbLeftTime.TabIndex = 5
        Me.tbLeftTime.TabStop = False
        Me.tbLeftTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRightTime
        '
        Me.lblRightTime.Location = New System.Drawing.Point(656, 498)
        Me.lblRightTime.Name = "lblRightTime"
        Me.lblRightTime.Size = New System.Drawing.Size(80, 30)
        Me.lblRightTime.TabIndex = 9
        Me.lblRightTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbNotes
        '
        Me.tbNotes.Location = New System.Drawing.Point(8, 18)
        Me.tbNotes.Multiline = True
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.Size = New System.Drawing.Size(284, 20)
        Me.tbNotes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbNotes, "Notes kept with this pulse")
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.tbNotes)
        Me.Frame1.Location = New System.Drawing.Point(4, 522)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(300, 104)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Notes"
        '
        'File menu
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Text = "&New"
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "&Open..."
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Text = "&Save"
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Text = "Save &As..."
        Me.InWattsToolStripMenuItem.Name = "InWattsToolStripMenuItem"
        Me.InWattsToolStripMenuItem.Text = "In &watts..."
        Me.InVoltsToolStripMenuItem.Name = "InVoltsToolStripMenuItem"
        Me.InVoltsToolStripMenuItem.Text = "In &volts..."
        Me.InVectorsToolStripMenuItem.Name = "InVectorsToolStripMenuItem"
        Me.InVectorsToolStripMenuItem.Text = "As v&ectors..."
        Me.mnuExportPulse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InWattsToolStripMenuItem, Me.InVoltsToolStripMenuItem, Me.InVectorsToolStripMenuItem})
        Me.mnuExportPulse.Name = "mnuExportPulse"
        Me.mnuExportPulse.Text = "&Export pulse"
        Me.mnuExportScope.Name = "mnuExportScope"
        Me.mnuExportScope.Text = "Export s&cope data..."
        Me.mnuSpacer1.Name = "mnuSpacer1"
        Me.mnuIO.Name = "mnuIO"
        Me.mnuIO.Text = "&I/O..."
        'no handler: kept hidden, enabled and disabled with the File items by setMenuState
        Me.mnuResetBox.Name = "mnuResetBox"
        Me.mnuResetBox.Text = "&Reset box"
        Me.mnuResetBox.Visible = False
        Me.mnuSpacer2.Name = "mnuSpacer2"
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.mnuExportPulse, Me.mnuExportScope, Me.mnuSpacer1, Me.mnuIO, Me.mnuResetBox, Me.mnuSpacer2, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "File"
        '
        'Edit menu
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.Text = "&Undo"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Text = "&Copy"
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Text = "&Paste"
        Me.mnuPasteMultiple.Name = "mnuPasteMultiple"
        Me.mnuPasteMultiple.Text = "Paste &multiple..."
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Text = "Select &all"
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.ToolStripMenuItem2, Me.mnuCopy, Me.mnuPaste, Me.mnuPasteMultiple, Me.ToolStripSeparator1, Me.SelectAllToolStripMenuItem})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Text = "&Edit"
        '
        'Pulse menu
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Text = "&New pulse"
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Text = "&Delete pulse"
        Me.DuplicatePulseMenuItem.Name = "DuplicatePulseMenuItem"
        Me.DuplicatePulseMenuItem.Text = "D&uplicate pulse"
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Text = "&Rename..."
        Me.RebuildToolStripMenuItem.Name = "RebuildToolStripMenuItem"
        Me.RebuildToolStripMenuItem.Text = "Re&build (round to resolution)"
        Me.PulseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.DuplicatePulseMenuItem, Me.RenameToolStripMenuItem, Me.RebuildToolStripMenuItem})
        Me.PulseToolStripMenuItem.Name = "PulseToolStripMenuItem"
        Me.PulseToolStripMenuItem.Text = "Pulse"
        '
        'Preferences menu
        '
        Me.mnuDefaultLineColor.Name = "mnuDefaultLineColor"
        Me.mnuDefaultLineColor.Text = "&Line color..."
        Me.mnuDefaultBkgndColor.Name = "mnuDefaultBkgndColor"
        Me.mnuDefaultBkgndColor.Text = "&Background color..."
        Me.mnuDefaultGridColor.Name = "mnuDefaultGridColor"
        Me.mnuDefaultGridColor.Text = "&Grid color..."
        Me.SetFeedbackLineColorToolStripMenuItem.Name = "SetFeedbackLineColorToolStripMenuItem"
        Me.SetFeedbackLineColorToolStripMenuItem.Text = "&Feedback line color..."
        Me.ColorsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDefaultLineColor, Me.mnuDefaultBkgndColor, Me.mnuDefaultGridColor, Me.SetFeedbackLineColorToolStripMenuItem})
        Me.ColorsToolStripMenuItem.Name = "ColorsToolStripMenuItem"
        Me.ColorsToolStripMenuItem.Text = "Default &colors"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.mnuLineGrid.Name = "mnuLineGrid"
        Me.mnuLineGrid.Text = "L&ine grid"
        Me.mnuDotGrid.Name = "mnuDotGrid"
        Me.mnuDotGrid.Text = "&Dot grid"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ShowToolTipsToolStripMenuItem.Checked = True
        Me.ShowToolTipsToolStripMenuItem.CheckOnClick = True
        Me.ShowToolTipsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowToolTipsToolStripMenuItem.Name = "ShowToolTipsToolStripMenuItem"
        Me.ShowToolTipsToolStripMenuItem.Text = "Show &tooltips"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.StartupOptionMenuItem.Name = "StartupOptionMenuItem"
        Me.StartupOptionMenuItem.Text = "&Startup options..."
        Me.PreferencesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColorsToolStripMenuItem, Me.ToolStripSeparator3, Me.mnuLineGrid, Me.mnuDotGrid, Me.ToolStripSeparator2, Me.ShowToolTipsToolStripMenuItem, Me.ToolStripSeparator4, Me.StartupOptionMenuItem})
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Text = "Preferences"
        '
        'Help menu
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        Me.HotkeysToolStripMenuItem.Name = "HotkeysToolStripMenuItem"
        Me.HotkeysToolStripMenuItem.Text = "Hot&keys"
        Me.mnuSpacer3.Name = "mnuSpacer3"
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Text = "&About"
        Me.mnuHelpTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.HotkeysToolStripMenuItem, Me.mnuSpacer3, Me.mnuAbout})
        Me.mnuHelpTop.Name = "mnuHelpTop"
        Me.mnuHelpTop.Text = "Help"
        '
        'mnuPopUp (the old popup menu; no handlers, kept hidden)
        '
        Me.mnuEndDrawing.Name = "mnuEndDrawing"
        Me.mnuEndDrawing.Text = "End drawing"
        Me.mnuDeletePoint.Name = "mnuDeletePoint"
        Me.mnuDeletePoint.Text = "Delete point"
        Me.mnuInsertPoint.Name = "mnuInsertPoint"
        Me.mnuInsertPoint.Text = "Insert point"
        Me.mnuPopUp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEndDrawing, Me.mnuDeletePoint, Me.mnuInsertPoint})
        Me.mnuPopUp.Name = "mnuPopUp"
        Me.mnuPopUp.Text = "PopUp"
        Me.mnuPopUp.Visible = False
        '
        'PopUpPromptToolStripMenuItem (no handlers, kept hidden)
        '
        Me.PromptToolStripMenuItem.Name = "PromptToolStripMenuItem"
        Me.PromptToolStripMenuItem.Size = New System.Drawing.Size(100, 21)
        Me.PopUpPromptToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PromptToolStripMenuItem})
        Me.PopUpPromptToolStripMenuItem.Name = "PopUpPromptToolStripMenuItem"
        Me.PopUpPromptToolStripMenuItem.Text = "Prompt"
        Me.PopUpPromptToolStripMenuItem.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.PulseToolStripMenuItem, Me.PreferencesToolStripMenuItem, Me.mnuHelpTop, Me.mnuPopUp, Me.PopUpPromptToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(760, 24)
        Me.MainMenu1.TabIndex = 10
        '
        'ContextMenuStrip1 (the plot's menu on the Design tab)
        '
        Me.EndDrawingToolStripMenuItem.Name = "EndDrawingToolStripMenuItem"
        Me.EndDrawingToolStripMenuItem.Text = "End drawing"
        Me.DeletePointToolStripMenuItem.Name = "DeletePointToolStripMenuItem"
        Me.DeletePointToolStripMenuItem.Text = "Delete point(s)"
        Me.InsertPointToolStripMenuItem.Name = "InsertPointToolStripMenuItem"
        Me.InsertPointToolStripMenuItem.Text = "Insert point"
        Me.SetLineColorToolStripMenuItem1.Name = "SetLineColorToolStripMenuItem1"
        Me.SetLineColorToolStripMenuItem1.Text = "Line color..."
        Me.SetBackgroundColorToolStripMenuItem1.Name = "SetBackgroundColorToolStripMenuItem1"
        Me.SetBackgroundColorToolStripMenuItem1.Text = "Background color..."
        Me.SetGridColorToolStripMenuItem1.Name = "SetGridColorToolStripMenuItem1"
        Me.SetGridColorToolStripMenuItem1.Text = "Grid color..."
        Me.FeedbackLineColorToolStripMenuItem.Name = "FeedbackLineColorToolStripMenuItem"
        Me.FeedbackLineColorToolStripMenuItem.Text = "Feedback line color..."
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetLineColorToolStripMenuItem1, Me.SetBackgroundColorToolStripMenuItem1, Me.SetGridColorToolStripMenuItem1, Me.FeedbackLineColorToolStripMenuItem})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Colors of this pulse"
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndDrawingToolStripMenuItem, Me.DeletePointToolStripMenuItem, Me.InsertPointToolStripMenuItem, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ContextMenuStrip2 (renames the selected pulse tab)
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(120, 21)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        '
        'ContextMenuStrip3 (the plot's menu on the Scope tab)
        '
        Me.DeltaTdeltaPToolStripMenuItem1.Checked = True
        Me.DeltaTdeltaPToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeltaTdeltaPToolStripMenuItem1.Name = "DeltaTdeltaPToolStripMenuItem1"
        Me.DeltaTdeltaPToolStripMenuItem1.Text = "Measure Δt / ΔP"
        Me.FrequencyToolStripMenuItem1.Name = "FrequencyToolStripMenuItem1"
        Me.FrequencyToolStripMenuItem1.Text = "Measure frequency"
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeltaTdeltaPToolStripMenuItem1, Me.FrequencyToolStripMenuItem1})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        '
        'cwPwrPopUp (CW power, typed)
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "CW power (W):"
        Me.tbCWpwr.Name = "tbCWpwr"
        Me.tbCWpwr.Size = New System.Drawing.Size(80, 21)
        Me.OKToolStripMenuItem.Name = "OKToolStripMenuItem"
        Me.OKToolStripMenuItem.Text = "OK"
        Me.cwPwrPopUp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.tbCWpwr, Me.OKToolStripMenuItem})
        Me.cwPwrPopUp.Name = "cwPwrPopUp"
        '
        'funcGenPopUp (function generator settings)
        '
        Me.funcGenSine.Name = "funcGenSine"
        Me.funcGenSine.Text = "Sine"
        Me.funcGenTriangle.Name = "funcGenTriangle"
        Me.funcGenTriangle.Text = "Triangle"
        Me.funcGenSquare.Name = "funcGenSquare"
        Me.funcGenSquare.Text = "Square"
        Me.mnuShape.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.funcGenSine, Me.funcGenTriangle, Me.funcGenSquare})
        Me.mnuShape.Name = "mnuShape"
        Me.mnuShape.Text = "Shape"
        Me.tbFuncGenAmplitude.Name = "tbFuncGenAmplitude"
        Me.tbFuncGenAmplitude.Size = New System.Drawing.Size(80, 21)
        Me.pkAmplitude.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbFuncGenAmplitude})
        Me.pkAmplitude.Name = "pkAmplitude"
        Me.pkAmplitude.Text = "Peak-to-peak (W)"
        Me.tbFuncGenOffset.Name = "tbFuncGenOffset"
        Me.tbFuncGenOffset.Size = New System.Drawing.Size(80, 21)
        Me.pwrOffset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbFuncGenOffset})
        Me.pwrOffset.Name = "pwrOffset"
        Me.pwrOffset.Text = "Offset (W)"
        Me.funcGenOK.Name = "funcGenOK"
        Me.funcGenOK.Text = "OK"
        Me.funcGenPopUp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShape, Me.pkAmplitude, Me.pwrOffset, Me.funcGenOK})
        Me.funcGenPopUp.Name = "funcGenPopUp"
        '
        'MiscSetupContextMenuStrip
        '
        Me.ReloadLastPulseUsedToolStripMenuItem.CheckOnClick = True
        Me.ReloadLastPulseUsedToolStripMenuItem.Name = "ReloadLastPulseUsedToolStripMenuItem"
        Me.ReloadLastPulseUsedToolStripMenuItem.Text = "Reload last pulse used"
        Me.AllowScreenClickToSetPowerToolStripMenuItem.CheckOnClick = True
        Me.AllowScreenClickToSetPowerToolStripMenuItem.Name = "AllowScreenClickToSetPowerToolStripMenuItem"
        Me.AllowScreenClickToSetPowerToolStripMenuItem.Text = "Allow screen click to set power"
        Me.OKToolStripMenuItem1.Name = "OKToolStripMenuItem1"
        Me.OKToolStripMenuItem1.Text = "OK"
        Me.MiscSetupContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReloadLastPulseUsedToolStripMenuItem, Me.AllowScreenClickToSetPowerToolStripMenuItem, Me.OKToolStripMenuItem1})
        Me.MiscSetupContextMenuStrip.Name = "MiscSetupContextMenuStrip"
        '
        'StatusStrip1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Text = "Energy:"
        Me.lblJoules.Name = "lblJoules"
        Me.lblJoules.Text = "0 J"
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Text = "|"
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Text = "Avg. power:"
        Me.lblAvgPower.Name = "lblAvgPower"
        Me.lblAvgPower.Text = "0 W"
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Text = "|"
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Text = "Peak:"
        Me.lblPeakWatts.Name = "lblPeakWatts"
        Me.lblPeakWatts.Text = "-"
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Text = "|"
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Text = "Duty cycle:"
        Me.lblDutyCycle.BackColor = System.Drawing.SystemColors.Control
        Me.lblDutyCycle.ForeColor = System.Drawing.Color.Black
        Me.lblDutyCycle.Name = "lblDutyCycle"
        Me.lblDutyCycle.Text = "0.00%"
        Me.lblDutyCycle.ToolTipText = "Over 100 %: click to set the highest frequency the pulse allows"
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Text = "   File:"
        Me.openFilenameLabel.Name = "openFilenameLabel"
        Me.openFilenameLabel.Spring = True
        Me.openFilenameLabel.Text = "(no filename)"
        Me.openFilenameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblJoules, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.lblAvgPower, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.lblPeakWatts, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.lblDutyCycle, Me.ToolStripStatusLabel9, Me.openFilenameLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 628)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(760, 22)
        Me.StatusStrip1.TabIndex = 11
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.RestoreDirectory = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 650)
        Me.Controls.Add(Me.tabPulsePlots)
        Me.Controls.Add(Me.tabUserMode)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.hscrlTimeLine)
        Me.Controls.Add(Me.VerticalScaleScroll)
        Me.Controls.Add(Me.tbLeftTime)
        Me.Controls.Add(Me.frameZoom)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lblRightTime)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "RENLAVIO"
        Me.Frame6.ResumeLayout(False)
        Me.frameZoom.ResumeLayout(False)
        Me.frameOutputMode.ResumeLayout(False)
        Me.boxLocalControls.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me._tabUserMode_TabPage0.ResumeLayout(False)
        Me._tabUserMode_TabPage0.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SetupAnalogInputFrame.ResumeLayout(False)
        Me.SetupAnalogInputFrame.PerformLayout()
        Me.frameGrid.ResumeLayout(False)
        Me.frameGrid.PerformLayout()
        Me._tabUserMode_TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me._tabUserMode_TabPage2.ResumeLayout(False)
        Me.scopeDataGroupBox.ResumeLayout(False)
        Me._tabUserMode_TabPage3.ResumeLayout(False)
        Me.tabUserMode.ResumeLayout(False)
        Me.tabPulsePlots.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip2.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.cwPwrPopUp.ResumeLayout(False)
        Me.cwPwrPopUp.PerformLayout()
        Me.funcGenPopUp.ResumeLayout(False)
        Me.MiscSetupContextMenuStrip.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.chkPulseScopeOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDrawMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNextPrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRunMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRunStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSampleMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
