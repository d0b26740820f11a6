Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every web method, called through the remote's SOAP proxy against the running server.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' Ping must answer True before the version is read; the server's version parts come back as
    ''' the strings "1" and "16" and are matched as text here, while the remote's CheckServerVersion
    ''' compares them as numbers.
    ''' </summary>
    <Fact>
    Public Sub PingAndVersion()
        Assert.True(Service.Ping())
        Dim oVersion As com.garranix.VGPTZVersion = Service.GetVersion()
        Assert.Equal("1", oVersion.MajorVersion)
        Assert.Equal("16", oVersion.MinorVersion)
    End Sub

    <Fact>
    Public Sub NewFolderHas32Cameras()
        ' The server folder is expected to hold 32 cameras, and both the reported Count and the
        ' array length are checked so that neither can drift from the other.
        Dim oPTZs As com.garranix.TSSXMLPTZs = Service.GetPTZs("", "")
        Assert.Equal(32, oPTZs.Count)
        Assert.Equal(32, oPTZs.PTZs.Length)
        ' Array positions start at 0 while the default names count from 1, so position 31 is
        ' "Camera 32"; the other tests change only positions 3, 5, 9 and 20 to 25, which leaves
        ' this name as it was.
        Assert.Equal("Camera 32", oPTZs.PTZs(31).Name)
    End Sub

    <Fact>
    Public Sub CameraAndComSettingsSurviveRestart()
        Dim oCam As com.garranix.TSSXMLPTZ = Service.GetPTZs("", "").PTZs(3)
        oCam.Name = "Car Park"
        oCam.DeviceProtocol = 2
        ' Presets are packed as name;number;dwell;speed, joined by ':', so this stores Gate as
        ' preset 4 with a 5 second dwell and Ramp as preset 7 with a 10 second dwell.
        oCam.Presets = "Gate;4;5;100:Ramp;7;10;100"
        Assert.True(Service.SetPTZ(3, oCam))
        Assert.Equal("Car Park", Service.GetPTZs("", "").PTZs(3).Name)

        Dim oCom As com.garranix.VGPTZComSettings = Service.GetComSettings(0)
        oCom.Port = 3
        oCom.BaudRate = 4800
        oCom.ServerName = "Site Server"
        oCom.Location = "New York"
        oCom.Latitude = 40.71
        oCom.Longitude = -74.01
        oCom.Timezone = -5
        oCom.DaylightSavings = True
        oCom.LogRollover = "DAILY"
        oCom.LogPatrolPresets = True
        Assert.True(Service.SetComSettings(oCom))

        ' After a stop and start, the values read back can only come from what the server wrote to
        ' its folder, not from the earlier process's memory.
        Restart()
        Dim oBack As com.garranix.TSSXMLPTZ = Service.GetPTZs("", "").PTZs(3)
        Assert.Equal("Car Park", oBack.Name)
        Assert.Equal(2, oBack.DeviceProtocol)
        Assert.Equal("Gate;4;5;100:Ramp;7;10;100", oBack.Presets)
        Dim oComBack As com.garranix.VGPTZComSettings = Service.GetComSettings(0)
        Assert.Equal(3, oComBack.Port)
        Assert.Equal(4800, oComBack.BaudRate)
        Assert.Equal("Site Server", oComBack.ServerName)
        Assert.Equal("New York", oComBack.Location)
        Assert.Equal(-74.01, oComBack.Longitude)
        Assert.Equal(-5, oComBack.Timezone)
        Assert.True(oComBack.DaylightSavings)
        Assert.True(oComBack.LogPatrolPresets)
        Assert.Equal("DAILY", oComBack.LogRollover)
    End Sub

    <Fact>
    Public Sub SetPTZsKeepsTheCamerasItIsGiven()
        Dim oPTZs As com.garranix.TSSXMLPTZs = Service.GetPTZs("", "")
        oPTZs.PTZs(9).Name = "Loading Bay"
        oPTZs.PTZs(9).Presets = "Dock;2;5;100"
        ' SetPTZs receives all 32 cameras at once; the count and camera 0's unchanged name show
        ' that the list is stored whole, not trimmed or reordered.
        Assert.True(Service.SetPTZs(oPTZs))
        Dim oBack As com.garranix.TSSXMLPTZs = Service.GetPTZs("", "")
        Assert.Equal(32, oBack.Count)
        Assert.Equal("Loading Bay", oBack.PTZs(9).Name)
        Assert.Equal("Dock;2;5;100", oBack.PTZs(9).Presets)
        Assert.Equal(oPTZs.PTZs(0).Name, oBack.PTZs(0).Name)
    End Sub

    <Fact>
    Public Sub SendPTZCommandReachesPortAndLog()
        Dim oCam As com.garranix.TSSXMLPTZ = Service.GetPTZs("", "").PTZs(5)
        oCam.Name = "Side Door"
        ' Device ID 3 becomes the address byte of the Pelco-D frame, which separates this frame
        ' from the address-1 frames used elsewhere.
        oCam.DeviceID = 3
        oCam.DeviceProtocol = 2
        oCam.ComPort = 6
        Assert.True(Service.SetPTZ(5, oCam))
        ClearPort(6)
        Assert.True(Service.SendPTZCommand(5, 17, "5"))
        ' Calling preset 5 at address 3 gives FF, address 03, 00, command 07, 00, preset 05 and
        ' then a checksum of 03+00+07+00+05 = 0F; PortBytes waits up to 10 seconds for these 7
        ' bytes.
        Assert.Equal("FF-03-00-07-00-05-0F", PortBytes(6, 7))
        ' The log line names the camera by its stored name and records the caller's address, so
        ' the rename above must take effect before the command is sent.
        Assert.Contains("Remote Command, Source IP:127.0.0.1 - Camera:Side Door,Command:CALLPRESET", LogText())
    End Sub

    <Fact>
    Public Sub UsersRoundTripAndOutOfRange()
        ' Only a stored user with its password gets the list.
        Assert.Equal(0, Service.GetPTZUsers("", "").Count)
        Assert.Equal(0, Service.GetPTZUsers("admin", "wrong").Count)
        Dim oUsers As com.garranix.TSSXMLPTZUsers = Service.GetPTZUsers("admin", "admin")
        Assert.Equal("admin", oUsers.PTZUsers(0).Username)
        Dim oGuard As New com.garranix.TSSXMLPTZUser
        oGuard.Username = "guard"
        oGuard.Password = "night"
        oGuard.Privileges = "2"
        oGuard.Cameras = "1,2"
        ' SetPTZUsers replaces the whole list, so admin is resent at position 0 to keep the
        ' admin/admin login working for the reads that follow.
        oUsers.PTZUsers = {oUsers.PTZUsers(0), oGuard}
        oUsers.Count = 2
        Assert.True(Service.SetPTZUsers(oUsers))
        Dim oBack As com.garranix.TSSXMLPTZUsers = Service.GetPTZUsers("admin", "admin")
        Assert.Equal(2, oBack.Count)
        Assert.Equal("guard", oBack.PTZUsers(1).Username)
        Assert.Equal("1,2", oBack.PTZUsers(1).Cameras)

        oGuard.Cameras = "3"
        ' Only positions 0 and 1 exist, so position 2 is refused; SetPTZUser updates a user in
        ' place and does not append.
        Assert.False(Service.SetPTZUser(2, oGuard))
        Assert.True(Service.SetPTZUser(1, oGuard))
        Assert.Equal("3", Service.GetPTZUsers("admin", "admin").PTZUsers(1).Cameras)
    End Sub

    <Fact>
    Public Sub PatrolsRoundTrip()
        Dim oPatrol As New com.garranix.TSSXMLPTZPatrol
        oPatrol.Camera = "30"
        oPatrol.Name = "Night"
        oPatrol.EnableSchedule = True
        oPatrol.EnableDays = 31
        oPatrol.ActiveFixed = False
        oPatrol.ActiveSun = 1
        oPatrol.ActiveOffset = 20
        oPatrol.ActiveDirection = 1
        oPatrol.InactiveHours = 6
        oPatrol.InactiveMinutes = 15
        oPatrol.InactiveFixed = True
        ' The Presets field packs camera|name|description|three further fields|the presets; the
        ' description "Fence line" travels only inside this string and comes back as its own
        ' Description field.
        oPatrol.Presets = "30|Night|Fence line|False|True|30|Fence;1;5;100:Gate;2;8;100"
        Dim oPatrols As New com.garranix.TSSXMLPTZPatrols
        oPatrols.PTZPatrols = {oPatrol}
        oPatrols.Count = 1
        Assert.True(Service.SetPTZPatrols(oPatrols))

        ' The patrol just stored is at position 0 because SetPTZPatrols replaces every patrol the
        ' server had.
        Dim oBack As com.garranix.TSSXMLPTZPatrol = Service.GetPTZPatrols("", "").PTZPatrols(0)
        Assert.Equal("Night", oBack.Name)
        Assert.Equal("Fence line", oBack.Description)
        Assert.Equal(31, oBack.EnableDays)
        Assert.False(oBack.ActiveFixed)
        Assert.Equal(1, oBack.ActiveSun)
        Assert.Equal(20, oBack.ActiveOffset)
        Assert.Equal(1, oBack.ActiveDirection)
        Assert.Equal(6, oBack.InactiveHours)
        Assert.Equal(15, oBack.InactiveMinutes)
        Assert.Equal(oPatrol.Presets, oBack.Presets)
    End Sub

End Class
