<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmIO
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		frmIOisInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		frmIOisInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents _cmdLaserInputState_15 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_14 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_13 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_12 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_11 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_10 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_9 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_8 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_4 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_0 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_7 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_6 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_5 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_3 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_2 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserInputState_1 As System.Windows.Forms.Button
	Public WithEvents frameInputs As System.Windows.Forms.GroupBox
    Public WithEvents _cmdLaserOutputState_15 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_14 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_13 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_12 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_11 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_10 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_9 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_8 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_1 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_2 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_3 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_5 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_6 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_7 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_0 As System.Windows.Forms.Button
    Public WithEvents _cmdLaserOutputState_4 As System.Windows.Forms.Button
    Public WithEvents frameOutputs As System.Windows.Forms.GroupBox
    Public WithEvents cmdLaserInputState As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdLaserOutputState As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIO))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._cmdLaserInputState_15 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_14 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_13 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_12 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_11 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_10 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_9 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_8 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_4 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_0 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_7 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_6 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_5 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_3 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_2 = New System.Windows.Forms.Button
        Me._cmdLaserInputState_1 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_15 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_14 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_13 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_12 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_11 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_10 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_9 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_8 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_1 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_2 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_3 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_5 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_6 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_7 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_0 = New System.Windows.Forms.Button
        Me._cmdLaserOutputState_4 = New System.Windows.Forms.Button
        Me.frameInputs = New System.Windows.Forms.GroupBox
        Me.frameOutputs = New System.Windows.Forms.GroupBox
        Me.cmdLaserInputState = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdLaserOutputState = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.AllowRemoteSelect = New System.Windows.Forms.CheckBox
        Me.InputWordLabel = New System.Windows.Forms.Label
        Me.frameInputs.SuspendLayout()
        Me.frameOutputs.SuspendLayout()
        CType(Me.cmdLaserInputState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLaserOutputState, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_cmdLaserInputState_15
        '
        Me._cmdLaserInputState_15.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_15.Enabled = False
        Me._cmdLaserInputState_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_15, CType(15, Short))
        Me._cmdLaserInputState_15.Location = New System.Drawing.Point(128, 240)
        Me._cmdLaserInputState_15.Name = "_cmdLaserInputState_15"
        Me._cmdLaserInputState_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_15.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_15.TabIndex = 33
        Me._cmdLaserInputState_15.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_15, "Right click to edit")
        Me._cmdLaserInputState_15.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_14
        '
        Me._cmdLaserInputState_14.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_14.Enabled = False
        Me._cmdLaserInputState_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_14, CType(14, Short))
        Me._cmdLaserInputState_14.Location = New System.Drawing.Point(128, 209)
        Me._cmdLaserInputState_14.Name = "_cmdLaserInputState_14"
        Me._cmdLaserInputState_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_14.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_14.TabIndex = 32
        Me._cmdLaserInputState_14.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_14, "Right click to edit")
        Me._cmdLaserInputState_14.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_13
        '
        Me._cmdLaserInputState_13.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_13.Enabled = False
        Me._cmdLaserInputState_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_13, CType(13, Short))
        Me._cmdLaserInputState_13.Location = New System.Drawing.Point(128, 177)
        Me._cmdLaserInputState_13.Name = "_cmdLaserInputState_13"
        Me._cmdLaserInputState_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_13.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_13.TabIndex = 31
        Me._cmdLaserInputState_13.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_13, "Right click to edit")
        Me._cmdLaserInputState_13.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_12
        '
        Me._cmdLaserInputState_12.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_12.Enabled = False
        Me._cmdLaserInputState_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_12, CType(12, Short))
        Me._cmdLaserInputState_12.Location = New System.Drawing.Point(128, 146)
        Me._cmdLaserInputState_12.Name = "_cmdLaserInputState_12"
        Me._cmdLaserInputState_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_12.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_12.TabIndex = 30
        Me._cmdLaserInputState_12.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_12, "Right click to edit")
        Me._cmdLaserInputState_12.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_11
        '
        Me._cmdLaserInputState_11.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_11.Enabled = False
        Me._cmdLaserInputState_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_11, CType(11, Short))
        Me._cmdLaserInputState_11.Location = New System.Drawing.Point(128, 113)
        Me._cmdLaserInputState_11.Name = "_cmdLaserInputState_11"
        Me._cmdLaserInputState_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_11.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_11.TabIndex = 29
        Me._cmdLaserInputState_11.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_11, "Right click to edit")
        Me._cmdLaserInputState_11.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_10
        '
        Me._cmdLaserInputState_10.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_10.Enabled = False
        Me._cmdLaserInputState_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_10, CType(10, Short))
        Me._cmdLaserInputState_10.Location = New System.Drawing.Point(128, 79)
        Me._cmdLaserInputState_10.Name = "_cmdLaserInputState_10"
        Me._cmdLaserInputState_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_10.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_10.TabIndex = 28
        Me._cmdLaserInputState_10.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_10, "Right click to edit")
        Me._cmdLaserInputState_10.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_9
        '
        Me._cmdLaserInputState_9.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_9.Enabled = False
        Me._cmdLaserInputState_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_9, CType(9, Short))
        Me._cmdLaserInputState_9.Location = New System.Drawing.Point(128, 48)
        Me._cmdLaserInputState_9.Name = "_cmdLaserInputState_9"
        Me._cmdLaserInputState_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_9.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_9.TabIndex = 27
        Me._cmdLaserInputState_9.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_9, "Right click to edit")
        Me._cmdLaserInputState_9.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_8
        '
        Me._cmdLaserInputState_8.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_8.Enabled = False
        Me._cmdLaserInputState_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_8, CType(8, Short))
        Me._cmdLaserInputState_8.Location = New System.Drawing.Point(128, 16)
        Me._cmdLaserInputState_8.Name = "_cmdLaserInputState_8"
        Me._cmdLaserInputState_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_8.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_8.TabIndex = 26
        Me._cmdLaserInputState_8.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_8, "Right click to edit")
        Me._cmdLaserInputState_8.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_4
        '
        Me._cmdLaserInputState_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_4, CType(4, Short))
        Me._cmdLaserInputState_4.Location = New System.Drawing.Point(8, 144)
        Me._cmdLaserInputState_4.Name = "_cmdLaserInputState_4"
        Me._cmdLaserInputState_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_4.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_4.TabIndex = 17
        Me._cmdLaserInputState_4.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_4, "Right click to edit")
        Me._cmdLaserInputState_4.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_0
        '
        Me._cmdLaserInputState_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_0.Enabled = False
        Me._cmdLaserInputState_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_0, CType(0, Short))
        Me._cmdLaserInputState_0.Location = New System.Drawing.Point(8, 16)
        Me._cmdLaserInputState_0.Name = "_cmdLaserInputState_0"
        Me._cmdLaserInputState_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_0.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_0.TabIndex = 16
        Me._cmdLaserInputState_0.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_0, "Right click to edit")
        Me._cmdLaserInputState_0.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_7
        '
        Me._cmdLaserInputState_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_7, CType(7, Short))
        Me._cmdLaserInputState_7.Location = New System.Drawing.Point(8, 240)
        Me._cmdLaserInputState_7.Name = "_cmdLaserInputState_7"
        Me._cmdLaserInputState_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_7.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_7.TabIndex = 15
        Me._cmdLaserInputState_7.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_7, "Right click to edit")
        Me._cmdLaserInputState_7.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_6
        '
        Me._cmdLaserInputState_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_6, CType(6, Short))
        Me._cmdLaserInputState_6.Location = New System.Drawing.Point(8, 208)
        Me._cmdLaserInputState_6.Name = "_cmdLaserInputState_6"
        Me._cmdLaserInputState_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_6.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_6.TabIndex = 14
        Me._cmdLaserInputState_6.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_6, "Right click to edit")
        Me._cmdLaserInputState_6.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_5
        '
        Me._cmdLaserInputState_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_5, CType(5, Short))
        Me._cmdLaserInputState_5.Location = New System.Drawing.Point(8, 176)
        Me._cmdLaserInputState_5.Name = "_cmdLaserInputState_5"
        Me._cmdLaserInputState_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_5.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_5.TabIndex = 13
        Me._cmdLaserInputState_5.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_5, "Right click to edit")
        Me._cmdLaserInputState_5.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_3
        '
        Me._cmdLaserInputState_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_3, CType(3, Short))
        Me._cmdLaserInputState_3.Location = New System.Drawing.Point(8, 112)
        Me._cmdLaserInputState_3.Name = "_cmdLaserInputState_3"
        Me._cmdLaserInputState_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_3.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_3.TabIndex = 12
        Me._cmdLaserInputState_3.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_3, "Right click to edit")
        Me._cmdLaserInputState_3.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_2
        '
        Me._cmdLaserInputState_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_2, CType(2, Short))
        Me._cmdLaserInputState_2.Location = New System.Drawing.Point(8, 80)
        Me._cmdLaserInputState_2.Name = "_cmdLaserInputState_2"
        Me._cmdLaserInputState_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_2.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_2.TabIndex = 11
        Me._cmdLaserInputState_2.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_2, "Right click to edit")
        Me._cmdLaserInputState_2.UseVisualStyleBackColor = True
        '
        '_cmdLaserInputState_1
        '
        Me._cmdLaserInputState_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserInputState_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserInputState_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserInputState_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserInputState.SetIndex(Me._cmdLaserInputState_1, CType(1, Short))
        Me._cmdLaserInputState_1.Location = New System.Drawing.Point(8, 48)
        Me._cmdLaserInputState_1.Name = "_cmdLaserInputState_1"
        Me._cmdLaserInputState_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserInputState_1.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserInputState_1.TabIndex = 10
        Me._cmdLaserInputState_1.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserInputState_1, "Right click to edit")
        Me._cmdLaserInputState_1.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_15
        '
        Me._cmdLaserOutputState_15.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_15.Enabled = False
        Me._cmdLaserOutputState_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_15, CType(15, Short))
        Me._cmdLaserOutputState_15.Location = New System.Drawing.Point(128, 240)
        Me._cmdLaserOutputState_15.Name = "_cmdLaserOutputState_15"
        Me._cmdLaserOutputState_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_15.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_15.TabIndex = 25
        Me._cmdLaserOutputState_15.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_15, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_15.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_14
        '
        Me._cmdLaserOutputState_14.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_14.Enabled = False
        Me._cmdLaserOutputState_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_14, CType(14, Short))
        Me._cmdLaserOutputState_14.Location = New System.Drawing.Point(128, 209)
        Me._cmdLaserOutputState_14.Name = "_cmdLaserOutputState_14"
        Me._cmdLaserOutputState_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_14.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_14.TabIndex = 24
        Me._cmdLaserOutputState_14.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_14, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_14.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_13
        '
        Me._cmdLaserOutputState_13.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_13.Enabled = False
        Me._cmdLaserOutputState_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_13, CType(13, Short))
        Me._cmdLaserOutputState_13.Location = New System.Drawing.Point(128, 173)
        Me._cmdLaserOutputState_13.Name = "_cmdLaserOutputState_13"
        Me._cmdLaserOutputState_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_13.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_13.TabIndex = 23
        Me._cmdLaserOutputState_13.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_13, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_13.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_12
        '
        Me._cmdLaserOutputState_12.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_12.Enabled = False
        Me._cmdLaserOutputState_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_12, CType(12, Short))
        Me._cmdLaserOutputState_12.Location = New System.Drawing.Point(128, 142)
        Me._cmdLaserOutputState_12.Name = "_cmdLaserOutputState_12"
        Me._cmdLaserOutputState_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_12.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_12.TabIndex = 22
        Me._cmdLaserOutputState_12.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_12, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_12.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_11
        '
        Me._cmdLaserOutputState_11.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_11.Enabled = False
        Me._cmdLaserOutputState_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_11, CType(11, Short))
        Me._cmdLaserOutputState_11.Location = New System.Drawing.Point(128, 111)
        Me._cmdLaserOutputState_11.Name = "_cmdLaserOutputState_11"
        Me._cmdLaserOutputState_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_11.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_11.TabIndex = 21
        Me._cmdLaserOutputState_11.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_11, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_11.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_10
        '
        Me._cmdLaserOutputState_10.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_10.Enabled = False
        Me._cmdLaserOutputState_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_10, CType(10, Short))
        Me._cmdLaserOutputState_10.Location = New System.Drawing.Point(128, 80)
        Me._cmdLaserOutputState_10.Name = "_cmdLaserOutputState_10"
        Me._cmdLaserOutputState_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_10.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_10.TabIndex = 20
        Me._cmdLaserOutputState_10.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_10, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_10.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_9
        '
        Me._cmdLaserOutputState_9.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_9.Enabled = False
        Me._cmdLaserOutputState_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_9, CType(9, Short))
        Me._cmdLaserOutputState_9.Location = New System.Drawing.Point(128, 47)
        Me._cmdLaserOutputState_9.Name = "_cmdLaserOutputState_9"
        Me._cmdLaserOutputState_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_9.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_9.TabIndex = 19
        Me._cmdLaserOutputState_9.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_9, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_9.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_8
        '
        Me._cmdLaserOutputState_8.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_8.Enabled = False
        Me._cmdLaserOutputState_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_8, CType(8, Short))
        Me._cmdLaserOutputState_8.Location = New System.Drawing.Point(128, 16)
        Me._cmdLaserOutputState_8.Name = "_cmdLaserOutputState_8"
        Me._cmdLaserOutputState_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_8.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_8.TabIndex = 18
        Me._cmdLaserOutputState_8.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_8, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_8.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_1
        '
        Me._cmdLaserOutputState_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_1, CType(1, Short))
        Me._cmdLaserOutputState_1.Location = New System.Drawing.Point(8, 48)
        Me._cmdLaserOutputState_1.Name = "_cmdLaserOutputState_1"
        Me._cmdLaserOutputState_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_1.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_1.TabIndex = 8
        Me._cmdLaserOutputState_1.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_1, "Left click to activate" & vbCrLf & "Right click to edit")
        Me._cmdLaserOutputState_1.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_2
        '
        Me._cmdLaserOutputState_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_2, CType(2, Short))
        Me._cmdLaserOutputState_2.Location = New System.Drawing.Point(8, 80)
        Me._cmdLaserOutputState_2.Name = "_cmdLaserOutputState_2"
        Me._cmdLaserOutputState_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_2.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_2.TabIndex = 7
        Me._cmdLaserOutputState_2.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_2, "Left click to activate" & vbCrLf & "Right click to edit")
        Me._cmdLaserOutputState_2.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_3
        '
        Me._cmdLaserOutputState_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_3, CType(3, Short))
        Me._cmdLaserOutputState_3.Location = New System.Drawing.Point(8, 112)
        Me._cmdLaserOutputState_3.Name = "_cmdLaserOutputState_3"
        Me._cmdLaserOutputState_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_3.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_3.TabIndex = 6
        Me._cmdLaserOutputState_3.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_3, "Left click to activate" & vbCrLf & "Right click to edit")
        Me._cmdLaserOutputState_3.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_5
        '
        Me._cmdLaserOutputState_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_5, CType(5, Short))
        Me._cmdLaserOutputState_5.Location = New System.Drawing.Point(8, 176)
        Me._cmdLaserOutputState_5.Name = "_cmdLaserOutputState_5"
        Me._cmdLaserOutputState_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_5.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_5.TabIndex = 5
        Me._cmdLaserOutputState_5.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_5, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_5.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_6
        '
        Me._cmdLaserOutputState_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_6, CType(6, Short))
        Me._cmdLaserOutputState_6.Location = New System.Drawing.Point(8, 208)
        Me._cmdLaserOutputState_6.Name = "_cmdLaserOutputState_6"
        Me._cmdLaserOutputState_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_6.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_6.TabIndex = 4
        Me._cmdLaserOutputState_6.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_6, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_6.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_7
        '
        Me._cmdLaserOutputState_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_7, CType(7, Short))
        Me._cmdLaserOutputState_7.Location = New System.Drawing.Point(8, 240)
        Me._cmdLaserOutputState_7.Name = "_cmdLaserOutputState_7"
        Me._cmdLaserOutputState_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_7.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_7.TabIndex = 3
        Me._cmdLaserOutputState_7.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_7, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_7.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_0
        '
        Me._cmdLaserOutputState_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_0.Enabled = False
        Me._cmdLaserOutputState_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_0, CType(0, Short))
        Me._cmdLaserOutputState_0.Location = New System.Drawing.Point(8, 16)
        Me._cmdLaserOutputState_0.Name = "_cmdLaserOutputState_0"
        Me._cmdLaserOutputState_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_0.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_0.TabIndex = 2
        Me._cmdLaserOutputState_0.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_0, "Left click to activate" & vbCrLf & "Right click to edit")
        Me._cmdLaserOutputState_0.UseVisualStyleBackColor = True
        '
        '_cmdLaserOutputState_4
        '
        Me._cmdLaserOutputState_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLaserOutputState_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLaserOutputState_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLaserOutputState_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLaserOutputState.SetIndex(Me._cmdLaserOutputState_4, CType(4, Short))
        Me._cmdLaserOutputState_4.Location = New System.Drawing.Point(8, 144)
        Me._cmdLaserOutputState_4.Name = "_cmdLaserOutputState_4"
        Me._cmdLaserOutputState_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLaserOutputState_4.Size = New System.Drawing.Size(107, 25)
        Me._cmdLaserOutputState_4.TabIndex = 1
        Me._cmdLaserOutputState_4.TabStop = False
        Me.ToolTip1.SetToolTip(Me._cmdLaserOutputState_4, "Left click to activate\Right click to edit")
        Me._cmdLaserOutputState_4.UseVisualStyleBackColor = True
        '
        'frameInputs
        '
        Me.frameInputs.BackColor = System.Drawing.SystemColors.Control
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_15)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_14)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_13)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_12)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_11)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_10)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_9)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_8)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_4)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_0)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_7)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_6)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_5)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_3)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_2)
        Me.frameInputs.Controls.Add(Me._cmdLaserInputState_1)
        Me.frameInputs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameInputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameInputs.Location = New System.Drawing.Point(264, 8)
        Me.frameInputs.Name = "frameInputs"
        Me.frameInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameInputs.Size = New System.Drawing.Size(249, 281)
        Me.frameInputs.TabIndex = 9
        Me.frameInputs.TabStop = False
        Me.frameInputs.Text = "Inputs"
        '
        'frameOutputs
        '
        Me.frameOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_15)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_14)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_13)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_12)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_11)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_10)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_9)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_8)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_1)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_2)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_3)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_5)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_6)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_7)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_0)
        Me.frameOutputs.Controls.Add(Me._cmdLaserOutputState_4)
        Me.frameOutputs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameOutputs.Location = New System.Drawing.Point(8, 8)
        Me.frameOutputs.Name = "frameOutputs"
        Me.frameOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameOutputs.Size = New System.Drawing.Size(249, 281)
        Me.frameOutputs.TabIndex = 0
        Me.frameOutputs.TabStop = False
        Me.frameOutputs.Text = "Outputs"
        '
        'AllowRemoteSelect
        '
        Me.AllowRemoteSelect.AutoSize = True
        Me.AllowRemoteSelect.Location = New System.Drawing.Point(55, 298)
        Me.AllowRemoteSelect.Name = "AllowRemoteSelect"
        Me.AllowRemoteSelect.Size = New System.Drawing.Size(153, 18)
        Me.AllowRemoteSelect.TabIndex = 10
        Me.AllowRemoteSelect.Text = "Enable Remote Pgm Select"
        Me.AllowRemoteSelect.UseVisualStyleBackColor = True
        '
        'InputWordLabel
        '
        Me.InputWordLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InputWordLabel.Location = New System.Drawing.Point(289, 298)
        Me.InputWordLabel.Name = "InputWordLabel"
        Me.InputWordLabel.Size = New System.Drawing.Size(197, 18)
        Me.InputWordLabel.TabIndex = 11
        '
        'frmIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(521, 325)
        Me.Controls.Add(Me.InputWordLabel)
        Me.Controls.Add(Me.AllowRemoteSelect)
        Me.Controls.Add(Me.frameInputs)
        Me.Controls.Add(Me.frameOutputs)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIO"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "IO Status and overrides"
        Me.frameInputs.ResumeLayout(False)
        Me.frameOutputs.ResumeLayout(False)
        CType(Me.cmdLaserInputState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdLaserOutputState, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AllowRemoteSelect As System.Windows.Forms.CheckBox
    Friend WithEvents InputWordLabel As System.Windows.Forms.Label
#End Region 
End Class
