Partial Class AboutGarraNix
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
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents img_VGLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Company As System.Windows.Forms.Label
    Friend WithEvents lbl_Text As System.Windows.Forms.Label
    Friend WithEvents lbl_Product As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AboutGarraNix))
        Me.btn_OK = New System.Windows.Forms.Button
        Me.img_VGLogo = New System.Windows.Forms.PictureBox
        Me.lbl_Company = New System.Windows.Forms.Label
        Me.lbl_Text = New System.Windows.Forms.Label
        Me.lbl_Product = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(104, 240)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "OK"
        '
        'img_VGLogo
        '
        Me.img_VGLogo.Image = CType(resources.GetObject("img_VGLogo.Image"), System.Drawing.Image)
        Me.img_VGLogo.Location = New System.Drawing.Point(192, 8)
        Me.img_VGLogo.Name = "img_VGLogo"
        Me.img_VGLogo.Size = New System.Drawing.Size(88, 48)
        Me.img_VGLogo.TabIndex = 75
        Me.img_VGLogo.TabStop = False
        '
        'lbl_Company
        '
        Me.lbl_Company.Location = New System.Drawing.Point(8, 40)
        Me.lbl_Company.Name = "lbl_Company"
        Me.lbl_Company.Size = New System.Drawing.Size(176, 16)
        Me.lbl_Company.TabIndex = 77
        Me.lbl_Company.Text = "Copyright GarraNix Security LLC"
        '
        'lbl_Text
        '
        Me.lbl_Text.Location = New System.Drawing.Point(8, 64)
        Me.lbl_Text.Name = "lbl_Text"
        Me.lbl_Text.Size = New System.Drawing.Size(272, 168)
        Me.lbl_Text.TabIndex = 78
        '
        'lbl_Product
        '
        Me.lbl_Product.Location = New System.Drawing.Point(8, 16)
        Me.lbl_Product.Name = "lbl_Product"
        Me.lbl_Product.Size = New System.Drawing.Size(136, 16)
        Me.lbl_Product.TabIndex = 79
        Me.lbl_Product.Text = "PTZ Pro v1.13"
        '
        'AboutGarraNix
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.lbl_Product)
        Me.Controls.Add(Me.lbl_Text)
        Me.Controls.Add(Me.lbl_Company)
        Me.Controls.Add(Me.img_VGLogo)
        Me.Controls.Add(Me.btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutGarraNix"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "About PTZ Pro"
        Me.ResumeLayout(False)

    End Sub

End Class
