Imports System.Web.Services
Imports PTZ
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Publishes the class as a SOAP web service under the name VGPTZService. The Namespace value
''' qualifies the XML elements of every request and reply, so clients built against this service
''' must use the same namespace.
''' </summary>
<WebService(Namespace:="http://garranix.com/", Name:="VGPTZService")> _
Public Class Service1
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Camera list that every camera method reads and replaces. It is taken from the
    ''' application-state entry "oCams" in the constructor; nothing in this class creates it.
    ''' </summary>
    Private objPTZs As PTZCameras
    ''' <summary>
    ''' User list behind GetPTZUsers, SetPTZUsers and SetPTZUser, taken from application state under
    ''' "oUsers".
    ''' </summary>
    Private objPTZUsers As PTZUsers
    ''' <summary>
    ''' Patrol list behind the patrol methods, taken from application state under "oPatrols".
    ''' </summary>
    Private objPTZPatrols As PTZPatrols

#Region " Web Services Designer Generated Code "

    ''' <summary>
    ''' ASP.NET builds a new instance of this class for each web method call, so the three fields
    ''' are looked up again from Application state on every request. If an entry has not been stored
    ''' under its key, the matching field is Nothing, and the first method that calls into it fails.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Web Services Designer.
        InitializeComponent()

        'Add your own initialization code after the InitializeComponent() call
        objPTZs = CType(Application("oCams"), PTZCameras)
        ' Cast from Object, so this throws InvalidCastException if the "oUsers" entry holds
        ' anything other than a PTZUsers.
        objPTZUsers = CType(Application("oUsers"), PTZUsers)
        ' Same lookup and cast as above, for the "oPatrols" entry.
        objPTZPatrols = CType(Application("oPatrols"), PTZPatrols)

    End Sub

    'Required by the Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    ''' <summary>
    ''' Releases the designer container only when disposing is True, then always lets the base
    ''' WebService release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            ' The check guards against a container that InitializeComponent never created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both the disposing and finalizing paths, after the local container is handled.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Returns True whenever the request reaches the class. A caller can use it to check that the
    ''' service answers without touching any camera, user or patrol data.
    ''' </summary>
    <WebMethod()> _
    Public Function Ping() As Boolean
        Ping = True
    End Function

    ''' <summary>
    ''' Packs the major and minor version strings from the shared PTZ.PTZ members into one
    ''' serializable reply object.
    ''' </summary>
    <WebMethod()> _
    Public Function GetVersion() As VGPTZVersion

        Dim vgptzSoft As New VGPTZVersion
        vgptzSoft.strMajorVersion = PTZ.PTZ.GetMajorVersion
        vgptzSoft.strMinorVersion = PTZ.PTZ.GetMinorVersion
        Return vgptzSoft

    End Function

    ''' <summary>
    ''' Copies every camera into a serializable TSSXMLPTZs snapshot, one TSSXMLPTZ per camera, in
    ''' the same order as the camera list. If the list is empty, arrPTZs is never sized and nCount
    ''' is never written, so the reply holds only the blank date and time strings.
    ''' </summary>
    <WebMethod()> _
    Public Function GetPTZs(ByVal UserName As String, ByVal UserPassword As String) As TSSXMLPTZs

        Dim objXMLPTZs As New TSSXMLPTZs
        ' The request date and time go out as empty strings. Nothing here fills them in.
        objXMLPTZs.strDateRequested = ""
        objXMLPTZs.strTimeRequested = ""

        Dim y As Integer

        If (objPTZs.Size > 0) Then
            ' ReDim takes an upper bound, so Size - 1 gives exactly Size slots. For example, 3
            ' cameras give indexes 0 to 2.
            ReDim objXMLPTZs.arrPTZs(objPTZs.Size - 1)

            For y = 0 To objPTZs.Size - 1
                ' Each slot gets a fresh object before its fields are filled, so no reply entry is
                ' left unset.
                objXMLPTZs.arrPTZs(y) = New TSSXMLPTZ

                ' The camera's strDeviceID is sent in the wire field nDeviceID. SetPTZs and SetPTZ
                ' copy it back the other way, so both directions must keep this pairing.
                objXMLPTZs.arrPTZs(y).nDeviceID = objPTZs.Item(y).strDeviceID
                objXMLPTZs.arrPTZs(y).nDeviceProtocol = objPTZs.Item(y).nDeviceProtocol
                objXMLPTZs.arrPTZs(y).strName = objPTZs.Item(y).strName
                objXMLPTZs.arrPTZs(y).strDescription = objPTZs.Item(y).strDescription
                objXMLPTZs.arrPTZs(y).bActive = objPTZs.Item(y).bActive
                objXMLPTZs.arrPTZs(y).bSendStop = objPTZs.Item(y).bSendStop
                objXMLPTZs.arrPTZs(y).bAutoHomeEnable = objPTZs.Item(y).bAutoHomeEnable
                objXMLPTZs.arrPTZs(y).nAutoHomeDelay = objPTZs.Item(y).nAutoHomeDelay
                objXMLPTZs.arrPTZs(y).nAutoHomeAction = objPTZs.Item(y).nAutoHomeAction
                objXMLPTZs.arrPTZs(y).strAutoHomeParameters = objPTZs.Item(y).strAutoHomeParameters
                objXMLPTZs.arrPTZs(y).bLocked = objPTZs.Item(y).bLocked
                objXMLPTZs.arrPTZs(y).nComPort = objPTZs.Item(y).nComPort
                objXMLPTZs.arrPTZs(y).nBaudRate = objPTZs.Item(y).nBaudRate
                objXMLPTZs.arrPTZs(y).nDataBits = objPTZs.Item(y).nDataBits
                objXMLPTZs.arrPTZs(y).nParity = objPTZs.Item(y).nParity
                objXMLPTZs.arrPTZs(y).nStopBits = objPTZs.Item(y).nStopBits
                ' The camera's presets are flattened into a single string. SetPTZs and SetPTZ
                ' rebuild them with GetPresetsFromPresetString, so the two camera methods must
                ' agree on the string format.
                objXMLPTZs.arrPTZs(y).strPresets = objPTZs.Item(y).GetPresetStringFromPresets
                ' The auxiliary fields are not stored on the camera. They always go out as "0",
                ' and the set methods ignore whatever a client sends back in them.
                objXMLPTZs.arrPTZs(y).strAux1 = "0"
                objXMLPTZs.arrPTZs(y).strAux2 = "0"
            Next y

            ' nCount is written only in this branch, and then it equals the array length.
            objXMLPTZs.nCount = objPTZs.Size
        End If

        Return objXMLPTZs
    End Function

    ''' <summary>
    ''' Replaces the whole camera list with the cameras in the request, then persists it. ReInit(0)
    ''' must run first; without it, the incoming cameras would be appended to the old ones. Returns
    ''' True whenever Save returns without throwing.
    ''' </summary>
    <WebMethod()> _
    Public Function SetPTZs(ByVal objXMLPTZs As TSSXMLPTZs) As Boolean

        'reinit ptz server without loading the xml file
        objPTZs.ReInit(0)

        'create camera objects from ptzs
        Dim y As Integer
        ' One new PTZCamera is created per incoming entry, so no two list entries share an object.
        Dim objPTZ As PTZCamera
        ' The loop trusts nCount rather than the array length. nCount must not exceed the length
        ' of arrPTZs, or indexing throws partway through, after ReInit has already emptied the
        ' list and before Save runs.
        If (objXMLPTZs.nCount > 0) Then

            For y = 0 To objXMLPTZs.nCount - 1
                'create a structure and copy the ptz from the xml structure
                objPTZ = New PTZCamera
                ' Reverses the pairing used in GetPTZs: the wire field nDeviceID goes back into
                ' strDeviceID.
                objPTZ.strDeviceID = objXMLPTZs.arrPTZs(y).nDeviceID
                objPTZ.nDeviceProtocol = objXMLPTZs.arrPTZs(y).nDeviceProtocol
                objPTZ.strName = objXMLPTZs.arrPTZs(y).strName
                objPTZ.strDescription = objXMLPTZs.arrPTZs(y).strDescription
                objPTZ.bActive = objXMLPTZs.arrPTZs(y).bActive
                objPTZ.bSendStop = objXMLPTZs.arrPTZs(y).bSendStop
                objPTZ.bAutoHomeEnable = objXMLPTZs.arrPTZs(y).bAutoHomeEnable
                objPTZ.nAutoHomeDelay = objXMLPTZs.arrPTZs(y).nAutoHomeDelay
                objPTZ.nAutoHomeAction = objXMLPTZs.arrPTZs(y).nAutoHomeAction
                objPTZ.strAutoHomeParameters = objXMLPTZs.arrPTZs(y).strAutoHomeParameters
                objPTZ.bLocked = objXMLPTZs.arrPTZs(y).bLocked
                objPTZ.nComPort = objXMLPTZs.arrPTZs(y).nComPort
                objPTZ.nBaudRate = objXMLPTZs.arrPTZs(y).nBaudRate
                objPTZ.nDataBits = objXMLPTZs.arrPTZs(y).nDataBits
                objPTZ.nParity = objXMLPTZs.arrPTZs(y).nParity
                objPTZ.nStopBits = objXMLPTZs.arrPTZs(y).nStopBits
                ' Rebuilds the camera's preset list from the string produced by
                ' GetPresetStringFromPresets.
                objPTZ.GetPresetsFromPresetString(objXMLPTZs.arrPTZs(y).strPresets)
                ' Cameras are added in array order, so the index a client later passes to SetPTZ
                ' or SendPTZCommand follows the order sent here.
                objPTZs.AddCamera(objPTZ)
            Next y
        End If

        ' The result is set before Save. If Save throws, the caller gets a SOAP fault instead of
        ' this value.
        SetPTZs = True
        ' Writes the rebuilt list to storage. Until this point the new cameras exist only in
        ' memory.
        objPTZs.Save()
    End Function

    ''' <summary>
    ''' Overwrites the fields of the existing camera at index nPTZ in place, then saves the whole
    ''' list. The index goes straight to Item with no range check here. The auxiliary fields of the
    ''' request are not copied.
    ''' </summary>
    <WebMethod()> _
    Public Function SetPTZ(ByVal nPTZ As Integer, ByVal objXMLPTZ As TSSXMLPTZ) As Boolean

        'copy the ptz from the xml structure into the camera object
        objPTZs.Item(nPTZ).strDeviceID = objXMLPTZ.nDeviceID
        ' Fields are copied one by one, so any field added to TSSXMLPTZ later must also be added
        ' here, in SetPTZs and in GetPTZs.
        objPTZs.Item(nPTZ).nDeviceProtocol = objXMLPTZ.nDeviceProtocol
        objPTZs.Item(nPTZ).strName = objXMLPTZ.strName
        objPTZs.Item(nPTZ).strDescription = objXMLPTZ.strDescription
        objPTZs.Item(nPTZ).bActive = objXMLPTZ.bActive
        objPTZs.Item(nPTZ).bSendStop = objXMLPTZ.bSendStop
        objPTZs.Item(nPTZ).bAutoHomeEnable = objXMLPTZ.bAutoHomeEnable
        objPTZs.Item(nPTZ).nAutoHomeDelay = objXMLPTZ.nAutoHomeDelay
        objPTZs.Item(nPTZ).nAutoHomeAction = objXMLPTZ.nAutoHomeAction
        objPTZs.Item(nPTZ).strAutoHomeParameters = objXMLPTZ.strAutoHomeParameters
        objPTZs.Item(nPTZ).bLocked = objXMLPTZ.bLocked
        objPTZs.Item(nPTZ).nComPort = objXMLPTZ.nComPort
        objPTZs.Item(nPTZ).nBaudRate = objXMLPTZ.nBaudRate
        objPTZs.Item(nPTZ).nDataBits = objXMLPTZ.nDataBits
        objPTZs.Item(nPTZ).nParity = objXMLPTZ.nParity
        objPTZs.Item(nPTZ).nStopBits = objXMLPTZ.nStopBits
        ' Replaces that camera's presets with those parsed from the incoming string.
        objPTZs.Item(nPTZ).GetPresetsFromPresetString(objXMLPTZ.strPresets)

        SetPTZ = True
        ' Persists the whole camera list, not just the one camera that changed.
        objPTZs.Save()

    End Function

    ''' <summary>
    ''' Looks up the camera by its position in the list and hands it the command number and
    ''' parameter string. The third argument, True, is passed unchanged to SendCommand.
    ''' </summary>
    <WebMethod()> _
    Public Function SendPTZCommand(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String) As Boolean
        'these functions are used to send a PTZ command to a camera
        'this function will poll the camera and initialize and if anything changes, then that will be reflected in the pztcamera object, which can be retrieved
        'through the OCX. This is just a wrapper to the camera objects command function
        objPTZs.Item(nCamera).SendCommand(nCommand, strParms, True)
        ' The reply is True whenever SendCommand returns without throwing; its own outcome is not
        ' inspected.
        SendPTZCommand = True
    End Function

    ''' <summary>
    ''' Returns every stored user, but only after the caller's name and password are checked against
    ''' the user list.
    ''' </summary>
    <WebMethod()> _
    Public Function GetPTZUsers(ByVal UserName As String, ByVal UserPassword As String) As TSSXMLPTZUsers

        ' Starts False, so any failed lookup or check leaves the reply empty.
        Dim boolGetRecords As Boolean = False
        ' Returned in every case, so a rejected caller still gets an object, just one with no
        ' array.
        Dim objXMLPTZUsers As New TSSXMLPTZUsers
        objXMLPTZUsers.strDateRequested = ""
        ' The request date and time are left empty here, as in the other Get methods.
        objXMLPTZUsers.strTimeRequested = ""

        Dim y As Integer

        ' Only a caller who gives a stored username and its password gets the users.
        Dim nUser As Integer = objPTZUsers.FindUserByUsername(UserName)
        ' A return of -1 means no such user; this line treats any value above -1 as found. For
        ' example, an unknown name gives -1, boolGetRecords stays False, and the reply carries no
        ' users.
        If nUser > -1 Then boolGetRecords = objPTZUsers.Item(nUser).Authenticate(UserPassword)

        ' Both conditions must hold. An authenticated caller with an empty user list still gets no
        ' array and no nCount.
        If (boolGetRecords And objPTZUsers.Size > 0) Then
            ' Upper bound Size - 1 gives one slot per stored user.
            ReDim objXMLPTZUsers.arrPTZUsers(objPTZUsers.Size - 1)

            For y = 0 To objPTZUsers.Size - 1
                objXMLPTZUsers.arrPTZUsers(y) = New TSSXMLPTZUser

                objXMLPTZUsers.arrPTZUsers(y).strUsername = objPTZUsers.Item(y).strUsername
                ' The stored password string is copied into the reply exactly as the user object
                ' holds it.
                objXMLPTZUsers.arrPTZUsers(y).strPassword = objPTZUsers.Item(y).strPassword
                objXMLPTZUsers.arrPTZUsers(y).strPrivileges = objPTZUsers.Item(y).strPrivileges
                objXMLPTZUsers.arrPTZUsers(y).strCameras = objPTZUsers.Item(y).strCameras
                ' As with cameras, the auxiliary fields are fixed to "0" and are not stored.
                objXMLPTZUsers.arrPTZUsers(y).strAux1 = "0"
                objXMLPTZUsers.arrPTZUsers(y).strAux2 = "0"
            Next y

            ' nCount is set only when users were returned.
            objXMLPTZUsers.nCount = objPTZUsers.Size
        End If

        Return objXMLPTZUsers
    End Function

    ''' <summary>
    ''' Replaces the whole user list with the request's users, then saves. The order matches
    ''' SetPTZs: clear with ReInit(0), add each user, then persist.
    ''' </summary>
    <WebMethod()> _
    Public Function SetPTZUsers(ByVal objXMLPTZUsers As TSSXMLPTZUsers) As Boolean

        'reinit ptz server without loading the xml file
        objPTZUsers.ReInit(0)

        'create user objects and add to the list
        Dim y As Integer
        ' A new PTZUser is created for each entry, and users are added in array order.
        Dim objPTZUser As PTZUser
        ' As in SetPTZs, nCount must not exceed the length of arrPTZUsers, or indexing throws
        ' after the list has already been cleared.
        If (objXMLPTZUsers.nCount > 0) Then

            For y = 0 To objXMLPTZUsers.nCount - 1
                'create a structure and copy the user from the xml structure
                objPTZUser = New PTZUser
                objPTZUser.strUsername = objXMLPTZUsers.arrPTZUsers(y).strUsername
                objPTZUser.strPassword = objXMLPTZUsers.arrPTZUsers(y).strPassword
                objPTZUser.strPrivileges = objXMLPTZUsers.arrPTZUsers(y).strPrivileges
                objPTZUser.strCameras = objXMLPTZUsers.arrPTZUsers(y).strCameras

                ' Only the four copied fields are set on the new user.
                objPTZUsers.AddUser(objPTZUser)
            Next y
        End If


        ' Save runs before the result is assigned. A throwing Save becomes a SOAP fault.
        objPTZUsers.Save()
        ' True is returned whatever the number of users added, including zero.
        SetPTZUsers = True
    End Function

    ''' <summary>
    ''' Overwrites one existing user's four fields by list index, then saves the whole list.
    ''' </summary>
    <WebMethod()> _
    Public Function SetPTZUser(ByVal nPTZUser As Integer, ByVal objXMLPTZUser As TSSXMLPTZUser) As Boolean

        ' Only the upper bound is tested. For example, with 4 users, index 4 returns False with
        ' nothing changed, while index 3 edits the last user.
        If (nPTZUser >= objPTZUsers.Size) Then
            Return False
        End If

        'copy the user from the xml structure into the user object
        objPTZUsers.Item(nPTZUser).strUsername = objXMLPTZUser.strUsername
        objPTZUsers.Item(nPTZUser).strPassword = objXMLPTZUser.strPassword
        objPTZUsers.Item(nPTZUser).strPrivileges = objXMLPTZUser.strPrivileges
        objPTZUsers.Item(nPTZUser).strCameras = objXMLPTZUser.strCameras

        ' Persists the whole user list after the single edit.
        objPTZUsers.Save()
        SetPTZUser = True
    End Function

    ''' <summary>
    ''' Copies every patrol into a serializable TSSXMLPTZPatrols snapshot, in list order. If there
    ''' are no patrols, the array and nCount are left unset.
    ''' </summary>
    <WebMethod()> _
    Public Function GetPTZPatrols(ByVal UserName As String, ByVal UserPassword As String) As TSSXMLPTZPatrols

        ' Returned in every case, with or without patrols.
        Dim objXMLPTZPatrols As New TSSXMLPTZPatrols
        objXMLPTZPatrols.strDateRequested = ""
        objXMLPTZPatrols.strTimeRequested = ""

        Dim y As Integer

        ' Each patrol's schedule fields are copied as raw values; no validation happens here.
        If (objPTZPatrols.Size > 0) Then
            ' Upper bound Size - 1 gives one slot per patrol.
            ReDim objXMLPTZPatrols.arrPTZPatrols(objPTZPatrols.Size - 1)

            For y = 0 To objPTZPatrols.Size - 1
                ' A fresh TSSXMLPTZPatrol is created for every slot.
                objXMLPTZPatrols.arrPTZPatrols(y) = New TSSXMLPTZPatrol

                ' strCamera is copied as a string, as stored on the patrol.
                objXMLPTZPatrols.arrPTZPatrols(y).strCamera = objPTZPatrols.Item(y).strCamera
                objXMLPTZPatrols.arrPTZPatrols(y).strName = objPTZPatrols.Item(y).strName
                objXMLPTZPatrols.arrPTZPatrols(y).strDescription = objPTZPatrols.Item(y).strDescription

                ' The schedule flags and numbers that follow are passed through unchanged in both
                ' directions.
                objXMLPTZPatrols.arrPTZPatrols(y).bEnableSchedule = objPTZPatrols.Item(y).bEnableSchedule
                objXMLPTZPatrols.arrPTZPatrols(y).nEnableDays = objPTZPatrols.Item(y).nEnableDays
                objXMLPTZPatrols.arrPTZPatrols(y).bActiveFixed = objPTZPatrols.Item(y).bActiveFixed
                objXMLPTZPatrols.arrPTZPatrols(y).nActiveHours = objPTZPatrols.Item(y).nActiveHours
                objXMLPTZPatrols.arrPTZPatrols(y).nActiveMinutes = objPTZPatrols.Item(y).nActiveMinutes
                objXMLPTZPatrols.arrPTZPatrols(y).nActiveOffset = objPTZPatrols.Item(y).nActiveOffset
                objXMLPTZPatrols.arrPTZPatrols(y).nActiveDirection = objPTZPatrols.Item(y).nActiveDirection
                objXMLPTZPatrols.arrPTZPatrols(y).nActiveSun = objPTZPatrols.Item(y).nActiveSun
                objXMLPTZPatrols.arrPTZPatrols(y).bInactiveFixed = objPTZPatrols.Item(y).bInactiveFixed
                objXMLPTZPatrols.arrPTZPatrols(y).nInactiveHours = objPTZPatrols.Item(y).nInactiveHours
                objXMLPTZPatrols.arrPTZPatrols(y).nInactiveMinutes = objPTZPatrols.Item(y).nInactiveMinutes
                objXMLPTZPatrols.arrPTZPatrols(y).nInactiveOffset = objPTZPatrols.Item(y).nInactiveOffset
                objXMLPTZPatrols.arrPTZPatrols(y).nInactiveDirection = objPTZPatrols.Item(y).nInactiveDirection
                objXMLPTZPatrols.arrPTZPatrols(y).nInactiveSun = objPTZPatrols.Item(y).nInactiveSun
                objXMLPTZPatrols.arrPTZPatrols(y).strTriggerFile = objPTZPatrols.Item(y).strTriggerFile
                objXMLPTZPatrols.arrPTZPatrols(y).nTriggerDelay = objPTZPatrols.Item(y).nTriggerDelay
                objXMLPTZPatrols.arrPTZPatrols(y).bTriggerSchedule = objPTZPatrols.Item(y).bTriggerSchedule
                ' Write turns the patrol's presets into a string. SetPTZPatrols and SetPTZPatrol
                ' feed that string back through Read, so the two must stay compatible.
                objXMLPTZPatrols.arrPTZPatrols(y).strPresets = objPTZPatrols.Item(y).Write
                ' The auxiliary fields are fixed to "0" here too.
                objXMLPTZPatrols.arrPTZPatrols(y).strAux1 = "0"
                objXMLPTZPatrols.arrPTZPatrols(y).strAux2 = "0"
            Next y

            ' nCount is set only when the array was filled.
            objXMLPTZPatrols.nCount = objPTZPatrols.Size
        End If

        Return objXMLPTZPatrols
    End Function

    ''' <summary>
    ''' Replaces the whole patrol list with the request's patrols, following the same clear, rebuild
    ''' and save order as SetPTZs.
    ''' </summary>
    <WebMethod()> _
    Public Function SetPTZPatrols(ByVal objXMLPTZPatrols As TSSXMLPTZPatrols) As Boolean

        'reinit ptz server without loading the xml file
        objPTZPatrols.ReInit(0)

        'create patrol objects and add to the list
        Dim y As Integer
        ' A new PTZPatrol is created for each incoming entry.
        Dim objPTZPatrol As PTZPatrol
        ' nCount governs the loop and must not exceed the length of arrPTZPatrols.
        If (objXMLPTZPatrols.nCount > 0) Then

            ' Patrols are added in array order, and that order sets the index SetPTZPatrol uses.
            For y = 0 To objXMLPTZPatrols.nCount - 1
                'create a structure and copy the patrol from the xml structure
                objPTZPatrol = New PTZPatrol
                ' The schedule fields are assigned before the presets are parsed. The list is
                ' built only from these values and the preset string.
                objPTZPatrol.strCamera = objXMLPTZPatrols.arrPTZPatrols(y).strCamera
                objPTZPatrol.strName = objXMLPTZPatrols.arrPTZPatrols(y).strName
                objPTZPatrol.strDescription = objXMLPTZPatrols.arrPTZPatrols(y).strDescription
                objPTZPatrol.bEnableSchedule = objXMLPTZPatrols.arrPTZPatrols(y).bEnableSchedule
                objPTZPatrol.nEnableDays = objXMLPTZPatrols.arrPTZPatrols(y).nEnableDays
                objPTZPatrol.bActiveFixed = objXMLPTZPatrols.arrPTZPatrols(y).bActiveFixed
                objPTZPatrol.nActiveHours = objXMLPTZPatrols.arrPTZPatrols(y).nActiveHours
                objPTZPatrol.nActiveMinutes = objXMLPTZPatrols.arrPTZPatrols(y).nActiveMinutes
                objPTZPatrol.nActiveOffset = objXMLPTZPatrols.arrPTZPatrols(y).nActiveOffset
                objPTZPatrol.nActiveDirection = objXMLPTZPatrols.arrPTZPatrols(y).nActiveDirection
                objPTZPatrol.nActiveSun = objXMLPTZPatrols.arrPTZPatrols(y).nActiveSun
                objPTZPatrol.bInactiveFixed = objXMLPTZPatrols.arrPTZPatrols(y).bInactiveFixed
                objPTZPatrol.nInactiveHours = objXMLPTZPatrols.arrPTZPatrols(y).nInactiveHours
                objPTZPatrol.nInactiveMinutes = objXMLPTZPatrols.arrPTZPatrols(y).nInactiveMinutes
                objPTZPatrol.nInactiveOffset = objXMLPTZPatrols.arrPTZPatrols(y).nInactiveOffset
                objPTZPatrol.nInactiveDirection = objXMLPTZPatrols.arrPTZPatrols(y).nInactiveDirection
                objPTZPatrol.nInactiveSun = objXMLPTZPatrols.arrPTZPatrols(y).nInactiveSun
                objPTZPatrol.strTriggerFile = objXMLPTZPatrols.arrPTZPatrols(y).strTriggerFile
                objPTZPatrol.nTriggerDelay = objXMLPTZPatrols.arrPTZPatrols(y).nTriggerDelay
                objPTZPatrol.bTriggerSchedule = objXMLPTZPatrols.arrPTZPatrols(y).bTriggerSchedule

                'tell patrol to parse the preset string from the xml object
                objPTZPatrol.Read(objXMLPTZPatrols.arrPTZPatrols(y).strPresets)

                'add the newly created patrol to the list
                objPTZPatrols.AddPatrol(objPTZPatrol)
            Next y
        End If

        ' Persists the rebuilt list. Before this call, the cleared and refilled list exists only
        ' in memory.
        objPTZPatrols.Save()
        ' The result is set only after Save returns.
        SetPTZPatrols = True
    End Function

    ''' <summary>
    ''' Overwrites one existing patrol by index, including its presets, then saves all patrols.
    ''' </summary>
    <WebMethod()> _
    Public Function SetPTZPatrol(ByVal nPTZPatrol As Integer, ByVal objXMLPTZPatrol As TSSXMLPTZPatrol) As Boolean

        ' Only the upper bound is tested. For example, with 2 patrols, index 2 returns False and
        ' nothing is saved.
        If (nPTZPatrol >= objPTZPatrols.Size) Then
            Return False
        End If

        'copy the patrol from the xml structure into the patrol object
        objPTZPatrols.Item(nPTZPatrol).strCamera = objXMLPTZPatrol.strCamera
        objPTZPatrols.Item(nPTZPatrol).strName = objXMLPTZPatrol.strName
        objPTZPatrols.Item(nPTZPatrol).strDescription = objXMLPTZPatrol.strDescription
        objPTZPatrols.Item(nPTZPatrol).bEnableSchedule = objXMLPTZPatrol.bEnableSchedule
        objPTZPatrols.Item(nPTZPatrol).nEnableDays = objXMLPTZPatrol.nEnableDays
        objPTZPatrols.Item(nPTZPatrol).bActiveFixed = objXMLPTZPatrol.bActiveFixed
        objPTZPatrols.Item(nPTZPatrol).nActiveHours = objXMLPTZPatrol.nActiveHours
        objPTZPatrols.Item(nPTZPatrol).nActiveMinutes = objXMLPTZPatrol.nActiveMinutes
        objPTZPatrols.Item(nPTZPatrol).nActiveOffset = objXMLPTZPatrol.nActiveOffset
        objPTZPatrols.Item(nPTZPatrol).nActiveDirection = objXMLPTZPatrol.nActiveDirection
        objPTZPatrols.Item(nPTZPatrol).nActiveSun = objXMLPTZPatrol.nActiveSun
        objPTZPatrols.Item(nPTZPatrol).bInactiveFixed = objXMLPTZPatrol.bInactiveFixed
        objPTZPatrols.Item(nPTZPatrol).nInactiveHours = objXMLPTZPatrol.nInactiveHours
        objPTZPatrols.Item(nPTZPatrol).nInactiveMinutes = objXMLPTZPatrol.nInactiveMinutes
        objPTZPatrols.Item(nPTZPatrol).nInactiveOffset = objXMLPTZPatrol.nInactiveOffset
        objPTZPatrols.Item(nPTZPatrol).nInactiveDirection = objXMLPTZPatrol.nInactiveDirection
        objPTZPatrols.Item(nPTZPatrol).nInactiveSun = objXMLPTZPatrol.nInactiveSun
        objPTZPatrols.Item(nPTZPatrol).strTriggerFile = objXMLPTZPatrol.strTriggerFile
        objPTZPatrols.Item(nPTZPatrol).nTriggerDelay = objXMLPTZPatrol.nTriggerDelay
        objPTZPatrols.Item(nPTZPatrol).bTriggerSchedule = objXMLPTZPatrol.bTriggerSchedule
        ' Read parses the incoming preset string into the patrol, the reverse of Write in
        ' GetPTZPatrols.
        objPTZPatrols.Item(nPTZPatrol).Read(objXMLPTZPatrol.strPresets)

        ' Persists the whole patrol list after the edit.
        objPTZPatrols.Save()
        SetPTZPatrol = True
    End Function

    ''' <summary>
    ''' Fills the reply from the shared PTZ.PTZ settings: port and line settings, server name,
    ''' location and time, and logging flags. The return object is built in the function's own name
    ''' variable, then returned.
    ''' </summary>
    <WebMethod()> _
    Public Function GetComSettings(ByVal nCam As Integer) As VGPTZComSettings
        ' The function name serves as the reply variable, so this line creates the object that the
        ' later lines fill.
        GetComSettings = New VGPTZComSettings

        ' The serial settings come from single shared members, not from any camera in objPTZs.
        GetComSettings.nPort = PTZ.PTZ.nPTZComPort
        GetComSettings.nBaudRate = PTZ.PTZ.nPTZBaudRate
        GetComSettings.nDataBits = PTZ.PTZ.nPTZDataBits
        GetComSettings.nParity = PTZ.PTZ.nPTZParity
        GetComSettings.nStopBits = PTZ.PTZ.nPTZStopBits

        GetComSettings.strServerName = PTZ.PTZ.strServerName
        GetComSettings.strServerDesc = PTZ.PTZ.strServerDesc

        GetComSettings.strLocation = PTZ.PTZ.strPTZLocation
        GetComSettings.nLatitude = PTZ.PTZ.nPTZLatitude
        GetComSettings.nLongitude = PTZ.PTZ.nPTZLongitude
        GetComSettings.nTimezone = PTZ.PTZ.nPTZTimeZone
        GetComSettings.bDaylightSavings = PTZ.PTZ.bPTZDaylightSavings


        GetComSettings.bLogEnable = PTZ.PTZ.bLogEnable
        GetComSettings.strLogRollover = PTZ.PTZ.strLogRollover
        GetComSettings.bLogRemoteAccess = PTZ.PTZ.bLogRemoteAccess
        GetComSettings.bLogAutoHome = PTZ.PTZ.bLogAutoHome
        GetComSettings.bLogPatrolPresets = PTZ.PTZ.bLogPatrolPresets

        Return GetComSettings
    End Function

    ''' <summary>
    ''' Writes each field of the request into the shared PTZ.PTZ members, then calls PTZ.PTZ.Save.
    ''' The fields mirror GetComSettings, so a reply from that method can be sent back here
    ''' unchanged.
    ''' </summary>
    <WebMethod()> _
    Public Function SetComSettings(ByVal objCom As VGPTZComSettings) As Boolean

        ' The new values reach the shared members at once, before Save is called.
        PTZ.PTZ.nPTZComPort = objCom.nPort
        PTZ.PTZ.nPTZBaudRate = objCom.nBaudRate
        PTZ.PTZ.nPTZDataBits = objCom.nDataBits
        PTZ.PTZ.nPTZParity = objCom.nParity
        PTZ.PTZ.nPTZStopBits = objCom.nStopBits

        PTZ.PTZ.strServerName = objCom.strServerName
        PTZ.PTZ.strServerDesc = objCom.strServerDesc

        PTZ.PTZ.strPTZLocation = objCom.strLocation
        PTZ.PTZ.nPTZLatitude = objCom.nLatitude
        PTZ.PTZ.nPTZLongitude = objCom.nLongitude
        PTZ.PTZ.nPTZTimeZone = objCom.nTimezone
        PTZ.PTZ.bPTZDaylightSavings = objCom.bDaylightSavings


        PTZ.PTZ.bLogEnable = objCom.bLogEnable
        PTZ.PTZ.strLogRollover = objCom.strLogRollover
        PTZ.PTZ.bLogRemoteAccess = objCom.bLogRemoteAccess
        PTZ.PTZ.bLogAutoHome = objCom.bLogAutoHome
        PTZ.PTZ.bLogPatrolPresets = objCom.bLogPatrolPresets

        ' Persists the shared settings. If Save throws, the caller gets a SOAP fault, while the
        ' in-memory values already hold the new settings.
        PTZ.PTZ.Save()

        ' True is returned whenever Save returns without throwing.
        Return True
    End Function

End Class
