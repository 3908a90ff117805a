Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace nl.welralor.licentieservice
    
    ''' <summary>
    ''' Client side of a SOAP web service. Each remote operation appears three times. A blocking
    ''' function calls Invoke and unboxes element 0 of the results. A pair of Async overloads calls
    ''' InvokeAsync with a cached callback. A private completion method wraps the outcome in typed
    ''' event arguments and raises the matching Completed event. The Url and UseDefaultCredentials
    ''' properties share one flag, which decides whether a change of address may turn Windows
    ''' credentials off. The SOAP action and namespaces written on each operation must match what
    ''' the service expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.welralor.nl/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion delegate per operation. Each stays Nothing until the first asynchronous
        ''' call of that operation creates it. It is then kept for the life of the object, so all
        ''' later calls of that operation share it.
        ''' </summary>
        Private GetSeatsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetModulesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckLicenceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LicenceOKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AOICLoginOKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWebXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The last of the nine callbacks. The completion method it points to raises its event with
        ''' plain AsyncCompletedEventArgs, because SetStatistics has no result.
        ''' </summary>
        Private SetStatisticsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller sets UseDefaultCredentials, or when the first Url was not local.
        ''' While it is false, the Url setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Url is assigned before the flag is decided, and it goes through the shadowed setter.
        ''' That setter's test therefore reads the flag at its default False and sees the starting
        ''' address of the base object.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address is read from the default application settings instance each time a
            ' Service is built, so each new object picks up the setting's value at that moment. If
            ' the setting is Nothing, the local test returns false and the Else branch below runs.
            Me.Url = Global.PM_Installer9.My.MySettings.Default.PM_Installer9_nl_welralor_webservice_Service
            ' The address comes from application settings. For a local test server, the current
            ' Windows login is sent by default. The flag stays false so the Url setter can switch
            ' this off again if the address later points elsewhere.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed UseDefaultCredentials setter, which marks the
                ' flag True. The next line must come after it to put the flag back to False.
                ' Swapping the two lines would leave the flag True and stop the Url setter from
                ' ever resetting credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address the credential choice is treated as fixed, so changing Url
                ' never alters it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Also Shadows. A Url set through a base-type reference skips the credential reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base class; the getter keeps no state of its own.
                Return MyBase.Url
            End Get
            Set
                ' The old Url is tested before the assignment below, so this turns default
                ' credentials off only on a move from a localhost address to any other host, and
                ' only if nobody set them on purpose. Moving the assignment above this test would
                ' compare the new value with itself, and the reset would never happen.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written on MyBase rather than Me so the shadowed UseDefaultCredentials
                    ' setter does not run. Going through Me would mark the flag True and block
                    ' every later reset. Example: the object starts at localhost on port 8080 and
                    ' Url is then set to a remote host. Credentials switch off here, and the flag
                    ' stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored last. When the old address was local and the flag False, the new value
                ' was already parsed above, so a relative value throws before the base Url
                ' changes. In the other cases the value is stored without being parsed here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows, not Overrides: code that holds this object as SoapHttpClientProtocol and sets
        ''' the property there skips the tracking above.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base property is written first. The flag is set afterwards whether or not
                ' the value changed.
                MyBase.UseDefaultCredentials = value
                ' Any explicit set, even to the current value, marks the choice as the caller's,
                ' so later Url changes never override it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised only from the matching private completion method, and only for
        ''' calls started with the Async overloads; the blocking functions never raise them.
        ''' Handlers get the Service instance as sender.
        ''' </summary>
        Public Event GetSeatsCompleted As GetSeatsCompletedEventHandler
        
        Public Event GetProductsCompleted As GetProductsCompletedEventHandler
        
        Public Event GetModulesCompleted As GetModulesCompletedEventHandler
        
        Public Event CheckLicenceCompleted As CheckLicenceCompletedEventHandler
        
        Public Event LicenceOKCompleted As LicenceOKCompletedEventHandler
        
        Public Event AOICLoginOKCompleted As AOICLoginOKCompletedEventHandler
        
        Public Event GetWebXMLCompleted As GetWebXMLCompletedEventHandler
        
        Public Event CheckVersionCompleted As CheckVersionCompletedEventHandler
        
        Public Event SetStatisticsCompleted As SetStatisticsCompletedEventHandler
        
        ''' <summary>
        ''' With Literal use and Wrapped parameters, the request body is one element named after the
        ''' operation, holding one child per argument. The child element names come from the
        ''' parameter names here, so renaming product or licentie changes the message the service
        ''' receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/GetSeats", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeats(ByVal product As String, ByVal licentie As String) As Integer
            ' The operation name must match the SOAP action in the attribute above. The arguments
            ' go in the order the service declares them. Faults and network errors are thrown from
            ' Invoke.
            Dim results() As Object = Me.Invoke("GetSeats", New Object() {product, licentie})
            ' results holds one element for the return value. Under Option Strict Off, CType goes
            ' through the Visual Basic conversion routines, so a Nothing in element 0 would come
            ' back as 0 rather than throw.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so calls started through this overload share no key that
        ''' CancelAsync could use to single one out.
        ''' </summary>
        Public Overloads Sub GetSeatsAsync(ByVal product As String, ByVal licentie As String)
            Me.GetSeatsAsync(product, licentie, Nothing)
        End Sub
        
        Public Overloads Sub GetSeatsAsync(ByVal product As String, ByVal licentie As String, ByVal userState As Object)
            ' The delegate is made on first use and reused for every later call of this operation.
            If (Me.GetSeatsOperationCompleted Is Nothing) Then
                Me.GetSeatsOperationCompleted = AddressOf Me.OnGetSeatsOperationCompleted
            End If
            ' The callback runs through the synchronization context that was current when this
            ' call was made. When started from a Windows Forms UI thread, the Completed handler
            ' therefore runs on that thread.
            Me.InvokeAsync("GetSeats", New Object() {product, licentie}, Me.GetSeatsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg arrives typed as Object because SendOrPostCallback takes Object. The cast relies on
        ''' the base class passing InvokeCompletedEventArgs here.
        ''' </summary>
        Private Sub OnGetSeatsOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result and any error of the call are dropped without
            ' notice. Attach the handler before starting the call.
            If (Not (Me.GetSeatsCompletedEvent) Is Nothing) Then
                ' Results, Error, Cancelled and UserState are passed on into the typed arguments;
                ' the typed class only adds the Result property on top of its base.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run inside this call. An exception thrown by a handler therefore
                ' escapes this method rather than being stored in Error.
                RaiseEvent GetSeatsCompleted(Me, New GetSeatsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlArrayItem attribute on the return type says each array entry is an element named
        ''' string. IsNullable False declares that entries are not sent as nil elements. The
        ''' response must have this shape to be read back into a string array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/GetProducts", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProducts() As <System.Xml.Serialization.XmlArrayItemAttribute("string", IsNullable:=false)> String()
            ' New Object(-1) {} is a zero-length array: this operation takes no arguments.
            Dim results() As Object = Me.Invoke("GetProducts", New Object(-1) {})
            ' With Option Strict Off, the cast of element 0 to String() is checked at run time; an
            ' element of another type would throw InvalidCastException here.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetProductsAsync()
            Me.GetProductsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as GetSeatsAsync: the completion delegate is created once, then the call
        ''' starts with an empty argument array and the caller's userState.
        ''' </summary>
        Public Overloads Sub GetProductsAsync(ByVal userState As Object)
            If (Me.GetProductsOperationCompleted Is Nothing) Then
                Me.GetProductsOperationCompleted = AddressOf Me.OnGetProductsOperationCompleted
            End If
            Me.InvokeAsync("GetProducts", New Object(-1) {}, Me.GetProductsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetProductsCompleted only when a handler is attached. The string array stays
        ''' inside results until a handler reads Result.
        ''' </summary>
        Private Sub OnGetProductsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductsCompleted(Me, New GetProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same array shape as GetProducts; the single product argument becomes the only child of
        ''' the request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/GetModules", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetModules(ByVal product As String) As <System.Xml.Serialization.XmlArrayItemAttribute("string", IsNullable:=false)> String()
            Dim results() As Object = Me.Invoke("GetModules", New Object() {product})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetModulesAsync(ByVal product As String)
            Me.GetModulesAsync(product, Nothing)
        End Sub
        
        Public Overloads Sub GetModulesAsync(ByVal product As String, ByVal userState As Object)
            If (Me.GetModulesOperationCompleted Is Nothing) Then
                Me.GetModulesOperationCompleted = AddressOf Me.OnGetModulesOperationCompleted
            End If
            Me.InvokeAsync("GetModules", New Object() {product}, Me.GetModulesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetModulesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetModulesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetModulesCompleted(Me, New GetModulesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes licentie and password in that order and returns the service's answer as a string;
        ''' its content is not examined here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/CheckLicence", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLicence(ByVal licentie As String, ByVal password As String) As String
            ' Both arguments travel in the request body under the element names licentie and
            ' password, which are taken from the parameter names.
            Dim results() As Object = Me.Invoke("CheckLicence", New Object() {licentie, password})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckLicenceAsync(ByVal licentie As String, ByVal password As String)
            Me.CheckLicenceAsync(licentie, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Give each pending call its own userState object if the handler or CancelAsync must tell
        ''' calls apart.
        ''' </summary>
        Public Overloads Sub CheckLicenceAsync(ByVal licentie As String, ByVal password As String, ByVal userState As Object)
            If (Me.CheckLicenceOperationCompleted Is Nothing) Then
                Me.CheckLicenceOperationCompleted = AddressOf Me.OnCheckLicenceOperationCompleted
            End If
            Me.InvokeAsync("CheckLicence", New Object() {licentie, password}, Me.CheckLicenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckLicenceOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckLicenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome as CheckLicenceCompletedEventArgs, whose Result is a string.
                RaiseEvent CheckLicenceCompleted(Me, New CheckLicenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same arguments as CheckLicence, but the answer is a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/LicenceOK", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LicenceOK(ByVal licentie As String, ByVal password As String) As Boolean
            Dim results() As Object = Me.Invoke("LicenceOK", New Object() {licentie, password})
            ' Under Option Strict Off, a Nothing in element 0 converts to False. A missing answer
            ' therefore reads as a failed check rather than an exception.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub LicenceOKAsync(ByVal licentie As String, ByVal password As String)
            Me.LicenceOKAsync(licentie, password, Nothing)
        End Sub
        
        Public Overloads Sub LicenceOKAsync(ByVal licentie As String, ByVal password As String, ByVal userState As Object)
            If (Me.LicenceOKOperationCompleted Is Nothing) Then
                Me.LicenceOKOperationCompleted = AddressOf Me.OnLicenceOKOperationCompleted
            End If
            Me.InvokeAsync("LicenceOK", New Object() {licentie, password}, Me.LicenceOKOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises LicenceOKCompleted; the Boolean answer is read later through the Result of the
        ''' arguments.
        ''' </summary>
        Private Sub OnLicenceOKOperationCompleted(ByVal arg As Object)
            If (Not (Me.LicenceOKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LicenceOKCompleted(Me, New LicenceOKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three arguments, sent in the order username, password, AOIC. Reordering the array below
        ''' would put values under the wrong elements, because Invoke matches array positions to the
        ''' declared parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/AOICLoginOK", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AOICLoginOK(ByVal username As String, ByVal password As String, ByVal AOIC As String) As Boolean
            Dim results() As Object = Me.Invoke("AOICLoginOK", New Object() {username, password, AOIC})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AOICLoginOKAsync(ByVal username As String, ByVal password As String, ByVal AOIC As String)
            Me.AOICLoginOKAsync(username, password, AOIC, Nothing)
        End Sub
        
        Public Overloads Sub AOICLoginOKAsync(ByVal username As String, ByVal password As String, ByVal AOIC As String, ByVal userState As Object)
            If (Me.AOICLoginOKOperationCompleted Is Nothing) Then
                Me.AOICLoginOKOperationCompleted = AddressOf Me.OnAOICLoginOKOperationCompleted
            End If
            Me.InvokeAsync("AOICLoginOK", New Object() {username, password, AOIC}, Me.AOICLoginOKOperationCompleted, userState)
        End Sub
        
        Private Sub OnAOICLoginOKOperationCompleted(ByVal arg As Object)
            If (Not (Me.AOICLoginOKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AOICLoginOKCompleted(Me, New AOICLoginOKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Locatie and BestandsNaam are sent unchanged, in that order. This client adds no checks
        ''' on them; their meaning is decided by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/GetWebXML", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWebXML(ByVal Locatie As String, ByVal BestandsNaam As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetWebXML", New Object() {Locatie, BestandsNaam})
            ' The table travels as XML in the response and is rebuilt here into a DataTable.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetWebXMLAsync(ByVal Locatie As String, ByVal BestandsNaam As String)
            Me.GetWebXMLAsync(Locatie, BestandsNaam, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same callback caching and forwarding as the other Async overloads, with both strings
        ''' passed through as given.
        ''' </summary>
        Public Overloads Sub GetWebXMLAsync(ByVal Locatie As String, ByVal BestandsNaam As String, ByVal userState As Object)
            If (Me.GetWebXMLOperationCompleted Is Nothing) Then
                Me.GetWebXMLOperationCompleted = AddressOf Me.OnGetWebXMLOperationCompleted
            End If
            Me.InvokeAsync("GetWebXML", New Object() {Locatie, BestandsNaam}, Me.GetWebXMLOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWebXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebXMLCompleted(Me, New GetWebXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single string and answers with a string. Any structure inside parms or inside
        ''' the answer is agreed with the service, not enforced here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/CheckVersion", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckVersion(ByVal parms As String) As String
            Dim results() As Object = Me.Invoke("CheckVersion", New Object() {parms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckVersionAsync(ByVal parms As String)
            Me.CheckVersionAsync(parms, Nothing)
        End Sub
        
        Public Overloads Sub CheckVersionAsync(ByVal parms As String, ByVal userState As Object)
            If (Me.CheckVersionOperationCompleted Is Nothing) Then
                Me.CheckVersionOperationCompleted = AddressOf Me.OnCheckVersionOperationCompleted
            End If
            Me.InvokeAsync("CheckVersion", New Object() {parms}, Me.CheckVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler test happens when the call finishes, not when it starts. A handler attached
        ''' after CheckVersionAsync was called but before completion still receives the event.
        ''' </summary>
        Private Sub OnCheckVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckVersionCompleted(Me, New CheckVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight arguments in a fixed order. datum is a Date and is written into the message as an
        ''' XML date-time value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.welralor.nl/SetStatistics", RequestNamespace:="http://www.welralor.nl/", ResponseNamespace:="http://www.welralor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetStatistics(ByVal licentie As String, ByVal name As String, ByVal domainName As String, ByVal userName As String, ByVal computerName As String, ByVal datum As Date, ByVal bestand As String, ByVal bundle As String)
            ' A server fault or transport failure surfaces here as an exception. There is no
            ' return value to check.
            Me.Invoke("SetStatistics", New Object() {licentie, name, domainName, userName, computerName, datum, bestand, bundle})
        End Sub
        
        ''' <summary>
        ''' Forwards all eight values, plus Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetStatisticsAsync(ByVal licentie As String, ByVal name As String, ByVal domainName As String, ByVal userName As String, ByVal computerName As String, ByVal datum As Date, ByVal bestand As String, ByVal bundle As String)
            Me.SetStatisticsAsync(licentie, name, domainName, userName, computerName, datum, bestand, bundle, Nothing)
        End Sub
        
        Public Overloads Sub SetStatisticsAsync(ByVal licentie As String, ByVal name As String, ByVal domainName As String, ByVal userName As String, ByVal computerName As String, ByVal datum As Date, ByVal bestand As String, ByVal bundle As String, ByVal userState As Object)
            If (Me.SetStatisticsOperationCompleted Is Nothing) Then
                Me.SetStatisticsOperationCompleted = AddressOf Me.OnSetStatisticsOperationCompleted
            End If
            ' The array order must match the parameter order of SetStatistics, or values land
            ' under the wrong element names.
            Me.InvokeAsync("SetStatistics", New Object() {licentie, name, domainName, userName, computerName, datum, bestand, bundle}, Me.SetStatisticsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetStatisticsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetStatisticsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This operation returns nothing, so its handler gets plain
                ' AsyncCompletedEventArgs with no Result. Failures show only in Error.
                RaiseEvent SetStatisticsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call that was started with this same userState object. Calls
        ''' started with the overloads that pass Nothing cannot be picked out this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing is answered before parsing, so an unset address counts as not local
                ' instead of reaching System.Uri.
                Return false
            End If
            ' A relative or malformed url makes System.Uri throw UriFormatException. That reaches
            ' the caller of the constructor or of the Url setter, because both call this.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' A URI without an explicit port reports the scheme default, 80 for http and 443 for
            ' https. Only an address with an explicit port of 1024 or higher can therefore pass.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, including a remote one or a loopback IP address, returns false.
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed arguments for GetSeatsCompleted. Error, Cancelled and UserState come from the base
    ''' class, and Result adds the integer return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSeatsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results array from the call. Element 0 holds the return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly can build these arguments. Handlers receive them; they do
        ''' not create them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept as received; only element 0 is ever read, by Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws if the call failed or was cancelled, so check Error and Cancelled before
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only after the guard above found no error and no cancellation.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetSeatsCompleted; sender is the Service that raised it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetSeatsCompletedEventHandler(ByVal sender As Object, ByVal e As GetSeatsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductsCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as GetSeatsCompletedEventArgs, with Result typed as a string array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor; the only caller is the GetProducts completion method in Service.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                ' Same guard as in GetSeatsCompletedEventArgs, so element 0 is untouched for a
                ' failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetModulesCompletedEventHandler(ByVal sender As Object, ByVal e As GetModulesCompletedEventArgs)
    
    ''' <summary>
    ''' Arguments for GetModulesCompleted; Result is the string array from the response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetModulesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub CheckLicenceCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLicenceCompletedEventArgs)
    
    ''' <summary>
    ''' Arguments for CheckLicenceCompleted; Result gives the service's string answer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckLicenceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub LicenceOKCompletedEventHandler(ByVal sender As Object, ByVal e As LicenceOKCompletedEventArgs)
    
    ''' <summary>
    ''' Arguments for LicenceOKCompleted; Result is the Boolean answer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LicenceOKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in element 0 converts to False under Option Strict Off.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub AOICLoginOKCompletedEventHandler(ByVal sender As Object, ByVal e As AOICLoginOKCompletedEventArgs)
    
    ''' <summary>
    ''' Arguments for AOICLoginOKCompleted; Result is the Boolean answer of the login check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AOICLoginOKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetWebXMLCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebXMLCompletedEventArgs)
    
    ''' <summary>
    ''' Arguments for GetWebXMLCompleted; Result is the DataTable built from the response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWebXMLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Every read returns the same DataTable object. Changes one handler makes to it
                ' are seen by any other handler that reads Result from the same arguments.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub CheckVersionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckVersionCompletedEventArgs)
    
    ''' <summary>
    ''' Arguments for CheckVersionCompleted; Result is the string the service returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' SetStatistics handlers take the base AsyncCompletedEventArgs directly, since there is no
    ''' result to carry. Check Error and Cancelled to learn the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub SetStatisticsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
