Partial Public Class VGPTZLogin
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
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents lbl_Username As System.Windows.Forms.Label
    Friend WithEvents lbl_Password As System.Windows.Forms.Label
    Friend WithEvents txt_Username As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ServerName As System.Windows.Forms.Label
    Friend WithEvents cmb_Server As System.Windows.Forms.ComboBox
    Friend WithEvents txt_ServerIP As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ServerIP As System.Windows.Forms.Label
    Friend WithEvents txt_ServerPort As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ServerPort As System.Windows.Forms.Label
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents txt_Password As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VGPTZLogin))
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.lbl_Username = New System.Windows.Forms.Label
        Me.lbl_Password = New System.Windows.Forms.Label
        Me.txt_Username = New System.Windows.Forms.TextBox
        Me.txt_Password = New System.Windows.Forms.TextBox
        Me.lbl_ServerName = New System.Windows.Forms.Label
        Me.cmb_Server = New System.Windows.Forms.ComboBox
        Me.txt_ServerIP = New System.Windows.Forms.TextBox
        Me.lbl_ServerIP = New System.Windows.Forms.Label
        Me.txt_ServerPort = New System.Windows.Forms.TextBox
        Me.lbl_ServerPort = New System.Windows.Forms.Label
        Me.btn_Help = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(99, 145)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 7
        Me.btn_OK.Text = "OK"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(185, 145)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 8
        Me.btn_Cancel.Text = "Cancel"
        '
        'lbl_Username
        '
        Me.lbl_Username.Location = New System.Drawing.Point(37, 89)
        Me.lbl_Username.Name = "lbl_Username"
        Me.lbl_Username.Size = New System.Drawing.Size(64, 23)
        Me.lbl_Username.TabIndex = 2
        Me.lbl_Username.Text = "Username:"
        '
        'lbl_Password
        '
        Me.lbl_Password.Location = New System.Drawing.Point(38, 118)
        Me.lbl_Password.Name = "lbl_Password"
        Me.lbl_Password.Size = New System.Drawing.Size(64, 23)
        Me.lbl_Password.TabIndex = 3
        Me.lbl_Password.Text = "Password:"
        '
        'txt_Username
        '
        Me.txt_Username.Location = New System.Drawing.Point(106, 89)
        Me.txt_Username.Name = "txt_Username"
        Me.txt_Username.Size = New System.Drawing.Size(152, 20)
        Me.txt_Username.TabIndex = 4
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(106, 118)
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.Size = New System.Drawing.Size(152, 20)
        Me.txt_Password.TabIndex = 5
        '
        'lbl_ServerName
        '
        Me.lbl_ServerName.Location = New System.Drawing.Point(-1, 10)
        Me.lbl_ServerName.Name = "lbl_ServerName"
        Me.lbl_ServerName.Size = New System.Drawing.Size(102, 23)
        Me.lbl_ServerName.TabIndex = 5
        Me.lbl_ServerName.Text = "Connection Name:"
        '
        'cmb_Server
        '
        Me.cmb_Server.FormattingEnabled = True
        Me.cmb_Server.Location = New System.Drawing.Point(106, 7)
        Me.cmb_Server.Name = "cmb_Server"
        Me.cmb_Server.Size = New System.Drawing.Size(152, 21)
        Me.cmb_Server.TabIndex = 1
        '
        'txt_ServerIP
        '
        Me.txt_ServerIP.Location = New System.Drawing.Point(106, 33)
        Me.txt_ServerIP.Name = "txt_ServerIP"
        Me.txt_ServerIP.Size = New System.Drawing.Size(114, 20)
        Me.txt_ServerIP.TabIndex = 2
        '
        'lbl_ServerIP
        '
        Me.lbl_ServerIP.Location = New System.Drawing.Point(37, 33)
        Me.lbl_ServerIP.Name = "lbl_ServerIP"
        Me.lbl_ServerIP.Size = New System.Drawing.Size(64, 23)
        Me.lbl_ServerIP.TabIndex = 8
        Me.lbl_ServerIP.Text = "Server IP:"
        '
        'txt_ServerPort
        '
        Me.txt_ServerPort.AcceptsReturn = True
        Me.txt_ServerPort.Location = New System.Drawing.Point(106, 58)
        Me.txt_ServerPort.Name = "txt_ServerPort"
        Me.txt_ServerPort.Size = New System.Drawing.Size(81, 20)
        Me.txt_ServerPort.TabIndex = 3
        '
        'lbl_ServerPort
        '
        Me.lbl_ServerPort.Location = New System.Drawing.Point(26, 58)
        Me.lbl_ServerPort.Name = "lbl_ServerPort"
        Me.lbl_ServerPort.Size = New System.Drawing.Size(75, 23)
        Me.lbl_ServerPort.TabIndex = 10
        Me.lbl_ServerPort.Text = "Server Port:"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(12, 145)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.btn_Help.TabIndex = 6
        Me.btn_Help.Text = "Help"
        '
        'VGPTZLogin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(265, 174)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.txt_ServerPort)
        Me.Controls.Add(Me.lbl_ServerPort)
        Me.Controls.Add(Me.txt_ServerIP)
        Me.Controls.Add(Me.lbl_ServerIP)
        Me.Controls.Add(Me.cmb_Server)
        Me.Controls.Add(Me.lbl_ServerName)
        Me.Controls.Add(Me.txt_Password)
        Me.Controls.Add(Me.txt_Username)
        Me.Controls.Add(Me.lbl_Password)
        Me.Controls.Add(Me.lbl_Username)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZLogin"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "PTZ Pro Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
