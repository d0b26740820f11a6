''' <summary>
''' A server entry saved in the remote's settings and listed, by name, in its login dialog.
''' </summary>
Public Class PTZServer
    ''' <summary>
    ''' ToString returns this name, so any list of these entries shows it, and two entries with the
    ''' same name look alike.
    ''' </summary>
    Public strName As String = ""
    Public strDescription As String = ""
    Public strIPAddress As String = "127.0.0.1"
    ''' <summary>
    ''' The port is kept as text, like the address.
    ''' </summary>
    Public strPortNumber As String = "8001"
    Public bDefault As Boolean = False
    Public bAutoLogin As Boolean = False
    Public strAutoLoginUsername As String = ""
    Public strAutoLoginPassword As String = ""

    ''' <summary>
    ''' The auto-login fields are left alone here. SetAutoLogin sets those, so a complete entry
    ''' needs both calls.
    ''' </summary>
    Public Sub SetServer(ByVal strParmName As String, ByVal strParmDescription As String, ByVal strParmIPAddress As String, ByVal strParmPortNumber As String, ByVal bParmDefault As Boolean)
        strName = strParmName
        strDescription = strParmDescription
        strIPAddress = strParmIPAddress
        strPortNumber = strParmPortNumber
        bDefault = bParmDefault
    End Sub

    Public Sub SetAutoLogin(ByVal bParmAutoLogin As Boolean, ByVal strParmUsername As String, ByVal strParmPassword As String)
        bAutoLogin = bParmAutoLogin
        strAutoLoginUsername = strParmUsername
        strAutoLoginPassword = strParmPassword
    End Sub

    Public Overrides Function ToString() As String
        Return strName
    End Function
End Class
