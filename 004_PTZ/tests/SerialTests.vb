Imports System.IO
Imports System.Threading
Imports Xunit

''' <summary>
''' Commands go PTZCamera.SendCommand -> PTZ queue -> Serial.dll stand-in, which appends each
''' frame to the port's file in PTZ_SERIAL_DIR.
''' </summary>
Public Class SerialTests

    ''' <summary>
    ''' Every test's port file lives here, and PTZ_SERIAL_DIR is pointed at this folder.
    ''' </summary>
    Private Shared ReadOnly strPortDir As String = Path.Combine(Path.GetTempPath(), "ptzports")

    ''' <summary>
    ''' A camera on a port of its own, whose file starts empty.
    ''' </summary>
    Private Shared Function NewCamera(ByVal nPort As Integer, ByVal nProtocol As Integer) As PTZ.PTZCamera
        Directory.CreateDirectory(strPortDir)
        ' The variable is set on every call, so the directory is in place whichever test runs
        ' first.
        Environment.SetEnvironmentVariable("PTZ_SERIAL_DIR", strPortDir)
        File.Delete(PortFile(nPort))
        Dim oCam As New PTZ.PTZCamera
        oCam.nComPort = nPort
        oCam.nDeviceProtocol = nProtocol
        Return oCam
    End Function

    Private Shared Function PortFile(ByVal nPort As Integer) As String
        Return Path.Combine(strPortDir, "COM" & nPort)
    End Function

    ''' <summary>
    ''' Waits for the queue to write nBytes to the port, then a little longer for any extra.
    ''' </summary>
    Private Shared Function ReadPort(ByVal nPort As Integer, ByVal nBytes As Integer) As String
        ' Polls every 50 ms, for up to 5 seconds, until at least nBytes have been written. It then
        ' waits 400 ms more so that any surplus frame also lands and makes the equality assert
        ' fail.
        Dim dLimit As Date = Now.AddSeconds(5)
        While Now < dLimit AndAlso (Not File.Exists(PortFile(nPort)) OrElse New FileInfo(PortFile(nPort)).Length < nBytes)
            Thread.Sleep(50)
        End While
        Thread.Sleep(400)
        If Not File.Exists(PortFile(nPort)) Then Return ""
        Return BitConverter.ToString(File.ReadAllBytes(PortFile(nPort)))
    End Function

    <Fact>
    Public Sub PelcoPPanLeftIsOneFrame()
        Dim oCam As PTZ.PTZCamera = NewCamera(11, PTZ.PTZConstants.PROTOCOLPELCOP)
        oCam.SendCommand(PTZ.PTZConstants.PTZPANLEFT, "20", False)
        ' The frame matches Pelco.P.CameraPan: 04 is pan left, speed 20 is 14 hex in data1, then
        ' AF, then the XOR of the first seven bytes, 1F. Address 1 shows as 00 because P subtracts
        ' one.
        Assert.Equal("A0-00-00-04-14-00-AF-1F", ReadPort(11, 8))
    End Sub

    <Fact>
    Public Sub PelcoDZoomInSendsSpeedThenZoom()
        Dim oCam As PTZ.PTZCamera = NewCamera(12, PTZ.PTZConstants.PROTOCOLPELCOD)
        oCam.SendCommand(PTZ.PTZConstants.PTZZOOMIN, "2", True)
        ' Two Pelco-D frames: extended code 25 sets the zoom lens speed to 2, with checksum 1 + 25
        ' + 2 = 28 hex, then 20 zooms in, with checksum 21.
        Assert.Equal("FF-01-00-25-00-02-28-FF-01-00-20-00-00-21", ReadPort(12, 14))
    End Sub

    <Fact>
    Public Sub SendStopFollowsAMove()
        Dim oCam As PTZ.PTZCamera = NewCamera(13, PTZ.PTZConstants.PROTOCOLPELCOD)
        oCam.strDeviceID = "2"
        oCam.bSendStop = True
        oCam.SendCommand(PTZ.PTZConstants.PTZTILTUP, "16", False)
        ' Tilt up (08) at speed 16 (10 hex) on address 2, with checksum 2 + 8 + 16 = 26 = 1A, is
        ' followed by the stop frame for the same address.
        Assert.Equal("FF-02-00-08-00-10-1A-FF-02-00-00-00-00-02", ReadPort(13, 14))

        ' A CTN camera gets its own protocol's stop.
        Dim oCTNCam As PTZ.PTZCamera = NewCamera(18, PTZ.PTZConstants.PROTOCOLCTNCOM)
        oCTNCam.bSendStop = True
        oCTNCam.SendCommand(PTZ.PTZConstants.PTZPANLEFT, "20", False)
        Dim oCTN As New Pelco.CTN
        ' The expected bytes are built from Pelco.CTN itself. Two 7-byte frames make the 14 bytes
        ' awaited.
        Assert.Equal(BitConverter.ToString(oCTN.CameraPan(1, Pelco.CTN.Pan.Panleft, 20)) & "-" & BitConverter.ToString(oCTN.CameraStop(1)), ReadPort(18, 14))
    End Sub

    <Fact>
    Public Sub CommandAfterAFailedOneIsStillSent()
        NewCamera(19, PTZ.PTZConstants.PROTOCOLPELCOD)
        ' A send with no bytes must not block the next one on the same port, so only 01-02-03
        ' appears.
        PTZ.PTZ.SendCommand(19, 9600, 8, 0, 1, Nothing)
        PTZ.PTZ.SendCommand(19, 9600, 8, 0, 1, New Byte() {1, 2, 3})
        Assert.Equal("01-02-03", ReadPort(19, 3))
    End Sub

    <Fact>
    Public Sub PelcoDCallPreset()
        Dim oCam As PTZ.PTZCamera = NewCamera(14, PTZ.PTZConstants.PROTOCOLPELCOD)
        oCam.SendCommand(PTZ.PTZConstants.PTZCALLPRESET, "5", False)
        ' Extended code 07 calls preset 5, with checksum 1 + 7 + 5 = 13 = 0D.
        Assert.Equal("FF-01-00-07-00-05-0D", ReadPort(14, 7))
    End Sub

    <Fact>
    Public Sub CTNSetPresetTypesItsDigits()
        Dim oCam As PTZ.PTZCamera = NewCamera(15, PTZ.PTZConstants.PROTOCOLCTNCOM)
        oCam.SendCommand(PTZ.PTZConstants.PTZSETPRESET, "12", False)
        Dim oCTN As New Pelco.CTN
        Dim strExpected As String = String.Join("-", {BitConverter.ToString(oCTN.Preset(1, 12, Pelco.CTN.PresetAction.setpreset)),
            BitConverter.ToString(oCTN.AlphaNumeric(1, 1)), BitConverter.ToString(oCTN.AlphaNumeric(1, 2)),
            BitConverter.ToString(oCTN.Enter(1)), BitConverter.ToString(oCTN.Escape(1))})
        ' Five 7-byte frames are sent: set preset, digit 1, digit 2, Enter and Escape, which makes
        ' the 35 bytes awaited.
        Assert.Equal(strExpected, ReadPort(15, 35))
    End Sub

    <Fact>
    Public Sub CommandWithNoCaseSendsNothing()
        Dim oCam As PTZ.PTZCamera = NewCamera(16, PTZ.PTZConstants.PROTOCOLPELCOP)
        ' Code 19 still returns True, yet the file ends up holding only the stop frame, which
        ' shows it wrote nothing.
        Assert.True(oCam.SendCommand(19, "", False))
        oCam.SendCommand(PTZ.PTZConstants.PTZSTOP, "", False)
        ' The stop frame has all four command and data bytes at zero, so its XOR check is A0 xor
        ' AF = 0F.
        Assert.Equal("A0-00-00-00-00-00-AF-0F", ReadPort(16, 8))
    End Sub

    <Fact>
    Public Sub ManualCommandIsLogged()
        Dim strLog As String = Path.Combine(strPortDir, "MANUAL")
        PTZ.PTZ.strLogFilePath = strLog
        PTZ.PTZ.strLogRollover = "DAILY"
        PTZ.PTZ.bLogEnable = True
        PTZ.PTZ.bLogRemoteAccess = True
        PTZ.PTZ.strLastIP = "192.0.2.7"
        Dim strFile As String = strLog & "-" & Now.ToString("MMdd") & Now.Year & ".TXT"
        File.Delete(strFile)
        Dim oCam As PTZ.PTZCamera = NewCamera(17, PTZ.PTZConstants.PROTOCOLPELCOP)
        oCam.strName = "Lobby"
        oCam.SendCommand(PTZ.PTZConstants.PTZSTOP, "", True)
        Assert.Equal("A0-00-00-00-00-00-AF-0F", ReadPort(17, 8))
        ' The daily log gets a line naming the source IP, the camera name and STOP.
        Assert.Contains("Remote Command, Source IP:192.0.2.7 - Camera:Lobby,Command:STOP", File.ReadAllText(strFile))
        Assert.False(oCam.bHomed)
        Assert.True(oCam.bCommand)
    End Sub

End Class
