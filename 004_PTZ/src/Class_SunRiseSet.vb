''' <summary>
''' Sunrise and sunset for a place and a day, worked out by PTZPatrol.GetSunRiseSet. Longitude is
''' east-positive and TimeZone is whole hours from GMT; DaySavings adds one hour. Setting City to a
''' name from m_Cities fills the place's latitude, longitude, time zone and whether daylight saving
''' is in effect there on DateDay.
''' </summary>
Public Class Class_SunRiseSet

    ''' <summary>
    ''' One entry of the city table; lists show it by its name.
    ''' </summary>
    Public Class SunCity
        Public strName As String
        Public nLatitude As Double
        Public nLongitude As Double
        Public nTimeZone As Integer
        Public bDaySavings As Boolean

        Public Sub New(ByVal strParmName As String, ByVal nParmLatitude As Double, ByVal nParmLongitude As Double, ByVal nParmTimeZone As Integer, ByVal bParmDaySavings As Boolean)
            strName = strParmName
            nLatitude = nParmLatitude
            nLongitude = nParmLongitude
            nTimeZone = nParmTimeZone
            bDaySavings = bParmDaySavings
        End Sub

        Public Overrides Function ToString() As String
            Return strName
        End Function
    End Class

    Public m_Cities() As SunCity = { _
        New SunCity("Amsterdam", 52.37, 4.9, 1, True), _
        New SunCity("Anchorage", 61.22, -149.9, -9, True), _
        New SunCity("Athens", 37.98, 23.73, 2, True), _
        New SunCity("Bangkok", 13.76, 100.5, 7, False), _
        New SunCity("Beijing", 39.9, 116.4, 8, False), _
        New SunCity("Berlin", 52.52, 13.4, 1, True), _
        New SunCity("Boston", 42.36, -71.06, -5, True), _
        New SunCity("Buenos Aires", -34.6, -58.38, -3, False), _
        New SunCity("Cairo", 30.04, 31.24, 2, False), _
        New SunCity("Chicago", 41.88, -87.63, -6, True), _
        New SunCity("Dallas", 32.78, -96.8, -6, True), _
        New SunCity("Denver", 39.74, -104.99, -7, True), _
        New SunCity("Dubai", 25.2, 55.27, 4, False), _
        New SunCity("Helsinki", 60.17, 24.94, 2, True), _
        New SunCity("Hong Kong", 22.32, 114.17, 8, False), _
        New SunCity("Honolulu", 21.31, -157.86, -10, False), _
        New SunCity("Johannesburg", -26.2, 28.05, 2, False), _
        New SunCity("Lagos", 6.52, 3.38, 1, False), _
        New SunCity("London", 51.51, -0.13, 0, True), _
        New SunCity("Los Angeles", 34.05, -118.24, -8, True), _
        New SunCity("Madrid", 40.42, -3.7, 1, True), _
        New SunCity("Mexico City", 19.43, -99.13, -6, False), _
        New SunCity("Miami", 25.76, -80.19, -5, True), _
        New SunCity("Moscow", 55.76, 37.62, 3, False), _
        New SunCity("New York", 40.71, -74.01, -5, True), _
        New SunCity("Oslo", 59.91, 10.75, 1, True), _
        New SunCity("Paris", 48.86, 2.35, 1, True), _
        New SunCity("Phoenix", 33.45, -112.07, -7, False), _
        New SunCity("Rome", 41.9, 12.5, 1, True), _
        New SunCity("Salt Lake City", 40.76, -111.89, -7, True), _
        New SunCity("San Francisco", 37.77, -122.42, -8, True), _
        New SunCity("Sao Paulo", -23.55, -46.63, -3, False), _
        New SunCity("Seattle", 47.61, -122.33, -8, True), _
        New SunCity("Seoul", 37.57, 126.98, 9, False), _
        New SunCity("Singapore", 1.35, 103.82, 8, False), _
        New SunCity("Stockholm", 59.33, 18.07, 1, True), _
        New SunCity("Sydney", -33.87, 151.21, 10, True), _
        New SunCity("Tokyo", 35.68, 139.69, 9, False), _
        New SunCity("Toronto", 43.65, -79.38, -5, True), _
        New SunCity("Washington", 38.91, -77.04, -5, True)}
    Public m_cNumberCities As Integer = m_Cities.Length

    Public Latitude As Double = 51.51
    Public Longitude As Double = 0
    Public TimeZone As Integer = 0
    Public DaySavings As Boolean = False
    Public DateDay As Date = Today
    Public Sunrise As Date
    Public Sunset As Date
    Private strCity As String = ""

    ''' <summary>
    ''' A name not in the table changes nothing but the name.
    ''' </summary>
    Public Property City() As String
        Get
            Return strCity
        End Get
        Set(ByVal Value As String)
            strCity = Value
            For Each oCity As SunCity In m_Cities
                If StrComp(oCity.strName, Value, CompareMethod.Text) = 0 Then
                    Latitude = oCity.nLatitude
                    Longitude = oCity.nLongitude
                    TimeZone = oCity.nTimeZone
                    DaySavings = oCity.bDaySavings AndAlso DaySavingsInEffect(oCity)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' The rules of the table's cities that keep daylight saving: United States and Canada (zones
    ''' west of GMT) from the second Sunday of March to the first Sunday of November, Sydney (south
    ''' of the equator) from the first Sunday of October to the first Sunday of April, Europe from
    ''' the last Sunday of March to the last Sunday of October.
    ''' </summary>
    Private Function DaySavingsInEffect(ByVal oCity As SunCity) As Boolean
        Dim dDay As Date = DateDay.Date
        If oCity.nTimeZone < 0 Then Return dDay >= SundayFrom(3, 8) AndAlso dDay < SundayFrom(11, 1)
        If oCity.nLatitude < 0 Then Return dDay >= SundayFrom(10, 1) OrElse dDay < SundayFrom(4, 1)
        Return dDay >= SundayFrom(3, 25) AndAlso dDay < SundayFrom(10, 25)
    End Function

    ''' <summary>
    ''' The first Sunday on or after the given day of DateDay's year.
    ''' </summary>
    Private Function SundayFrom(ByVal nMonth As Integer, ByVal nDay As Integer) As Date
        Dim dFrom As New Date(DateDay.Year, nMonth, nDay)
        Return dFrom.AddDays((7 - dFrom.DayOfWeek) Mod 7)
    End Function

    ''' <summary>
    ''' Sets Sunrise and Sunset to their local times on DateDay. Where GetSunRiseSet gives no time
    ''' (too near a pole) they stay at midnight.
    ''' </summary>
    Public Sub CalculateSun()
        Dim oPatrol As New PTZPatrol
        Dim nZone As Integer = TimeZone + IIf(DaySavings, 1, 0)
        Sunrise = TimeOnDay(oPatrol.GetSunRiseSet(Latitude, Longitude, nZone, "R", DateDay.Year, DateDay.Month, DateDay.Day))
        Sunset = TimeOnDay(oPatrol.GetSunRiseSet(Latitude, Longitude, nZone, "S", DateDay.Year, DateDay.Month, DateDay.Day))
    End Sub

    Private Function TimeOnDay(ByVal strTime As String) As Date
        Dim strParts() As String = Split(strTime, ":")
        If UBound(strParts) <> 1 OrElse Not IsNumeric(strParts(0)) OrElse Not IsNumeric(strParts(1)) Then Return DateDay.Date
        Return DateDay.Date.AddMinutes(CInt(strParts(0)) * 60 + CInt(strParts(1)))
    End Function

End Class
