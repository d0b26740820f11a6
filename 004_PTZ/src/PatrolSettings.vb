Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' One patrol as stored under Patrol_Settings. Every value is text, as in CameraSetting.
''' </summary>
Public Class PatrolSetting
    ''' <summary>
    ''' Values are kept as text, so Save relies on implicit conversion of Booleans and numbers to
    ''' strings, and Load turns them back with CBool and CInt.
    ''' </summary>
    <XmlElement(DataType:="string")> Public Camera As String
    <XmlElement(DataType:="string")> Public Name As String
    <XmlElement(DataType:="string")> Public Description As String
    <XmlElement(DataType:="string")> Public Active As String
    <XmlElement(DataType:="string")> Public ResumePatrol As String
    <XmlElement(DataType:="string")> Public ResumeDelay As String
    <XmlElement(DataType:="string")> Public EnableSchedule As String
    <XmlElement(DataType:="string")> Public EnableDays As String
    <XmlElement(DataType:="string")> Public ActiveFixed As String
    <XmlElement(DataType:="string")> Public ActiveHours As String
    <XmlElement(DataType:="string")> Public ActiveMinutes As String
    <XmlElement(DataType:="string")> Public ActiveOffset As String
    <XmlElement(DataType:="string")> Public ActiveDirection As String
    <XmlElement(DataType:="string")> Public ActiveSun As String
    <XmlElement(DataType:="string")> Public InactiveFixed As String
    <XmlElement(DataType:="string")> Public InactiveHours As String
    <XmlElement(DataType:="string")> Public InactiveMinutes As String
    <XmlElement(DataType:="string")> Public InactiveOffset As String
    <XmlElement(DataType:="string")> Public InactiveDirection As String
    <XmlElement(DataType:="string")> Public InactiveSun As String
    <XmlElement(DataType:="string")> Public TriggerFile As String
    <XmlElement(DataType:="string")> Public TriggerDelay As String
    <XmlElement(DataType:="string")> Public TriggerSchedule As String
    ''' <summary>
    ''' XmlElement on the list writes each CameraPreset as its own Presets element directly inside
    ''' the patrol, with no wrapping element, and reads them back the same way.
    ''' </summary>
    <XmlElement(GetType(CameraPreset), ElementName:="Presets")> Public Presets As ArrayList
End Class

''' <summary>
''' Saves and loads a PTZPatrols list to PTZPatrols.strFileName, the way CameraSettings does for
''' the cameras.
''' </summary>
Public Class PatrolSettings

    ''' <summary>
    ''' Each PTZPatrol is copied into a PatrolSetting inside one Patrol_Settings object, and only
    ''' the finished object is serialized.
    ''' </summary>
    Public Function Save(ByRef objPatrols As PTZPatrols) As Boolean
        Dim writer As StreamWriter = Nothing
        Try
            Dim serializer As New XmlSerializer(GetType(Patrol_Settings))
            Dim tempPatrols As New Patrol_Settings
            ' The upper bound Size - 1 gives exactly Size slots. With no patrols the bound is -1,
            ' which makes an empty array, so the file records no patrols.
            tempPatrols.Patrols = New PatrolSetting(objPatrols.Size - 1) {}
            For nPatrol As Integer = 0 To objPatrols.Size - 1
                Dim ptzPatrol As PTZPatrol = objPatrols(nPatrol)
                Dim setting As New PatrolSetting
                With ptzPatrol
                    setting.Camera = .strCamera
                    setting.Name = .strName
                    setting.Description = .strDescription
                    ' Booleans become "True" or "False" and numbers become their decimal text,
                    ' which the CBool and CInt calls in Load accept.
                    setting.Active = .bActive
                    setting.ResumePatrol = .bResumePatrol
                    setting.ResumeDelay = .nResumeDelay
                    setting.EnableSchedule = .bEnableSchedule
                    setting.EnableDays = .nEnableDays
                    setting.ActiveFixed = .bActiveFixed
                    setting.ActiveHours = .nActiveHours
                    setting.ActiveMinutes = .nActiveMinutes
                    setting.ActiveOffset = .nActiveOffset
                    setting.ActiveDirection = .nActiveDirection
                    setting.ActiveSun = .nActiveSun
                    setting.InactiveFixed = .bInactiveFixed
                    setting.InactiveHours = .nInactiveHours
                    setting.InactiveMinutes = .nInactiveMinutes
                    setting.InactiveOffset = .nInactiveOffset
                    setting.InactiveDirection = .nInactiveDirection
                    setting.InactiveSun = .nInactiveSun
                    setting.TriggerFile = .strTriggerFile
                    setting.TriggerDelay = .nTriggerDelay
                    setting.TriggerSchedule = .bTriggerSchedule
                    setting.Presets = New ArrayList
                    ' Each entry of arrPresets must be a PTZPreset. Anything else throws here, and
                    ' Save returns False before the file is opened.
                    For Each ptzPreset As PTZPreset In .arrPresets
                        Dim tempPreset As New CameraPreset
                        tempPreset.Name = ptzPreset.strName
                        tempPreset.Preset = ptzPreset.strPreset
                        tempPreset.Dwell = ptzPreset.strDwell
                        tempPreset.Speed = ptzPreset.strSpeed
                        setting.Presets.Add(tempPreset)
                    Next
                End With
                tempPatrols.Patrols(nPatrol) = setting
            Next
            ' The file is created only after every patrol has been copied, so a failure while
            ' copying leaves the old file as it was.
            writer = New StreamWriter(PTZPatrols.strFileName)
            serializer.Serialize(writer, tempPatrols)
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Finally closes the writer on success and on failure alike, which releases the file.
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns False and leaves the list empty when the file is missing or cannot be read.
    ''' </summary>
    Public Function Load(ByRef objPatrols As PTZPatrols) As Boolean
        Dim fs As FileStream = Nothing
        ' The list is cleared before reading, so loaded patrols never mix with ones already held.
        objPatrols.arrPatrols.Clear()
        Try
            ' FileMode.Open throws when the file does not exist. That lands in the Catch, so Load
            ' returns False with an empty list.
            fs = New FileStream(PTZPatrols.strFileName, FileMode.Open)
            Dim serializer As New XmlSerializer(GetType(Patrol_Settings))
            ' The root type must be the Patrol_Settings that Save writes, or Deserialize throws.
            Dim schema As Patrol_Settings = CType(serializer.Deserialize(fs), Patrol_Settings)
            ' A file with no patrol list counts as a valid save of no patrols, so Load returns
            ' True with the list empty.
            If schema.Patrols Is Nothing Then Return True
            For Each setting As PatrolSetting In schema.Patrols
                Dim ptzPatrol As New PTZPatrol
                With ptzPatrol
                    .strCamera = setting.Camera
                    .strName = setting.Name
                    .strDescription = setting.Description
                    ' CBool and CInt throw on text they cannot convert. The exception is caught
                    ' below, and the list is emptied.
                    .bActive = CBool(setting.Active)
                    .bResumePatrol = CBool(setting.ResumePatrol)
                    .nResumeDelay = CInt(setting.ResumeDelay)
                    .bEnableSchedule = CBool(setting.EnableSchedule)
                    .nEnableDays = CInt(setting.EnableDays)
                    .bActiveFixed = CBool(setting.ActiveFixed)
                    .nActiveHours = CInt(setting.ActiveHours)
                    .nActiveMinutes = CInt(setting.ActiveMinutes)
                    .nActiveOffset = CInt(setting.ActiveOffset)
                    .nActiveDirection = CInt(setting.ActiveDirection)
                    .nActiveSun = CInt(setting.ActiveSun)
                    .bInactiveFixed = CBool(setting.InactiveFixed)
                    .nInactiveHours = CInt(setting.InactiveHours)
                    .nInactiveMinutes = CInt(setting.InactiveMinutes)
                    .nInactiveOffset = CInt(setting.InactiveOffset)
                    .nInactiveDirection = CInt(setting.InactiveDirection)
                    .nInactiveSun = CInt(setting.InactiveSun)
                    .strTriggerFile = setting.TriggerFile
                    .nTriggerDelay = CInt(setting.TriggerDelay)
                    .bTriggerSchedule = CBool(setting.TriggerSchedule)
                    For Each tempPreset As CameraPreset In setting.Presets
                        ' The arguments go name, preset, dwell, speed, the order in which Save
                        ' wrote them.
                        .arrPresets.Add(New PTZPreset(tempPreset.Name, tempPreset.Preset, tempPreset.Dwell, tempPreset.Speed))
                    Next
                End With
                ' Each patrol is added through AddPatrol, not straight into arrPatrols.
                objPatrols.AddPatrol(ptzPatrol)
            Next
            Return True
        Catch ex As Exception
            ' This also drops patrols added before the failing entry, so a bad file gives an empty
            ' list, never a partial one.
            objPatrols.arrPatrols.Clear()
            Return False
        Finally
            ' The file is closed whether reading succeeded or not.
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function

End Class
