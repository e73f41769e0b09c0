' Declares the main form's controls and the state that its editing, drawing and run logic shares;
' nothing here executes, it only declares. The controls include menus and context menus, common
' dialogs, VB6-compatibility control arrays, timers, status-strip labels, group boxes and text
' boxes. Most are WithEvents, so handlers in frmMain can bind to them with Handles clauses. The
' fields after them track mouse and modifier-key state, drag and selection rectangles, and the
' current PulseClass and IOlist objects. Every field starts at its type's default value (False, 0,
' Nothing or an empty structure) until code assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to its events; one ToolTip
    ''' instance can hold tips for many controls, each set per control.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The five common dialogs are Public and not WithEvents, so other modules can reach them
    ''' through the form instance. They can only be driven through their methods and properties,
    ''' because no Handles clause can bind to their events.
    ''' </summary>
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CommonDialog1Font As System.Windows.Forms.FontDialog
    Public CommonDialog1Color As System.Windows.Forms.ColorDialog
    Public CommonDialog1Print As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' Friend rather than Private, so any code in the assembly can reach the tab control through
    ''' the form instance.
    ''' </summary>
    Friend WithEvents tabUserMode As System.Windows.Forms.TabControl
    Private WithEvents lblRightTime As System.Windows.Forms.Label
    Private WithEvents Frame1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each compatibility array groups several controls of one kind under a single name. One
    ''' handler serves every element, and it finds out which element raised the event by passing
    ''' sender to the array's GetIndex.
    ''' </summary>
    Public WithEvents chkPulseScopeOptions As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents cmdDrawMode As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdFit As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdNextPrev As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdRunMode As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdRunStop As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents optSampleMode As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optUnits As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Private WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuExportPulse As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuExportScope As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuSpacer1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuIO As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuSpacer2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPasteMultiple As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuSpacer3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuHelpTop As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuEndDrawing As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDeletePoint As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuInsertPoint As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPopUp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Private WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents EndDrawingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DeletePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend, unlike the two context-menu items declared just before it, so code elsewhere in the
    ''' assembly can reach this item directly.
    ''' </summary>
    Friend WithEvents InsertPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike lblRightTime this is a TextBox, so it accepts typing and raises TextBox events such
    ''' as TextChanged.
    ''' </summary>
    Private WithEvents tbLeftTime As System.Windows.Forms.TextBox
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' A ToolStripStatusLabel is a ToolStripItem and not a Control, so it is not in the form's
    ''' Controls collection and is updated by setting its Text.
    ''' </summary>
    Private WithEvents openFilenameLabel As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents chkForceEnds As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A separate instance from the Public CommonDialog1Save, so a filter, folder or file name set
    ''' on one does not carry over to the other.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Private WithEvents PulseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PopUpPromptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripTextBox hosts an editable text box inside the menu itself; its contents are read
    ''' through its Text property.
    ''' </summary>
    Private WithEvents PromptToolStripMenuItem As System.Windows.Forms.ToolStripTextBox
    Private WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Private WithEvents TabPageDefault As System.Windows.Forms.TabPage
    Private WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SetBackgroundColorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SetLineColorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SetGridColorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents lblJoules As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents lblAvgPower As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents lblPeakWatts As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents lblDutyCycle As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents DuplicatePulseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDefaultGridColor As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDefaultLineColor As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDefaultBkgndColor As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuDotGrid As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuLineGrid As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbNotes As System.Windows.Forms.TextBox
    Private WithEvents InWattsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents InVoltsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents InVectorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents DeltaTdeltaPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FrequencyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly, but a slow handler stalls the message loop and delays later ticks.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Private WithEvents FeedbackLineColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SetFeedbackLineColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Label17 As System.Windows.Forms.Label
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents boxLocalControls As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' When the user drags it, a VScrollBar's Value only reaches Maximum minus LargeChange plus 1,
    ''' so any mapping from Value to a scale has to allow for that upper limit.
    ''' </summary>
    Private WithEvents VerticalScaleScroll As System.Windows.Forms.VScrollBar
    Private WithEvents HotkeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents autoTimeGridCheck As System.Windows.Forms.CheckBox
    Private WithEvents RebuildToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ShowToolTipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents scopeDataGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents funcGenPopUp As System.Windows.Forms.ContextMenuStrip
    Private WithEvents mnuShape As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents pkAmplitude As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbFuncGenAmplitude As System.Windows.Forms.ToolStripTextBox
    Private WithEvents pwrOffset As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbFuncGenOffset As System.Windows.Forms.ToolStripTextBox
    Private WithEvents funcGenSine As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents funcGenTriangle As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents funcGenSquare As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuResetBox As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cwPwrPopUp As System.Windows.Forms.ContextMenuStrip
    Private WithEvents tbCWpwr As System.Windows.Forms.ToolStripTextBox
    Private WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents funcGenOK As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmdMiscSetup As System.Windows.Forms.Button
    Private WithEvents MiscSetupContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ReloadLastPulseUsedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AllowScreenClickToSetPowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OKToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents funcGenShapesButton As System.Windows.Forms.Button
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents StartupOptionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmdXTC As System.Windows.Forms.Button
    ''' <summary>
    ''' Like Timer2, its Tick runs on the UI thread, so it cannot fire while another handler on this
    ''' form is still running.
    ''' </summary>
    Private WithEvents XTCtimer As System.Windows.Forms.Timer

#Region "variables"
    Public loadingFile As Boolean

    ''' <summary>
    ''' Image implements IDisposable; if this field is replaced without disposing the previous
    ''' image, that image's resources stay held until it is finalized.
    ''' </summary>
    Public gridImage As System.Drawing.Image

    Public scrollingTime As Boolean
    Public sketching As Boolean
    Public wasStretching As Boolean
    Public stretchLineValid As Boolean
    Public justQuery As Boolean
    Public lResponse As Integer

    Public suppressThisKey As Boolean
    ''' <summary>
    ''' Both names on this line are Double, because an As clause applies to every name listed before
    ''' it.
    ''' </summary>
    Public lastXresponse, lastYresponse As Double
    Public lastSpaceResponse As Double
    ''' <summary>
    ''' oldX and oldY are both Single for the same reason.
    ''' </summary>
    Public oldX, oldY As Single
    ''' <summary>
    ''' Short rather than Boolean, like shiftIsDown, so it can hold more than two values; it starts
    ''' at 0.
    ''' </summary>
    Public shiftWasDown As Short
    ''' <summary>
    ''' A reference that is Nothing until assigned, so code reading it must allow for Nothing.
    ''' </summary>
    Public tbHasFocus As System.Windows.Forms.TextBox
    Public noHardware As Boolean

    'cur digitizer values...
    Public mouseDnPt As Point, mouseUpPt As Point

    Public mouseIsDn As Boolean

    ''' <summary>
    ''' Point is a structure, so assigning tempPt from another Point copies X and Y, and later
    ''' changes to tempPt leave the source unchanged; the same holds for mouseDnPt and mouseUpPt.
    ''' </summary>
    Public tempPt As Point
    ''' <summary>
    ''' Private, unlike most of the flags here, so only frmMain's own code can read or change it.
    ''' </summary>
    Private isFirst As Boolean

    ''' <summary>
    ''' An unassigned Color field holds Color.Empty, which is a different value from Color.Black.
    ''' </summary>
    Private myColor As Color

    Public shiftIsDown As Short
    Public IsInitializing As Boolean
    Private lastMousePos As Point

    Public fitWasClicked As Boolean
    Public lastZoomValue As Integer
    ''' <summary>
    ''' Both currentPulse and userIO are references that stay Nothing until set, so any member
    ''' access through them before then raises NullReferenceException.
    ''' </summary>
    Public currentPulse As PulseClass
    Public userIO As IOlist

    Private escapePressed As Boolean 'used to communicate value of Timer1 which is used for finding max power....

    Public scopeMeasureMode As Integer
    Public scrollOffset As Integer
    ''' <summary>
    ''' An enum field starts at the underlying value 0, whether or not editModeValues or runModes
    ''' defines a member with that value.
    ''' </summary>
    Public editMode As editModeValues
    Public runMode As runModes
    Public doingSample As Boolean

    Public mouseDelta As Point 'used for temp. storage

    ''' <summary>
    ''' Dim at class level declares Private fields, so these are hidden from other modules, unlike
    ''' the Public theSelectionRect. All three are Rectangle, and an unset one equals
    ''' Rectangle.Empty, for which IsEmpty is True.
    ''' </summary>
    Dim dragRect As Rectangle, nullRect As Rectangle, selectionRect As Rectangle
    Public theSelectionRect As Rectangle
    ''' <summary>
    ''' inRangeRect and refreshRect are both Rectangle, because the single As clause covers both
    ''' names.
    ''' </summary>
    Dim inRangeRect, refreshRect As Rectangle

    ''' <summary>
    ''' leftAnchor and rightAnchor are both pulsePoint and, being declared with Dim, both Private.
    ''' </summary>
    Dim leftAnchor, rightAnchor As pulsePoint

    Public inStretch As Boolean 'for time/power grid!
    ''' <summary>
    ''' Private Point, so it is copied by value whenever it is assigned or passed ByVal.
    ''' </summary>
    Dim dragPoint As Point 'for moving points and selection box

    ''' <summary>
    ''' Private and separate from lastMousePos, so changes to one position never affect the other.
    ''' </summary>
    Dim tabMousePos As Point

#End Region

End Class
