Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents tbMinTimeRes As System.Windows.Forms.TextBox
    Public WithEvents tbLaserWattage As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabPulsePlots As System.Windows.Forms.TabControl
    Public WithEvents lblMaxPulseWidth As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
End Class
