Partial Class VGPTZAutoHome
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txt_AutoHomeDelay As System.Windows.Forms.TextBox
    Friend WithEvents lbl_AutoHomeEnable As System.Windows.Forms.Label
    Friend WithEvents lbl_AutoHomeDelay As System.Windows.Forms.Label
    Friend WithEvents chk_AutoHomeEnable As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_AutoHomeFunction As System.Windows.Forms.Label
    Friend WithEvents rb_GoPreset As System.Windows.Forms.RadioButton
    Friend WithEvents rb_GoPattern As System.Windows.Forms.RadioButton
    Friend WithEvents rb_GoPatrol As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_Preset As System.Windows.Forms.Label
    Friend WithEvents lbl_Patrol As System.Windows.Forms.Label
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents dm_Presets As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_Patrols As System.Windows.Forms.DomainUpDown
    Friend WithEvents rb_GoActivePatrol As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VGPTZAutoHome))
        Me.txt_AutoHomeDelay = New System.Windows.Forms.TextBox
        Me.lbl_AutoHomeEnable = New System.Windows.Forms.Label
        Me.lbl_AutoHomeDelay = New System.Windows.Forms.Label
        Me.chk_AutoHomeEnable = New System.Windows.Forms.CheckBox
        Me.lbl_AutoHomeFunction = New System.Windows.Forms.Label
        Me.rb_GoPreset = New System.Windows.Forms.RadioButton
        Me.rb_GoPattern = New System.Windows.Forms.RadioButton
        Me.rb_GoPatrol = New System.Windows.Forms.RadioButton
        Me.lbl_Preset = New System.Windows.Forms.Label
        Me.lbl_Patrol = New System.Windows.Forms.Label
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.btn_Help = New System.Windows.Forms.Button
        Me.dm_Presets = New System.Windows.Forms.DomainUpDown
        Me.dm_Patrols = New System.Windows.Forms.DomainUpDown
        Me.rb_GoActivePatrol = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'txt_AutoHomeDelay
        '
        Me.txt_AutoHomeDelay.Location = New System.Drawing.Point(160, 48)
        Me.txt_AutoHomeDelay.Name = "txt_AutoHomeDelay"
        Me.txt_AutoHomeDelay.Size = New System.Drawing.Size(40, 20)
        Me.txt_AutoHomeDelay.TabIndex = 2
        Me.txt_AutoHomeDelay.Text = "30"
        '
        'lbl_AutoHomeEnable
        '
        Me.lbl_AutoHomeEnable.Location = New System.Drawing.Point(24, 20)
        Me.lbl_AutoHomeEnable.Name = "lbl_AutoHomeEnable"
        Me.lbl_AutoHomeEnable.Size = New System.Drawing.Size(120, 16)
        Me.lbl_AutoHomeEnable.TabIndex = 69
        Me.lbl_AutoHomeEnable.Text = "Auto Home Enabled:"
        '
        'lbl_AutoHomeDelay
        '
        Me.lbl_AutoHomeDelay.Location = New System.Drawing.Point(24, 50)
        Me.lbl_AutoHomeDelay.Name = "lbl_AutoHomeDelay"
        Me.lbl_AutoHomeDelay.Size = New System.Drawing.Size(136, 16)
        Me.lbl_AutoHomeDelay.TabIndex = 68
        Me.lbl_AutoHomeDelay.Text = "Auto Home Delay (secs):"
        '
        'chk_AutoHomeEnable
        '
        Me.chk_AutoHomeEnable.Location = New System.Drawing.Point(160, 16)
        Me.chk_AutoHomeEnable.Name = "chk_AutoHomeEnable"
        Me.chk_AutoHomeEnable.Size = New System.Drawing.Size(24, 24)
        Me.chk_AutoHomeEnable.TabIndex = 1
        '
        'lbl_AutoHomeFunction
        '
        Me.lbl_AutoHomeFunction.Location = New System.Drawing.Point(24, 88)
        Me.lbl_AutoHomeFunction.Name = "lbl_AutoHomeFunction"
        Me.lbl_AutoHomeFunction.Size = New System.Drawing.Size(120, 16)
        Me.lbl_AutoHomeFunction.TabIndex = 71
        Me.lbl_AutoHomeFunction.Text = "Auto Home Function:"
        '
        'rb_GoPreset
        '
        Me.rb_GoPreset.Location = New System.Drawing.Point(24, 108)
        Me.rb_GoPreset.Name = "rb_GoPreset"
        Me.rb_GoPreset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_GoPreset.Size = New System.Drawing.Size(96, 24)
        Me.rb_GoPreset.TabIndex = 3
        Me.rb_GoPreset.Text = "Go to Preset"
        '
        'rb_GoPattern
        '
        Me.rb_GoPattern.Location = New System.Drawing.Point(24, 138)
        Me.rb_GoPattern.Name = "rb_GoPattern"
        Me.rb_GoPattern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_GoPattern.Size = New System.Drawing.Size(96, 24)
        Me.rb_GoPattern.TabIndex = 5
        Me.rb_GoPattern.Text = "Start Pattern"
        '
        'rb_GoPatrol
        '
        Me.rb_GoPatrol.Location = New System.Drawing.Point(24, 166)
        Me.rb_GoPatrol.Name = "rb_GoPatrol"
        Me.rb_GoPatrol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_GoPatrol.Size = New System.Drawing.Size(112, 24)
        Me.rb_GoPatrol.TabIndex = 6
        Me.rb_GoPatrol.Text = "Start Patrol"
        '
        'lbl_Preset
        '
        Me.lbl_Preset.Location = New System.Drawing.Point(176, 112)
        Me.lbl_Preset.Name = "lbl_Preset"
        Me.lbl_Preset.Size = New System.Drawing.Size(48, 16)
        Me.lbl_Preset.TabIndex = 76
        Me.lbl_Preset.Text = "Presets:"
        '
        'lbl_Patrol
        '
        Me.lbl_Patrol.Location = New System.Drawing.Point(176, 170)
        Me.lbl_Patrol.Name = "lbl_Patrol"
        Me.lbl_Patrol.Size = New System.Drawing.Size(48, 16)
        Me.lbl_Patrol.TabIndex = 78
        Me.lbl_Patrol.Text = "Patrols:"
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(168, 240)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.TabIndex = 8
        Me.btn_OK.Text = "OK"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(264, 240)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.TabIndex = 9
        Me.btn_Cancel.Text = "Cancel"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(72, 240)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.TabIndex = 10
        Me.btn_Help.Text = "Help"
        '
        'dm_Presets
        '
        Me.dm_Presets.Location = New System.Drawing.Point(224, 110)
        Me.dm_Presets.Name = "dm_Presets"
        Me.dm_Presets.TabIndex = 79
        '
        'dm_Patrols
        '
        Me.dm_Patrols.Location = New System.Drawing.Point(224, 168)
        Me.dm_Patrols.Name = "dm_Patrols"
        Me.dm_Patrols.TabIndex = 80
        '
        'rb_GoActivePatrol
        '
        Me.rb_GoActivePatrol.Location = New System.Drawing.Point(24, 198)
        Me.rb_GoActivePatrol.Name = "rb_GoActivePatrol"
        Me.rb_GoActivePatrol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_GoActivePatrol.Size = New System.Drawing.Size(144, 24)
        Me.rb_GoActivePatrol.TabIndex = 81
        Me.rb_GoActivePatrol.Text = "Start Active Patrol"
        Me.rb_GoActivePatrol.Visible = False
        '
        'VGPTZAutoHome
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 277)
        Me.Controls.Add(Me.rb_GoActivePatrol)
        Me.Controls.Add(Me.dm_Patrols)
        Me.Controls.Add(Me.dm_Presets)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.lbl_Patrol)
        Me.Controls.Add(Me.lbl_Preset)
        Me.Controls.Add(Me.rb_GoPatrol)
        Me.Controls.Add(Me.rb_GoPattern)
        Me.Controls.Add(Me.rb_GoPreset)
        Me.Controls.Add(Me.lbl_AutoHomeFunction)
        Me.Controls.Add(Me.txt_AutoHomeDelay)
        Me.Controls.Add(Me.lbl_AutoHomeEnable)
        Me.Controls.Add(Me.lbl_AutoHomeDelay)
        Me.Controls.Add(Me.chk_AutoHomeEnable)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZAutoHome"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Setup PTZ Auto Home"
        Me.ResumeLayout(False)

    End Sub

End Class
