' Holds the process-wide serial, server, location and logging settings as module fields, queues
' outgoing byte commands for a serial port and appends lines to a rolling log file. SendCommand
' only enqueues; a timer started by the module constructor drains the queue on a thread-pool
' thread every 250 ms and passes each item to DoSendCommand. DoSendCommand uses SerialWrapper's
' native calls to create a serial object, open the port, configure it, write the bytes, then close
' and free it. PTZ_Settings copies the settings fields to and from an XML file through the
' all-string PTZSettings class, and the module's Load and Save delegate to it. WriteLog picks a
' daily or weekly file from the current date and appends one line to it under a lock.
Imports System.Threading
Imports System.Runtime.InteropServices

''' <summary>
''' Every field here is shared by the whole process. PTZ_Settings.Load overwrites the serial,
''' server, location and logging fields in place, so code that reads them after a successful Load
''' sees the file's values.
''' </summary>
Public Module PTZ
    Public nDeviceID As Integer = 1
    Public nDeviceProtocol As Integer = 1
    ''' <summary>
    ''' Save writes these five serial values and Load reads them back. Their defaults of 1, 9600, 8,
    ''' 0 and 1 match the defaults in PTZSettings.
    ''' </summary>
    Public nPTZComPort As Integer = 1
    Public nPTZBaudRate As Integer = 9600
    Public nPTZDataBits As Integer = 8
    Public nPTZParity As Integer = 0
    Public nPTZStopBits As Integer = 1
    Public bResumePattern As Boolean = True
    Public bResumed As Boolean = False
    Public nResumeDelay As Integer = 30
    Public nIdleSecs As Integer = 0
    ''' <summary>
    ''' Holds the native serial object pointer only between CreateSerial and DeleteSerial inside
    ''' DoSendCommand; outside a send it points to an object that has already been freed.
    ''' </summary>
    Public se As IntPtr
    Public sw As New SerialWrapper
    Private qCommand As Collections.Queue
    Private bSending As Boolean = False
    Private tm_CommandQueue As System.Timers.Timer
    Public strPathPrefix As String = ""
    ''' <summary>
    ''' Evaluated once, when the module's fields are initialised and strPathPrefix is still "", so
    ''' assigning strPathPrefix later does not change this file name.
    ''' </summary>
    Public strComSettingsFileName As String = strPathPrefix + "VGPTZCOM.XML"
    Public strServerName As String = "PTZ Pro Server"
    Public strServerDesc As String = ""
    Public strPTZLocation As String = "London"
    Public nPTZLatitude As Double = 51
    Public nPTZLongitude As Double = 0
    Public nPTZTimeZone As Integer = 0
    Public bPTZDaylightSavings As Boolean = False

    'Logging
    Public objLogFileLock As String = "LOG"
    ''' <summary>
    ''' WriteLog builds each file name as this prefix, "-", the date header and ".TXT"; with weekly
    ''' rollover in week 7, the name is PTZPROLOG- followed by the four-digit year, WEEK07 and .TXT.
    ''' </summary>
    Public strLogFilePath As String = "PTZPROLOG"
    ''' <summary>
    ''' WriteLog appends this value only when its caller passes bIncludeIP = True, and it uses
    ''' whatever was last assigned here, not an address taken from the call.
    ''' </summary>
    Public strLastIP As String = "127.0.0.1"
    Public bLogEnable As Boolean = True
    ''' <summary>
    ''' WriteLog tests only for the exact string "DAILY"; WEEKLY, lower-case "daily" or any other
    ''' value all give weekly files.
    ''' </summary>
    Public strLogRollover As String = "WEEKLY"
    Public bLogRemoteAccess As Boolean = True
    Public bLogAutoHome As Boolean = True
    Public bLogPatrolPresets As Boolean = False

    ''' <summary>
    ''' The protocol codes of PTZConstants, by name.
    ''' </summary>
    Public Enum Protocol
        Pelco_P = PTZConstants.PROTOCOLPELCOP
        Pelco_D = PTZConstants.PROTOCOLPELCOD
        PSD = PTZConstants.PROTOCOLCTNCOM
    End Enum

    ''' <summary>
    ''' Runs once, before the first use of any module member, so the queue and timer exist before
    ''' any SendCommand call can enqueue.
    ''' </summary>
    Sub New()

        ' The web service's threads enqueue while the timer's thread dequeues.
        qCommand = Collections.Queue.Synchronized(New Collections.Queue)
        tm_CommandQueue = New System.Timers.Timer

        ' set up the timer
        AddHandler tm_CommandQueue.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf TimerEventProcessor)
        tm_CommandQueue.AutoReset = True
        ' With AutoReset set, Elapsed fires every 250 ms for the life of the process, and a new
        ' tick can start while an earlier one is still sending.
        tm_CommandQueue.Interval = 250
        tm_CommandQueue.Enabled = True
        tm_CommandQueue.Start()

    End Sub
    ''' <summary>
    ''' Returns at once. Each queued item carries its own port and line settings, so commands for
    ''' different ports can sit in one queue. The bytes go out on a later tick, up to 250 ms later
    ''' plus the time needed to send everything queued ahead of them.
    ''' </summary>
    Public Sub SendCommand(ByVal nParmComPort As Integer, ByVal nParmBaudRate As Integer, ByVal nParmDataBits As Integer, ByVal nParmParity As Integer, ByVal nParmStopBits As Integer, ByVal arrParmData() As Byte)
        qCommand.Enqueue(New QueueItem(nParmComPort, nParmBaudRate, nParmDataBits, nParmParity, nParmStopBits, arrParmData))
    End Sub
    ''' <summary>
    ''' Elapsed fires on a thread-pool thread every 250 ms whether or not the previous tick has
    ''' returned. The bSending flag, tested and set under one lock, stops a second tick from
    ''' draining the queue while an earlier tick is still sending, so commands go out one at a time
    ''' and in queue order. A command that fails is dropped and the next tick goes on.
    ''' </summary>
    Private Sub TimerEventProcessor(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        SyncLock tm_CommandQueue
            If bSending = True Then
                Exit Sub
            Else
                bSending = True
            End If
        End SyncLock
        Try
            ' Only this loop dequeues, and only one tick can be inside it, so a non-zero Count
            ' guarantees that the following Dequeue finds an item.
            While qCommand.Count > 0
                DoSendCommand(CType(qCommand.Dequeue, QueueItem))
                ' Leaves at least 50 ms between one send and the next. Because a tick loops until
                ' the queue is empty, a burst of ten commands goes out within a single tick and
                ' takes at least 500 ms plus the send time.
                Thread.Sleep(50)
            End While
        Finally
            ' Without the Finally, an exception from DoSendCommand would leave bSending True, and
            ' every later tick would exit at once while the queue kept growing.
            bSending = False
        End Try
    End Sub
    ''' <summary>
    ''' Always writes the line to debug output. The line goes to the file only when bLogEnable is
    ''' True. Neither string is changed even though both are passed ByRef. The file line places
    ''' strIP directly after strContext with no separator.
    ''' </summary>
    Public Function WriteLog(ByRef strContext As String, ByRef strText As String, Optional ByVal bIncludeIP As Boolean = False)
        Dim dateNow As Date = Now()
        System.Diagnostics.Debug.WriteLine(dateNow.ToShortDateString + " " + dateNow.ToLongTimeString + " - " + strContext + " - " + strText)
        ' Day converts to its decimal string, and the check below pads one-digit values, so day 5
        ' becomes "05" while day 15 stays "15".
        Dim strReadDay As String = dateNow.Day
        If Len(strReadDay) = 1 Then
            strReadDay = "0" + strReadDay
        End If
        Dim strReadMonth As String = dateNow.Month
        If Len(strReadMonth) = 1 Then
            strReadMonth = "0" + strReadMonth
        End If
        ' Counts the Sunday week boundaries between 1 January and today, then adds 1 so that the
        ' first, possibly partial, week is 1. In a year whose 1 January is a Wednesday, day 10
        ' crosses one Sunday (day 5), which gives week 2 and the string "02".
        Dim strReadWeek As String = CStr((DateDiff(DateInterval.WeekOfYear, CDate("1/1/" & dateNow.Year), dateNow, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1))
        If Len(strReadWeek) = 1 Then
            strReadWeek = "0" + strReadWeek
        End If
        Dim strHeader As String
        If strLogRollover = "DAILY" Then
            ' Month, then day, then year, with no separators: month 3 and day 5 give "0305"
            ' followed by the four-digit year.
            strHeader = strReadMonth + strReadDay & dateNow.Year
        Else
            strHeader = dateNow.Year & "WEEK" & strReadWeek
        End If
        If bLogEnable = True Then
            ' Every WriteLog call locks the same object, so lines written by different threads do
            ' not interleave in the file.
            SyncLock objLogFileLock
                ' Any failure to create, open or write the file is swallowed. The caller gets no
                ' signal, and the line is lost apart from the debug output already written.
                Try
                    ' flag so that we don't re-loop if we have an error
                    Dim bLogFileWriteError As Boolean = True
                    ' create a new file system object
                    Dim fsoLogFileSystemObject As New Scripting.FileSystemObjectClass
                    ' set up the required file
                    Dim strRequiredFile As String
                    strRequiredFile = strLogFilePath + "-" + strHeader + ".TXT"
                    ' open the file
                    Dim tsLogFileTextStream As Scripting.TextStream
                    ' The create flag True makes the file on the first write of a new day or week.
                    tsLogFileTextStream = fsoLogFileSystemObject.OpenTextFile(strRequiredFile, Scripting.IOMode.ForAppending, True)
                    Dim strIP As String = ""
                    If bIncludeIP = True Then
                        strIP = strLastIP
                    End If
                    tsLogFileTextStream.Write(dateNow.ToShortDateString + " " + dateNow.ToLongTimeString + " " + strContext + strIP + " - " + strText + vbCrLf)
                    ' close the file we have just written to
                    tsLogFileTextStream.Close()
                Catch
                    ' do nothing
                End Try
            End SyncLock
        End If
    End Function
    ''' <summary>
    ''' Called only from the timer loop while bSending is set, so two sends never overlap and the
    ''' shared se field is not replaced during a send. The port is opened and closed for every
    ''' command and is not held between commands.
    ''' </summary>
    Sub DoSendCommand(ByVal oItem As QueueItem)
        Dim nNumStopBits As Integer
        Dim nNumBytes As Integer

        se = SerialWrapper.CreateSerial()

        ' The port number is appended to "COM", so nComPort 3 opens "COM3".
        SerialWrapper.Open(se, "COM" & oItem.nComPort, 0, 0, 1)

        nNumStopBits = 0
        ' Maps the stored stop-bits setting to the value passed to Setup: 1 gives 0, 2 gives 2,
        ' and 0 or any other value leaves the preset 0.
        Select Case oItem.nStopBits
            Case 0
            Case 1 : nNumStopBits = 0
            Case 2 : nNumStopBits = 2
        End Select

        SerialWrapper.Setup(se, oItem.nBaudRate, oItem.nDataBits, oItem.nParity, nNumStopBits)

        ' UBound is the last index, so a 7-byte command with UBound 6 sends 7 bytes. An empty
        ' array has UBound -1 and sends 0 bytes. A Nothing array throws here, before the write and
        ' before the port is closed.
        nNumBytes = UBound(oItem.arrData) + 1

        ' Passes null pointers for the written-count and overlapped arguments, so the number of
        ' bytes actually written is not reported back.
        SerialWrapper.Write(se, oItem.arrData, nNumBytes, IntPtr.Zero, IntPtr.Zero, 800000)

        ' Close runs on the object before DeleteSerial frees it; reversing the two would call into
        ' an object that has already been freed.
        SerialWrapper.Close(se)
        SerialWrapper.DeleteSerial(se)

        ' Each command that gets through the write sets the idle counter back to 0 and clears
        ' bResumed.
        nIdleSecs = 0
        bResumed = False

    End Sub
    ''' <summary>
    ''' Both version getters return the PTZConstants values unchanged.
    ''' </summary>
    Public Function GetMajorVersion() As String
        Return PTZConstants.PTZMAJORVERSION
    End Function
    Public Function GetMinorVersion() As String
        Return PTZConstants.PTZMINORVERSION
    End Function
    ''' <summary>
    ''' PTZ_Settings.Load swallows its own errors and returns False. A missing or unreadable file
    ''' leaves the current module values in place.
    ''' </summary>
    Public Function Load() As Boolean
        Dim oPTZSettings As New PTZ_Settings
        Return oPTZSettings.Load()
    End Function
    ''' <summary>
    ''' Writes the current module values. PTZ_Settings.Save does the work under its shared lock and
    ''' returns False on any error.
    ''' </summary>
    Public Function Save() As Boolean
        Dim oPTZSettings As New PTZ_Settings
        Return oPTZSettings.Save()
    End Function
End Module

''' <summary>
''' Binds to C++ member functions exported by Serial.dll through their decorated entry-point names,
''' using the thiscall convention. Each call takes the pointer returned by CreateSerial as its first
''' argument, this. The module uses only CreateSerial, Open, Setup, the byte-array Write, Close and
''' DeleteSerial.
''' </summary>
Public Class SerialWrapper

    ' Create related declarations
    Public Declare Function CreateSerial Lib "Serial.dll" () As IntPtr
    Public Declare Sub DeleteSerial Lib "Serial.dll" (ByVal instance As IntPtr)

    ' Interface declarations
    <DllImport("Serial.dll", EntryPoint:="?Test@CSerial@@QAEXXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Test(ByVal this As IntPtr) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?CheckPort@CSerial@@QAE?AW4EPort@1@PBD@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function CheckPort(ByVal this As IntPtr, ByVal lpszDevice As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?Open@CSerial@@UAEJPBDKK_N@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Open(ByVal this As IntPtr, ByVal lpszDevice As String, ByVal dwInQueue As Integer, ByVal dwOutQueue As Integer, ByVal fOverlapped As Integer) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?Close@CSerial@@UAEJXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Close(ByVal this As IntPtr) As Integer
    End Function
    ''' <summary>
    ''' The native enum parameters are passed as plain Integers. DoSendCommand hands over the stored
    ''' baud rate, data bits and parity as they are, along with its mapped stop-bits value.
    ''' </summary>
    <DllImport("Serial.dll", EntryPoint:="?Setup@CSerial@@UAEJW4EBaudrate@1@W4EDataBits@1@W4EParity@1@W4EStopBits@1@@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Setup(ByVal this As IntPtr, ByVal nBaudRate As Integer, ByVal nDataBits As Integer, ByVal nParity As Integer, ByVal nStopBits As Integer) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?SetEventChar@CSerial@@UAEJE_N@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function SetEventChar(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?SetMask@CSerial@@UAEJK@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function SetMask(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?WaitEvent@CSerial@@UAEJPAU_OVERLAPPED@@K@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function WaitEvent(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?CheckRequirements@CSerial@@IBEXPAU_OVERLAPPED@@K@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function CheckRequirements(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?CancelCommIo@CSerial@@IAEHXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function CancelCommIo(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?SetupHandshaking@CSerial@@UAEJW4EHandshake@1@@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function SetupHandshaking(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?SetupReadTimeouts@CSerial@@UAEJW4EReadTimeout@1@@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function SetupReadTimeouts(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetBaudrate@CSerial@@UAE?AW4EBaudrate@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetBaudrate(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetDataBits@CSerial@@UAE?AW4EDataBits@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetDataBits(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetParity@CSerial@@UAE?AW4EParity@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetParity(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetStopBits@CSerial@@UAE?AW4EStopBits@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetStopBits(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetEventMask@CSerial@@UAEKXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetEventMask(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetEventChar@CSerial@@UAEEXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetEventChar(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetHandshaking@CSerial@@UAE?AW4EHandshake@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetHandshaking(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    ''' <summary>
    ''' The Byte array is marshalled as a pointer to its first element, and nLen bytes are read from
    ''' that pointer, so nLen must not exceed the array length.
    ''' </summary>
    <DllImport("Serial.dll", EntryPoint:="?Write@CSerial@@UAEJPBXIPAKPAU_OVERLAPPED@@K@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Write(ByVal this As IntPtr, ByVal arrData() As Byte, ByVal nLen As Integer, ByVal pdwWritten As IntPtr, ByVal lpOverlapped As IntPtr, ByVal dwTimeout As Integer) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?Write@CSerial@@UAEJPBDPAKPAU_OVERLAPPED@@K@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Write(ByVal this As IntPtr, ByVal pString As String, ByVal pdwWritten As IntPtr, ByVal lpOverlapped As IntPtr, ByVal dwTimeout As Integer) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?Read@CSerial@@UAEJPAXIPAKPAU_OVERLAPPED@@K@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Read(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?Purge@CSerial@@QAEJXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Purge(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?Break@CSerial@@QAEJXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Break(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetEventType@CSerial@@QAE?AW4EEvent@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetEventType(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetError@CSerial@@QAE?AW4EError@1@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetError(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetCTS@CSerial@@QAE_NXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetCTS(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetDSR@CSerial@@QAE_NXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetDSR(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetRing@CSerial@@QAE_NXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetRing(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="?GetRLSD@CSerial@@QAE_NXZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function GetRLSD(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="??0CSerial@@QAE@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Construct(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="??_GCSerial@@UAEPAXI@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function ScalarDeletingDestructor(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="??_ECSerial@@UAEPAXI@Z", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function VectorDeletingDestructor(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="??1CSerial@@UAE@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function Destruct(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function
    <DllImport("Serial.dll", EntryPoint:="??0CDCB@CSerial@@QAE@XZ", CallingConvention:=CallingConvention.ThisCall)>
    Public Shared Function ConstructDCB(ByVal this As IntPtr, ByVal s As String) As Integer
    End Function

End Class

''' <summary>
''' Every field is a string, so the XML file holds plain text values. Save fills these fields
''' through implicit conversions, and Load parses them back with CInt, CDbl and CBool. An element
''' missing from the file leaves the field at its default here.
''' </summary>
Public Class PTZSettings
    <Xml.Serialization.XmlElement(DataType:="string")> Public ComPort As String = "1"
    <Xml.Serialization.XmlElement(DataType:="string")> Public BaudRate As String = "9600"
    <Xml.Serialization.XmlElement(DataType:="string")> Public DataBits As String = "8"
    <Xml.Serialization.XmlElement(DataType:="string")> Public Parity As String = "0"
    <Xml.Serialization.XmlElement(DataType:="string")> Public StopBits As String = "1"
    <Xml.Serialization.XmlElement(DataType:="string")> Public ServerName As String = "PTZ Pro Server"
    <Xml.Serialization.XmlElement(DataType:="string")> Public ServerDesc As String = ""
    <Xml.Serialization.XmlElement(DataType:="string")> Public [Location] As String = "London"
    <Xml.Serialization.XmlElement(DataType:="string")> Public Latitude As String = "56"
    <Xml.Serialization.XmlElement(DataType:="string")> Public Longitude As String = "0"
    <Xml.Serialization.XmlElement(DataType:="string")> Public Timezone As String = "0"
    <Xml.Serialization.XmlElement(DataType:="string")> Public DaylightSavings As String = "False"
    <Xml.Serialization.XmlElement(DataType:="string")> Public LogEnable As String = "True"
    <Xml.Serialization.XmlElement(DataType:="string")> Public LogRollover As String = "DAILY"
    <Xml.Serialization.XmlElement(DataType:="string")> Public LogRemoteAccess As String = "True"
    <Xml.Serialization.XmlElement(DataType:="string")> Public LogAutoHome As String = "True"
    <Xml.Serialization.XmlElement(DataType:="string")> Public LogPatrolPresets As String = "False"
End Class

''' <summary>
''' Moves the settings fields between the PTZ module and the file named by
''' PTZ.strComSettingsFileName. A new instance is created for each call and holds no state of its
''' own.
''' </summary>
Public Class PTZ_Settings

    ''' <summary>
    ''' Every caller makes its own PTZ_Settings, so the writers share one lock.
    ''' </summary>
    Private Shared objFileLock As New Object

    ''' <summary>
    ''' Returns True only when serialisation and Close both complete inside the lock. A file that
    ''' cannot be created or written makes it return False.
    ''' </summary>
    Public Function Save() As Boolean

        SyncLock objFileLock

            'Serialize object to a text file
            Try

                Dim objXMLSerializer As New Xml.Serialization.XmlSerializer(GetType(PTZSettings))
                ' Creates the file, or overwrites it, so each Save replaces the whole previous
                ' content. A name with no directory resolves against the process's current
                ' directory.
                Dim objStreamWriter As New IO.StreamWriter(PTZ.strComSettingsFileName)
                Dim Settings As New PTZSettings
                ' Numbers and booleans become strings implicitly: a latitude of 51.0 is written as
                ' "51", and True becomes "True", which CBool reads back on Load.
                Settings.ComPort = PTZ.nPTZComPort
                Settings.BaudRate = PTZ.nPTZBaudRate
                Settings.DataBits = PTZ.nPTZDataBits
                Settings.Parity = PTZ.nPTZParity
                Settings.StopBits = PTZ.nPTZStopBits
                Settings.ServerName = PTZ.strServerName
                Settings.ServerDesc = PTZ.strServerDesc
                Settings.Location = PTZ.strPTZLocation
                Settings.Latitude = PTZ.nPTZLatitude
                Settings.Longitude = PTZ.nPTZLongitude
                Settings.Timezone = PTZ.nPTZTimeZone
                Settings.DaylightSavings = PTZ.bPTZDaylightSavings
                Settings.LogEnable = PTZ.bLogEnable
                Settings.LogRollover = PTZ.strLogRollover
                Settings.LogRemoteAccess = PTZ.bLogRemoteAccess
                Settings.LogAutoHome = PTZ.bLogAutoHome
                Settings.LogPatrolPresets = PTZ.bLogPatrolPresets
                objXMLSerializer.Serialize(objStreamWriter, Settings)
                objStreamWriter.Close()

            Catch exError As Exception

                Return False

            End Try

        End SyncLock
        Return True

    End Function
    ''' <summary>
    ''' Not taken under objFileLock. It returns False without changing anything when the file is
    ''' missing, because the FileStream constructor throws before any field is assigned.
    ''' </summary>
    Public Function Load() As Boolean

        Dim objFileStream As IO.FileStream = Nothing
        'Deserialize text file to a new object.
        Try

            objFileStream = New IO.FileStream(PTZ.strComSettingsFileName, IO.FileMode.Open)
            Dim objXMLSerializer As New Xml.Serialization.XmlSerializer(GetType(PTZSettings))
            ' A well-formed file that lacks some elements still deserialises. Those fields keep
            ' the PTZSettings defaults, and the lines below copy those defaults into the module.
            Dim objSettings As PTZSettings = CType(objXMLSerializer.Deserialize(objFileStream), PTZSettings)
            ' Fields are copied one at a time in this order. A value that fails to convert, such
            ' as "abc" for Timezone, throws after the earlier fields have already been updated,
            ' and the later fields keep their old values.
            PTZ.nPTZComPort = CInt(objSettings.ComPort)
            PTZ.nPTZBaudRate = CInt(objSettings.BaudRate)
            PTZ.nPTZDataBits = CInt(objSettings.DataBits)
            PTZ.nPTZParity = CInt(objSettings.Parity)
            PTZ.nPTZStopBits = CInt(objSettings.StopBits)
            PTZ.strServerName = objSettings.ServerName
            PTZ.strServerDesc = objSettings.ServerDesc
            PTZ.strPTZLocation = objSettings.Location
            PTZ.nPTZLatitude = CDbl(objSettings.Latitude)
            PTZ.nPTZLongitude = CDbl(objSettings.Longitude)
            PTZ.nPTZTimeZone = CInt(objSettings.Timezone)
            PTZ.bPTZDaylightSavings = CBool(objSettings.DaylightSavings)
            PTZ.bLogEnable = CBool(objSettings.LogEnable)
            ' Copied without checking. Any value other than the exact string "DAILY" makes
            ' WriteLog produce weekly files.
            PTZ.strLogRollover = objSettings.LogRollover
            PTZ.bLogRemoteAccess = CBool(objSettings.LogRemoteAccess)
            PTZ.bLogAutoHome = CBool(objSettings.LogAutoHome)
            PTZ.bLogPatrolPresets = CBool(objSettings.LogPatrolPresets)
            objFileStream.Close()

        Catch exError As Exception

            ' Handle exception here
            If objFileStream IsNot Nothing Then objFileStream.Close()
            ' The stream is closed on the error path as well as on success, so a failed Load does
            ' not keep the settings file open for the next Save.
            Return False

        End Try
        Return True

    End Function
End Class
