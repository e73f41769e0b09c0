<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartupOptionsDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.RunModeButton = New System.Windows.Forms.RadioButton
        Me.TriggerModeButton = New System.Windows.Forms.RadioButton
        Me.LockEditCheckBox = New System.Windows.Forms.CheckBox
        Me.NoStartupOptionsButton = New System.Windows.Forms.RadioButton
        Me.ChangePwdButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.XTCmodeButton = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(68, 211)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RunModeButton
        '
        Me.RunModeButton.AutoSize = True
        Me.RunModeButton.Location = New System.Drawing.Point(17, 42)
        Me.RunModeButton.Name = "RunModeButton"
        Me.RunModeButton.Size = New System.Drawing.Size(164, 17)
        Me.RunModeButton.TabIndex = 1
        Me.RunModeButton.TabStop = True
        Me.RunModeButton.Text = "Default to Remote Run Mode"
        Me.RunModeButton.UseVisualStyleBackColor = True
        '
        'TriggerModeButton
        '
        Me.TriggerModeButton.AutoSize = True
        Me.TriggerModeButton.Location = New System.Drawing.Point(17, 63)
        Me.TriggerModeButton.Name = "TriggerModeButton"
        Me.TriggerModeButton.Size = New System.Drawing.Size(178, 17)
        Me.TriggerModeButton.TabIndex = 2
        Me.TriggerModeButton.TabStop = True
        Me.TriggerModeButton.Text = "Default to External Trigger Mode"
        Me.TriggerModeButton.UseVisualStyleBackColor = True
        '
        'LockEditCheckBox
        '
        Me.LockEditCheckBox.AutoCheck = False
        Me.LockEditCheckBox.AutoSize = True
        Me.LockEditCheckBox.Location = New System.Drawing.Point(7, 18)
        Me.LockEditCheckBox.Name = "LockEditCheckBox"
        Me.LockEditCheckBox.Size = New System.Drawing.Size(84, 17)
        Me.LockEditCheckBox.TabIndex = 3
        Me.LockEditCheckBox.Text = "Lock editing"
        Me.LockEditCheckBox.UseVisualStyleBackColor = True
        '
        'NoStartupOptionsButton
        '
        Me.NoStartupOptionsButton.AutoSize = True
        Me.NoStartupOptionsButton.Location = New System.Drawing.Point(17, 19)
        Me.NoStartupOptionsButton.Name = "NoStartupOptionsButton"
        Me.NoStartupOptionsButton.Size = New System.Drawing.Size(93, 17)
        Me.NoStartupOptionsButton.TabIndex = 5
        Me.NoStartupOptionsButton.TabStop = True
        Me.NoStartupOptionsButton.Text = "Normal startup"
        Me.NoStartupOptionsButton.UseVisualStyleBackColor = True
        '
        'ChangePwdButton
        '
        Me.ChangePwdButton.Location = New System.Drawing.Point(92, 15)
        Me.ChangePwdButton.Name = "ChangePwdButton"
        Me.ChangePwdButton.Size = New System.Drawing.Size(103, 23)
        Me.ChangePwdButton.TabIndex = 6
        Me.ChangePwdButton.Text = "Change Password"
        Me.ChangePwdButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NoStartupOptionsButton)
        Me.GroupBox1.Controls.Add(Me.RunModeButton)
        Me.GroupBox1.Controls.Add(Me.XTCmodeButton)
        Me.GroupBox1.Controls.Add(Me.TriggerModeButton)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 73)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 118)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Startup Modes"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LockEditCheckBox)
        Me.GroupBox2.Controls.Add(Me.ChangePwdButton)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(202, 46)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'XTCmodeButton
        '
        Me.XTCmodeButton.AutoSize = True
        Me.XTCmodeButton.Location = New System.Drawing.Point(16, 86)
        Me.XTCmodeButton.Name = "XTCmodeButton"
        Me.XTCmodeButton.Size = New System.Drawing.Size(125, 17)
        Me.XTCmodeButton.TabIndex = 2
        Me.XTCmodeButton.TabStop = True
        Me.XTCmodeButton.Text = "Default to XTC Mode"
        Me.XTCmodeButton.UseVisualStyleBackColor = True
        '
        'StartupOptionsDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(226, 252)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartupOptionsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Startup Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RunModeButton As System.Windows.Forms.RadioButton
    Friend WithEvents TriggerModeButton As System.Windows.Forms.RadioButton
    Friend WithEvents LockEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NoStartupOptionsButton As System.Windows.Forms.RadioButton
    Friend WithEvents ChangePwdButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents XTCmodeButton As System.Windows.Forms.RadioButton

End Class
