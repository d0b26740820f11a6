Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Runs the remote's main window as the program does, on a UI thread of its own, and hands each
''' window that opens to the test's handler. Message boxes are recorded and closed.
''' </summary>
Public Class Remote
    Public oMain As VGPTZRemote.VGPTZRemote
    Public arrMessages As New List(Of String)
    Private oHandled As New List(Of Form)
    Private oFailure As Exception

    ''' <summary>
    ''' The server the tests run against.
    ''' </summary>
    Public Shared Function Service() As VGPTZRemote.com.garranix.VGPTZService
        Dim oService As New VGPTZRemote.com.garranix.VGPTZService
        oService.Url = "http://127.0.0.1:8001/WELLEFEN/VGPTZ.asmx"
        Return oService
    End Function

    Public Shared Function Control(ByVal oForm As Form, ByVal strName As String) As Control
        Return oForm.Controls.Find(strName, True)(0)
    End Function

    ''' <summary>
    ''' Fills the login dialog and presses OK.
    ''' </summary>
    Public Shared Sub Login(ByVal oLogin As Form, ByVal strUsername As String, ByVal strPassword As String, Optional ByVal strPort As String = "8001")
        Control(oLogin, "txt_ServerPort").Text = strPort
        Control(oLogin, "txt_Username").Text = strUsername
        Control(oLogin, "txt_Password").Text = strPassword
        CType(Control(oLogin, "btn_OK"), Button).PerformClick()
    End Sub

    Public Shared Sub Click(ByVal oForm As Form, ByVal strName As String)
        CType(Control(oForm, strName), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Sets camera nCamera on the server: a Pelco-D camera at address 1 on port nPort, with presets
    ''' given as name;number;dwell;speed, and empties its port file.
    ''' </summary>
    Public Shared Sub SetCamera(ByVal nCamera As Integer, ByVal nPort As Integer, Optional ByVal strPresets As String = "")
        Dim oCam As VGPTZRemote.com.garranix.TSSXMLPTZ = Service().GetPTZs("", "").PTZs(nCamera)
        oCam.DeviceID = 1
        oCam.DeviceProtocol = PTZ.PTZConstants.PROTOCOLPELCOD
        oCam.ComPort = nPort
        oCam.Presets = strPresets
        Service().SetPTZ(nCamera, oCam)
        IO.File.Delete(IO.Path.Combine(Environment.GetEnvironmentVariable("PTZ_SERVER_DIR"), "COM" & nPort))
    End Sub

    ''' <summary>
    ''' The bytes the server sent to a port, once nBytes of them have arrived (or after 10 seconds).
    ''' </summary>
    Public Shared Function PortBytes(ByVal nPort As Integer, ByVal nBytes As Integer) As String
        Dim strFile As String = IO.Path.Combine(Environment.GetEnvironmentVariable("PTZ_SERVER_DIR"), "COM" & nPort)
        Dim dLimit As Date = Now.AddSeconds(10)
        While Now < dLimit AndAlso (Not IO.File.Exists(strFile) OrElse New IO.FileInfo(strFile).Length < nBytes)
            Thread.Sleep(100)
        End While
        If Not IO.File.Exists(strFile) Then Return ""
        Return BitConverter.ToString(IO.File.ReadAllBytes(strFile))
    End Function

    ''' <summary>
    ''' Logs in as admin, selects camera nCamera (its index on the server) and hands the main window
    ''' to oAction, then closes it. The dialogs that open on the way go to oDialog.
    ''' </summary>
    Public Sub RunPanel(ByVal nCamera As Integer, ByVal oAction As Action(Of VGPTZRemote.VGPTZRemote), Optional ByVal oDialog As Action(Of Form) = Nothing)
        Run(IO.Path.Combine(IO.Path.GetTempPath(), "panel-settings.xml"),
            Sub(r, f)
                If TypeOf f Is VGPTZRemote.VGPTZLogin Then
                    Login(f, "admin", "admin")
                ElseIf f Is oMain Then
                    Dim lbCameras As ListBox = Control(f, "lb_Cameras")
                    lbCameras.SelectedItem = lbCameras.Items.Cast(Of VGPTZRemote.LBItem).First(Function(i) i.strKey = CStr(nCamera))
                    oAction(oMain)
                    oMain.Close()
                ElseIf oDialog IsNot Nothing Then
                    oDialog(f)
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Starts the remote with the settings file strSettings and returns once its main window has
    ''' closed. oSetup runs on the new main window before it loads.
    ''' </summary>
    Public Sub Run(ByVal strSettings As String, ByVal oHandler As Action(Of Remote, Form), Optional ByVal oSetup As Action(Of VGPTZRemote.VGPTZRemote) = Nothing)
        Dim oError As Exception = Nothing
        Dim oThread As New Thread(
            Sub()
                Try
                    oMain = New VGPTZRemote.VGPTZRemote
                    oMain.strOptionsFileName = strSettings
                    If oSetup IsNot Nothing Then oSetup(oMain)
                    Dim oTimer As New Windows.Forms.Timer
                    oTimer.Interval = 200
                    AddHandler oTimer.Tick, Sub() Answer(oHandler)
                    oTimer.Start()
                    Application.Run(oMain)
                    oTimer.Dispose()
                    ' Windows left hidden (the login progress window) are disposed here rather
                    ' than by a finalizer, which Mono's forms do not survive.
                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                        oForm.Dispose()
                    Next
                Catch ex As Exception
                    oError = ex
                End Try
            End Sub)
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.Start()
        If Not oThread.Join(60000) Then Throw New TimeoutException("the remote did not close")
        If oError IsNot Nothing Then Throw New Exception("the remote failed", oError)
        If oFailure IsNot Nothing Then Throw New Exception("a window's check failed", oFailure)
    End Sub

    Private Sub Answer(ByVal oHandler As Action(Of Remote, Form))
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not oForm.Visible OrElse oHandled.Contains(oForm) Then Continue For
            If oForm.GetType().Name = "MessageBoxForm" Then
                arrMessages.Add(MessageText(oForm))
                oHandled.Add(oForm)
                oForm.Close()
            ElseIf oFailure IsNot Nothing Then
                ' After a failed check every window closes.
                oForm.Close()
            ElseIf oForm IsNot oMain OrElse oMain.bAuthenticated Then
                oHandled.Add(oForm)
                ' Later, so that a dialog the handler opens does not hold up this timer.
                Dim oAnswered As Form = oForm
                oForm.BeginInvoke(New MethodInvoker(
                    Sub()
                        Try
                            oHandler(Me, oAnswered)
                        Catch ex As Exception
                            ' A failed check ends the run and is raised by Run.
                            If oFailure Is Nothing Then oFailure = ex
                            If oAnswered Is oMain Then oMain.Close() Else oAnswered.DialogResult = DialogResult.Cancel
                        End Try
                    End Sub))
            End If
        Next
    End Sub

    ''' <summary>
    ''' A message box's caption and text (Mono keeps the text in a field of its message box form).
    ''' </summary>
    Private Shared Function MessageText(ByVal oForm As Form) As String
        Dim strText As String = oForm.Text
        For Each oField As Reflection.FieldInfo In oForm.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If oField.FieldType Is GetType(String) Then strText &= "|" & CStr(oField.GetValue(oForm))
        Next
        Return strText
    End Function

End Class
