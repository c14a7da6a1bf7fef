' Wraps a SOAP web service as a client object. Each remote operation has a blocking method that
' calls Invoke and unpacks the returned object array, plus two asynchronous overloads that start
' InvokeAsync and later raise a matching Completed event through a private callback. Every request
' carries the object held in ServiceAuthHeaderValue as a SOAP header, so callers assign it before
' calling operations that need it. The endpoint is read from application settings in the
' constructor. Url, UseDefaultCredentials and the useDefaultCredentialsSetExplicitly flag work
' together: default credentials are switched on for a localhost endpoint on port 1024 or above,
' and switched off again when Url later moves away from it, unless the caller set
' UseDefaultCredentials.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace widuserver
    
    ''' <summary>
    ''' The binding attribute gives the binding name and XML namespace used to match the service
    ''' description. XmlInclude of Object() lets the XML serializer read and write the untyped
    ''' object array that GetElencoProfili returns. DebuggerStepThrough makes the debugger step over
    ''' this class's members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="easySoap", [Namespace]:="http://telemetry.example/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Object()))>  _
    Public Class easy
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the header object that goes out with every operation; it is only read
        ''' when a request is built, so changing it affects later calls, not ones already started.
        ''' </summary>
        Private serviceAuthHeaderValueField As ServiceAuthHeader
        
        ''' <summary>
        ''' Completion delegate for one operation. It stays Nothing until the first asynchronous
        ''' call of that operation, which creates it; later calls reuse it. Each of the following
        ''' OperationCompleted fields follows the same pattern for its own operation.
        ''' </summary>
        Private ExistPhoneNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLatestFwVersionListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLatestFwOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSVDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetSVDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProfiloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SimIntegrataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPrefissiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetElencoProfiliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDatasetIdProfiliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServiziServerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataAttivazioneDevicehwOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False means the caller never assigned UseDefaultCredentials through this class. Only
        ''' while it is False may the Url setter turn default credentials off on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from the application's settings and decides the starting credential
        ''' behaviour from that endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs this class's setter, including its credential check,
            ' rather than only the base property.
            Me.Url = Global.DorveNia.My.MySettings.Default.DorveNia_widuserver_easy
            ' A localhost endpoint on port 1024 or above gets default credentials switched on
            ' automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through Me.UseDefaultCredentials also sets the explicit flag to True as a
                ' side effect of that property's setter.
                Me.UseDefaultCredentials = true
                ' This must come after the previous assignment to undo that side effect. If it
                ' were missing or came first, the flag would stay True and a later move to a
                ' remote Url would keep sending default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other starting endpoint the flag is True from the start, so later Url
                ' changes never touch UseDefaultCredentials by themselves.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Every operation's SoapHeaderAttribute names this property by its string name, so
        ''' renaming it without updating those attributes stops the header from being attached.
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
        ''' Overloads replaces the base Url property for callers of this class so that endpoint
        ''' changes also apply the credential rule.
        ''' </summary>
        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The rule fires only when all three parts hold: the old base Url is localhost on
                ' a high port, the caller never set credentials, and the new value is not such an
                ' endpoint. Example: old Url on localhost port 8080, flag False, new Url on
                ' another host gives UseDefaultCredentials False. A new Url on localhost port 9090
                ' leaves it unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so that the explicit flag stays False and
                    ' the rule can apply again on a later change.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base value is replaced only after the check, because the check needs the old
                ' endpoint from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Overloads wraps the base property so that any assignment, even one repeating the current
        ''' value, is recorded as the caller's choice.
        ''' </summary>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From this point on, the Url setter no longer changes credentials automatically.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only from the matching private completion callback. Because the Async methods
        ''' return nothing, handlers of these events are the only way to receive asynchronous
        ''' results, errors or cancellation.
        ''' </summary>
        Public Event ExistPhoneNumberCompleted As ExistPhoneNumberCompletedEventHandler
        
        Public Event GetLatestFwVersionListCompleted As GetLatestFwVersionListCompletedEventHandler
        
        Public Event GetLatestFwCompleted As GetLatestFwCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event GetDeviceCompleted As GetDeviceCompletedEventHandler
        
        Public Event GetSVDeviceCompleted As GetSVDeviceCompletedEventHandler
        
        Public Event SetSVDeviceCompleted As SetSVDeviceCompletedEventHandler
        
        Public Event GetProfiloCompleted As GetProfiloCompletedEventHandler
        
        Public Event SimIntegrataCompleted As SimIntegrataCompletedEventHandler
        
        Public Event GetPrefissiCompleted As GetPrefissiCompletedEventHandler
        
        Public Event GetElencoProfiliCompleted As GetElencoProfiliCompletedEventHandler
        
        Public Event GetDatasetIdProfiliCompleted As GetDatasetIdProfiliCompletedEventHandler
        
        Public Event GetServiziServerCompleted As GetServiziServerCompletedEventHandler
        
        Public Event GetDataAttivazioneDevicehwCompleted As GetDataAttivazioneDevicehwCompletedEventHandler
        
        ''' <summary>
        ''' SoapHeader attaches ServiceAuthHeaderValue to the request. The wrapped, literal document
        ''' style writes each argument as a child element named after its parameter, so renaming a
        ''' parameter here changes the XML sent to the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/ExistPhoneNumber", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExistPhoneNumber(ByVal Seriale As String, ByVal utente As utente, ByVal telefono As String, ByRef DeviceInUso As String) As Boolean
            ' DeviceInUso is sent with its current value and read back. Invoke returns the
            ' function result first, then the ByRef values in parameter order.
            Dim results() As Object = Me.Invoke("ExistPhoneNumber", New Object() {Seriale, utente, telefono, DeviceInUso})
            ' Replaces the caller's variable with whatever the response carried for DeviceInUso,
            ' including Nothing if the element was absent.
            DeviceInUso = CType(results(1),String)
            ' A fault or transport failure never gets this far, because Invoke throws instead of
            ' returning.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. DeviceInUso is ByVal in the async form, so the server's
        ''' returned value reaches the caller only through the event arguments built from the
        ''' results array.
        ''' </summary>
        Public Overloads Sub ExistPhoneNumberAsync(ByVal Seriale As String, ByVal utente As utente, ByVal telefono As String, ByVal DeviceInUso As String)
            Me.ExistPhoneNumberAsync(Seriale, utente, telefono, DeviceInUso, Nothing)
        End Sub
        
        Public Overloads Sub ExistPhoneNumberAsync(ByVal Seriale As String, ByVal utente As utente, ByVal telefono As String, ByVal DeviceInUso As String, ByVal userState As Object)
            ' The delegate is created lazily and then kept for every later ExistPhoneNumber call
            ' on this instance.
            If (Me.ExistPhoneNumberOperationCompleted Is Nothing) Then
                Me.ExistPhoneNumberOperationCompleted = AddressOf Me.OnExistPhoneNumberOperationCompleted
            End If
            ' Returns at once. When the exchange ends, the cached delegate is called with an
            ' InvokeCompletedEventArgs, posted through the synchronization context that was
            ' current when this call was made.
            Me.InvokeAsync("ExistPhoneNumber", New Object() {Seriale, utente, telefono, DeviceInUso}, Me.ExistPhoneNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs from InvokeAsync. If no handler is subscribed, the
        ''' results and any error are dropped without notice.
        ''' </summary>
        Private Sub OnExistPhoneNumberOperationCompleted(ByVal arg As Object)
            ' ExistPhoneNumberCompletedEvent is the backing delegate field that Visual Basic
            ' declares implicitly for the event; Nothing means no subscribers.
            If (Not (Me.ExistPhoneNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed unchanged into the typed
                ' argument object for the handler to read.
                RaiseEvent ExistPhoneNumberCompleted(Me, New ExistPhoneNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single Boolean and returns a DataSet that the XML serializer rebuilds from the
        ''' response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetLatestFwVersionList", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestFwVersionList(ByVal Test As Boolean) As System.Data.DataSet
            ' With no ByRef parameters, the results array holds only the return value at index 0.
            Dim results() As Object = Me.Invoke("GetLatestFwVersionList", New Object() {Test})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLatestFwVersionListAsync(ByVal Test As Boolean)
            ' Each parameterless-state overload just forwards with Nothing, so such calls cannot
            ' be told apart by userState in CancelAsync.
            Me.GetLatestFwVersionListAsync(Test, Nothing)
        End Sub
        
        Public Overloads Sub GetLatestFwVersionListAsync(ByVal Test As Boolean, ByVal userState As Object)
            If (Me.GetLatestFwVersionListOperationCompleted Is Nothing) Then
                Me.GetLatestFwVersionListOperationCompleted = AddressOf Me.OnGetLatestFwVersionListOperationCompleted
            End If
            Me.InvokeAsync("GetLatestFwVersionList", New Object() {Test}, Me.GetLatestFwVersionListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLatestFwVersionListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLatestFwVersionListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLatestFwVersionListCompleted(Me, New GetLatestFwVersionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetLatestFw", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestFw(ByVal CodiceModello As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetLatestFw", New Object() {CodiceModello})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLatestFwAsync(ByVal CodiceModello As String)
            Me.GetLatestFwAsync(CodiceModello, Nothing)
        End Sub
        
        Public Overloads Sub GetLatestFwAsync(ByVal CodiceModello As String, ByVal userState As Object)
            If (Me.GetLatestFwOperationCompleted Is Nothing) Then
                Me.GetLatestFwOperationCompleted = AddressOf Me.OnGetLatestFwOperationCompleted
            End If
            ' Starts the GetLatestFw exchange and completes through
            ' OnGetLatestFwOperationCompleted, exactly like the other asynchronous operations.
            Me.InvokeAsync("GetLatestFw", New Object() {CodiceModello}, Me.GetLatestFwOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLatestFwOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLatestFwCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLatestFwCompleted(Me, New GetLatestFwCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Username and Password as body elements and returns a utente, the same type that
        ''' several other operations here take as their utente argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/Login", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal Username As String, ByVal Password As String) As utente
            Dim results() As Object = Me.Invoke("Login", New Object() {Username, Password})
            ' The cast yields Nothing if the response carried no utente element.
            Return CType(results(0),utente)
        End Function
        
        Public Overloads Sub LoginAsync(ByVal Username As String, ByVal Password As String)
            Me.LoginAsync(Username, Password, Nothing)
        End Sub
        
        Public Overloads Sub LoginAsync(ByVal Username As String, ByVal Password As String, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' The asynchronous result arrives only through LoginCompleted; nothing is stored on
            ' this instance.
            Me.InvokeAsync("Login", New Object() {Username, Password}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetDevice", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDevice(ByRef device As device, ByVal utente As utente) As Boolean
            Dim results() As Object = Me.Invoke("GetDevice", New Object() {device, utente})
            ' Index 1 holds the returned device. The caller's reference is overwritten, so earlier
            ' references to the old object no longer match the variable.
            device = CType(results(1),device)
            ' The Boolean result is separate from the device update; the device variable is
            ' replaced whatever this value is.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the async form the device is ByVal, so the caller's variable is not updated; the
        ''' returned device is available only in the event results.
        ''' </summary>
        Public Overloads Sub GetDeviceAsync(ByVal device As device, ByVal utente As utente)
            Me.GetDeviceAsync(device, utente, Nothing)
        End Sub
        
        Public Overloads Sub GetDeviceAsync(ByVal device As device, ByVal utente As utente, ByVal userState As Object)
            If (Me.GetDeviceOperationCompleted Is Nothing) Then
                Me.GetDeviceOperationCompleted = AddressOf Me.OnGetDeviceOperationCompleted
            End If
            Me.InvokeAsync("GetDevice", New Object() {device, utente}, Me.GetDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDeviceCompleted(Me, New GetDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetSVDevice", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSVDevice(ByRef device As SVdevice, ByVal utente As utente) As Boolean
            Dim results() As Object = Me.Invoke("GetSVDevice", New Object() {device, utente})
            device = CType(results(1),SVdevice)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetSVDeviceAsync(ByVal device As SVdevice, ByVal utente As utente)
            Me.GetSVDeviceAsync(device, utente, Nothing)
        End Sub
        
        Public Overloads Sub GetSVDeviceAsync(ByVal device As SVdevice, ByVal utente As utente, ByVal userState As Object)
            If (Me.GetSVDeviceOperationCompleted Is Nothing) Then
                Me.GetSVDeviceOperationCompleted = AddressOf Me.OnGetSVDeviceOperationCompleted
            End If
            Me.InvokeAsync("GetSVDevice", New Object() {device, utente}, Me.GetSVDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSVDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSVDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSVDeviceCompleted(Me, New GetSVDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/SetSVDevice", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetSVDevice(ByRef device As SVdevice, ByVal utente As utente) As Boolean
            Dim results() As Object = Me.Invoke("SetSVDevice", New Object() {device, utente})
            ' The returned SVdevice replaces the one passed in, so callers see any values the
            ' server altered.
            device = CType(results(1),SVdevice)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SetSVDeviceAsync(ByVal device As SVdevice, ByVal utente As utente)
            Me.SetSVDeviceAsync(device, utente, Nothing)
        End Sub
        
        Public Overloads Sub SetSVDeviceAsync(ByVal device As SVdevice, ByVal utente As utente, ByVal userState As Object)
            If (Me.SetSVDeviceOperationCompleted Is Nothing) Then
                Me.SetSVDeviceOperationCompleted = AddressOf Me.OnSetSVDeviceOperationCompleted
            End If
            Me.InvokeAsync("SetSVDevice", New Object() {device, utente}, Me.SetSVDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetSVDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetSVDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetSVDeviceCompleted(Me, New SetSVDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetProfilo", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProfilo(ByVal IdProfilo As Integer) As profilo
            Dim results() As Object = Me.Invoke("GetProfilo", New Object() {IdProfilo})
            Return CType(results(0),profilo)
        End Function
        
        Public Overloads Sub GetProfiloAsync(ByVal IdProfilo As Integer)
            Me.GetProfiloAsync(IdProfilo, Nothing)
        End Sub
        
        Public Overloads Sub GetProfiloAsync(ByVal IdProfilo As Integer, ByVal userState As Object)
            If (Me.GetProfiloOperationCompleted Is Nothing) Then
                Me.GetProfiloOperationCompleted = AddressOf Me.OnGetProfiloOperationCompleted
            End If
            Me.InvokeAsync("GetProfilo", New Object() {IdProfilo}, Me.GetProfiloOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProfiloOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProfiloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProfiloCompleted(Me, New GetProfiloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/SimIntegrata", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SimIntegrata(ByVal Modello As String, ByVal Seriale As String, ByRef Prefisso As String, ByRef numero As String) As Boolean
            Dim results() As Object = Me.Invoke("SimIntegrata", New Object() {Modello, Seriale, Prefisso, numero})
            ' Index 1 is Prefisso and index 2 is numero, following the order of the ByRef
            ' parameters; reordering those parameters would require swapping these indexes.
            Prefisso = CType(results(1),String)
            numero = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SimIntegrataAsync(ByVal Modello As String, ByVal Seriale As String, ByVal Prefisso As String, ByVal numero As String)
            Me.SimIntegrataAsync(Modello, Seriale, Prefisso, numero, Nothing)
        End Sub
        
        ''' <summary>
        ''' Prefisso and numero are ByVal here, so the returned values are read from the event
        ''' results, not from the caller's variables.
        ''' </summary>
        Public Overloads Sub SimIntegrataAsync(ByVal Modello As String, ByVal Seriale As String, ByVal Prefisso As String, ByVal numero As String, ByVal userState As Object)
            If (Me.SimIntegrataOperationCompleted Is Nothing) Then
                Me.SimIntegrataOperationCompleted = AddressOf Me.OnSimIntegrataOperationCompleted
            End If
            Me.InvokeAsync("SimIntegrata", New Object() {Modello, Seriale, Prefisso, numero}, Me.SimIntegrataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSimIntegrataOperationCompleted(ByVal arg As Object)
            If (Not (Me.SimIntegrataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SimIntegrataCompleted(Me, New SimIntegrataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetPrefissi", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPrefissi() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, since an upper bound of -1 means no
            ' elements, so the request carries an empty wrapper element.
            Dim results() As Object = Me.Invoke("GetPrefissi", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPrefissiAsync()
            Me.GetPrefissiAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetPrefissiAsync(ByVal userState As Object)
            If (Me.GetPrefissiOperationCompleted Is Nothing) Then
                Me.GetPrefissiOperationCompleted = AddressOf Me.OnGetPrefissiOperationCompleted
            End If
            ' The same zero-length argument array is used for the asynchronous request.
            Me.InvokeAsync("GetPrefissi", New Object(-1) {}, Me.GetPrefissiOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPrefissiOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPrefissiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPrefissiCompleted(Me, New GetPrefissiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetElencoProfili", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetElencoProfili() As Object()
            Dim results() As Object = Me.Invoke("GetElencoProfili", New Object(-1) {})
            ' Yields Nothing rather than an empty array if the response had no content for the
            ' result.
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub GetElencoProfiliAsync()
            Me.GetElencoProfiliAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetElencoProfiliAsync(ByVal userState As Object)
            If (Me.GetElencoProfiliOperationCompleted Is Nothing) Then
                Me.GetElencoProfiliOperationCompleted = AddressOf Me.OnGetElencoProfiliOperationCompleted
            End If
            Me.InvokeAsync("GetElencoProfili", New Object(-1) {}, Me.GetElencoProfiliOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetElencoProfiliOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetElencoProfiliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetElencoProfiliCompleted(Me, New GetElencoProfiliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetDatasetIdProfili", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatasetIdProfili() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetDatasetIdProfili", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDatasetIdProfiliAsync()
            Me.GetDatasetIdProfiliAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetDatasetIdProfiliAsync(ByVal userState As Object)
            If (Me.GetDatasetIdProfiliOperationCompleted Is Nothing) Then
                Me.GetDatasetIdProfiliOperationCompleted = AddressOf Me.OnGetDatasetIdProfiliOperationCompleted
            End If
            Me.InvokeAsync("GetDatasetIdProfili", New Object(-1) {}, Me.GetDatasetIdProfiliOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatasetIdProfiliOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDatasetIdProfiliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDatasetIdProfiliCompleted(Me, New GetDatasetIdProfiliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetServiziServer", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServiziServer(ByVal IdUtente As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetServiziServer", New Object() {IdUtente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetServiziServerAsync(ByVal IdUtente As Integer)
            Me.GetServiziServerAsync(IdUtente, Nothing)
        End Sub
        
        Public Overloads Sub GetServiziServerAsync(ByVal IdUtente As Integer, ByVal userState As Object)
            If (Me.GetServiziServerOperationCompleted Is Nothing) Then
                Me.GetServiziServerOperationCompleted = AddressOf Me.OnGetServiziServerOperationCompleted
            End If
            Me.InvokeAsync("GetServiziServer", New Object() {IdUtente}, Me.GetServiziServerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServiziServerOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServiziServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetServiziServerCompleted(Me, New GetServiziServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServiceAuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telemetry.example/GetDataAttivazioneDevicehw", RequestNamespace:="http://telemetry.example/", ResponseNamespace:="http://telemetry.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataAttivazioneDevicehw(ByVal Seriale As String, ByVal Modello As String, ByVal utente As utente) As Date
            Dim results() As Object = Me.Invoke("GetDataAttivazioneDevicehw", New Object() {Seriale, Modello, utente})
            ' Date is a value type, so the caller always receives a Date value, never Nothing.
            Return CType(results(0),Date)
        End Function
        
        Public Overloads Sub GetDataAttivazioneDevicehwAsync(ByVal Seriale As String, ByVal Modello As String, ByVal utente As utente)
            Me.GetDataAttivazioneDevicehwAsync(Seriale, Modello, utente, Nothing)
        End Sub
        
        Public Overloads Sub GetDataAttivazioneDevicehwAsync(ByVal Seriale As String, ByVal Modello As String, ByVal utente As utente, ByVal userState As Object)
            If (Me.GetDataAttivazioneDevicehwOperationCompleted Is Nothing) Then
                Me.GetDataAttivazioneDevicehwOperationCompleted = AddressOf Me.OnGetDataAttivazioneDevicehwOperationCompleted
            End If
            Me.InvokeAsync("GetDataAttivazioneDevicehw", New Object() {Seriale, Modello, utente}, Me.GetDataAttivazioneDevicehwOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataAttivazioneDevicehwOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataAttivazioneDevicehwCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataAttivazioneDevicehwCompleted(Me, New GetDataAttivazioneDevicehwCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base method with the same behaviour. It cancels the pending
        ''' asynchronous call started with this userState, and that call's completion event then
        ''' reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host name is localhost, in any letter case,
        ''' and whose port is 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty-string object return False before parsing; any other text goes
            ' to the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for relative or malformed text, and
            ' that exception passes up to the Url setter or constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port falls back to the scheme default when none is written. For example, an http URL
            ' for localhost with no port gives 80 and returns False, while port 1024 returns True.
            ' Only the host name is compared, so a numeric loopback address does not match.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
