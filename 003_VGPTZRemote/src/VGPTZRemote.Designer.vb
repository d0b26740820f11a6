Partial Public Class VGPTZRemote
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
    Friend WithEvents lbl_Cameras As System.Windows.Forms.Label
    Friend WithEvents lbl_Speed As System.Windows.Forms.Label
    Friend WithEvents lbl_LensSpeed As System.Windows.Forms.Label
    Friend WithEvents lbl_PresetNumber As System.Windows.Forms.Label
    Friend WithEvents lbl_PresetName As System.Windows.Forms.Label
    Friend WithEvents lbl_Dialogs As System.Windows.Forms.Label
    Friend WithEvents lb_Cameras As System.Windows.Forms.ListBox
    Friend WithEvents nud_Speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents nud_LensSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents nud_PresetNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_PresetName As System.Windows.Forms.TextBox
    Friend WithEvents btn_TiltUp As System.Windows.Forms.Button
    Friend WithEvents btn_PanLeft As System.Windows.Forms.Button
    Friend WithEvents btn_Stop As System.Windows.Forms.Button
    Friend WithEvents btn_PanRight As System.Windows.Forms.Button
    Friend WithEvents btn_TiltDown As System.Windows.Forms.Button
    Friend WithEvents btn_ZoomIn As System.Windows.Forms.Button
    Friend WithEvents btn_ZoomOut As System.Windows.Forms.Button
    Friend WithEvents btn_Flip As System.Windows.Forms.Button
    Friend WithEvents btn_IrisOpen As System.Windows.Forms.Button
    Friend WithEvents btn_IrisClose As System.Windows.Forms.Button
    Friend WithEvents btn_StartPattern As System.Windows.Forms.Button
    Friend WithEvents btn_FocusNear As System.Windows.Forms.Button
    Friend WithEvents btn_FocusFar As System.Windows.Forms.Button
    Friend WithEvents btn_StopPattern As System.Windows.Forms.Button
    Friend WithEvents btn_RunPattern As System.Windows.Forms.Button
    Friend WithEvents btn_SetPreset As System.Windows.Forms.Button
    Friend WithEvents btn_CallPreset As System.Windows.Forms.Button
    Friend WithEvents btn_ClearPreset As System.Windows.Forms.Button
    Friend WithEvents btn_Settings As System.Windows.Forms.Button
    Friend WithEvents btn_Users As System.Windows.Forms.Button
    Friend WithEvents btn_Patrols As System.Windows.Forms.Button
    Friend WithEvents btn_AutoHome As System.Windows.Forms.Button
    Friend WithEvents btn_Program As System.Windows.Forms.Button
    Friend WithEvents btn_About As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbl_Cameras = New System.Windows.Forms.Label
        Me.lbl_Speed = New System.Windows.Forms.Label
        Me.lbl_LensSpeed = New System.Windows.Forms.Label
        Me.lbl_PresetNumber = New System.Windows.Forms.Label
        Me.lbl_PresetName = New System.Windows.Forms.Label
        Me.lbl_Dialogs = New System.Windows.Forms.Label
        Me.lb_Cameras = New System.Windows.Forms.ListBox
        Me.nud_Speed = New System.Windows.Forms.NumericUpDown
        Me.nud_LensSpeed = New System.Windows.Forms.NumericUpDown
        Me.nud_PresetNumber = New System.Windows.Forms.NumericUpDown
        Me.txt_PresetName = New System.Windows.Forms.TextBox
        Me.btn_TiltUp = New System.Windows.Forms.Button
        Me.btn_PanLeft = New System.Windows.Forms.Button
        Me.btn_Stop = New System.Windows.Forms.Button
        Me.btn_PanRight = New System.Windows.Forms.Button
        Me.btn_TiltDown = New System.Windows.Forms.Button
        Me.btn_ZoomIn = New System.Windows.Forms.Button
        Me.btn_ZoomOut = New System.Windows.Forms.Button
        Me.btn_Flip = New System.Windows.Forms.Button
        Me.btn_IrisOpen = New System.Windows.Forms.Button
        Me.btn_IrisClose = New System.Windows.Forms.Button
        Me.btn_StartPattern = New System.Windows.Forms.Button
        Me.btn_FocusNear = New System.Windows.Forms.Button
        Me.btn_FocusFar = New System.Windows.Forms.Button
        Me.btn_StopPattern = New System.Windows.Forms.Button
        Me.btn_RunPattern = New System.Windows.Forms.Button
        Me.btn_SetPreset = New System.Windows.Forms.Button
        Me.btn_CallPreset = New System.Windows.Forms.Button
        Me.btn_ClearPreset = New System.Windows.Forms.Button
        Me.btn_Settings = New System.Windows.Forms.Button
        Me.btn_Users = New System.Windows.Forms.Button
        Me.btn_Patrols = New System.Windows.Forms.Button
        Me.btn_AutoHome = New System.Windows.Forms.Button
        Me.btn_Program = New System.Windows.Forms.Button
        Me.btn_About = New System.Windows.Forms.Button
        CType(Me.nud_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_LensSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_PresetNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Cameras
        '
        Me.lbl_Cameras.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Cameras.Name = "lbl_Cameras"
        Me.lbl_Cameras.Size = New System.Drawing.Size(160, 16)
        Me.lbl_Cameras.TabIndex = 0
        Me.lbl_Cameras.Text = "Cameras:"
        '
        'lbl_Speed
        '
        Me.lbl_Speed.Location = New System.Drawing.Point(185, 122)
        Me.lbl_Speed.Name = "lbl_Speed"
        Me.lbl_Speed.Size = New System.Drawing.Size(100, 16)
        Me.lbl_Speed.TabIndex = 1
        Me.lbl_Speed.Text = "Pan/Tilt Speed:"
        '
        'lbl_LensSpeed
        '
        Me.lbl_LensSpeed.Location = New System.Drawing.Point(185, 148)
        Me.lbl_LensSpeed.Name = "lbl_LensSpeed"
        Me.lbl_LensSpeed.Size = New System.Drawing.Size(100, 16)
        Me.lbl_LensSpeed.TabIndex = 2
        Me.lbl_LensSpeed.Text = "Lens Speed:"
        '
        'lbl_PresetNumber
        '
        Me.lbl_PresetNumber.Location = New System.Drawing.Point(410, 32)
        Me.lbl_PresetNumber.Name = "lbl_PresetNumber"
        Me.lbl_PresetNumber.Size = New System.Drawing.Size(60, 16)
        Me.lbl_PresetNumber.TabIndex = 3
        Me.lbl_PresetNumber.Text = "Preset:"
        '
        'lbl_PresetName
        '
        Me.lbl_PresetName.Location = New System.Drawing.Point(410, 60)
        Me.lbl_PresetName.Name = "lbl_PresetName"
        Me.lbl_PresetName.Size = New System.Drawing.Size(60, 16)
        Me.lbl_PresetName.TabIndex = 4
        Me.lbl_PresetName.Text = "Name:"
        '
        'lbl_Dialogs
        '
        Me.lbl_Dialogs.Location = New System.Drawing.Point(410, 156)
        Me.lbl_Dialogs.Name = "lbl_Dialogs"
        Me.lbl_Dialogs.Size = New System.Drawing.Size(120, 16)
        Me.lbl_Dialogs.TabIndex = 5
        Me.lbl_Dialogs.Text = "Setup:"
        '
        'lb_Cameras
        '
        Me.lb_Cameras.Location = New System.Drawing.Point(12, 28)
        Me.lb_Cameras.Name = "lb_Cameras"
        Me.lb_Cameras.Size = New System.Drawing.Size(160, 290)
        Me.lb_Cameras.TabIndex = 6
        '
        'nud_Speed
        '
        Me.nud_Speed.Location = New System.Drawing.Point(290, 120)
        Me.nud_Speed.Maximum = New Decimal(New Integer() {63, 0, 0, 0})
        Me.nud_Speed.Name = "nud_Speed"
        Me.nud_Speed.Size = New System.Drawing.Size(60, 20)
        Me.nud_Speed.TabIndex = 7
        Me.nud_Speed.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'nud_LensSpeed
        '
        Me.nud_LensSpeed.Location = New System.Drawing.Point(290, 146)
        Me.nud_LensSpeed.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nud_LensSpeed.Name = "nud_LensSpeed"
        Me.nud_LensSpeed.Size = New System.Drawing.Size(60, 20)
        Me.nud_LensSpeed.TabIndex = 8
        Me.nud_LensSpeed.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nud_PresetNumber
        '
        Me.nud_PresetNumber.Location = New System.Drawing.Point(475, 30)
        Me.nud_PresetNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nud_PresetNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_PresetNumber.Name = "nud_PresetNumber"
        Me.nud_PresetNumber.Size = New System.Drawing.Size(60, 20)
        Me.nud_PresetNumber.TabIndex = 9
        Me.nud_PresetNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txt_PresetName
        '
        Me.txt_PresetName.Location = New System.Drawing.Point(475, 58)
        Me.txt_PresetName.Name = "txt_PresetName"
        Me.txt_PresetName.Size = New System.Drawing.Size(130, 20)
        Me.txt_PresetName.TabIndex = 10
        '
        'btn_TiltUp
        '
        Me.btn_TiltUp.Location = New System.Drawing.Point(255, 28)
        Me.btn_TiltUp.Name = "btn_TiltUp"
        Me.btn_TiltUp.Size = New System.Drawing.Size(65, 23)
        Me.btn_TiltUp.TabIndex = 11
        Me.btn_TiltUp.Tag = "3"
        Me.btn_TiltUp.Text = "Up"
        '
        'btn_PanLeft
        '
        Me.btn_PanLeft.Location = New System.Drawing.Point(185, 56)
        Me.btn_PanLeft.Name = "btn_PanLeft"
        Me.btn_PanLeft.Size = New System.Drawing.Size(65, 23)
        Me.btn_PanLeft.TabIndex = 12
        Me.btn_PanLeft.Tag = "1"
        Me.btn_PanLeft.Text = "Left"
        '
        'btn_Stop
        '
        Me.btn_Stop.Location = New System.Drawing.Point(255, 56)
        Me.btn_Stop.Name = "btn_Stop"
        Me.btn_Stop.Size = New System.Drawing.Size(65, 23)
        Me.btn_Stop.TabIndex = 13
        Me.btn_Stop.Tag = "0"
        Me.btn_Stop.Text = "Stop"
        '
        'btn_PanRight
        '
        Me.btn_PanRight.Location = New System.Drawing.Point(325, 56)
        Me.btn_PanRight.Name = "btn_PanRight"
        Me.btn_PanRight.Size = New System.Drawing.Size(65, 23)
        Me.btn_PanRight.TabIndex = 14
        Me.btn_PanRight.Tag = "2"
        Me.btn_PanRight.Text = "Right"
        '
        'btn_TiltDown
        '
        Me.btn_TiltDown.Location = New System.Drawing.Point(255, 84)
        Me.btn_TiltDown.Name = "btn_TiltDown"
        Me.btn_TiltDown.Size = New System.Drawing.Size(65, 23)
        Me.btn_TiltDown.TabIndex = 15
        Me.btn_TiltDown.Tag = "4"
        Me.btn_TiltDown.Text = "Down"
        '
        'btn_ZoomIn
        '
        Me.btn_ZoomIn.Location = New System.Drawing.Point(185, 176)
        Me.btn_ZoomIn.Name = "btn_ZoomIn"
        Me.btn_ZoomIn.Size = New System.Drawing.Size(65, 23)
        Me.btn_ZoomIn.TabIndex = 16
        Me.btn_ZoomIn.Tag = "5"
        Me.btn_ZoomIn.Text = "Zoom In"
        '
        'btn_ZoomOut
        '
        Me.btn_ZoomOut.Location = New System.Drawing.Point(255, 176)
        Me.btn_ZoomOut.Name = "btn_ZoomOut"
        Me.btn_ZoomOut.Size = New System.Drawing.Size(65, 23)
        Me.btn_ZoomOut.TabIndex = 17
        Me.btn_ZoomOut.Tag = "6"
        Me.btn_ZoomOut.Text = "Zoom Out"
        '
        'btn_Flip
        '
        Me.btn_Flip.Location = New System.Drawing.Point(325, 176)
        Me.btn_Flip.Name = "btn_Flip"
        Me.btn_Flip.Size = New System.Drawing.Size(65, 23)
        Me.btn_Flip.TabIndex = 18
        Me.btn_Flip.Tag = "11"
        Me.btn_Flip.Text = "Flip"
        '
        'btn_IrisOpen
        '
        Me.btn_IrisOpen.Location = New System.Drawing.Point(185, 204)
        Me.btn_IrisOpen.Name = "btn_IrisOpen"
        Me.btn_IrisOpen.Size = New System.Drawing.Size(65, 23)
        Me.btn_IrisOpen.TabIndex = 19
        Me.btn_IrisOpen.Tag = "7"
        Me.btn_IrisOpen.Text = "Iris Open"
        '
        'btn_IrisClose
        '
        Me.btn_IrisClose.Location = New System.Drawing.Point(255, 204)
        Me.btn_IrisClose.Name = "btn_IrisClose"
        Me.btn_IrisClose.Size = New System.Drawing.Size(65, 23)
        Me.btn_IrisClose.TabIndex = 20
        Me.btn_IrisClose.Tag = "8"
        Me.btn_IrisClose.Text = "Iris Close"
        '
        'btn_StartPattern
        '
        Me.btn_StartPattern.Location = New System.Drawing.Point(325, 204)
        Me.btn_StartPattern.Name = "btn_StartPattern"
        Me.btn_StartPattern.Size = New System.Drawing.Size(65, 23)
        Me.btn_StartPattern.TabIndex = 21
        Me.btn_StartPattern.Tag = "12"
        Me.btn_StartPattern.Text = "Rec Pattern"
        '
        'btn_FocusNear
        '
        Me.btn_FocusNear.Location = New System.Drawing.Point(185, 232)
        Me.btn_FocusNear.Name = "btn_FocusNear"
        Me.btn_FocusNear.Size = New System.Drawing.Size(65, 23)
        Me.btn_FocusNear.TabIndex = 22
        Me.btn_FocusNear.Tag = "9"
        Me.btn_FocusNear.Text = "Focus Near"
        '
        'btn_FocusFar
        '
        Me.btn_FocusFar.Location = New System.Drawing.Point(255, 232)
        Me.btn_FocusFar.Name = "btn_FocusFar"
        Me.btn_FocusFar.Size = New System.Drawing.Size(65, 23)
        Me.btn_FocusFar.TabIndex = 23
        Me.btn_FocusFar.Tag = "10"
        Me.btn_FocusFar.Text = "Focus Far"
        '
        'btn_StopPattern
        '
        Me.btn_StopPattern.Location = New System.Drawing.Point(325, 232)
        Me.btn_StopPattern.Name = "btn_StopPattern"
        Me.btn_StopPattern.Size = New System.Drawing.Size(65, 23)
        Me.btn_StopPattern.TabIndex = 24
        Me.btn_StopPattern.Tag = "13"
        Me.btn_StopPattern.Text = "End Pattern"
        '
        'btn_RunPattern
        '
        Me.btn_RunPattern.Location = New System.Drawing.Point(325, 260)
        Me.btn_RunPattern.Name = "btn_RunPattern"
        Me.btn_RunPattern.Size = New System.Drawing.Size(65, 23)
        Me.btn_RunPattern.TabIndex = 25
        Me.btn_RunPattern.Tag = "14"
        Me.btn_RunPattern.Text = "Run Pattern"
        '
        'btn_SetPreset
        '
        Me.btn_SetPreset.Location = New System.Drawing.Point(410, 110)
        Me.btn_SetPreset.Name = "btn_SetPreset"
        Me.btn_SetPreset.Size = New System.Drawing.Size(65, 23)
        Me.btn_SetPreset.TabIndex = 26
        Me.btn_SetPreset.Text = "Set"
        '
        'btn_CallPreset
        '
        Me.btn_CallPreset.Location = New System.Drawing.Point(475, 110)
        Me.btn_CallPreset.Name = "btn_CallPreset"
        Me.btn_CallPreset.Size = New System.Drawing.Size(65, 23)
        Me.btn_CallPreset.TabIndex = 27
        Me.btn_CallPreset.Text = "Call"
        '
        'btn_ClearPreset
        '
        Me.btn_ClearPreset.Location = New System.Drawing.Point(540, 110)
        Me.btn_ClearPreset.Name = "btn_ClearPreset"
        Me.btn_ClearPreset.Size = New System.Drawing.Size(65, 23)
        Me.btn_ClearPreset.TabIndex = 28
        Me.btn_ClearPreset.Text = "Clear"
        '
        'btn_Settings
        '
        Me.btn_Settings.Location = New System.Drawing.Point(410, 176)
        Me.btn_Settings.Name = "btn_Settings"
        Me.btn_Settings.Size = New System.Drawing.Size(65, 23)
        Me.btn_Settings.TabIndex = 29
        Me.btn_Settings.Text = "Settings"
        '
        'btn_Users
        '
        Me.btn_Users.Location = New System.Drawing.Point(475, 176)
        Me.btn_Users.Name = "btn_Users"
        Me.btn_Users.Size = New System.Drawing.Size(65, 23)
        Me.btn_Users.TabIndex = 30
        Me.btn_Users.Text = "Users"
        '
        'btn_Patrols
        '
        Me.btn_Patrols.Location = New System.Drawing.Point(540, 176)
        Me.btn_Patrols.Name = "btn_Patrols"
        Me.btn_Patrols.Size = New System.Drawing.Size(65, 23)
        Me.btn_Patrols.TabIndex = 31
        Me.btn_Patrols.Text = "Patrols"
        '
        'btn_AutoHome
        '
        Me.btn_AutoHome.Location = New System.Drawing.Point(410, 204)
        Me.btn_AutoHome.Name = "btn_AutoHome"
        Me.btn_AutoHome.Size = New System.Drawing.Size(65, 23)
        Me.btn_AutoHome.TabIndex = 32
        Me.btn_AutoHome.Text = "Auto Home"
        '
        'btn_Program
        '
        Me.btn_Program.Location = New System.Drawing.Point(475, 204)
        Me.btn_Program.Name = "btn_Program"
        Me.btn_Program.Size = New System.Drawing.Size(65, 23)
        Me.btn_Program.TabIndex = 33
        Me.btn_Program.Text = "Program"
        '
        'btn_About
        '
        Me.btn_About.Location = New System.Drawing.Point(540, 204)
        Me.btn_About.Name = "btn_About"
        Me.btn_About.Size = New System.Drawing.Size(65, 23)
        Me.btn_About.TabIndex = 34
        Me.btn_About.Text = "About"
        '
        'VGPTZRemote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 330)
        Me.Controls.Add(Me.lbl_Cameras)
        Me.Controls.Add(Me.lbl_Speed)
        Me.Controls.Add(Me.lbl_LensSpeed)
        Me.Controls.Add(Me.lbl_PresetNumber)
        Me.Controls.Add(Me.lbl_PresetName)
        Me.Controls.Add(Me.lbl_Dialogs)
        Me.Controls.Add(Me.lb_Cameras)
        Me.Controls.Add(Me.nud_Speed)
        Me.Controls.Add(Me.nud_LensSpeed)
        Me.Controls.Add(Me.nud_PresetNumber)
        Me.Controls.Add(Me.txt_PresetName)
        Me.Controls.Add(Me.btn_TiltUp)
        Me.Controls.Add(Me.btn_PanLeft)
        Me.Controls.Add(Me.btn_Stop)
        Me.Controls.Add(Me.btn_PanRight)
        Me.Controls.Add(Me.btn_TiltDown)
        Me.Controls.Add(Me.btn_ZoomIn)
        Me.Controls.Add(Me.btn_ZoomOut)
        Me.Controls.Add(Me.btn_Flip)
        Me.Controls.Add(Me.btn_IrisOpen)
        Me.Controls.Add(Me.btn_IrisClose)
        Me.Controls.Add(Me.btn_StartPattern)
        Me.Controls.Add(Me.btn_FocusNear)
        Me.Controls.Add(Me.btn_FocusFar)
        Me.Controls.Add(Me.btn_StopPattern)
        Me.Controls.Add(Me.btn_RunPattern)
        Me.Controls.Add(Me.btn_SetPreset)
        Me.Controls.Add(Me.btn_CallPreset)
        Me.Controls.Add(Me.btn_ClearPreset)
        Me.Controls.Add(Me.btn_Settings)
        Me.Controls.Add(Me.btn_Users)
        Me.Controls.Add(Me.btn_Patrols)
        Me.Controls.Add(Me.btn_AutoHome)
        Me.Controls.Add(Me.btn_Program)
        Me.Controls.Add(Me.btn_About)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "VGPTZRemote"
        Me.Text = "PTZ Pro Remote"
        CType(Me.nud_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_LensSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_PresetNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
