' Hosts a web application that drives PTZ cameras. Startup loads settings, cameras, users and
' patrols into shared fields and Application state, then starts a timer that runs about once a
' second. Each tick first checks patrol trigger files. It then adds one idle second to every
' camera and, for active cameras, either advances a matching scheduled patrol or performs the
' camera's auto-home action. Commands go out through each camera's SendCommand and are logged when
' the matching PTZ.PTZ logging flag is set. Each request stores the client address, and startup
' and shutdown are logged.
Imports System.Web
Imports System.Web.SessionState

Public Class [Global]
    Inherits System.Web.HttpApplication
    ''' <summary>
    ''' Drives the per-second tick and also serves as the lock object for the reentrancy guard in
    ''' TimerEventProcessor.
    ''' </summary>
    Public tm_Idle As New System.Timers.Timer
    ''' <summary>
    ''' True while a tick is running. It is set inside the lock and cleared after the tick without
    ''' the lock.
    ''' </summary>
    Private bProcessingTimer As Boolean = False

    ''' <summary>
    ''' These are shared so that timer ticks, which run on pool threads, use the same collections
    ''' that are stored in Application state.
    ''' </summary>
    Public Shared oCams As PTZ.PTZCameras
    Public Shared oUsers As PTZ.PTZUsers
    Public Shared oPatrols As PTZ.PTZPatrols

