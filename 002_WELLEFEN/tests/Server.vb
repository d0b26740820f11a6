Imports System.IO
Imports System.Threading

''' <summary>
''' The server that scripts/test.sh started the README's way (scripts/server.sh) in the working
''' folder PTZ_SERVER_DIR.
''' </summary>
Public Module Server

    Public ReadOnly strFolder As String = Environment.GetEnvironmentVariable("PTZ_SERVER_DIR")

    Public Function Service() As com.garranix.VGPTZService
        Dim oService As New com.garranix.VGPTZService
        oService.Url = "http://127.0.0.1:8001/WELLEFEN/VGPTZ.asmx"
        Return oService
    End Function

    ''' <summary>
    ''' Stops the server and starts it again in the same folder.
    ''' </summary>
    Public Sub Restart()
        Dim strScript As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "../../../../../scripts/server.sh")
        For Each strAction As String In {"stop", "start"}
            Dim oStart As New ProcessStartInfo("bash", """" & strScript & """ " & strAction)
            oStart.UseShellExecute = False
            Using oProcess As Process = Process.Start(oStart)
                oProcess.WaitForExit()
                If oProcess.ExitCode <> 0 Then Throw New Exception("server.sh " & strAction & " failed")
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Empties a serial port file, so that what follows is all that was sent to it.
    ''' </summary>
    Public Sub ClearPort(ByVal nPort As Integer)
        File.Delete(Path.Combine(strFolder, "COM" & nPort))
    End Sub

    ''' <summary>
    ''' The bytes sent to a port, once nBytes of them have arrived (or after nSeconds).
    ''' </summary>
    Public Function PortBytes(ByVal nPort As Integer, ByVal nBytes As Integer, Optional ByVal nSeconds As Integer = 10) As String
        Dim strFile As String = Path.Combine(strFolder, "COM" & nPort)
        Dim dLimit As Date = Now.AddSeconds(nSeconds)
        While Now < dLimit AndAlso (Not File.Exists(strFile) OrElse New FileInfo(strFile).Length < nBytes)
            Thread.Sleep(100)
        End While
        If Not File.Exists(strFile) Then Return ""
        Return BitConverter.ToString(File.ReadAllBytes(strFile))
    End Function


    ''' <summary>
    ''' Empties the port file of nPort, then sets one camera (a Pelco-D camera at address 1 on that
    ''' port) through SetPTZ.
    ''' </summary>
    Public Sub SetCamera(ByVal nCamera As Integer, ByVal nPort As Integer, ByVal bActive As Boolean, ByVal bAutoHome As Boolean, Optional ByVal nAction As Integer = 0, Optional ByVal strParameters As String = "", Optional ByVal nDelay As Integer = 30)
        Dim oCam As com.garranix.TSSXMLPTZ = Service.GetPTZs("", "").PTZs(nCamera)
        oCam.DeviceID = 1
        oCam.DeviceProtocol = 2
        oCam.ComPort = nPort
        oCam.Active = bActive
        oCam.AutoHomeEnable = bAutoHome
        oCam.AutoHomeAction = nAction
        oCam.AutoHomeParameters = strParameters
        oCam.AutoHomeDelay = nDelay
        ClearPort(nPort)
        Service.SetPTZ(nCamera, oCam)
    End Sub

    ''' <summary>
    ''' A patrol for camera number strCamera whose presets are given as name;number;dwell;speed.
    ''' </summary>
    Public Function NewPatrol(ByVal strCamera As String, ByVal strName As String, ByVal strPresets As String) As com.garranix.TSSXMLPTZPatrol
        Dim oPatrol As New com.garranix.TSSXMLPTZPatrol
        oPatrol.Camera = strCamera
        oPatrol.Name = strName
        oPatrol.EnableDays = 127
        oPatrol.ActiveFixed = True
        oPatrol.InactiveFixed = True
        oPatrol.Presets = strCamera & "|" & strName & "||False|True|30|" & strPresets
        Return oPatrol
    End Function

    Public Sub SetPatrols(ByVal ParamArray arrPatrols() As com.garranix.TSSXMLPTZPatrol)
        Dim oPatrols As New com.garranix.TSSXMLPTZPatrols
        oPatrols.PTZPatrols = arrPatrols
        oPatrols.Count = arrPatrols.Length
        Service.SetPTZPatrols(oPatrols)
    End Sub

    ''' <summary>
    ''' The Pelco-D frame that calls a preset on address 1.
    ''' </summary>
    Public Function CallPreset(ByVal nPreset As Integer) As String
        Return BitConverter.ToString(New Byte() {&HFF, 1, 0, 7, 0, CByte(nPreset), CByte(8 + nPreset)})
    End Function

    ''' <summary>
    ''' Every log file of the server's working folder, joined.
    ''' </summary>
    Public Function LogText() As String
        Dim strText As String = ""
        For Each strFile As String In Directory.GetFiles(strFolder, "PTZPROLOG-*.TXT")
            strText &= File.ReadAllText(strFile)
        Next
        Return strText
    End Function

End Module
