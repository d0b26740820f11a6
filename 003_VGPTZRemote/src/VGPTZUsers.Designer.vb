Partial Class VGPTZUsers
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents txt_Username As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Password As System.Windows.Forms.Label
    Friend WithEvents lbl_Username As System.Windows.Forms.Label
    Friend WithEvents lbl_Confirm As System.Windows.Forms.Label
    Friend WithEvents chk_AddCamera As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Privileges As System.Windows.Forms.Label
    Friend WithEvents chk_OperateCamera As System.Windows.Forms.CheckBox
    Friend WithEvents lb_Users As System.Windows.Forms.ListBox
    Friend WithEvents lbl_Users As System.Windows.Forms.Label
    Friend WithEvents lbl_Cameras As System.Windows.Forms.Label
    Friend WithEvents chk_EditUsers As System.Windows.Forms.CheckBox
    Friend WithEvents btn_AddUser As System.Windows.Forms.Button
    Friend WithEvents btn_DeleteUser As System.Windows.Forms.Button
    Friend WithEvents txt_PasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents chklb_Cameras As System.Windows.Forms.CheckedListBox
    Friend WithEvents btn_Modify As System.Windows.Forms.Button
    Friend WithEvents btn_CheckAll As System.Windows.Forms.Button
    Friend WithEvents btn_UnCheckAll As System.Windows.Forms.Button
    Friend WithEvents chk_EditSettings As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VGPTZUsers))
        Me.btn_OK = New System.Windows.Forms.Button
        Me.txt_Password = New System.Windows.Forms.TextBox
        Me.txt_Username = New System.Windows.Forms.TextBox
        Me.lbl_Password = New System.Windows.Forms.Label
        Me.lbl_Username = New System.Windows.Forms.Label
        Me.lbl_Confirm = New System.Windows.Forms.Label
        Me.txt_PasswordConfirm = New System.Windows.Forms.TextBox
        Me.chk_AddCamera = New System.Windows.Forms.CheckBox
        Me.lbl_Privileges = New System.Windows.Forms.Label
        Me.chk_OperateCamera = New System.Windows.Forms.CheckBox
        Me.lb_Users = New System.Windows.Forms.ListBox
        Me.lbl_Users = New System.Windows.Forms.Label
        Me.lbl_Cameras = New System.Windows.Forms.Label
        Me.chklb_Cameras = New System.Windows.Forms.CheckedListBox
        Me.chk_EditUsers = New System.Windows.Forms.CheckBox
        Me.btn_AddUser = New System.Windows.Forms.Button
        Me.btn_DeleteUser = New System.Windows.Forms.Button
        Me.btn_Modify = New System.Windows.Forms.Button
        Me.btn_CheckAll = New System.Windows.Forms.Button
        Me.btn_UnCheckAll = New System.Windows.Forms.Button
        Me.chk_EditSettings = New System.Windows.Forms.CheckBox
        Me.btn_Help = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(384, 368)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.TabIndex = 15
        Me.btn_OK.Text = "Done"
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(88, 48)
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.Size = New System.Drawing.Size(152, 20)
        Me.txt_Password.TabIndex = 2
        Me.txt_Password.Text = ""
        '
        'txt_Username
        '
        Me.txt_Username.Location = New System.Drawing.Point(88, 16)
        Me.txt_Username.Name = "txt_Username"
        Me.txt_Username.Size = New System.Drawing.Size(152, 20)
        Me.txt_Username.TabIndex = 1
        Me.txt_Username.Text = ""
        '
        'lbl_Password
        '
        Me.lbl_Password.Location = New System.Drawing.Point(8, 48)
        Me.lbl_Password.Name = "lbl_Password"
        Me.lbl_Password.Size = New System.Drawing.Size(64, 23)
        Me.lbl_Password.TabIndex = 9
        Me.lbl_Password.Text = "Password:"
        '
        'lbl_Username
        '
        Me.lbl_Username.Location = New System.Drawing.Point(8, 16)
        Me.lbl_Username.Name = "lbl_Username"
        Me.lbl_Username.Size = New System.Drawing.Size(64, 23)
        Me.lbl_Username.TabIndex = 8
        Me.lbl_Username.Text = "Username:"
        '
        'lbl_Confirm
        '
        Me.lbl_Confirm.Location = New System.Drawing.Point(8, 80)
        Me.lbl_Confirm.Name = "lbl_Confirm"
        Me.lbl_Confirm.Size = New System.Drawing.Size(64, 23)
        Me.lbl_Confirm.TabIndex = 12
        Me.lbl_Confirm.Text = "Confirm:"
        '
        'txt_PasswordConfirm
        '
        Me.txt_PasswordConfirm.Location = New System.Drawing.Point(88, 72)
        Me.txt_PasswordConfirm.Name = "txt_PasswordConfirm"
        Me.txt_PasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordConfirm.Size = New System.Drawing.Size(152, 20)
        Me.txt_PasswordConfirm.TabIndex = 3
        Me.txt_PasswordConfirm.Text = ""
        '
        'chk_AddCamera
        '
        Me.chk_AddCamera.Location = New System.Drawing.Point(304, 32)
        Me.chk_AddCamera.Name = "chk_AddCamera"
        Me.chk_AddCamera.Size = New System.Drawing.Size(136, 24)
        Me.chk_AddCamera.TabIndex = 8
        Me.chk_AddCamera.Text = "Add/Edit Camera"
        '
        'lbl_Privileges
        '
        Me.lbl_Privileges.Location = New System.Drawing.Point(304, 8)
        Me.lbl_Privileges.Name = "lbl_Privileges"
        Me.lbl_Privileges.Size = New System.Drawing.Size(100, 16)
        Me.lbl_Privileges.TabIndex = 15
        Me.lbl_Privileges.Text = "User Privileges:"
        '
        'chk_OperateCamera
        '
        Me.chk_OperateCamera.Location = New System.Drawing.Point(304, 56)
        Me.chk_OperateCamera.Name = "chk_OperateCamera"
        Me.chk_OperateCamera.Size = New System.Drawing.Size(136, 24)
        Me.chk_OperateCamera.TabIndex = 9
        Me.chk_OperateCamera.Text = "Operate Camera"
        '
        'lb_Users
        '
        Me.lb_Users.IntegralHeight = False
        Me.lb_Users.Location = New System.Drawing.Point(16, 160)
        Me.lb_Users.Name = "lb_Users"
        Me.lb_Users.Size = New System.Drawing.Size(200, 160)
        Me.lb_Users.TabIndex = 5
        '
        'lbl_Users
        '
        Me.lbl_Users.Location = New System.Drawing.Point(16, 144)
        Me.lbl_Users.Name = "lbl_Users"
        Me.lbl_Users.Size = New System.Drawing.Size(100, 16)
        Me.lbl_Users.TabIndex = 18
        Me.lbl_Users.Text = "Users"
        '
        'lbl_Cameras
        '
        Me.lbl_Cameras.Location = New System.Drawing.Point(256, 144)
        Me.lbl_Cameras.Name = "lbl_Cameras"
        Me.lbl_Cameras.Size = New System.Drawing.Size(100, 16)
        Me.lbl_Cameras.TabIndex = 20
        Me.lbl_Cameras.Text = "Cameras"
        '
        'chklb_Cameras
        '
        Me.chklb_Cameras.IntegralHeight = False
        Me.chklb_Cameras.Location = New System.Drawing.Point(256, 160)
        Me.chklb_Cameras.Name = "chklb_Cameras"
        Me.chklb_Cameras.Size = New System.Drawing.Size(200, 160)
        Me.chklb_Cameras.TabIndex = 12
        '
        'chk_EditUsers
        '
        Me.chk_EditUsers.Location = New System.Drawing.Point(304, 80)
        Me.chk_EditUsers.Name = "chk_EditUsers"
        Me.chk_EditUsers.Size = New System.Drawing.Size(136, 24)
        Me.chk_EditUsers.TabIndex = 10
        Me.chk_EditUsers.Text = "Edit Users"
        '
        'btn_AddUser
        '
        Me.btn_AddUser.Location = New System.Drawing.Point(168, 104)
        Me.btn_AddUser.Name = "btn_AddUser"
        Me.btn_AddUser.TabIndex = 4
        Me.btn_AddUser.Text = "Add User"
        '
        'btn_DeleteUser
        '
        Me.btn_DeleteUser.Location = New System.Drawing.Point(24, 328)
        Me.btn_DeleteUser.Name = "btn_DeleteUser"
        Me.btn_DeleteUser.TabIndex = 6
        Me.btn_DeleteUser.Text = "Delete User"
        '
        'btn_Modify
        '
        Me.btn_Modify.Location = New System.Drawing.Point(136, 328)
        Me.btn_Modify.Name = "btn_Modify"
        Me.btn_Modify.TabIndex = 7
        Me.btn_Modify.Text = "Modify User"
        '
        'btn_CheckAll
        '
        Me.btn_CheckAll.Location = New System.Drawing.Point(264, 328)
        Me.btn_CheckAll.Name = "btn_CheckAll"
        Me.btn_CheckAll.TabIndex = 13
        Me.btn_CheckAll.Text = "Check All"
        '
        'btn_UnCheckAll
        '
        Me.btn_UnCheckAll.Location = New System.Drawing.Point(376, 328)
        Me.btn_UnCheckAll.Name = "btn_UnCheckAll"
        Me.btn_UnCheckAll.TabIndex = 14
        Me.btn_UnCheckAll.Text = "UnCheck All"
        '
        'chk_EditSettings
        '
        Me.chk_EditSettings.Location = New System.Drawing.Point(304, 104)
        Me.chk_EditSettings.Name = "chk_EditSettings"
        Me.chk_EditSettings.Size = New System.Drawing.Size(136, 24)
        Me.chk_EditSettings.TabIndex = 11
        Me.chk_EditSettings.Text = "Edit Server Settings"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(288, 368)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.TabIndex = 16
        Me.btn_Help.Text = "Help"
        '
        'VGPTZUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 397)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.chk_EditSettings)
        Me.Controls.Add(Me.btn_UnCheckAll)
        Me.Controls.Add(Me.btn_CheckAll)
        Me.Controls.Add(Me.btn_Modify)
        Me.Controls.Add(Me.btn_DeleteUser)
        Me.Controls.Add(Me.btn_AddUser)
        Me.Controls.Add(Me.chk_EditUsers)
        Me.Controls.Add(Me.chklb_Cameras)
        Me.Controls.Add(Me.lbl_Cameras)
        Me.Controls.Add(Me.lbl_Users)
        Me.Controls.Add(Me.lb_Users)
        Me.Controls.Add(Me.chk_OperateCamera)
        Me.Controls.Add(Me.lbl_Privileges)
        Me.Controls.Add(Me.chk_AddCamera)
        Me.Controls.Add(Me.txt_PasswordConfirm)
        Me.Controls.Add(Me.txt_Password)
        Me.Controls.Add(Me.txt_Username)
        Me.Controls.Add(Me.lbl_Confirm)
        Me.Controls.Add(Me.lbl_Password)
        Me.Controls.Add(Me.lbl_Username)
        Me.Controls.Add(Me.btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZUsers"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Edit Users"
        Me.ResumeLayout(False)

    End Sub

End Class
