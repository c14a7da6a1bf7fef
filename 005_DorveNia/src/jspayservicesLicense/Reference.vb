' Wraps three SOAP operations in the deviceadmin class: getlatestfirmware, requestlicense and
' invalidatelicense, each sending one string argument named req and returning one string. Each can
' run blocking through Invoke or in the background through InvokeAsync, with a private callback
' per operation that turns the InvokeCompletedEventArgs into an operation-specific event-args
' object and raises the matching Completed event. All three operations attach the
' ServiceAuthHeader object held in ServiceAuthHeaderValue. The overridden Url and
' UseDefaultCredentials share a flag so that leaving a localhost endpoint drops default
' credentials only while no caller has chosen them explicitly.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace jspayservicesLicense

    ''' <summary>
    ''' Proxy whose endpoint comes from application settings at construction; its operations differ
    ''' only in the SOAP action they target and in the event raised when a background call finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="deviceadminSoap", [Namespace]:="https://licenseservices.example/")>  _
    Public Class deviceadmin
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Header object shared by all three operations; assigning a new one affects every call
        ''' made after that point, including async calls still to be started.
        ''' </summary>
        Private serviceAuthHeaderValueField As ServiceAuthHeader

        ''' <summary>
        ''' One reusable completion callback per operation, created on that operation's first async
        ''' call, so the three callbacks stay independent.
        ''' </summary>
        Private getlatestfirmwareOperationCompleted As System.Threading.SendOrPostCallback

        Private requestlicenseOperationCompleted As System.Threading.SendOrPostCallback

        Private invalidatelicenseOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once a caller sets UseDefaultCredentials; False only while the constructor's
        ''' localhost default is in effect, which lets the Url setter undo that default later.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Reads the configured Url through the overridden setter, then turns on default
        ''' credentials when that endpoint is local.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.DorveNia_jspayservicesLicense_deviceadmin
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Has to come after the line above, whose setter marks the choice as explicit;
                ' clearing the flag here keeps the localhost default reversible by a later Url
                ' change.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Named by the SoapHeader attribute on every operation, so whatever object is stored here
        ''' is serialized into each request header.
        ''' </summary>
        Public Property ServiceAuthHeaderValue() As ServiceAuthHeader
            Get
                Return Me.serviceAuthHeaderValueField
            End Get
            Set
                Me.serviceAuthHeaderValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Hides the base Url so each change of endpoint passes through the localhost check first.
        ''' </summary>
        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current Url is local, credentials were never
                ' chosen explicitly, and the new Url is not local. Example: moving from localhost
                ' on port 5000 to a remote host clears default credentials, while moving to
                ' localhost on port 6000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment marks the choice as explicit, after which Url changes never touch default
        ''' credentials again.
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

        ''' <summary>
        ''' Events raised on completion of the async calls, one per operation; each receives args
        ''' whose Result is that call's string reply.
        ''' </summary>
        Public Event getlatestfirmwareCompleted As getlatestfirmwareCompletedEventHandler

        Public Event requestlicenseCompleted As requestlicenseCompletedEventHandler

        Public Event invalidatelicenseCompleted As invalidatelicenseCompletedEventHandler

        ''' <summary>
        ''' Blocking call that sends req as the only child of the wrapped request element and
        ''' returns the string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://licenseservices.example/getlatestfirmware", RequestNamespace:="https://licenseservices.example/", ResponseNamespace:="https://licenseservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getlatestfirmware(ByVal req As String) As String
            ' The response has a single value, so index 0 is the reply; faults and transport
            ' errors are thrown from Invoke and never reach the cast.
            Dim results() As Object = Me.Invoke("getlatestfirmware", New Object() {req})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub getlatestfirmwareAsync(ByVal req As String)
            Me.getlatestfirmwareAsync(req, Nothing)
        End Sub

        ''' <summary>
        ''' Starts a background call; the userState given here is returned in the event args and is
        ''' the handle CancelAsync needs to stop it.
        ''' </summary>
        Public Overloads Sub getlatestfirmwareAsync(ByVal req As String, ByVal userState As Object)
            ' Built once and reused, so repeated calls do not allocate a new delegate each time.
            If (Me.getlatestfirmwareOperationCompleted Is Nothing) Then
                Me.getlatestfirmwareOperationCompleted = AddressOf Me.OngetlatestfirmwareOperationCompleted
            End If
            Me.InvokeAsync("getlatestfirmware", New Object() {req}, Me.getlatestfirmwareOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the background call ends, whether it succeeded, failed or was cancelled; the
        ''' args record which of these happened.
        ''' </summary>
        Private Sub OngetlatestfirmwareOperationCompleted(ByVal arg As Object)
            ' No attached handler means the hidden event field is Nothing, and the reply is
            ' dropped without being raised.
            If (Not (Me.getlatestfirmwareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getlatestfirmwareCompleted(Me, New getlatestfirmwareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Blocking call for requestlicense; same one-string request and one-string reply as
        ''' getlatestfirmware, only the SOAP action differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://licenseservices.example/requestlicense", RequestNamespace:="https://licenseservices.example/", ResponseNamespace:="https://licenseservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function requestlicense(ByVal req As String) As String
            Dim results() As Object = Me.Invoke("requestlicense", New Object() {req})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub requestlicenseAsync(ByVal req As String)
            Me.requestlicenseAsync(req, Nothing)
        End Sub

        ''' <summary>
        ''' Same pattern as getlatestfirmwareAsync, using its own callback field so its completions
        ''' raise only requestlicenseCompleted.
        ''' </summary>
        Public Overloads Sub requestlicenseAsync(ByVal req As String, ByVal userState As Object)
            If (Me.requestlicenseOperationCompleted Is Nothing) Then
                Me.requestlicenseOperationCompleted = AddressOf Me.OnrequestlicenseOperationCompleted
            End If
            Me.InvokeAsync("requestlicense", New Object() {req}, Me.requestlicenseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Copies results, error, cancel flag and userState into requestlicenseCompletedEventArgs
        ''' before raising the event.
        ''' </summary>
        Private Sub OnrequestlicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.requestlicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent requestlicenseCompleted(Me, New requestlicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Blocking call for invalidatelicense, following the same request and reply shape as the
        ''' other two operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://licenseservices.example/invalidatelicense", RequestNamespace:="https://licenseservices.example/", ResponseNamespace:="https://licenseservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function invalidatelicense(ByVal req As String) As String
            Dim results() As Object = Me.Invoke("invalidatelicense", New Object() {req})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub invalidatelicenseAsync(ByVal req As String)
            Me.invalidatelicenseAsync(req, Nothing)
        End Sub

        ''' <summary>
        ''' Background version of invalidatelicense; a call started with Nothing as userState cannot
        ''' be singled out for cancellation.
        ''' </summary>
        Public Overloads Sub invalidatelicenseAsync(ByVal req As String, ByVal userState As Object)
            If (Me.invalidatelicenseOperationCompleted Is Nothing) Then
                Me.invalidatelicenseOperationCompleted = AddressOf Me.OninvalidatelicenseOperationCompleted
            End If
            Me.InvokeAsync("invalidatelicense", New Object() {req}, Me.invalidatelicenseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises invalidatelicenseCompleted only when a handler is attached, after wrapping the
        ''' completion data in the operation's own args class.
        ''' </summary>
        Private Sub OninvalidatelicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.invalidatelicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent invalidatelicenseCompleted(Me, New invalidatelicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Makes the base class's non-public CancelAsync callable; pass the userState used to start
        ''' a call to cancel it.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Local means a localhost host, in any letter case, on port 1024 or higher; a Nothing url
        ''' is never local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws for a string that is not an absolute URI, so the Url setter and constructor
            ' fail on such a value.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 1024 counts as local, but localhost on port 443 and any
            ' other host do not.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Username and password header for the license service; it is a different type from the board
    ''' service header of the same name, so an object of one cannot be assigned to the other proxy.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://licenseservices.example/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://licenseservices.example/", IsNullable:=false)>  _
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
        ''' Collects attributes on the header element that match no member, keeping them for
        ''' round-trip serialization.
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
    ''' Handler signature for getlatestfirmwareCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub getlatestfirmwareCompletedEventHandler(ByVal sender As Object, ByVal e As getlatestfirmwareCompletedEventArgs)

    ''' <summary>
    ''' Event data for a finished getlatestfirmware call; the raw response values are kept privately
    ''' and exposed only through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getlatestfirmwareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend so only the proxy's callback creates these; the base class stores error, cancel
        ''' flag and userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call failed or was cancelled, so read Error or Cancelled first
                ' to avoid an exception; on success index 0 holds the reply string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for requestlicenseCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub requestlicenseCompletedEventHandler(ByVal sender As Object, ByVal e As requestlicenseCompletedEventArgs)

    ''' <summary>
    ''' Event data for a finished requestlicense call, with the same layout as the other two args
    ''' classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class requestlicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Same guard: reading Result on a failed or cancelled call throws instead of
                ' returning.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for invalidatelicenseCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub invalidatelicenseCompletedEventHandler(ByVal sender As Object, ByVal e As invalidatelicenseCompletedEventArgs)

    ''' <summary>
    ''' Event data for a finished invalidatelicense call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class invalidatelicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the call's failure or reports cancellation before returning the reply
                ' at index 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
