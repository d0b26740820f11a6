Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests assign shared fields such as PTZPatrols.strFileName, PTZCameras.strFileName and the PTZ
''' log settings, and one test changes the current directory. That is why the assembly turns off
''' parallel test runs.
''' </summary>
Public Class EngineTests

    ''' <summary>
    ''' Returns a path in a ptztests folder under the temp directory. Any file already at that path
    ''' is deleted so each test starts without it, and the file itself is not created.
    ''' </summary>
    Private Shared Function TempFile(ByVal strName As String) As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "ptztests")
        Directory.CreateDirectory(strDir)
        Dim strFile As String = Path.Combine(strDir, strName)
        If File.Exists(strFile) Then File.Delete(strFile)
        Return strFile
    End Function

    <Fact>
    Public Sub PatrolsSaveAndLoadBack()
        ' Points every PTZPatrols instance at a fresh file, since the file name is shared.
        PTZ.PTZPatrols.strFileName = TempFile("patrols.xml")
        Dim oPatrols As New PTZ.PTZPatrols
        Dim oPatrol As New PTZ.PTZPatrol
        oPatrol.strCamera = "3"
        oPatrol.strName = "Gate"
        oPatrol.strDescription = "Front gate"
        oPatrol.bEnableSchedule = True
        ' The later assert of 85 = 1 + 4 + 16 + 64 shows the seven arguments map to bits 0 to 6 in
        ' order, here bits 0, 2, 4 and 6.
        oPatrol.SetDaysofWeek(True, False, True, False, True, False, True)
        oPatrol.bActiveFixed = False
        oPatrol.nActiveSun = PTZ.PTZConstants.PTZSUNDOWN
        oPatrol.nActiveOffset = 15
        oPatrol.nActiveDirection = PTZ.PTZConstants.PTZAFTER
        oPatrol.nInactiveHours = 6
        oPatrol.nInactiveMinutes = 30
        oPatrol.strTriggerFile = "/tmp/trigger"
        oPatrol.bTriggerSchedule = True
        oPatrol.arrPresets.Add(New PTZ.PTZPreset("Door", "3", "7", "50"))
        oPatrol.arrPresets.Add(New PTZ.PTZPreset("Yard", "9", "12", "100"))
        oPatrols.AddPatrol(oPatrol)
        oPatrols.Save()

        Dim oLoaded As New PTZ.PTZPatrols
        Assert.True(oLoaded.Load())
        Assert.Equal(1, oLoaded.Size)
        Dim oBack As PTZ.PTZPatrol = oLoaded(0)
        ' Comparing the Write() output covers whatever Write includes. The asserts after it check
        ' the schedule, trigger and preset fields directly.
        Assert.Equal(oPatrol.Write(), oBack.Write())
        Assert.Equal(85, oBack.nEnableDays)
        Assert.False(oBack.bActiveFixed)
        Assert.Equal(PTZ.PTZConstants.PTZSUNDOWN, oBack.nActiveSun)
        Assert.Equal(15, oBack.nActiveOffset)
        Assert.Equal(PTZ.PTZConstants.PTZAFTER, oBack.nActiveDirection)
        Assert.Equal(6, oBack.nInactiveHours)
        Assert.Equal(30, oBack.nInactiveMinutes)
        Assert.Equal("/tmp/trigger", oBack.strTriggerFile)
        Assert.True(oBack.bTriggerSchedule)
        Assert.Equal("12", CType(oBack.arrPresets(1), PTZ.PTZPreset).strDwell)
    End Sub

    <Fact>
    Public Sub PatrolsLoadWithNoFileLeavesListEmpty()
        PTZ.PTZPatrols.strFileName = TempFile("nopatrols.xml")
        Dim oPatrols As New PTZ.PTZPatrols
        ' A patrol is added first, so the empty result shows that Load cleared the list rather
        ' than merely adding nothing.
        oPatrols.AddPatrol(New PTZ.PTZPatrol)
        oPatrols.Load()
        Assert.Equal(0, oPatrols.Size)
    End Sub

    <Fact>
    Public Sub CamerasSaveAndLoadBackOrDefault()
        PTZ.PTZCameras.strFileName = TempFile("cams.xml")
        Dim oCams As New PTZ.PTZCameras
        ' With no file, Load gives 32 cameras. The asserts show default names of the form "Camera
        ' N", with N counting from 1.
        oCams.Load()
        Assert.Equal(32, oCams.Size)
        Assert.Equal("Camera 32", oCams(31).strName)

        oCams(0).strName = "Lobby"
        oCams(0).nDeviceProtocol = PTZ.PTZConstants.PROTOCOLPELCOD
        oCams(0).strDeviceID = "4"
        oCams(0).SetPreset(5, "Desk")
        oCams(1).bActive = True
        oCams(1).bLocked = True
        Assert.True(oCams.Save())

        Dim oLoaded As New PTZ.PTZCameras
        oLoaded.Load()
        Assert.Equal(32, oLoaded.Size)
        Assert.Equal("Lobby", oLoaded(0).strName)
        Assert.Equal(PTZ.PTZConstants.PROTOCOLPELCOD, oLoaded(0).nDeviceProtocol)
        Assert.Equal("4", oLoaded(0).strDeviceID)
        Assert.Equal("Desk;5;5;100", oLoaded(0).GetPresetStringFromPresets())
        Assert.True(oLoaded(1).bActive)
        Assert.True(oLoaded(1).bLocked)
        Assert.Equal("Camera 2", oLoaded(1).strName)
    End Sub

    <Fact>
    Public Sub CameraSaveFailuresAreReported()
        ' A folder stands where each file should be written.
        Dim strDir As String = TempFile("unwritable")
        Directory.CreateDirectory(Path.Combine(strDir, "VGPTZCAMERA.XML"))
        ' strFileName now names a folder, so Save cannot open it as a file and must return False.
        PTZ.PTZCameras.strFileName = strDir
        Assert.False(New PTZ.PTZCameras().Save())
        Dim strOld As String = Environment.CurrentDirectory
        ' With strDir as the current directory, a relative path VGPTZCAMERA.XML resolves to the
        ' folder made above.
        Environment.CurrentDirectory = strDir
        Try
            Assert.False(New PTZ.PTZCamera.PTZCamera_Settings().Save(New PTZ.PTZCamera))
        Finally
            ' The directory is restored in Finally, so a failed assert does not leave later tests
            ' running in strDir.
            Environment.CurrentDirectory = strOld
        End Try
    End Sub

    <Fact>
    Public Sub PatrolTourStepsByDwellAndWraps()
        Dim oPatrol As New PTZ.PTZPatrol
        oPatrol.arrPresets.Add(New PTZ.PTZPreset("A", "1", "5", "100"))
        oPatrol.arrPresets.Add(New PTZ.PTZPreset("B", "2", "10", "100"))
        ' Each True means the next preset is due, and GetCommandString then gives its preset
        ' number. The sequence reads A ("1"), B ("2"), then A again after the last preset.
        Assert.True(oPatrol.UpdatePatrol(0))
        Assert.Equal("1", oPatrol.GetCommandString())
        ' The step comes back False at each dwell value and True one past it: for A at 5 and 6,
        ' and for B at 10 and 11.
        Assert.False(oPatrol.UpdatePatrol(5))
        Assert.True(oPatrol.UpdatePatrol(6))
        Assert.Equal("2", oPatrol.GetCommandString())
        Assert.False(oPatrol.UpdatePatrol(10))
        Assert.True(oPatrol.UpdatePatrol(11))
        Assert.Equal("1", oPatrol.GetCommandString())
        Assert.Contains("Call Preset-A", oPatrol.GetCommandDescriptionString())
    End Sub

    <Fact>
    Public Sub TriggeredTourEndsAfterOnePass()
        Dim oPatrol As New PTZ.PTZPatrol
        oPatrol.arrPresets.Add(New PTZ.PTZPreset("A", "1", "1", "100"))
        oPatrol.bTriggerPending = True
        Assert.True(oPatrol.UpdatePatrol(0))
        Assert.False(oPatrol.UpdatePatrol(2))
        ' Finishing the single triggered pass clears the trigger and sets nLastAction back to -1.
        Assert.False(oPatrol.bTriggerPending)
        Assert.Equal(-1, oPatrol.nLastAction)
    End Sub

    <Fact>
    Public Sub ScheduleActiveInsideFixedWindowOnly()
        Dim oPatrol As New PTZ.PTZPatrol
        oPatrol.bEnableSchedule = True
        ' With active from hour 0 and inactive at 23:59, the window covers all but the last minute
        ' of the day.
        oPatrol.nActiveHours = 0
        oPatrol.nInactiveHours = 23
        oPatrol.nInactiveMinutes = 59
        Assert.True(oPatrol.IsScheduleActive())

        ' Active and inactive both at 0:00 make an empty window, so the schedule is off.
        oPatrol.nInactiveHours = 0
        oPatrol.nInactiveMinutes = 0
        Assert.False(oPatrol.IsScheduleActive())

        oPatrol.nInactiveHours = 23
        oPatrol.nInactiveMinutes = 59
        ' Weekday with Monday first gives 1 for Monday through 7 for Sunday, so 2 ^ (day - 1) is
        ' today's bit. Subtracting it from 127, which holds all seven bits, enables every day but
        ' today. On a Wednesday, for example, the mask is 127 - 4 = 123.
        oPatrol.nEnableDays = 127 - CInt(2 ^ (Weekday(Now, FirstDayOfWeek.Monday) - 1))
        Assert.False(oPatrol.IsScheduleActive())
    End Sub

    Private Shared Sub AssertNear(ByVal strExpected As String, ByVal dActual As Date)
        ' The expected clock time is placed on the same day as the computed one, and the result
        ' may be up to 3 minutes off either way.
        Dim dExpected As Date = dActual.Date + TimeSpan.Parse(strExpected)
        Assert.True(Math.Abs((dActual - dExpected).TotalMinutes) <= 3, strExpected & " expected, got " & dActual.ToString("HH:mm"))
    End Sub

    <Theory>
    <InlineData(51.51, -0.13, 0, False, 6, "03:43", "20:21")>
    <InlineData(51.51, -0.13, 0, False, 12, "08:04", "15:53")>
    <InlineData(40.71, -74.01, -5, True, 6, "05:25", "20:31")>
    <InlineData(40.71, -74.01, -5, False, 12, "07:17", "16:32")>
    Public Sub SunriseAndSunset(ByVal nLatitude As Double, ByVal nLongitude As Double, ByVal nZone As Integer, ByVal bDaySavings As Boolean, ByVal nMonth As Integer, ByVal strRise As String, ByVal strSet As String)
        Dim oSun As New PTZ.Class_SunRiseSet
        oSun.Latitude = nLatitude
        oSun.Longitude = nLongitude
        oSun.TimeZone = nZone
        oSun.DaySavings = bDaySavings
        oSun.DateDay = New Date(2026, nMonth, 21)
        oSun.CalculateSun()
        AssertNear(strRise, oSun.Sunrise)
        AssertNear(strSet, oSun.Sunset)
        ' Sunrise must fall on the requested day itself, not just carry the right clock time.
        Assert.Equal(oSun.DateDay, oSun.Sunrise.Date)
    End Sub

    <Theory>
    <InlineData("New York", 12, 15, False)>
    <InlineData("New York", 6, 21, True)>
    <InlineData("Sydney", 12, 15, True)>
    <InlineData("Phoenix", 6, 21, False)>
    Public Sub CityFillsItsPlace(ByVal strCity As String, ByVal nMonth As Integer, ByVal nDay As Integer, ByVal bInEffect As Boolean)
        Dim oSun As New PTZ.Class_SunRiseSet
        oSun.DateDay = New Date(2026, nMonth, nDay)
        oSun.City = strCity
        ' The expected coordinates and zone come from the same m_Cities table, so the test checks
        ' that setting City copies them, not that the table is correct.
        Dim oCity As PTZ.Class_SunRiseSet.SunCity = Array.Find(oSun.m_Cities, Function(c) c.strName = strCity)
        Assert.Equal(oCity.nLatitude, oSun.Latitude)
        Assert.Equal(oCity.nLongitude, oSun.Longitude)
        Assert.Equal(oCity.nTimeZone, oSun.TimeZone)
        ' DaySavings depends on the date as well as the city. The rows expect it off in December
        ' and on in June for New York, on in December for Sydney, and off in June for Phoenix.
        Assert.Equal(bInEffect, oSun.DaySavings)
    End Sub

    <Fact>
    Public Sub WriteLogDailyAndWeeklyFiles()
        Dim strPrefix As String = TempFile("LOG")
        PTZ.PTZ.strLogFilePath = strPrefix
        PTZ.PTZ.bLogEnable = True
        Dim dNow As Date = Now
        ' A daily file name ends in the month, the day and the four-digit year, then .TXT.
        Dim strDaily As String = strPrefix & "-" & dNow.ToString("MMdd") & dNow.Year & ".TXT"
        ' Weeks start on Sunday and are counted from the first day of the year, plus one, so the
        ' days before the first Sunday fall in week 01.
        Dim nWeek As Long = DateDiff(DateInterval.WeekOfYear, New Date(dNow.Year, 1, 1), dNow, FirstDayOfWeek.Sunday) + 1
        Dim strWeekly As String = strPrefix & "-" & dNow.Year & "WEEK" & nWeek.ToString("00") & ".TXT"
        If File.Exists(strDaily) Then File.Delete(strDaily)
        If File.Exists(strWeekly) Then File.Delete(strWeekly)

        PTZ.PTZ.strLogRollover = "DAILY"
        PTZ.PTZ.strLastIP = "10.1.2.3"
        ' True adds the last IP right after "Event:". The second call, without it, gives "Event -
        ' weekly line" in the weekly file.
        PTZ.PTZ.WriteLog("Event:", "daily line", True)
        PTZ.PTZ.strLogRollover = "WEEKLY"
        PTZ.PTZ.WriteLog("Event", "weekly line")

        Assert.Contains("Event:10.1.2.3 - daily line", File.ReadAllText(strDaily))
        Assert.Contains("Event - weekly line", File.ReadAllText(strWeekly))
    End Sub

End Class
