Imports System.IO
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The remote's start and login, against the running server.
''' </summary>
Public Class LoginTests

    ''' <summary>
    ''' Deletes the temp settings file, which is a no-op when it is absent, so each run starts
    ''' without saved servers or options.
    ''' </summary>
    Private Shared Function SettingsFile() As String
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "remote-settings.xml")
        File.Delete(strFile)
        Return strFile
    End Function

    <Fact>
    Public Sub AdminLogsInAndFillsEverything()
        ' This single patrol replaces the server's patrol list, so the remote must load exactly
        ' one, named Round, with ActiveHours 7.
        Dim oPatrols As New VGPTZRemote.com.garranix.TSSXMLPTZPatrols
        Dim oPatrol As New VGPTZRemote.com.garranix.TSSXMLPTZPatrol
        oPatrol.ActiveHours = 7
        oPatrol.Presets = "2|Round|Perimeter|False|True|30|Door;3;5;100"
        oPatrols.PTZPatrols = {oPatrol}
        oPatrols.Count = 1
        Remote.Service().SetPTZPatrols(oPatrols)
        Dim oRemote As New Remote
        oRemote.Run(SettingsFile(),
            Sub(r, f)
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then
                    Remote.Login(f, "admin", "admin")
                ElseIf f Is r.oMain Then
                    Assert.Equal(32, CType(Remote.Control(f, "lb_Cameras"), ListBox).Items.Count)
                    f.Close()
                End If
            End Sub)
        Dim oMain As VGPTZRemote.VGPTZRemote = oRemote.oMain
        Assert.True(oMain.bAuthenticated)
        ' admin is entry 0 of the server's user list.
        Assert.Equal(0, oMain.nUser)
        Assert.Equal(32, oMain.objCams.Size)
        Assert.Equal(Remote.Service().GetPTZs("", "").PTZs(0).Name, oMain.objCams(0).strName)
        Assert.Equal(Remote.Service().GetPTZUsers("admin", "admin").Count, oMain.objUsers.Size)
        Assert.Equal(1, oMain.objPatrols.Size)
        Assert.Equal("Round", oMain.objPatrols(0).strName)
        Assert.Equal(7, oMain.objPatrols(0).nActiveHours)
        Assert.Equal(Remote.Service().GetComSettings(0).ServerName, oMain.strServerName)
        Assert.Equal("16", oMain.strServerMinorVersion)
        ' No message box appeared during the admin login.
        Assert.Empty(oRemote.arrMessages)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Dim oRemote As New Remote
        oRemote.Run(SettingsFile(),
            Sub(r, f)
                ' The username uses a different letter case and the password is wrong, and the
                ' server refuses the login.
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then Remote.Login(f, "Admin", "wrong")
            End Sub)
        Assert.False(oRemote.oMain.bAuthenticated)
        ' The cameras are still loaded after the refused login, unlike the test below, where no
        ' server answers and none load.
        Assert.Equal(32, oRemote.oMain.objCams.Size)
        Assert.Contains(oRemote.arrMessages, Function(m) m.Contains("Incorrect Username or Password"))
    End Sub

    <Fact>
    Public Sub NoServerCannotBeContacted()
        Dim oRemote As New Remote
        oRemote.Run(SettingsFile(),
            Sub(r, f)
                ' Port 8999 is used instead of 8001, so the login finds no server there.
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then Remote.Login(f, "admin", "admin", "8999")
            End Sub)
        Assert.False(oRemote.oMain.bAuthenticated)
        Assert.Equal(0, oRemote.oMain.objCams.Size)
        Assert.Contains(oRemote.arrMessages, Function(m) m.Contains("PTZ Pro Server could not be contacted"))
    End Sub

    <Fact>
    Public Sub ServerVersionsCompareAsNumbers()
        ' Versions compare as numbers. As text, "9" would sort after "16", yet 1.9 fails, 1.16
        ' passes, and 2.0 passes on its higher major number.
        Using oMain As New VGPTZRemote.VGPTZRemote
            oMain.strServerMajorVersion = "1"
            oMain.strServerMinorVersion = "9"
            Assert.False(oMain.CheckServerVersion())
            oMain.strServerMinorVersion = "16"
            Assert.True(oMain.CheckServerVersion())
            oMain.strServerMajorVersion = "2"
            oMain.strServerMinorVersion = "0"
            Assert.True(oMain.CheckServerVersion())
        End Using
    End Sub

    <Fact>
    Public Sub ListItemsWithTheSameSortNumberAreEqual()
        ' Door and Yard differ in name and key but share the sort value "5", so CompareTo gives 0.
        Assert.Equal(0, New VGPTZRemote.LBItem("Door", "1", "5").CompareTo(New VGPTZRemote.LBItem("Yard", "2", "5")))
    End Sub

    <Fact>
    Public Sub SettingsFileFailuresAreReported()
        Dim strSettings As String = SettingsFile()
        Using oMain As New VGPTZRemote.VGPTZRemote
            ' A folder where the file should be cannot be written.
            oMain.strOptionsFileName = Path.GetTempPath()
            ' Saving to a folder path fails, and Save returns False rather than throwing.
            Assert.False(New VGPTZRemote.PTZRemote_Settings().Save(oMain))
            ' An unclosed root element makes the file unreadable, so Load returns False.
            File.WriteAllText(strSettings, "<PTZRemoteSettings>")
            oMain.strOptionsFileName = strSettings
            Assert.False(New VGPTZRemote.PTZRemote_Settings().Load(oMain))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsWrittenAtCloseAreReadAtNextStart()
        Dim strSettings As String = SettingsFile()
        Dim oFirst As New Remote
        oFirst.Run(strSettings,
            Sub(r, f)
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then
                    Remote.Login(f, "admin", "admin")
                ElseIf f Is r.oMain Then
                    f.Close()
                End If
            End Sub,
            Sub(m)
                ' oSetup runs before the main window loads, so this auto-login server is already
                ' in arrServers when the settings are written at close.
                Dim oServer As New PTZ.PTZServer
                oServer.SetServer("Site", "Main site", "127.0.0.1", "8001", True)
                oServer.SetAutoLogin(True, "admin", "admin")
                m.arrServers.Add(oServer)
            End Sub)
        Assert.True(File.Exists(strSettings))

        Dim oSecond As New Remote
        Dim strListed As String = ""
        oSecond.Run(strSettings,
            Sub(r, f)
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then
                    ' The saved default server fills the dialog, auto-login included.
                    strListed = Remote.Control(f, "cmb_Server").Text & "," & Remote.Control(f, "txt_Username").Text
                    ' OK is pressed without typing anything, so the login rests on the auto-login
                    ' credentials read back from the saved settings.
                    CType(Remote.Control(f, "btn_OK"), Button).PerformClick()
                ElseIf f Is r.oMain Then
                    f.Close()
                End If
            End Sub)
        Assert.Equal("Site,admin", strListed)
        Assert.True(oSecond.oMain.bAuthenticated)
        ' The reloaded server keeps its description and its default flag.
        Dim oServerBack As PTZ.PTZServer = oSecond.oMain.arrServers(0)
        Assert.Equal("Main site", oServerBack.strDescription)
        Assert.True(oServerBack.bDefault)
        Assert.Equal("admin", oSecond.oMain.strAutoLoginUsername)
    End Sub

End Class
