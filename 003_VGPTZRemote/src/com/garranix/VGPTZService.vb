Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.garranix
    
    ''' <summary>
    ''' Wraps a remote SOAP service for pan-tilt-zoom cameras, their users, patrols and serial
    ''' settings, as a client proxy. Each remote operation is offered three ways: synchronously, as
    ''' a Begin/End pair, and as an event-based Async call. All three hand the base protocol the
    ''' operation name and a positional argument array. Async calls pass a per-operation callback,
    ''' created on first use, to InvokeAsync; that callback wraps the base completion data in a
    ''' typed argument and raises the matching Completed event. Every HTTP request goes through
    ''' GetWebRequest, which sets timeout, protocol version and connection reuse. The shadowed Url
    ''' and UseDefaultCredentials properties share one flag, so default credentials granted for a
    ''' local endpoint are dropped when the URL moves off it, unless the caller set them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="VGPTZServiceSoap", [Namespace]:="http://garranix.com/")>  _
    Public Class VGPTZService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these OperationCompleted fields holds the delegate passed to InvokeAsync for one
        ''' operation. It stays Nothing until that operation's userState overload of Async first
        ''' runs, and that instance is then reused for every later call.
        ''' </summary>
        Private PingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPTZsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPTZsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPTZOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendPTZCommandOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPTZUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPTZUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPTZUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPTZPatrolsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPTZPatrolsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPTZPatrolOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetComSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetComSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the caller has assigned UseDefaultCredentials. While it is False, the
        ''' Url setter may switch default credentials off on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url property rather than MyBase.Url runs the
            ' credential check in its setter. The endpoint is fixed here, so code that talks to
            ' another server must assign Url after construction.
            Me.Url = "http://10.0.0.3/WELLEFEN/VGPTZ.asmx"
            ' A local endpoint gets default credentials automatically, meaning host localhost on a
            ' port of 1024 or above. The flag stays False so that a later move to a non-local URL
            ' can take them back.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint sets the flag to True, which turns off the automatic
                ' revocation in the Url setter for the life of this instance.
                ' UseDefaultCredentials keeps the base default.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The base protocol calls this for every request, whether synchronous, Begin/End or Async,
        ''' so these settings apply to all fourteen operations. The cast to HttpWebRequest sits
        ''' outside the Try, so a URL whose scheme does not produce an HttpWebRequest fails there
        ''' with an exception.
        ''' </summary>
        Protected Overrides Function GetWebRequest(ByVal uri As Uri) As System.Net.WebRequest
            Dim r As System.Net.HttpWebRequest = CType(MyBase.GetWebRequest(uri),System.Net.HttpWebRequest)
            Try
                ' The timeout is in milliseconds, so 10000 gives each synchronous call ten seconds
                ' before a WebException with a timeout status. HttpWebRequest applies Timeout only
                ' to its synchronous GetResponse and GetRequestStream, so Begin/End and Async
                ' calls are not bounded by this value.
                r.Timeout = 10000
                ' With HTTP/1.0 and KeepAlive set to False, each call opens its own connection and
                ' closes it afterwards. No pooled connection is reused between operations, so
                ' every call pays the connection setup cost.
                r.ProtocolVersion = System.Net.HttpVersion.Version10
                r.ContentType = "application/x-www-form-urlencoded"
                ' Redirect responses are followed automatically up to ten times. A longer chain
                ' ends the call with a WebException instead of reaching the service.
                r.AllowAutoRedirect = true
                r.MaximumAutomaticRedirections = 10
                ' A fixed browser-style User-Agent is sent with every request in place of the
                ' framework's default.
                r.UserAgent = "Mozilla/3.0 (compatible; My Browser/1.0)"
                r.KeepAlive = false
            Catch ex As Exception
            End Try
            Return r
        End Function
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also take back default
        ''' credentials that the constructor granted automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL was local, the caller never set
                ' UseDefaultCredentials, and the new URL is not local. Example: after construction
                ' on localhost port 8080, setting a remote host turns credentials from True to
                ' False, while setting localhost port 9000 changes nothing. Because AndAlso
                ' short-circuits, value is parsed as a URI only when the first two conditions
                ' hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the explicit flag stays False. Going through the
                    ' shadowed property would mark the choice as the caller's.
                    MyBase.UseDefaultCredentials = false
                End If
                ' This has to come after the check, which reads MyBase.Url as the previous
                ' endpoint. If the parse in the check throws, the URL is left unchanged.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller made a choice. Any assignment
        ''' sets the flag, even one that writes the current value.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Nothing resets the flag once it is True, so the Url setter never again changes
                ' credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event PingCompleted As PingCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPTZsCompleted As GetPTZsCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPTZsCompleted As SetPTZsCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPTZCompleted As SetPTZCompletedEventHandler
        
        '''<remarks/>
        Public Event SendPTZCommandCompleted As SendPTZCommandCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPTZUsersCompleted As GetPTZUsersCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPTZUsersCompleted As SetPTZUsersCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPTZUserCompleted As SetPTZUserCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPTZPatrolsCompleted As GetPTZPatrolsCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPTZPatrolsCompleted As SetPTZPatrolsCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPTZPatrolCompleted As SetPTZPatrolCompletedEventHandler
        
        '''<remarks/>
        Public Event GetComSettingsCompleted As GetComSettingsCompletedEventHandler
        
        '''<remarks/>
        Public Event SetComSettingsCompleted As SetComSettingsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/Ping", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ping() As Boolean
            ' New Object(-1) {} is an empty argument array, since the upper bound is -1, because
            ' Ping takes no parameters. Invoke finds the calling method by the name string, so the
            ' string must match this method's name. It returns the response values in order, and
            ' element 0 is the result.
            Dim results() As Object = Me.Invoke("Ping", New Object(-1) {})
            ' A SOAP fault never reaches this line, because Invoke throws a SoapException first. A
            ' False here is the service's own answer, not a transport failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginPing(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns as soon as the request is started. The callback runs when the exchange
            ' finishes, and EndPing must be given the returned IAsyncResult to obtain the value or
            ' the failure.
            Return Me.BeginInvoke("Ping", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPing(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' EndInvoke waits for the call if it has not finished yet. Transport and SOAP failures
            ' from a Begin call are rethrown here, not in BeginPing.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PingAsync()
            ' Uses Nothing as userState, so the completion event carries no caller state and
            ' CancelAsync has no distinct object with which to single this call out.
            Me.PingAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PingAsync(ByVal userState As Object)
            ' The delegate is created once and cached, so repeated PingAsync calls share one
            ' callback instance instead of allocating a new one each time.
            If (Me.PingOperationCompleted Is Nothing) Then
                Me.PingOperationCompleted = AddressOf Me.OnPingOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context. When it is called from a
            ' UI thread, OnPingOperationCompleted is posted back to that thread, so handlers may
            ' touch controls directly.
            Me.InvokeAsync("Ping", New Object(-1) {}, Me.PingOperationCompleted, userState)
        End Sub
        
        Private Sub OnPingOperationCompleted(ByVal arg As Object)
            ' PingCompletedEvent is the hidden backing field Visual Basic creates for the
            ' PingCompleted event. With no subscriber it is Nothing, and the outcome, including
            ' any error, is dropped without notice.
            If (Not (Me.PingCompletedEvent) Is Nothing) Then
                ' The base protocol hands this callback an InvokeCompletedEventArgs. Its results,
                ' error, cancellation flag and the caller's userState are passed on unchanged to
                ' the typed event argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PingCompleted(Me, New PingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/GetVersion", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion() As VGPTZVersion
            ' Same empty-argument pattern as Ping. Element 0 of the response is cast to
            ' VGPTZVersion, an object the XML serializer builds from the response body.
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            Return CType(results(0),VGPTZVersion)
        End Function
        
        '''<remarks/>
        Public Function BeginGetVersion(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Only the async state and callback differ from the synchronous call. The operation
            ' name must match GetVersion for the base to find its SOAP mapping.
            Return Me.BeginInvoke("GetVersion", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetVersion(ByVal asyncResult As System.IAsyncResult) As VGPTZVersion
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 is cast to VGPTZVersion exactly as in GetVersion, so the Begin/End and
            ' synchronous forms return the same type.
            Return CType(results(0),VGPTZVersion)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVersionAsync()
            Me.GetVersionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVersionAsync(ByVal userState As Object)
            ' Callback caching works as in PingAsync, one delegate per operation.
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            Me.InvokeAsync("GetVersion", New Object(-1) {}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            ' Same guard as for Ping: without a GetVersionCompleted subscriber the version result
            ' is discarded.
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/GetPTZs", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPTZs(ByVal UserName As String, ByVal UserPassword As String) As TSSXMLPTZs
            ' The user name and password travel as ordinary parameters in the SOAP body, matched
            ' by position to this method's parameters. Swapping the two array entries would send
            ' each value in the other's element.
            Dim results() As Object = Me.Invoke("GetPTZs", New Object() {UserName, UserPassword})
            Return CType(results(0),TSSXMLPTZs)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPTZs(ByVal UserName As String, ByVal UserPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array is built when the call starts, so the values sent are those given
            ' to BeginGetPTZs.
            Return Me.BeginInvoke("GetPTZs", New Object() {UserName, UserPassword}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPTZs(ByVal asyncResult As System.IAsyncResult) As TSSXMLPTZs
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 is cast to TSSXMLPTZs. If the response carries no element, the cast passes
            ' Nothing through rather than producing an empty collection.
            Return CType(results(0),TSSXMLPTZs)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPTZsAsync(ByVal UserName As String, ByVal UserPassword As String)
            ' Forwards with a Nothing userState. Use the three-argument overload to tell
            ' concurrent GetPTZs calls apart in the completion handler or in CancelAsync.
            Me.GetPTZsAsync(UserName, UserPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPTZsAsync(ByVal UserName As String, ByVal UserPassword As String, ByVal userState As Object)
            If (Me.GetPTZsOperationCompleted Is Nothing) Then
                Me.GetPTZsOperationCompleted = AddressOf Me.OnGetPTZsOperationCompleted
            End If
            ' The credentials go into the same positional array as in the synchronous call. The
            ' outcome arrives only through GetPTZsCompleted.
            Me.InvokeAsync("GetPTZs", New Object() {UserName, UserPassword}, Me.GetPTZsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPTZsOperationCompleted(ByVal arg As Object)
            ' With no GetPTZsCompleted handler attached, the camera list and any error from this
            ' call are lost.
            If (Not (Me.GetPTZsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPTZsCompleted(Me, New GetPTZsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetPTZs", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPTZs(ByVal objXMLPTZs As TSSXMLPTZs) As Boolean
            ' Sends the whole PTZ collection in a single request. The Boolean is the service's
            ' reply, while transport or SOAP failures surface as exceptions rather than as False.
            Dim results() As Object = Me.Invoke("SetPTZs", New Object() {objXMLPTZs})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPTZs(ByVal objXMLPTZs As TSSXMLPTZs, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The collection object is placed in the argument array by reference and serialized
            ' when the request body is written.
            Return Me.BeginInvoke("SetPTZs", New Object() {objXMLPTZs}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPTZs(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPTZsAsync(ByVal objXMLPTZs As TSSXMLPTZs)
            ' Forwards with a Nothing userState, like the other two-overload Async methods.
            Me.SetPTZsAsync(objXMLPTZs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPTZsAsync(ByVal objXMLPTZs As TSSXMLPTZs, ByVal userState As Object)
            If (Me.SetPTZsOperationCompleted Is Nothing) Then
                Me.SetPTZsOperationCompleted = AddressOf Me.OnSetPTZsOperationCompleted
            End If
            ' The callback cached in SetPTZsOperationCompleted serves every SetPTZsAsync call on
            ' this instance.
            Me.InvokeAsync("SetPTZs", New Object() {objXMLPTZs}, Me.SetPTZsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetPTZsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetPTZsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPTZsCompleted(Me, New SetPTZsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetPTZ", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPTZ(ByVal nPTZ As Integer, ByVal objXMLPTZ As TSSXMLPTZ) As Boolean
            ' The integer and the single TSSXMLPTZ are sent as two parameters in that order. The
            ' proxy does no range check on the integer and sends it unchanged.
            Dim results() As Object = Me.Invoke("SetPTZ", New Object() {nPTZ, objXMLPTZ})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPTZ(ByVal nPTZ As Integer, ByVal objXMLPTZ As TSSXMLPTZ, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-value array as SetPTZ. The Boolean reply is read later by EndSetPTZ.
            Return Me.BeginInvoke("SetPTZ", New Object() {nPTZ, objXMLPTZ}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPTZ(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPTZAsync(ByVal nPTZ As Integer, ByVal objXMLPTZ As TSSXMLPTZ)
            ' Forwards with a Nothing userState.
            Me.SetPTZAsync(nPTZ, objXMLPTZ, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPTZAsync(ByVal nPTZ As Integer, ByVal objXMLPTZ As TSSXMLPTZ, ByVal userState As Object)
            If (Me.SetPTZOperationCompleted Is Nothing) Then
                Me.SetPTZOperationCompleted = AddressOf Me.OnSetPTZOperationCompleted
            End If
            ' Order matters here too: the integer must come before the object to match the
            ' method's parameter order.
            Me.InvokeAsync("SetPTZ", New Object() {nPTZ, objXMLPTZ}, Me.SetPTZOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetPTZOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetPTZCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean reply reaches handlers through SetPTZCompletedEventArgs, built from
                ' the same InvokeCompletedEventArgs fields as the other operations.
                RaiseEvent SetPTZCompleted(Me, New SetPTZCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SendPTZCommand", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendPTZCommand(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String) As Boolean
            ' The camera number, command number and parameter string are sent unchanged. No
            ' command or range check happens in this proxy, so a bad value is only reported by the
            ' service or by a fault.
            Dim results() As Object = Me.Invoke("SendPTZCommand", New Object() {nCamera, nCommand, strParms})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendPTZCommand(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns before the command is delivered. Whether the service accepted it is known
            ' only from EndSendPTZCommand.
            Return Me.BeginInvoke("SendPTZCommand", New Object() {nCamera, nCommand, strParms}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendPTZCommand(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendPTZCommandAsync(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String)
            ' Forwards with a Nothing userState. Rapid repeated calls this way cannot be cancelled
            ' one by one.
            Me.SendPTZCommandAsync(nCamera, nCommand, strParms, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendPTZCommandAsync(ByVal nCamera As Integer, ByVal nCommand As Integer, ByVal strParms As String, ByVal userState As Object)
            If (Me.SendPTZCommandOperationCompleted Is Nothing) Then
                Me.SendPTZCommandOperationCompleted = AddressOf Me.OnSendPTZCommandOperationCompleted
            End If
            ' Several commands may be in flight at once. They go out on separate connections,
            ' since keep-alive is off, so the order in which their completions arrive is not set
            ' by this proxy.
            Me.InvokeAsync("SendPTZCommand", New Object() {nCamera, nCommand, strParms}, Me.SendPTZCommandOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendPTZCommandOperationCompleted(ByVal arg As Object)
            ' Without a SendPTZCommandCompleted subscriber, a rejected or failed command goes
            ' unnoticed by the caller.
            If (Not (Me.SendPTZCommandCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendPTZCommandCompleted(Me, New SendPTZCommandCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/GetPTZUsers", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPTZUsers(ByVal UserName As String, ByVal UserPassword As String) As TSSXMLPTZUsers
            ' Same credential pattern as GetPTZs, with the first response value cast to
            ' TSSXMLPTZUsers.
            Dim results() As Object = Me.Invoke("GetPTZUsers", New Object() {UserName, UserPassword})
            Return CType(results(0),TSSXMLPTZUsers)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPTZUsers(ByVal UserName As String, ByVal UserPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Parameter order in the array matches GetPTZUsers: name first, then password.
            Return Me.BeginInvoke("GetPTZUsers", New Object() {UserName, UserPassword}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPTZUsers(ByVal asyncResult As System.IAsyncResult) As TSSXMLPTZUsers
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),TSSXMLPTZUsers)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPTZUsersAsync(ByVal UserName As String, ByVal UserPassword As String)
            ' Forwards with a Nothing userState.
            Me.GetPTZUsersAsync(UserName, UserPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPTZUsersAsync(ByVal UserName As String, ByVal UserPassword As String, ByVal userState As Object)
            If (Me.GetPTZUsersOperationCompleted Is Nothing) Then
                Me.GetPTZUsersOperationCompleted = AddressOf Me.OnGetPTZUsersOperationCompleted
            End If
            ' Result delivery goes through OnGetPTZUsersOperationCompleted on the captured
            ' synchronization context.
            Me.InvokeAsync("GetPTZUsers", New Object() {UserName, UserPassword}, Me.GetPTZUsersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPTZUsersOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPTZUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPTZUsersCompleted(Me, New GetPTZUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetPTZUsers", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPTZUsers(ByVal objXMLPTZUsers As TSSXMLPTZUsers) As Boolean
            ' Replaces or updates the user collection on the service in one call. False is the
            ' service's answer; failures throw.
            Dim results() As Object = Me.Invoke("SetPTZUsers", New Object() {objXMLPTZUsers})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPTZUsers(ByVal objXMLPTZUsers As TSSXMLPTZUsers, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The collection is serialized when the request is written, not when this method is
            ' called.
            Return Me.BeginInvoke("SetPTZUsers", New Object() {objXMLPTZUsers}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPTZUsers(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPTZUsersAsync(ByVal objXMLPTZUsers As TSSXMLPTZUsers)
            ' Forwards with a Nothing userState.
            Me.SetPTZUsersAsync(objXMLPTZUsers, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPTZUsersAsync(ByVal objXMLPTZUsers As TSSXMLPTZUsers, ByVal userState As Object)
            If (Me.SetPTZUsersOperationCompleted Is Nothing) Then
                Me.SetPTZUsersOperationCompleted = AddressOf Me.OnSetPTZUsersOperationCompleted
            End If
            ' Uses the cached SetPTZUsers callback.
            Me.InvokeAsync("SetPTZUsers", New Object() {objXMLPTZUsers}, Me.SetPTZUsersOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetPTZUsersOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetPTZUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPTZUsersCompleted(Me, New SetPTZUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetPTZUser", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPTZUser(ByVal nPTZUser As Integer, ByVal objXMLPTZUser As TSSXMLPTZUser) As Boolean
            ' Pairs an integer with one TSSXMLPTZUser, in the same shape as SetPTZ. The integer is
            ' not checked here.
            Dim results() As Object = Me.Invoke("SetPTZUser", New Object() {nPTZUser, objXMLPTZUser})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPTZUser(ByVal nPTZUser As Integer, ByVal objXMLPTZUser As TSSXMLPTZUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Argument order must match SetPTZUser: integer, then user object.
            Return Me.BeginInvoke("SetPTZUser", New Object() {nPTZUser, objXMLPTZUser}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPTZUser(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPTZUserAsync(ByVal nPTZUser As Integer, ByVal objXMLPTZUser As TSSXMLPTZUser)
            ' Forwards with a Nothing userState.
            Me.SetPTZUserAsync(nPTZUser, objXMLPTZUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPTZUserAsync(ByVal nPTZUser As Integer, ByVal objXMLPTZUser As TSSXMLPTZUser, ByVal userState As Object)
            If (Me.SetPTZUserOperationCompleted Is Nothing) Then
                Me.SetPTZUserOperationCompleted = AddressOf Me.OnSetPTZUserOperationCompleted
            End If
            ' Uses the cached SetPTZUser callback.
            Me.InvokeAsync("SetPTZUser", New Object() {nPTZUser, objXMLPTZUser}, Me.SetPTZUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetPTZUserOperationCompleted(ByVal arg As Object)
            ' Without a SetPTZUserCompleted handler the reply is discarded.
            If (Not (Me.SetPTZUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPTZUserCompleted(Me, New SetPTZUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/GetPTZPatrols", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPTZPatrols(ByVal UserName As String, ByVal UserPassword As String) As TSSXMLPTZPatrols
            ' Same credential pattern as GetPTZs, with the first response value cast to
            ' TSSXMLPTZPatrols.
            Dim results() As Object = Me.Invoke("GetPTZPatrols", New Object() {UserName, UserPassword})
            Return CType(results(0),TSSXMLPTZPatrols)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPTZPatrols(ByVal UserName As String, ByVal UserPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Name first, then password, in the same positional array as the synchronous call.
            Return Me.BeginInvoke("GetPTZPatrols", New Object() {UserName, UserPassword}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPTZPatrols(ByVal asyncResult As System.IAsyncResult) As TSSXMLPTZPatrols
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),TSSXMLPTZPatrols)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPTZPatrolsAsync(ByVal UserName As String, ByVal UserPassword As String)
            ' Forwards with a Nothing userState.
            Me.GetPTZPatrolsAsync(UserName, UserPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPTZPatrolsAsync(ByVal UserName As String, ByVal UserPassword As String, ByVal userState As Object)
            If (Me.GetPTZPatrolsOperationCompleted Is Nothing) Then
                Me.GetPTZPatrolsOperationCompleted = AddressOf Me.OnGetPTZPatrolsOperationCompleted
            End If
            ' Uses the cached GetPTZPatrols callback.
            Me.InvokeAsync("GetPTZPatrols", New Object() {UserName, UserPassword}, Me.GetPTZPatrolsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPTZPatrolsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPTZPatrolsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPTZPatrolsCompleted(Me, New GetPTZPatrolsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetPTZPatrols", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPTZPatrols(ByVal objXMLPTZPatrols As TSSXMLPTZPatrols) As Boolean
            ' Sends the full patrol collection in one request. The Boolean comes from the service,
            ' and errors arrive as exceptions.
            Dim results() As Object = Me.Invoke("SetPTZPatrols", New Object() {objXMLPTZPatrols})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPTZPatrols(ByVal objXMLPTZPatrols As TSSXMLPTZPatrols, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The collection is serialized when the request body is written.
            Return Me.BeginInvoke("SetPTZPatrols", New Object() {objXMLPTZPatrols}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPTZPatrols(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPTZPatrolsAsync(ByVal objXMLPTZPatrols As TSSXMLPTZPatrols)
            ' Forwards with a Nothing userState.
            Me.SetPTZPatrolsAsync(objXMLPTZPatrols, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPTZPatrolsAsync(ByVal objXMLPTZPatrols As TSSXMLPTZPatrols, ByVal userState As Object)
            If (Me.SetPTZPatrolsOperationCompleted Is Nothing) Then
                Me.SetPTZPatrolsOperationCompleted = AddressOf Me.OnSetPTZPatrolsOperationCompleted
            End If
            ' Uses the cached SetPTZPatrols callback.
            Me.InvokeAsync("SetPTZPatrols", New Object() {objXMLPTZPatrols}, Me.SetPTZPatrolsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetPTZPatrolsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetPTZPatrolsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPTZPatrolsCompleted(Me, New SetPTZPatrolsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetPTZPatrol", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPTZPatrol(ByVal nPTZPatrol As Integer, ByVal objXMLPTZPatrol As TSSXMLPTZPatrol) As Boolean
            ' Integer and single TSSXMLPTZPatrol, in the same shape as SetPTZ and SetPTZUser, with
            ' no client-side check on the integer.
            Dim results() As Object = Me.Invoke("SetPTZPatrol", New Object() {nPTZPatrol, objXMLPTZPatrol})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPTZPatrol(ByVal nPTZPatrol As Integer, ByVal objXMLPTZPatrol As TSSXMLPTZPatrol, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Argument order must match SetPTZPatrol.
            Return Me.BeginInvoke("SetPTZPatrol", New Object() {nPTZPatrol, objXMLPTZPatrol}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPTZPatrol(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPTZPatrolAsync(ByVal nPTZPatrol As Integer, ByVal objXMLPTZPatrol As TSSXMLPTZPatrol)
            ' Forwards with a Nothing userState.
            Me.SetPTZPatrolAsync(nPTZPatrol, objXMLPTZPatrol, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPTZPatrolAsync(ByVal nPTZPatrol As Integer, ByVal objXMLPTZPatrol As TSSXMLPTZPatrol, ByVal userState As Object)
            If (Me.SetPTZPatrolOperationCompleted Is Nothing) Then
                Me.SetPTZPatrolOperationCompleted = AddressOf Me.OnSetPTZPatrolOperationCompleted
            End If
            ' Uses the cached SetPTZPatrol callback.
            Me.InvokeAsync("SetPTZPatrol", New Object() {nPTZPatrol, objXMLPTZPatrol}, Me.SetPTZPatrolOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetPTZPatrolOperationCompleted(ByVal arg As Object)
            ' Without a SetPTZPatrolCompleted handler the reply is discarded.
            If (Not (Me.SetPTZPatrolCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPTZPatrolCompleted(Me, New SetPTZPatrolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/GetComSettings", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComSettings(ByVal nCam As Integer) As VGPTZComSettings
            ' Takes a camera number alone, with no credentials, and casts the first response value
            ' to VGPTZComSettings.
            Dim results() As Object = Me.Invoke("GetComSettings", New Object() {nCam})
            Return CType(results(0),VGPTZComSettings)
        End Function
        
        '''<remarks/>
        Public Function BeginGetComSettings(ByVal nCam As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Only the camera number is sent, matching GetComSettings.
            Return Me.BeginInvoke("GetComSettings", New Object() {nCam}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetComSettings(ByVal asyncResult As System.IAsyncResult) As VGPTZComSettings
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),VGPTZComSettings)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetComSettingsAsync(ByVal nCam As Integer)
            ' Forwards with a Nothing userState.
            Me.GetComSettingsAsync(nCam, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetComSettingsAsync(ByVal nCam As Integer, ByVal userState As Object)
            If (Me.GetComSettingsOperationCompleted Is Nothing) Then
                Me.GetComSettingsOperationCompleted = AddressOf Me.OnGetComSettingsOperationCompleted
            End If
            ' Uses the cached GetComSettings callback.
            Me.InvokeAsync("GetComSettings", New Object() {nCam}, Me.GetComSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetComSettingsOperationCompleted(ByVal arg As Object)
            ' Without a GetComSettingsCompleted handler the settings object is discarded.
            If (Not (Me.GetComSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComSettingsCompleted(Me, New GetComSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garranix.com/SetComSettings", RequestNamespace:="http://garranix.com/", ResponseNamespace:="http://garranix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetComSettings(ByVal objCom As VGPTZComSettings) As Boolean
            ' Sends one VGPTZComSettings object. No camera number is passed separately, so any
            ' camera selection has to be carried inside that object.
            Dim results() As Object = Me.Invoke("SetComSettings", New Object() {objCom})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetComSettings(ByVal objCom As VGPTZComSettings, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The settings object is serialized when the request is written.
            Return Me.BeginInvoke("SetComSettings", New Object() {objCom}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetComSettings(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetComSettingsAsync(ByVal objCom As VGPTZComSettings)
            ' Forwards with a Nothing userState.
            Me.SetComSettingsAsync(objCom, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetComSettingsAsync(ByVal objCom As VGPTZComSettings, ByVal userState As Object)
            If (Me.SetComSettingsOperationCompleted Is Nothing) Then
                Me.SetComSettingsOperationCompleted = AddressOf Me.OnSetComSettingsOperationCompleted
            End If
            ' Uses the cached SetComSettings callback.
            Me.InvokeAsync("SetComSettings", New Object() {objCom}, Me.SetComSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetComSettingsOperationCompleted(ByVal arg As Object)
            ' Without a SetComSettingsCompleted handler the Boolean reply is discarded.
            If (Not (Me.SetComSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetComSettingsCompleted(Me, New SetComSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels a pending InvokeAsync call started with this same userState object, and that
            ' call's completion event then reports it as cancelled. Calls made through Begin/End
            ' are not tracked by this mechanism.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host name is localhost, compared
        ''' case-insensitively, on a port of 1024 or higher. The constructor and the Url setter use
        ''' it to decide when default credentials are granted or revoked.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False without attempting to parse.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string, and callers
            ' such as the Url setter receive that exception.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: host LOCALHOST on port 8080 gives True. Host localhost with no port uses
            ' the HTTP default of 80 and gives False. A loopback IP address also gives False,
            ' because only the host name text is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
