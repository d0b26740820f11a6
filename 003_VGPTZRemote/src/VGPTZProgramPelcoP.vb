' Implements a dialog that acts as a remote keypad for one PTZ camera driven through the Pelco-P
' menu. Each button click forwards a single command constant, plus an optional argument string, to
' the owning VGPTZRemote through its SendCommand method. The target camera is taken from nCamera
' on every click, so the owner must set Caller and nCamera before the form is shown. The dialog
' keeps no command state of its own; it only copies the owner's camera collection on load and
' opens a help topic on request.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class VGPTZProgramPelcoP

	''' <summary>
	''' Help file and topic are read together by btn_Help_Click to open this dialog's page.
	''' </summary>
	Dim helpfile As String = PTZ.PTZConstants.PTZPROREMOTEHELPFILE
	Dim strHelpTopicID As String = PTZ.PTZConstants.PTZPROREMOTEHELPTOPICPROGRAMPELCOP
	''' <summary>
	''' Set in OnLoad to the caller's camera collection, so it is Nothing until the form has loaded.
	''' </summary>
	Public objCams As PTZ.PTZCameras
	''' <summary>
	''' Must be assigned before the form loads, because OnLoad reads Caller.objCams and every
	''' command button calls Caller.SendCommand; a Nothing Caller throws on load.
	''' </summary>
	Public Caller As VGPTZRemote
	''' <summary>
	''' Passed unchanged as the camera argument of every SendCommand call; the form never changes
	''' it, so the owner must set it to the intended camera before the user presses buttons.
	''' </summary>
	Public nCamera As Integer = -1

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
		' Copied before MyBase.OnLoad so that any Load event handler already sees the caller's
		' cameras.
		objCams = Caller.objCams
		MyBase.OnLoad(e)
	End Sub

#Region "2.0.4 update"
#Region "TILT UP BUTTON"
    ''' <summary>
    ''' Each direction button sends one command with an empty argument per click; halting the motion
    ''' is left to btn_Stop_Click.
    ''' </summary>
    Private Sub btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Up.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORUP, "")
    End Sub

#End Region
#Region "TILT DOWN BUTTON"
    Private Sub btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Down.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORDOWN, "")
    End Sub

#End Region
#Region "PAN LEFT BUTTON"
    Private Sub btn_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Left.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORLEFT, "")
    End Sub

#End Region
#Region "PAN RIGHT BUTTON"
    Private Sub btn_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Right.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZCURSORRIGHT, "")
    End Sub

#End Region
#Region "KEYPAD BUTTON 1"
    ''' <summary>
    ''' All digit buttons share the PTZALPHANUMERIC command and differ only in the argument string,
    ''' for example button 1 sends "1" and button 0 sends "0".
    ''' </summary>
    Private Sub btn_Num1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num1.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "1")
    End Sub

#End Region
#Region "KEYPAD BUTTON 2"
    Private Sub btn_Num2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num2.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "2")
    End Sub

#End Region
#Region "KEYPAD BUTTON 3"
    Private Sub btn_Num3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num3.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "3")
    End Sub

#End Region
#Region "KEYPAD BUTTON 4"
    Private Sub btn_Num4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num4.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "4")
    End Sub

#End Region
#Region "KEYPAD BUTTON 5"
    Private Sub btn_Num5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num5.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "5")
    End Sub

#End Region
#Region "KEYPAD BUTTON 6"
    Private Sub btn_Num6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num6.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "6")
    End Sub

#End Region
#Region "KEYPAD BUTTON 7"
    Private Sub btn_Num7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num7.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "7")
    End Sub

#End Region
#Region "KEYPAD BUTTON 8"
    Private Sub btn_Num8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num8.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "8")
    End Sub

#End Region
#Region "KEYPAD BUTTON 9"
    Private Sub btn_Num9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num9.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "9")
    End Sub

#End Region
#Region "ESCAPE CHARACTER BUTTON"
    Private Sub btn_Escape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Escape.Click
        ' Escape and Enter are separate commands rather than alphanumeric characters, so they take
        ' an empty argument.
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZESCAPE, "")
    End Sub

#End Region
#Region "KEYPAD BUTTON 0"
    Private Sub btn_Num0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Num0.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZALPHANUMERIC, "0")
    End Sub

#End Region
#Region "ENTER CHAR BUTTON"
    Private Sub btn_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Enter.Click
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZENTER, "")
    End Sub

#End Region
#End Region

	' /// <summary>
	' /// Set a preset
	' /// </summary>
	' /// <param name="sender">the sender object</param>
	' /// <param name="e">the event arguments</param>
	Private Sub btn_SetPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sends the set-preset command with an empty argument, so no preset number is supplied
        ' from this form.
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZSETPRESET, "")
    End Sub

	' /// <summary>
	' /// Open the pelco-p menu
	' /// </summary>
	' /// <param name="sender">the sender object</param>
	' /// <param name="e">the event arguments</param>
	Private Sub btn_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Menu.Click
        ' Sends the command that enters the camera menu, which the arrow, keypad, Enter and Escape
        ' buttons then navigate.
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZMENUIN, "")
    End Sub

	' /// <summary>
	' /// Close the form
	' /// </summary>
	' /// <param name="sender">the sender object</param>
	' /// <param name="e">the event arguments</param>
	Private Sub btn_Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Done.Click

		' Only closes the dialog; no stop command is sent, so the camera is left in whatever state
		' the last command put it in.
		Me.Close()

	End Sub

	' /// <summary>
	' /// Stop the camera
	' /// </summary>
	' /// <param name="sender">the sender object</param>
	' /// <param name="e">the event arguments</param>
	Private Sub btn_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stop.Click

        ' Sends the stop command to the same camera, ending movement started by the direction
        ' buttons.
        Caller.SendCommand(nCamera, PTZ.PTZConstants.PTZSTOP, "")

    End Sub

	' /// <summary>
	' /// Open the pelco-p help file
	' /// </summary>
	' /// <param name="sender">the sender object</param>
	' /// <param name="e">the event arguments</param>
	Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click


		' Opens the help file at this dialog's topic, with this form as the owner of the help
		' window.
		Call System.Windows.Forms.Help.ShowHelp(Me, helpfile, System.Windows.Forms.HelpNavigator.TopicId, strHelpTopicID)

	End Sub

End Class
