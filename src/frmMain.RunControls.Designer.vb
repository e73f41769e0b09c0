Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents cmdRunPulser As System.Windows.Forms.Button
    Public WithEvents cmdPulserMom As System.Windows.Forms.Button
    Public WithEvents cmdRunEnable As System.Windows.Forms.Button
    Public WithEvents cmdExternalCtrl As System.Windows.Forms.Button
    Public WithEvents cmdPulseBuilder As System.Windows.Forms.Button
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents fdbkPkWattsLabel As System.Windows.Forms.Label
    Public WithEvents fdbkEnergyLabel As System.Windows.Forms.Label
    Public WithEvents _cmdRunMode_2 As System.Windows.Forms.Button

End Class
