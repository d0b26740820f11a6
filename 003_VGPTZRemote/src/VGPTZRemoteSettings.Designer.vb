Partial Class VGPTZRemoteSettings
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
	Friend WithEvents lbl_Default As System.Windows.Forms.Label
	Friend WithEvents lbl_ServerName As System.Windows.Forms.Label
	Friend WithEvents lbl_ServerLocation As System.Windows.Forms.Label
	Friend WithEvents lbl_ServerDesc As System.Windows.Forms.Label
	Friend WithEvents txt_ServerName As System.Windows.Forms.TextBox
	Friend WithEvents txt_ServerDesc As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents chk_LogEnable As System.Windows.Forms.CheckBox
	Friend WithEvents lbl_LogEnable As System.Windows.Forms.Label
	Friend WithEvents dm_LogRollover As System.Windows.Forms.DomainUpDown
	Friend WithEvents lbl_LogRollover As System.Windows.Forms.Label
	Friend WithEvents chk_LogRemoteAccess As System.Windows.Forms.CheckBox
	Friend WithEvents lbl_LogRemoteAccess As System.Windows.Forms.Label
	Friend WithEvents chk_LogAutoHome As System.Windows.Forms.CheckBox
	Friend WithEvents lbl_LogAutoHome As System.Windows.Forms.Label
	Friend WithEvents chk_LogPatrolPresets As System.Windows.Forms.CheckBox
	Friend WithEvents lbl_LogPatrolPresets As System.Windows.Forms.Label
	Friend WithEvents lbl_ServerIdentification As System.Windows.Forms.Label
	Friend WithEvents lbl_ComPort As System.Windows.Forms.Label
	Friend WithEvents lbl_BaudRate As System.Windows.Forms.Label
	Friend WithEvents btn_Cancel As System.Windows.Forms.Button
	Friend WithEvents btn_OK As System.Windows.Forms.Button
	Friend WithEvents img_VGLogo As System.Windows.Forms.PictureBox
	Friend WithEvents lbl_Version As System.Windows.Forms.Label
	Friend WithEvents lbl_DataBits As System.Windows.Forms.Label
	Friend WithEvents lbl_Parity As System.Windows.Forms.Label
	Friend WithEvents lbl_StopBits As System.Windows.Forms.Label
	Friend WithEvents btn_Help As System.Windows.Forms.Button
	Friend WithEvents dm_BaudRate As System.Windows.Forms.DomainUpDown
	Friend WithEvents dm_DataBits As System.Windows.Forms.DomainUpDown
	Friend WithEvents dm_Parity As System.Windows.Forms.DomainUpDown
	Friend WithEvents dm_StopBits As System.Windows.Forms.DomainUpDown
	Friend WithEvents dm_ComPort As System.Windows.Forms.DomainUpDown
	Friend WithEvents lbl_City As System.Windows.Forms.Label
	Friend WithEvents dm_City As System.Windows.Forms.DomainUpDown
	Friend WithEvents lbl_Latitude As System.Windows.Forms.Label
	Friend WithEvents lbl_Longitude As System.Windows.Forms.Label
	Friend WithEvents lbl_Timezone As System.Windows.Forms.Label
	Friend WithEvents lbl_DaylightSavings As System.Windows.Forms.Label
	Friend WithEvents chk_DaylightSavings As System.Windows.Forms.CheckBox
	Friend WithEvents dm_Timezone As System.Windows.Forms.DomainUpDown
	Friend WithEvents txt_Latitude As System.Windows.Forms.TextBox
	Friend WithEvents txt_Longitude As System.Windows.Forms.TextBox
	Friend WithEvents btn_City As System.Windows.Forms.Button
	Friend WithEvents txt_Sunrise As System.Windows.Forms.TextBox
	Friend WithEvents lbl_Sunrise As System.Windows.Forms.Label
	Friend WithEvents txt_Sunset As System.Windows.Forms.TextBox
	Friend WithEvents lbl_Sunset As System.Windows.Forms.Label
	Friend WithEvents btn_Update As System.Windows.Forms.Button
	Friend WithEvents lbl_LatitudePrompt As System.Windows.Forms.Label
	Friend WithEvents lbl_LongitudePrompt As System.Windows.Forms.Label
	Friend WithEvents lbl_Location As System.Windows.Forms.Label
	Friend WithEvents txt_Location As System.Windows.Forms.TextBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VGPTZRemoteSettings))
		Me.lbl_ComPort = New System.Windows.Forms.Label()
		Me.lbl_BaudRate = New System.Windows.Forms.Label()
		Me.btn_Cancel = New System.Windows.Forms.Button()
		Me.btn_OK = New System.Windows.Forms.Button()
		Me.img_VGLogo = New System.Windows.Forms.PictureBox()
		Me.lbl_Version = New System.Windows.Forms.Label()
		Me.lbl_DataBits = New System.Windows.Forms.Label()
		Me.lbl_Parity = New System.Windows.Forms.Label()
		Me.lbl_StopBits = New System.Windows.Forms.Label()
		Me.btn_Help = New System.Windows.Forms.Button()
		Me.dm_ComPort = New System.Windows.Forms.DomainUpDown()
		Me.dm_BaudRate = New System.Windows.Forms.DomainUpDown()
		Me.dm_DataBits = New System.Windows.Forms.DomainUpDown()
		Me.dm_Parity = New System.Windows.Forms.DomainUpDown()
		Me.dm_StopBits = New System.Windows.Forms.DomainUpDown()
		Me.lbl_City = New System.Windows.Forms.Label()
		Me.dm_City = New System.Windows.Forms.DomainUpDown()
		Me.btn_City = New System.Windows.Forms.Button()
		Me.lbl_Latitude = New System.Windows.Forms.Label()
		Me.lbl_Longitude = New System.Windows.Forms.Label()
		Me.dm_Timezone = New System.Windows.Forms.DomainUpDown()
		Me.lbl_Timezone = New System.Windows.Forms.Label()
		Me.lbl_DaylightSavings = New System.Windows.Forms.Label()
		Me.chk_DaylightSavings = New System.Windows.Forms.CheckBox()
		Me.txt_Latitude = New System.Windows.Forms.TextBox()
		Me.txt_Longitude = New System.Windows.Forms.TextBox()
		Me.txt_Sunrise = New System.Windows.Forms.TextBox()
		Me.lbl_Sunrise = New System.Windows.Forms.Label()
		Me.txt_Sunset = New System.Windows.Forms.TextBox()
		Me.lbl_Sunset = New System.Windows.Forms.Label()
		Me.btn_Update = New System.Windows.Forms.Button()
		Me.lbl_LatitudePrompt = New System.Windows.Forms.Label()
		Me.lbl_LongitudePrompt = New System.Windows.Forms.Label()
		Me.lbl_Location = New System.Windows.Forms.Label()
		Me.txt_Location = New System.Windows.Forms.TextBox()
		Me.lbl_Default = New System.Windows.Forms.Label()
		Me.lbl_ServerName = New System.Windows.Forms.Label()
		Me.lbl_ServerLocation = New System.Windows.Forms.Label()
		Me.lbl_ServerDesc = New System.Windows.Forms.Label()
		Me.txt_ServerName = New System.Windows.Forms.TextBox()
		Me.txt_ServerDesc = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.chk_LogEnable = New System.Windows.Forms.CheckBox()
		Me.lbl_LogEnable = New System.Windows.Forms.Label()
		Me.dm_LogRollover = New System.Windows.Forms.DomainUpDown()
		Me.lbl_LogRollover = New System.Windows.Forms.Label()
		Me.chk_LogRemoteAccess = New System.Windows.Forms.CheckBox()
		Me.lbl_LogRemoteAccess = New System.Windows.Forms.Label()
		Me.chk_LogAutoHome = New System.Windows.Forms.CheckBox()
		Me.lbl_LogAutoHome = New System.Windows.Forms.Label()
		Me.chk_LogPatrolPresets = New System.Windows.Forms.CheckBox()
		Me.lbl_LogPatrolPresets = New System.Windows.Forms.Label()
		Me.lbl_ServerIdentification = New System.Windows.Forms.Label()
		CType(Me.img_VGLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lbl_ComPort
		'
		Me.lbl_ComPort.Location = New System.Drawing.Point(15, 99)
		Me.lbl_ComPort.Name = "lbl_ComPort"
		Me.lbl_ComPort.Size = New System.Drawing.Size(64, 16)
		Me.lbl_ComPort.TabIndex = 22
		Me.lbl_ComPort.Text = "Com Port"
		'
		'lbl_BaudRate
		'
		Me.lbl_BaudRate.Location = New System.Drawing.Point(15, 131)
		Me.lbl_BaudRate.Name = "lbl_BaudRate"
		Me.lbl_BaudRate.Size = New System.Drawing.Size(64, 16)
		Me.lbl_BaudRate.TabIndex = 20
		Me.lbl_BaudRate.Text = "Baud Rate"
		'
		'btn_Cancel
		'
		Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_Cancel.Location = New System.Drawing.Point(223, 487)
		Me.btn_Cancel.Name = "btn_Cancel"
		Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
		Me.btn_Cancel.TabIndex = 23
		Me.btn_Cancel.Text = "Cancel"
		'
		'btn_OK
		'
		Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btn_OK.Location = New System.Drawing.Point(127, 487)
		Me.btn_OK.Name = "btn_OK"
		Me.btn_OK.Size = New System.Drawing.Size(75, 23)
		Me.btn_OK.TabIndex = 22
		Me.btn_OK.Text = "OK"
		'
		'img_VGLogo
		'
		Me.img_VGLogo.Image = CType(resources.GetObject("img_VGLogo.Image"), System.Drawing.Image)
		Me.img_VGLogo.Location = New System.Drawing.Point(244, 2)
		Me.img_VGLogo.Name = "img_VGLogo"
		Me.img_VGLogo.Size = New System.Drawing.Size(88, 47)
		Me.img_VGLogo.TabIndex = 75
		Me.img_VGLogo.TabStop = False
		'
		'lbl_Version
		'
		Me.lbl_Version.Location = New System.Drawing.Point(171, 76)
		Me.lbl_Version.Name = "lbl_Version"
		Me.lbl_Version.Size = New System.Drawing.Size(161, 23)
		Me.lbl_Version.TabIndex = 76
		Me.lbl_Version.Text = "PTZ Pro Server Version:"
		'
		'lbl_DataBits
		'
		Me.lbl_DataBits.Location = New System.Drawing.Point(15, 163)
		Me.lbl_DataBits.Name = "lbl_DataBits"
		Me.lbl_DataBits.Size = New System.Drawing.Size(56, 16)
		Me.lbl_DataBits.TabIndex = 77
		Me.lbl_DataBits.Text = "Data Bits"
		'
		'lbl_Parity
		'
		Me.lbl_Parity.Location = New System.Drawing.Point(15, 195)
		Me.lbl_Parity.Name = "lbl_Parity"
		Me.lbl_Parity.Size = New System.Drawing.Size(48, 16)
		Me.lbl_Parity.TabIndex = 79
		Me.lbl_Parity.Text = "Parity"
		'
		'lbl_StopBits
		'
		Me.lbl_StopBits.Location = New System.Drawing.Point(15, 227)
		Me.lbl_StopBits.Name = "lbl_StopBits"
		Me.lbl_StopBits.Size = New System.Drawing.Size(64, 16)
		Me.lbl_StopBits.TabIndex = 81
		Me.lbl_StopBits.Text = "Stop Bits"
		'
		'btn_Help
		'
		Me.btn_Help.Location = New System.Drawing.Point(31, 487)
		Me.btn_Help.Name = "btn_Help"
		Me.btn_Help.Size = New System.Drawing.Size(75, 23)
		Me.btn_Help.TabIndex = 21
		Me.btn_Help.Text = "Help"
		'
		'dm_ComPort
		'
		Me.dm_ComPort.Location = New System.Drawing.Point(78, 99)
		Me.dm_ComPort.Name = "dm_ComPort"
		Me.dm_ComPort.Size = New System.Drawing.Size(40, 20)
		Me.dm_ComPort.TabIndex = 3
		'
		'dm_BaudRate
		'
		Me.dm_BaudRate.Location = New System.Drawing.Point(78, 131)
		Me.dm_BaudRate.Name = "dm_BaudRate"
		Me.dm_BaudRate.Size = New System.Drawing.Size(56, 20)
		Me.dm_BaudRate.TabIndex = 4
		'
		'dm_DataBits
		'
		Me.dm_DataBits.Location = New System.Drawing.Point(78, 163)
		Me.dm_DataBits.Name = "dm_DataBits"
		Me.dm_DataBits.Size = New System.Drawing.Size(40, 20)
		Me.dm_DataBits.TabIndex = 5
		'
		'dm_Parity
		'
		Me.dm_Parity.Location = New System.Drawing.Point(78, 195)
		Me.dm_Parity.Name = "dm_Parity"
		Me.dm_Parity.Size = New System.Drawing.Size(56, 20)
		Me.dm_Parity.TabIndex = 6
		'
		'dm_StopBits
		'
		Me.dm_StopBits.Location = New System.Drawing.Point(78, 227)
		Me.dm_StopBits.Name = "dm_StopBits"
		Me.dm_StopBits.Size = New System.Drawing.Size(40, 20)
		Me.dm_StopBits.TabIndex = 7
		'
		'lbl_City
		'
		Me.lbl_City.Location = New System.Drawing.Point(38, 279)
		Me.lbl_City.Name = "lbl_City"
		Me.lbl_City.Size = New System.Drawing.Size(32, 16)
		Me.lbl_City.TabIndex = 87
		Me.lbl_City.Text = "City"
		'
		'dm_City
		'
		Me.dm_City.Location = New System.Drawing.Point(78, 279)
		Me.dm_City.Name = "dm_City"
		Me.dm_City.Size = New System.Drawing.Size(160, 20)
		Me.dm_City.TabIndex = 13
		'
		'btn_City
		'
		Me.btn_City.CausesValidation = False
		Me.btn_City.Location = New System.Drawing.Point(246, 279)
		Me.btn_City.Name = "btn_City"
		Me.btn_City.Size = New System.Drawing.Size(50, 20)
		Me.btn_City.TabIndex = 14
		Me.btn_City.Text = "Select"
		'
		'lbl_Latitude
		'
		Me.lbl_Latitude.Location = New System.Drawing.Point(30, 327)
		Me.lbl_Latitude.Name = "lbl_Latitude"
		Me.lbl_Latitude.Size = New System.Drawing.Size(48, 16)
		Me.lbl_Latitude.TabIndex = 90
		Me.lbl_Latitude.Text = "Latitude"
		'
		'lbl_Longitude
		'
		Me.lbl_Longitude.Location = New System.Drawing.Point(22, 351)
		Me.lbl_Longitude.Name = "lbl_Longitude"
		Me.lbl_Longitude.Size = New System.Drawing.Size(56, 16)
		Me.lbl_Longitude.TabIndex = 91
		Me.lbl_Longitude.Text = "Longitude"
		'
		'dm_Timezone
		'
		Me.dm_Timezone.Location = New System.Drawing.Point(78, 375)
		Me.dm_Timezone.Name = "dm_Timezone"
		Me.dm_Timezone.Size = New System.Drawing.Size(72, 20)
		Me.dm_Timezone.TabIndex = 18
		'
		'lbl_Timezone
		'
		Me.lbl_Timezone.Location = New System.Drawing.Point(22, 375)
		Me.lbl_Timezone.Name = "lbl_Timezone"
		Me.lbl_Timezone.Size = New System.Drawing.Size(56, 16)
		Me.lbl_Timezone.TabIndex = 92
		Me.lbl_Timezone.Text = "Timezone"
		'
		'lbl_DaylightSavings
		'
		Me.lbl_DaylightSavings.Location = New System.Drawing.Point(32, 407)
		Me.lbl_DaylightSavings.Name = "lbl_DaylightSavings"
		Me.lbl_DaylightSavings.Size = New System.Drawing.Size(136, 16)
		Me.lbl_DaylightSavings.TabIndex = 94
		Me.lbl_DaylightSavings.Text = "Daylight Savings in effect"
		'
		'chk_DaylightSavings
		'
		Me.chk_DaylightSavings.Location = New System.Drawing.Point(176, 407)
		Me.chk_DaylightSavings.Name = "chk_DaylightSavings"
		Me.chk_DaylightSavings.Size = New System.Drawing.Size(16, 16)
		Me.chk_DaylightSavings.TabIndex = 19
		'
		'txt_Latitude
		'
		Me.txt_Latitude.Location = New System.Drawing.Point(78, 327)
		Me.txt_Latitude.Name = "txt_Latitude"
		Me.txt_Latitude.Size = New System.Drawing.Size(72, 20)
		Me.txt_Latitude.TabIndex = 16
		'
		'txt_Longitude
		'
		Me.txt_Longitude.Location = New System.Drawing.Point(78, 351)
		Me.txt_Longitude.Name = "txt_Longitude"
		Me.txt_Longitude.Size = New System.Drawing.Size(72, 20)
		Me.txt_Longitude.TabIndex = 17
		'
		'txt_Sunrise
		'
		Me.txt_Sunrise.Enabled = False
		Me.txt_Sunrise.Location = New System.Drawing.Point(85, 431)
		Me.txt_Sunrise.Name = "txt_Sunrise"
		Me.txt_Sunrise.Size = New System.Drawing.Size(128, 20)
		Me.txt_Sunrise.TabIndex = 99
		Me.txt_Sunrise.TabStop = False
		'
		'lbl_Sunrise
		'
		Me.lbl_Sunrise.Location = New System.Drawing.Point(28, 431)
		Me.lbl_Sunrise.Name = "lbl_Sunrise"
		Me.lbl_Sunrise.Size = New System.Drawing.Size(48, 16)
		Me.lbl_Sunrise.TabIndex = 98
		Me.lbl_Sunrise.Text = "Sunrise"
		'
		'txt_Sunset
		'
		Me.txt_Sunset.Enabled = False
		Me.txt_Sunset.Location = New System.Drawing.Point(85, 455)
		Me.txt_Sunset.Name = "txt_Sunset"
		Me.txt_Sunset.Size = New System.Drawing.Size(128, 20)
		Me.txt_Sunset.TabIndex = 101
		Me.txt_Sunset.TabStop = False
		'
		'lbl_Sunset
		'
		Me.lbl_Sunset.Location = New System.Drawing.Point(28, 455)
		Me.lbl_Sunset.Name = "lbl_Sunset"
		Me.lbl_Sunset.Size = New System.Drawing.Size(48, 16)
		Me.lbl_Sunset.TabIndex = 100
		Me.lbl_Sunset.Text = "Sunset"
		'
		'btn_Update
		'
		Me.btn_Update.CausesValidation = False
		Me.btn_Update.Location = New System.Drawing.Point(220, 433)
		Me.btn_Update.Name = "btn_Update"
		Me.btn_Update.Size = New System.Drawing.Size(77, 39)
		Me.btn_Update.TabIndex = 20
		Me.btn_Update.Text = "Check Times"
		'
		'lbl_LatitudePrompt
		'
		Me.lbl_LatitudePrompt.Location = New System.Drawing.Point(158, 327)
		Me.lbl_LatitudePrompt.Name = "lbl_LatitudePrompt"
		Me.lbl_LatitudePrompt.Size = New System.Drawing.Size(120, 16)
		Me.lbl_LatitudePrompt.TabIndex = 103
		Me.lbl_LatitudePrompt.Text = "(use - for S, + for N)"
		'
		'lbl_LongitudePrompt
		'
		Me.lbl_LongitudePrompt.Location = New System.Drawing.Point(158, 359)
		Me.lbl_LongitudePrompt.Name = "lbl_LongitudePrompt"
		Me.lbl_LongitudePrompt.Size = New System.Drawing.Size(120, 16)
		Me.lbl_LongitudePrompt.TabIndex = 104
		Me.lbl_LongitudePrompt.Text = "(use - for W, + for E)"
		'
		'lbl_Location
		'
		Me.lbl_Location.Location = New System.Drawing.Point(30, 303)
		Me.lbl_Location.Name = "lbl_Location"
		Me.lbl_Location.Size = New System.Drawing.Size(48, 16)
		Me.lbl_Location.TabIndex = 105
		Me.lbl_Location.Text = "Location"
		'
		'txt_Location
		'
		Me.txt_Location.Location = New System.Drawing.Point(78, 303)
		Me.txt_Location.Name = "txt_Location"
		Me.txt_Location.Size = New System.Drawing.Size(160, 20)
		Me.txt_Location.TabIndex = 15
		'
		'lbl_Default
		'
		Me.lbl_Default.Location = New System.Drawing.Point(2, 75)
		Me.lbl_Default.Name = "lbl_Default"
		Me.lbl_Default.Size = New System.Drawing.Size(136, 24)
		Me.lbl_Default.TabIndex = 107
		Me.lbl_Default.Text = "Default Port Settings:"
		'
		'lbl_ServerName
		'
		Me.lbl_ServerName.Location = New System.Drawing.Point(17, 27)
		Me.lbl_ServerName.Name = "lbl_ServerName"
		Me.lbl_ServerName.Size = New System.Drawing.Size(61, 17)
		Me.lbl_ServerName.TabIndex = 108
		Me.lbl_ServerName.Text = "Name:"
		'
		'lbl_ServerLocation
		'
		Me.lbl_ServerLocation.Location = New System.Drawing.Point(4, 255)
		Me.lbl_ServerLocation.Name = "lbl_ServerLocation"
		Me.lbl_ServerLocation.Size = New System.Drawing.Size(136, 24)
		Me.lbl_ServerLocation.TabIndex = 109
		Me.lbl_ServerLocation.Text = "Server Location Settings:"
		'
		'lbl_ServerDesc
		'
		Me.lbl_ServerDesc.Location = New System.Drawing.Point(8, 51)
		Me.lbl_ServerDesc.Name = "lbl_ServerDesc"
		Me.lbl_ServerDesc.Size = New System.Drawing.Size(69, 20)
		Me.lbl_ServerDesc.TabIndex = 110
		Me.lbl_ServerDesc.Text = "Description:"
		'
		'txt_ServerName
		'
		Me.txt_ServerName.Location = New System.Drawing.Point(78, 24)
		Me.txt_ServerName.Name = "txt_ServerName"
		Me.txt_ServerName.Size = New System.Drawing.Size(137, 20)
		Me.txt_ServerName.TabIndex = 1
		'
		'txt_ServerDesc
		'
		Me.txt_ServerDesc.Location = New System.Drawing.Point(78, 51)
		Me.txt_ServerDesc.Name = "txt_ServerDesc"
		Me.txt_ServerDesc.Size = New System.Drawing.Size(254, 20)
		Me.txt_ServerDesc.TabIndex = 2
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(171, 105)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(136, 24)
		Me.Label1.TabIndex = 113
		Me.Label1.Text = "Log File Settings:"
		'
		'chk_LogEnable
		'
		Me.chk_LogEnable.Location = New System.Drawing.Point(254, 133)
		Me.chk_LogEnable.Name = "chk_LogEnable"
		Me.chk_LogEnable.Size = New System.Drawing.Size(16, 16)
		Me.chk_LogEnable.TabIndex = 8
		'
		'lbl_LogEnable
		'
		Me.lbl_LogEnable.Location = New System.Drawing.Point(171, 133)
		Me.lbl_LogEnable.Name = "lbl_LogEnable"
		Me.lbl_LogEnable.Size = New System.Drawing.Size(79, 16)
		Me.lbl_LogEnable.TabIndex = 114
		Me.lbl_LogEnable.Text = "Enable Log:"
		'
		'dm_LogRollover
		'
		Me.dm_LogRollover.Items.Add("DAILY")
		Me.dm_LogRollover.Items.Add("WEEKLY")
		Me.dm_LogRollover.Location = New System.Drawing.Point(244, 155)
		Me.dm_LogRollover.Name = "dm_LogRollover"
		Me.dm_LogRollover.Size = New System.Drawing.Size(78, 20)
		Me.dm_LogRollover.TabIndex = 9
		'
		'lbl_LogRollover
		'
		Me.lbl_LogRollover.Location = New System.Drawing.Point(171, 155)
		Me.lbl_LogRollover.Name = "lbl_LogRollover"
		Me.lbl_LogRollover.Size = New System.Drawing.Size(54, 16)
		Me.lbl_LogRollover.TabIndex = 116
		Me.lbl_LogRollover.Text = "Rollover"
		'
		'chk_LogRemoteAccess
		'
		Me.chk_LogRemoteAccess.Location = New System.Drawing.Point(292, 182)
		Me.chk_LogRemoteAccess.Name = "chk_LogRemoteAccess"
		Me.chk_LogRemoteAccess.Size = New System.Drawing.Size(16, 16)
		Me.chk_LogRemoteAccess.TabIndex = 10
		'
		'lbl_LogRemoteAccess
		'
		Me.lbl_LogRemoteAccess.Location = New System.Drawing.Point(171, 182)
		Me.lbl_LogRemoteAccess.Name = "lbl_LogRemoteAccess"
		Me.lbl_LogRemoteAccess.Size = New System.Drawing.Size(115, 16)
		Me.lbl_LogRemoteAccess.TabIndex = 118
		Me.lbl_LogRemoteAccess.Text = "Log Remote Access:"
		'
		'chk_LogAutoHome
		'
		Me.chk_LogAutoHome.Location = New System.Drawing.Point(292, 207)
		Me.chk_LogAutoHome.Name = "chk_LogAutoHome"
		Me.chk_LogAutoHome.Size = New System.Drawing.Size(16, 16)
		Me.chk_LogAutoHome.TabIndex = 11
		'
		'lbl_LogAutoHome
		'
		Me.lbl_LogAutoHome.Location = New System.Drawing.Point(171, 208)
		Me.lbl_LogAutoHome.Name = "lbl_LogAutoHome"
		Me.lbl_LogAutoHome.Size = New System.Drawing.Size(115, 16)
		Me.lbl_LogAutoHome.TabIndex = 120
		Me.lbl_LogAutoHome.Text = "Log AutoHome:"
		'
		'chk_LogPatrolPresets
		'
		Me.chk_LogPatrolPresets.Location = New System.Drawing.Point(292, 234)
		Me.chk_LogPatrolPresets.Name = "chk_LogPatrolPresets"
		Me.chk_LogPatrolPresets.Size = New System.Drawing.Size(16, 16)
		Me.chk_LogPatrolPresets.TabIndex = 12
		'
		'lbl_LogPatrolPresets
		'
		Me.lbl_LogPatrolPresets.Location = New System.Drawing.Point(171, 235)
		Me.lbl_LogPatrolPresets.Name = "lbl_LogPatrolPresets"
		Me.lbl_LogPatrolPresets.Size = New System.Drawing.Size(115, 16)
		Me.lbl_LogPatrolPresets.TabIndex = 122
		Me.lbl_LogPatrolPresets.Text = "Log Patrol Presets:"
		'
		'lbl_ServerIdentification
		'
		Me.lbl_ServerIdentification.Location = New System.Drawing.Point(2, 4)
		Me.lbl_ServerIdentification.Name = "lbl_ServerIdentification"
		Me.lbl_ServerIdentification.Size = New System.Drawing.Size(150, 20)
		Me.lbl_ServerIdentification.TabIndex = 124
		Me.lbl_ServerIdentification.Text = "Server Identification:"
		'
		'VGPTZRemoteSettings
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(334, 513)
		Me.Controls.Add(Me.lbl_ServerIdentification)
		Me.Controls.Add(Me.chk_LogPatrolPresets)
		Me.Controls.Add(Me.lbl_LogPatrolPresets)
		Me.Controls.Add(Me.chk_LogAutoHome)
		Me.Controls.Add(Me.lbl_LogAutoHome)
		Me.Controls.Add(Me.chk_LogRemoteAccess)
		Me.Controls.Add(Me.lbl_LogRemoteAccess)
		Me.Controls.Add(Me.dm_LogRollover)
		Me.Controls.Add(Me.lbl_LogRollover)
		Me.Controls.Add(Me.chk_LogEnable)
		Me.Controls.Add(Me.lbl_LogEnable)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txt_ServerDesc)
		Me.Controls.Add(Me.txt_ServerName)
		Me.Controls.Add(Me.lbl_ServerDesc)
		Me.Controls.Add(Me.lbl_ServerLocation)
		Me.Controls.Add(Me.lbl_ServerName)
		Me.Controls.Add(Me.lbl_Default)
		Me.Controls.Add(Me.txt_Location)
		Me.Controls.Add(Me.lbl_Location)
		Me.Controls.Add(Me.lbl_LongitudePrompt)
		Me.Controls.Add(Me.lbl_LatitudePrompt)
		Me.Controls.Add(Me.btn_Update)
		Me.Controls.Add(Me.txt_Sunset)
		Me.Controls.Add(Me.lbl_Sunset)
		Me.Controls.Add(Me.txt_Sunrise)
		Me.Controls.Add(Me.lbl_Sunrise)
		Me.Controls.Add(Me.txt_Longitude)
		Me.Controls.Add(Me.txt_Latitude)
		Me.Controls.Add(Me.chk_DaylightSavings)
		Me.Controls.Add(Me.lbl_DaylightSavings)
		Me.Controls.Add(Me.dm_Timezone)
		Me.Controls.Add(Me.lbl_Timezone)
		Me.Controls.Add(Me.lbl_Longitude)
		Me.Controls.Add(Me.lbl_Latitude)
		Me.Controls.Add(Me.btn_City)
		Me.Controls.Add(Me.dm_City)
		Me.Controls.Add(Me.lbl_City)
		Me.Controls.Add(Me.dm_StopBits)
		Me.Controls.Add(Me.dm_Parity)
		Me.Controls.Add(Me.dm_DataBits)
		Me.Controls.Add(Me.dm_BaudRate)
		Me.Controls.Add(Me.dm_ComPort)
		Me.Controls.Add(Me.btn_Help)
		Me.Controls.Add(Me.lbl_StopBits)
		Me.Controls.Add(Me.lbl_Parity)
		Me.Controls.Add(Me.lbl_DataBits)
		Me.Controls.Add(Me.lbl_Version)
		Me.Controls.Add(Me.img_VGLogo)
		Me.Controls.Add(Me.lbl_ComPort)
		Me.Controls.Add(Me.lbl_BaudRate)
		Me.Controls.Add(Me.btn_Cancel)
		Me.Controls.Add(Me.btn_OK)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "VGPTZRemoteSettings"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.Text = "GarraNix PTZ Pro - Server Settings"
		CType(Me.img_VGLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
