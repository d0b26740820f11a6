Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The main window's control panel and the dialogs it opens, each job seen on the running server.
''' </summary>
Public Class ControlPanelTests

    ''' <summary>
    ''' Writes an Integer into a NumericUpDown found anywhere in the form's control tree, as a user
    ''' edit would. A value outside the control's Minimum and Maximum throws instead of being
    ''' clamped.
    ''' </summary>
    Private Shared Sub SetValue(ByVal oForm As Form, ByVal strName As String, ByVal nValue As Integer)
        CType(Remote.Control(oForm, strName), NumericUpDown).Value = nValue
    End Sub

    <Fact>
    Public Sub CommandButtonSendsItsFrame()
        ' Camera index 26 becomes a Pelco-D camera at address 1 on port 27, and that port's file
        ' is emptied. Each test uses its own camera and port, so frames from other tests cannot
        ' land in the file read below.
        Remote.SetCamera(26, 27)
        Dim oRemote As New Remote
        oRemote.RunPanel(26,
            Sub(m)
                SetValue(m, "nud_Speed", 20)
                Remote.Click(m, "btn_PanLeft")
            End Sub)
        ' Seven bytes make one Pelco-D frame: FF, address 01, command 00 04 for pan left, speed 14
        ' (the 20 set above), 00, and checksum 19, which is 01+04+14.
        Assert.Equal("FF-01-00-04-14-00-19", Remote.PortBytes(27, 7))
    End Sub

    <Fact>
    Public Sub SetPresetStoresTheNamedPreset()
        Remote.SetCamera(27, 28)
        Dim oRemote As New Remote
        oRemote.RunPanel(27,
            Sub(m)
                SetValue(m, "nud_PresetNumber", 6)
                Remote.Control(m, "txt_PresetName").Text = "Gate"
                Remote.Click(m, "btn_SetPreset")
            End Sub)
        ' Preset 6 goes out as command 03 with data 06, and the checksum 0A is 01+03+06.
        Assert.Equal("FF-01-00-03-00-06-0A", Remote.PortBytes(28, 7))
        ' The stored entry is name;number;dwell;speed. Dwell 5 and speed 100 appear even though
        ' the test set only the name and the number.
        Assert.Equal("Gate;6;5;100", Remote.Service().GetPTZs("", "").PTZs(27).Presets)
    End Sub

    <Fact>
    Public Sub SettingsDialogChangesTheServer()
        Dim oRemote As New Remote
        oRemote.RunPanel(0,
            Sub(m) Remote.Click(m, "btn_Settings"),
            Sub(d)
                Remote.Control(d, "txt_ServerName").Text = "Panel Server"
                CType(Remote.Control(d, "chk_LogAutoHome"), CheckBox).Checked = False
                Remote.Click(d, "btn_OK")
            End Sub)
        Dim oCom As VGPTZRemote.com.garranix.VGPTZComSettings = Remote.Service().GetComSettings(0)
        Assert.Equal("Panel Server", oCom.ServerName)
        Assert.False(oCom.LogAutoHome)
    End Sub

    <Fact>
    Public Sub UsersDialogRefusesBlankNameAndAddsUser()
        ' A user with an empty name, right after admin.
        Dim oUsers As VGPTZRemote.com.garranix.TSSXMLPTZUsers = Remote.Service().GetPTZUsers("admin", "admin")
        ' The blank-named user is written to the server before the remote starts, so the Users
        ' dialog opens with an empty name in second place.
        Dim oBlank As New VGPTZRemote.com.garranix.TSSXMLPTZUser
        oBlank.Username = ""
        oBlank.Password = "blank"
        oUsers.PTZUsers = {oUsers.PTZUsers(0), oBlank}.Concat(oUsers.PTZUsers.Skip(1)).ToArray()
        oUsers.Count = oUsers.PTZUsers.Length
        Remote.Service().SetPTZUsers(oUsers)
        Dim strShown As String = ""
        Dim oRemote As New Remote
        oRemote.RunPanel(0,
            Sub(m) Remote.Click(m, "btn_Users"),
            Sub(d)
                Remote.Control(d, "txt_Username").Text = "viewer"
                Remote.Control(d, "txt_Password").Text = "pw"
                Remote.Control(d, "txt_PasswordConfirm").Text = "pw"
                ' No user is selected yet, so Modify changes none.
                Remote.Click(d, "btn_Modify")
                ' Add with an empty name is refused by a message box, which Remote records and
                ' closes. The dialog stays open for the next steps.
                Remote.Control(d, "txt_Username").Text = ""
                Remote.Click(d, "btn_AddUser")
                Remote.Control(d, "txt_Username").Text = "viewer"
                ' Operate Camera gives the saved user Privileges "2", and checking index 1 of the
                ' camera list saves as Cameras "2".
                CType(Remote.Control(d, "chk_OperateCamera"), CheckBox).Checked = True
                CType(Remote.Control(d, "chklb_Cameras"), CheckedListBox).SetItemChecked(1, True)
                Remote.Click(d, "btn_AddUser")
                ' Selecting viewer loads its stored fields into the text boxes, and strShown
                ' captures the password before the confirmation is changed.
                CType(Remote.Control(d, "lb_Users"), ListBox).SelectedItem = "viewer"
                strShown = Remote.Control(d, "txt_Password").Text
                Remote.Control(d, "txt_PasswordConfirm").Text = "other"
                ' The password and its confirmation now differ, so Modify is refused and viewer
                ' keeps "pw".
                Remote.Click(d, "btn_Modify")
                Remote.Click(d, "btn_OK")
            End Sub)
        Assert.Contains(oRemote.arrMessages, Function(m) m.Contains("Username cannot be blank"))
        Assert.Contains(oRemote.arrMessages, Function(m) m.Contains("Passwords do not match"))
        Assert.Equal("pw", strShown)
        oUsers = Remote.Service().GetPTZUsers("admin", "admin")
        ' Entry 0 is admin, and its unchanged password shows that the Modify pressed with nothing
        ' selected wrote to no user.
        Assert.Equal("admin", oUsers.PTZUsers(0).Password)
        Dim oUser As VGPTZRemote.com.garranix.TSSXMLPTZUser = oUsers.PTZUsers.Single(Function(u) u.Username = "viewer")
        Assert.Equal("pw", oUser.Password)
        Assert.Equal("2", oUser.Privileges)
        Assert.Equal("2", oUser.Cameras)
    End Sub

    <Fact>
    Public Sub PatrolsDialogAddsPatrolWithDwellAndOrder()
        Remote.SetCamera(28, 29, "Door;1;5;100:Yard;2;5;100")
        Dim oRemote As New Remote
        oRemote.RunPanel(28,
            Sub(m) Remote.Click(m, "btn_Patrols"),
            Sub(d)
                ' All three dialogs come through this one delegate, so the branch picks by form
                ' type. The dwell and order dialogs open from the clicks below and are handed here
                ' by Remote's timer while those clicks wait.
                If TypeOf d Is VGPTZRemote.VGPTZPatrols Then
                    Remote.Control(d, "txt_Name").Text = "Tour"
                    Remote.Click(d, "btn_AddPatrol")
                    ' Tour was added with no presets. Clearing its name before Modify raises the
                    ' blank-name message asserted below.
                    CType(Remote.Control(d, "lb_Patrols"), ListBox).SelectedItem = "Tour"
                    Remote.Control(d, "txt_Name").Text = ""
                    Remote.Click(d, "btn_Modify")
                    Remote.Control(d, "txt_Name").Text = "Tour"
                    Dim chkPresets As CheckedListBox = Remote.Control(d, "chklb_Presets")
                    chkPresets.SetItemChecked(0, True)
                    chkPresets.SetItemChecked(1, True)
                    Remote.Click(d, "btn_Modify")
                    ' Index 1 is Yard, so the dwell of 12 set in the edit branch lands on Yard
                    ' only.
                    chkPresets.SelectedIndex = 1
                    Remote.Click(d, "btn_EditDwell")
                    Remote.Click(d, "btn_SetOrder")
                    Remote.Click(d, "btn_OK")
                ElseIf TypeOf d Is VGPTZRemote.VGPTZEditPreset Then
                    SetValue(d, "nud_Dwell", 12)
                    Remote.Click(d, "btn_OK")
                ElseIf TypeOf d Is VGPTZRemote.VGPTZPatrolOrder Then
                    CType(Remote.Control(d, "lb_Presets"), ListBox).SelectedIndex = 1
                    Remote.Click(d, "btn_MoveUp")
                    Remote.Click(d, "btn_OK")
                End If
            End Sub)
        Assert.Contains(oRemote.arrMessages, Function(m) m.Contains("Patrol Name cannot be blank"))
        Dim oPatrol As VGPTZRemote.com.garranix.TSSXMLPTZPatrol = Remote.Service().GetPTZPatrols("", "").PTZPatrols.Single(Function(p) p.Name = "Tour")
        ' The preset tail shows Yard first because of Move Up, with dwell 12 from the edit dialog;
        ' Door is left as SetCamera wrote it.
        Assert.Equal("29|Tour||False|True|30|Yard;2;12;100:Door;1;5;100", oPatrol.Presets)
    End Sub

    <Fact>
    Public Sub AutoHomeChoiceReachesTheCamera()
        Remote.SetCamera(29, 30)
        Dim oRemote As New Remote
        oRemote.RunPanel(29,
            Sub(m) Remote.Click(m, "btn_AutoHome"),
            Sub(d)
                ' OK with a non-numeric delay is refused by a message and leaves the dialog open,
                ' so the second OK, with 45, is the one that gets saved.
                CType(Remote.Control(d, "rb_GoPattern"), RadioButton).Checked = True
                Remote.Control(d, "txt_AutoHomeDelay").Text = "soon"
                Remote.Click(d, "btn_OK")
                Remote.Control(d, "txt_AutoHomeDelay").Text = "45"
                Remote.Click(d, "btn_OK")
            End Sub)
        Assert.Contains(oRemote.arrMessages, Function(m) m.Contains("Auto Home Delay must be a number"))
        Dim oCam As VGPTZRemote.com.garranix.TSSXMLPTZ = Remote.Service().GetPTZs("", "").PTZs(29)
        Assert.Equal(PTZ.PTZConstants.PTZAUTOHOMEPATTERN, oCam.AutoHomeAction)
        Assert.Equal(45, oCam.AutoHomeDelay)
    End Sub

    <Fact>
    Public Sub ProgramDialogKeySendsItsCommand()
        Remote.SetCamera(30, 31)
        Dim oRemote As New Remote
        oRemote.RunPanel(30,
            Sub(m) Remote.Click(m, "btn_Program"),
            Sub(d)
                Assert.IsType(Of VGPTZRemote.VGPTZProgramPelcoD)(d)
                Remote.Click(d, "btn_Menu")
                Remote.Click(d, "btn_Done")
            End Sub)
        ' Fourteen bytes make two frames. Menu sends command 03 with data 5F and checksum 63
        ' (01+03+5F); Done sends a frame with all command bytes zero and checksum 01.
        Assert.Equal("FF-01-00-03-00-5F-63-FF-01-00-00-00-00-01", Remote.PortBytes(31, 14))
    End Sub

    <Fact>
    Public Sub PrivilegesEnableTheirControls()
        Dim oUsers As VGPTZRemote.com.garranix.TSSXMLPTZUsers = Remote.Service().GetPTZUsers("admin", "admin")
        Dim oOperator As New VGPTZRemote.com.garranix.TSSXMLPTZUser
        oOperator.Username = "operator"
        oOperator.Password = "op"
        oOperator.Privileges = "2"
        oOperator.Cameras = "1,3"
        ' Any earlier operator is dropped before this one is appended, so the server holds exactly
        ' one user named operator.
        oUsers.PTZUsers = oUsers.PTZUsers.Where(Function(u) u.Username <> "operator").Concat({oOperator}).ToArray()
        oUsers.Count = oUsers.PTZUsers.Length
        Remote.Service().SetPTZUsers(oUsers)
        Dim strSeen As String = ""
        Dim oRemote As New Remote
        oRemote.Run(IO.Path.Combine(IO.Path.GetTempPath(), "panel-settings.xml"),
            Sub(r, f)
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then
                    Remote.Login(f, "operator", "op")
                ElseIf f Is r.oMain Then
                    ' The values are gathered into one string and checked after Run returns. An
                    ' Assert failing inside this handler would close the window instead, and Run
                    ' would raise it.
                    strSeen = CType(Remote.Control(f, "lb_Cameras"), ListBox).Items.Count & "," &
                        Remote.Control(f, "btn_PanLeft").Enabled & "," & Remote.Control(f, "btn_CallPreset").Enabled & "," &
                        Remote.Control(f, "btn_SetPreset").Enabled & "," & Remote.Control(f, "btn_Users").Enabled & "," &
                        Remote.Control(f, "btn_Settings").Enabled
                    f.Close()
                End If
            End Sub)
        ' Two cameras are listed, from "1,3". With privilege 2, pan and call preset are enabled,
        ' while set preset, users and settings are disabled.
        Assert.Equal("2,True,True,False,False,False", strSeen)
    End Sub

End Class
