<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class funcGenShapeDialog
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.squareWaveCheck = New System.Windows.Forms.CheckBox
        Me.triangleWaveCheck = New System.Windows.Forms.CheckBox
        Me.sineWaveCheck = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.freqBox = New System.Windows.Forms.TextBox
        Me.offsetBox = New System.Windows.Forms.TextBox
        Me.pk2pkBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(212, 129)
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
        Me.OK_Button.TabStop = False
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
        Me.Cancel_Button.TabStop = False
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.squareWaveCheck)
        Me.GroupBox1.Controls.Add(Me.triangleWaveCheck)
        Me.GroupBox1.Controls.Add(Me.sineWaveCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 105)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select shape"
        '
        'squareWaveCheck
        '
        Me.squareWaveCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.squareWaveCheck.AutoCheck = False
        Me.squareWaveCheck.FlatAppearance.CheckedBackColor = System.Drawing.Color.Lime
        Me.squareWaveCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.squareWaveCheck.Location = New System.Drawing.Point(18, 74)
        Me.squareWaveCheck.Name = "squareWaveCheck"
        Me.squareWaveCheck.Size = New System.Drawing.Size(90, 23)
        Me.squareWaveCheck.TabIndex = 0
        Me.squareWaveCheck.TabStop = False
        Me.squareWaveCheck.Text = "Square wave"
        Me.squareWaveCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.squareWaveCheck.UseVisualStyleBackColor = True
        '
        'triangleWaveCheck
        '
        Me.triangleWaveCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.triangleWaveCheck.AutoCheck = False
        Me.triangleWaveCheck.FlatAppearance.CheckedBackColor = System.Drawing.Color.Lime
        Me.triangleWaveCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.triangleWaveCheck.Location = New System.Drawing.Point(18, 46)
        Me.triangleWaveCheck.Name = "triangleWaveCheck"
        Me.triangleWaveCheck.Size = New System.Drawing.Size(90, 23)
        Me.triangleWaveCheck.TabIndex = 0
        Me.triangleWaveCheck.TabStop = False
        Me.triangleWaveCheck.Text = "Triangle wave"
        Me.triangleWaveCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.triangleWaveCheck.UseVisualStyleBackColor = True
        '
        'sineWaveCheck
        '
        Me.sineWaveCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.sineWaveCheck.AutoCheck = False
        Me.sineWaveCheck.FlatAppearance.CheckedBackColor = System.Drawing.Color.Lime
        Me.sineWaveCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sineWaveCheck.Location = New System.Drawing.Point(18, 20)
        Me.sineWaveCheck.Name = "sineWaveCheck"
        Me.sineWaveCheck.Size = New System.Drawing.Size(90, 23)
        Me.sineWaveCheck.TabIndex = 0
        Me.sineWaveCheck.TabStop = False
        Me.sineWaveCheck.Text = "Sine wave"
        Me.sineWaveCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sineWaveCheck.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.freqBox)
        Me.GroupBox2.Controls.Add(Me.offsetBox)
        Me.GroupBox2.Controls.Add(Me.pk2pkBox)
        Me.GroupBox2.Location = New System.Drawing.Point(157, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(202, 105)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parameters"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(147, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Hz."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(147, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Watts"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(147, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Watts"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Frequency"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Power offset"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Pk-pk power"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'freqBox
        '
        Me.freqBox.Location = New System.Drawing.Point(79, 72)
        Me.freqBox.Name = "freqBox"
        Me.freqBox.Size = New System.Drawing.Size(62, 20)
        Me.freqBox.TabIndex = 2
        '
        'offsetBox
        '
        Me.offsetBox.Location = New System.Drawing.Point(79, 46)
        Me.offsetBox.Name = "offsetBox"
        Me.offsetBox.Size = New System.Drawing.Size(62, 20)
        Me.offsetBox.TabIndex = 1
        '
        'pk2pkBox
        '
        Me.pk2pkBox.Location = New System.Drawing.Point(79, 20)
        Me.pk2pkBox.Name = "pk2pkBox"
        Me.pk2pkBox.Size = New System.Drawing.Size(62, 20)
        Me.pk2pkBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(199, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "NOTE: Your current pulse design will be erased and replaced by this one."
        '
        'funcGenShapeDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(370, 170)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "funcGenShapeDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Function Generator Shape"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents squareWaveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents triangleWaveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents sineWaveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents freqBox As System.Windows.Forms.TextBox
    Friend WithEvents offsetBox As System.Windows.Forms.TextBox
    Friend WithEvents pk2pkBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
