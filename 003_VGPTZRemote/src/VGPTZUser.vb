''' <summary>
''' Plain data holder; every field stays Nothing until a caller assigns it.
''' </summary>
Public Class VGPTZUser

    Public strUsername As String
    Public strPassword As String
    Public strPrivileges As String
    Public strCameras As String

End Class
