''' <summary>
''' Replaces frmMain's current pulse with one period of a sine, triangle or square wave built from
''' the values in this dialog.
''' </summary>
Public Class funcGenShapeDialog

    ''' <summary>
    ''' Mirrors FuncGen.funcGenShapes; the load and MouseDown handlers map between the two.
    ''' </summary>
    Public Enum shapes
        sine = 0
        triangle = 1
        square = 2
    End Enum

    ''' <summary>
    ''' Chooses the branch createWaveform builds. It stays sine (0) if the pulse's shape matches
    ''' none of the load cases.
    ''' </summary>
    Public shape As shapes

    Private Sub funcGenShapeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Populate the buttons and fields with the figures from the main form

        With frmMain

            ' The fields are filled from the current pulse, so pressing OK without edits rebuilds
            ' the same design.
            freqBox.Text = .currentPulse.frequency.ToString
            pk2pkBox.Text = .currentPulse.amplitude.ToString
            offsetBox.Text = .currentPulse.cwWatts

            ' Default selection is current shape on frmMain

            Select Case .currentPulse.funcGenShape
                Case funcGenShapes.sine
                    sineWaveCheck.Checked = True
                    squareWaveCheck.Checked = False
                    triangleWaveCheck.Checked = False
                    shape = shapes.sine
                Case funcGenShapes.SQUAREWAVE
                    sineWaveCheck.Checked = False
                    squareWaveCheck.Checked = True
                    triangleWaveCheck.Checked = False
                    shape = shapes.square
                Case funcGenShapes.triangle
                    sineWaveCheck.Checked = False
                    squareWaveCheck.Checked = False
                    triangleWaveCheck.Checked = True
                    shape = shapes.triangle
            End Select

        End With

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' A rejected value has shown its message; the dialog stays open to correct it.
        If Not createWaveform() Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' AutoCheck is False, so a click never toggles these buttons. Each handler checks one and
    ''' clears the others, and writes the shape to currentPulse at once, before OK.
    ''' </summary>
    Private Sub sineWaveCheck_MouseDown(ByVal sender As Object _
                         , ByVal e As System.Windows.Forms.MouseEventArgs) _
                         Handles sineWaveCheck.MouseDown
        sineWaveCheck.Checked = True
        squareWaveCheck.Checked = False
        triangleWaveCheck.Checked = False
        shape = shapes.sine
        frmMain.currentPulse.funcGenShape = funcGenShapes.sine
    End Sub

    Private Sub squareWaveCheck_MouseDown(ByVal sender As Object _
                         , ByVal e As System.Windows.Forms.MouseEventArgs) _
                         Handles squareWaveCheck.MouseDown
        sineWaveCheck.Checked = False
        squareWaveCheck.Checked = True
        triangleWaveCheck.Checked = False
        shape = shapes.square
        frmMain.currentPulse.funcGenShape = funcGenShapes.SQUAREWAVE
    End Sub

    Private Sub triangleWaveCheck_MouseDown(ByVal sender As Object _
                         , ByVal e As System.Windows.Forms.MouseEventArgs) _
                         Handles triangleWaveCheck.MouseDown
        sineWaveCheck.Checked = False
        squareWaveCheck.Checked = False
        triangleWaveCheck.Checked = True
        shape = shapes.triangle
        frmMain.currentPulse.funcGenShape = funcGenShapes.triangle
    End Sub

    ''' <summary>
    ''' Returns False after showing a message when the frequency, amplitude or offset does not
    ''' parse or the frequency is not above zero.
    ''' </summary>
    Public Function createWaveform() As Boolean
        ' Purpose:  Take parameters from the dialog box and stick them into a waveform
        '           of the specified shape

        Dim dFrequency As Double
        Dim dTotalUS As Double
        Dim dAmplitude As Double
        Dim dOffset As Double
        Dim dTotalUSHalf As Double

        If Double.TryParse(freqBox.Text, dFrequency) Then
            If dFrequency > 0 Then
                ' Period in microseconds, e.g. 50 Hz gives 1 / 50 * 1000000 = 20000 us.
                dTotalUS = 1 / dFrequency * 1000000
                frmMain.currentPulse.frequency = dFrequency
            Else
                MsgBox("Freq must be > 0", MsgBoxStyle.OkOnly, "Waveform failed")
                Return False
            End If
        Else
            MsgBox("Freq value is invalid", MsgBoxStyle.OkOnly, "Waveform failed")
            Return False
        End If

        ' Each value goes into currentPulse as soon as it parses, so a rejected offset leaves the
        ' new frequency and amplitude already stored.
        If Double.TryParse(pk2pkBox.Text, dAmplitude) Then
            frmMain.currentPulse.amplitude = dAmplitude
        Else
            MsgBox("Pk-to-pk value is invalid", MsgBoxStyle.OkOnly, "Waveform failed")
            Return False
        End If

        If Double.TryParse(offsetBox.Text, dOffset) Then
            frmMain.currentPulse.cwWatts = dOffset
        Else
            MsgBox("Offset value is invalid", MsgBoxStyle.OkOnly, "Waveform failed")
            Return False
        End If

        ' Half of the peak-to-peak amplitude
        dTotalUSHalf = dAmplitude / 2

        Dim powerPoint As New pulsePoint

        ' Users who set the offset to be smaller than the amplitude go to jail
        If dOffset < dTotalUSHalf Then
            ' Raising the offset to half of pk-pk keeps the lowest point, offset - pk-pk / 2, at
            ' or above 0 W. E.g. pk-pk 100 with offset 20 becomes offset 50, giving 0 to 100 W.
            offsetBox.Text = dTotalUSHalf.ToString
            dOffset = dTotalUSHalf
            frmMain.currentPulse.cwWatts = dOffset
        End If

        ' Each branch below writes the start power into pulse(0) and adds the remaining points
        ' with addPoint.
        frmMain.currentPulse.clear()
        Me.Close()
        Cursor.Current = Cursors.WaitCursor

        With powerPoint
            Select Case shape

                Case shapes.sine
                    frmMain.currentPulse.pulse(0).power = 500

                    Debug.Print(frmMain.currentPulse.pulse(0).location.Y)

                    Dim iIterator As Integer

                    ' Create a sine wave of the specified parameters
                    Dim dbNumCycles As Double = dFrequency
                    ' Resolution is in microseconds and this converts it to seconds. Below 10 Hz
                    ' the spacing is ten times wider, below 3 Hz a hundred times.
                    Dim dbLengthPerPoint As Double = frmMain.currentPulse.resolution * 0.000001

                    Select Case dFrequency
                        Case Is < 3
                            dbLengthPerPoint *= 100
                        Case Is < 10
                            dbLengthPerPoint *= 10
                    End Select

                    ' Figure out how many points we need to make the sine wave
                    Dim dbArcPerPoint As Double
                    Dim dbLengthPerCycle As Double
                    Dim dbNumPoints As Double
                    Dim dbLastArc As Double = 0
                    ' Points per cycle is the period over the spacing, e.g. 50 Hz at 10 us gives
                    ' 0.02 / 0.00001 = 2000. Above 4000 the spacing is doubled once, so 20 Hz
                    ' gives 5000, then 2500.
                    dbNumPoints = 1 / dbNumCycles / dbLengthPerPoint

                    ' If the frequency requires too many points (> 4000) then double the
                    ' length per point:
                    If dbNumPoints > 4000 Then
                        dbNumPoints = 1 / dbNumCycles / (dbLengthPerPoint * 2)
                    End If

                    Debug.Print(dbNumPoints.ToString)

                    ' Figure out the length of the period for this number of points:
                    dbLengthPerCycle = 1 / dbNumCycles / dbNumPoints

                    ' Take number of cycles + period length of each cycle
                    ' to figure out # of degrees per cycle
                    dbArcPerPoint = dbNumCycles * dbLengthPerCycle
                    ' This is 2 * pi / dbNumPoints, e.g. about 0.00314 rad for 2000 points. The
                    ' last point stays short of 2 * pi, so the start point is not repeated.
                    dbArcPerPoint *= Math.PI * 2

                    ' dbNumPoints is the number of points it'll take to represent the cycles
                    ' given the resolution. If frequency is too high, then figure out the appropriate length for each cycle instead
                    ' This can be done with floating point error by calculating times for each point but I think floating point error
                    ' is too dangerous for this

                    Do While iIterator < dbNumPoints
                        If iIterator = 0 Then
                            ' The first point is rounded to whole watts by CInt; later points keep
                            ' their fraction as Single.
                            frmMain.currentPulse.pulse(0).power = CInt(dOffset + (Math.Sin(dbLastArc) * dTotalUSHalf))
                        Else
                            ' Insert the new point to the current pulse
                            frmMain.currentPulse.addPoint(CSng(1000000 * dbLengthPerCycle * iIterator), _
                                CSng(dOffset + (Math.Sin(dbLastArc) * dTotalUSHalf)))
                        End If

                        iIterator += 1
                        dbLastArc = dbLastArc + dbArcPerPoint
                    Loop

                Case shapes.square
                    ' square wave has 4 points
                    ' We're starting at 0 us with the offset power
                    ' Go up by amplitude/2 @ 0us
                    ' stay until freq/2 (half a wave length)
                    ' then go down by amplitude instantaneously
                    ' stay there until the end of the wave length

                    frmMain.currentPulse.pulse(0).power = dAmplitude / 2 + dOffset

                    ' Two points at the same time make the vertical edge. At 50 Hz the wave is
                    ' high from 0 to 10000 us and low from 10000 to 20000 us.
                    frmMain.currentPulse.addPoint(CSng(dTotalUS / 2), _
                                                  CSng(dAmplitude / 2 + dOffset))
                    frmMain.currentPulse.addPoint(CSng(dTotalUS / 2), _
                                                  CSng(dOffset - dAmplitude / 2))
                    frmMain.currentPulse.addPoint(CSng(dTotalUS), _
                                                  CSng(dOffset - dAmplitude / 2))

                Case shapes.triangle
                    ' triangle has 4 points
                    ' We're starting at 0 us with the offset power
                    ' Go up by amplitude/2 @ 0.25*wavelength
                    ' go down to amplitude/2 below the offset @ 0.75*wavelength
                    ' then go back to the offset power at wavelength

                    frmMain.currentPulse.pulse(0).power = dOffset

                    ' At 50 Hz the peak is at 5000 us, the trough at 15000 us, and the wave
                    ' returns to the offset at 20000 us.
                    frmMain.currentPulse.addPoint(CSng(dTotalUS * 0.25), _
                                                  CSng(dOffset + dTotalUSHalf))
                    frmMain.currentPulse.addPoint(CSng(dTotalUS * 0.75), _
                                                  CSng(dOffset - dTotalUSHalf))
                    frmMain.currentPulse.addPoint(CSng(dTotalUS), _
                                                  CSng(dOffset))

            End Select
        End With

        ' Fit runs after all points exist, so the view covers the whole period.
        frmMain.fit()
        Cursor.Current = Cursors.Default
        frmMain.selectRunMode(frmMain.runModes.funcGen)
        Return True
    End Function

End Class
