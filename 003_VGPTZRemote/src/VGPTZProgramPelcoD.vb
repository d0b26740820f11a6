' Turns button clicks into single camera commands sent through Caller.SendCommand for the camera
' index held in nCamera. Cursor, Escape, Enter, Menu and Stop clicks send a command constant with
' an empty argument, while digit clicks send one alphanumeric command carrying that digit. The
' opener must set Caller before the form loads, because OnLoad and every command handler
' dereference it. Done closes the form, and Help opens a topic by its ID from a help file named in
' PTZConstants.
Partial Public Class VGPTZProgramPelcoD

    ''' <summary>
    ''' Filled from Caller in OnLoad, so it holds Nothing until the form has loaded.
    ''' </summary>
    Public objCams As PTZ.PTZCameras
    Public Caller As VGPTZRemote
    ''' <summary>
    ''' Starts at -1 and is never changed in this form; each command carries whatever value the
    ''' opener assigned before the clicks.
    ''' </summary>
    Public nCamera As Integer = -1
    Dim helpfile As String = PTZ.PTZConstants.PTZPROREMOTEHELPFILE
    ''' <summary>
    ''' Passed to ShowHelp as a topic ID, not as a keyword or a page name.
    ''' </summary>
    Dim strHelpTopicID As String = PTZ.PTZConstants.PTZPROREMOTEHELPTOPICPROGRAMPELCOD

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Assigned before MyBase.OnLoad, which raises the Load event, so any Load handler already
        ' sees objCams set.
        objCams = Caller.objCams
        MyBase.OnLoad(e)
    End Sub

    Private Sub btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Up.Click
        ' The cursor buttons and Escape, Enter, Menu and Stop pass an empty string, because their
        ' command constant alone identifies the action.
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORUP, "")
    End Sub

    Private Sub btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Down.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORDOWN, "")
    End Sub

    Private Sub btn_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Left.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORLEFT, "")
    End Sub

    Private Sub btn_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Right.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORRIGHT, "")
    End Sub

    Private Sub btn_Num1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num1.Click
        ' Each digit click sends exactly one character, so button 1 sends "1". A multi-digit entry
        ' such as 12 needs two clicks, 1 then 2, sent in that order.
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "1")
    End Sub

    Private Sub btn_Num2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num2.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "2")
    End Sub

    Private Sub btn_Num3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num3.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "3")
    End Sub

    Private Sub btn_Num4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num4.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "4")
    End Sub

    Private Sub btn_Num5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num5.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "5")
    End Sub

    Private Sub btn_Num6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num6.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "6")
    End Sub

    Private Sub btn_Num7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num7.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "7")
    End Sub

    Private Sub btn_Num8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num8.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "8")
    End Sub

    Private Sub btn_Num9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num9.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "9")
    End Sub

    Private Sub btn_Escape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Escape.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZESCAPE, "")
    End Sub

    Private Sub btn_Num0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num0.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "0")
    End Sub

    Private Sub btn_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Enter.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZENTER, "")
    End Sub

    Private Sub btn_SetPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZSETPRESET, "")
    End Sub

    Private Sub btn_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Menu.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZMENUIN, "")
    End Sub

    Private Sub btn_Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Done.Click
        ' Closing sends no command to the camera, so nothing stops or exits on the camera side
        ' when the form closes.
        Me.Close()
    End Sub

    Private Sub btn_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stop.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZSTOP, "")
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' TopicId makes ShowHelp look up strHelpTopicID as a topic identifier inside helpfile.
        Dim hn As Windows.Forms.HelpNavigator = HelpNavigator.TopicId
        Help.ShowHelp(Me, helpfile, hn, strHelpTopicID)
    End Sub

End Class
