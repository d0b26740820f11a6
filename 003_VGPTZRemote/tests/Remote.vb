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
    End Sub

    Private Sub Answer(ByVal oHandler As Action(Of Remote, Form))
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not oForm.Visible OrElse oHandled.Contains(oForm) Then Continue For
            If oForm.GetType().Name = "MessageBoxForm" Then
                arrMessages.Add(MessageText(oForm))
                oHandled.Add(oForm)
                oForm.Close()
            ElseIf oForm IsNot oMain OrElse oMain.bAuthenticated Then
                oHandled.Add(oForm)
                ' Later, so that a dialog the handler opens does not hold up this timer.
                Dim oAnswered As Form = oForm
                oForm.BeginInvoke(New MethodInvoker(Sub() oHandler(Me, oAnswered)))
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
