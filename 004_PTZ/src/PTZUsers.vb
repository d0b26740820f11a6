Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Holds every user and stores them in one file beside the camera and patrol files.
''' </summary>
Public Class PTZUsers
    Public arrUsers As System.Collections.ArrayList
    ''' <summary>
    ''' The field is Shared, so every instance saves to and loads from one path. The initializer
    ''' runs once, when the class is first used, so a later change to strPathPrefix does not move
    ''' it.
    ''' </summary>
    Public Shared strFileName As String = strPathPrefix & "VGPTZUSERS.XML"

    Public Sub New()
        arrUsers = New System.Collections.ArrayList
    End Sub
    '-------------------------------------------
    Public Sub ReInit(ByRef nNewSize As Integer)
        ' Clear leaves Count at zero, so any non-negative nNewSize is accepted as the new
        ' capacity, and a negative one makes ArrayList throw.
        arrUsers.Clear()
        arrUsers.Capacity = nNewSize
    End Sub
    '-------------------------------------------
    Public Function Size() As Integer
        Return arrUsers.Count
    End Function
    '-------------------------------------------
    Default Public Property Item(ByVal nPos As Integer) As PTZUser
        Get
            ' A position past the end gives Nothing instead of an exception. The setter has no
            ' such check and can only replace an existing entry.
            If nPos < arrUsers.Count Then
                Return arrUsers(nPos)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As PTZUser)
            arrUsers(nPos) = Value
        End Set
    End Property
    '-------------------------------------------
    Public Function AddUser(ByRef objUser As PTZUser) As Integer
        ' Returns the index the user was stored at, which equals the Size before the call.
        Return arrUsers.Add(objUser)
    End Function
    '-------------------------------------------
    Public Function RemoveUser(ByVal nPos As Integer) As Boolean
        If nPos > -1 And nPos < arrUsers.Count Then
            arrUsers.RemoveAt(nPos)
            Return True
        End If
        Return False
    End Function
    '-------------------------------------------
    ''' <summary>
    ''' The name match ignores case. Returns the first hit, or -1.
    ''' </summary>
    Public Function FindUserByUsername(ByVal strParmUsername As String) As Integer
        For pos As Integer = 0 To arrUsers.Count - 1
            ' Both sides are lower-cased before the compare, so "Admin" finds a stored "admin".
            If StrComp(LCase(strParmUsername), LCase(CType(arrUsers(pos), PTZUser).strUsername)) = 0 Then
                Return pos
            End If
        Next
        Return -1
    End Function
    '-------------------------------------------
    Public Function Save() As Boolean
        ' Concurrent Save calls on one instance write the file one at a time. Load takes no lock.
        SyncLock Me
            Try
                Dim serializer As New XmlSerializer(GetType(PTZUser()))
                Using writer As New StreamWriter(strFileName)
                    ' ToArray with the element type gives the PTZUser() the serializer expects. An
                    ' entry of any other type throws here, and Save returns False.
                    serializer.Serialize(writer, arrUsers.ToArray(GetType(PTZUser)))
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End SyncLock
    End Function
    '-------------------------------------------
    ''' <summary>
    ''' With no readable file the list holds the default administrator: admin, password admin,
    ''' every privilege and every camera.
    ''' </summary>
    Public Function Load() As Boolean
        arrUsers.Clear()
        Try
            Dim serializer As New XmlSerializer(GetType(PTZUser()))
            Using fs As New FileStream(strFileName, FileMode.Open)
                arrUsers.AddRange(CType(serializer.Deserialize(fs), PTZUser()))
            End Using
            Return True
        Catch ex As Exception
            ' The list is cleared again so that the default administrator is the only entry.
            arrUsers.Clear()
            Dim objAdmin As New PTZUser
            objAdmin.strUsername = "admin"
            objAdmin.strPassword = "admin"
            objAdmin.strPrivileges = PTZConstants.PTZPRVADDCAMERA & "," & PTZConstants.PTZPRVOPERATECAMERA & "," & PTZConstants.PTZPRVEDITUSERS & "," & PTZConstants.PTZPRVCOMSETTINGS
            objAdmin.strCameras = ""
            ' Builds "1,2,...,32", with a comma before every number but the first.
            For nCam As Integer = 1 To 32
                If nCam > 1 Then objAdmin.strCameras &= ","
                objAdmin.strCameras &= nCam
            Next
            arrUsers.Add(objAdmin)
            ' False tells the caller that defaults were substituted, even though the list is
            ' usable.
            Return False
        End Try
    End Function
    '-------------------------------------------

End Class
