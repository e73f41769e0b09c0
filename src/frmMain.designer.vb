Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
	Public WithEvents frmZoom As System.Windows.Forms.GroupBox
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
#End Region 
End Class
