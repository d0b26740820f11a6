' Root object whose Patrols array is serialized as XML Patrols elements.
Imports System.Xml.Serialization

Public Class Patrol_Settings

    <System.Xml.Serialization.XmlElementAttribute("Patrols", Namespace:="http://www.garranix.com")> _
    Public Patrols() As PatrolSetting

End Class
