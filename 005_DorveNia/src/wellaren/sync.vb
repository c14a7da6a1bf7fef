' Wraps a remote SOAP service as a client proxy. Each remote operation gets a blocking method that
' calls Invoke and casts the first result, and a pair of Async overloads that call InvokeAsync and
' report back through a matching Completed event. Every operation sends the object held in
' ServiceAuthHeaderValue as a SOAP header, so callers assign that property before calling. The
' endpoint is read from application settings in the constructor and can be replaced through Url.
' The constructor, Url and UseDefaultCredentials share a flag that decides whether default network
' credentials, switched on for a localhost endpoint on a high port, are switched off again when
' the endpoint moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wellaren
    
    ''' <summary>
    ''' The binding name and namespace in this attribute must match the service description, because
    ''' the base protocol class uses them to build each request's SOAP envelope and action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="syncSoap", [Namespace]:="https://payservices.example/")>  _
    Public Class sync
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the SOAP header; it stays Nothing until a caller assigns
        ''' ServiceAuthHeaderValue.
        ''' </summary>
        Private serviceAuthHeaderValueField As ServiceAuthHeader
        
        ''' <summary>
        ''' Completion callbacks for the async calls, one per operation, each created on its first
        ''' async call and then reused for that operation.
        ''' </summary>
        Private saveoperationfromdeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private savetokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private eseguioperazioneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getuseridOperationCompleted As System.Threading.SendOrPostCallback
        
        Private transfercreditcheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getprepaididOperationCompleted As System.Threading.SendOrPostCallback
        
        Private prepaidcheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private listatransazioniOperationCompleted As System.Threading.SendOrPostCallback
        
        Private controllacomandiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private registradatidispositivoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials were chosen on purpose, either by a caller through
        ''' UseDefaultCredentials or because the constructor found a non-local endpoint; while
        ''' false, the Url setter may still turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order of steps here matters: the URL must be set before it is tested, and the flag
        ''' must be written after UseDefaultCredentials, because that setter also writes the flag.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below; it checks the base URL as
            ' it stands before this assignment.
            Me.Url = My.MySettings.Default.DorveNia_wellaren_sync
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter sets the flag to True, so the next line has to reset it to
                ' False; otherwise a later Url change could never turn these credentials off.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote endpoint counts as an explicit choice, so changing Url later leaves the
                ' credential setting alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Because of the SoapHeaderAttribute on each operation, Invoke serializes whatever object
        ''' this property holds into the request header; replacing it affects every call made after
        ''' that.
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
        ''' Shadows the base Url so that moving from a localhost endpoint to another host can undo
        ''' the default credentials the constructor turned on.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, credentials were
                ' turned on automatically rather than by a caller, and the new URL is not local;
                ' for example, moving from localhost:8080 to a remote host turns them off, while
                ' moving from localhost:8080 to localhost:9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False and the automatic
                    ' choice remains undoable.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, since the check reads the old value
                ' through MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller, True or False, marks the
        ''' setting as explicit and stops the Url setter from changing it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised only by the async path of its operation; the blocking methods never
        ''' raise them.
        ''' </summary>
        Public Event saveoperationfromdeviceCompleted As saveoperationfromdeviceCompletedEventHandler
        
        Public Event savetokenCompleted As savetokenCompletedEventHandler
        
        Public Event eseguioperazioneCompleted As eseguioperazioneCompletedEventHandler
        
        Public Event getuseridCompleted As getuseridCompletedEventHandler
        
        Public Event transfercreditcheckCompleted As transfercreditcheckCompletedEventHandler
        
        Public Event getprepaididCompleted As getprepaididCompletedEventHandler
        
        Public Event prepaidcheckCompleted As prepaidcheckCompletedEventHandler
        
        Public Event listatransazioniCompleted As listatransazioniCompletedEventHandler
        
        Public Event controllacomandiCompleted As controllacomandiCompletedEventHandler
        
        Public Event registradatidispositivoCompleted As registradatidispositivoCompletedEventHandler
        
        ''' <summary>
        ''' The action URI and the wrapped literal style set the element names and namespace used
        ''' when transactiondata is serialized and the response is read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/saveoperationfromdevice", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveoperationfromdevice(ByVal transactiondata As String) As String
            ' Invoke blocks until the response arrives; a SOAP fault from the service comes back
            ' as a thrown exception, not as a result.
            Dim results() As Object = Me.Invoke("saveoperationfromdevice", New Object() {transactiondata})
            ' The response holds one return value at index 0; a missing string result stays
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState; the completion event then reports Nothing in its UserState.
        ''' </summary>
        Public Overloads Sub saveoperationfromdeviceAsync(ByVal transactiondata As String)
            Me.saveoperationfromdeviceAsync(transactiondata, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the event args, which lets a caller tell concurrent
        ''' calls apart and target one with CancelAsync.
        ''' </summary>
        Public Overloads Sub saveoperationfromdeviceAsync(ByVal transactiondata As String, ByVal userState As Object)
            ' The delegate is created once and cached, so repeated async calls reuse the same
            ' callback.
            If (Me.saveoperationfromdeviceOperationCompleted Is Nothing) Then
                Me.saveoperationfromdeviceOperationCompleted = AddressOf Me.OnsaveoperationfromdeviceOperationCompleted
            End If
            ' InvokeAsync returns at once, and the callback runs later through the
            ' SendOrPostCallback when the call finishes, fails or is cancelled.
            Me.InvokeAsync("saveoperationfromdevice", New Object() {transactiondata}, Me.saveoperationfromdeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion data into this operation's typed event args.
        ''' </summary>
        Private Sub OnsaveoperationfromdeviceOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing field; with no subscribers the result, including any
            ' error, is silently dropped.
            If (Not (Me.saveoperationfromdeviceCompletedEvent) Is Nothing) Then
                ' The cast holds because the base class's async completion passes
                ' InvokeCompletedEventArgs to this callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are all handed on, so subscribers should
                ' check Error and Cancelled before reading the result.
                RaiseEvent saveoperationfromdeviceCompleted(Me, New saveoperationfromdeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/savetoken", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function savetoken(ByVal tokendata As String) As String
            ' Sends tokendata as the single request parameter; the ServiceAuthHeaderValue header
            ' goes with it, as with every operation in this class.
            Dim results() As Object = Me.Invoke("savetoken", New Object() {tokendata})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub savetokenAsync(ByVal tokendata As String)
            Me.savetokenAsync(tokendata, Nothing)
        End Sub
        
        Public Overloads Sub savetokenAsync(ByVal tokendata As String, ByVal userState As Object)
            If (Me.savetokenOperationCompleted Is Nothing) Then
                Me.savetokenOperationCompleted = AddressOf Me.OnsavetokenOperationCompleted
            End If
            ' Each async call places a new array around tokendata, so the caller's string is what
            ' gets serialized when the request is sent.
            Me.InvokeAsync("savetoken", New Object() {tokendata}, Me.savetokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnsavetokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.savetokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args are built from the same Results array that the blocking savetoken
                ' would cast, so the result reaches subscribers in that same first slot.
                RaiseEvent savetokenCompleted(Me, New savetokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/eseguioperazione", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function eseguioperazione(ByVal operation As String) As String
            ' The parameter name operation becomes the element name in the wrapped request, so
            ' renaming it changes the wire format.
            Dim results() As Object = Me.Invoke("eseguioperazione", New Object() {operation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub eseguioperazioneAsync(ByVal operation As String)
            Me.eseguioperazioneAsync(operation, Nothing)
        End Sub
        
        Public Overloads Sub eseguioperazioneAsync(ByVal operation As String, ByVal userState As Object)
            If (Me.eseguioperazioneOperationCompleted Is Nothing) Then
                Me.eseguioperazioneOperationCompleted = AddressOf Me.OneseguioperazioneOperationCompleted
            End If
            ' This call follows the same path as the other async calls; only the method name and
            ' the cached callback differ.
            Me.InvokeAsync("eseguioperazione", New Object() {operation}, Me.eseguioperazioneOperationCompleted, userState)
        End Sub
        
        Private Sub OneseguioperazioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.eseguioperazioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent eseguioperazioneCompleted(Me, New eseguioperazioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/getuserid", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getuserid(ByVal email As String, ByVal guid As String) As Integer
            ' Two parameters are sent, in the order email then guid; the order of this array must
            ' match the function's parameter list.
            Dim results() As Object = Me.Invoke("getuserid", New Object() {email, guid})
            ' Under Option Strict Off, CType converts the first result to Integer; a Nothing
            ' result becomes 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getuseridAsync(ByVal email As String, ByVal guid As String)
            Me.getuseridAsync(email, guid, Nothing)
        End Sub
        
        Public Overloads Sub getuseridAsync(ByVal email As String, ByVal guid As String, ByVal userState As Object)
            If (Me.getuseridOperationCompleted Is Nothing) Then
                Me.getuseridOperationCompleted = AddressOf Me.OngetuseridOperationCompleted
            End If
            ' The array order must match the blocking getuserid, since both are matched against
            ' the same method signature.
            Me.InvokeAsync("getuserid", New Object() {email, guid}, Me.getuseridOperationCompleted, userState)
        End Sub
        
        Private Sub OngetuseridOperationCompleted(ByVal arg As Object)
            If (Not (Me.getuseridCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the Integer result through the event args, not through a return
                ' value.
                RaiseEvent getuseridCompleted(Me, New getuseridCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/transfercreditcheck", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function transfercreditcheck(ByVal operation As String) As String
            ' Sends one string and returns the service's string reply unchanged; no parsing is
            ' done here.
            Dim results() As Object = Me.Invoke("transfercreditcheck", New Object() {operation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub transfercreditcheckAsync(ByVal operation As String)
            Me.transfercreditcheckAsync(operation, Nothing)
        End Sub
        
        Public Overloads Sub transfercreditcheckAsync(ByVal operation As String, ByVal userState As Object)
            If (Me.transfercreditcheckOperationCompleted Is Nothing) Then
                Me.transfercreditcheckOperationCompleted = AddressOf Me.OntransfercreditcheckOperationCompleted
            End If
            ' Uses its own cached callback, so completions of this operation never raise another
            ' operation's event.
            Me.InvokeAsync("transfercreditcheck", New Object() {operation}, Me.transfercreditcheckOperationCompleted, userState)
        End Sub
        
        Private Sub OntransfercreditcheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.transfercreditcheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent transfercreditcheckCompleted(Me, New transfercreditcheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/getprepaidid", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getprepaidid(ByVal guid As String) As Integer
            ' Only guid is sent; the result is read as an Integer, with the same Nothing to 0
            ' conversion as getuserid.
            Dim results() As Object = Me.Invoke("getprepaidid", New Object() {guid})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getprepaididAsync(ByVal guid As String)
            Me.getprepaididAsync(guid, Nothing)
        End Sub
        
        Public Overloads Sub getprepaididAsync(ByVal guid As String, ByVal userState As Object)
            If (Me.getprepaididOperationCompleted Is Nothing) Then
                Me.getprepaididOperationCompleted = AddressOf Me.OngetprepaididOperationCompleted
            End If
            ' The async form takes the same single guid argument as the blocking form.
            Me.InvokeAsync("getprepaidid", New Object() {guid}, Me.getprepaididOperationCompleted, userState)
        End Sub
        
        Private Sub OngetprepaididOperationCompleted(ByVal arg As Object)
            If (Not (Me.getprepaididCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getprepaididCompleted(Me, New getprepaididCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/prepaidcheck", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function prepaidcheck(ByVal operation As String) As String
            ' Blocks the calling thread until the service replies; use prepaidcheckAsync to avoid
            ' that on a UI thread.
            Dim results() As Object = Me.Invoke("prepaidcheck", New Object() {operation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub prepaidcheckAsync(ByVal operation As String)
            Me.prepaidcheckAsync(operation, Nothing)
        End Sub
        
        Public Overloads Sub prepaidcheckAsync(ByVal operation As String, ByVal userState As Object)
            If (Me.prepaidcheckOperationCompleted Is Nothing) Then
                Me.prepaidcheckOperationCompleted = AddressOf Me.OnprepaidcheckOperationCompleted
            End If
            ' The completion is reported through prepaidcheckCompleted only if that event has
            ' subscribers when the call finishes.
            Me.InvokeAsync("prepaidcheck", New Object() {operation}, Me.prepaidcheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnprepaidcheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.prepaidcheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent prepaidcheckCompleted(Me, New prepaidcheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/listatransazioni", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function listatransazioni(ByVal operation As String) As String
            ' The result comes back as a single string; this method never builds a list from it.
            Dim results() As Object = Me.Invoke("listatransazioni", New Object() {operation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub listatransazioniAsync(ByVal operation As String)
            Me.listatransazioniAsync(operation, Nothing)
        End Sub
        
        Public Overloads Sub listatransazioniAsync(ByVal operation As String, ByVal userState As Object)
            If (Me.listatransazioniOperationCompleted Is Nothing) Then
                Me.listatransazioniOperationCompleted = AddressOf Me.OnlistatransazioniOperationCompleted
            End If
            ' Queues the request and returns without waiting; any failure shows up later in the
            ' event args' Error.
            Me.InvokeAsync("listatransazioni", New Object() {operation}, Me.listatransazioniOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistatransazioniOperationCompleted(ByVal arg As Object)
            If (Not (Me.listatransazioniCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent listatransazioniCompleted(Me, New listatransazioniCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/controllacomandi", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function controllacomandi(ByVal operation As String) As String
            ' A fault from the service surfaces here as an exception from Invoke.
            Dim results() As Object = Me.Invoke("controllacomandi", New Object() {operation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub controllacomandiAsync(ByVal operation As String)
            Me.controllacomandiAsync(operation, Nothing)
        End Sub
        
        Public Overloads Sub controllacomandiAsync(ByVal operation As String, ByVal userState As Object)
            If (Me.controllacomandiOperationCompleted Is Nothing) Then
                Me.controllacomandiOperationCompleted = AddressOf Me.OncontrollacomandiOperationCompleted
            End If
            ' Without a caller-supplied userState, concurrent calls of this operation cannot be
            ' told apart in the event.
            Me.InvokeAsync("controllacomandi", New Object() {operation}, Me.controllacomandiOperationCompleted, userState)
        End Sub
        
        Private Sub OncontrollacomandiOperationCompleted(ByVal arg As Object)
            If (Not (Me.controllacomandiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent controllacomandiCompleted(Me, New controllacomandiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://payservices.example/registradatidispositivo", RequestNamespace:="https://payservices.example/", ResponseNamespace:="https://payservices.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function registradatidispositivo(ByVal operation As String) As String
            ' Same single-string request and reply as the other string operations, sent with the
            ' auth header.
            Dim results() As Object = Me.Invoke("registradatidispositivo", New Object() {operation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub registradatidispositivoAsync(ByVal operation As String)
            Me.registradatidispositivoAsync(operation, Nothing)
        End Sub
        
        Public Overloads Sub registradatidispositivoAsync(ByVal operation As String, ByVal userState As Object)
            If (Me.registradatidispositivoOperationCompleted Is Nothing) Then
                Me.registradatidispositivoOperationCompleted = AddressOf Me.OnregistradatidispositivoOperationCompleted
            End If
            ' Like each async overload here, this one returns before any network work is done.
            Me.InvokeAsync("registradatidispositivo", New Object() {operation}, Me.registradatidispositivoOperationCompleted, userState)
        End Sub
        
        Private Sub OnregistradatidispositivoOperationCompleted(ByVal arg As Object)
            If (Not (Me.registradatidispositivoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when CancelAsync stopped the call through the same userState.
                RaiseEvent registradatidispositivoCompleted(Me, New registradatidispositivoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method only to expose it; it cancels the pending async call that was
        ''' started with this userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a localhost host on port 1024 or above; the constructor and the
        ''' Url setter use this to decide when default credentials are switched on or off.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False before anything is parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The URL must be absolute; constructing a Uri from a relative or malformed string
            ' throws here.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host or a port below 1024 counts as non-local.
            Return false
        End Function
    End Class
    
End Namespace
