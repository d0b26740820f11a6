''' <summary>
''' Shows an about dialog: when the form loads it sets the product label and appends contact lines
''' to the text label, and the OK button closes it. The labels and button come from
''' InitializeComponent in the constructor, so they exist before OnLoad uses them.
''' </summary>
Public Class AboutGarraNix
    Inherits System.Windows.Forms.Form

#Region "Component Declarations"
#End Region

#Region "Form Method Overrides"

    Protected Overloads Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.lbl_Product.Text = "PTZ Pro v1.16"

        ' Text is appended to whatever the label already holds, not replaced; each entry ends with
        ' Chr(13)+Chr(10), a CRLF, so every entry shows on its own line.
        Me.lbl_Text.Text = Me.lbl_Text.Text & "For technical Support or further information regarding OEM Licensing opportunites for PTZ Pro and other software from GarraNix, please contact:" + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "GarraNix Security LLC" + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "100 Example Road" + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "Springfield XX 00000" + Chr(13) + Chr(10)
        ' The doubled CRLF leaves one blank line before the phone entries.
        Me.lbl_Text.Text = Me.lbl_Text.Text & "United States" + Chr(13) + Chr(10) + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "Phone    : 555 010 0100" + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "Toll Free: 555 010 0199" + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "email: info@garranix.example" + Chr(13) + Chr(10)
        Me.lbl_Text.Text = Me.lbl_Text.Text & "www.garranix.example" + Chr(13) + Chr(10)
        ' The base OnLoad runs last, so handlers of the Load event see the filled labels.
        MyBase.OnLoad(e)
    End Sub

#End Region

#Region "Main Form Method Overrides"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Main Form Methods"

#End Region

#Region "Control Methods and Handlers"

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Close()
    End Sub

#End Region


End Class