#Region " Component Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

    Public Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when the application is started
        PTZ.PTZ.Load()
        PTZ.PTZ.Save()

        ' Each collection is published to Application state before its Load call. The timer is
        ' started only after all three have loaded because every tick reads oCams and oPatrols.
        oCams = New PTZ.PTZCameras
        Application.Item("oCams") = oCams
        oCams.Load()

        oUsers = New PTZ.PTZUsers
        Application.Item("oUsers") = oUsers
        oUsers.Load()


        oPatrols = New PTZ.PTZPatrols
        Application.Item("oPatrols") = oPatrols
        oPatrols.Load()

        ' A tick that returns early through the reentrancy guard does not increment nIdleSecs, so
        ' idle counts are tick counts, not exact seconds.
        tm_Idle.Interval = 1000
        AddHandler tm_Idle.Elapsed, AddressOf TimerEventProcessor
        tm_Idle.AutoReset = True
        tm_Idle.Enabled = True

        Dim strEvent, strDetails As String
        strEvent = "PTZ Pro Startup"
        strDetails = "PTZ Pro Started"

        PTZ.PTZ.WriteLog(strEvent, strDetails, False)

    End Sub

    ''' <summary>
    ''' Marks a file-triggered patrol as pending when its trigger file has been accessed since the
    ''' stored time. On first sight, with no stored time, it records the current access time and
    ''' clears the pending flag. The time is kept as a string through CStr and CDate, so seconds are
    ''' the finest unit compared. The function always returns True.
    ''' </summary>
    Public Function CheckTriggerFiles() As Boolean
        Dim i As Integer
        Dim ptzPatrol As PTZ.PTZPatrol

        For i = 0 To oPatrols.Size - 1

            ptzPatrol = oPatrols(i)
            If ptzPatrol.bTriggerSchedule And Len(ptzPatrol.strTriggerFile) > 0 Then
                If Len(ptzPatrol.strTriggerFileTime) > 0 Then

                    Dim nSec As Integer
                    Dim dLastAccess As DateTime
                    Dim dStoredAccess As DateTime

                    ' If the file does not exist, .NET returns a very early date here, so nSec
                    ' stays positive and nothing triggers.
                    dLastAccess = System.IO.File.GetLastAccessTime(ptzPatrol.strTriggerFile)
                    dStoredAccess = CDate(ptzPatrol.strTriggerFileTime)
                    ' Example: stored 10:00:00 and last access 10:00:05 give DateDiff = -5, which
                    ' is negative, so the trigger fires. An access in the same second as the
                    ' stored time gives 0 and does not fire.
                    nSec = DateDiff(DateInterval.Second, dLastAccess, dStoredAccess)

                    If nSec < 0 Then
                        ptzPatrol.bTriggerPending = True
                        ' Storing the new access time means one access fires only once.
                        ptzPatrol.strTriggerFileTime = CStr(System.IO.File.GetLastAccessTime(ptzPatrol.strTriggerFile))

                        Dim strEvent As String
                        strEvent = "File Trigger [" & ptzPatrol.strTriggerFile & "]"
                        PTZ.PTZ.WriteLog(strEvent, ptzPatrol.strName, False)
                    End If

                Else
                    ptzPatrol.strTriggerFileTime = CStr(System.IO.File.GetLastAccessTime(ptzPatrol.strTriggerFile))
                    ptzPatrol.bTriggerPending = False
                End If

            End If
            ptzPatrol = Nothing

        Next
        CheckTriggerFiles = True

    End Function


    ''' <summary>
    ''' Returns the index of the first patrol for the given camera number that has a trigger
    ''' pending, or -1 if none. strCamera goes through CInt, so a non-numeric value throws.
    ''' </summary>
    Public Function CheckTriggerPending(ByVal nTargetCamera As Integer) As Integer
        Dim i As Integer
        Dim ptzPatrol As PTZ.PTZPatrol
        For i = 0 To oPatrols.Size - 1
            ptzPatrol = oPatrols(i)
            If CInt(ptzPatrol.strCamera) = nTargetCamera And ptzPatrol.bTriggerPending Then
                Return i
            End If
            ptzPatrol = Nothing
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Clears the pending flag, the idle counter and the last action on every patrol for the given
    ''' camera. It always returns -1.
    ''' </summary>
    Public Function ResetPatrolsByCamera(ByVal nTargetCamera As Integer) As Integer
        Dim i As Integer
        Dim ptzPatrol As PTZ.PTZPatrol
        For i = 0 To oPatrols.Size - 1
            ptzPatrol = oPatrols(i)
            If CInt(ptzPatrol.strCamera) = nTargetCamera Then
                ptzPatrol.bTriggerPending = False
                ptzPatrol.nIdleSecs = 0
                ptzPatrol.nLastAction = -1
            End If
            ptzPatrol = Nothing
        Next
        Return -1

    End Function

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on thread-pool threads, so a tick can start while the
    ''' previous one is still running. The flag, tested and set under one lock, makes such a tick
    ''' return at once.
    ''' </summary>
    Private Sub TimerEventProcessor(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Fires every second to check for idle and schedule events
        ' bProcessingTimer is used as a semaphore to prevent reentrancy
        SyncLock tm_Idle
            If bProcessingTimer Then Return
            bProcessingTimer = True
        End SyncLock

        Try
            CheckTriggerFiles()
            Dim i As Integer
            ' Cameras are indexed from 0 here, but patrol lookups pass i + 1, so patrols name
            ' cameras from 1.
            For i = 0 To oCams.Size - 1
              ' A camera whose fields or commands fail is logged and the next camera goes on.
              Try
                ' This counts for every camera on every tick, whether or not it is active.
                oCams.Item(i).nIdleSecs += 1
                If oCams.Item(i).bActive Then
                    Dim strPatrolFilter As String

                    strPatrolFilter = oCams.Item(i).strAutoHomeParameters
                    Dim nIndex As Integer
                    ' A found patrol takes priority over auto-home for this camera on this tick.
                    nIndex = oPatrols.FindPatrolByActiveStatusAndCameraNumber(strPatrolFilter, i + 1)
                    If nIndex > -1 Then
                        ' After a user command (bCommand), the patrol waits for the auto-home
                        ' delay. Without one it runs at once. Example: with a delay of 30 and
                        ' bCommand set, an idle count of 12 skips the patrol and an idle count of
                        ' 30 calls UpdatePatrol.
                        If (oCams.Item(i).bCommand And oCams.Item(i).nIdleSecs >= oCams.Item(i).nAutoHomeDelay) Or Not oCams.Item(i).bCommand Then
                            Dim ptzPatrol As PTZ.PTZPatrol
                            ptzPatrol = oPatrols(nIndex)
                            If ptzPatrol.UpdatePatrol(oCams.Item(i).nIdleSecs) Then
                                If PTZ.PTZ.bLogPatrolPresets Then
                                    If ptzPatrol.bTriggerPending Then
                                        PTZ.PTZ.WriteLog(oCams.Item(i).strName, "File Trigger-" & ptzPatrol.GetCommandDescriptionString(), False)
                                    Else
                                        PTZ.PTZ.WriteLog(oCams.Item(i).strName, "Active Schedule-" & ptzPatrol.GetCommandDescriptionString(), False)
                                    End If
                                End If

                                oCams.Item(i).SendCommand(PTZ.PTZConstants.PTZCALLPRESET, ptzPatrol.GetCommandString(), False)
                                ' Clearing bHomed lets auto-home fire again once no schedule
                                ' matches. Clearing bCommand removes the delay wait on later
                                ' ticks.
                                oCams.Item(i).bHomed = False
                                oCams.Item(i).bCommand = False

                            End If
                        End If

                    ElseIf oCams.Item(i).bAutoHomeEnable Then
                        ' Auto-home fires once per idle period. Setting bHomed afterwards stops it
                        ' repeating every tick, and this happens even when the patrol is not found
                        ' or StartPatrol returns False.
                        If Not oCams.Item(i).bHomed And oCams.Item(i).nIdleSecs >= oCams.Item(i).nAutoHomeDelay Then
                            Select Case oCams.Item(i).nAutoHomeAction
                                Case PTZ.PTZConstants.PTZAUTOHOMEPRESET
                                    If PTZ.PTZ.bLogAutoHome Then
                                        PTZ.PTZ.WriteLog(oCams.Item(i).strName, "AutoHome Call Preset-" & oCams.Item(i).strAutoHomeParameters, False)
                                    End If
                                    oCams.Item(i).SendCommand(PTZ.PTZConstants.PTZCALLPRESET, oCams.Item(i).strAutoHomeParameters, False)
                                Case PTZ.PTZConstants.PTZAUTOHOMEPATTERN
                                    If PTZ.PTZ.bLogAutoHome Then
                                        PTZ.PTZ.WriteLog(oCams.Item(i).strName, "AutoHome Run Pattern", False)
                                    End If
                                    oCams.Item(i).SendCommand(PTZ.PTZConstants.PTZRUNPATTERN, "", False)
                                Case PTZ.PTZConstants.PTZAUTOHOMEPATROL
                                    strPatrolFilter = oCams.Item(i).strAutoHomeParameters
                                    ' For the patrol action, strAutoHomeParameters names a patrol
                                    ' rather than a preset.
                                    nIndex = oPatrols.FindPatrolByPatrolNameandCameraNumber(strPatrolFilter, i + 1)
                                    If nIndex > -1 Then
                                        Dim ptzPatrol As PTZ.PTZPatrol
                                        ptzPatrol = oPatrols(nIndex)
                                        If ptzPatrol.StartPatrol Then
                                            If PTZ.PTZ.bLogAutoHome Then
                                                PTZ.PTZ.WriteLog(oCams.Item(i).strName, "AutoHome-" & ptzPatrol.GetCommandDescriptionString(), False)
                                            End If
                                            oCams.Item(i).SendCommand(PTZ.PTZConstants.PTZCALLPRESET, ptzPatrol.GetCommandString(), False)
                                        End If
                                    End If

                            End Select

                            oCams.Item(i).bHomed = True
                            oCams.Item(i).bCommand = False

                        ElseIf oCams.Item(i).bHomed Then
                            ' Once homed on a patrol action, later ticks keep stepping that patrol
                            ' with the camera's idle count.
                            Select Case oCams.Item(i).nAutoHomeAction
                                Case PTZ.PTZConstants.PTZAUTOHOMEPATROL
                                    'Find the patrol that contains the given camera number.
                                    strPatrolFilter = oCams.Item(i).strAutoHomeParameters
                                    nIndex = oPatrols.FindPatrolByPatrolNameandCameraNumber(strPatrolFilter, i + 1)
                                    If nIndex > -1 Then
                                        Dim ptzPatrol As PTZ.PTZPatrol
                                        ptzPatrol = oPatrols(nIndex)

                                        If ptzPatrol.UpdatePatrol(oCams.Item(i).nIdleSecs) Then
                                            If PTZ.PTZ.bLogPatrolPresets Then
                                                PTZ.PTZ.WriteLog(oCams.Item(i).strName, "AutoHome-" & ptzPatrol.GetCommandDescriptionString(), False)
                                            End If
                                            oCams.Item(i).SendCommand(PTZ.PTZConstants.PTZCALLPRESET, ptzPatrol.GetCommandString(), False)
                                        End If
                                    End If
                            End Select
                        End If
                    End If
                End If
              Catch ex As Exception
                ' Only this camera's failure is logged here, and the loop moves on to the next
                ' camera.
                PTZ.PTZ.WriteLog(oCams.Item(i).strName, "Timer Error-" & ex.Message, False)
              End Try
            Next
        Catch ex As Exception
            ' This catches failures from CheckTriggerFiles and from the camera loop itself.
            PTZ.PTZ.WriteLog("PTZ Pro Timer", "Timer Error-" & ex.Message, False)
        End Try
        ' An exception still reaches this line, so later ticks keep running.
        bProcessingTimer = False

    End Sub

    Public Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when the session is started
    End Sub

    Public Sub Application_BeginRequest(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires at the beginning of each request
        Try
            ' This is a single shared value, so concurrent requests overwrite it and it holds the
            ' last request to begin. Any failure here is ignored.
            PTZ.PTZ.strLastIP = Request.UserHostAddress
        Catch ex As Exception
            Return
        End Try
    End Sub

    Public Sub Application_AuthenticateRequest(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires upon attempting to authenticate the use
    End Sub

    Public Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when an error occurs
    End Sub

    Public Sub Session_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when the session ends
    End Sub

    Public Sub Application_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when the application ends
        Dim strEvent, strDetails As String
        strEvent = "PTZ Pro Shutdown"
        strDetails = "PTZ Pro Shutting down"

        ' This mirrors the startup log entry, so the log shows both ends of each run.
        PTZ.PTZ.WriteLog(strEvent, strDetails, False)

    End Sub

End Class
