Imports System.Xml.Serialization


''' <summary>
''' Holds data about the complete set of PTZs and is returned by the Web Service
''' </summary>
Public Class TSSXMLPTZs


	''' <summary>
	''' Date that goes up and down with the server - Date that the request was made - Older
	''' </summary>
	<XmlElement("DateRequested")> _
	Public strDateRequested As String

	''' <summary>
	''' Time that goes up and down with the server - Time that the request was made
	''' </summary>
	<XmlElement("TimeRequested")> _
	Public strTimeRequested As String

	''' <summary>
	''' Number of PTZs that are present
	''' </summary>
	<XmlElement("Count")> _
	Public nCount As Integer


	<XmlArray("PTZs")> _
	Public arrPTZs() As TSSXMLPTZ


	Public Sub New()

	End Sub

End Class


Public Class TSSXMLPTZUsers

	''' <summary>
	''' Date that goes up and down with the server - Date that the request was made - Older
	''' </summary>
	<XmlElement("DateRequested")> _
	Public strDateRequested As String

	''' <summary>
	''' Time that goes up and down with the server - Time that the request was made
	''' </summary>
	<XmlElement("TimeRequested")> _
	Public strTimeRequested As String

	''' <summary>
	''' Number of PTZ users that are present
	''' </summary>
	<XmlElement("Count")> _
	Public nCount As Integer

	<XmlArray("PTZUsers")> _
	Public arrPTZUsers() As TSSXMLPTZUser

	Public Sub New()

	End Sub

End Class

Public Class TSSXMLPTZPatrols

	''' <summary>
	''' Date that goes up and down with the server - Date that the request was made - Older
	''' </summary>
	<XmlElement("DateRequested")> _
	Public strDateRequested As String

	''' <summary>
	''' Time that goes up and down with the server - Time that the request was made
	''' </summary>
	<XmlElement("TimeRequested")> _
	Public strTimeRequested As String

	''' <summary>
	''' Number of PTZ patrols that are present
	''' </summary>
	<XmlElement("Count")> _
	Public nCount As Integer


	<XmlArray("PTZPatrols")> _
	Public arrPTZPatrols() As TSSXMLPTZPatrol


	Public Sub New()

	End Sub

End Class


''' <summary>
''' Holds a single PTZ which is gathered at runtime
''' this is used by the Web Service and for serialization/deserialization
''' </summary>
Public Class TSSXMLPTZ

	<XmlElement("DeviceID")> _
	Public nDeviceID As Integer
	<XmlElement("DeviceProtocol")> _
	Public nDeviceProtocol As Integer
	<XmlElement("Name")> _
	Public strName As String
	<XmlElement("Description")> _
	Public strDescription As String

	<XmlElement("Active")> _
	Public bActive As Boolean

	<XmlElement("SendStop")> _
	Public bSendStop As Boolean

	<XmlElement("AutoHomeEnable")> _
	Public bAutoHomeEnable As Boolean

	<XmlElement("AutoHomeDelay")> _
	Public nAutoHomeDelay As Integer

	<XmlElement("AutoHomeAction")> _
	Public nAutoHomeAction As Integer

	<XmlElement("AutoHomeParameters")> _
	Public strAutoHomeParameters As String

	<XmlElement("Locked")> _
	Public bLocked As Boolean

	<XmlElement("ComPort")> _
	Public nComPort As Integer = 1
	<XmlElement("BaudRate")> _
	Public nBaudRate As Integer = 9600
	<XmlElement("DataBits")> _
	Public nDataBits As Integer = 8
	<XmlElement("Parity")> _
	Public nParity As Integer = 0
	<XmlElement("StopBits")> _
	Public nStopBits As Integer = 1

	<XmlElement("Presets")> _
	Public strPresets As String

	<XmlElement("Aux1")> _
	Public strAux1 As String
	<XmlElement("Aux2")> _
	Public strAux2 As String


End Class

