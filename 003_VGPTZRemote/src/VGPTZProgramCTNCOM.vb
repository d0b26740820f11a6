' Shows a keypad form that passes each button press to the owning VGPTZRemote form as a camera
' command. Each command handler calls Caller.SendCommand with the form's nCamera index, a
' PTZConstants command code, and either an empty argument or one digit for the numeric keys.
' Caller must be set before the form loads, because OnLoad copies its camera collection. nCamera
' should be set before any click, since it is passed through unchanged. Done closes the form, and
' Help opens this form's topic in the remote help file.
Imports PTZ
Public Class VGPTZProgramCTNCOM
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Help file path and topic ID used together by btn_Help_Click.
    ''' </summary>
    Dim helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
    Dim strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICPROGRAMCTNCOM
    ''' <summary>
    ''' Copied from Caller in OnLoad; the handlers below send commands through Caller and do not
    ''' read it.
    ''' </summary>
    Public objCams As PTZ.PTZCameras
    Public Caller As VGPTZRemote
    ''' <summary>
    ''' Stays -1 unless the opener assigns a camera. No check is made here, so -1 would reach
    ''' SendCommand as it stands.
    ''' </summary>
    Public nCamera As Integer = -1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Runs before MyBase.OnLoad so the collection is in place before any Load event handler
        ' runs. If Caller is Nothing, this line throws a NullReferenceException.
        objCams = Caller.objCams
        MyBase.OnLoad(e)
    End Sub

    Private Sub btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Up.Click
        ' Cursor keys carry no argument, because the direction is in the command code itself.
        Caller.SendCommand(nCamera, PTZConstants.PTZCURSORUP, "")
    End Sub

    Private Sub btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Down.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZCURSORDOWN, "")
    End Sub

    Private Sub btn_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Left.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZCURSORLEFT, "")
    End Sub

    Private Sub btn_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Right.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZCURSORRIGHT, "")
    End Sub

    Private Sub btn_Num1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num1.Click
        ' All digit keys share one command code and differ only in the argument string. For
        ' example, btn_Num5 sends PTZALPHANUMERIC with "5".
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "1")
    End Sub

    Private Sub btn_Num2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num2.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "2")
    End Sub

    Private Sub btn_Num3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num3.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "3")
    End Sub

    Private Sub btn_Num4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num4.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "4")
    End Sub

    Private Sub btn_Num5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num5.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "5")
    End Sub

    Private Sub btn_Num6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num6.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "6")
    End Sub

    Private Sub btn_Num7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num7.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "7")
    End Sub

    Private Sub btn_Num8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num8.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "8")
    End Sub

    Private Sub btn_Num9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num9.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "9")
    End Sub

    Private Sub btn_Escape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Escape.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZESCAPE, "")
    End Sub

    Private Sub btn_Num0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num0.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZALPHANUMERIC, "0")
    End Sub

    Private Sub btn_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Enter.Click
        ' Enter and Escape, like the cursor keys, pass an empty argument.
        Caller.SendCommand(nCamera, PTZConstants.PTZENTER, "")
    End Sub

    Private Sub btn_SetPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Caller.SendCommand(nCamera, PTZConstants.PTZSTARTPATTERN, "")
    End Sub

    Private Sub btn_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Menu.Click
        Caller.SendCommand(nCamera, PTZConstants.PTZMENUIN, "")
    End Sub

    Private Sub btn_Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Done.Click
        ' Only closes the form and sends nothing to the camera.
        Me.Close()
    End Sub

    Private Sub btn_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stop.Click
        ' Sends PTZSTOP to the selected camera with no argument.
        Caller.SendCommand(nCamera, PTZConstants.PTZSTOP, "")
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' TopicId makes ShowHelp treat strHelpTopicID as a topic ID inside helpfile, not as a
        ' keyword or URL.
        Dim showtopic As HelpNavigator = HelpNavigator.TopicId
        Help.ShowHelp(Me, helpfile, showtopic, strHelpTopicID)
    End Sub

End Class
