' Keeps a list of PTZ camera settings and stores it as XML in a file under strPathPrefix.
' PTZCameras owns the list and passes itself to CameraSettings, which copies each camera and its
' presets into the serializable Camera_Settings, CameraSetting and CameraPreset shapes. On load,
' those shapes are turned back into the list. Numbers and flags travel as strings: Save converts
' them implicitly, which Option Strict Off permits, and Load converts them back with CInt and
' CBool. PTZPreset can also turn itself into one semicolon-separated line and parse it back.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Xml.Serialization

Public Class PTZCameras

    ''' <summary>
    ''' Shared by every instance and read by CameraSettings, so all lists save to and load from this
    ''' one file.
    ''' </summary>
    Public Shared strFileName As String = strPathPrefix + "VGPTZCAMS.XML"
    Public arrCameras As ArrayList
    ''' <summary>
    ''' Number of default cameras that Load creates when the file cannot be read.
    ''' </summary>
    Dim nMaxCameras As Integer = 32

    Public Sub New()
        MyBase.New()
        arrCameras = New ArrayList
    End Sub

    ''' <summary>
    ''' Clear comes first because setting Capacity below Count throws. With the list empty, any
    ''' non-negative size is accepted.
    ''' </summary>
    Sub ReInit(ByRef nNewSize As Integer)
        arrCameras.Clear()
        arrCameras.Capacity = nNewSize
    End Sub

    Function Size() As Integer
        Return arrCameras.Count
    End Function

    Function AllocSize() As Integer
        Return arrCameras.Capacity
    End Function

    ''' <summary>
    ''' Get returns Nothing for any nPos at or past Count. A negative nPos passes the test, and the
    ''' ArrayList then throws. Set does no check, so writing past Count throws.
    ''' </summary>
    Default Property Item(ByVal nPos As Integer) As PTZCamera
        Get
            If (nPos < arrCameras.Count) Then
                Return arrCameras.Item(nPos)
            Else
            End If
        End Get
        Set(ByVal Value As PTZCamera)
            arrCameras.Item(nPos) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based index that ArrayList.Add gave the new camera.
    ''' </summary>
    Function AddCamera(ByRef objCam As PTZCamera) As Integer
        AddCamera = arrCameras.Add(objCam)
    End Function

    ''' <summary>
    ''' Holds this object's lock while it serializes, so concurrent Saves on one instance run one at
    ''' a time. Load takes no such lock.
    ''' </summary>
    Function Save() As Boolean
        SyncLock Me
            Dim objSettings As New CameraSettings()
            Save = objSettings.Save(Me)
        End SyncLock
        Return Save
    End Function

    ''' <summary>
    ''' Returns True even when reading fails. In that case it replaces any partly loaded list with
    ''' 32 defaults named "Camera 1" to "Camera 32", so callers always end up with a usable list.
    ''' </summary>
    Function Load() As Boolean
        Dim objSettings As New CameraSettings()
        Dim nCam As Integer
        Load = objSettings.Load(Me)
        If (Load = False) Then
            arrCameras.Clear()
            For nCam = 1 To nMaxCameras
                arrCameras.Add(New PTZCamera())
                CType(arrCameras.Item(nCam - 1), PTZCamera).strName = "Camera " & nCam
            Next
        End If
        Return True
    End Function

End Class
Public Class Camera_Settings
    ''' <summary>
    ''' Every camera is written as a repeated Cameras element in a fixed XML namespace. A file in
    ''' another namespace will not deserialize into this array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(ElementName:="Cameras", [Namespace]:="http://www.garranix.com")> _
    Public Cameras() As CameraSetting
End Class
Public Class CameraSetting

    ''' <summary>
    ''' The initializers set the values for a setting created without data. Save overwrites every
    ''' one of them from the camera. Literals such as 1, False and 30 are stored in their string
    ''' forms, for example "False".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public DeviceID As String = "1"
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public DeviceProtocol As String = 1
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public ComPort As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public BaudRate As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public DataBits As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Parity As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public StopBits As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Name As String = "Camera"
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Description As String = ""
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Active As String = False
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public SendStop As String = False
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public AutoHomeEnable As String = True
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public AutoHomeDelay As String = 30
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public AutoHomeAction As String = 1
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public AutoHomeParameters As String = ""
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Locked As String
    ''' <summary>
    ''' Each preset is written as a repeated Presets element of type CameraPreset, directly inside
    ''' its camera.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(GetType(CameraPreset), ElementName:="Presets")> Public Presets As ArrayList