Public Class TSSXMLPTZUser

	<XmlElement("Username")> _
	Public strUsername As String
	<XmlElement("Password")> _
	Public strPassword As String
	<XmlElement("Privileges")> _
	Public strPrivileges As String
	<XmlElement("Cameras")> _
	Public strCameras As String

	<XmlElement("Aux1")> _
	Public strAux1 As String
	<XmlElement("Aux2")> _
	Public strAux2 As String

	Public Sub New()

	End Sub

End Class

Public Class TSSXMLPTZPatrol

	<XmlElement("Camera")> _
	Public strCamera As String = "0"
	<XmlElement("Name")> _
	Public strName As String = ""
	<XmlElement("Description")> _
	Public strDescription As String = ""

	<XmlElement("EnableSchedule")> _
	Public bEnableSchedule As Boolean = False
	<XmlElement("EnableDays")> _
	Public nEnableDays As Integer = 0

	<XmlElement("ActiveFixed")> _
	Public bActiveFixed As Boolean = True
	<XmlElement("ActiveHours")> _
	Public nActiveHours As Integer = 0
	<XmlElement("ActiveMinutes")> _
	Public nActiveMinutes As Integer = 0
	<XmlElement("ActiveOffset")> _
	Public nActiveOffset As Integer = 0
	<XmlElement("ActiveDirection")> _
	Public nActiveDirection As Integer = 0
	<XmlElement("ActiveSun")> _
	Public nActiveSun As Integer = 0

	<XmlElement("InactiveFixed")> _
	Public bInactiveFixed As Boolean = True
	<XmlElement("InactiveHours")> _
	Public nInactiveHours As Integer = 0
	<XmlElement("InactiveMinutes")> _
	Public nInactiveMinutes As Integer = 0
	<XmlElement("InactiveOffset")> _
	Public nInactiveOffset As Integer = 0
	<XmlElement("InactiveDirection")> _
	Public nInactiveDirection As Integer = 0
	<XmlElement("InactiveSun")> _
	Public nInactiveSun As Integer = 0

	<XmlElement("TriggerFile")> _
	Public strTriggerFile As String = ""
	<XmlElement("TriggerDelay")> _
	Public nTriggerDelay As Integer = 0
	<XmlElement("TriggerSchedule")> _
	Public bTriggerSchedule As Boolean = False

	<XmlElement("Presets")> _
	Public strPresets As String = ""

	<XmlElement("Aux1")> _
	Public strAux1 As String = ""
	<XmlElement("Aux2")> _
	Public strAux2 As String = ""

End Class

Public Class VGPTZVersion

	<XmlElement("MajorVersion")> _
	Public strMajorVersion As String
	<XmlElement("MinorVersion")> _
	Public strMinorVersion As String

	Public Sub New()
	End Sub

End Class


Public Class VGPTZComSettings

	<XmlElement("Camera")> _
	Public nCamera As Integer = -1

	<XmlElement("Port")> _
	Public nPort As Integer = 1
	<XmlElement("BaudRate")> _
	Public nBaudRate As Integer = 9600
	<XmlElement("DataBits")> _
	Public nDataBits As Integer = 8
	<XmlElement("Parity")> _
	Public nParity As Integer = 0
	<XmlElement("StopBits")> _
	Public nStopBits As Integer = 1

	<XmlElement("ServerName")> _
	Public strServerName As String = ""
	<XmlElement("ServerDesc")> _
	Public strServerDesc As String = ""

	<XmlElement("Location")> _
	Public strLocation As String = ""
	<XmlElement("Latitude")> _
	Public nLatitude As Double = 56
	<XmlElement("Longitude")> _
	Public nLongitude As Double = 0
	<XmlElement("Timezone")> _
	Public nTimezone As Integer = 1
	<XmlElement("DaylightSavings")> _
	Public bDaylightSavings As Boolean = False

	<XmlElement("LogEnable")> _
	Public bLogEnable As Boolean = True
	<XmlElement("LogRollover")> _
	Public strLogRollover As String = "DAILY"
	<XmlElement("LogRemoteAccess")> _
	Public bLogRemoteAccess As Boolean = True
	<XmlElement("LogAutoHome")> _
	Public bLogAutoHome As Boolean = True
	<XmlElement("LogPatrolPresets")> _
	Public bLogPatrolPresets As Boolean = False

End Class
