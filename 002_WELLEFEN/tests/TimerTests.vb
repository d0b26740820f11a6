Imports System.IO
Imports System.Threading
Imports Xunit

''' <summary>
''' The server's one-second idle timer (Global.TimerEventProcessor), set up through the web methods
''' and seen in the port files and the log.
''' </summary>
Public Class TimerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so logging of auto-home moves and patrol presets
    ''' is switched on before every test; the LogText assertions depend on this.
    ''' </summary>
    Public Sub New()
        Dim oCom As com.garranix.VGPTZComSettings = Service.GetComSettings(0)
        oCom.LogEnable = True
        oCom.LogAutoHome = True
        oCom.LogPatrolPresets = True
        Service.SetComSettings(oCom)
    End Sub

    ''' <summary>
    ''' Leaves no camera of these tests active for the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' With no arguments, SetPatrols sends an empty list and removes every patrol; each
        ' SetCamera then switches a camera off and also deletes its port file.
        SetPatrols()
        For nCamera As Integer = 20 To 25
            SetCamera(nCamera, nCamera + 1, False, False)
        Next
    End Sub

    <Fact>
    Public Sub AutoHomeCallsItsPresetOnceAfterTheDelay()
        ' A manual command first, so that the delay counts from it; then the camera goes active.
        SetCamera(20, 21, False, True, PTZ.PTZConstants.PTZAUTOHOMEPRESET, "7", 2)
        ' The stop frame at address 1 is FF-01-00-00-00-00-01, with a checksum of 01; SetCamera
        ' has already emptied port 21, so this is the first frame in the file.
        Service.SendPTZCommand(20, PTZ.PTZConstants.PTZSTOP, "")
        Dim oCam As com.garranix.TSSXMLPTZ = Service.GetPTZs("", "").PTZs(20)
        oCam.Active = True
        Service.SetPTZ(20, oCam)
        Dim strStop As String = "FF-01-00-00-00-00-01"
        ' Waiting for 7 bytes returns the stop frame alone, because the preset follows only after
        ' the 2 second delay.
        Assert.Equal(strStop, PortBytes(21, 7))
        Assert.Equal(strStop & "-" & CallPreset(7), PortBytes(21, 14))
        Thread.Sleep(4000)
        ' Four seconds later the file still holds 14 bytes, showing that auto-home calls its
        ' preset once and does not repeat it.
        Assert.Equal(strStop & "-" & CallPreset(7), PortBytes(21, 14))
        ' The log numbers cameras from 1, so camera 20 is logged as "Camera 21".
        Assert.Contains("Camera 21 - AutoHome Call Preset-7", LogText())
    End Sub

    <Fact>
    Public Sub HomePatrolStepsAfterTheFirstDwell()
        ' The patrol must exist before the camera is switched on with a patrol action, because
        ' auto-home looks the patrol up by its name "Home".
        SetPatrols(NewPatrol("22", "Home", "Door;3;2;100:Yard;4;2;100"))
        SetCamera(21, 22, True, True, PTZ.PTZConstants.PTZAUTOHOMEPATROL, "Home", 1)
        Assert.Equal(CallPreset(3), PortBytes(22, 7))
        Assert.Equal(CallPreset(3) & "-" & CallPreset(4), PortBytes(22, 14))
        Dim strLog As String = LogText()
        Assert.Contains("Camera 22 - AutoHome-Start Patrol [Home] Call Preset-Door", strLog)
        Assert.Contains("Camera 22 - AutoHome-Resume Patrol [Home] Call Preset-Yard", strLog)
    End Sub

    <Fact>
    Public Sub ActiveScheduleToursAndInactiveOneSendsNothing()
        ' Camera "23" is position 22; the test expects this schedule to be active now, and expects
        ' oLater, whose hours are left at their defaults, to send nothing.
        Dim oNow As com.garranix.TSSXMLPTZPatrol = NewPatrol("23", "Day", "Gate;5;1;100:Road;6;1;100")
        oNow.EnableSchedule = True
        oNow.InactiveHours = 23
        oNow.InactiveMinutes = 59
        Dim oLater As com.garranix.TSSXMLPTZPatrol = NewPatrol("24", "Night", "Gate;5;1;100")
        oLater.EnableSchedule = True
        SetCamera(22, 23, True, False, nDelay:=4)
        SetCamera(23, 24, True, False)
        SetPatrols(oNow, oLater)
        ' With a 1 second dwell the tour reaches Road and then returns to Gate, so 21 bytes hold
        ' three frames.
        Assert.Equal(CallPreset(5) & "-" & CallPreset(6) & "-" & CallPreset(5), PortBytes(23, 21))
        ' Passing 0 seconds skips all waiting; the port file was deleted by SetCamera and never
        ' written, so the result is "".
        Assert.Equal("", PortBytes(24, 1, 0))

        ' A manual command pauses the tour until the camera has been idle for its auto-home delay.
        Service.SendPTZCommand(22, PTZ.PTZConstants.PTZSTOP, "")
        Thread.Sleep(2000)
        ' Reads at once whatever the file holds, without waiting.
        Dim strPaused As String = PortBytes(23, 0, 0)
        Assert.EndsWith("FF-01-00-00-00-00-01", strPaused)
        ' A string of n bytes is 3n-1 characters long, so (length+1)\3 gives n back; for 28 bytes,
        ' (83+1)\3 = 28, and the wait is for 28+7 = 35 bytes, one frame past the pause.
        Assert.StartsWith(strPaused & "-" & CallPreset(6), PortBytes(23, (strPaused.Length + 1) \ 3 + 7))
        Assert.Contains("Camera 23 - Active Schedule-Start Patrol [Day] Call Preset-Gate", LogText())
    End Sub

    <Fact>
    Public Sub TouchedTriggerFileRunsOnePass()
        Dim strTrigger As String = Path.Combine(strFolder, "trigger.wav")
        File.WriteAllText(strTrigger, "")
        Dim oPatrol As com.garranix.TSSXMLPTZPatrol = NewPatrol("25", "Alarm", "Gate;8;1;100:Road;9;1;100")
        oPatrol.TriggerSchedule = True
        oPatrol.TriggerFile = strTrigger
        SetCamera(24, 25, True, False)
        SetPatrols(oPatrol)
        ' The trigger file was created empty above, and 2.5 seconds later nothing has been sent,
        ' so creating the file does not start the patrol.
        Thread.Sleep(2500)
        Assert.Equal("", PortBytes(25, 1, 0))
        ' touch -a changes only the access time of the file, and the test expects that change to
        ' start the patrol.
        Process.Start("touch", "-a """ & strTrigger & """").WaitForExit()
        Assert.Equal(CallPreset(8) & "-" & CallPreset(9), PortBytes(25, 14))
        Thread.Sleep(4000)
        ' After four more seconds there are still exactly two frames, so the trigger runs one pass
        ' of the patrol and does not loop.
        Assert.Equal(CallPreset(8) & "-" & CallPreset(9), PortBytes(25, 14))
        Dim strLog As String = LogText()
        Assert.Contains("File Trigger [" & strTrigger & "] - Alarm", strLog)
        Assert.Contains("Camera 25 - File Trigger-Start Patrol [Alarm] Call Preset-Gate", strLog)
    End Sub

End Class
