' Defines XML-serializable record classes, each a set of public read/write properties over private
' fields, and three wrapper classes that bundle a request date and time, a count and an array of
' records. It also defines one event-args class and one matching delegate for each asynchronous
' operation. A completed call passes an object array, an exception and a cancel flag to an
' event-args constructor, and a handler with the matching delegate signature receives that object.
' The handler then reads Result, which rethrows any failure before casting element 0 to the
' expected type. No type here shares state with another.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.garranix
    
    ''' <summary>
    ''' XmlTypeAttribute puts this type in a fixed XML namespace, so serialized elements map back to
    ''' it only when that namespace matches exactly. SerializableAttribute lets binary formatters
    ''' copy its private fields, DebuggerStepThroughAttribute makes the debugger step over its
    ''' accessors, and DesignerCategoryAttribute("code") makes the designer open it as code. The
    ''' class itself only holds two strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class VGPTZVersion
        
        ''' <summary>
        ''' Stays Nothing until a setter or deserializer assigns it; being a String, the value is
        ''' kept exactly as received, and any numeric comparison needs the caller to parse it first.
        ''' </summary>
        Private majorVersionField As String
        
        Private minorVersionField As String
        
        ''' <summary>
        ''' XmlSerializer writes public read/write properties as child elements named after the
        ''' property, in declaration order, so renaming or reordering this pair changes the XML the
        ''' other side sees.
        ''' </summary>
        Public Property MajorVersion() As String
            Get
                Return Me.majorVersionField
            End Get
            Set
                ' No validation: Nothing or an empty string is stored as is, and XmlSerializer
                ' leaves a Nothing string out of the output instead of writing an empty element.
                Me.majorVersionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of MajorVersion; setting one never touches the other.
        ''' </summary>
        Public Property MinorVersion() As String
            Get
                Return Me.minorVersionField
            End Get
            Set
                Me.minorVersionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One flat record with no logic: every member is a plain stored value. Integer members default
    ''' to 0, Booleans to False, Doubles to 0.0 and Strings to Nothing until assigned or read from
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class VGPTZComSettings
        
        ''' <summary>
        ''' Integer here, while TSSXMLPTZPatrol holds its Camera as a String, so copying between the
        ''' two types needs an explicit conversion.
        ''' </summary>
        Private cameraField As Integer
        
        Private portField As Integer
        
        ''' <summary>
        ''' Any Integer is accepted; nothing here checks it against the rates a serial port
        ''' supports.
        ''' </summary>
        Private baudRateField As Integer
        
        Private dataBitsField As Integer
        
        ''' <summary>
        ''' Kept as a raw Integer rather than an enumeration, so whatever number is set round-trips
        ''' unchanged, and the meaning of each value lives outside this class.
        ''' </summary>
        Private parityField As Integer
        
        ''' <summary>
        ''' Same treatment as Parity: a raw Integer with no range check.
        ''' </summary>
        Private stopBitsField As Integer
        
        ''' <summary>
        ''' Strings like this one may be Nothing after deserialization when the element was absent,
        ''' so readers should not assume a value is present.
        ''' </summary>
        Private serverNameField As String
        
        Private serverDescField As String
        
        Private locationField As String
        
        ''' <summary>
        ''' No range check; a Latitude of 200 or NaN is stored and serialized like any other Double.
        ''' </summary>
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        ''' <summary>
        ''' An Integer with no unit attached by this class and no bounds check.
        ''' </summary>
        Private timezoneField As Integer
        
        ''' <summary>
        ''' XmlSerializer always writes value-type members such as this Boolean, so False goes out
        ''' as an explicit element instead of being omitted.
        ''' </summary>
        Private daylightSavingsField As Boolean
        
        Private logEnableField As Boolean
        
        ''' <summary>
        ''' The only String among the Log members; the members around it are Booleans.
        ''' </summary>
        Private logRolloverField As String
        
        Private logRemoteAccessField As Boolean
        
        Private logAutoHomeField As Boolean
        
        Private logPatrolPresetsField As Boolean
        
        ''' <summary>
        ''' Each property below is a pass-through over one field above, with no side effects, which
        ''' is what XmlSerializer needs to read and write it.
        ''' </summary>
        Public Property Camera() As Integer
            Get
                Return Me.cameraField
            End Get
            Set
                Me.cameraField = value
            End Set
        End Property
        
        ''' <summary>
        ''' TSSXMLPTZ carries its own ComPort, BaudRate, DataBits, Parity and StopBits members;
        ''' nothing in this file keeps those in step with these.
        ''' </summary>
        Public Property Port() As Integer
            Get
                Return Me.portField
            End Get
            Set
                Me.portField = value
            End Set
        End Property
        
        Public Property BaudRate() As Integer
            Get
                Return Me.baudRateField
            End Get
            Set
                Me.baudRateField = value
            End Set
        End Property
        
        Public Property DataBits() As Integer
            Get
                Return Me.dataBitsField
            End Get
            Set
                Me.dataBitsField = value
            End Set
        End Property
        
        Public Property Parity() As Integer
            Get
                Return Me.parityField
            End Get
            Set
                Me.parityField = value
            End Set
        End Property
        
        Public Property StopBits() As Integer
            Get
                Return Me.stopBitsField
            End Get
            Set
                Me.stopBitsField = value
            End Set
        End Property
        
        Public Property ServerName() As String
            Get
                Return Me.serverNameField
            End Get
            Set
                Me.serverNameField = value
            End Set
        End Property
        
        Public Property ServerDesc() As String
            Get
                Return Me.serverDescField
            End Get
            Set
                Me.serverDescField = value
            End Set
        End Property
        
        Public Property Location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored Double unchanged; no rounding happens in either direction.
        ''' </summary>
        Public Property Latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property Longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores a negative value just as readily as a positive one.
        ''' </summary>
        Public Property Timezone() As Integer
            Get
                Return Me.timezoneField
            End Get
            Set
                Me.timezoneField = value
            End Set
        End Property
        
        Public Property DaylightSavings() As Boolean
            Get
                Return Me.daylightSavingsField
            End Get
            Set
                Me.daylightSavingsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each Log flag is independent; clearing LogEnable does not reset the other Log members.
        ''' </summary>
        Public Property LogEnable() As Boolean
            Get
                Return Me.logEnableField
            End Get
            Set
                Me.logEnableField = value
            End Set
        End Property
        
        Public Property LogRollover() As String
            Get
                Return Me.logRolloverField
            End Get
            Set
                Me.logRolloverField = value
            End Set
        End Property
        
        Public Property LogRemoteAccess() As Boolean
            Get
                Return Me.logRemoteAccessField
            End Get
            Set
                Me.logRemoteAccessField = value
            End Set
        End Property
        
        Public Property LogAutoHome() As Boolean
            Get
                Return Me.logAutoHomeField
            End Get
            Set
                Me.logAutoHomeField = value
            End Set
        End Property
        
        Public Property LogPatrolPresets() As Boolean
            Get
                Return Me.logPatrolPresetsField
            End Get
            Set
                Me.logPatrolPresetsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record built around a schedule: a flag and a day value, then an Active and an Inactive
    ''' group, each with a Fixed flag, hours and minutes, and offset, direction and sun Integers.
    ''' Trigger, preset and spare strings follow. Both groups are stored side by side, and nothing
    ''' here selects between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class TSSXMLPTZPatrol
        
        ''' <summary>
        ''' A String here, unlike the Integer Camera in VGPTZComSettings.
        ''' </summary>
        Private cameraField As String
        
        Private nameField As String
        
        Private descriptionField As String
        
        Private enableScheduleField As Boolean
        
        ''' <summary>
        ''' One Integer covers all days; how the days are packed into it is not defined by this
        ''' class.
        ''' </summary>
        Private enableDaysField As Integer
        
        ''' <summary>
        ''' This flag and the hours, minutes, offset, direction and sun members are set
        ''' independently, so flipping it does not clear the values of either group.
        ''' </summary>
        Private activeFixedField As Boolean
        
        ''' <summary>
        ''' No range check: an hour of 25 or a minute of 90 is stored as given.
        ''' </summary>
        Private activeHoursField As Integer
        
        Private activeMinutesField As Integer
        
        ''' <summary>
        ''' Offset, direction and sun are raw Integers; this class gives them no meaning or range.
        ''' </summary>
        Private activeOffsetField As Integer
        
        Private activeDirectionField As Integer
        
        Private activeSunField As Integer
        
        ''' <summary>
        ''' Mirrors ActiveFixed for the Inactive group; the two groups never read each other.
        ''' </summary>
        Private inactiveFixedField As Boolean
        
        Private inactiveHoursField As Integer
        
        Private inactiveMinutesField As Integer
        
        Private inactiveOffsetField As Integer
        
        Private inactiveDirectionField As Integer
        
        Private inactiveSunField As Integer
        
        ''' <summary>
        ''' Stored as a plain String; nothing here opens or checks a file.
        ''' </summary>
        Private triggerFileField As String
        
        ''' <summary>
        ''' An Integer with no unit stated here and no lower bound, so zero and negative values
        ''' pass.
        ''' </summary>
        Private triggerDelayField As Integer
        
        Private triggerScheduleField As Boolean
        
        ''' <summary>
        ''' A single String rather than an array; any list it holds is encoded and decoded by code
        ''' on either side.
        ''' </summary>
        Private presetsField As String
        
        ''' <summary>
        ''' Spare strings serialized like any other member; this class gives them no meaning.
        ''' </summary>
        Private aux1Field As String
        
        Private aux2Field As String
        
        ''' <summary>
        ''' Each property is a direct get/set over its field; XmlSerializer uses these names as
        ''' element names, in this order.
        ''' </summary>
        Public Property Camera() As String
            Get
                Return Me.cameraField
            End Get
            Set
                Me.cameraField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of EnableDays; setting this to False leaves the day value untouched.
        ''' </summary>
        Public Property EnableSchedule() As Boolean
            Get
                Return Me.enableScheduleField
            End Get
            Set
                Me.enableScheduleField = value
            End Set
        End Property
        
        Public Property EnableDays() As Integer
            Get
                Return Me.enableDaysField
            End Get
            Set
                Me.enableDaysField = value
            End Set
        End Property
        
        Public Property ActiveFixed() As Boolean
            Get
                Return Me.activeFixedField
            End Get
            Set
                Me.activeFixedField = value
            End Set
        End Property
        
        Public Property ActiveHours() As Integer
            Get
                Return Me.activeHoursField
            End Get
            Set
                Me.activeHoursField = value
            End Set
        End Property
        
        Public Property ActiveMinutes() As Integer
            Get
                Return Me.activeMinutesField
            End Get
            Set
                Me.activeMinutesField = value
            End Set
        End Property
        
        Public Property ActiveOffset() As Integer
            Get
                Return Me.activeOffsetField
            End Get
            Set
                Me.activeOffsetField = value
            End Set
        End Property
        
        Public Property ActiveDirection() As Integer
            Get
                Return Me.activeDirectionField
            End Get
            Set
                Me.activeDirectionField = value
            End Set
        End Property
        
        Public Property ActiveSun() As Integer
            Get
                Return Me.activeSunField
            End Get
            Set
                Me.activeSunField = value
            End Set
        End Property
        
        Public Property InactiveFixed() As Boolean
            Get
                Return Me.inactiveFixedField
            End Get
            Set
                Me.inactiveFixedField = value
            End Set
        End Property
        
        Public Property InactiveHours() As Integer
            Get
                Return Me.inactiveHoursField
            End Get
            Set
                Me.inactiveHoursField = value
            End Set
        End Property
        
        Public Property InactiveMinutes() As Integer
            Get
                Return Me.inactiveMinutesField
            End Get
            Set
                Me.inactiveMinutesField = value
            End Set
        End Property
        
        Public Property InactiveOffset() As Integer
            Get
                Return Me.inactiveOffsetField
            End Get
            Set
                Me.inactiveOffsetField = value
            End Set
        End Property
        
        Public Property InactiveDirection() As Integer
            Get
                Return Me.inactiveDirectionField
            End Get
            Set
                Me.inactiveDirectionField = value
            End Set
        End Property
        
        Public Property InactiveSun() As Integer
            Get
                Return Me.inactiveSunField
            End Get
            Set
                Me.inactiveSunField = value
            End Set
        End Property
        
        ''' <summary>
        ''' TriggerFile, TriggerDelay and TriggerSchedule are stored separately; none of their
        ''' setters reads the others.
        ''' </summary>
        Public Property TriggerFile() As String
            Get
                Return Me.triggerFileField
            End Get
            Set
                Me.triggerFileField = value
            End Set
        End Property
        
        Public Property TriggerDelay() As Integer
            Get
                Return Me.triggerDelayField
            End Get
            Set
                Me.triggerDelayField = value
            End Set
        End Property
        
        Public Property TriggerSchedule() As Boolean
            Get
                Return Me.triggerScheduleField
            End Get
            Set
                Me.triggerScheduleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the same String reference that was set; Strings are immutable, so callers cannot
        ''' alter it in place.
        ''' </summary>
        Public Property Presets() As String
            Get
                Return Me.presetsField
            End Get
            Set
                Me.presetsField = value
            End Set
        End Property
        
        Public Property Aux1() As String
            Get
                Return Me.aux1Field
            End Get
            Set
                Me.aux1Field = value
            End Set
        End Property
        
        Public Property Aux2() As String
            Get
                Return Me.aux2Field
            End Get
            Set
                Me.aux2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps an array of TSSXMLPTZPatrol records together with request date and time strings. Count
    ''' is its own field, and nothing ties it to the length of PTZPatrols. A sender must therefore
    ''' set both, and a reader should check the array length before indexing by Count.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class TSSXMLPTZPatrols
        
        ''' <summary>
        ''' Kept as Strings, so no date or time format is parsed or enforced here.
        ''' </summary>
        Private dateRequestedField As String
        
        Private timeRequestedField As String
        
        Private countField As Integer
        
        ''' <summary>
        ''' Nothing until set; an empty array and Nothing serialize differently, as noted on the
        ''' property.
        ''' </summary>
        Private pTZPatrolsField() As TSSXMLPTZPatrol
        
        Public Property DateRequested() As String
            Get
                Return Me.dateRequestedField
            End Get
            Set
                Me.dateRequestedField = value
            End Set
        End Property
        
        Public Property TimeRequested() As String
            Get
                Return Me.timeRequestedField
            End Get
            Set
                Me.timeRequestedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: setting Count to 3 while PTZPatrols holds 2 items is accepted, and both values
        ''' serialize as given.
        ''' </summary>
        Public Property Count() As Integer
            Get
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no array attributes, XmlSerializer writes a PTZPatrols wrapper element with one
        ''' child per item, named after the item type. A Nothing array is left out and an empty
        ''' array gives an empty wrapper. The getter hands back the stored array itself, so element
        ''' changes a caller makes are seen through this object.
        ''' </summary>
        Public Property PTZPatrols() As TSSXMLPTZPatrol()
            Get
                Return Me.pTZPatrolsField
            End Get
            Set
                Me.pTZPatrolsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record made only of Strings; Privileges and Cameras are each a single String, so any list
    ''' inside them uses a format defined outside this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class TSSXMLPTZUser
        
        Private usernameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' A single String rather than a set of flags; this class does not parse it.
        ''' </summary>
        Private privilegesField As String
        
        Private camerasField As String
        
        ''' <summary>
        ''' Spare strings with no meaning assigned here, serialized like the rest.
        ''' </summary>
        Private aux1Field As String
        
        Private aux2Field As String
        
        ''' <summary>
        ''' No uniqueness check; two records in a TSSXMLPTZUsers array can hold the same Username.
        ''' </summary>
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        Public Property Privileges() As String
            Get
                Return Me.privilegesField
            End Get
            Set
                Me.privilegesField = value
            End Set
        End Property
        
        Public Property Cameras() As String
            Get
                Return Me.camerasField
            End Get
            Set
                Me.camerasField = value
            End Set
        End Property
        
        Public Property Aux1() As String
            Get
                Return Me.aux1Field
            End Get
            Set
                Me.aux1Field = value
            End Set
        End Property
        
        Public Property Aux2() As String
            Get
                Return Me.aux2Field
            End Get
            Set
                Me.aux2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as TSSXMLPTZPatrols: request date and time Strings, an independent Count and an
    ''' array, here of TSSXMLPTZUser records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class TSSXMLPTZUsers
        
        Private dateRequestedField As String
        
        Private timeRequestedField As String
        
        Private countField As Integer
        
        ''' <summary>
        ''' Serialized inside a PTZUsers wrapper element; Nothing omits the wrapper, and an empty
        ''' array writes it empty.
        ''' </summary>
        Private pTZUsersField() As TSSXMLPTZUser
        
        Public Property DateRequested() As String
            Get
                Return Me.dateRequestedField
            End Get
            Set
                Me.dateRequestedField = value
            End Set
        End Property
        
        Public Property TimeRequested() As String
            Get
                Return Me.timeRequestedField
            End Get
            Set
                Me.timeRequestedField = value
            End Set
        End Property
        
        Public Property Count() As Integer
            Get
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array reference, not a copy, so replacing an element through it
        ''' changes this object.
        ''' </summary>
        Public Property PTZUsers() As TSSXMLPTZUser()
            Get
                Return Me.pTZUsersField
            End Get
            Set
                Me.pTZUsersField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record holding identity and protocol numbers, display strings and behaviour flags. It also
    ''' has an AutoHome group, its own serial line settings, and preset and spare strings. Every
    ''' member is a stored value with no validation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class TSSXMLPTZ
        
        ''' <summary>
        ''' An Integer with no uniqueness enforced; a TSSXMLPTZs array can contain duplicates.
        ''' </summary>
        Private deviceIDField As Integer
        
        ''' <summary>
        ''' Raw Integer; what each number selects is decided outside this class.
        ''' </summary>
        Private deviceProtocolField As Integer
        
        Private nameField As String
        
        Private descriptionField As String
        
        Private activeField As Boolean
        
        Private sendStopField As Boolean
        
        ''' <summary>
        ''' AutoHomeEnable, AutoHomeDelay, AutoHomeAction and AutoHomeParameters are independent
        ''' members; setting the flag to False does not clear the other three.
        ''' </summary>
        Private autoHomeEnableField As Boolean
        
        ''' <summary>
        ''' No unit is attached here and no bound is checked, so 0 and negatives are stored.
        ''' </summary>
        Private autoHomeDelayField As Integer
        
        Private autoHomeActionField As Integer
        
        ''' <summary>
        ''' Free-form String whose format this class does not parse.
        ''' </summary>
        Private autoHomeParametersField As String
        
        ''' <summary>
        ''' Only stored; nothing in this class refuses changes to other members when it is True.
        ''' </summary>
        Private lockedField As Boolean
        
        ''' <summary>
        ''' Separate from Port in VGPTZComSettings; the two are never synchronized here.
        ''' </summary>
        Private comPortField As Integer
        
        Private baudRateField As Integer
        
        Private dataBitsField As Integer
        
        Private parityField As Integer
        
        Private stopBitsField As Integer
        
        ''' <summary>
        ''' One String, as in TSSXMLPTZPatrol; any list structure is encoded outside this class.
        ''' </summary>
        Private presetsField As String
        
        Private aux1Field As String
        
        Private aux2Field As String
        
        Public Property DeviceID() As Integer
            Get
                Return Me.deviceIDField
            End Get
            Set
                Me.deviceIDField = value
            End Set
        End Property
        
        Public Property DeviceProtocol() As Integer
            Get
                Return Me.deviceProtocolField
            End Get
            Set
                Me.deviceProtocolField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property Active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property SendStop() As Boolean
            Get
                Return Me.sendStopField
            End Get
            Set
                Me.sendStopField = value
            End Set
        End Property
        
        Public Property AutoHomeEnable() As Boolean
            Get
                Return Me.autoHomeEnableField
            End Get
            Set
                Me.autoHomeEnableField = value
            End Set
        End Property
        
        Public Property AutoHomeDelay() As Integer
            Get
                Return Me.autoHomeDelayField
            End Get
            Set
                Me.autoHomeDelayField = value
            End Set
        End Property
        
        Public Property AutoHomeAction() As Integer
            Get
                Return Me.autoHomeActionField
            End Get
            Set
                Me.autoHomeActionField = value
            End Set
        End Property
        
        Public Property AutoHomeParameters() As String
            Get
                Return Me.autoHomeParametersField
            End Get
            Set
                Me.autoHomeParametersField = value
            End Set
        End Property
        
        Public Property Locked() As Boolean
            Get
                Return Me.lockedField
            End Get
            Set
                Me.lockedField = value
            End Set
        End Property
        
        Public Property ComPort() As Integer
            Get
                Return Me.comPortField
            End Get
            Set
                Me.comPortField = value
            End Set
        End Property
        
        Public Property BaudRate() As Integer
            Get
                Return Me.baudRateField
            End Get
            Set
                Me.baudRateField = value
            End Set
        End Property
        
        Public Property DataBits() As Integer
            Get
                Return Me.dataBitsField
            End Get
            Set
                Me.dataBitsField = value
            End Set
        End Property
        
        Public Property Parity() As Integer
            Get
                Return Me.parityField
            End Get
            Set
                Me.parityField = value
            End Set
        End Property
        
        Public Property StopBits() As Integer
            Get
                Return Me.stopBitsField
            End Get
            Set
                Me.stopBitsField = value
            End Set
        End Property
        
        Public Property Presets() As String
            Get
                Return Me.presetsField
            End Get
            Set
                Me.presetsField = value
            End Set
        End Property
        
        Public Property Aux1() As String
            Get
                Return Me.aux1Field
            End Get
            Set
                Me.aux1Field = value
            End Set
        End Property
        
        Public Property Aux2() As String
            Get
                Return Me.aux2Field
            End Get
            Set
                Me.aux2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the other wrappers, holding TSSXMLPTZ records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garranix.com/")>  _
    Public Class TSSXMLPTZs
        
        Private dateRequestedField As String
        
        Private timeRequestedField As String
        
        ''' <summary>
        ''' Not derived from PTZs; to get the real item count, read the array length when the array
        ''' is not Nothing.
        ''' </summary>
        Private countField As Integer
        
        Private pTZsField() As TSSXMLPTZ
        
        Public Property DateRequested() As String
            Get
                Return Me.dateRequestedField
            End Get
            Set
                Me.dateRequestedField = value
            End Set
        End Property
        
        Public Property TimeRequested() As String
            Get
                Return Me.timeRequestedField
            End Get
            Set
                Me.timeRequestedField = value
            End Set
        End Property
        
        Public Property Count() As Integer
            Get
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as a PTZs wrapper with one child per TSSXMLPTZ; the getter returns the live
        ''' array.
        ''' </summary>
        Public Property PTZs() As TSSXMLPTZ()
            Get
                Return Me.pTZsField
            End Get
            Set
                Me.pTZsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous call whose single return value is a Boolean. The base
    ''' AsyncCompletedEventArgs keeps Error, Cancelled and UserState; this class adds only the
    ''' results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's return values; only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build one; exception, cancelled and
        ''' userState go straight to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigns the array reference, so later changes to the caller's array show up in
            ' Result.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result is the only way to reach the return value, and it raises first, so a handler that
        ''' checks Error or Cancelled before reading it avoids the exception.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws a TargetInvocationException wrapping Error when Error is set, otherwise
                ' an InvalidOperationException when Cancelled is True; only a clean completion
                ' reaches the cast below.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to Boolean follows Visual Basic conversion rules: Nothing
                ' becomes False, True stays True, and a String such as "True" is converted rather
                ' than rejected.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern as PingCompletedEventArgs, but element 0 is cast to VGPTZVersion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VGPTZVersion
            Get
                Me.RaiseExceptionIfNecessary
                ' A reference-type cast: Nothing comes back as Nothing, and an object of another
                ' type throws InvalidCastException.
                Return CType(Me.results(0),VGPTZVersion)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result yields a TSSXMLPTZs wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPTZsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TSSXMLPTZs
            Get
                ' Runs before the cast, so a failed or cancelled call never hands back whatever
                ' element 0 holds.
                Me.RaiseExceptionIfNecessary
                ' Returns the same instance stored in results on every read, so all handlers
                ' reading Result see one shared object.
                Return CType(Me.results(0),TSSXMLPTZs)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same Boolean pattern as PingCompletedEventArgs, for SetPTZs completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPTZsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept as the given reference; this class never copies or clears it.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SetPTZ completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPTZCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results holding {False} yields False with no exception, so a False
                ' result and a thrown error are two distinct outcomes that a handler must treat
                ' separately.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SendPTZCommand completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendPTZCommandCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Reading Result after a cancel throws InvalidOperationException instead of
                ' returning False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result yields a TSSXMLPTZUsers wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPTZUsersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TSSXMLPTZUsers
            Get
                Me.RaiseExceptionIfNecessary
                ' Reference cast: if element 0 is Nothing, Result is Nothing, so a handler should
                ' check before reading Count or PTZUsers.
                Return CType(Me.results(0),TSSXMLPTZUsers)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SetPTZUsers completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPTZUsersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SetPTZUser completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPTZUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion as the other Boolean results: Nothing in element 0 reads as
                ' False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result yields a TSSXMLPTZPatrols wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPTZPatrolsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TSSXMLPTZPatrols
            Get
                ' As in the other classes, an error or cancel stops the getter here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TSSXMLPTZPatrols)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SetPTZPatrols completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPTZPatrolsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SetPTZPatrol completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPTZPatrolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result yields a VGPTZComSettings record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetComSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VGPTZComSettings
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields Nothing here, not an empty record with default values.
                Return CType(Me.results(0),VGPTZComSettings)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for SetComSettings completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetComSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Only element 0 is read, so any extra entries in results are ignored.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for Ping completions: sender is the raising object and e carries the
    ''' outcome; a handler must take exactly these two parameters to be attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As PingCompletedEventArgs)
    
    ''' <summary>
    ''' Pairs with GetVersionCompletedEventArgs; each delegate here takes the event-args class with
    ''' the same operation name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)
    
    ''' <summary>
    ''' A handler of this type receives the TSSXMLPTZs wrapper through e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPTZsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPTZsCompletedEventArgs)
    
    ''' <summary>
    ''' Its e.Result is a Boolean; a False value arrives without any exception.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetPTZsCompletedEventHandler(ByVal sender As Object, ByVal e As SetPTZsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetPTZCompletedEventHandler(ByVal sender As Object, ByVal e As SetPTZCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers for this and the other Boolean results should check e.Error and e.Cancelled first,
    ''' since e.Result throws on either.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SendPTZCommandCompletedEventHandler(ByVal sender As Object, ByVal e As SendPTZCommandCompletedEventArgs)
    
    ''' <summary>
    ''' A handler of this type receives the TSSXMLPTZUsers wrapper through e.Result, which may be
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPTZUsersCompletedEventHandler(ByVal sender As Object, ByVal e As GetPTZUsersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetPTZUsersCompletedEventHandler(ByVal sender As Object, ByVal e As SetPTZUsersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetPTZUserCompletedEventHandler(ByVal sender As Object, ByVal e As SetPTZUserCompletedEventArgs)
    
    ''' <summary>
    ''' A handler of this type receives the TSSXMLPTZPatrols wrapper through e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPTZPatrolsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPTZPatrolsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetPTZPatrolsCompletedEventHandler(ByVal sender As Object, ByVal e As SetPTZPatrolsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetPTZPatrolCompletedEventHandler(ByVal sender As Object, ByVal e As SetPTZPatrolCompletedEventArgs)
    
    ''' <summary>
    ''' A handler of this type receives a VGPTZComSettings record through e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetComSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetComSettingsCompletedEventArgs)
    
    ''' <summary>
    ''' Its e.Result converts element 0 to Boolean under the same rules as the other Boolean
    ''' results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetComSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As SetComSettingsCompletedEventArgs)
    
End Namespace
