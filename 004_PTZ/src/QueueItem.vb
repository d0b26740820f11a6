''' <summary>
''' Bundles serial port settings with a data byte array. The only constructor overwrites every
''' field, so the defaults 1, 9600, 8, 0 and 1 never survive construction, and arrData keeps the
''' caller's array reference, not a copy.
''' </summary>
Public Class QueueItem
    Public nComPort As Integer = 1
    Public nBaudRate As Integer = 9600
    Public nDataBits As Integer = 8
    Public nParity As Integer = 0
    Public nStopBits As Integer = 1
    Public arrData() As Byte

    Public Sub New(ByVal nParmComPort As Integer, ByVal nParmBaudRate As Integer, ByVal nParmDataBits As Integer, ByVal nParmParity As Integer, ByVal nParmStopBits As Integer, ByVal arrParmData() As Byte)
        nComPort = nParmComPort
        nBaudRate = nParmBaudRate
        nDataBits = nParmDataBits
        nParity = nParmParity
        nStopBits = nParmStopBits
        arrData = arrParmData
    End Sub
End Class
