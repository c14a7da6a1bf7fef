' Wraps two SOAP operations, CheckLatestFw and GetFwData, in the sync class. Each call can go out
' blocking through Invoke or in the background through InvokeAsync. Both operations attach the
' ServiceAuthHeader object held in ServiceAuthHeaderValue, and it is read again at each call. A
' background call ends in a private callback that copies the InvokeCompletedEventArgs into an
' operation-specific event-args class and raises the matching Completed event; that class's Result
' returns the string reply or rethrows the call's failure. The overridden Url and
' UseDefaultCredentials share one flag that decides whether moving off a localhost endpoint also
' drops default credentials.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace boardsync

    ''' <summary>
    ''' Proxy whose endpoint comes from application settings at construction; every operation sends
    ''' its arguments in the order of the object array passed to Invoke or InvokeAsync, which must
    ''' match the parameter order of the attributed method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="syncSoap", [Namespace]:="https://boardservices.example/")>  _
    Public Class sync
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Backing store for the SOAP header that both operations send; it stays Nothing until a
        ''' caller assigns ServiceAuthHeaderValue.
        ''' </summary>
        Private serviceAuthHeaderValueField As ServiceAuthHeader

        ''' <summary>
        ''' Completion callbacks are created on the first async call of each operation and reused
        ''' for every later one.
        ''' </summary>
        Private CheckLatestFwOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFwDataOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once a caller has chosen UseDefaultCredentials, so the Url setter leaves that
        ''' choice alone; False only while the constructor's localhost default is in effect.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.DorveNia_boardsync_sync
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the assignment above, because the UseDefaultCredentials setter
                ' always marks the choice as explicit; resetting it here lets a later switch to a
                ' remote Url clear the default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' The SoapHeader attribute on each operation names this property, so the object assigned
        ''' here is what goes into the request header.
        ''' </summary>
        Public Property ServiceAuthHeaderValue() As ServiceAuthHeader
            Get
                Return Me.serviceAuthHeaderValueField
            End Get
            Set
                Me.serviceAuthHeaderValueField = value
            End Set
        End Property

        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built against a localhost URL on port 8080 with no explicit credential
                ' choice, then pointed at a remote host, the proxy stops sending default
                ' credentials; an explicit UseDefaultCredentials assignment before the switch
                ' keeps its value instead.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this, even to the current value, sets the explicit flag, which turns off the
        ''' automatic reset in the Url setter.
        ''' </summary>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event CheckLatestFwCompleted As CheckLatestFwCompletedEventHandler

        Public Event GetFwDataCompleted As GetFwDataCompletedEventHandler

        ''' <summary>
        ''' Blocking call that sends the six arguments as one wrapped request element and returns
        ''' the service's string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://boardservices.example/CheckLatestFw", RequestNamespace:="https://boardservices.example/", ResponseNamespace:="https://boardservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLatestFw(ByVal IdBoard As Integer, ByVal HWVersion As String, ByVal FwVersion As String, ByVal Seriale As String, ByVal AppVersion As String, ByVal UserName As String) As String
            ' Invoke returns the response values in order; this operation has one, so index 0
            ' holds the reply, and a SOAP fault or transport error surfaces here as an exception
            ' instead of a result.
            Dim results() As Object = Me.Invoke("CheckLatestFw", New Object() {IdBoard, HWVersion, FwVersion, Seriale, AppVersion, UserName})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub CheckLatestFwAsync(ByVal IdBoard As Integer, ByVal HWVersion As String, ByVal FwVersion As String, ByVal Seriale As String, ByVal AppVersion As String, ByVal UserName As String)
            Me.CheckLatestFwAsync(IdBoard, HWVersion, FwVersion, Seriale, AppVersion, UserName, Nothing)
        End Sub

        Public Overloads Sub CheckLatestFwAsync(ByVal IdBoard As Integer, ByVal HWVersion As String, ByVal FwVersion As String, ByVal Seriale As String, ByVal AppVersion As String, ByVal UserName As String, ByVal userState As Object)
            ' Lazy creation of the callback means the first call per proxy pays for building the
            ' delegate and every later call reuses it.
            If (Me.CheckLatestFwOperationCompleted Is Nothing) Then
                Me.CheckLatestFwOperationCompleted = AddressOf Me.OnCheckLatestFwOperationCompleted
            End If
            ' The userState passed here comes back in the event args and is the key CancelAsync
            ' uses to cancel this particular call.
            Me.InvokeAsync("CheckLatestFw", New Object() {IdBoard, HWVersion, FwVersion, Seriale, AppVersion, UserName}, Me.CheckLatestFwOperationCompleted, userState)
        End Sub

        Private Sub OnCheckLatestFwOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached; the reply
            ' is then discarded without raising anything.
            If (Not (Me.CheckLatestFwCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckLatestFwCompleted(Me, New CheckLatestFwCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same flow as CheckLatestFw with GuidFw sent first, ahead of the six shared arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://boardservices.example/GetFwData", RequestNamespace:="https://boardservices.example/", ResponseNamespace:="https://boardservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFwData(ByVal GuidFw As String, ByVal IdBoard As Integer, ByVal HWVersion As String, ByVal FwVersion As String, ByVal Seriale As String, ByVal AppVersion As String, ByVal UserName As String) As String
            Dim results() As Object = Me.Invoke("GetFwData", New Object() {GuidFw, IdBoard, HWVersion, FwVersion, Seriale, AppVersion, UserName})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub GetFwDataAsync(ByVal GuidFw As String, ByVal IdBoard As Integer, ByVal HWVersion As String, ByVal FwVersion As String, ByVal Seriale As String, ByVal AppVersion As String, ByVal UserName As String)
            Me.GetFwDataAsync(GuidFw, IdBoard, HWVersion, FwVersion, Seriale, AppVersion, UserName, Nothing)
        End Sub

        Public Overloads Sub GetFwDataAsync(ByVal GuidFw As String, ByVal IdBoard As Integer, ByVal HWVersion As String, ByVal FwVersion As String, ByVal Seriale As String, ByVal AppVersion As String, ByVal UserName As String, ByVal userState As Object)
            ' Same lazy, reused callback as for CheckLatestFw, kept in its own field so
            ' completions of the two operations never cross.
            If (Me.GetFwDataOperationCompleted Is Nothing) Then
                Me.GetFwDataOperationCompleted = AddressOf Me.OnGetFwDataOperationCompleted
            End If
            Me.InvokeAsync("GetFwData", New Object() {GuidFw, IdBoard, HWVersion, FwVersion, Seriale, AppVersion, UserName}, Me.GetFwDataOperationCompleted, userState)
        End Sub

        Private Sub OnGetFwDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFwDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFwDataCompleted(Me, New GetFwDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The base CancelAsync is not public, so this exposes it; passing the userState given to
        ''' an async call cancels that call, and its Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Treats the endpoint as local only when the host is localhost (any letter case) and the
        ''' port is at least 1024; a Nothing url returns False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw, so this check
            ' fails for such a Url.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 8080 gives True; localhost without a port uses port 80
            ' for http and gives False, as does any other host name.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' SOAP header carrying a username and password with each operation; it is distinct from the
    ''' header type of the same name in the license proxy.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://boardservices.example/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://boardservices.example/", IsNullable:=false)>  _
    Public Class ServiceAuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        Private usernameField As String

        Private passwordField As String

        Private anyAttrField() As System.Xml.XmlAttribute

        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property

        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        ''' <summary>
        ''' Keeps any attributes on the header element that do not map to a member, so they survive
        ''' deserialization and are written again on output.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Signature handlers need for CheckLatestFwCompleted; sender is the proxy that made the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub CheckLatestFwCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLatestFwCompletedEventArgs)

    ''' <summary>
    ''' Event data for a finished CheckLatestFw call, holding the raw response values beside the
    ''' error, cancel flag and userState kept by the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckLatestFwCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend so only the proxy's completion callback builds these objects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call failed or was cancelled, so read Error and Cancelled first
                ' if an exception is not wanted; otherwise index 0 of the response values is the
                ' string reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature handlers need for GetFwDataCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub GetFwDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetFwDataCompletedEventArgs)

    ''' <summary>
    ''' Event data for a finished GetFwData call, built the same way as the CheckLatestFw data and
    ''' read through Result in the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFwDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Same guard as CheckLatestFwCompletedEventArgs.Result: a failed or cancelled call
                ' throws here instead of returning a reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
