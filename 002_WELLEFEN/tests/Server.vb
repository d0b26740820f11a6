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
        Dim strScript As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../scripts/server.sh")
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
