Partial Public Class VGPTZEditPatrol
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
    Friend WithEvents lbl_EnableTrigger As System.Windows.Forms.Label
    Friend WithEvents chk_EnableTrigger As System.Windows.Forms.CheckBox
    Friend WithEvents txt_TriggerFile As System.Windows.Forms.TextBox
    Friend WithEvents lbl_TriggerFile As System.Windows.Forms.Label
    Friend WithEvents lbl_Days As System.Windows.Forms.Label
    Friend WithEvents chk_Monday As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Tuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Wednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Thursday As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Friday As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Saturday As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Sunday As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Select As System.Windows.Forms.Button
    Friend WithEvents dlg_File As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents lbl_AutoHomeFunction As System.Windows.Forms.Label
    Friend WithEvents lbl_EnableSchedule As System.Windows.Forms.Label
    Friend WithEvents rb_InactiveFixed As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ActiveFixed As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dm_ActiveOffsetMinutes As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_ActiveOffset As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_ActiveSun As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_InactiveHours As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_ActiveHours As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_InactiveSun As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_InactiveOffset As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_InactiveOffsetMinutes As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_ActiveMinutes As System.Windows.Forms.DomainUpDown
    Friend WithEvents dm_InactiveMinutes As System.Windows.Forms.DomainUpDown
    Friend WithEvents lbl_ActiveOffsetMinutes As System.Windows.Forms.Label
    Friend WithEvents lbl_InactiveOffsetMinutes As System.Windows.Forms.Label
    Friend WithEvents lbl_ActiveHours As System.Windows.Forms.Label
    Friend WithEvents lbl_InactiveHours As System.Windows.Forms.Label
    Friend WithEvents lbl_ActiveMinutes As System.Windows.Forms.Label
    Friend WithEvents lbl_InactiveMinutes As System.Windows.Forms.Label
    Friend WithEvents chk_EnableSchedule As System.Windows.Forms.CheckBox
    Friend WithEvents rb_ActiveSun As System.Windows.Forms.RadioButton
    Friend WithEvents rb_InactiveSun As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_PatrolName As System.Windows.Forms.Label
    Friend WithEvents lbltxt_PatrolName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VGPTZEditPatrol))
        Me.dm_InactiveHours = New System.Windows.Forms.DomainUpDown
        Me.dm_ActiveHours = New System.Windows.Forms.DomainUpDown
        Me.btn_Help = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.btn_OK = New System.Windows.Forms.Button
        Me.rb_InactiveFixed = New System.Windows.Forms.RadioButton
        Me.rb_ActiveSun = New System.Windows.Forms.RadioButton
        Me.rb_ActiveFixed = New System.Windows.Forms.RadioButton
        Me.lbl_AutoHomeFunction = New System.Windows.Forms.Label
        Me.lbl_EnableSchedule = New System.Windows.Forms.Label
        Me.chk_EnableSchedule = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dm_ActiveOffsetMinutes = New System.Windows.Forms.DomainUpDown
        Me.dm_ActiveOffset = New System.Windows.Forms.DomainUpDown
        Me.dm_ActiveSun = New System.Windows.Forms.DomainUpDown
        Me.dm_InactiveSun = New System.Windows.Forms.DomainUpDown
        Me.dm_InactiveOffset = New System.Windows.Forms.DomainUpDown
        Me.dm_InactiveOffsetMinutes = New System.Windows.Forms.DomainUpDown
        Me.rb_InactiveSun = New System.Windows.Forms.RadioButton
        Me.dm_ActiveMinutes = New System.Windows.Forms.DomainUpDown
        Me.dm_InactiveMinutes = New System.Windows.Forms.DomainUpDown
        Me.lbl_ActiveOffsetMinutes = New System.Windows.Forms.Label
        Me.lbl_InactiveOffsetMinutes = New System.Windows.Forms.Label
        Me.lbl_ActiveHours = New System.Windows.Forms.Label
        Me.lbl_InactiveHours = New System.Windows.Forms.Label
        Me.lbl_ActiveMinutes = New System.Windows.Forms.Label
        Me.lbl_InactiveMinutes = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lbl_PatrolName = New System.Windows.Forms.Label
        Me.lbltxt_PatrolName = New System.Windows.Forms.Label
        Me.lbl_EnableTrigger = New System.Windows.Forms.Label
        Me.chk_EnableTrigger = New System.Windows.Forms.CheckBox
        Me.txt_TriggerFile = New System.Windows.Forms.TextBox
        Me.lbl_TriggerFile = New System.Windows.Forms.Label
        Me.lbl_Days = New System.Windows.Forms.Label
        Me.chk_Monday = New System.Windows.Forms.CheckBox
        Me.chk_Tuesday = New System.Windows.Forms.CheckBox
        Me.chk_Wednesday = New System.Windows.Forms.CheckBox
        Me.chk_Thursday = New System.Windows.Forms.CheckBox
        Me.chk_Friday = New System.Windows.Forms.CheckBox
        Me.chk_Saturday = New System.Windows.Forms.CheckBox
        Me.chk_Sunday = New System.Windows.Forms.CheckBox
        Me.btn_Select = New System.Windows.Forms.Button
        Me.dlg_File = New System.Windows.Forms.OpenFileDialog
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dm_InactiveHours
        '
        Me.dm_InactiveHours.Location = New System.Drawing.Point(152, 258)
        Me.dm_InactiveHours.Name = "dm_InactiveHours"
        Me.dm_InactiveHours.ReadOnly = True
        Me.dm_InactiveHours.Size = New System.Drawing.Size(72, 20)
        Me.dm_InactiveHours.TabIndex = 96
        '
        'dm_ActiveHours
        '
        Me.dm_ActiveHours.Location = New System.Drawing.Point(152, 154)
        Me.dm_ActiveHours.Name = "dm_ActiveHours"
        Me.dm_ActiveHours.ReadOnly = True
        Me.dm_ActiveHours.Size = New System.Drawing.Size(72, 20)
        Me.dm_ActiveHours.TabIndex = 95
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(224, 330)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.btn_Help.TabIndex = 89
        Me.btn_Help.Text = "Help"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(416, 330)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 88
        Me.btn_Cancel.Text = "Cancel"
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(320, 330)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 87
        Me.btn_OK.Text = "OK"
        '
        'rb_InactiveFixed
        '
        Me.rb_InactiveFixed.Location = New System.Drawing.Point(16, 34)
        Me.rb_InactiveFixed.Name = "rb_InactiveFixed"
        Me.rb_InactiveFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_InactiveFixed.Size = New System.Drawing.Size(112, 24)
        Me.rb_InactiveFixed.TabIndex = 86
        Me.rb_InactiveFixed.Text = "At fixed time:"
        '
        'rb_ActiveSun
        '
        Me.rb_ActiveSun.Location = New System.Drawing.Point(16, 66)
        Me.rb_ActiveSun.Name = "rb_ActiveSun"
        Me.rb_ActiveSun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_ActiveSun.Size = New System.Drawing.Size(128, 24)
        Me.rb_ActiveSun.TabIndex = 85
        Me.rb_ActiveSun.Text = "At Sunrise/Sunset"
        '
        'rb_ActiveFixed
        '
        Me.rb_ActiveFixed.Location = New System.Drawing.Point(16, 34)
        Me.rb_ActiveFixed.Name = "rb_ActiveFixed"
        Me.rb_ActiveFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_ActiveFixed.Size = New System.Drawing.Size(96, 24)
        Me.rb_ActiveFixed.TabIndex = 84
        Me.rb_ActiveFixed.Text = "At fixed time:"
        '
        'lbl_AutoHomeFunction
        '
        Me.lbl_AutoHomeFunction.Location = New System.Drawing.Point(16, 16)
        Me.lbl_AutoHomeFunction.Name = "lbl_AutoHomeFunction"
        Me.lbl_AutoHomeFunction.Size = New System.Drawing.Size(120, 16)
        Me.lbl_AutoHomeFunction.TabIndex = 92
        Me.lbl_AutoHomeFunction.Text = "Set Patrol Active:"
        '
        'lbl_EnableSchedule
        '
        Me.lbl_EnableSchedule.Location = New System.Drawing.Point(16, 65)
        Me.lbl_EnableSchedule.Name = "lbl_EnableSchedule"
        Me.lbl_EnableSchedule.Size = New System.Drawing.Size(148, 16)
        Me.lbl_EnableSchedule.TabIndex = 91
        Me.lbl_EnableSchedule.Text = "Enable Patrol Schedule :"
        '
        'chk_EnableSchedule
        '
        Me.chk_EnableSchedule.Location = New System.Drawing.Point(164, 60)
        Me.chk_EnableSchedule.Name = "chk_EnableSchedule"
        Me.chk_EnableSchedule.Size = New System.Drawing.Size(24, 24)
        Me.chk_EnableSchedule.TabIndex = 82
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 238)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "Set Patrol Inactive:"
        '
        'dm_ActiveOffsetMinutes
        '
        Me.dm_ActiveOffsetMinutes.Location = New System.Drawing.Point(152, 186)
        Me.dm_ActiveOffsetMinutes.Name = "dm_ActiveOffsetMinutes"
        Me.dm_ActiveOffsetMinutes.ReadOnly = True
        Me.dm_ActiveOffsetMinutes.Size = New System.Drawing.Size(72, 20)
        Me.dm_ActiveOffsetMinutes.TabIndex = 100
        '
        'dm_ActiveOffset
        '
        Me.dm_ActiveOffset.Location = New System.Drawing.Point(280, 186)
        Me.dm_ActiveOffset.Name = "dm_ActiveOffset"
        Me.dm_ActiveOffset.ReadOnly = True
        Me.dm_ActiveOffset.Size = New System.Drawing.Size(72, 20)
        Me.dm_ActiveOffset.TabIndex = 101
        '
        'dm_ActiveSun
        '
        Me.dm_ActiveSun.Location = New System.Drawing.Point(376, 186)
        Me.dm_ActiveSun.Name = "dm_ActiveSun"
        Me.dm_ActiveSun.ReadOnly = True
        Me.dm_ActiveSun.Size = New System.Drawing.Size(120, 20)
        Me.dm_ActiveSun.TabIndex = 102
        '
        'dm_InactiveSun
        '
        Me.dm_InactiveSun.Location = New System.Drawing.Point(376, 290)
        Me.dm_InactiveSun.Name = "dm_InactiveSun"
        Me.dm_InactiveSun.ReadOnly = True
        Me.dm_InactiveSun.Size = New System.Drawing.Size(120, 20)
        Me.dm_InactiveSun.TabIndex = 106
        '
        'dm_InactiveOffset
        '
        Me.dm_InactiveOffset.Location = New System.Drawing.Point(280, 290)
        Me.dm_InactiveOffset.Name = "dm_InactiveOffset"
        Me.dm_InactiveOffset.ReadOnly = True
        Me.dm_InactiveOffset.Size = New System.Drawing.Size(72, 20)
        Me.dm_InactiveOffset.TabIndex = 105
        '
        'dm_InactiveOffsetMinutes
        '
        Me.dm_InactiveOffsetMinutes.Location = New System.Drawing.Point(152, 290)
        Me.dm_InactiveOffsetMinutes.Name = "dm_InactiveOffsetMinutes"
        Me.dm_InactiveOffsetMinutes.ReadOnly = True
        Me.dm_InactiveOffsetMinutes.Size = New System.Drawing.Size(72, 20)
        Me.dm_InactiveOffsetMinutes.TabIndex = 104
        '
        'rb_InactiveSun
        '
        Me.rb_InactiveSun.Location = New System.Drawing.Point(16, 66)
        Me.rb_InactiveSun.Name = "rb_InactiveSun"
        Me.rb_InactiveSun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb_InactiveSun.Size = New System.Drawing.Size(128, 24)
        Me.rb_InactiveSun.TabIndex = 103
        Me.rb_InactiveSun.Text = "At Sunrise/Sunset"
        '
        'dm_ActiveMinutes
        '
        Me.dm_ActiveMinutes.Location = New System.Drawing.Point(280, 154)
        Me.dm_ActiveMinutes.Name = "dm_ActiveMinutes"
        Me.dm_ActiveMinutes.ReadOnly = True
        Me.dm_ActiveMinutes.Size = New System.Drawing.Size(72, 20)
        Me.dm_ActiveMinutes.TabIndex = 107
        '
        'dm_InactiveMinutes
        '
        Me.dm_InactiveMinutes.Location = New System.Drawing.Point(280, 258)
        Me.dm_InactiveMinutes.Name = "dm_InactiveMinutes"
        Me.dm_InactiveMinutes.ReadOnly = True
        Me.dm_InactiveMinutes.Size = New System.Drawing.Size(72, 20)
        Me.dm_InactiveMinutes.TabIndex = 108
        '
        'lbl_ActiveOffsetMinutes
        '
        Me.lbl_ActiveOffsetMinutes.Location = New System.Drawing.Point(224, 194)
        Me.lbl_ActiveOffsetMinutes.Name = "lbl_ActiveOffsetMinutes"
        Me.lbl_ActiveOffsetMinutes.Size = New System.Drawing.Size(44, 16)
        Me.lbl_ActiveOffsetMinutes.TabIndex = 109
        Me.lbl_ActiveOffsetMinutes.Text = "minutes"
        '
        'lbl_InactiveOffsetMinutes
        '
        Me.lbl_InactiveOffsetMinutes.Location = New System.Drawing.Point(224, 298)
        Me.lbl_InactiveOffsetMinutes.Name = "lbl_InactiveOffsetMinutes"
        Me.lbl_InactiveOffsetMinutes.Size = New System.Drawing.Size(44, 16)
        Me.lbl_InactiveOffsetMinutes.TabIndex = 110
        Me.lbl_InactiveOffsetMinutes.Text = "minutes"
        '
        'lbl_ActiveHours
        '
        Me.lbl_ActiveHours.Location = New System.Drawing.Point(224, 162)
        Me.lbl_ActiveHours.Name = "lbl_ActiveHours"
        Me.lbl_ActiveHours.Size = New System.Drawing.Size(44, 16)
        Me.lbl_ActiveHours.TabIndex = 111
        Me.lbl_ActiveHours.Text = "hours"
        '
        'lbl_InactiveHours
        '
        Me.lbl_InactiveHours.Location = New System.Drawing.Point(224, 266)
        Me.lbl_InactiveHours.Name = "lbl_InactiveHours"
        Me.lbl_InactiveHours.Size = New System.Drawing.Size(44, 16)
        Me.lbl_InactiveHours.TabIndex = 112
        Me.lbl_InactiveHours.Text = "hours"
        '
        'lbl_ActiveMinutes
        '
        Me.lbl_ActiveMinutes.Location = New System.Drawing.Point(352, 162)
        Me.lbl_ActiveMinutes.Name = "lbl_ActiveMinutes"
        Me.lbl_ActiveMinutes.Size = New System.Drawing.Size(44, 16)
        Me.lbl_ActiveMinutes.TabIndex = 113
        Me.lbl_ActiveMinutes.Text = "minutes"
        '
        'lbl_InactiveMinutes
        '
        Me.lbl_InactiveMinutes.Location = New System.Drawing.Point(352, 266)
        Me.lbl_InactiveMinutes.Name = "lbl_InactiveMinutes"
        Me.lbl_InactiveMinutes.Size = New System.Drawing.Size(44, 16)
        Me.lbl_InactiveMinutes.TabIndex = 114
        Me.lbl_InactiveMinutes.Text = "minutes"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb_ActiveFixed)
        Me.Panel1.Controls.Add(Me.rb_ActiveSun)
        Me.Panel1.Controls.Add(Me.lbl_AutoHomeFunction)
        Me.Panel1.Location = New System.Drawing.Point(0, 116)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(152, 102)
        Me.Panel1.TabIndex = 115
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rb_InactiveFixed)
        Me.Panel2.Controls.Add(Me.rb_InactiveSun)
        Me.Panel2.Location = New System.Drawing.Point(0, 224)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(152, 98)
        Me.Panel2.TabIndex = 116
        '
        'lbl_PatrolName
        '
        Me.lbl_PatrolName.Location = New System.Drawing.Point(16, 8)
        Me.lbl_PatrolName.Name = "lbl_PatrolName"
        Me.lbl_PatrolName.Size = New System.Drawing.Size(80, 16)
        Me.lbl_PatrolName.TabIndex = 117
        Me.lbl_PatrolName.Text = "Patrol Name:"
        '
        'lbltxt_PatrolName
        '
        Me.lbltxt_PatrolName.Location = New System.Drawing.Point(112, 8)
        Me.lbltxt_PatrolName.Name = "lbltxt_PatrolName"
        Me.lbltxt_PatrolName.Size = New System.Drawing.Size(344, 16)
        Me.lbltxt_PatrolName.TabIndex = 118
        '
        'lbl_EnableTrigger
        '
        Me.lbl_EnableTrigger.Location = New System.Drawing.Point(16, 36)
        Me.lbl_EnableTrigger.Name = "lbl_EnableTrigger"
        Me.lbl_EnableTrigger.Size = New System.Drawing.Size(148, 16)
        Me.lbl_EnableTrigger.TabIndex = 120
        Me.lbl_EnableTrigger.Text = "Enable Patrol File Trigger :"
        '
        'chk_EnableTrigger
        '
        Me.chk_EnableTrigger.Location = New System.Drawing.Point(164, 30)
        Me.chk_EnableTrigger.Name = "chk_EnableTrigger"
        Me.chk_EnableTrigger.Size = New System.Drawing.Size(24, 24)
        Me.chk_EnableTrigger.TabIndex = 119
        '
        'txt_TriggerFile
        '
        Me.txt_TriggerFile.Location = New System.Drawing.Point(279, 30)
        Me.txt_TriggerFile.Name = "txt_TriggerFile"
        Me.txt_TriggerFile.Size = New System.Drawing.Size(217, 20)
        Me.txt_TriggerFile.TabIndex = 121
        '
        'lbl_TriggerFile
        '
        Me.lbl_TriggerFile.Location = New System.Drawing.Point(185, 34)
        Me.lbl_TriggerFile.Name = "lbl_TriggerFile"
        Me.lbl_TriggerFile.Size = New System.Drawing.Size(88, 16)
        Me.lbl_TriggerFile.TabIndex = 122
        Me.lbl_TriggerFile.Text = "Server File Path:"
        '
        'lbl_Days
        '
        Me.lbl_Days.Location = New System.Drawing.Point(16, 97)
        Me.lbl_Days.Name = "lbl_Days"
        Me.lbl_Days.Size = New System.Drawing.Size(94, 16)
        Me.lbl_Days.TabIndex = 123
        Me.lbl_Days.Text = "Days of Week:"
        '
        'chk_Monday
        '
        Me.chk_Monday.Location = New System.Drawing.Point(116, 92)
        Me.chk_Monday.Name = "chk_Monday"
        Me.chk_Monday.Size = New System.Drawing.Size(61, 24)
        Me.chk_Monday.TabIndex = 124
        Me.chk_Monday.Text = "Mon"
        '
        'chk_Tuesday
        '
        Me.chk_Tuesday.Location = New System.Drawing.Point(177, 92)
        Me.chk_Tuesday.Name = "chk_Tuesday"
        Me.chk_Tuesday.Size = New System.Drawing.Size(53, 24)
        Me.chk_Tuesday.TabIndex = 125
        Me.chk_Tuesday.Text = "Tue"
        '
        'chk_Wednesday
        '
        Me.chk_Wednesday.Location = New System.Drawing.Point(230, 92)
        Me.chk_Wednesday.Name = "chk_Wednesday"
        Me.chk_Wednesday.Size = New System.Drawing.Size(53, 24)
        Me.chk_Wednesday.TabIndex = 126
        Me.chk_Wednesday.Text = "Wed"
        '
        'chk_Thursday
        '
        Me.chk_Thursday.Location = New System.Drawing.Point(283, 92)
        Me.chk_Thursday.Name = "chk_Thursday"
        Me.chk_Thursday.Size = New System.Drawing.Size(53, 24)
        Me.chk_Thursday.TabIndex = 127
        Me.chk_Thursday.Text = "Thur"
        '
        'chk_Friday
        '
        Me.chk_Friday.Location = New System.Drawing.Point(336, 92)
        Me.chk_Friday.Name = "chk_Friday"
        Me.chk_Friday.Size = New System.Drawing.Size(53, 24)
        Me.chk_Friday.TabIndex = 128
        Me.chk_Friday.Text = "Fri"
        '
        'chk_Saturday
        '
        Me.chk_Saturday.Location = New System.Drawing.Point(389, 92)
        Me.chk_Saturday.Name = "chk_Saturday"
        Me.chk_Saturday.Size = New System.Drawing.Size(53, 24)
        Me.chk_Saturday.TabIndex = 129
        Me.chk_Saturday.Text = "Sat"
        '
        'chk_Sunday
        '
        Me.chk_Sunday.Location = New System.Drawing.Point(442, 92)
        Me.chk_Sunday.Name = "chk_Sunday"
        Me.chk_Sunday.Size = New System.Drawing.Size(53, 24)
        Me.chk_Sunday.TabIndex = 130
        Me.chk_Sunday.Text = "Sun"
        '
        'btn_Select
        '
        Me.btn_Select.Location = New System.Drawing.Point(407, 56)
        Me.btn_Select.Name = "btn_Select"
        Me.btn_Select.Size = New System.Drawing.Size(89, 23)
        Me.btn_Select.TabIndex = 131
        Me.btn_Select.Text = "Select File"
        '
        'dlg_File
        '
        Me.dlg_File.RestoreDirectory = True
        Me.dlg_File.ShowReadOnly = True
        Me.dlg_File.Title = "Select Trigger File"
        '
        'VGPTZEditPatrol
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 359)
        Me.Controls.Add(Me.btn_Select)
        Me.Controls.Add(Me.chk_Sunday)
        Me.Controls.Add(Me.chk_Saturday)
        Me.Controls.Add(Me.chk_Friday)
        Me.Controls.Add(Me.chk_Thursday)
        Me.Controls.Add(Me.chk_Wednesday)
        Me.Controls.Add(Me.chk_Tuesday)
        Me.Controls.Add(Me.chk_Monday)
        Me.Controls.Add(Me.lbl_Days)
        Me.Controls.Add(Me.lbl_TriggerFile)
        Me.Controls.Add(Me.txt_TriggerFile)
        Me.Controls.Add(Me.lbl_EnableTrigger)
        Me.Controls.Add(Me.chk_EnableTrigger)
        Me.Controls.Add(Me.lbltxt_PatrolName)
        Me.Controls.Add(Me.lbl_PatrolName)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_InactiveMinutes)
        Me.Controls.Add(Me.lbl_ActiveMinutes)
        Me.Controls.Add(Me.lbl_InactiveHours)
        Me.Controls.Add(Me.lbl_ActiveHours)
        Me.Controls.Add(Me.lbl_InactiveOffsetMinutes)
        Me.Controls.Add(Me.lbl_ActiveOffsetMinutes)
        Me.Controls.Add(Me.dm_InactiveMinutes)
        Me.Controls.Add(Me.dm_ActiveMinutes)
        Me.Controls.Add(Me.dm_InactiveSun)
        Me.Controls.Add(Me.dm_InactiveOffset)
        Me.Controls.Add(Me.dm_InactiveOffsetMinutes)
        Me.Controls.Add(Me.dm_ActiveSun)
        Me.Controls.Add(Me.dm_ActiveOffset)
        Me.Controls.Add(Me.dm_ActiveOffsetMinutes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dm_InactiveHours)
        Me.Controls.Add(Me.dm_ActiveHours)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.lbl_EnableSchedule)
        Me.Controls.Add(Me.chk_EnableSchedule)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZEditPatrol"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Edit Patrol Schedule"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
