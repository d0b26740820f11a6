Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Root object written to and read from the options file by XmlSerializer, with every value held as
''' a string. Fields keep their initial values when the matching element is absent from the file.
''' </summary>
Public Class PTZRemoteSettings
    <XmlElement(DataType:="string")> Public IPAddress As String = "127.0.0.1"
    <XmlElement(DataType:="string")> Public PortNumber As String = "8001"
    <XmlElement(DataType:="string")> Public AlwaysOnTop As String = "False"
    <XmlElement(DataType:="string")> Public AutoLogin As String = "True"
    <XmlElement(DataType:="string")> Public AutoLoginUsername As String = "admin"
    <XmlElement(DataType:="string")> Public AutoLoginPassword As String = "admin"
    ''' <summary>
    ''' Because XmlElement is applied to the ArrayList, each ServerSetting is written as its own
    ''' repeated "Servers" element, with no wrapping list element.
    ''' </summary>
    <XmlElement(GetType(ServerSetting), ElementName:=("Servers"))> Public Servers As ArrayList

End Class 'PTZRemoteSettings

''' <summary>
''' Holds the string form of one PTZ.PTZServer entry; flags such as IsDefault hold "True" or
''' "False".
''' </summary>
Public Class ServerSetting
    <XmlElement(DataType:="string")> Public Name As String
    <XmlElement(DataType:="string")> Public Description As String
    <XmlElement(DataType:="string")> Public IPAddress As String
    <XmlElement(DataType:="string")> Public PortNumber As String
    <XmlElement(DataType:="string")> Public IsDefault As String
    <XmlElement(DataType:="string")> Public AutoLogin As String
    <XmlElement(DataType:="string")> Public AutoLoginUsername As String
    <XmlElement(DataType:="string")> Public AutoLoginPassword As String
End Class 'ServerSetting

Public Class PTZRemote_Settings


    ''' <summary>
    ''' Copies the remote's connection, login and server-list values into a PTZRemoteSettings and
    ''' serializes it. Any exception makes the function return False, so True means the file was
    ''' fully written.
    ''' </summary>
    Public Function Save(ByRef objRem As VGPTZRemote) As Boolean
        Save = False
        Try
            Dim s As New XmlSerializer(GetType(PTZRemoteSettings))
            ' StreamWriter creates the options file or overwrites it rather than appending, so
            ' each save replaces the whole file.
            Dim writer As New StreamWriter(objRem.strOptionsFileName)
            Dim ptzS As New PTZRemoteSettings
            Dim server As PTZ.PTZServer
            Dim setting As ServerSetting

            With objRem
                ptzS.IPAddress = .strIPAddress
                ptzS.PortNumber = .strPortNumber
                ' bAlwaysOnTop is reached through the VGPTZRemote type, not through objRem.
                ptzS.AlwaysOnTop = VGPTZRemote.bAlwaysOnTop
                ptzS.AutoLogin = .bAutoLogin
                ptzS.AutoLoginUsername = .strAutoLoginUsername
                ptzS.AutoLoginPassword = .strAutoLoginPassword
                ptzS.Servers = New ArrayList
                For i As Integer = 0 To .arrServers.Count - 1 'Loop until we have gone through them all!
                    server = CType(.arrServers.Item(i), PTZ.PTZServer)
                    setting = New ServerSetting
                    setting.Name = server.strName
                    setting.Description = server.strDescription
                    setting.IPAddress = server.strIPAddress
                    setting.PortNumber = server.strPortNumber
                    ' Boolean fields become "True" or "False" through VB string conversion, which
                    ' Load converts back.
                    setting.IsDefault = server.bDefault
                    setting.AutoLogin = server.bAutoLogin
                    setting.AutoLoginUsername = server.strAutoLoginUsername
                    setting.AutoLoginPassword = server.strAutoLoginPassword
                    ptzS.Servers.Add(setting)
                Next
                ' The writer is closed only after serialization succeeds.
                s.Serialize(writer, ptzS)
                writer.Close()
            End With

        Catch excep As Exception
            Return False
        End Try
        Save = True
    End Function

    ''' <summary>
    ''' Rebuilds the remote's settings and server list from the options file. It returns False if
    ''' the file is missing, since FileMode.Open throws, or if the file is unreadable.
    ''' </summary>
    Public Function Load(ByRef objRem As VGPTZRemote) As Boolean
        Load = False
        Dim settings_fs As FileStream = Nothing
        Try
            settings_fs = New FileStream(objRem.strOptionsFileName, FileMode.Open)
            Dim serializer As New XmlSerializer(GetType(PTZRemoteSettings))
            Dim objSettings As PTZRemoteSettings = CType(serializer.Deserialize(settings_fs), PTZRemoteSettings)

            With objRem
                .strIPAddress = objSettings.IPAddress
                .strPortNumber = objSettings.PortNumber
                ' Converting the stored string to Boolean throws on text such as "yes". Values
                ' assigned before such a failure stay changed.
                VGPTZRemote.bAlwaysOnTop = objSettings.AlwaysOnTop
                .bAutoLogin = objSettings.AutoLogin
                .strAutoLoginUsername = objSettings.AutoLoginUsername
                .strAutoLoginPassword = objSettings.AutoLoginPassword
                ' The existing list is emptied first so that loading twice does not duplicate
                ' servers.
                .arrServers.Clear()
                Dim s As ServerSetting
                Dim server As PTZ.PTZServer

                For i As Integer = 0 To objSettings.Servers.Count - 1
                    s = CType(objSettings.Servers.Item(i), ServerSetting)
                    server = New PTZ.PTZServer
                    ' Each entry is rebuilt by SetServer, followed by SetAutoLogin for its login
                    ' details.
                    server.SetServer(s.Name, s.Description, s.IPAddress, s.PortNumber, s.IsDefault)
                    server.SetAutoLogin(s.AutoLogin, s.AutoLoginUsername, s.AutoLoginPassword)
                    .arrServers.Add(server)
                Next
                settings_fs.Close()
            End With
        Catch excep As Exception
            ' The stream is closed here because an exception skips the normal Close.
            If settings_fs IsNot Nothing Then settings_fs.Close()
            Return False
        End Try
        Load = True
    End Function
End Class 'PTZRemote_Settings
