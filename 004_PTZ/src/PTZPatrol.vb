' Models one camera patrol: an ordered list of PTZPreset entries that UpdatePatrol steps through,
' moving on when the caller's idle-seconds count exceeds the current preset's dwell and leaving
' the next preset number in strCommand for the caller to read. nLastAction is the shared cursor,
' with -1 meaning not started, and bTriggerPending turns the next wrap-around into a stop.
' IsScheduleActive decides whether a day mask and a fixed or sun-based start and end window cover
' the current time. Write and Read turn the patrol and its presets into a delimited text record
' and back, and the remaining functions compute sunrise and sunset times as hh:mm text.
Imports Scripting
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.DateAndTime

Public Class PTZPatrol
    Public strCamera As String = "1"
    Public strName As String = "Patrol"
    Public strDescription As String = ""
    ''' <summary>
    ''' Holds PTZPreset objects in patrol order; nLastAction indexes into this list, so removing
    ''' entries while a patrol runs can leave the cursor past the end.
    ''' </summary>
    Public arrPresets As System.Collections.ArrayList
    Public bActive As Boolean = False
    Public bResumePatrol As Boolean = True
    Public bResumed As Boolean = False
    Public nResumeDelay As Integer = 30
    Public nPanSpeed As Integer
    Public nTiltSpeed As Integer
    Public nZoomSpeed As Integer
    Public nFocusSpeed As Integer
    Public nIdleSecs As Integer = 0
    ''' <summary>
    ''' Index of the preset last called, or -1 before the patrol starts and after a pending trigger
    ''' ends it.
    ''' </summary>
    Public nLastAction As Integer = -1
    Public strCommand As String = ""
    Public strCommandDescription As String = ""

    Public bEnableSchedule As Boolean = False
    ''' <summary>
    ''' Bit mask of enabled days, Monday = 1 with each later day doubling up to Sunday = 64, so 127
    ''' enables all seven days and 65 enables only Monday and Sunday.
    ''' </summary>
    Public nEnableDays As Integer = 127
    ''' <summary>
    ''' When True the start is nActiveHours:nActiveMinutes today; when False it is sunrise
    ''' (nActiveSun 0) or sunset (1), moved nActiveOffset minutes earlier (nActiveDirection 0) or
    ''' later (1). The Inactive fields below follow the same rules for the end.
    ''' </summary>
    Public bActiveFixed As Boolean = True
    Public nActiveHours As Integer = 0
    Public nActiveMinutes As Integer = 0
    Public nActiveOffset As Integer = 0
    Public nActiveDirection As Integer = 0
    Public nActiveSun As Integer = 0
    Public bInactiveFixed As Boolean = True
    Public nInactiveHours As Integer = 0
    Public nInactiveMinutes As Integer = 0
    Public nInactiveOffset As Integer = 0
    Public nInactiveDirection As Integer = 0
    Public nInactiveSun As Integer = 0

    Private dLatitude As Double = 40.77 ' Salt Lake City
    Private dLongitude As Double = 111.9
    Private TimeZone As Integer = 7

    Public strTriggerFile As String = ""
    Public strTriggerFileTime As String = ""
    Public nTriggerDelay As Integer = 30
    Public bTriggerSchedule As Boolean = False
    ''' <summary>
    ''' Nothing in this class sets it True; UpdatePatrol clears it at the end of the next full pass
    ''' and stops the patrol instead of starting over.
    ''' </summary>
    Public bTriggerPending As Boolean = False

    ''' <summary>
    ''' Field initializers run in declaration order, so pi must stay above degrees and radians or
    ''' they would be computed from zero.
    ''' </summary>
    Private pi As Double = 3.141592653589793
    Private degrees As Double = 180 / pi
    Private radians As Double = pi / 180


    Public Sub New()
        arrPresets = New System.Collections.ArrayList
        ' Speeds come from PTZ.nDeviceProtocol as it stands at construction; a protocol not listed
        ' in SetSpeedRanges leaves all four at 0.
        SetSpeedRanges()
    End Sub
    '-------------------------------------------
    Public Overrides Function toString() As String
        Return strName
    End Function
    '-------------------------------------------
    Public Function StartPatrol() As Boolean
        ' Points the cursor at the first preset and builds its command; with no presets it clears
        ' both strings, returns False and leaves nLastAction unchanged.
        If arrPresets.Count > 0 Then
            nLastAction = 0
            strCommand = CType(arrPresets(nLastAction), PTZPreset).strPreset
            strCommandDescription = "Start Patrol [" & strName & "] Call Preset-" & CType(arrPresets(nLastAction), PTZPreset).strName
            Return True
        Else
            strCommand = "" ' No Presets
            strCommandDescription = ""
            Return False
        End If
    End Function
    '-------------------------------------------
    Public Function UpdatePatrol(ByVal nIdleSeconds As Integer) As Boolean
        ' Called repeatedly with the seconds since the last action; returns True only when it has
        ' set a new command. Example: dwells 5 and 10 with the cursor at 0, idle 6 moves to preset
        ' 1; at preset 1, idle 11 wraps to preset 0, or ends the run if a trigger is pending.
        If nLastAction = -1 Then
            Return StartPatrol()
        End If
        If nLastAction + 1 < arrPresets.Count Then
            ' The test is strictly greater, so idle time equal to the dwell waits one more call;
            ' strDwell must parse as an integer or CInt throws.
            If nIdleSeconds > CInt(CType(arrPresets(nLastAction), PTZPreset).strDwell) Then
                nLastAction += 1
                strCommand = CType(arrPresets(nLastAction), PTZPreset).strPreset
                strCommandDescription = "Resume Patrol [" & strName & "] Call Preset-" & CType(arrPresets(nLastAction), PTZPreset).strName
                Return True
            End If
            Return False
        Else ' end of patrol, start again here
            If nIdleSeconds > CInt(CType(arrPresets(nLastAction), PTZPreset).strDwell) Then
                ' A pending trigger runs a single pass: clearing the flag and resetting the cursor
                ' to -1 makes the next call restart through StartPatrol.
                If bTriggerPending Then ' end trigger and exit
                    bTriggerPending = False
                    nLastAction = -1
                    Return False
                Else
                    nLastAction = 0
                    strCommand = CType(arrPresets(nLastAction), PTZPreset).strPreset
                    strCommandDescription = "Resume Patrol [" & strName & "] Call Preset-" & CType(arrPresets(nLastAction), PTZPreset).strName
                    Return True
                End If
            End If
            Return False
        End If
    End Function
    '-------------------------------------------
    Public Function GetCommandString() As String
        Return strCommand
    End Function
    '-------------------------------------------
    Public Function GetCommandDescriptionString() As String
        Return strCommandDescription
    End Function
    '-------------------------------------------
    Public Function GetPelcoPLensSpeed(ByVal nSpeed As Integer) As Pelco.P.LensSpeed
        ' Maps 0 to 3 onto Low, Medium, High and Manual; any other value returns the enum's
        ' default value.
        Dim nResult As Pelco.P.LensSpeed

        Select Case nSpeed
            Case 0
                nResult = Pelco.P.LensSpeed.Low
            Case 1
                nResult = Pelco.P.LensSpeed.Medium
            Case 2
                nResult = Pelco.P.LensSpeed.High
            Case 3
                nResult = Pelco.P.LensSpeed.Manual
        End Select
        Return nResult
    End Function
    '-------------------------------------------
    ' Routine to save all patrol information to string variable
    Public Function Write() As String
        Dim pos, end_pos As Integer
        Dim field_delimit As String = "|"
        Dim array_delimit As String = ":"
        Dim strTemp As String
        Dim strOut As String = ""

        ' Record layout is camera|name|description|active|resume|delay, then an optional seventh
        ' field of preset records joined by ':'; Booleans concatenate as True or False text, which
        ' Read converts back. Schedule, trigger and speed fields are not part of the record.
        strOut = strOut & strCamera & field_delimit
        strOut = strOut & strName & field_delimit
        strOut = strOut & strDescription & field_delimit
        strOut = strOut & bActive & field_delimit
        strOut = strOut & bResumePatrol & field_delimit
        strOut = strOut & nResumeDelay

        ' Output Preset Position array
        strTemp = "" : end_pos = (arrPresets.Count - 1)
        For pos = 0 To end_pos
            If Len(strTemp) > 0 Then strTemp = strTemp & array_delimit
            strTemp = strTemp & CType(arrPresets(pos), PTZPreset).Write
        Next
        ' The seventh field is written only when at least one preset exists, which is what Read's
        ' UBound check expects.
        If Len(strTemp) > 0 Then
            strOut = strOut & field_delimit
            strOut = strOut & strTemp
        End If
        Return strOut

    End Function
    '-------------------------------------------
    ' Routine to read all patrol information from string variable
    Public Function Read(ByRef strTemp As String) As Boolean
        Dim pos, id, end_pos As Integer
        Dim field_delimit As String = "|"
        Dim array_delimit As String = ":"
        Dim strSplitFields() As String
        Dim strSplitArray() As String

        ' Presets are cleared first even for empty input, while every scalar field then keeps its
        ' previous value.
        arrPresets.Clear()
        If Len(strTemp) > 0 Then
            ' A non-empty record needs at least six '|' fields or the indexing below throws; since
            ' Read splits on the same characters Write joins with, any field text containing '|'
            ' or ':' changes what is read back.
            strSplitFields = Split(strTemp, field_delimit)
            strCamera = strSplitFields(0)
            strName = strSplitFields(1)
            strDescription = strSplitFields(2)
            ' Implicit conversions from text: True or False for the flags and an integer string
            ' for the delay; other text throws.
            bActive = strSplitFields(3)
            bResumePatrol = strSplitFields(4)
            nResumeDelay = strSplitFields(5)

            If UBound(strSplitFields) >= 6 Then
                strSplitArray = Split(strSplitFields(6), array_delimit) : end_pos = UBound(strSplitArray)
                For pos = 0 To end_pos
                    ' Each preset starts empty and is filled by its own Read from one ':' piece;
                    ' Add returns the index used to reach it.
                    id = arrPresets.Add(New PTZPreset("", "", "", ""))
                    CType(arrPresets(id), PTZPreset).Read(strSplitArray(pos))
                Next
            End If
        End If
        Return True
    End Function
    '-------------------------------------------
    Private Sub SetSpeedRanges()

        ' Pelco P and Pelco D share 63 for pan and tilt and 3 for zoom and focus; PSD uses 100 for
        ' all four.
        Select Case PTZ.nDeviceProtocol
            Case PTZ.Protocol.Pelco_P
                nPanSpeed = 63
                nTiltSpeed = 63
                nZoomSpeed = 3
                nFocusSpeed = 3
            Case PTZ.Protocol.Pelco_D
                nPanSpeed = 63
                nTiltSpeed = 63
                nZoomSpeed = 3
                nFocusSpeed = 3
            Case PTZ.Protocol.PSD
                nPanSpeed = 100
                nTiltSpeed = 100
                nZoomSpeed = 100
                nFocusSpeed = 100
        End Select
    End Sub
    '-------------------------------------------
    Public Function SetPreset(ByVal nParmPreset As Integer, ByVal strParmName As String) As Boolean
        ' Refuses a name already bound to a different preset number; otherwise appends to the end
        ' of the patrol, so repeating an existing name and number adds a second identical entry.
        Dim pos, end_pos As Integer

        end_pos = (arrPresets.Count - 1)
        For pos = 0 To end_pos
            If StrComp(CType(arrPresets(pos), PTZPreset).strName, strParmName) = 0 Then
                If CInt(CType(arrPresets(pos), PTZPreset).strPreset) <> nParmPreset Then Return False
            End If
        Next
        arrPresets.Add(New PTZPreset(strParmName, CStr(nParmPreset), "5", "100"))
        Return True
    End Function
    '-------------------------------------------
    Public Function ClearPreset(ByVal nParmPreset As Integer) As Boolean
        ' Removes only the first preset with this number; returning right after RemoveAt keeps the
        ' loop from reading past the shortened list.
        Dim pos, end_pos As Integer

        end_pos = (arrPresets.Count - 1)
        For pos = 0 To end_pos
            If CInt(CType(arrPresets(pos), PTZPreset).strPreset) = nParmPreset Then
                arrPresets.RemoveAt(pos)
                Return True
            End If
        Next
        Return False
    End Function
    '-------------------------------------------
    Public Function FindPresetbyPresetName(ByVal strParmName As String) As Integer
        ' Returns the index of the first preset with this name, or -1.
        Dim pos, end_pos As Integer
        Dim nLastFound As Integer = -1

        end_pos = (arrPresets.Count - 1)
        For pos = 0 To end_pos
            If StrComp(CType(arrPresets(pos), PTZPreset).strName, strParmName) = 0 Then
                nLastFound = pos
                Exit For
            End If
        Next
        Return nLastFound
    End Function
    '-------------------------------------------
    Public Function FindPresetbyPresetNumber(ByVal strParmNumber As String) As Integer
        ' Compares the number as text, unlike ClearPreset's CInt, so "05" does not match a preset
        ' stored as "5".
        Dim pos, end_pos As Integer
        Dim nLastFound As Integer = -1

        end_pos = (arrPresets.Count - 1)
        For pos = 0 To end_pos
            If StrComp(CType(arrPresets(pos), PTZPreset).strPreset, strParmNumber) = 0 Then
                nLastFound = pos
                Exit For
            End If
        Next
        Return nLastFound
    End Function
    '-------------------------------------------
    Public Function IsScheduleActive() As Boolean
        ' Returns False unless scheduling is on and today's bit is set, then checks whether now
        ' lies between the start and end times built below.
        Dim bMonday, bTuesday, bWednesday, bThursday, bFriday, bSaturday, bSunday As Boolean
        Dim bEnable As Boolean
        Dim nWeekDay, nYear, nMonth, nDay As Integer
        Dim dToday, dActive, dInactive As Date
        Dim objSunRiseSet As Class_SunRiseSet
        Dim nTriggerStart, nTriggerEnd As Integer
        Dim lActiveInactiveDiff As Long

        If Not bEnableSchedule Then Return False
        dToday = Now
        nYear = Year(Now)
        nMonth = Month(Now)
        nDay = Day(Now)
        ' GetDaysofWeek only ever sets flags to True, so it relies on these locals starting False.
        Call GetDaysofWeek(bMonday, bTuesday, bWednesday, bThursday, bFriday, bSaturday, bSunday)

        ' With Monday as first day, Weekday gives 1 for Monday through 7 for Sunday, matching the
        ' bit order of nEnableDays.
        nWeekDay = Weekday(dToday, FirstDayOfWeek.Monday)
        Select Case nWeekDay
            Case 1
                If Not bMonday Then Return False
            Case 2
                If Not bTuesday Then Return False
            Case 3
                If Not bWednesday Then Return False
            Case 4
                If Not bThursday Then Return False
            Case 5
                If Not bFriday Then Return False
            Case 6
                If Not bSaturday Then Return False
            Case 7
                If Not bSunday Then Return False
        End Select

        ' The sun times use the global PTZ location, zone and daylight settings, not this class's
        ' private coordinates, and are read only for a side that is not fixed.
        objSunRiseSet = New Class_SunRiseSet
        objSunRiseSet.Latitude = PTZ.nPTZLatitude
        objSunRiseSet.Longitude = PTZ.nPTZLongitude
        objSunRiseSet.TimeZone = PTZ.nPTZTimeZone
        objSunRiseSet.DaySavings = PTZ.bPTZDaylightSavings
        objSunRiseSet.DateDay = dToday
        objSunRiseSet.CalculateSun()
        If bActiveFixed Then
            dActive = New Date(nYear, nMonth, nDay, nActiveHours, nActiveMinutes, 0)
        Else
            Select Case nActiveSun
                Case 0
                    dActive = objSunRiseSet.Sunrise
                Case 1
                    dActive = objSunRiseSet.Sunset
            End Select
            ' Offsets apply only when positive. Example: sunset 18:40 with offset 30 and direction
            ' 0 gives 18:10.
            If nActiveOffset > 0 Then
                Select Case nActiveDirection
                    Case 0
                        dActive = DateAdd(DateInterval.Minute, -1 * nActiveOffset, dActive)
                    Case 1
                        dActive = DateAdd(DateInterval.Minute, nActiveOffset, dActive)
                End Select
            End If
        End If

        If bInactiveFixed Then
            dInactive = New Date(nYear, nMonth, nDay, nInactiveHours, nInactiveMinutes, 0)
        Else
            Select Case nInactiveSun
                Case 0
                    dInactive = objSunRiseSet.Sunrise
                Case 1
                    dInactive = objSunRiseSet.Sunset
            End Select
            If nInactiveOffset > 0 Then
                Select Case nInactiveDirection
                    Case 0
                        dInactive = DateAdd(DateInterval.Minute, -1 * nInactiveOffset, dInactive)
                    Case 1
                        dInactive = DateAdd(DateInterval.Minute, nInactiveOffset, dInactive)
                End Select
            End If
            ' Only for a sun-based end: if it falls before the start it moves to the next day, so
            ' the window crosses midnight. Example: fixed start 20:00 and sunrise end 06:30 differ
            ' by -48600 seconds, so the end becomes tomorrow 06:30.
            lActiveInactiveDiff = DateDiff("s", dActive, dInactive) ' End time one day after former
            If lActiveInactiveDiff < 0 Then dInactive = DateAdd(DateInterval.DayOfYear, 1, dInactive)
        End If

        ' Both values are seconds from now; the window holds when the start is now or past and the
        ' end is now or ahead. Example: at 22:00 with the window above, start is -7200 and end is
        ' 30600, so the patrol is active.
        nTriggerStart = DateDiff("s", dToday, dActive)
        nTriggerEnd = DateDiff("s", dToday, dInactive)

        If nTriggerStart <= 0 And nTriggerEnd >= 0 Then
            bEnable = True
        Else '  trigger has already passed
        End If

        Return bEnable
    End Function
    '-------------------------------------------
    Function GetRange(ByVal x As Double) As Double
        ' Returns x within the range from 0 to 2*pi

        GetRange = x / (2 * pi)
        ' Example: x = 7 gives 7 / (2*pi) = 1.114, keeps the fraction 0.114 and scales back to
        ' about 0.717.
        GetRange = 2 * pi * (GetRange - Fix(GetRange))
        ' Fix truncates toward zero, so x = -1 leaves -1 here and the fold gives 2*pi - 1, about
        ' 5.283.
        If GetRange < 0 Then GetRange = 2 * pi + GetRange
    End Function
    '-------------------------------------------
    Function GetMilitaryTime(ByVal DecimalTime As Double, ByVal GMTOffset As Double) As String
        ' Formats decimal time (0-24) into a string, "hh:mm"

        Dim result As String
        ' Shifts a decimal UT hour by GMTOffset and formats it; a single 24-hour wrap keeps the
        ' shifted value inside 0 to 24. Example: 13.99 with offset -7 gives 6.99, which is 6 hours
        ' and 59 minutes.
        Dim minutes As Double
        Dim hours As Double

        ' The checks test the shifted sum but adjust DecimalTime, so 1 with offset -7 becomes 25
        ' and prints 18:00.
        If DecimalTime + GMTOffset < 0 Then DecimalTime = DecimalTime + 24
        If DecimalTime + GMTOffset > 24 Then DecimalTime = DecimalTime - 24
        minutes = Math.Abs(DecimalTime + GMTOffset)
        hours = Int(minutes)
        ' Adding 0.5 rounds to the nearest minute; a minute that rounds to 60 carries into the
        ' hour before hours and minutes are packed as hhmm.
        minutes = Int(60 * (minutes - hours) + 0.5)
        If minutes = 60 Then hours = hours + 1 : minutes = 0
        ' Taking four characters from the right zero-pads the hhmm value, so 659 becomes 0659 and
        ' prints as 06:59.
        result = Right("0000" & CStr(hours * 100 + minutes), 4)
        GetMilitaryTime = Left(result, 2) & ":" & Right(result, 2)
    End Function
    '-------------------------------------------
    Function GetSunRiseSet(ByVal latitude As Double, ByVal longitude As Double, ByVal ZoneRelativeGMT As Integer, ByVal RiseOrSet As String, ByVal Year As Integer, ByVal Month As Integer, ByVal Day As Integer) As String
        ' Calculates time of sunrise and sunset based on a
        ' modified version of Jean Meeus's Astronomical Formulae
        ' for calculating sunrise/sunset.
        Dim DayNum As Double
        ' Returns sunrise or sunset as hh:mm text for the date and place, or an error text beyond
        ' 63 degrees latitude, by refining a UT estimate E in radians; each pass recomputes the
        ' sun's angles at the time the previous pass found.
        Dim SunAlt As Double
        Dim N As Double
        Dim EqOfTime As Double, Dec As Double
        Dim SunRiseSet As Integer
        Dim UTSunRiseSet As Double, Ct As Integer
        Dim RA As Double, HourAngle As Double
        Dim A As Double, B As Double, C As Double
        Dim D As Double, E As Double, M As Double
        Dim SinDec As Double, CosC As Double
        Dim T As Double, Msun As Double

        If Math.Abs(latitude) > 63 Then Return "{invalid latitude}" ' too close to the poles!!!

        ' RiseOrSet is given as "S" for set, anything else for rise
        ' SunAlt should be given as -(50/60) = -0.833
        ' (refraction plus height of sun's disk), but
        ' can be set to any value in degrees.

        SunAlt = -0.833
        If UCase(RiseOrSet) = "S" Then
            SunRiseSet = -1
        Else
            SunRiseSet = 1
        End If
        ' The backslash is integer division and binds looser than *, so 275 * Month \ 9 divides
        ' the product: Month 3 gives 825 \ 9 = 91.
        DayNum = 367 * Year - 7 * (Year + (Month + 9) \ 12) \ 4 + 275 * Month \ 9 + Day - 730531.5
        ' Seeding UTSunRiseSet with pi and E with 0 makes the loop condition true on the first
        ' pass.
        UTSunRiseSet = pi
        Ct = 0 : E = 0
        A = Math.Sin(SunAlt * radians)
        B = Math.Sin(latitude * radians)
        C = Math.Cos(latitude * radians)
        longitude = longitude * radians
        ' Stops when successive estimates differ by at most 0.001 radians or after 35 passes,
        ' whichever comes first.
        Do While Math.Abs(UTSunRiseSet - E) > 0.001 And Ct < 35
            Ct = Ct + 1
            UTSunRiseSet = E
            N = DayNum + UTSunRiseSet / (2 * pi)
            T = N / 36525
            D = GetRange(4.8949504201433 + 628.331969753199 * T)
            Msun = GetRange(6.2400408 + 628.3019501 * T)
            EqOfTime = 0.033423 * Math.Sin(Msun) + 0.00034907 * Math.Sin(2 * Msun)
            RA = D + EqOfTime
            Dec = -1 * EqOfTime + 0.0430398 * Math.Sin(2 * RA) - 0.00092502 * Math.Sin(4 * RA)
            M = (0.409093 - 0.0002269 * T)
            SinDec = Math.Sin(M) * Math.Sin(RA)
            ' Atan(x / Sqrt(1 - x*x)) equals Asin(x), so SinDec now holds an angle rather than a
            ' sine.
            SinDec = Math.Atan(SinDec / Math.Sqrt(1 - SinDec * SinDec))
            HourAngle = UTSunRiseSet - pi + Dec
            CosC = (A - B * Math.Sin(SinDec)) / (C * Math.Cos(SinDec))
            ' Clamps CosC to the Acos domain, so values outside -1 to 1 give 0 or pi instead of
            ' NaN.
            If CosC > 1 Then
                D = 0
            ElseIf CosC < -1 Then
                D = pi
            Else
                D = Math.Acos(CosC)
            End If
            ' SunRiseSet is -1 for set and 1 for rise and picks the sign of D; after the loop, E
            ' times degrees divided by 15 degrees per hour gives hours, so E = pi becomes 12.
            E = GetRange(UTSunRiseSet - (HourAngle + longitude + SunRiseSet * D))
        Loop

        ' Return ZoneRelativeGMT relative to GMT
        Return GetMilitaryTime(E * degrees / 15, ZoneRelativeGMT)
    End Function
    '-------------------------------------------
    Public Sub Test()
        ' test procedure with today's date
        Dim nYear, nMonth, nDay As Integer
        ' Computes today's sunrise and sunset strings from the private coordinate fields, using
        ' "R" for rise and "S" for set.
        Dim strSunRise, strSunSet, strModifier As String

        nYear = Year(Now)
        nMonth = Month(Now)
        nDay = Day(Now)
        strModifier = "R"
        strSunRise = GetSunRiseSet(dLatitude, dLongitude, TimeZone, strModifier, nYear, nMonth, nDay)
        strModifier = "S"
        strSunSet = GetSunRiseSet(dLatitude, dLongitude, TimeZone, strModifier, nYear, nMonth, nDay)
    End Sub
    '-------------------------------------------
    Public Function SetDaysofWeek(ByVal bMonday As Boolean, ByVal bTuesday As Boolean, ByVal bWednesday As Boolean, ByVal bThursday As Boolean, ByVal bFriday As Boolean, ByVal bSaturday As Boolean, ByVal bSunday As Boolean) As Boolean
        ' Packs the flags into nEnableDays with Monday as 1 and each later day doubling; all False
        ' gives 0, which makes IsScheduleActive return False every day.
        nEnableDays = 0
        If bMonday Then nEnableDays = nEnableDays + 1
        If bTuesday Then nEnableDays = nEnableDays + 2
        If bWednesday Then nEnableDays = nEnableDays + 4
        If bThursday Then nEnableDays = nEnableDays + 8
        If bFriday Then nEnableDays = nEnableDays + 16
        If bSaturday Then nEnableDays = nEnableDays + 32
        If bSunday Then nEnableDays = nEnableDays + 64
    End Function
    '-------------------------------------------
    Public Function GetDaysofWeek(ByRef bMonday As Boolean, ByRef bTuesday As Boolean, ByRef bWednesday As Boolean, ByRef bThursday As Boolean, ByRef bFriday As Boolean, ByRef bSaturday As Boolean, ByRef bSunday As Boolean) As Boolean
        Dim nTempEnableDays As Integer
        nTempEnableDays = nEnableDays
        ' Peels bits from Sunday (64) down to Monday (1), subtracting each one found, so 65 sets
        ' Sunday and then Monday; flags for absent days stay as passed in.
        If nTempEnableDays >= 64 Then bSunday = True : nTempEnableDays = nTempEnableDays - 64
        If nTempEnableDays >= 32 Then bSaturday = True : nTempEnableDays = nTempEnableDays - 32
        If nTempEnableDays >= 16 Then bFriday = True : nTempEnableDays = nTempEnableDays - 16
        If nTempEnableDays >= 8 Then bThursday = True : nTempEnableDays = nTempEnableDays - 8
        If nTempEnableDays >= 4 Then bWednesday = True : nTempEnableDays = nTempEnableDays - 4
        If nTempEnableDays >= 2 Then bTuesday = True : nTempEnableDays = nTempEnableDays - 2
        If nTempEnableDays >= 1 Then bMonday = True : nTempEnableDays = nTempEnableDays - 1
    End Function
    '-------------------------------------------
End Class
