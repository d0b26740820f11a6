Partial Class VGPTZProgramPelcoP
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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
	Friend WithEvents btn_Stop As System.Windows.Forms.Button
	Friend WithEvents btn_Right As System.Windows.Forms.Button
	Friend WithEvents btn_Left As System.Windows.Forms.Button
	Friend WithEvents btn_Down As System.Windows.Forms.Button
	Friend WithEvents btn_Up As System.Windows.Forms.Button
	Friend WithEvents btn_Done As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents btn_Num2 As System.Windows.Forms.Button
	Friend WithEvents btn_Num1 As System.Windows.Forms.Button
	Friend WithEvents btn_Num3 As System.Windows.Forms.Button
	Friend WithEvents btn_Num4 As System.Windows.Forms.Button
	Friend WithEvents btn_Num5 As System.Windows.Forms.Button
	Friend WithEvents lbl_Cursor As System.Windows.Forms.Label
	Friend WithEvents btn_Num6 As System.Windows.Forms.Button
	Friend WithEvents btn_Num9 As System.Windows.Forms.Button
	Friend WithEvents btn_Num7 As System.Windows.Forms.Button
	Friend WithEvents btn_Num8 As System.Windows.Forms.Button
    Friend WithEvents btn_Num0 As System.Windows.Forms.Button
	Friend WithEvents btn_Menu As System.Windows.Forms.Button
	Friend WithEvents btn_Enter As System.Windows.Forms.Button
	Friend WithEvents btn_Escape As System.Windows.Forms.Button
	Friend WithEvents btn_Help As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VGPTZProgramPelcoP))
        Me.btn_Num2 = New System.Windows.Forms.Button
        Me.btn_Stop = New System.Windows.Forms.Button
        Me.btn_Right = New System.Windows.Forms.Button
        Me.btn_Left = New System.Windows.Forms.Button
        Me.btn_Down = New System.Windows.Forms.Button
        Me.btn_Up = New System.Windows.Forms.Button
        Me.btn_Menu = New System.Windows.Forms.Button
        Me.btn_Help = New System.Windows.Forms.Button
        Me.btn_Num1 = New System.Windows.Forms.Button
        Me.btn_Num3 = New System.Windows.Forms.Button
        Me.btn_Num6 = New System.Windows.Forms.Button
        Me.btn_Num4 = New System.Windows.Forms.Button
        Me.btn_Num5 = New System.Windows.Forms.Button
        Me.btn_Num9 = New System.Windows.Forms.Button
        Me.btn_Num7 = New System.Windows.Forms.Button
        Me.btn_Num8 = New System.Windows.Forms.Button
        Me.btn_Enter = New System.Windows.Forms.Button
        Me.btn_Escape = New System.Windows.Forms.Button
        Me.btn_Num0 = New System.Windows.Forms.Button
        Me.btn_Done = New System.Windows.Forms.Button
        Me.lbl_Cursor = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btn_Num2
        '
        Me.btn_Num2.Location = New System.Drawing.Point(88, 168)
        Me.btn_Num2.Name = "btn_Num2"
        Me.btn_Num2.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num2.TabIndex = 7
        Me.btn_Num2.Text = "2"
        '
        'btn_Stop
        '
        Me.btn_Stop.Location = New System.Drawing.Point(80, 80)
        Me.btn_Stop.Name = "btn_Stop"
        Me.btn_Stop.Size = New System.Drawing.Size(46, 23)
        Me.btn_Stop.TabIndex = 4
        Me.btn_Stop.Text = "Stop"
        '
        'btn_Right
        '
        Me.btn_Right.Location = New System.Drawing.Point(144, 80)
        Me.btn_Right.Name = "btn_Right"
        Me.btn_Right.Size = New System.Drawing.Size(46, 23)
        Me.btn_Right.TabIndex = 5
        Me.btn_Right.Text = "Right"
        '
        'btn_Left
        '
        Me.btn_Left.Location = New System.Drawing.Point(16, 80)
        Me.btn_Left.Name = "btn_Left"
        Me.btn_Left.Size = New System.Drawing.Size(46, 23)
        Me.btn_Left.TabIndex = 3
        Me.btn_Left.Text = "Left"
        '
        'btn_Down
        '
        Me.btn_Down.Location = New System.Drawing.Point(80, 128)
        Me.btn_Down.Name = "btn_Down"
        Me.btn_Down.Size = New System.Drawing.Size(46, 23)
        Me.btn_Down.TabIndex = 2
        Me.btn_Down.Text = "Down"
        '
        'btn_Up
        '
        Me.btn_Up.Location = New System.Drawing.Point(80, 32)
        Me.btn_Up.Name = "btn_Up"
        Me.btn_Up.Size = New System.Drawing.Size(46, 23)
        Me.btn_Up.TabIndex = 1
        Me.btn_Up.Text = "Up"
        '
        'btn_Menu
        '
        Me.btn_Menu.Location = New System.Drawing.Point(232, 248)
        Me.btn_Menu.Name = "btn_Menu"
        Me.btn_Menu.Size = New System.Drawing.Size(96, 23)
        Me.btn_Menu.TabIndex = 18
        Me.btn_Menu.Text = "Menu"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(232, 208)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(96, 23)
        Me.btn_Help.TabIndex = 20
        Me.btn_Help.Text = "Help"
        '
        'btn_Num1
        '
        Me.btn_Num1.Location = New System.Drawing.Point(16, 168)
        Me.btn_Num1.Name = "btn_Num1"
        Me.btn_Num1.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num1.TabIndex = 6
        Me.btn_Num1.Text = "1"
        '
        'btn_Num3
        '
        Me.btn_Num3.Location = New System.Drawing.Point(160, 168)
        Me.btn_Num3.Name = "btn_Num3"
        Me.btn_Num3.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num3.TabIndex = 8
        Me.btn_Num3.Text = "3"
        '
        'btn_Num6
        '
        Me.btn_Num6.Location = New System.Drawing.Point(160, 208)
        Me.btn_Num6.Name = "btn_Num6"
        Me.btn_Num6.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num6.TabIndex = 11
        Me.btn_Num6.Text = "6"
        '
        'btn_Num4
        '
        Me.btn_Num4.Location = New System.Drawing.Point(16, 208)
        Me.btn_Num4.Name = "btn_Num4"
        Me.btn_Num4.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num4.TabIndex = 9
        Me.btn_Num4.Text = "4"
        '
        'btn_Num5
        '
        Me.btn_Num5.Location = New System.Drawing.Point(88, 208)
        Me.btn_Num5.Name = "btn_Num5"
        Me.btn_Num5.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num5.TabIndex = 10
        Me.btn_Num5.Text = "5"
        '
        'btn_Num9
        '
        Me.btn_Num9.Location = New System.Drawing.Point(160, 248)
        Me.btn_Num9.Name = "btn_Num9"
        Me.btn_Num9.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num9.TabIndex = 14
        Me.btn_Num9.Text = "9"
        '
        'btn_Num7
        '
        Me.btn_Num7.Location = New System.Drawing.Point(16, 248)
        Me.btn_Num7.Name = "btn_Num7"
        Me.btn_Num7.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num7.TabIndex = 12
        Me.btn_Num7.Text = "7"
        '
        'btn_Num8
        '
        Me.btn_Num8.Location = New System.Drawing.Point(88, 248)
        Me.btn_Num8.Name = "btn_Num8"
        Me.btn_Num8.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num8.TabIndex = 13
        Me.btn_Num8.Text = "8"
        '
        'btn_Enter
        '
        Me.btn_Enter.Location = New System.Drawing.Point(160, 288)
        Me.btn_Enter.Name = "btn_Enter"
        Me.btn_Enter.Size = New System.Drawing.Size(56, 23)
        Me.btn_Enter.TabIndex = 17
        Me.btn_Enter.Text = "Enter"
        '
        'btn_Escape
        '
        Me.btn_Escape.Location = New System.Drawing.Point(16, 288)
        Me.btn_Escape.Name = "btn_Escape"
        Me.btn_Escape.Size = New System.Drawing.Size(56, 23)
        Me.btn_Escape.TabIndex = 15
        Me.btn_Escape.Text = "ESC"
        '
        'btn_Num0
        '
        Me.btn_Num0.Location = New System.Drawing.Point(88, 288)
        Me.btn_Num0.Name = "btn_Num0"
        Me.btn_Num0.Size = New System.Drawing.Size(56, 23)
        Me.btn_Num0.TabIndex = 16
        Me.btn_Num0.Text = "0"
        '
        'btn_Done
        '
        Me.btn_Done.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_Done.Location = New System.Drawing.Point(232, 288)
        Me.btn_Done.Name = "btn_Done"
        Me.btn_Done.Size = New System.Drawing.Size(96, 23)
        Me.btn_Done.TabIndex = 19
        Me.btn_Done.Text = "Done"
        '
        'lbl_Cursor
        '
        Me.lbl_Cursor.Location = New System.Drawing.Point(64, 8)
        Me.lbl_Cursor.Name = "lbl_Cursor"
        Me.lbl_Cursor.Size = New System.Drawing.Size(88, 16)
        Me.lbl_Cursor.TabIndex = 64
        Me.lbl_Cursor.Text = "Cursor Control"
        '
        'VGPTZProgramPelcoP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(352, 333)
        Me.Controls.Add(Me.lbl_Cursor)
        Me.Controls.Add(Me.btn_Done)
        Me.Controls.Add(Me.btn_Enter)
        Me.Controls.Add(Me.btn_Escape)
        Me.Controls.Add(Me.btn_Num0)
        Me.Controls.Add(Me.btn_Num9)
        Me.Controls.Add(Me.btn_Num7)
        Me.Controls.Add(Me.btn_Num8)
        Me.Controls.Add(Me.btn_Num6)
        Me.Controls.Add(Me.btn_Num4)
        Me.Controls.Add(Me.btn_Num5)
        Me.Controls.Add(Me.btn_Num3)
        Me.Controls.Add(Me.btn_Num1)
        Me.Controls.Add(Me.btn_Num2)
        Me.Controls.Add(Me.btn_Stop)
        Me.Controls.Add(Me.btn_Right)
        Me.Controls.Add(Me.btn_Left)
        Me.Controls.Add(Me.btn_Down)
        Me.Controls.Add(Me.btn_Up)
        Me.Controls.Add(Me.btn_Menu)
        Me.Controls.Add(Me.btn_Help)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZProgramPelcoP"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Program Pelco-P"
        Me.ResumeLayout(False)

    End Sub

End Class
