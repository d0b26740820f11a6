' Keeps the list of PTZPatrol objects for all cameras and answers which one should run for a given
' camera. Lookups match a patrol by name and camera, or pick the first patrol with a pending
' trigger and otherwise the first whose schedule covers the current time. Save and Load hand the
' whole collection to PatrolSettings, while Write and ReadOLD use a text file at strFileName
' holding one PTZPatrol.Write record per CRLF-terminated line.
Imports System.IO
Imports Scripting
Imports System.Xml

Public Class PTZPatrols
    Public arrPatrols As System.Collections.ArrayList
    ''' <summary>
    ''' Shared, so every collection reads and writes the same path built from strPathPrefix.
    ''' </summary>
    Public Shared strFileName As String = strPathPrefix & "VGPTZPATROLS.XML"

    Public Sub New()
        arrPatrols = New System.Collections.ArrayList
    End Sub
    '-------------------------------------------
    Public Sub ReInit(ByRef nNewSize As Integer)
        arrPatrols.Clear()
        ' Capacity is set after Clear, so it is never below Count when assigned.
        arrPatrols.Capacity = nNewSize
    End Sub
    '-------------------------------------------
    Public Function Size() As Integer
        Return (arrPatrols.Count)
    End Function
    '-------------------------------------------
    Public Function AllocSize() As Integer
        Return (arrPatrols.Capacity)
    End Function
    '-------------------------------------------
    Default Public Property Item(ByVal nPos As Integer) As PTZPatrol
        Get
            ' Indexes at or beyond Count return Nothing instead of throwing; the setter only
            ' replaces an existing slot.
            If nPos < arrPatrols.Count Then
                Return arrPatrols(nPos)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As PTZPatrol)
            arrPatrols(nPos) = Value
        End Set
    End Property
    '-------------------------------------------
    Public Function AddPatrol(ByRef objPat As PTZPatrol) As Integer
        ' Returns the index at which the patrol was appended.
        Return arrPatrols.Add(objPat)
    End Function
    '-------------------------------------------
    Public Function RemovePatrol(ByVal strParmPatrol As String, ByVal strParmCamera As String) As Boolean
        Dim nPatrol As Integer

        nPatrol = FindPatrolByPatrolNameandCameraNumber(strParmPatrol, strParmCamera)
        If nPatrol > -1 Then
            arrPatrols.RemoveAt(nPatrol)
            Return True
        Else
            Return False
        End If
    End Function
    '-------------------------------------------
    Public Function FindPatrolByPatrolNameandCameraNumber(ByVal strParmPatrol As String, ByVal strParmCamera As String) As Integer
        ' Lowercases both patrol names, so name case is ignored, while the camera must match as
        ' given; returns the first match or -1.
        Dim pos, end_pos As Integer
        Dim nLastFound As Integer = -1

        end_pos = (arrPatrols.Count - 1)
        For pos = 0 To end_pos
            If StrComp(LCase(strParmPatrol), LCase(CType(arrPatrols(pos), PTZPatrol).strName)) = 0 And StrComp(strParmCamera, CType(arrPatrols(pos), PTZPatrol).strCamera) = 0 Then
                nLastFound = pos
                Exit For
            End If
        Next
        Return nLastFound
    End Function
    '-------------------------------------------
    Public Function FindPatrolByActiveStatusAndCameraNumber(ByVal strParmPatrol As String, ByVal strParmCamera As String) As Integer
        ' Two passes give a pending trigger priority over a schedule; returns -1 when neither pass
        ' finds a patrol for this camera.
        Dim pos, end_pos As Integer
        Dim nLastFound As Integer = -1

        ' First check for "open trigger" patrols (that is, a time driven trigger that currently has an
        ' open trigger condition

        end_pos = (arrPatrols.Count - 1)
        For pos = 0 To end_pos
            With CType(arrPatrols(pos), PTZPatrol)
                If StrComp(strParmCamera, .strCamera) = 0 Then
                    ' A trigger counts only when trigger scheduling is on, a trigger file name is
                    ' set and the trigger is still pending.
                    If .bTriggerSchedule And Len(.strTriggerFile) > 0 And .bTriggerPending Then
                        nLastFound = pos
                        Exit For
                    End If
                End If
            End With
        Next
        If nLastFound = -1 Then
            end_pos = (arrPatrols.Count - 1)
            For pos = 0 To end_pos
                If StrComp(strParmCamera, CType(arrPatrols(pos), PTZPatrol).strCamera) = 0 Then
                    ' IsScheduleActive returns False for any patrol with scheduling off, so only
                    ' scheduled patrols can be picked here.
                    If CType(arrPatrols(pos), PTZPatrol).IsScheduleActive Then
                        nLastFound = pos
                        Exit For
                    End If
                End If
            Next
        End If
        Return nLastFound
    End Function
    '-------------------------------------------
    Public Function Save() As Boolean
        ' Locking the collection keeps two saves on the same instance from running at the same
        ' time.
        SyncLock Me
            Dim pset As New PatrolSettings
            Save = pset.Save(Me)
        End SyncLock
        Return Save
    End Function
    '-------------------------------------------
    ' Routine to save all patrol information to file
    Public Function Write() As Boolean
        Dim pos, end_pos As Integer
        Dim objFS As Scripting.FileSystemObject
        Dim objFile As Scripting.TextStream
        Dim strBuffer As String

        ' Each record ends with CRLF, the separator ReadOLD splits on.
        strBuffer = "" : end_pos = (arrPatrols.Count - 1)
        For pos = 0 To end_pos
            strBuffer = strBuffer & CType(arrPatrols(pos), PTZPatrol).Write & vbCrLf
        Next

        objFS = New Scripting.FileSystemObject
        ' ForWriting with create set to True makes or overwrites the file, replacing any earlier
        ' content.
        objFile = objFS.OpenTextFile(strFileName, Scripting.IOMode.ForWriting, True)
        objFile.Write(strBuffer)
        objFile.Close()
        Return True
    End Function
    '-------------------------------------------
    '-------------------------------------------
    Public Function Load() As Boolean
        Dim pset As New PatrolSettings
        Return pset.Load(Me)
    End Function
    '-------------------------------------------
    Public Function ReadOLD() As Boolean
        Dim strSplitRecords() As String
        Dim objFS As Scripting.FileSystemObject
        Dim objFile As Scripting.TextStream
        Dim strTemp As String
        Dim record_delimit As String

        Dim i, end_pos As Integer

        objFS = New Scripting.FileSystemObject
        ' A missing file is not an error: the list is emptied and True returned.
        If objFS.FileExists(strFileName) Then
            objFile = objFS.OpenTextFile(strFileName, Scripting.IOMode.ForReading, True)
            strTemp = objFile.ReadAll()
            objFile.Close()
        Else
            arrPatrols.Clear()
            Return True

        End If

        record_delimit = vbCrLf
        strSplitRecords = Split(strTemp, record_delimit)
        arrPatrols.Clear()
        end_pos = UBound(strSplitRecords)
        For i = 0 To end_pos
            ' Empty pieces, such as the one after the final CRLF, are skipped.
            If Len(strSplitRecords(i)) > 0 Then
                arrPatrols.Add(New PTZPatrol)
                CType(arrPatrols(i), PTZPatrol).Read(strSplitRecords(i))
            End If
        Next

        Return True
    End Function
    '-------------------------------------------

End Class
