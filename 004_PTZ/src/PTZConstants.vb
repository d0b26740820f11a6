' Collects shared named values as Public constants, with no state and no methods: a help file name
' and help topic identifiers, camera move and menu command codes, protocol selectors, privilege
' codes, auto-home modes, before/after and sun-up/sun-down flags, and version parts. Option Strict
' On forbids implicit narrowing conversions in this file, so turning a topic string into an
' Integer needs an explicit conversion. Groups are told apart only by name, since their numeric
' values overlap.
Option Strict On
Public Class PTZConstants

    Public Const PTZPROREMOTEHELPFILE As String = "VGPTZREMOTE.CHM"

    ''' <summary>
    ''' Topic identifiers are strings, not integers, and step by ten except 1025, which sits between
    ''' the server and user topics.
    ''' </summary>
    Public Const PTZPROREMOTEHELPTOPICCONTROLPANEL As String = "1000"
    Public Const PTZPROREMOTEHELPTOPICLOCALSETTINGS As String = "1010"
    Public Const PTZPROREMOTEHELPTOPICSERVERSETTINGS As String = "1020"
    Public Const PTZPROREMOTEHELPTOPICCAMERASETTINGS As String = "1025"
    Public Const PTZPROREMOTEHELPTOPICUSERS As String = "1030"
    Public Const PTZPROREMOTEHELPTOPICPATROLS As String = "1040"
    Public Const PTZPROREMOTEHELPTOPICPRESETORDER As String = "1050"
    Public Const PTZPROREMOTEHELPTOPICPRESETS As String = "1060"
    Public Const PTZPROREMOTEHELPTOPICPROGRAM As String = "1070"
    Public Const PTZPROREMOTEHELPTOPICAUTOHOME As String = "1080"
    Public Const PTZPROREMOTEHELPTOPICPROGRAMPELCOP As String = "1090"
    Public Const PTZPROREMOTEHELPTOPICPROGRAMPELCOD As String = "1100"
    Public Const PTZPROREMOTEHELPTOPICPROGRAMCTNCOM As String = "1110"
    Public Const PTZPROREMOTEHELPTOPICREGISTRATION As String = "1120"
    Public Const PTZPROREMOTEHELPTOPICCUSTOMERSUPPORT As String = "1130"
    Public Const PTZPROREMOTEHELPTOPICEDITPATROLSCHEDULE As String = "1140"
    Public Const PTZPROREMOTEHELPTOPICSERVERLOGIN As String = "1150"

    ''' <summary>
    ''' Command codes run 0 through 18 and 20 through 28, and 19 is not assigned here, so a Select
    ''' Case over these codes has no case for 19.
    ''' </summary>
    Public Const PTZSTOP As Integer = 0
    Public Const PTZPANLEFT As Integer = 1
    Public Const PTZPANRIGHT As Integer = 2
    Public Const PTZTILTUP As Integer = 3
    Public Const PTZTILTDOWN As Integer = 4
    Public Const PTZZOOMIN As Integer = 5
    Public Const PTZZOOMOUT As Integer = 6
    Public Const PTZIRISOPEN As Integer = 7
    Public Const PTZIRISCLOSE As Integer = 8
    Public Const PTZFOCUSNEAR As Integer = 9
    Public Const PTZFOCUSFAR As Integer = 10
    Public Const PTZFLIP As Integer = 11
    Public Const PTZSTARTPATTERN As Integer = 12
    Public Const PTZSTOPPATTERN As Integer = 13
    Public Const PTZRUNPATTERN As Integer = 14
    Public Const PTZPROGRAM As Integer = 15
    Public Const PTZSETPRESET As Integer = 16
    Public Const PTZCALLPRESET As Integer = 17
    Public Const PTZCLEARPRESET As Integer = 18
    Public Const PTZCURSORUP As Integer = 20
    Public Const PTZCURSORDOWN As Integer = 21
    Public Const PTZCURSORLEFT As Integer = 22
    Public Const PTZCURSORRIGHT As Integer = 23
    Public Const PTZMENUIN As Integer = 24
    Public Const PTZMENUOUT As Integer = 25
    Public Const PTZENTER As Integer = 26
    Public Const PTZESCAPE As Integer = 27
    Public Const PTZALPHANUMERIC As Integer = 28

    ''' <summary>
    ''' Protocol selectors start at 1, so a value of 0 matches none of them.
    ''' </summary>
    Public Const PROTOCOLPELCOP As Integer = 1
    Public Const PROTOCOLPELCOD As Integer = 2
    Public Const PROTOCOLCTNCOM As Integer = 3

    ''' <summary>
    ''' Privilege codes also start at 1, so 0 matches no privilege here.
    ''' </summary>
    Public Const PTZPRVADDCAMERA As Integer = 1
    Public Const PTZPRVOPERATECAMERA As Integer = 2
    Public Const PTZPRVEDITUSERS As Integer = 3
    Public Const PTZPRVCOMSETTINGS As Integer = 4

    ''' <summary>
    ''' Mode 0 means no auto-home, and the other four values pick a preset, pattern, patrol or
    ''' active patrol.
    ''' </summary>
    Public Const PTZAUTOHOMENONE As Integer = 0
    Public Const PTZAUTOHOMEPRESET As Integer = 1
    Public Const PTZAUTOHOMEPATTERN As Integer = 2
    Public Const PTZAUTOHOMEPATROL As Integer = 3
    Public Const PTZAUTOHOMEACTIVEPATROL As Integer = 4

    ''' <summary>
    ''' These two pairs reuse 0 and 1, the same as PTZSTOP and PTZPANLEFT, so a stored value can
    ''' only be read once its group is known.
    ''' </summary>
    Public Const PTZBEFORE As Integer = 0
    Public Const PTZAFTER As Integer = 1

    Public Const PTZSUNUP As Integer = 0
    Public Const PTZSUNDOWN As Integer = 1

    ''' <summary>
    ''' Version parts are strings, so compared as text "16" sorts before "2", and they need
    ''' converting to numbers before versions are ordered.
    ''' </summary>
    Public Const PTZMAJORVERSION As String = "1"
    Public Const PTZMINORVERSION As String = "16"

End Class
