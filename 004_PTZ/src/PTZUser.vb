''' <summary>
''' Plain data holder; every field stays Nothing until a caller assigns it.
''' </summary>
Public Class PTZUser

    Public strUsername As String
    Public strPassword As String
    Public strPrivileges As String
    Public strCameras As String

    ''' <summary>
    ''' True when the password matches exactly, case included.
    ''' </summary>
    Public Function Authenticate(ByVal strParmPassword As String) As Boolean
        Return StrComp(strPassword, strParmPassword, CompareMethod.Binary) = 0
    End Function

End Class
