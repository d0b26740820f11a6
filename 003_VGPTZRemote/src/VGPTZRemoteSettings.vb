Option Explicit On 

Imports PTZ
Imports PTZ.Class_SunRiseSet
''' <summary>
''' Copies the caller's settings into the controls on load and writes them back only when OK is
''' clicked.
''' </summary>
Public Class VGPTZRemoteSettings

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	''' <summary>
	''' Must be set before the form is shown, because OnLoad reads every field from it.
	''' </summary>
	Public Caller As VGPTZRemote
	Private helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
	Private strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICSERVERSETTINGS
	''' <summary>
	''' Only used to build the city list; the other handlers each create their own instance.
	''' </summary>
	Dim oSR As PTZ.Class_SunRiseSet

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        txt_ServerName.Text = Caller.strServerName
        txt_ServerDesc.Text = Caller.strServerDesc

        ' Add each com port into the drop-down.
        For x As Integer = 1 To 8
            dm_ComPort.Items.Add(CStr(x))
        Next
        ' Force the list to show the current com port.
        Dim index As Integer = dm_ComPort.Items.IndexOf(CStr(Caller.nLocalComPort))
        ' A stored value not in the list leaves the control without a selection.
        If index > -1 Then dm_ComPort.SelectedIndex = index

        ' Setup the supported baud rates.
        dm_BaudRate.Items.Add("9600")
        dm_BaudRate.Items.Add("4800")
        dm_BaudRate.Items.Add("2400")
        ' Force the list to show the current baud rate.
        index = dm_BaudRate.Items.IndexOf(CStr(Caller.nLocalBaudRate))
        If index > -1 Then dm_BaudRate.SelectedIndex = index

        ' Setup the list of data bits size.
        dm_DataBits.Items.Add("8")
        dm_DataBits.Items.Add("7")
        ' Force the list to show the current data bits.
        index = dm_DataBits.Items.IndexOf(CStr(Caller.nLocalDataBits))
        If index > -1 Then dm_DataBits.SelectedIndex = index

        ' Setup the list of parity options.
        Dim strCurrentParity As String
        dm_Parity.Items.Add("None")
        dm_Parity.Items.Add("Odd")
        dm_Parity.Items.Add("Even")
        ' Get the text version of the current parity setting.
        strCurrentParity = ""
        ' Codes 0, 1 and 2 must match the mapping in btn_OK_Click; any other code leaves an empty
        ' string, which selects nothing.
        Select Case Caller.nLocalParity
            Case 0
                strCurrentParity = "None"
            Case 1
                strCurrentParity = "Odd"
            Case 2
                strCurrentParity = "Even"
            Case Else
        End Select
        ' Force the list to show the current parity.
        index = dm_Parity.Items.IndexOf(strCurrentParity)
        If index > -1 Then dm_Parity.SelectedIndex = index

        ' Setup the list of stop bits options.
        dm_StopBits.Items.Add("0")
        dm_StopBits.Items.Add("1")
        dm_StopBits.Items.Add("2")
        ' Force the list to show the current stop bits.
        index = dm_StopBits.Items.IndexOf(CStr(Caller.nLocalStopBits))
        If index > -1 Then dm_StopBits.SelectedIndex = index

        ' Get the current server location settings.
        txt_Location.Text = Caller.strLocalLocation
        txt_Latitude.Text = Caller.nLocalLatitude
        txt_Longitude.Text = Caller.nLocalLongitude

        ' Setup the possible timezones.
        For x As Integer = -12 To 12
            dm_Timezone.Items.Add(CStr(x))
        Next
        ' Select the current timezone.
        index = dm_Timezone.Items.IndexOf(CStr(Caller.nLocalTimeZone))
        If index > -1 Then dm_Timezone.SelectedIndex = index

        ' Set daylight savings option.
        chk_DaylightSavings.Checked = Caller.bLocalDaylightSavings

        ' Set the current server version.
        lbl_Version.Text = lbl_Version.Text & " " & Caller.strServerMajorVersion & "." & Caller.strServerMinorVersion

        ' Setup the sun-rise sun-set class.
        oSR = New PTZ.Class_SunRiseSet

        Dim slt_Cities As New SortedList
        Dim nCounter As Integer
        ' Sort the city list.
        For nCounter = 0 To oSR.m_cNumberCities - 1
            ' The list is keyed by the city's ToString text, so two cities with the same text
            ' would make Add throw.
            slt_Cities.Add(oSR.m_Cities(nCounter).ToString, oSR.m_Cities(nCounter))
        Next
        ' Add a choice of none.
        dm_City.Items.Add("None")
        ' Add the sorted city list to the CB.
        For nCounter = 0 To slt_Cities.Count - 1
            dm_City.Items.Add(slt_Cities.GetByIndex(nCounter))
        Next
        ' Items must stay in insertion order so "None" remains at index 0 ahead of the sorted
        ' cities.
        dm_City.Sorted = False

        ' Select the none entry.
        dm_City.SelectedIndex = 0

        ' Given the current enable setting, set the CheckBox.
        chk_LogEnable.Checked = Caller.bLogEnable

        ' Force the list to show the current log file rollover setting.
        index = dm_LogRollover.Items.IndexOf(Caller.strLogRollover)
        ' The designer supplies DAILY and WEEKLY, and the string match is case-sensitive.
        If index > -1 Then dm_LogRollover.SelectedIndex = index

        ' Given the current enable setting, set the CheckBox.
        chk_LogRemoteAccess.Checked = Caller.bLogRemoteAccess

        ' Given the current enable setting, set the CheckBox.
        chk_LogAutoHome.Checked = Caller.bLogAutoHome

        ' Given the current enable setting, set the CheckBox.
        chk_LogPatrolPresets.Checked = Caller.bLogPatrolPresets

        MyBase.OnLoad(e)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Caller.strServerName = Trim(txt_ServerName.Text)
        Caller.strServerDesc = Trim(txt_ServerDesc.Text)
        ' A list with nothing selected keeps its old value.
        If dm_ComPort.SelectedIndex > -1 Then Caller.nLocalComPort = dm_ComPort.SelectedItem
        If dm_BaudRate.SelectedIndex > -1 Then Caller.nLocalBaudRate = dm_BaudRate.SelectedItem
        If dm_DataBits.SelectedIndex > -1 Then Caller.nLocalDataBits = dm_DataBits.SelectedItem
        ' This mapping must mirror the one in OnLoad; with nothing selected, the parity keeps its
        ' old value.
        Select Case CStr(dm_Parity.SelectedItem)
            Case "None"
                Caller.nLocalParity = 0
            Case "Odd"
                Caller.nLocalParity = 1
            Case "Even"
                Caller.nLocalParity = 2
        End Select
        If dm_StopBits.SelectedIndex > -1 Then Caller.nLocalStopBits = dm_StopBits.SelectedItem
        Caller.strLocalLocation = txt_Location.Text
        Caller.nLocalLatitude = txt_Latitude.Text
        Caller.nLocalLongitude = txt_Longitude.Text
        If dm_Timezone.SelectedIndex > -1 Then Caller.nLocalTimeZone = dm_Timezone.SelectedItem
        Caller.bLocalDaylightSavings = chk_DaylightSavings.Checked

        Caller.bLogEnable = chk_LogEnable.Checked
        If dm_LogRollover.SelectedIndex > -1 Then Caller.strLogRollover = dm_LogRollover.SelectedItem
        Caller.bLogRemoteAccess = chk_LogRemoteAccess.Checked
        Caller.bLogAutoHome = chk_LogAutoHome.Checked
        Caller.bLogPatrolPresets = chk_LogPatrolPresets.Checked

        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written back to Caller on this path.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub img_VGLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles img_VGLogo.Click

    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        Help.ShowHelp(Me, helpfile, HelpNavigator.KeywordIndex, "Server Settings")
    End Sub

    Private Sub btn_City_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_City.Click

        Dim sr As New PTZ.Class_SunRiseSet
        Dim selectedCity As String
        selectedCity = dm_City.SelectedItem.ToString
        ' "None" is the placeholder at index 0 and leaves every field unchanged.
        If selectedCity = "None" Then Exit Sub
        Dim index As Integer
        sr.City = selectedCity
        txt_Location.Text = selectedCity
        txt_Latitude.Text = sr.Latitude
        txt_Longitude.Text = sr.Longitude
        ' Time zones are listed only as whole hours from -12 to 12, so a city zone such as 5.5
        ' gives "5.5", matches no entry and leaves the previous selection.
        index = dm_Timezone.Items.IndexOf(CStr(sr.TimeZone))
        If index > -1 Then dm_Timezone.SelectedIndex = index
        chk_DaylightSavings.Checked = sr.DaySavings
        ' Sunrise and sunset are computed for the local machine's current date.
        Dim dateDay As Date = Now
        sr.DateDay = dateDay
        sr.CalculateSun()
        txt_Sunrise.Text = sr.Sunrise.ToString
        txt_Sunset.Text = sr.Sunset.ToString

    End Sub

    Private Sub btn_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Update.Click
        UpdateSunriseSunset()
    End Sub

    ''' <summary>
    ''' Uses the values shown in the dialog, not the saved ones, so unapplied edits change only the
    ''' displayed times.
    ''' </summary>
    Public Sub UpdateSunriseSunset()

        Dim sr As New PTZ.Class_SunRiseSet

        sr.Latitude = txt_Latitude.Text
        sr.Longitude = txt_Longitude.Text
        sr.TimeZone = dm_Timezone.SelectedItem
        sr.DaySavings = chk_DaylightSavings.Checked
        Dim dateDay As Date = Now
        sr.DateDay = dateDay
        sr.CalculateSun()
        txt_Sunrise.Text = sr.Sunrise.ToString
        txt_Sunset.Text = sr.Sunset.ToString
    End Sub

    Private Sub VGPTZRemoteSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
