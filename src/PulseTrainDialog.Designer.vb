<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PulseTrainDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.numPulsesBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pwBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.endPwBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.offTBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.startPwrBox = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.endPwrBox = New System.Windows.Forms.TextBox
        Me.AddSpaceCheckBox = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 13)
        Me.Label1.Text = "Number of pulses:"
        '
        'numPulsesBox
        '
        Me.numPulsesBox.Location = New System.Drawing.Point(160, 12)
        Me.numPulsesBox.Name = "numPulsesBox"
        Me.numPulsesBox.Size = New System.Drawing.Size(80, 20)
        Me.numPulsesBox.TabIndex = 0
        Me.numPulsesBox.Text = "1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.Text = "Start pulse width (µS):"
        '
        'pwBox
        '
        Me.pwBox.Location = New System.Drawing.Point(160, 38)
        Me.pwBox.Name = "pwBox"
        Me.pwBox.Size = New System.Drawing.Size(80, 20)
        Me.pwBox.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 13)
        Me.Label3.Text = "End pulse width (µS):"
        '
        'endPwBox
        '
        Me.endPwBox.Location = New System.Drawing.Point(160, 64)
        Me.endPwBox.Name = "endPwBox"
        Me.endPwBox.Size = New System.Drawing.Size(80, 20)
        Me.endPwBox.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 13)
        Me.Label4.Text = "Off time (µS):"
        '
        'offTBox
        '
        Me.offTBox.Location = New System.Drawing.Point(160, 90)
        Me.offTBox.Name = "offTBox"
        Me.offTBox.Size = New System.Drawing.Size(80, 20)
        Me.offTBox.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 13)
        Me.Label5.Text = "Start power (W):"
        '
        'startPwrBox
        '
        Me.startPwrBox.Location = New System.Drawing.Point(160, 116)
        Me.startPwrBox.Name = "startPwrBox"
        Me.startPwrBox.Size = New System.Drawing.Size(80, 20)
        Me.startPwrBox.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 13)
        Me.Label6.Text = "End power (W):"
        '
        'endPwrBox
        '
        Me.endPwrBox.Location = New System.Drawing.Point(160, 142)
        Me.endPwrBox.Name = "endPwrBox"
        Me.endPwrBox.Size = New System.Drawing.Size(80, 20)
        Me.endPwrBox.TabIndex = 5
        '
        'AddSpaceCheckBox
        '
        Me.AddSpaceCheckBox.Location = New System.Drawing.Point(12, 168)
        Me.AddSpaceCheckBox.Name = "AddSpaceCheckBox"
        Me.AddSpaceCheckBox.Size = New System.Drawing.Size(228, 20)
        Me.AddSpaceCheckBox.TabIndex = 6
        Me.AddSpaceCheckBox.Text = "Add a space after the last pulse"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(92, 198)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(173, 198)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 8
        Me.Cancel_Button.Text = "Cancel"
        '
        'PulseTrainDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(252, 233)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numPulsesBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pwBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.endPwBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.offTBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.startPwrBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.endPwrBox)
        Me.Controls.Add(Me.AddSpaceCheckBox)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PulseTrainDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pulse train builder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numPulsesBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pwBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents endPwBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents offTBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents startPwrBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents endPwrBox As System.Windows.Forms.TextBox
    Friend WithEvents AddSpaceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
