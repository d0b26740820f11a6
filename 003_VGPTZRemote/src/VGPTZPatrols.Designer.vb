<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VGPTZPatrols
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_UnCheckAll As System.Windows.Forms.Button
    Friend WithEvents btn_CheckAll As System.Windows.Forms.Button
    Friend WithEvents btn_Modify As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_DeletePatrol As System.Windows.Forms.Button
    Friend WithEvents btn_AddPatrol As System.Windows.Forms.Button
    Friend WithEvents chklb_Presets As System.Windows.Forms.CheckedListBox
    Friend WithEvents lbl_Presets As System.Windows.Forms.Label
    Friend WithEvents lbl_Patrols As System.Windows.Forms.Label
    Friend WithEvents lb_Patrols As System.Windows.Forms.ListBox
    Friend WithEvents lbl_Description As System.Windows.Forms.Label
    Friend WithEvents lbl_PatrolName As System.Windows.Forms.Label
    Friend WithEvents txt_Description As System.Windows.Forms.TextBox
    Friend WithEvents txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents btn_EditDwell As System.Windows.Forms.Button
    Friend WithEvents btn_SetOrder As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_Edit As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VGPTZPatrols))
        Me.btn_UnCheckAll = New System.Windows.Forms.Button
        Me.btn_CheckAll = New System.Windows.Forms.Button
        Me.btn_Modify = New System.Windows.Forms.Button
        Me.btn_DeletePatrol = New System.Windows.Forms.Button
        Me.btn_AddPatrol = New System.Windows.Forms.Button
        Me.chklb_Presets = New System.Windows.Forms.CheckedListBox
        Me.lbl_Presets = New System.Windows.Forms.Label
        Me.lbl_Patrols = New System.Windows.Forms.Label
        Me.lb_Patrols = New System.Windows.Forms.ListBox
        Me.txt_Description = New System.Windows.Forms.TextBox
        Me.txt_Name = New System.Windows.Forms.TextBox
        Me.lbl_Description = New System.Windows.Forms.Label
        Me.lbl_PatrolName = New System.Windows.Forms.Label
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_SetOrder = New System.Windows.Forms.Button
        Me.btn_EditDwell = New System.Windows.Forms.Button
        Me.btn_Help = New System.Windows.Forms.Button
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn_UnCheckAll
        '
        Me.btn_UnCheckAll.Location = New System.Drawing.Point(352, 280)
        Me.btn_UnCheckAll.Name = "btn_UnCheckAll"
        Me.btn_UnCheckAll.Size = New System.Drawing.Size(75, 23)
        Me.btn_UnCheckAll.TabIndex = 9
        Me.btn_UnCheckAll.Text = "UnCheck All"
        '
        'btn_CheckAll
        '
        Me.btn_CheckAll.Location = New System.Drawing.Point(248, 280)
        Me.btn_CheckAll.Name = "btn_CheckAll"
        Me.btn_CheckAll.Size = New System.Drawing.Size(75, 23)
        Me.btn_CheckAll.TabIndex = 8
        Me.btn_CheckAll.Text = "Check All"
        '
        'btn_Modify
        '
        Me.btn_Modify.Location = New System.Drawing.Point(120, 280)
        Me.btn_Modify.Name = "btn_Modify"
        Me.btn_Modify.Size = New System.Drawing.Size(80, 23)
        Me.btn_Modify.TabIndex = 6
        Me.btn_Modify.Text = "Modify Patrol"
        '
        'btn_DeletePatrol
        '
        Me.btn_DeletePatrol.Location = New System.Drawing.Point(24, 280)
        Me.btn_DeletePatrol.Name = "btn_DeletePatrol"
        Me.btn_DeletePatrol.Size = New System.Drawing.Size(80, 23)
        Me.btn_DeletePatrol.TabIndex = 5
        Me.btn_DeletePatrol.Text = "Delete Patrol"
        '
        'btn_AddPatrol
        '
        Me.btn_AddPatrol.Location = New System.Drawing.Point(320, 48)
        Me.btn_AddPatrol.Name = "btn_AddPatrol"
        Me.btn_AddPatrol.Size = New System.Drawing.Size(75, 23)
        Me.btn_AddPatrol.TabIndex = 3
        Me.btn_AddPatrol.Text = "Add Patrol"
        '
        'chklb_Presets
        '
        Me.chklb_Presets.IntegralHeight = False
        Me.chklb_Presets.Location = New System.Drawing.Point(240, 96)
        Me.chklb_Presets.Name = "chklb_Presets"
        Me.chklb_Presets.Size = New System.Drawing.Size(192, 176)
        Me.chklb_Presets.TabIndex = 7
        '
        'lbl_Presets
        '
        Me.lbl_Presets.Location = New System.Drawing.Point(240, 80)
        Me.lbl_Presets.Name = "lbl_Presets"
        Me.lbl_Presets.Size = New System.Drawing.Size(72, 16)
        Me.lbl_Presets.TabIndex = 41
        Me.lbl_Presets.Text = "Presets"
        '
        'lbl_Patrols
        '
        Me.lbl_Patrols.Location = New System.Drawing.Point(16, 80)
        Me.lbl_Patrols.Name = "lbl_Patrols"
        Me.lbl_Patrols.Size = New System.Drawing.Size(100, 16)
        Me.lbl_Patrols.TabIndex = 40
        Me.lbl_Patrols.Text = "Patrols"
        '
        'lb_Patrols
        '
        Me.lb_Patrols.IntegralHeight = False
        Me.lb_Patrols.Location = New System.Drawing.Point(16, 96)
        Me.lb_Patrols.Name = "lb_Patrols"
        Me.lb_Patrols.Size = New System.Drawing.Size(192, 176)
        Me.lb_Patrols.TabIndex = 4
        '
        'txt_Description
        '
        Me.txt_Description.Location = New System.Drawing.Point(88, 48)
        Me.txt_Description.Name = "txt_Description"
        Me.txt_Description.Size = New System.Drawing.Size(200, 20)
        Me.txt_Description.TabIndex = 2
        '
        'txt_Name
        '
        Me.txt_Name.Location = New System.Drawing.Point(88, 16)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(200, 20)
        Me.txt_Name.TabIndex = 1
        '
        'lbl_Description
        '
        Me.lbl_Description.Location = New System.Drawing.Point(16, 48)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(80, 23)
        Me.lbl_Description.TabIndex = 31
        Me.lbl_Description.Text = "Description:"
        '
        'lbl_PatrolName
        '
        Me.lbl_PatrolName.Location = New System.Drawing.Point(16, 16)
        Me.lbl_PatrolName.Name = "lbl_PatrolName"
        Me.lbl_PatrolName.Size = New System.Drawing.Size(80, 23)
        Me.lbl_PatrolName.TabIndex = 30
        Me.lbl_PatrolName.Text = "Name:"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(440, 320)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 12
        Me.btn_OK.Text = "Done"
        '
        'btn_SetOrder
        '
        Me.btn_SetOrder.Location = New System.Drawing.Point(440, 168)
        Me.btn_SetOrder.Name = "btn_SetOrder"
        Me.btn_SetOrder.Size = New System.Drawing.Size(75, 23)
        Me.btn_SetOrder.TabIndex = 10
        Me.btn_SetOrder.Text = "Set Order"
        '
        'btn_EditDwell
        '
        Me.btn_EditDwell.Location = New System.Drawing.Point(440, 200)
        Me.btn_EditDwell.Name = "btn_EditDwell"
        Me.btn_EditDwell.Size = New System.Drawing.Size(75, 23)
        Me.btn_EditDwell.TabIndex = 11
        Me.btn_EditDwell.Text = "Edit Dwell"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(352, 320)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.btn_Help.TabIndex = 13
        Me.btn_Help.Text = "Help"
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(24, 320)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(128, 23)
        Me.btn_Edit.TabIndex = 42
        Me.btn_Edit.Text = "Edit Patrol Schedule"
        '
        'VGPTZPatrols
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 349)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_EditDwell)
        Me.Controls.Add(Me.btn_SetOrder)
        Me.Controls.Add(Me.btn_UnCheckAll)
        Me.Controls.Add(Me.btn_CheckAll)
        Me.Controls.Add(Me.btn_Modify)
        Me.Controls.Add(Me.btn_DeletePatrol)
        Me.Controls.Add(Me.btn_AddPatrol)
        Me.Controls.Add(Me.chklb_Presets)
        Me.Controls.Add(Me.lbl_Presets)
        Me.Controls.Add(Me.lbl_Patrols)
        Me.Controls.Add(Me.lb_Patrols)
        Me.Controls.Add(Me.txt_Description)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.lbl_Description)
        Me.Controls.Add(Me.lbl_PatrolName)
        Me.Controls.Add(Me.btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZPatrols"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Edit Patrols"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
