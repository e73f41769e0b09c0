<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOutputs
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _optMomToggle_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optMomToggle_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optMomToggle_1 As System.Windows.Forms.RadioButton
	Public WithEvents tbTitle As System.Windows.Forms.TextBox
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents optMomToggle As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOutputs))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._optMomToggle_0 = New System.Windows.Forms.RadioButton
        Me._optMomToggle_2 = New System.Windows.Forms.RadioButton
        Me._optMomToggle_1 = New System.Windows.Forms.RadioButton
        Me.tbTitle = New System.Windows.Forms.TextBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.optMomToggle = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        CType(Me.optMomToggle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_optMomToggle_0
        '
        Me._optMomToggle_0.BackColor = System.Drawing.SystemColors.Control
        Me._optMomToggle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMomToggle_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optMomToggle_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMomToggle.SetIndex(Me._optMomToggle_0, CType(0, Short))
        Me._optMomToggle_0.Location = New System.Drawing.Point(19, 48)
        Me._optMomToggle_0.Name = "_optMomToggle_0"
        Me._optMomToggle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMomToggle_0.Size = New System.Drawing.Size(65, 17)
        Me._optMomToggle_0.TabIndex = 5
        Me._optMomToggle_0.TabStop = True
        Me._optMomToggle_0.Text = "Disable"
        Me._optMomToggle_0.UseVisualStyleBackColor = True
        '
        '_optMomToggle_2
        '
        Me._optMomToggle_2.BackColor = System.Drawing.SystemColors.Control
        Me._optMomToggle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMomToggle_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optMomToggle_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMomToggle.SetIndex(Me._optMomToggle_2, CType(2, Short))
        Me._optMomToggle_2.Location = New System.Drawing.Point(186, 48)
        Me._optMomToggle_2.Name = "_optMomToggle_2"
        Me._optMomToggle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMomToggle_2.Size = New System.Drawing.Size(73, 17)
        Me._optMomToggle_2.TabIndex = 4
        Me._optMomToggle_2.TabStop = True
        Me._optMomToggle_2.Text = "Toggle"
        Me._optMomToggle_2.UseVisualStyleBackColor = True
        '
        '_optMomToggle_1
        '
        Me._optMomToggle_1.BackColor = System.Drawing.SystemColors.Control
        Me._optMomToggle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMomToggle_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optMomToggle_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMomToggle.SetIndex(Me._optMomToggle_1, CType(1, Short))
        Me._optMomToggle_1.Location = New System.Drawing.Point(96, 48)
        Me._optMomToggle_1.Name = "_optMomToggle_1"
        Me._optMomToggle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMomToggle_1.Size = New System.Drawing.Size(84, 17)
        Me._optMomToggle_1.TabIndex = 3
        Me._optMomToggle_1.TabStop = True
        Me._optMomToggle_1.Text = "Momentary"
        Me._optMomToggle_1.UseVisualStyleBackColor = True
        '
        'tbTitle
        '
        Me.tbTitle.AcceptsReturn = True
        Me.tbTitle.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbTitle.Location = New System.Drawing.Point(68, 16)
        Me.tbTitle.MaxLength = 0
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbTitle.Size = New System.Drawing.Size(129, 20)
        Me.tbTitle.TabIndex = 2
        Me.tbTitle.Text = "Text1"
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(238, 14)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(19, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Title:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmOutputs
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(340, 77)
        Me.Controls.Add(Me._optMomToggle_0)
        Me.Controls.Add(Me._optMomToggle_2)
        Me.Controls.Add(Me._optMomToggle_1)
        Me.Controls.Add(Me.tbTitle)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(184, 242)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOutputs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Output button configuration"
        CType(Me.optMomToggle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
