' Wraps a remote SOAP web service as a client object. The `user` class inherits
' `SoapHttpClientProtocol` and exposes five operations. Each operation has a blocking form that
' returns the reply string and an event-based async form. Every operation sends
' `ServiceAuthHeaderValue` as a SOAP header, so callers should fill in that header before calling.
' Async calls pass a cached `SendOrPostCallback` to `InvokeAsync`; that callback raises a typed
' `Completed` event whose args hold the raw result array. `ServiceAuthHeader` is the serialized
' header type, and the five event-args classes expose `results(0)` as a string after any stored
' error is rethrown.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace jspayservices
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="userSoap", [Namespace]:="https://jspayservices.midalix.it/")>  _
    Public Class user
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the auth header. Each operation's `SoapHeaderAttribute` names the
        ''' property over it by string, so the framework reads it when the request is built, not
        ''' when it is assigned.
        ''' </summary>
        Private serviceAuthHeaderValueField As ServiceAuthHeader
        
        ''' <summary>
        ''' Delegates like this one are created on the first async call to their operation and
        ''' reused for every later call.
        ''' </summary>
        Private registeruserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private loginutenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private logingestoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private recuperapasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cambiopasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when `UseDefaultCredentials` was switched on by the constructor for a
        ''' localhost URL. Any caller assignment sets it true, which stops the `Url` setter from
        ''' clearing that setting again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through `Me` runs the shadowing `Url` setter below, so its local-to-remote
            ' credential rule applies here too.
            Me.Url = My.MySettings.Default.DorveNia_jspayservices_user
            ' The address comes from application settings. If it points at localhost on port 1024
            ' or higher, default Windows credentials are turned on.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing property, which sets the explicit flag to true
                ' as a side effect.
                Me.UseDefaultCredentials = true
                ' Must come after the line above. It resets the flag so the credentials count as
                ' implicit and a later move to a remote `Url` can undo them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting URL, the flag is true, so later `Url` changes never touch
                ' `UseDefaultCredentials`.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The name of this property is referenced as a string by every operation's
        ''' `SoapHeaderAttribute`; renaming it breaks header sending.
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
        ''' Default credentials are cleared only when three things hold: the current URL is local,
        ''' they were turned on implicitly, and the new URL is not local. Example: starting at a
        ''' localhost address on port 8080 gives `UseDefaultCredentials` true with the flag false;
        ''' setting a remote host then clears it. Moving from one localhost port to another keeps
        ''' it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to the base property directly, so the explicit flag stays false and
                    ' the credentials still count as not chosen by the caller.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the value already in place, marks the choice as
                ' explicit; after that the `Url` setter leaves it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event registeruserCompleted As registeruserCompletedEventHandler
        
        '''<remarks/>
        Public Event loginutenteCompleted As loginutenteCompletedEventHandler
        
        '''<remarks/>
        Public Event logingestoreCompleted As logingestoreCompletedEventHandler
        
        '''<remarks/>
        Public Event recuperapasswordCompleted As recuperapasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event cambiopasswordCompleted As cambiopasswordCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://jspayservices.midalix.it/registeruser", RequestNamespace:="https://jspayservices.midalix.it/", ResponseNamespace:="https://jspayservices.midalix.it/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function registeruser(ByVal userdata As String) As String
            ' `Invoke` looks up the method named here, which must carry the
            ' `SoapDocumentMethodAttribute`. The array order must match the parameter list, and
            ' `results(0)` holds the reply, which is cast to `String`. Faults and transport errors
            ' surface as exceptions from this call.
            Dim results() As Object = Me.Invoke("registeruser", New Object() {userdata})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub registeruserAsync(ByVal userdata As String)
            ' Passes `Nothing` as user state, so the completion event reports `Nothing` there, and
            ' this call cannot be singled out later by `CancelAsync` with a state object.
            Me.registeruserAsync(userdata, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub registeruserAsync(ByVal userdata As String, ByVal userState As Object)
            ' The callback is built lazily once and stored, so repeated async calls share one
            ' delegate instance.
            If (Me.registeruserOperationCompleted Is Nothing) Then
                Me.registeruserOperationCompleted = AddressOf Me.OnregisteruserOperationCompleted
            End If
            ' Returns at once. The reply, error or cancellation arrives later through
            ' `OnregisteruserOperationCompleted`.
            Me.InvokeAsync("registeruser", New Object() {userdata}, Me.registeruserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async call finishes. `arg` is the `InvokeCompletedEventArgs` that
        ''' `InvokeAsync` hands to the stored callback.
        ''' </summary>
        Private Sub OnregisteruserOperationCompleted(ByVal arg As Object)
            ' `registeruserCompletedEvent` is the hidden field behind the event. When no handler
            ' is attached, the result is dropped and no args object is built.
            If (Not (Me.registeruserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancelled state are passed through unchanged, so the handler sees
                ' a failure only when it reads `Result` or checks `Error`.
                RaiseEvent registeruserCompleted(Me, New registeruserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://jspayservices.midalix.it/loginutente", RequestNamespace:="https://jspayservices.midalix.it/", ResponseNamespace:="https://jspayservices.midalix.it/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginutente(ByVal userdata As String) As String
            ' Same request and reply path as `registeruser`, with one string argument under the
            ' operation name `loginutente`.
            Dim results() As Object = Me.Invoke("loginutente", New Object() {userdata})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub loginutenteAsync(ByVal userdata As String)
            Me.loginutenteAsync(userdata, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub loginutenteAsync(ByVal userdata As String, ByVal userState As Object)
            If (Me.loginutenteOperationCompleted Is Nothing) Then
                Me.loginutenteOperationCompleted = AddressOf Me.OnloginutenteOperationCompleted
            End If
            ' The state object passed here comes back unchanged in
            ' `loginutenteCompletedEventArgs.UserState`, letting handlers match replies to
            ' requests.
            Me.InvokeAsync("loginutente", New Object() {userdata}, Me.loginutenteOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginutenteOperationCompleted(ByVal arg As Object)
            If (Not (Me.loginutenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached, with the raw result array wrapped in the
                ' matching args type.
                RaiseEvent loginutenteCompleted(Me, New loginutenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://jspayservices.midalix.it/logingestore", RequestNamespace:="https://jspayservices.midalix.it/", ResponseNamespace:="https://jspayservices.midalix.it/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function logingestore(ByVal userdata As String) As String
            ' One argument, sent under the operation name `logingestore`. The cast assumes the
            ' first result is a string or `Nothing`.
            Dim results() As Object = Me.Invoke("logingestore", New Object() {userdata})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub logingestoreAsync(ByVal userdata As String)
            Me.logingestoreAsync(userdata, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub logingestoreAsync(ByVal userdata As String, ByVal userState As Object)
            If (Me.logingestoreOperationCompleted Is Nothing) Then
                Me.logingestoreOperationCompleted = AddressOf Me.OnlogingestoreOperationCompleted
            End If
            ' Shares the lazily cached delegate pattern; the reply is delivered through
            ' `OnlogingestoreOperationCompleted`.
            Me.InvokeAsync("logingestore", New Object() {userdata}, Me.logingestoreOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogingestoreOperationCompleted(ByVal arg As Object)
            If (Not (Me.logingestoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error is not rethrown here. It waits until a handler reads `Result`.
                RaiseEvent logingestoreCompleted(Me, New logingestoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://jspayservices.midalix.it/recuperapassword", RequestNamespace:="https://jspayservices.midalix.it/", ResponseNamespace:="https://jspayservices.midalix.it/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function recuperapassword(ByVal username As String, ByVal culture As String) As String
            ' Two arguments are sent in the order `username`, then `culture`. Swapping them in the
            ' array sends each value under the wrong element.
            Dim results() As Object = Me.Invoke("recuperapassword", New Object() {username, culture})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub recuperapasswordAsync(ByVal username As String, ByVal culture As String)
            Me.recuperapasswordAsync(username, culture, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub recuperapasswordAsync(ByVal username As String, ByVal culture As String, ByVal userState As Object)
            If (Me.recuperapasswordOperationCompleted Is Nothing) Then
                Me.recuperapasswordOperationCompleted = AddressOf Me.OnrecuperapasswordOperationCompleted
            End If
            ' The argument array must keep the same order as the blocking overload, since both go
            ' through the same method attributes.
            Me.InvokeAsync("recuperapassword", New Object() {username, culture}, Me.recuperapasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnrecuperapasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.recuperapasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers get a `recuperapasswordCompletedEventArgs` whose `Result` rethrows any
                ' stored fault.
                RaiseEvent recuperapasswordCompleted(Me, New recuperapasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://jspayservices.midalix.it/cambiopassword", RequestNamespace:="https://jspayservices.midalix.it/", ResponseNamespace:="https://jspayservices.midalix.it/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cambiopassword(ByVal Userdata As String, ByVal nuovapassword As String, ByVal culture As String) As String
            ' Three arguments in the order `Userdata`, `nuovapassword`, `culture`, matching the
            ' parameter list that `Invoke` reflects on.
            Dim results() As Object = Me.Invoke("cambiopassword", New Object() {Userdata, nuovapassword, culture})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cambiopasswordAsync(ByVal Userdata As String, ByVal nuovapassword As String, ByVal culture As String)
            Me.cambiopasswordAsync(Userdata, nuovapassword, culture, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cambiopasswordAsync(ByVal Userdata As String, ByVal nuovapassword As String, ByVal culture As String, ByVal userState As Object)
            If (Me.cambiopasswordOperationCompleted Is Nothing) Then
                Me.cambiopasswordOperationCompleted = AddressOf Me.OncambiopasswordOperationCompleted
            End If
            ' The same three-item array as the blocking call. The user state, if any, comes back
            ' in the completion event.
            Me.InvokeAsync("cambiopassword", New Object() {Userdata, nuovapassword, culture}, Me.cambiopasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OncambiopasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.cambiopasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other operations, the event fires only when a handler is attached.
                RaiseEvent cambiopasswordCompleted(Me, New cambiopasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels the pending async call started with this
            ' same user state; its completion event then reports `Cancelled`.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://jspayservices.midalix.it/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://jspayservices.midalix.it/", IsNullable:=false)>  _
    Public Class ServiceAuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Serialized as a child element of the header in the service namespace, as set by the
        ''' `XmlType` attribute on the class.
        ''' </summary>
        Private usernameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Filled by `XmlAnyAttribute` with header attributes that match no property, so extra
        ''' attributes from the service are kept rather than dropped.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class registeruserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw array from `InvokeCompletedEventArgs.Results`. The reply string is held at index
        ''' 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' `Friend`, so only code in this assembly, here the operation-completed handler, creates
        ''' these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws first if the call failed or was cancelled: `TargetInvocationException`
                ' wrapping `Error`, or `InvalidOperationException` on cancel. Only a successful
                ' call reaches the cast below.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginutenteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array as passed, without copying it; `Result` reads index 0 on each
            ' access.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Rethrows any stored failure before the cast, so a failed login call never yields
                ' a partial string here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class logingestoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the result array for `Result` to read after the error check.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Checks for errors before reading, because `results` may not hold a reply when
                ' the call failed.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class recuperapasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the result array for `Result` to read later.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same rethrow-then-cast order as the other args types; the string is the
                ' service's raw reply.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cambiopasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the result array for `Result` to read later.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws on error or cancel before casting the first result to `String`.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
