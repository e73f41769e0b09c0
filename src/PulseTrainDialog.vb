''' <summary>
''' Asks for a train of pulses; frmMain.cmdPulseBuilder_Click reads the values after OK. Powers
''' left blank read -1.
''' </summary>
Public Class PulseTrainDialog

    Public numPulses As Integer
    Public pw, endPw, offT As Double
    Public startPwr, endPwr As Double

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        numPulses = CInt(Val(numPulsesBox.Text))
        pw = Val(pwBox.Text)
        endPw = Val(endPwBox.Text)
        offT = Val(offTBox.Text)
        startPwr = IIf(startPwrBox.Text.Trim = "", -1, Val(startPwrBox.Text))
        endPwr = IIf(endPwrBox.Text.Trim = "", -1, Val(endPwrBox.Text))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A time in µs as text, in the same units pulsePoint.getTimeString picks.
    ''' </summary>
    Public Function getTimeString(ByVal time As Integer) As String
        Dim pt As New pulsePoint
        pt.location.X = time
        Return pt.getTimeString
    End Function
End Class
