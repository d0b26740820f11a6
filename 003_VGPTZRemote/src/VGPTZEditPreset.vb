Imports PTZ

''' <summary>
''' Edits the dwell, in seconds, of one preset of a patrol. The patrols dialog sets Caller and
''' oPreset; OK writes the new dwell straight into oPreset, Cancel leaves it as it was.
''' </summary>
Public Class VGPTZEditPreset

    Public Caller As VGPTZPatrols
    Public oPreset As PTZPreset

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        lbl_PresetName.Text = oPreset.strName
        nud_Dwell.Value = Val(oPreset.strDwell)
        MyBase.OnLoad(e)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        oPreset.strDwell = CStr(nud_Dwell.Value)
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

End Class