End Class
Public Class CameraPreset
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Name As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Preset As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Dwell As String
    <System.Xml.Serialization.XmlElementAttribute(DataType:="string")> Public Speed As String
End Class

Public Class CameraSettings

    Dim nMaxCameras As Integer = 32

    ''' <summary>
    ''' Returns False on any exception, including a file that cannot be opened or more cameras than
    ''' the array has slots.
    ''' </summary>
    Public Function Save(ByRef objPTZCams As PTZCameras) As Boolean
        Dim tempCams As Camera_Settings
        Dim writer As StreamWriter = Nothing
        Try
            Dim serializer As New XmlSerializer(GetType(Camera_Settings))
            writer = New StreamWriter(PTZCameras.strFileName)
            tempCams = New Camera_Settings()
            ' Makes 32 slots (0 to nMaxCameras-1). Slots past arrCameras.Count stay Nothing. A
            ' 33rd camera would index past the end and send control to the Catch.
            tempCams.Cameras = New CameraSetting(nMaxCameras - 1) {}
            Dim nCam As Integer
            With objPTZCams
                For nCam = 0 To objPTZCams.arrCameras.Count - 1
                    Dim ptzCam As PTZCamera = objPTZCams.arrCameras(nCam)
                    tempCams.Cameras(nCam) = New CameraSetting()
                    With ptzCam
                        tempCams.Cameras(nCam).DeviceID = ptzCam.strDeviceID
                        ' Integer and Boolean camera fields become strings here, such as 9600
                        ' becoming "9600" and True becoming "True". Load reverses this conversion.
                        tempCams.Cameras(nCam).DeviceProtocol = ptzCam.nDeviceProtocol
                        tempCams.Cameras(nCam).ComPort = ptzCam.nComPort
                        tempCams.Cameras(nCam).BaudRate = ptzCam.nBaudRate
                        tempCams.Cameras(nCam).DataBits = ptzCam.nDataBits
                        tempCams.Cameras(nCam).Parity = ptzCam.nParity
                        tempCams.Cameras(nCam).StopBits = ptzCam.nStopBits
                        tempCams.Cameras(nCam).Name = ptzCam.strName
                        tempCams.Cameras(nCam).Description = ptzCam.strDescription
                        tempCams.Cameras(nCam).Active = ptzCam.bActive
                        tempCams.Cameras(nCam).SendStop = ptzCam.bSendStop
                        tempCams.Cameras(nCam).AutoHomeEnable = ptzCam.bAutoHomeEnable
                        tempCams.Cameras(nCam).AutoHomeDelay = ptzCam.nAutoHomeDelay
                        tempCams.Cameras(nCam).AutoHomeAction = ptzCam.nAutoHomeAction
                        tempCams.Cameras(nCam).AutoHomeParameters = ptzCam.strAutoHomeParameters
                        tempCams.Cameras(nCam).Locked = ptzCam.bLocked
                        ' A new list is made per camera before the preset loop below fills it, so
                        ' presets are never shared between settings.
                        tempCams.Cameras(nCam).Presets = New ArrayList
                    End With
                    Dim nPreset As Integer
                    With ptzCam
                        For nPreset = 0 To .arrPresets.Count - 1
                            Dim ptzPreset As PTZPreset = .arrPresets(nPreset)
                            Dim tempPreset As New CameraPreset
                            tempPreset.Dwell = ptzPreset.strDwell
                            tempPreset.Name = ptzPreset.strName
                            tempPreset.Preset = ptzPreset.strPreset
                            tempPreset.Speed = ptzPreset.strSpeed
                            tempCams.Cameras(nCam).Presets.Add(tempPreset)
                        Next nPreset
                    End With
                Next nCam
            End With
            serializer.Serialize(writer, tempCams)
            ' Closes on success. The Finally closes again on every path, which also covers
            ' failures, and a second Close on an already closed writer does nothing.
            writer.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns False if the file is missing (FileMode.Open), if deserializing fails, or if any
    ''' value fails to convert. Deserializing happens before the list is touched, so a malformed
    ''' file leaves the existing cameras unchanged.
    ''' </summary>
    Public Function Load(ByRef objPTZCams As PTZCameras) As Boolean
        Dim fs As FileStream = Nothing
        Try
            fs = New FileStream(PTZCameras.strFileName, FileMode.Open)
            Dim serializer As New XmlSerializer(GetType(Camera_Settings))
            Dim schema As Camera_Settings = CType(serializer.Deserialize(fs), Camera_Settings)
            Dim nCam As Integer
            ' Rebuilds 32 default cameras before applying the file. Cameras the file does not list
            ' keep the default name, such as "Camera 7".
            objPTZCams.arrCameras.Clear()
            For nCam = 1 To nMaxCameras
                objPTZCams.arrCameras.Add(New PTZCamera())
                CType(objPTZCams.arrCameras(nCam - 1), PTZCamera).strName = "Camera " & nCam
            Next
            nCam = 0
            ' Applies the file's cameras in order to slots 0, 1, 2 and so on. A 33rd entry makes
            ' arrCameras(32) throw, and the caller then falls back to defaults.
            For Each xmlCamera As CameraSetting In schema.Cameras
                With CType(objPTZCams.arrCameras(nCam), PTZCamera)
                    .strDeviceID = xmlCamera.DeviceID
                    .nDeviceProtocol = CInt(xmlCamera.DeviceProtocol)
                    .nComPort = CInt(xmlCamera.ComPort)
                    .nBaudRate = CInt(xmlCamera.BaudRate)
                    .nDataBits = CInt(xmlCamera.DataBits)
                    .nParity = CInt(xmlCamera.Parity)
                    .nStopBits = CInt(xmlCamera.StopBits)
                    .strName = xmlCamera.Name
                    .strDescription = xmlCamera.Description
                    ' CBool accepts the strings written by Save, such as "True" or "False". A
                    ' value that cannot be converted throws and ends the load with False.
                    .bActive = CBool(xmlCamera.Active)
                    .bSendStop = CBool(xmlCamera.SendStop)
                    .bAutoHomeEnable = CBool(xmlCamera.AutoHomeEnable)
                    .nAutoHomeDelay = CInt(xmlCamera.AutoHomeDelay)
                    .nAutoHomeAction = CInt(xmlCamera.AutoHomeAction)
                    .strAutoHomeParameters = xmlCamera.AutoHomeParameters
                    .bLocked = CBool(xmlCamera.Locked)
                    ' Clears the existing presets, so the presets read from the file replace them
                    ' rather than add to them.
                    .arrPresets.Clear()
                    Dim nPreset As Integer
                    For nPreset = 0 To xmlCamera.Presets.Count - 1
                        Dim tempPreset As CameraPreset = CType(xmlCamera.Presets(nPreset), CameraPreset)
                        Dim ptzPreset As New PTZPreset(tempPreset.Name, tempPreset.Preset, tempPreset.Dwell, tempPreset.Speed)
                        .arrPresets.Add(ptzPreset)
                    Next nPreset
                End With
                nCam += 1
            Next xmlCamera
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function

End Class


Public Class PTZPreset
    Public strName As String
    Public strPreset As String
    ''' <summary>
    ''' These defaults are always overwritten, because the only constructor assigns all four fields.
    ''' </summary>
    Public strDwell As String = "5"
    Public strSpeed As String = "100"

    Public Sub New(ByVal strParmName As String, ByVal strParmPreset As String, ByVal strParmDwell As String, ByVal strParmSpeed As String)
        strName = strParmName
        strPreset = strParmPreset
        strDwell = strParmDwell
        strSpeed = strParmSpeed
    End Sub

    ''' <summary>
    ''' Makes the preset show as its name wherever its string form is taken.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return strName
    End Function

    ''' <summary>
    ''' Writes name;preset;dwell;speed. For example, "Home", "1", "5", "100" gives "Home;1;5;100".
    ''' There is no escaping, so a semicolon inside a field shifts the fields when the line is read
    ''' back.
    ''' </summary>
    Function Write() As String
        Dim strSeparator As String = ";"
        Dim strTemp As String = ""
        strTemp = strTemp & strName & strSeparator
        strTemp = strTemp & strPreset & strSeparator
        strTemp = strTemp & strDwell & strSeparator
        strTemp = strTemp & strSpeed
        Write = strTemp
    End Function

    ''' <summary>
    ''' Needs at least four fields, meaning UBound of 3 or more. Fields after the fourth are
    ''' ignored. With fewer fields, it returns False and leaves every member unchanged. For example,
    ''' "Home;1;5" gives UBound 2 and is rejected.
    ''' </summary>
    Function Read(ByRef strTemp As String) As Boolean
        Dim strSeparator As String = ";"
        Dim arrFields() As String
        arrFields = Split(strTemp, strSeparator)
        If (UBound(arrFields) < 3) Then
            Return False
        End If
        strName = arrFields(0)
        strPreset = arrFields(1)
        strDwell = arrFields(2)
        strSpeed = arrFields(3)
        Return True
    End Function
End Class
