Partial Class VGPTZPatrolOrder

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lb_Presets As System.Windows.Forms.ListBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_MoveUp As System.Windows.Forms.Button
    Friend WithEvents btn_MoveDown As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub 'Dispose

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VGPTZPatrolOrder))
        Me.lb_Presets = New System.Windows.Forms.ListBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_MoveUp = New System.Windows.Forms.Button()
        Me.btn_MoveDown = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lb_Presets
        '
        Me.lb_Presets.Location = New System.Drawing.Point(16, 16)
        Me.lb_Presets.Name = "lb_Presets"
        Me.lb_Presets.Size = New System.Drawing.Size(192, 173)
        Me.lb_Presets.TabIndex = 1
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(216, 200)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "Done"
        '
        'btn_MoveUp
        '
        Me.btn_MoveUp.Location = New System.Drawing.Point(216, 64)
        Me.btn_MoveUp.Name = "btn_MoveUp"
        Me.btn_MoveUp.TabIndex = 2
        Me.btn_MoveUp.Text = "Move Up"
        '
        'btn_MoveDown
        '
        Me.btn_MoveDown.Location = New System.Drawing.Point(216, 112)
        Me.btn_MoveDown.Name = "btn_MoveDown"
        Me.btn_MoveDown.TabIndex = 3
        Me.btn_MoveDown.Text = "Move Down"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(120, 200)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.TabIndex = 5
        Me.btn_Help.Text = "Help"
        '
        'VGPTZPatrolOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(304, 229)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_MoveDown)
        Me.Controls.Add(Me.btn_MoveUp)
        Me.Controls.Add(Me.lb_Presets)
        Me.Controls.Add(Me.btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZPatrolOrder"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Set Preset Order"
        Me.ResumeLayout(False)

	End Sub 'InitializeComponent

End Class 'VGPTZPatrolOrder
