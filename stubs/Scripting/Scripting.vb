' Stand-in for the COM scripting runtime's file objects (there is no COM here), with the members
' that PTZ.WriteLog and PTZPatrols call: open a text file for reading, writing or appending
' (creating it when asked), write, read all, test that a file exists, close.
Namespace Scripting

    Public Enum IOMode
        ForReading = 1
        ForWriting = 2
        ForAppending = 8
    End Enum

    Public Class FileSystemObject

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return IO.File.Exists(FileSpec)
        End Function

        ''' <summary>
        ''' A missing file is an error unless Create is True.
        ''' </summary>
        Public Function OpenTextFile(ByVal FileName As String, Optional ByVal IOMode As IOMode = IOMode.ForReading, Optional ByVal Create As Boolean = False) As TextStream
            If Not Create AndAlso Not IO.File.Exists(FileName) Then
                Throw New IO.FileNotFoundException("File not found", FileName)
            End If
            Return New TextStream(FileName, IOMode)
        End Function

    End Class

    Public Class FileSystemObjectClass
        Inherits FileSystemObject
    End Class

    Public Class TextStream
        Private objReader As IO.StreamReader
        Private objWriter As IO.StreamWriter

        Friend Sub New(ByVal FileName As String, ByVal Mode As IOMode)
            If Mode = IOMode.ForReading Then
                If Not IO.File.Exists(FileName) Then IO.File.Create(FileName).Close()
                objReader = New IO.StreamReader(FileName)
            Else
                objWriter = New IO.StreamWriter(FileName, Mode = IOMode.ForAppending)
            End If
        End Sub

        Public Sub Write(ByVal Text As String)
            objWriter.Write(Text)
        End Sub

        Public Function ReadAll() As String
            Return objReader.ReadToEnd()
        End Function

        Public Sub Close()
            If objReader IsNot Nothing Then objReader.Close()
            If objWriter IsNot Nothing Then objWriter.Close()
        End Sub
    End Class

End Namespace
