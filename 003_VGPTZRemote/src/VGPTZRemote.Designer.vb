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
    Friend WithEvents lb_Cameras As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbl_Cameras = New System.Windows.Forms.Label
        Me.lb_Cameras = New System.Windows.Forms.ListBox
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
        'lb_Cameras
        '
        Me.lb_Cameras.Location = New System.Drawing.Point(12, 28)
        Me.lb_Cameras.Name = "lb_Cameras"
        Me.lb_Cameras.Size = New System.Drawing.Size(160, 290)
        Me.lb_Cameras.TabIndex = 1
        '
        'VGPTZRemote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(184, 330)
        Me.Controls.Add(Me.lb_Cameras)
        Me.Controls.Add(Me.lbl_Cameras)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "VGPTZRemote"
        Me.Text = "PTZ Pro Remote"
        Me.ResumeLayout(False)

    End Sub

End Class
