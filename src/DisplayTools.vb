Option Strict Off
Option Explicit On

Module DisplayTools
    Public pulseInEnergy, pulseEnergy As Double
    Public cwSketchPower As Boolean
    Public lastPulse() As Point

    Dim dragRect, nullRect, selectionRect As Rectangle

    ''' <summary>
    ''' Ypos is ByRef, so the caller's variable is replaced by the clamped value.
    ''' </summary>
    Public Sub setPowerWithMouse(ByRef Ypos As Integer)
        ' limit yPos to the range of 0 to height of plot area.
        ' These are errors, but happen sometimes when the mouse moves very fast.

        Ypos = inRangeInt(Ypos, 1, frmMain.currentPulse.plotArea.Bounds.Height - 5)
        ' get cursor watts
        frmMain.currentPulse.cwWatts = getWattageFromPixel(Ypos)
        ' draw the pulse
        frmMain.currentPulse.draw()
        System.Windows.Forms.Application.DoEvents  ' allow mouse messages to process !!

        dirty = True
    End Sub

    ''' <summary>
    ''' Maps 0 watts to Height-5 and laserPower to pixel 5. For example, with Height 210 and 100 W
    ''' rated power, 50 W gives 210-100-5 = 105. The result never goes below 0.
    ''' </summary>
    Public Function getPixelFromWattage(ByRef watts As Integer) As Integer
        ' Because watts is ByRef, a negative argument is also set to 0 in the caller.
        If watts < 0 Then watts = 0
        ' Height is measured from 0 to the top of the box.
        ' plot 5 is at the top
        getPixelFromWattage = CInt(frmMain.currentPulse.plotArea.Bounds.Height - watts / My.Settings.laserPower * (frmMain.currentPulse.plotArea.Bounds.Height - 10) - 5)
        If getPixelFromWattage < 0 Then getPixelFromWattage = 0
    End Function

    Public Function getWattageFromPixel(ByRef Y As Integer) As Single
        Dim wattage As Double

        wattage = (frmMain.currentPulse.plotArea.Bounds.Height - Y - 5) * yScale
        getWattageFromPixel = CSng(If(wattage < My.Settings.laserPower, wattage, My.Settings.laserPower))
    End Function
    ''' <summary>
    ''' The upper limit is applied before the lower, so if lowerLimit exceeds upperLimit the result
    ''' is lowerLimit.
    ''' </summary>
    Public Function inRangeInt(ByRef Value As Integer, ByRef lowerLimit As Integer, ByRef upperLimit As Integer) As Integer
        Dim val As Integer
        val = IIf(Value <= upperLimit, Value, upperLimit)
        inRangeInt = IIf(val >= lowerLimit, val, lowerLimit)
    End Function

    Public Function inRangeLong(ByRef Value As Integer, ByRef lowerLimit As Integer, ByRef upperLimit As Integer) As Integer
        Dim val As Integer
        val = IIf(Value <= upperLimit, Value, upperLimit)
        inRangeLong = IIf(val >= lowerLimit, val, lowerLimit)
    End Function
    Public Function inRangeSingle(ByRef Value As Single, ByRef lowerLimit As Single, ByRef upperLimit As Single) As Single
    End Function
End Module
