' Stand-in for the Pelco protocol library that PTZCamera and PTZPatrol call (no registry serves
' one). Each method returns the bytes of one command frame:
'   Pelco-P: A0, address (camera number - 1), data1, data2, data3, data4, AF, XOR of the 7 bytes
'   Pelco-D: FF, address, command1, command2, data1, data2, sum of bytes 2 to 6 modulo 256
' CTN's wire format is not known here: Pelco.CTN is a plain stand-in that uses the Pelco-D frame,
' with codes of its own for the menu keys and keypad digits.
Namespace Pelco

    ''' <summary>
    ''' What P and D share: pan, tilt and zoom use the same bits of the second command byte, and the
    ''' extended commands (presets, patterns, lens speeds) put their code there and a value in the
    ''' last data byte. Focus and iris bits differ, so each protocol sets those itself.
    ''' </summary>
    Public MustInherit Class Protocol
        Public Enum Pan
            Panleft
            Panright
        End Enum
        Public Enum Tilt
            Tiltup
            Tiltdown
        End Enum
        Public Enum Zoom
            Zoomin
            Zoomout
        End Enum
        Public Enum Iris
            Irisopen
            Irisclose
        End Enum
        Public Enum Focus
            Focusnear
            Focusfar
        End Enum
        Public Enum PatternAction
            startpat
            endpat
            runpat
        End Enum
        Public Enum PresetAction
            setpreset
            clearpreset
            runpreset
        End Enum
        ''' <summary>
        ''' The value sent by the set zoom and focus speed commands (0 slowest to 3 fastest).
        ''' </summary>
        Public Enum LensSpeed
            Low = 0
            Medium = 1
            High = 2
            Manual = 3
        End Enum

        ''' <summary>
        ''' Builds the frame for one address from its four command and data bytes.
        ''' </summary>
        Protected MustOverride Function Frame(ByVal nAddress As Integer, ByVal nCommand1 As Integer, ByVal nCommand2 As Integer, ByVal nData1 As Integer, ByVal nData2 As Integer) As Byte()
        Public MustOverride Function CameraIrisSwitch(ByVal nAddress As Integer, ByVal eIris As Iris) As Byte()
        Public MustOverride Function CameraFocus(ByVal nAddress As Integer, ByVal eFocus As Focus) As Byte()

        Protected Function Extended(ByVal nAddress As Integer, ByVal nCode As Integer, ByVal nValue As Integer) As Byte()
            Return Frame(nAddress, 0, nCode, 0, nValue)
        End Function

        Public Function CameraStop(ByVal nAddress As Integer) As Byte()
            Return Frame(nAddress, 0, 0, 0, 0)
        End Function

        Public Function CameraPan(ByVal nAddress As Integer, ByVal ePan As Pan, ByVal nSpeed As Integer) As Byte()
            Return Frame(nAddress, 0, If(ePan = Pan.Panright, &H2, &H4), nSpeed, 0)
        End Function

        Public Function CameraTilt(ByVal nAddress As Integer, ByVal eTilt As Tilt, ByVal nSpeed As Integer) As Byte()
            Return Frame(nAddress, 0, If(eTilt = Tilt.Tiltup, &H8, &H10), 0, nSpeed)
        End Function

        Public Function CameraZoom(ByVal nAddress As Integer, ByVal eZoom As Zoom) As Byte()
            Return Frame(nAddress, 0, If(eZoom = Zoom.Zoomin, &H20, &H40), 0, 0)
        End Function

        Public Function SetZoomLensSpeed(ByVal nAddress As Integer, ByVal eSpeed As LensSpeed) As Byte()
            Return Extended(nAddress, &H25, eSpeed)
        End Function

        Public Function SetFocusLensSpeed(ByVal nAddress As Integer, ByVal eSpeed As LensSpeed) As Byte()
            Return Extended(nAddress, &H27, eSpeed)
        End Function

        ''' <summary>
        ''' Flip is the reserved go-to preset 33.
        ''' </summary>
        Public Function Flip(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H7, 33)
        End Function

        ''' <summary>
        ''' Pattern 0: start recording (1F), stop recording (21) or run (23).
        ''' </summary>
        Public Function Pattern(ByVal nAddress As Integer, ByVal eAction As PatternAction) As Byte()
            Select Case eAction
                Case PatternAction.startpat
                    Return Extended(nAddress, &H1F, 0)
                Case PatternAction.endpat
                    Return Extended(nAddress, &H21, 0)
                Case Else
                    Return Extended(nAddress, &H23, 0)
            End Select
        End Function

        ''' <summary>
        ''' Set (03), clear (05) or go to (07) the preset numbered nPreset.
        ''' </summary>
        Public Function Preset(ByVal nAddress As Integer, ByVal nPreset As Byte, ByVal eAction As PresetAction) As Byte()
            Select Case eAction
                Case PresetAction.setpreset
                    Return Extended(nAddress, &H3, nPreset)
                Case PresetAction.clearpreset
                    Return Extended(nAddress, &H5, nPreset)
                Case Else
                    Return Extended(nAddress, &H7, nPreset)
            End Select
        End Function
    End Class

    Public Class P
        Inherits Protocol

        Protected Overrides Function Frame(ByVal nAddress As Integer, ByVal nCommand1 As Integer, ByVal nCommand2 As Integer, ByVal nData1 As Integer, ByVal nData2 As Integer) As Byte()
            Dim arrFrame() As Byte = {&HA0, CByte(nAddress - 1), CByte(nCommand1), CByte(nCommand2), CByte(nData1), CByte(nData2), &HAF, 0}
            For i As Integer = 0 To 6
                arrFrame(7) = arrFrame(7) Xor arrFrame(i)
            Next
            Return arrFrame
        End Function

        Public Overrides Function CameraIrisSwitch(ByVal nAddress As Integer, ByVal eIris As Iris) As Byte()
            Return Frame(nAddress, If(eIris = Iris.Irisopen, &H4, &H8), 0, 0, 0)
        End Function

        Public Overrides Function CameraFocus(ByVal nAddress As Integer, ByVal eFocus As Focus) As Byte()
            Return Frame(nAddress, If(eFocus = Focus.Focusfar, &H1, &H2), 0, 0, 0)
        End Function
    End Class

    Public Class D
        Inherits Protocol

        Protected Overrides Function Frame(ByVal nAddress As Integer, ByVal nCommand1 As Integer, ByVal nCommand2 As Integer, ByVal nData1 As Integer, ByVal nData2 As Integer) As Byte()
            Dim arrFrame() As Byte = {&HFF, CByte(nAddress), CByte(nCommand1), CByte(nCommand2), CByte(nData1), CByte(nData2), 0}
            arrFrame(6) = CByte((nAddress + nCommand1 + nCommand2 + nData1 + nData2) Mod 256)
            Return arrFrame
        End Function

        Public Overrides Function CameraIrisSwitch(ByVal nAddress As Integer, ByVal eIris As Iris) As Byte()
            Return Frame(nAddress, If(eIris = Iris.Irisopen, &H2, &H4), 0, 0, 0)
        End Function

        ''' <summary>
        ''' Focus near is a bit of the first command byte, focus far one of the second.
        ''' </summary>
        Public Overrides Function CameraFocus(ByVal nAddress As Integer, ByVal eFocus As Focus) As Byte()
            If eFocus = Focus.Focusnear Then Return Frame(nAddress, &H1, 0, 0, 0)
            Return Frame(nAddress, 0, &H80, 0, 0)
        End Function
    End Class

    ''' <summary>
    ''' Plain stand-in (CTN's real wire format is not known here): the Pelco-D frame, with extended
    ''' codes 41 to 4F of its own for the on-screen menu keys and the keypad digit in the last data
    ''' byte.
    ''' </summary>
    Public Class CTN
        Inherits D

        Public Function MenuIn(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H41, 0)
        End Function
        Public Function Enter(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H43, 0)
        End Function
        Public Function Escape(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H45, 0)
        End Function
        Public Function CursorUp(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H47, 0)
        End Function
        Public Function CursorDown(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H49, 0)
        End Function
        Public Function CursorLeft(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H4B, 0)
        End Function
        Public Function CursorRight(ByVal nAddress As Integer) As Byte()
            Return Extended(nAddress, &H4D, 0)
        End Function
        Public Function AlphaNumeric(ByVal nAddress As Integer, ByVal nDigit As Byte) As Byte()
            Return Extended(nAddress, &H4F, nDigit)
        End Function
    End Class

End Namespace
