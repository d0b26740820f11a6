Imports PTZ

Partial Public Class VGPTZLogin

    Dim helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
    Dim strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICSERVERLOGIN


    ''' <summary>
    ''' Must be assigned before the form is shown, because OnLoad reads its server list and the OK
    ''' handler writes the connection details and login result back into it.
    ''' </summary>
    Public Caller As VGPTZRemote

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Starts from local defaults, then overwrites them with the entry marked bDefault; if several
    ''' servers are marked, the last one wins (defaults at indexes 0 and 2 give nDefaultIndex 2).
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Dim nDefaultIndex As Integer = 0

        txt_ServerIP.Text = "127.0.0.1"
        txt_ServerPort.Text = "8001"
        txt_Username.Text = ""
        txt_Password.Text = ""
        Dim objServer As PTZServer
        For nCount As Integer = 0 To Caller.arrServers.Count - 1
            objServer = CType(Caller.arrServers(nCount), PTZServer)
            If objServer.bDefault Then
                txt_ServerIP.Text = objServer.strIPAddress
                txt_ServerPort.Text = objServer.strPortNumber
                If objServer.bAutoLogin Then
                    txt_Username.Text = objServer.strAutoLoginUsername
                    txt_Password.Text = objServer.strAutoLoginPassword
                End If
                nDefaultIndex = nCount
            End If
            cmb_Server.Items.Add(Caller.arrServers(nCount))
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which refills the fields from that
        ' server and clears the credentials if it has no auto-login. With an empty list nothing is
        ' selected and the localhost defaults stay.
        If Caller.arrServers.Count > 0 Then cmb_Server.SelectedIndex = nDefaultIndex
        MyBase.OnLoad(e)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        '   This macro contacts the PTZ Pro Server for configuration details and then attempts to login using 
        '   the supplied username and password
        Caller.strIPAddress = Trim(txt_ServerIP.Text)
        Caller.strPortNumber = Trim(txt_ServerPort.Text)
        Caller.strAutoLoginUsername = Trim(txt_Username.Text)
        Caller.strAutoLoginPassword = Trim(txt_Password.Text)
        ' bAutoLogin is only ever set True here, and only when both fields are non-blank after
        ' trimming; otherwise Caller keeps its existing value.
        If Len(Trim(txt_Username.Text)) > 0 And Len(Trim(txt_Password.Text)) > 0 Then Caller.bAutoLogin = True
        ' The server is contacted before the progress form appears. Each later step below runs
        ' only if the previous one succeeded, and any failure closes both forms.
        If Not Caller.GetServerVersion Then
            MessageBox.Show("PTZ Pro Server could not be contacted", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Close()
            Exit Sub
        End If
        Dim fProgress As VGPTZLoginProgress
        fProgress = New VGPTZLoginProgress
        fProgress.Show()
        fProgress.Refresh()
        If Not Caller.CheckServerVersion Then
            MessageBox.Show("PTZ Pro Remote cannot connect to an earlier version of PTZ Pro Server", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fProgress.Close()
            Close()
            Exit Sub
        End If
        If Not Caller.GetComSettings Then
            MessageBox.Show("Unable to obtain General configuration from PTZ Pro Server", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fProgress.Close()
            Close()
            Exit Sub
        End If
        If Not Caller.GetPTZUsers Then
            MessageBox.Show("Unable to obtain User configuration from PTZ Pro Server", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fProgress.Close()
            Close()
            Exit Sub
        End If
        If Not Caller.GetPTZCameras Then
            MessageBox.Show("Unable to obtain Camera configuration from PTZ Pro Server", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fProgress.Close()
            Close()
            Exit Sub
        End If
        If Not Caller.GetPTZPatrols Then
            MessageBox.Show("Unable to obtain Patrol configuration from PTZ Pro Server", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fProgress.Close()
            Close()
            Exit Sub
        End If
        '   Start authenticating
        Dim nUserIndex As Integer
        ' The typed username is trimmed and lower-cased before the lookup, and a result of -1
        ' means no match. An unknown user and a wrong password show the same message.
        nUserIndex = Caller.objUsers.FindUserByUsername(Trim(LCase(txt_Username.Text)))
        If nUserIndex > -1 Then
            If Caller.objUsers(nUserIndex).Authenticate(txt_Password.Text) Then
                '   User is verified. Set the bAuthenticated Flag.
                Caller.bAuthenticated = True
                ' nUser stores the position of the matched user within Caller.objUsers.
                Caller.nUser = nUserIndex
            Else
                MessageBox.Show("Incorrect Username or Password", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("Incorrect Username or Password", "Login Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Both forms close whether or not authentication succeeded, so Caller must check
        ' bAuthenticated to learn the outcome.
        fProgress.Close()
        Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' The server chosen in the list replaces whatever was typed into the address, port and
    ''' credential fields. An index of -1 means no selection and leaves the fields unchanged.
    ''' </summary>
    Private Sub cmb_Server_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Server.SelectedIndexChanged
        Dim nIndex As Integer = cmb_Server.SelectedIndex
        If nIndex > -1 Then
            Dim objServer As PTZServer
            objServer = CType(cmb_Server.Items(nIndex), PTZServer)
            txt_ServerIP.Text = objServer.strIPAddress
            txt_ServerPort.Text = objServer.strPortNumber

            If objServer.bAutoLogin Then
                txt_Username.Text = objServer.strAutoLoginUsername
                txt_Password.Text = objServer.strAutoLoginPassword
            Else
                txt_Username.Text = ""
                txt_Password.Text = ""
            End If
        End If
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' Opens the help file at its keyword index, using "Server Login" as the keyword.
        Dim hhNav As HelpNavigator = HelpNavigator.KeywordIndex
        Help.ShowHelp(CType(Me, Control), helpfile, hhNav, "Server Login")
    End Sub

End Class
