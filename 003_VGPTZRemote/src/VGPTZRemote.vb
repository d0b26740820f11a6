Imports PTZ

''' <summary>
''' The remote's main window and the Caller of every dialog. It loads the remote's own settings,
''' logs in through VGPTZLogin, holds the server's cameras, users, patrols and general settings,
''' and sends camera commands to the server.
''' </summary>
Public Class VGPTZRemote

    ' The remote's own settings, read and written by PTZRemote_Settings.
    Public Shared bAlwaysOnTop As Boolean = False
    Public strOptionsFileName As String = "VGPTZREMOTE.XML"
    Public strIPAddress As String = "127.0.0.1"
    Public strPortNumber As String = "8001"
    Public bAutoLogin As Boolean = False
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
    Public nUser As Integer = -1

    ' The server's configuration.
    Public objCams As New PTZCameras
    Public objUsers As New PTZUsers
    Public objPatrols As New PTZPatrols
    Public strServerMajorVersion As String = ""
    Public strServerMinorVersion As String = ""
    Public strServerName As String = ""
    Public strServerDesc As String = ""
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
        TopMost = bAlwaysOnTop
        Dim dlgLogin As New VGPTZLogin
        dlgLogin.Caller = Me
        dlgLogin.ShowDialog()
        dlgLogin.Dispose()
        If Not bAuthenticated Then
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        UpdateCameras()
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Dim objSettings As New PTZRemote_Settings
        objSettings.Save(Me)
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>
    ''' Lists the cameras that the logged-in user may use (camera numbers in PTZUser.strCameras).
    ''' Each item's key is the camera's index on the server.
    ''' </summary>
    Private Sub UpdateCameras()
        Dim strCameras() As String = Split(objUsers(nUser).strCameras, ",")
        lb_Cameras.Items.Clear()
        For i As Integer = 0 To objCams.Size - 1
            If Array.IndexOf(strCameras, CStr(i + 1)) > -1 Then
                lb_Cameras.Items.Add(New LBItem(objCams(i).strName, CStr(i)))
            End If
        Next
        If lb_Cameras.Items.Count > 0 Then lb_Cameras.SelectedIndex = 0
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
        If Val(strServerMajorVersion) <> Val(PTZConstants.PTZMAJORVERSION) Then
            Return Val(strServerMajorVersion) > Val(PTZConstants.PTZMAJORVERSION)
        End If
        Return Val(strServerMinorVersion) >= Val(PTZConstants.PTZMINORVERSION)
    End Function

    Public Function GetComSettings() As Boolean
        Dim objCom As com.garranix.VGPTZComSettings
        Try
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
            objUserList = GetService().GetPTZUsers("", "")
        Catch ex As Exception
            Return False
        End Try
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
    ''' Sends one command to camera nCamera (its index on the server).
    ''' </summary>
    Public Function SendCommand(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String) As Boolean
        Try
            Return GetService().SendPTZCommand(nCamera, nCommand, strParms)
        Catch ex As Exception
            MessageBox.Show("Error sending command to PTZ Pro Server", "PTZ Command Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
