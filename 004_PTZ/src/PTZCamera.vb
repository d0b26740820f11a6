' Holds one pan-tilt-zoom camera's serial-port settings, protocol choice and preset list, and
' turns abstract command codes into calls on one of three protocol objects. SendCommand picks the
' oCamP, oCamD or oCamC object from nDeviceProtocol, asks it for the message matching the command,
' and hands that result to PTZ.SendCommand together with the camera's COM settings. Presets live
' in arrPresets as PTZPreset objects; the preset helpers, the colon-delimited string conversion
' and the nested save and load code all read and rewrite that same list. The nested settings
' classes copy the public fields into an all-string XML form and back, using the file named by
' strOptionsFileName.
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' One instance describes one camera. Callers and the nested PTZCamera_Settings read and write its
''' public fields directly, so no method here validates a value when it is assigned.
''' </summary>
Public Class PTZCamera
    ''' <summary>
    ''' Stored as text but converted with CInt at the start of every SendCommand call to get the
    ''' address passed to each protocol call. A value such as "abc" raises InvalidCastException
    ''' there, before anything is sent.
    ''' </summary>
    Public strDeviceID As String = "1"
    ''' <summary>
    ''' Compared against the PTZConstants protocol codes by both SendCommand and SetSpeedRanges. A
    ''' value that matches none of the three codes makes SendCommand send nothing and still return
    ''' True.
    ''' </summary>
    Public nDeviceProtocol As Integer = 1
    Public strName As String = "Camera"
    Public strDescription As String = ""
    Public bActive As Boolean = False
    ''' <summary>
    ''' When True, each pan, tilt, zoom, focus and iris command is followed straight away by a stop
    ''' for the same address. Flip, pattern and preset commands are never followed by a stop, and
    ''' cursor commands are not affected by this flag.
    ''' </summary>
    Public bSendStop As Boolean = False
    ''' <summary>
    ''' Within this class the four auto-home fields are only copied to and from the XML settings by
    ''' Save and Load.
    ''' </summary>
    Public bAutoHomeEnable As Boolean = True
    Public nAutoHomeDelay As Integer = 30
    Public nAutoHomeAction As Integer = 1
    Public strAutoHomeParameters As String = ""
    ''' <summary>
    ''' Holds PTZPreset objects only. Every helper below, and Save, casts items with CType, so any
    ''' other object added here makes those calls throw InvalidCastException.
    ''' </summary>
    Public arrPresets As New System.Collections.ArrayList
    ''' <summary>
    ''' SendCommand sets bHomed to False and bCommand to True on manual commands. Neither flag is
    ''' written by Save or read back by Load.
    ''' </summary>
    Public bHomed As Boolean = False
    ''' <summary>
    ''' Saved and loaded with the other settings. SendCommand does not check it before transmitting.
    ''' </summary>
    Public bLocked As Boolean = False
    Public bCommand As Boolean = False
    ' Com Port Settings
    Public nComPort As Integer = 1
    Public nBaudRate As Integer = 9600
    Public nDataBits As Integer = 8
    Public nParity As Integer = 0
    Public nStopBits As Integer = 1
    ' Speed Settings
    Public nPanSpeed As Integer
    Public nTiltSpeed As Integer
    Public nZoomSpeed As Integer
    Public nFocusSpeed As Integer
    ' Protocol Objects
    Public oCamP As New Pelco.P
    Public oCamD As New Pelco.D
    Public oCamC As New Pelco.CTN
    ''' <summary>
    ''' A relative file name, so it resolves against the process's current directory. Every instance
    ''' starts with this same name, so Save for two cameras writes the same file unless the name is
    ''' changed.
    ''' </summary>
    Private strOptionsFileName As String = "VGPTZCAMERA.XML"
    ''' <summary>
    ''' SendCommand resets this to zero on every call, manual or not. Nothing in this class
    ''' increments it.
    ''' </summary>
    Public nIdleSecs As Integer = 0

    ''' <summary>
    ''' Field initializers have already run at this point, so SetSpeedRanges sees the default
    ''' nDeviceProtocol. Changing the protocol later, including through Load, does not rerun it, and
    ''' the speed fields keep their constructor values.
    ''' </summary>
    Public Sub New()
        ' P-Speeds 0.3 Deg Per sec -> 63 Degrees Per SEcond
        ' D-Speeds 0.1 Deg Per sec -> 25.4 Degrees Per SEcond
        SetSpeedRanges()
    End Sub

    ''' <summary>
    ''' nCommand is a PTZConstants command code; strParameters carries a speed, a lens-speed index,
    ''' a preset number or digits, depending on the command. bManualCommand marks a user-issued
    ''' command for flagging and logging. Conversion errors from CInt and CByte propagate to the
    ''' caller, and an unmatched command or protocol sends nothing. When the function returns, the
    ''' result is always True, so success on the wire is not reported.
    ''' </summary>
    Public Function SendCommand(ByVal nCommand As Integer, ByVal strParameters As String, Optional ByVal bManualCommand As Boolean = False) As Boolean
        Dim nCameraAddress As Integer
    Dim nCharPos As Integer
    Dim nCharCount As Integer
    Dim nDigit As Integer
    Dim strDigit As String
        Dim nNumber As Integer
    Dim oP_lsF As Pelco.P.LensSpeed
        Dim oP_lsZ As Pelco.P.LensSpeed
        Dim oD_lsF As Pelco.D.LensSpeed
        Dim oD_lsZ As Pelco.D.LensSpeed
        Dim oC_lsF As Pelco.CTN.LensSpeed
        Dim oC_lsZ As Pelco.CTN.LensSpeed
        Dim strCommand As String
        Dim strSource As String
        Dim strLogString As String
        ' Reset first, so even a call that later throws on a bad parameter counts as activity.
        nIdleSecs = 0
        nCameraAddress = CInt(strDeviceID)
        ' The flags change before any parameter is converted, so they are updated even when the
        ' command itself then fails.
        If bManualCommand = True Then
            bHomed = False
            bCommand = True
            strCommand = ""
            ' The text is used only for the log line. PTZALPHANUMERIC and any unlisted code leave
            ' strCommand as "", so such a command is logged with an empty name.
            Select Case nCommand
                Case PTZConstants.PTZSTOP : strCommand = "STOP"
                Case PTZConstants.PTZPANLEFT : strCommand = "PANLEFT"
                Case PTZConstants.PTZPANRIGHT : strCommand = "PANRIGHT"
                Case PTZConstants.PTZTILTUP : strCommand = "TILTUP"
                Case PTZConstants.PTZTILTDOWN : strCommand = "TILTDOWN"
                Case PTZConstants.PTZZOOMIN : strCommand = "ZOOMIN"
                Case PTZConstants.PTZZOOMOUT : strCommand = "ZOOMOUT"
                Case PTZConstants.PTZIRISOPEN : strCommand = "IRISOPEN"
                Case PTZConstants.PTZIRISCLOSE : strCommand = "IRISCLOSE"
                Case PTZConstants.PTZFOCUSNEAR : strCommand = "FOCUSNEAR"
                Case PTZConstants.PTZFOCUSFAR : strCommand = "FOCUSFAR"
                Case PTZConstants.PTZFLIP : strCommand = "FLIP"
                Case PTZConstants.PTZSTARTPATTERN : strCommand = "STARTPATTERN"
                Case PTZConstants.PTZSTOPPATTERN : strCommand = "STOPPATTERN"
                Case PTZConstants.PTZRUNPATTERN : strCommand = "RUNPATTERN"
                Case PTZConstants.PTZPROGRAM : strCommand = "PROGRAM"
                Case PTZConstants.PTZSETPRESET : strCommand = "SETPRESET"
                Case PTZConstants.PTZCALLPRESET : strCommand = "CALLPRESET"
                Case PTZConstants.PTZCLEARPRESET : strCommand = "CLEARPRESET"
                Case PTZConstants.PTZCURSORUP : strCommand = "CURSORUP"
                Case PTZConstants.PTZCURSORDOWN : strCommand = "CURSORDOWN"
                Case PTZConstants.PTZCURSORLEFT : strCommand = "CURSORLEFT"
                Case PTZConstants.PTZCURSORRIGHT : strCommand = "CURSORRIGHT"
                Case PTZConstants.PTZMENUIN : strCommand = "OSD"
                Case PTZConstants.PTZENTER : strCommand = "ENTER"
                Case PTZConstants.PTZESCAPE : strCommand = "ESCAPE"
            End Select
            ' Logging depends on bLogRemoteAccess and happens before any transmission. A logged
            ' command may therefore still fail to reach the camera.
            If bLogRemoteAccess = True Then
                ' Write a Log Entry
                strSource = "Remote Command, Source IP:"
                strLogString = "Camera:" & strName & ",Command:" & strCommand
                WriteLog(strSource, strLogString, True)
            End If
        End If
        ' Each protocol branch takes the same command codes. The Pelco.P and Pelco.D branches
        ' match case for case; the CTN branch differs for program, cursor, menu, enter, escape,
        ' preset-set and numeric entry.
        Select Case nDeviceProtocol
            Case PTZConstants.PROTOCOLPELCOP
                Select Case nCommand
                    ' Stop is sent on its own, whatever bSendStop says.
                    Case PTZConstants.PTZSTOP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    ' The pan speed is whatever CInt makes of strParameters. For example, "20"
                    ' passes speed 20 with no range check. Non-numeric text throws before anything
                    ' is sent.
                    Case PTZConstants.PTZPANLEFT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraPan(nCameraAddress, Pelco.P.Pan.Panleft, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZPANRIGHT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraPan(nCameraAddress, Pelco.P.Pan.Panright, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZTILTUP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraTilt(nCameraAddress, Pelco.P.Tilt.Tiltup, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZTILTDOWN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraTilt(nCameraAddress, Pelco.P.Tilt.Tiltdown, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZZOOMIN
                        ' For zoom and focus, strParameters is a lens speed index from 0 to 3,
                        ' not a pan-style speed.
                        nNumber = CInt(strParameters)

                        ' The lens-speed message goes out before the zoom move. For example, "2"
                        ' maps to High, so SetZoomLensSpeed(High) is followed by Zoomin, and then
                        ' a stop if bSendStop is set.
                        oP_lsZ = GetPelcoPLensSpeed(nNumber)
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.SetZoomLensSpeed(nCameraAddress, oP_lsZ))

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraZoom(nCameraAddress, Pelco.P.Zoom.Zoomin))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZZOOMOUT
                        nNumber = CInt(strParameters)

                        oP_lsZ = GetPelcoPLensSpeed(nNumber)
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.SetZoomLensSpeed(nCameraAddress, oP_lsZ))

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraZoom(nCameraAddress, Pelco.P.Zoom.Zoomout))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    ' Iris commands take no parameter, so strParameters is ignored here and in the
                    ' close case.
                    Case PTZConstants.PTZIRISOPEN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisopen))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZIRISCLOSE
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisclose))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFOCUSNEAR
                        ' Focus uses the same 0 to 3 index mapping as zoom, but through its own
                        ' focus-speed message sent before the focus move.
                        oP_lsF = GetPelcoPLensSpeed(CInt(strParameters))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.SetFocusLensSpeed(nCameraAddress, oP_lsF))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraFocus(nCameraAddress, Pelco.P.Focus.Focusnear))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFOCUSFAR
                        oP_lsF = GetPelcoPLensSpeed(CInt(strParameters))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.SetFocusLensSpeed(nCameraAddress, oP_lsF))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraFocus(nCameraAddress, Pelco.P.Focus.Focusfar))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    ' Flip and the three pattern commands ignore strParameters and are never
                    ' followed by a stop.
                    Case PTZConstants.PTZFLIP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Flip(nCameraAddress))
                    Case PTZConstants.PTZSTARTPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Pattern(nCameraAddress, Pelco.P.PatternAction.startpat))
                    Case PTZConstants.PTZSTOPPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Pattern(nCameraAddress, Pelco.P.PatternAction.endpat))
                    Case PTZConstants.PTZRUNPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Pattern(nCameraAddress, Pelco.P.PatternAction.runpat))
                    ' In this branch PTZPROGRAM sends exactly the same runpreset message as
                    ' PTZCALLPRESET.
                    Case PTZConstants.PTZPROGRAM
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Preset(nCameraAddress, CByte(strParameters), Pelco.P.PresetAction.runpreset))
                    ' CByte accepts only 0 to 255. For example, "300" raises OverflowException and
                    ' nothing is sent. The same check applies to the call and clear cases.
                    Case PTZConstants.PTZSETPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Preset(nCameraAddress, CByte(strParameters), Pelco.P.PresetAction.setpreset))
                    Case PTZConstants.PTZCALLPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Preset(nCameraAddress, CByte(strParameters), Pelco.P.PresetAction.runpreset))
                    Case PTZConstants.PTZCLEARPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Preset(nCameraAddress, CByte(strParameters), Pelco.P.PresetAction.clearpreset))
                    ' Cursor navigation reuses existing motion messages and always ends with a
                    ' stop: up is focus near, down is focus far, left is iris close and right is
                    ' iris open.
                    Case PTZConstants.PTZCURSORUP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraFocus(nCameraAddress, Pelco.P.Focus.Focusnear))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZCURSORDOWN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraFocus(nCameraAddress, Pelco.P.Focus.Focusfar))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZCURSORLEFT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisclose))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZCURSORRIGHT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisopen))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    ' Menu entry sends a setpreset for the fixed number 95, ignoring
                    ' strParameters, and then a stop.
                    Case PTZConstants.PTZMENUIN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.Preset(nCameraAddress, 95, Pelco.P.PresetAction.setpreset))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    ' Enter reuses iris open. Escape sends iris close, iris open and then stop, in
                    ' that order.
                    Case PTZConstants.PTZENTER
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisopen))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZESCAPE
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisclose))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraIrisSwitch(nCameraAddress, Pelco.P.Iris.Irisopen))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamP.CameraStop(nCameraAddress))
                End Select
            ' Mirrors the previous branch with the oCamD object and the Pelco.D enums.
            ' PTZALPHANUMERIC is not handled in either branch, so it sends nothing for these two
            ' protocols.
            Case PTZConstants.PROTOCOLPELCOD
                Select Case nCommand
                    Case PTZConstants.PTZSTOP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZPANLEFT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraPan(nCameraAddress, Pelco.D.Pan.Panleft, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZPANRIGHT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraPan(nCameraAddress, Pelco.D.Pan.Panright, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZTILTUP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraTilt(nCameraAddress, Pelco.D.Tilt.Tiltup, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZTILTDOWN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraTilt(nCameraAddress, Pelco.D.Tilt.Tiltdown, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZZOOMIN
                        ' GetPelcoDLensSpeed maps the index the same way as the Pelco.P helper: 0
                        ' Low, 1 Medium, 2 High, 3 Manual.
                        nNumber = CInt(strParameters)

                        oD_lsZ = GetPelcoDLensSpeed(nNumber)
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.SetZoomLensSpeed(nCameraAddress, oD_lsZ))

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraZoom(nCameraAddress, Pelco.D.Zoom.Zoomin))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZZOOMOUT
                        nNumber = CInt(strParameters)

                        oD_lsZ = GetPelcoDLensSpeed(nNumber)
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.SetZoomLensSpeed(nCameraAddress, oD_lsZ))

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraZoom(nCameraAddress, Pelco.D.Zoom.Zoomout))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZIRISOPEN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisopen))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZIRISCLOSE
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisclose))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFOCUSNEAR
                        oD_lsF = GetPelcoDLensSpeed(CInt(strParameters))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.SetFocusLensSpeed(nCameraAddress, oD_lsF))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraFocus(nCameraAddress, Pelco.D.Focus.Focusnear))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFOCUSFAR
                        oD_lsF = GetPelcoDLensSpeed(CInt(strParameters))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.SetFocusLensSpeed(nCameraAddress, oD_lsF))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraFocus(nCameraAddress, Pelco.D.Focus.Focusfar))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFLIP : PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Flip(nCameraAddress))
                    Case PTZConstants.PTZSTARTPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Pattern(nCameraAddress, Pelco.D.PatternAction.startpat))
                    Case PTZConstants.PTZSTOPPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Pattern(nCameraAddress, Pelco.D.PatternAction.endpat))
                    Case PTZConstants.PTZRUNPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Pattern(nCameraAddress, Pelco.D.PatternAction.runpat))
                    Case PTZConstants.PTZPROGRAM
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Preset(nCameraAddress, CByte(strParameters), Pelco.D.PresetAction.runpreset))
                    Case PTZConstants.PTZSETPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Preset(nCameraAddress, CByte(strParameters), Pelco.D.PresetAction.setpreset))
                    Case PTZConstants.PTZCALLPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Preset(nCameraAddress, CByte(strParameters), Pelco.D.PresetAction.runpreset))
                    Case PTZConstants.PTZCLEARPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Preset(nCameraAddress, CByte(strParameters), Pelco.D.PresetAction.clearpreset))
                    Case PTZConstants.PTZCURSORUP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraFocus(nCameraAddress, Pelco.D.Focus.Focusnear))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZCURSORDOWN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraFocus(nCameraAddress, Pelco.D.Focus.Focusfar))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZCURSORLEFT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisclose))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZCURSORRIGHT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisopen))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZMENUIN
                        ' The same fixed preset number 95 as in the Pelco.P branch, followed by a
                        ' stop.
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.Preset(nCameraAddress, 95, Pelco.D.PresetAction.setpreset))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZENTER
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisopen))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                   Case PTZConstants.PTZESCAPE
                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisclose))
                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraIrisSwitch(nCameraAddress, Pelco.D.Iris.Irisopen))
                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamD.CameraStop(nCameraAddress))
                End Select
            ' Unlike the other two branches, cursor, menu, enter and escape here each send one
            ' dedicated message with no trailing stop. Presets and single digits can also be typed
            ' as numeric entry.
            Case PTZConstants.PROTOCOLCTNCOM
                Select Case nCommand
                    Case PTZConstants.PTZSTOP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZPANLEFT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraPan(nCameraAddress, Pelco.CTN.Pan.Panleft, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZPANRIGHT
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraPan(nCameraAddress, Pelco.CTN.Pan.Panright, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZTILTUP
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraTilt(nCameraAddress, Pelco.CTN.Tilt.Tiltup, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZTILTDOWN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraTilt(nCameraAddress, Pelco.CTN.Tilt.Tiltdown, CInt(strParameters)))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZZOOMIN

                        ' The lens-speed index goes through GetCTNCOMLensSpeed, and the speed
                        ' message precedes the zoom move, as in the other protocols.
                        nNumber = CInt(strParameters)

                        oC_lsZ = GetCTNCOMLensSpeed(nNumber)

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.SetZoomLensSpeed(nCameraAddress, oC_lsZ))

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraZoom(nCameraAddress, Pelco.CTN.Zoom.Zoomin))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZZOOMOUT

                        nNumber = CInt(strParameters)

                        oC_lsZ = GetCTNCOMLensSpeed(nNumber)

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.SetZoomLensSpeed(nCameraAddress, oC_lsZ))

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraZoom(nCameraAddress, Pelco.CTN.Zoom.Zoomout))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZIRISOPEN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraIrisSwitch(nCameraAddress, Pelco.CTN.Iris.Irisopen))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZIRISCLOSE
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraIrisSwitch(nCameraAddress, Pelco.CTN.Iris.Irisclose))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFOCUSNEAR

                        oC_lsF = GetCTNCOMLensSpeed(CInt(strParameters))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.SetFocusLensSpeed(nCameraAddress, oC_lsF))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraFocus(nCameraAddress, Pelco.CTN.Focus.Focusnear))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFOCUSFAR

                        oC_lsF = GetCTNCOMLensSpeed(CInt(strParameters))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.SetFocusLensSpeed(nCameraAddress, oC_lsF))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraFocus(nCameraAddress, Pelco.CTN.Focus.Focusfar))
                        If bSendStop = True Then PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CameraStop(nCameraAddress))
                    Case PTZConstants.PTZFLIP : PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Flip(nCameraAddress))
                    Case PTZConstants.PTZSTARTPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Pattern(nCameraAddress, Pelco.CTN.PatternAction.startpat))
                    Case PTZConstants.PTZSTOPPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Pattern(nCameraAddress, Pelco.CTN.PatternAction.endpat))
                    Case PTZConstants.PTZRUNPATTERN
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Pattern(nCameraAddress, Pelco.CTN.PatternAction.runpat))
                    ' Here PTZPROGRAM opens the menu through MenuIn and ignores strParameters,
                    ' instead of calling a preset.
                    Case PTZConstants.PTZPROGRAM
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.MenuIn(nCameraAddress))
                    Case PTZConstants.PTZSETPRESET

                        ' After the setpreset message, the same number is typed digit by digit,
                        ' then Enter and Escape are sent. For example, "12" sends Preset(12,
                        ' setpreset), AlphaNumeric 1, AlphaNumeric 2, Enter, Escape. An empty
                        ' string never reaches the loop because CByte throws first.
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Preset(nCameraAddress, CByte(strParameters), Pelco.CTN.PresetAction.setpreset))

                        ' Mid$ is 1-based, so the position runs from 1 to Len(strParameters). Each
                        ' character must be a digit; any other character makes CInt throw part way
                        ' through, after the earlier messages have already been sent.
                        nCharPos = 1
                        nCharCount = Len(strParameters)
                        While nCharPos <= nCharCount
                            strDigit = Mid$(strParameters, nCharPos, 1)
                            nDigit = CInt(strDigit)

                            ' A single character converted by CInt can only give 0 to 9, and every
                            ' one of those values has its own case. Each digit therefore produces
                            ' exactly one AlphaNumeric message.
                            Select Case nDigit
                                Case 1
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 1))
                                Case 2
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 2))
                                Case 3
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 3))
                                Case 4
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 4))
                                Case 5
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 5))
                                Case 6
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 6))
                                Case 7
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 7))
                                Case 8
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 8))
                                Case 9
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 9))
                                Case 0
                                    PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 0))
                            End Select
                            nCharPos = nCharPos + 1
                        End While

                        ' Enter follows the last digit, and Escape comes after it. Reordering
                        ' these would send Enter before the number is complete.
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Enter(nCameraAddress))
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Escape(nCameraAddress))

                    ' Calling and clearing use the plain preset message with no digit entry, and
                    ' the same 0 to 255 CByte limit applies.
                    Case PTZConstants.PTZCALLPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Preset(nCameraAddress, CByte(strParameters), Pelco.CTN.PresetAction.runpreset))
                    Case PTZConstants.PTZCLEARPRESET
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Preset(nCameraAddress, CByte(strParameters), Pelco.CTN.PresetAction.clearpreset))


                    Case PTZConstants.PTZCURSORUP

                        ' Each cursor command sends one message with no stop, whatever bSendStop
                        ' says.
                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CursorUp(nCameraAddress))
                    Case PTZConstants.PTZCURSORDOWN

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CursorDown(nCameraAddress))
                    Case PTZConstants.PTZCURSORLEFT

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CursorLeft(nCameraAddress))

                    Case PTZConstants.PTZCURSORRIGHT

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.CursorRight(nCameraAddress))

                    Case PTZConstants.PTZMENUIN
                      PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.MenuIn(nCameraAddress))
                    Case PTZConstants.PTZENTER

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Enter(nCameraAddress))

                    Case PTZConstants.PTZESCAPE

                        PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.Escape(nCameraAddress))

                    ' Numeric entry exists only for this protocol. A value from 0 to 9 sends that
                    ' single digit. Larger values, such as "12", match no case and send nothing,
                    ' and non-numeric text throws.
                    Case PTZConstants.PTZALPHANUMERIC

                        Select Case CInt(strParameters)

                            Case 1
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 1))
                            Case 2
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 2))
                            Case 3
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 3))
                            Case 4
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 4))
                            Case 5
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 5))
                            Case 6
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 6))
                            Case 7
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 7))
                            Case 8
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 8))
                            Case 9
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 9))
                            Case 0
                                PTZ.SendCommand(nComPort, nBaudRate, nDataBits, nParity, nStopBits, oCamC.AlphaNumeric(nCameraAddress, 0))
                            End Select

                End Select
        End Select

        ' This is the only return in the function, so True means only that no exception was
        ' raised.
        Return True

    End Function

    ''' <summary>
    ''' Maps lens-speed index 0 to Low, 1 to Medium, 2 to High and 3 to Manual. Any other index
    ''' skips every Return, so the function yields the enum type's default zero value instead of
    ''' raising an error.
    ''' </summary>
    Public Function GetPelcoPLensSpeed(ByVal nSpeed As Integer) As Pelco.P.LensSpeed
        Select Case nSpeed
            Case 0
                Return Pelco.P.LensSpeed.Low                'LensSpeed.Low
            Case 1
                Return Pelco.P.LensSpeed.Medium             'LesnSpeed.Medium
            Case 2
                Return Pelco.P.LensSpeed.High               'LensSpeed.High
            Case 3
                Return Pelco.P.LensSpeed.Manual             'LensSpeed.Manual
            End Select
    End Function

    ''' <summary>
    ''' Uses the same mapping as GetPelcoPLensSpeed for the Pelco.D enum. An index outside 0 to 3
    ''' also yields the enum's default zero value.
    ''' </summary>
    Public Function GetPelcoDLensSpeed(ByVal nSpeed As Integer) As Pelco.D.LensSpeed
        Select Case nSpeed
            Case 0
                Return Pelco.D.LensSpeed.Low                'LensSpeed.Low
            Case 1
                Return Pelco.D.LensSpeed.Medium             'LesnSpeed.Medium
            Case 2
                Return Pelco.D.LensSpeed.High               'LensSpeed.High
            Case 3
                Return Pelco.D.LensSpeed.Manual             'LensSpeed.Manual
        End Select
    End Function

    ''' <summary>
    ''' Uses the same 0 to 3 mapping for the CTN enum. Other indexes fall through to the enum's
    ''' default zero value.
    ''' </summary>
    Public Function GetCTNCOMLensSpeed(ByVal nSpeed As Integer) As Pelco.CTN.LensSpeed
        Select Case nSpeed
            Case 0
                Return Pelco.CTN.LensSpeed.Low                'LensSpeed.Low
            Case 1
                Return Pelco.CTN.LensSpeed.Medium             'LesnSpeed.Medium
            Case 2
                Return Pelco.CTN.LensSpeed.High               'LensSpeed.High
            Case 3
                Return Pelco.CTN.LensSpeed.Manual             'LensSpeed.Manual
        End Select
    End Function

    ''' <summary>
    ''' Joins each preset's Write output in list order with ":" between entries. For example, three
    ''' presets give "A:B:C", and an empty list gives "". GetPresetsFromPresetString splits the
    ''' result back apart.
    ''' </summary>
    Public Function GetPresetStringFromPresets() As String
    Dim strPresets As String = ""
    Dim i As Integer
    Dim strDelimiter As String = ":"

        For i = 0 To arrPresets.Count - 1
            ' The delimiter is added only when text has already been collected. If the first
            ' preset's Write returns "", the second entry gets no leading delimiter, and the
            ' string then splits into one entry fewer than the list held.
            If Len(strPresets) > 0 Then
                strPresets = strPresets & strDelimiter
            End If
            strPresets = strPresets & CType(arrPresets.Item(i), PTZPreset).Write
        Next
        Return strPresets
    End Function

    ''' <summary>
    ''' Rebuilds arrPresets from a string made by GetPresetStringFromPresets. It always returns
    ''' True, and the ByRef argument is not changed.
    ''' </summary>
    Public Function GetPresetsFromPresetString(ByRef strTempPresets As String) As Boolean
    Dim strPresetList() As String
    Dim strDelimiter As String = ":"
    Dim i As Integer
    Dim nRet As Integer

    ' The list is emptied before the input is checked, so an empty string leaves no presets at
    ' all.
    arrPresets.Clear()
    If Len(strTempPresets) > 0 Then
        ' Split keeps empty segments. For example, "A::B" yields three entries, and the middle
        ' preset is read from "". A Write output that itself contains ":" would be split into
        ' extra entries.
        strPresetList = Split(strTempPresets, strDelimiter)
            For i = 0 To UBound(strPresetList)
                ' ArrayList.Add returns the new item's index, which is then used to reach the
                ' blank preset and fill it through Read.
                nRet = arrPresets.Add(New PTZPreset("", "", "", ""))
                CType(arrPresets.Item(nRet), PTZPreset).Read(strPresetList(i))
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sets per-protocol speed values: Pelco.P pan and tilt 63, Pelco.D pan 255 and tilt 63, CTN
    ''' pan and tilt 100. Zoom and focus are 3 for all three, which equals the highest index the
    ''' lens-speed helpers accept. An unknown protocol leaves all four fields at zero.
    ''' </summary>
    Private Sub SetSpeedRanges()
        Select Case nDeviceProtocol
            Case PTZConstants.PROTOCOLPELCOP
                nPanSpeed = 63
                nTiltSpeed = 63
                nZoomSpeed = 3
                nFocusSpeed = 3
            Case PTZConstants.PROTOCOLPELCOD
                nPanSpeed = 255
                nTiltSpeed = 63
                nZoomSpeed = 3
                nFocusSpeed = 3
            Case PTZConstants.PROTOCOLCTNCOM
                nPanSpeed = 100
                nTiltSpeed = 100
                nZoomSpeed = 3
                nFocusSpeed = 3
        End Select
    End Sub

    ''' <summary>
    ''' Linear search that returns the index of the first preset whose name matches, or -1 for no
    ''' match or an empty list. StrComp without a compare argument follows the project's Option
    ''' Compare setting, so case sensitivity depends on it.
    ''' </summary>
    Public Function FindPresetbyPresetName(ByVal strParmName As String) As Integer
    Dim nPresetOffset As Integer = -1
    Dim i As Integer
        For i = 0 To arrPresets.Count - 1
            If StrComp(CType(arrPresets.Item(i), PTZPreset).strName, strParmName) = 0 Then
                nPresetOffset = i
                Exit For
            End If
        Next
        Return nPresetOffset
    End Function

    ''' <summary>
    ''' Compares preset numbers as text, so "05" does not find a preset stored as "5". SetPreset and
    ''' ClearPreset instead compare numerically through CInt.
    ''' </summary>
    Public Function FindPresetbyPresetNumber(ByVal strParmNumber As String) As Integer
    Dim nPresetOffset As Integer = -1
    Dim i As Integer
        For i = 0 To arrPresets.Count - 1
            If StrComp(CType(arrPresets.Item(i), PTZPreset).strPreset, strParmNumber) = 0 Then
                nPresetOffset = i
                Exit For
            End If
        Next
        Return nPresetOffset
    End Function

    ''' <summary>
    ''' Accepts an index from the two Find functions. -1 or any out-of-range index returns ""
    ''' instead of throwing. For example, GetPresetName(FindPresetbyPresetNumber("3")) returns ""
    ''' when preset 3 is absent.
    ''' </summary>
    Public Function GetPresetName(ByVal nParmOffset As Integer) As String
    Dim strName As String

        strName = ""
        If nParmOffset > -1 And nParmOffset < arrPresets.Count Then
            strName = CType(arrPresets.Item(nParmOffset), PTZPreset).strName
        End If
        Return strName
    End Function

    ''' <summary>
    ''' Changes only the local list; no message is sent to the camera. For example, with presets 1
    ''' and 3, SetPreset(3, "Door") renames preset 3, and SetPreset(4, "Gate") appends preset 4. The
    ''' function always returns True.
    ''' </summary>
    Public Function SetPreset(ByVal nParmPreset As Integer, ByVal strParmName As String) As Boolean
    Dim i As Integer
        For i = 0 To arrPresets.Count - 1
            ' CInt runs on each stored number, so a preset whose number is not numeric makes this
            ' throw. Only the first matching preset is renamed.
            If CInt(CType(arrPresets.Item(i), PTZPreset).strPreset) = nParmPreset Then
                CType(arrPresets.Item(i), PTZPreset).strName = strParmName
                Return True
            End If
        Next
        ' Argument order follows the constructor use in Load: name, number, dwell "5", speed
        ' "100".
        arrPresets.Add(New PTZPreset(strParmName, CStr(nParmPreset), "5", "100"))
        Return True
    End Function

    ''' <summary>
    ''' Removes the first preset with the given number and returns True, or returns False when none
    ''' matches. Like SetPreset, it touches only the list.
    ''' </summary>
    Public Function ClearPreset(ByVal nParmPreset As Integer) As Boolean
    Dim i As Integer
        For i = 0 To arrPresets.Count - 1
            If CInt(CType(arrPresets.Item(i), PTZPreset).strPreset) = nParmPreset Then
                ' Returning right after RemoveAt keeps the loop from continuing over shifted
                ' indexes. It also means a duplicate number would survive one call.
                arrPresets.RemoveAt(i)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The XML shape of a saved camera. Every scalar is a string, so Save and Load convert to and
    ''' from the typed PTZCamera fields through Visual Basic's implicit conversions.
    ''' </summary>
    Public Class PTZCameraSettings
        <XmlElement(DataType:="string")> _
        Public DeviceID As String
        <XmlElement(DataType:="string")> _
        Public DeviceProtocol As String
        <XmlElement(DataType:="string")> _
        Public ComPort As String
        <XmlElement(DataType:="string")> _
        Public BaudRate As String
        <XmlElement(DataType:="string")> _
        Public DataBits As String
        <XmlElement(DataType:="string")> _
        Public Parity As String
        <XmlElement(DataType:="string")> _
        Public StopBits As String
        <XmlElement(DataType:="string")> _
        Public Name As String
        <XmlElement(DataType:="string")> _
        Public Description As String
        <XmlElement(DataType:="string")> _
        Public Active As String
        <XmlElement(DataType:="string")> _
        Public SendStop As String
        <XmlElement(DataType:="string")> _
        Public AutoHomeEnable As String
        <XmlElement(DataType:="string")> _
        Public AutoHomeDelay As String
        <XmlElement(DataType:="string")> _
        Public AutoHomeAction As String
        <XmlElement(DataType:="string")> _
        Public AutoHomeParameters As String
        <XmlElement(DataType:="string")> _
        Public Locked As String

        ''' <summary>
        ''' Because XmlElement is applied to a collection, the items are written inline as repeated
        ''' Presets elements with no wrapper. The type argument tells XmlSerializer the items are
        ''' CameraPreset, and any other object in the list fails serialization.
        ''' </summary>
        <XmlElement(GetType(CameraPreset), ElementName:="Presets")> _
        Public Presets As System.Collections.ArrayList
    End Class

    ''' <summary>
    ''' Nested inside PTZCamera, so it can read the private strOptionsFileName.
    ''' </summary>
    Public Class PTZCamera_Settings
        ''' <summary>
        ''' Copies every persisted field into a PTZCameraSettings and serializes it to the options
        ''' file. Integers become decimal text and Booleans become "True" or "False" through
        ''' implicit conversion. Any exception returns False, and objCamera itself is never changed.
        ''' </summary>
        Public Function Save(ByRef objCamera As PTZCamera) As Boolean
            Dim objSaveSettings As PTZCameraSettings
            Try
            Dim objSerializer As XmlSerializer
                Dim objStream As StreamWriter
            Dim i As Integer
            Dim objPreset As PTZPreset
            Dim objCameraPreset As CameraPreset
                objSerializer = New XmlSerializer(GetType(PTZCameraSettings))
                ' StreamWriter creates the file or overwrites it. The file is opened before any
                ' field is copied.
                objStream = New StreamWriter(objCamera.strOptionsFileName)
                objSaveSettings = New PTZCameraSettings
                objSaveSettings.DeviceID = objCamera.strDeviceID
                objSaveSettings.DeviceProtocol = objCamera.nDeviceProtocol
                objSaveSettings.ComPort = objCamera.nComPort
                objSaveSettings.BaudRate = objCamera.nBaudRate
                objSaveSettings.DataBits = objCamera.nDataBits
                objSaveSettings.Parity = objCamera.nParity
                objSaveSettings.StopBits = objCamera.nStopBits
                objSaveSettings.Name = objCamera.strName
                objSaveSettings.Description = objCamera.strDescription
                objSaveSettings.Active = objCamera.bActive
                objSaveSettings.SendStop = objCamera.bSendStop
                objSaveSettings.AutoHomeEnable = objCamera.bAutoHomeEnable
                objSaveSettings.AutoHomeDelay = objCamera.nAutoHomeDelay
                objSaveSettings.AutoHomeAction = objCamera.nAutoHomeAction
                objSaveSettings.AutoHomeParameters = objCamera.strAutoHomeParameters
                objSaveSettings.Locked = objCamera.bLocked
                ' Presets are copied field by field into CameraPreset objects because the XML
                ' attribute declares CameraPreset as the item type, not PTZPreset.
                objSaveSettings.Presets = New System.Collections.ArrayList
                For i = 0 To objCamera.arrPresets.Count - 1
                    objPreset = CType(objCamera.arrPresets.Item(i), PTZPreset)
                    objCameraPreset = New CameraPreset
                    objCameraPreset.Dwell = objPreset.strDwell
                    objCameraPreset.Name = objPreset.strName
                    objCameraPreset.Preset = objPreset.strPreset
                    objCameraPreset.Speed = objPreset.strSpeed
                    objSaveSettings.Presets.Add(objCameraPreset)
                Next
                ' Close after Serialize flushes the written text to disk. If Serialize throws,
                ' control jumps to the Catch block and Close is not reached.
                objSerializer.Serialize(objStream, objSaveSettings)
                objStream.Close()
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Returns False on any error. If the file is missing, nothing in objCamera changes, because
        ''' the open fails before any assignment.
        ''' </summary>
        Public Function Load(ByRef objCamera As PTZCamera) As Boolean
            ' Declared outside the Try so the Catch block can close it. It stays Nothing if the
            ' open itself fails.
            Dim objStream As FileStream = Nothing
            Try
            Dim objSettings As PTZCameraSettings
            Dim i As Integer
            Dim objCameraPreset As CameraPreset
            Dim objPreset As PTZPreset
                objStream = New FileStream(objCamera.strOptionsFileName, FileMode.Open)
            Dim objSerializer As New XmlSerializer(GetType(PTZCameraSettings))
                objSettings = CType(objSerializer.Deserialize(objStream), PTZCameraSettings)
                ' Fields are assigned one at a time through implicit conversion. A value that
                ' cannot convert, such as ComPort "COM1", throws part way, leaving earlier fields
                ' updated and later ones unchanged, and Load returns False.
                objCamera.strDeviceID = objSettings.DeviceID
                objCamera.nDeviceProtocol = objSettings.DeviceProtocol
                objCamera.nComPort = objSettings.ComPort
                objCamera.nBaudRate = objSettings.BaudRate
                objCamera.nDataBits = objSettings.DataBits
                objCamera.nParity = objSettings.Parity
                objCamera.nStopBits = objSettings.StopBits
                objCamera.strName = objSettings.Name
                objCamera.strDescription = objSettings.Description
                objCamera.bActive = objSettings.Active
                objCamera.bSendStop = objSettings.SendStop
                objCamera.bAutoHomeEnable = objSettings.AutoHomeEnable
                objCamera.nAutoHomeDelay = objSettings.AutoHomeDelay
                objCamera.nAutoHomeAction = objSettings.AutoHomeAction
                objCamera.strAutoHomeParameters = objSettings.AutoHomeParameters
                objCamera.bLocked = objSettings.Locked
                ' Presets are cleared only after every scalar field has converted. An exception
                ' inside the loop leaves a partly rebuilt list.
                objCamera.arrPresets.Clear()
                For i = 0 To objSettings.Presets.Count - 1
                    objCameraPreset = CType(objSettings.Presets.Item(i), CameraPreset)
                    ' Constructor argument order is name, number, dwell, speed, the same order
                    ' SetPreset uses for new presets.
                    objPreset = New PTZPreset(objCameraPreset.Name, objCameraPreset.Preset, objCameraPreset.Dwell, objCameraPreset.Speed)
                    objCamera.arrPresets.Add(objPreset)
                Next
                objStream.Close()
            Catch ex As Exception
                ' The check covers the case where opening the file failed and objStream is still
                ' Nothing.
                If objStream IsNot Nothing Then objStream.Close()
                Return False
            End Try
            Return True
        End Function
    End Class
End Class
