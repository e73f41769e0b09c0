''' <summary>
''' Shows one button per output bit and per input bit, colors each from the outputs and inputs bit
''' masks, and lets the user drive or redefine them. A left click on an output sets its bit through
''' setBit, and a right click on either kind opens a modal editor dialog and then redraws the
''' buttons through refreshButtons. Load starts frmMain.Timer2 and closing stops it and saves the
''' I/O definitions. The window position is stored in settings whenever the form moves, except while
''' frmIOisInitializing is True.
''' </summary>
Friend Class frmIO
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, moves of the form are not written to settings; Activated clears it after
    ''' restoring the saved location.
    ''' </summary>
    Public frmIOisInitializing As Boolean
    Dim outputButtonUp As Boolean
    Public IOtextSizeLimit As Integer = 15

    Private Sub cmdLaserOutputState_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLaserOutputState.MouseUp
        ' The control-array index doubles as the bit number of this output.
        Dim Index As Short = cmdLaserOutputState.GetIndex(eventSender)

        outputButtonUp = True

        ' If the button is tactil(not latching or pulsed) turn it off
        If frmMain.userIO.outButton(Index).type = outputButtonTypes.tactil Then
            Call setBit(Index, False)
            cmdLaserOutputState(Index).BackColor = System.Drawing.SystemColors.ControlLightLight
        End If

    End Sub
    Private Sub cmdLaserOutputState_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLaserOutputState.MouseDown
        Dim Index As Short = cmdLaserOutputState.GetIndex(eventSender)
        Dim Button As System.Windows.Forms.MouseButtons = eventArgs.Button

        If Button = System.Windows.Forms.MouseButtons.Left Then


            ' ignore input buttons
            If frmMain.userIO.outButton(Index).type = outputButtonTypes.input Then Exit Sub

            If frmMain.userIO.outButton(Index).type = outputButtonTypes.tactil Then
                cmdLaserOutputState(Index).BackColor = System.Drawing.Color.Lime
                Call setBit(Index, True)

            ElseIf frmMain.userIO.outButton(Index).type = outputButtonTypes.latching Then
                ' latching type is toggled to the opposite state
                Call setBit(Index, (outputs And 2 ^ Index) = 0)
                ' The color is read from outputs after setBit, so it follows the stored bit rather
                ' than the requested value.
                cmdLaserOutputState(Index).BackColor = IIf((outputs And 2 ^ Index) <> 0, System.Drawing.Color.Lime, System.Drawing.SystemColors.ControlLightLight)


            End If 'If frmMain.userIO.outButton(Index).type = outputButtonTypes.tactil Then

        Else 'not the left mouse button

            If Button = System.Windows.Forms.MouseButtons.Right Then
                ' right mouse button is used to edit the meanings of the buttons(define it or edit)
                IObuttonClicked = Index
                frmOutputs.ShowDialog()
                refreshButtons(False)
            End If
        End If ' Button = LeftButtonConstant

    End Sub
    ''' <summary>
    ''' With justInputs True, output titles and colors are left as they are, but input buttons are
    ''' always redrawn. Output buttons defined as inputs get the plain Control color whatever their
    ''' bit holds.
    ''' </summary>
    Public Sub refreshButtons(ByVal justInputs As Boolean)
        Dim i As Integer
        'turn on the input button's indicator if the input bit is on(ioFunctions.inputs)
        ' the button name should get updated
        If Not justInputs Then
            For i = 0 To My.Settings.numOutputs - 1
                cmdLaserOutputState(i).Text = frmMain.userIO.outButton(i).title
                If frmMain.userIO.outButton(i).type <> outputButtonTypes.input Then
                    cmdLaserOutputState(i).BackColor = IIf((outputs And 2 ^ i) <> 0, System.Drawing.Color.Lime, System.Drawing.SystemColors.ControlLightLight)
                Else
                    cmdLaserOutputState(i).BackColor = System.Drawing.SystemColors.Control
                End If
            Next
        End If

        For i = 0 To My.Settings.numInputs - 1
            cmdLaserInputState(i).Text = frmMain.userIO.inButton(i).title
            ' Any nonzero masked value counts as on; e.g. i 3 with inputs 8 gives 8 And 8 = 8, so
            ' the button turns Lime.
            If (inputs And 2 ^ i) Then
                cmdLaserInputState(i).BackColor = System.Drawing.Color.Lime
            Else
                cmdLaserInputState(i).BackColor = System.Drawing.SystemColors.ControlLightLight
            End If
            cmdLaserInputState(i).Refresh()
        Next
    End Sub
    Private Sub cmdLaserInputState_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLaserInputState.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' right mouse button is used to edit the meanings of the buttons(define it or edit)
            IObuttonClicked = cmdLaserInputState.GetIndex(eventSender)
            frmInputs.ShowDialog()
            ' Only input definitions can change here, so outputs are not redrawn.
            refreshButtons(True)
        End If

    End Sub

    Private Sub frmIO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Restoring the location before clearing the flag keeps this move from being saved, while
        ' later moves are stored.
        Location = My.Settings.IOwinLoc
        frmIOisInitializing = False
    End Sub
	
    Private Sub frmIO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops the timer started in Load and saves the I/O definitions before the form goes away.
        frmMain.Timer2.Enabled = False
        Call frmMain.saveIOdefs()
    End Sub

    Private Sub frmIO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Location = My.Settings.IOwinLoc

        refreshButtons(False)

        frmMain.Timer2.Enabled = True

        AllowRemoteSelect.Checked = My.Settings.enableRemoteSel
        InputWordLabel.Visible = False

    End Sub

    Private Sub frmIO_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

        If frmIOisInitializing Then Exit Sub
        My.Settings.IOwinLoc = Location

    End Sub

    Private Sub AllowRemoteSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllowRemoteSelect.CheckedChanged
        My.Settings.enableRemoteSel = AllowRemoteSelect.Checked
        ' Keeps the stored setting and the _enableRemoteSel field in step.
        _enableRemoteSel = My.Settings.enableRemoteSel
    End Sub
End Class
