Imports PTZ

''' <summary>
''' The remote's main window and the Caller of every dialog. It loads the remote's own settings,
''' logs in through VGPTZLogin, holds the server's cameras, users, patrols and general settings,
''' and sends camera commands to the server.
''' </summary>
Public Class VGPTZRemote

    ' The remote's own settings, read and written by PTZRemote_Settings.
    Public Shared bAlwaysOnTop As Boolean = False
    ''' <summary>
    ''' Name of the file in which PTZRemote_Settings keeps these values.
    ''' </summary>
    Public strOptionsFileName As String = "VGPTZREMOTE.XML"
    Public strIPAddress As String = "127.0.0.1"
    Public strPortNumber As String = "8001"
    Public bAutoLogin As Boolean = False
    ''' <summary>
    ''' These credentials are also what GetPTZUsers sends to the server, which returns an empty list
    ''' unless they match a stored user.
    ''' </summary>
    Public strAutoLoginUsername As String = ""
    Public strAutoLoginPassword As String = ""
    Public arrServers As New ArrayList
    ''' <summary>
    ''' The service's path on the server; every call's URL is http://strIPAddress:strPortNumber
    ''' followed by this path.
    ''' </summary>
    Public strAppPath As String = "/WELLEFEN/VGPTZ.asmx"

    ' Set by the login dialog.
    Public bAuthenticated As Boolean = False
    ''' <summary>
    ''' Position of the logged-in user in objUsers; UpdateCameras and ApplyPrivileges index objUsers
    ''' with it, so they run only once the login has succeeded.
    ''' </summary>
    Public nUser As Integer = -1

    ' The server's configuration.
    Public objCams As New PTZCameras
    ''' <summary>
    ''' objCams, objUsers and objPatrols keep the server's order, so a position here is the index
    ''' passed to SetPTZ and SendCommand.
    ''' </summary>
    Public objUsers As New PTZUsers
    Public objPatrols As New PTZPatrols
    Public strServerMajorVersion As String = ""
    Public strServerMinorVersion As String = ""
    Public strServerName As String = ""
    Public strServerDesc As String = ""
    ''' <summary>
    ''' These defaults hold until GetComSettings overwrites them, and SetComSettings sends back
    ''' whatever values they hold at that time.
    ''' </summary>
    Public nLocalComPort As Integer = 1
    Public nLocalBaudRate As Integer = 9600
    Public nLocalDataBits As Integer = 8
    Public nLocalParity As Integer = 0
    Public nLocalStopBits As Integer = 1
    Public strLocalLocation As String = ""
    Public nLocalLatitude As Double = 0
    Public nLocalLongitude As Double = 0
    Public nLocalTimeZone As Integer = 0
    Public bLocalDaylightSavings As Boolean = False
    Public bLogEnable As Boolean = True
    Public strLogRollover As String = "DAILY"
    Public bLogRemoteAccess As Boolean = True
    Public bLogAutoHome As Boolean = True
    Public bLogPatrolPresets As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Loads the remote's settings and logs in. Without a login the window closes, and with it the
    ''' program.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Dim objSettings As New PTZRemote_Settings
        objSettings.Load(Me)
        ' Follows Load, which may change the shared bAlwaysOnTop.
        TopMost = bAlwaysOnTop
        Dim dlgLogin As New VGPTZLogin
        dlgLogin.Caller = Me
        ' The modal login sets bAuthenticated and nUser; UpdateCameras below reads objUsers and
        ' objCams, so both must be filled by the time the login returns.
        dlgLogin.ShowDialog()
        dlgLogin.Dispose()
        If Not bAuthenticated Then
            ' Close is posted rather than called, so it runs after OnLoad has returned;
            ' MyBase.OnLoad is skipped, so the form's Load handlers never run, yet OnFormClosed
            ' still saves the settings.
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        UpdateCameras()
        ApplyPrivileges()
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Dim objSettings As New PTZRemote_Settings
        ' Runs on every close, including after a failed login.
        objSettings.Save(Me)
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>
    ''' Lists the cameras that the logged-in user may use (camera numbers in PTZUser.strCameras).
    ''' Each item's key is the camera's index on the server.
    ''' </summary>
    Private Sub UpdateCameras()
        ' Camera numbers are matched as exact strings from 1 upward; for "1,2" the cameras at
        ' positions 0 and 1 are listed with the keys "0" and "1". An empty list leaves nothing
        ' selected, so SelectedCamera returns -1 and the command handlers do nothing.
        Dim strCameras() As String = Split(objUsers(nUser).strCameras, ",")
        lb_Cameras.Items.Clear()
        For i As Integer = 0 To objCams.Size - 1
            If Array.IndexOf(strCameras, CStr(i + 1)) > -1 Then
                lb_Cameras.Items.Add(New LBItem(objCams(i).strName, CStr(i)))
            End If
        Next
        If lb_Cameras.Items.Count > 0 Then lb_Cameras.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Enables the controls that the logged-in user's privileges allow: operate camera for the
    ''' command buttons and calling presets, add/edit camera for setting and clearing presets and the
    ''' camera dialogs, edit users for the users dialog, com settings for the settings dialog.
    ''' </summary>
    Private Sub ApplyPrivileges()
        ' Privileges are comma-separated numbers, matched as strings against the constants.
        Dim strPrivileges() As String = Split(objUsers(nUser).strPrivileges, ",")
        Dim bOperate As Boolean = Array.IndexOf(strPrivileges, CStr(PTZConstants.PTZPRVOPERATECAMERA)) > -1
        Dim bCamera As Boolean = Array.IndexOf(strPrivileges, CStr(PTZConstants.PTZPRVADDCAMERA)) > -1
        ' Only the form's direct child controls are visited, and only buttons with a Tag, which
        ' are the command buttons, follow bOperate; the buttons below are then set one by one.
        For Each oControl As Control In Controls
            If TypeOf oControl Is Button AndAlso oControl.Tag IsNot Nothing Then oControl.Enabled = bOperate
        Next
        btn_CallPreset.Enabled = bOperate
        btn_SetPreset.Enabled = bCamera
        btn_ClearPreset.Enabled = bCamera
        btn_Patrols.Enabled = bCamera
        btn_AutoHome.Enabled = bCamera
        btn_Program.Enabled = bCamera
        btn_Users.Enabled = Array.IndexOf(strPrivileges, CStr(PTZConstants.PTZPRVEDITUSERS)) > -1
        btn_Settings.Enabled = Array.IndexOf(strPrivileges, CStr(PTZConstants.PTZPRVCOMSETTINGS)) > -1
    End Sub

    ''' <summary>
    ''' The server index of the selected camera, or -1.
    ''' </summary>
    Private Function SelectedCamera() As Integer
        If lb_Cameras.SelectedItem Is Nothing Then Return -1
        ' The key is the camera's server index stored as text by UpdateCameras.
        Return CInt(CType(lb_Cameras.SelectedItem, LBItem).strKey)
    End Function

    ''' <summary>
    ''' Commands 0 to 14; each button's Tag holds its command number. Pan and tilt send the speed,
    ''' zoom and focus the lens speed.
    ''' </summary>
    Private Sub btn_Command_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stop.Click, btn_PanLeft.Click, btn_PanRight.Click, btn_TiltUp.Click, btn_TiltDown.Click, btn_ZoomIn.Click, btn_ZoomOut.Click, btn_IrisOpen.Click, btn_IrisClose.Click, btn_FocusNear.Click, btn_FocusFar.Click, btn_Flip.Click, btn_StartPattern.Click, btn_StopPattern.Click, btn_RunPattern.Click
        Dim nCamera As Integer = SelectedCamera()
        If nCamera = -1 Then Exit Sub
        ' The Tag is converted with CInt, so each command button needs a numeric Tag.
        Dim nCommand As Integer = CInt(CType(sender, Button).Tag)
        Dim strParms As String = ""
        Select Case nCommand
            ' Every command numbered from PTZPANLEFT through PTZTILTDOWN takes the pan/tilt speed;
            ' commands outside both cases are sent with an empty parameter.
            Case PTZConstants.PTZPANLEFT To PTZConstants.PTZTILTDOWN
                strParms = CStr(nud_Speed.Value)
            Case PTZConstants.PTZZOOMIN, PTZConstants.PTZZOOMOUT, PTZConstants.PTZFOCUSNEAR, PTZConstants.PTZFOCUSFAR
                strParms = CStr(nud_LensSpeed.Value)
        End Select
        SendCommand(nCamera, nCommand, strParms)
    End Sub

    Private Sub btn_SetPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SetPreset.Click
        Dim nCamera As Integer = SelectedCamera()
        If nCamera = -1 Then Exit Sub
        ' A name made only of spaces counts as blank; nothing is sent in that case.
        If Len(Trim(txt_PresetName.Text)) = 0 Then
            MessageBox.Show("Preset Name cannot be blank", "Preset Name Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The local preset list and the server's stored camera change only if the camera command
        ' succeeded, so a failed send leaves both as they were.
        If SendCommand(nCamera, PTZConstants.PTZSETPRESET, CStr(nud_PresetNumber.Value)) Then
            objCams(nCamera).SetPreset(CInt(nud_PresetNumber.Value), Trim(txt_PresetName.Text))
            SetPTZ(nCamera)
        End If
    End Sub

    Private Sub btn_CallPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CallPreset.Click
        Dim nCamera As Integer = SelectedCamera()
        If nCamera = -1 Then Exit Sub
        SendCommand(nCamera, PTZConstants.PTZCALLPRESET, CStr(nud_PresetNumber.Value))
    End Sub

    Private Sub btn_ClearPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearPreset.Click
        Dim nCamera As Integer = SelectedCamera()
        If nCamera = -1 Then Exit Sub
        ' As with setting, the preset is removed locally and stored only after the server accepts
        ' the clear command.
        If SendCommand(nCamera, PTZConstants.PTZCLEARPRESET, CStr(nud_PresetNumber.Value)) Then
            objCams(nCamera).ClearPreset(CInt(nud_PresetNumber.Value))
            SetPTZ(nCamera)
        End If
    End Sub

    ''' <summary>
    ''' On OK the edited settings go to the server.
    ''' </summary>
    Private Sub btn_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Settings.Click
        Dim dlgSettings As New VGPTZRemoteSettings
        dlgSettings.Caller = Me
        ' Only OK sends the settings to the server; Cancel sends nothing.
        If dlgSettings.ShowDialog() = DialogResult.OK Then SetComSettings()
        dlgSettings.Dispose()
    End Sub

    Private Sub btn_Users_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Users.Click
        Dim dlgUsers As New VGPTZUsers
        dlgUsers.Caller = Me
        dlgUsers.ShowDialog()
        dlgUsers.Dispose()
    End Sub

    Private Sub btn_Patrols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Patrols.Click
        Dim dlgPatrols As New VGPTZPatrols
        dlgPatrols.Caller = Me
        ' This can be -1 when no camera is selected; the dialog receives it unchanged.
        dlgPatrols.nCamera = SelectedCamera()
        dlgPatrols.ShowDialog()
        dlgPatrols.Dispose()
    End Sub

    ''' <summary>
    ''' On OK the camera, with its new auto-home settings, is stored on the server.
    ''' </summary>
    Private Sub btn_AutoHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AutoHome.Click
        Dim nCamera As Integer = SelectedCamera()
        If nCamera = -1 Then Exit Sub
        Dim dlgAutoHome As New VGPTZAutoHome
        dlgAutoHome.Caller = Me
        dlgAutoHome.nCamera = nCamera
        ' The dialog is given the camera object itself, not a copy, and SetPTZ then stores
        ' whatever that object holds.
        dlgAutoHome.objCam = objCams(nCamera)
        If dlgAutoHome.ShowDialog() = DialogResult.OK Then SetPTZ(nCamera)
        dlgAutoHome.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the program dialog of the selected camera's protocol.
    ''' </summary>
    Private Sub btn_Program_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Program.Click
        Dim nCamera As Integer = SelectedCamera()
        If nCamera = -1 Then Exit Sub
        ' Only the three protocols listed open a dialog; any other protocol value does nothing.
        Select Case objCams(nCamera).nDeviceProtocol
            Case PTZConstants.PROTOCOLPELCOP
                Dim dlgProgram As New VGPTZProgramPelcoP
                dlgProgram.Caller = Me
                dlgProgram.nCamera = nCamera
                dlgProgram.ShowDialog()
                dlgProgram.Dispose()
            Case PTZConstants.PROTOCOLPELCOD
                Dim dlgProgram As New VGPTZProgramPelcoD
                dlgProgram.Caller = Me
                dlgProgram.nCamera = nCamera
                dlgProgram.ShowDialog()
                dlgProgram.Dispose()
            Case PTZConstants.PROTOCOLCTNCOM
                Dim dlgProgram As New VGPTZProgramCTNCOM
                dlgProgram.Caller = Me
                dlgProgram.nCamera = nCamera
                dlgProgram.ShowDialog()
                dlgProgram.Dispose()
        End Select
    End Sub

    Private Sub btn_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_About.Click
        Dim dlgAbout As New AboutGarraNix
        dlgAbout.ShowDialog()
        dlgAbout.Dispose()
    End Sub

    Private Function GetService() As com.garranix.VGPTZService
        Dim strURL As String = "http://" & strIPAddress
        If Len(strPortNumber) > 0 Then
            strURL = strURL & ":" & strPortNumber
        End If
        Dim objPTZSvc As New com.garranix.VGPTZService()
        objPTZSvc.Url = strURL & strAppPath
        Return objPTZSvc
    End Function

    Public Function GetServerVersion() As Boolean
        Try
            ' Any exception, such as an unreachable server, returns False and leaves both version
            ' fields unchanged.
            Dim objVersion As com.garranix.VGPTZVersion = GetService().GetVersion()
            strServerMajorVersion = objVersion.MajorVersion
            strServerMinorVersion = objVersion.MinorVersion
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' False when the server is older than this remote. Versions compare as numbers.
    ''' </summary>
    Public Function CheckServerVersion() As Boolean
        ' Val turns "16" into 16, so a server at 1.9 against a remote at 1.16 gives 9 < 16 and
        ' False, where comparing text would put "9" above "16"; a higher major version passes
        ' whatever the minor version is.
        If Val(strServerMajorVersion) <> Val(PTZConstants.PTZMAJORVERSION) Then
            Return Val(strServerMajorVersion) > Val(PTZConstants.PTZMAJORVERSION)
        End If
        Return Val(strServerMinorVersion) >= Val(PTZConstants.PTZMINORVERSION)
    End Function

    Public Function GetComSettings() As Boolean
        Dim objCom As com.garranix.VGPTZComSettings
        Try
            ' On failure every field keeps its earlier value, because the copying below is reached
            ' only after a successful read.
            objCom = GetService().GetComSettings(0)
        Catch ex As Exception
            Return False
        End Try
        strServerName = objCom.ServerName
        strServerDesc = objCom.ServerDesc
        nLocalComPort = objCom.Port
        nLocalBaudRate = objCom.BaudRate
        nLocalDataBits = objCom.DataBits
        nLocalParity = objCom.Parity
        nLocalStopBits = objCom.StopBits
        strLocalLocation = objCom.Location
        nLocalLatitude = objCom.Latitude
        nLocalLongitude = objCom.Longitude
        nLocalTimeZone = objCom.Timezone
        bLocalDaylightSavings = objCom.DaylightSavings
        bLogEnable = objCom.LogEnable
        strLogRollover = objCom.LogRollover
        bLogRemoteAccess = objCom.LogRemoteAccess
        bLogAutoHome = objCom.LogAutoHome
        bLogPatrolPresets = objCom.LogPatrolPresets
        Return True
    End Function

    Public Function GetPTZUsers() As Boolean
        Dim objUserList As com.garranix.TSSXMLPTZUsers
        Try
            ' An empty list from the server still returns True and leaves objUsers empty.
            objUserList = GetService().GetPTZUsers(strAutoLoginUsername, strAutoLoginPassword)
        Catch ex As Exception
            Return False
        End Try
        ' Emptied only after the call has succeeded, so a failed read keeps the previous users.
        objUsers.ReInit(0)
        For i As Integer = 0 To objUserList.Count - 1
            Dim objNewUser As New PTZUser
            objNewUser.strUsername = objUserList.PTZUsers(i).Username
            objNewUser.strPassword = objUserList.PTZUsers(i).Password
            objNewUser.strPrivileges = objUserList.PTZUsers(i).Privileges
            objNewUser.strCameras = objUserList.PTZUsers(i).Cameras
            objUsers.AddUser(objNewUser)
        Next
        Return True
    End Function

    Public Function GetPTZCameras() As Boolean
        Dim objPTZList As com.garranix.TSSXMLPTZs
        Try
            ' No credentials are sent here; a failed call leaves objCams untouched.
            objPTZList = GetService().GetPTZs("", "")
        Catch ex As Exception
            Return False
        End Try
        objCams.ReInit(0)
        For i As Integer = 0 To objPTZList.Count - 1
            Dim objCam As New PTZCamera
            With objPTZList.PTZs(i)
                objCam.strDeviceID = .DeviceID
                objCam.nDeviceProtocol = .DeviceProtocol
                objCam.strName = .Name
                objCam.strDescription = .Description
                objCam.bActive = .Active
                objCam.bSendStop = .SendStop
                objCam.bAutoHomeEnable = .AutoHomeEnable
                objCam.nAutoHomeDelay = .AutoHomeDelay
                objCam.nAutoHomeAction = .AutoHomeAction
                objCam.strAutoHomeParameters = .AutoHomeParameters
                objCam.bLocked = .Locked
                objCam.nComPort = .ComPort
                objCam.nBaudRate = .BaudRate
                objCam.nDataBits = .DataBits
                objCam.nParity = .Parity
                objCam.nStopBits = .StopBits
                ' Turns the packed name;number;dwell;speed string into the camera's preset list;
                ' SetPTZ packs it again with GetPresetStringFromPresets.
                objCam.GetPresetsFromPresetString(.Presets)
            End With
            objCams.AddCamera(objCam)
        Next
        Return True
    End Function

    Public Function GetPTZPatrols() As Boolean
        Dim objPTZPatrols As com.garranix.TSSXMLPTZPatrols
        Try
            objPTZPatrols = GetService().GetPTZPatrols("", "")
        Catch ex As Exception
            Return False
        End Try
        ' Emptied only after a successful read, then rebuilt in the server's order.
        objPatrols.ReInit(0)
        For i As Integer = 0 To objPTZPatrols.Count - 1
            Dim objPatrol As New PTZPatrol
            With objPTZPatrols.PTZPatrols(i)
                objPatrol.nEnableDays = .EnableDays
                objPatrol.bEnableSchedule = .EnableSchedule
                objPatrol.bActiveFixed = .ActiveFixed
                objPatrol.nActiveHours = .ActiveHours
                objPatrol.nActiveMinutes = .ActiveMinutes
                objPatrol.nActiveOffset = .ActiveOffset
                objPatrol.nActiveDirection = .ActiveDirection
                objPatrol.nActiveSun = .ActiveSun
                objPatrol.bInactiveFixed = .InactiveFixed
                objPatrol.nInactiveHours = .InactiveHours
                objPatrol.nInactiveMinutes = .InactiveMinutes
                objPatrol.nInactiveOffset = .InactiveOffset
                objPatrol.nInactiveDirection = .InactiveDirection
                objPatrol.nInactiveSun = .InactiveSun
                objPatrol.strTriggerFile = .TriggerFile
                objPatrol.nTriggerDelay = .TriggerDelay
                objPatrol.bTriggerSchedule = .TriggerSchedule
                ' The preset string also carries the camera, name and description.
                objPatrol.Read(.Presets)
            End With
            objPatrols.AddPatrol(objPatrol)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Stores camera nCamera (its index on the server) on the server.
    ''' </summary>
    Public Function SetPTZ(ByVal nCamera As Integer) As Boolean
        ' The whole camera record is rebuilt from the local model, so each field the server stores
        ' is taken from objCams, not from the server's current copy.
        Dim objCam As PTZCamera = objCams(nCamera)
        Dim objPTZ As New com.garranix.TSSXMLPTZ
        objPTZ.DeviceID = objCam.strDeviceID
        objPTZ.DeviceProtocol = objCam.nDeviceProtocol
        objPTZ.Name = objCam.strName
        objPTZ.Description = objCam.strDescription
        objPTZ.Active = objCam.bActive
        objPTZ.SendStop = objCam.bSendStop
        objPTZ.AutoHomeEnable = objCam.bAutoHomeEnable
        objPTZ.AutoHomeDelay = objCam.nAutoHomeDelay
        objPTZ.AutoHomeAction = objCam.nAutoHomeAction
        objPTZ.AutoHomeParameters = objCam.strAutoHomeParameters
        objPTZ.Locked = objCam.bLocked
        objPTZ.ComPort = objCam.nComPort
        objPTZ.BaudRate = objCam.nBaudRate
        objPTZ.DataBits = objCam.nDataBits
        objPTZ.Parity = objCam.nParity
        objPTZ.StopBits = objCam.nStopBits
        objPTZ.Presets = objCam.GetPresetStringFromPresets
        Try
            ' False from the server is returned without a message; only an exception brings up the
            ' error box.
            Return GetService().SetPTZ(nCamera, objPTZ)
        Catch ex As Exception
            MessageBox.Show("Error updating Camera on PTZ Pro Server", "PTZ Camera Update Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the general settings held here to the server.
    ''' </summary>
    Public Function SetComSettings() As Boolean
        Dim objCom As New com.garranix.VGPTZComSettings
        ' Built from scratch rather than from a fetched copy, so the server receives exactly the
        ' fields set here.
        objCom.Camera = -1
        objCom.ServerName = strServerName
        objCom.ServerDesc = strServerDesc
        objCom.Port = nLocalComPort
        objCom.BaudRate = nLocalBaudRate
        objCom.DataBits = nLocalDataBits
        objCom.Parity = nLocalParity
        objCom.StopBits = nLocalStopBits
        objCom.Location = strLocalLocation
        objCom.Latitude = nLocalLatitude
        objCom.Longitude = nLocalLongitude
        objCom.Timezone = nLocalTimeZone
        objCom.DaylightSavings = bLocalDaylightSavings
        objCom.LogEnable = bLogEnable
        objCom.LogRollover = strLogRollover
        objCom.LogRemoteAccess = bLogRemoteAccess
        objCom.LogAutoHome = bLogAutoHome
        objCom.LogPatrolPresets = bLogPatrolPresets
        Try
            Return GetService().SetComSettings(objCom)
        Catch ex As Exception
            MessageBox.Show("Error updating General configuration on PTZ Pro Server", "PTZ Settings Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one command to camera nCamera (its index on the server).
    ''' </summary>
    Public Function SendCommand(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String) As Boolean
        Try
            ' A False answer from the server shows no message, while an exception shows one;
            ' either way callers see False and skip their local changes.
            Return GetService().SendPTZCommand(nCamera, nCommand, strParms)
        Catch ex As Exception
            MessageBox.Show("Error sending command to PTZ Pro Server", "PTZ Command Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
