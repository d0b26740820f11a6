Partial Public Class VGPTZEditPreset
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
    Friend WithEvents lbl_Preset As System.Windows.Forms.Label
    Friend WithEvents lbl_PresetName As System.Windows.Forms.Label
    Friend WithEvents lbl_Dwell As System.Windows.Forms.Label
    Friend WithEvents nud_Dwell As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbl_Preset = New System.Windows.Forms.Label
        Me.lbl_PresetName = New System.Windows.Forms.Label
        Me.lbl_Dwell = New System.Windows.Forms.Label
        Me.nud_Dwell = New System.Windows.Forms.NumericUpDown
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        CType(Me.nud_Dwell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Preset
        '
        Me.lbl_Preset.Location = New System.Drawing.Point(12, 15)
        Me.lbl_Preset.Name = "lbl_Preset"
        Me.lbl_Preset.Size = New System.Drawing.Size(90, 16)
        Me.lbl_Preset.TabIndex = 0
        Me.lbl_Preset.Text = "Preset:"
        '
        'lbl_PresetName
        '
        Me.lbl_PresetName.Location = New System.Drawing.Point(108, 15)
        Me.lbl_PresetName.Name = "lbl_PresetName"
        Me.lbl_PresetName.Size = New System.Drawing.Size(120, 16)
        Me.lbl_PresetName.TabIndex = 1
        '
        'lbl_Dwell
        '
        Me.lbl_Dwell.Location = New System.Drawing.Point(12, 43)
        Me.lbl_Dwell.Name = "lbl_Dwell"
        Me.lbl_Dwell.Size = New System.Drawing.Size(90, 16)
        Me.lbl_Dwell.TabIndex = 2
        Me.lbl_Dwell.Text = "Dwell (seconds):"
        '
        'nud_Dwell
        '
        Me.nud_Dwell.Location = New System.Drawing.Point(108, 41)
        Me.nud_Dwell.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nud_Dwell.Name = "nud_Dwell"
        Me.nud_Dwell.Size = New System.Drawing.Size(70, 20)
        Me.nud_Dwell.TabIndex = 3
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(72, 75)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "OK"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(153, 75)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 5
        Me.btn_Cancel.Text = "Cancel"
        '
        'VGPTZEditPreset
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(240, 110)
        Me.Controls.Add(Me.lbl_Preset)
        Me.Controls.Add(Me.lbl_PresetName)
        Me.Controls.Add(Me.lbl_Dwell)
        Me.Controls.Add(Me.nud_Dwell)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VGPTZEditPreset"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Preset"
        CType(Me.nud_Dwell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
