' Wraps a service contract in a client that offers two remote operations, each in three calling
' styles: a blocking call, a Begin/End pair, and an event-based Async call. GenerateSBR sends
' export and report text with a taxonomy year, output type, analytics value and intermediair, and
' returns a string. GenerateHTML sends XBRL text with a language and two intermediair values, and
' returns a string. The flattened public methods pack their arguments into a request object and
' call the contract member, which forwards the request to the base class's channel; they then
' return the response's Result. The Async methods give cached delegates to ClientBase.InvokeAsync,
' which runs the Begin/End pair and then posts a completion callback that raises the matching
' Completed event.
Option Strict On
Option Explicit On


Namespace FenriRaKrediet.AcceptSBRService
    
    ''' <summary>
    ''' Carries a GenerateSBR outcome to GenerateSBRCompleted handlers; its results array is the
    ''' one-element array built by OnEndGenerateSBR, which is why Result reads index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GenerateSBRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array InvokeAsync passes on; after a failed or cancelled call it is never
        ''' read, because Result throws first.
        ''' </summary>
        Private results() As Object

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call failed or was cancelled: a stored
                ' error is rethrown wrapped in a TargetInvocationException, and a cancellation
                ' raises InvalidOperationException, so handlers should check Error or Cancelled
                ' before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the SBR event args, but filled from OnEndGenerateHTML's one-element array for
    ''' GenerateHTMLCompleted handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GenerateHTMLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Same failure rule as the SBR variant: an error or a cancellation throws before
                ' index 0 is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ClientBase supplies channel creation, endpoint configuration and InvokeAsync; this class
    ''' adds contract members that take request and response objects, plus public overloads that
    ''' take plain arguments.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SBRserverPortTypeClient
        Inherits System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType)
        Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType
        
        ''' <summary>
        ''' The six delegate fields form two triples (begin, end and completion), one triple per
        ''' operation; each is created on the first Async call for its operation and reused on later
        ''' calls.
        ''' </summary>
        Private onBeginGenerateSBRDelegate As System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).BeginOperationDelegate
        
        Private onEndGenerateSBRDelegate As System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).EndOperationDelegate
        
        Private onGenerateSBRCompletedDelegate As System.Threading.SendOrPostCallback
        
        Private onBeginGenerateHTMLDelegate As System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).BeginOperationDelegate
        
        Private onEndGenerateHTMLDelegate As System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).EndOperationDelegate
        
        Private onGenerateHTMLCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each constructor only forwards to ClientBase: the no-argument one uses the configured
        ''' endpoint for the contract, and the others pick a named endpoint, override its address,
        ''' or supply a binding and address without configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Raised through the synchronization context that InvokeAsync captured when
        ''' GenerateSBRAsync was called, so a UI caller receives it on its own thread; it fires for
        ''' success, failure and cancellation alike.
        ''' </summary>
        Public Event GenerateSBRCompleted As System.EventHandler(Of FenriRaKrediet.AcceptSBRService.GenerateSBRCompletedEventArgs)
        
        Public Event GenerateHTMLCompleted As System.EventHandler(Of FenriRaKrediet.AcceptSBRService.GenerateHTMLCompletedEventArgs)
        
        ''' <summary>
        ''' Contract member hidden from IntelliSense; it forwards the whole request to the channel
        ''' that ClientBase exposes.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GenerateSBR(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateSBRRequest) As FenriRaKrediet.AcceptSBRService.GenerateSBRResponse Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType.GenerateSBR
            Return MyBase.Channel.GenerateSBR(request)
        End Function
        
        ''' <summary>
        ''' Example: GenerateSBR(export, report, taxonomyYear, outputType, 1, intermediair) copies
        ''' all six arguments into one GenerateSBRRequest, sends it synchronously and returns only
        ''' the response's Result; exceptions from the channel reach the caller unchanged.
        ''' </summary>
        Public Function GenerateSBR(ByVal export As String, ByVal report As String, ByVal taxonomyYear As Integer, ByVal outputType As String, ByVal analytics As Integer, ByVal intermediair As String) As String
            Dim inValue As FenriRaKrediet.AcceptSBRService.GenerateSBRRequest = New FenriRaKrediet.AcceptSBRService.GenerateSBRRequest()
            inValue.export = export
            inValue.report = report
            inValue.taxonomyYear = taxonomyYear
            inValue.outputType = outputType
            inValue.analytics = analytics
            inValue.intermediair = intermediair
            ' Calling through the interface sends the request to the contract member above, which
            ' hands it to the channel.
            Dim retVal As FenriRaKrediet.AcceptSBRService.GenerateSBRResponse = CType(Me,FenriRaKrediet.AcceptSBRService.SBRserverPortType).GenerateSBR(inValue)
            Return retVal.Result
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BeginGenerateSBR(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateSBRRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType.BeginGenerateSBR
            Return MyBase.Channel.BeginGenerateSBR(request, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking; the caller must later pass the returned
        ''' IAsyncResult to EndGenerateSBR, which is where the result or any failure appears.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginGenerateSBR(ByVal export As String, ByVal report As String, ByVal taxonomyYear As Integer, ByVal outputType As String, ByVal analytics As Integer, ByVal intermediair As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim inValue As FenriRaKrediet.AcceptSBRService.GenerateSBRRequest = New FenriRaKrediet.AcceptSBRService.GenerateSBRRequest()
            inValue.export = export
            inValue.report = report
            inValue.taxonomyYear = taxonomyYear
            inValue.outputType = outputType
            inValue.analytics = analytics
            inValue.intermediair = intermediair
            Return CType(Me,FenriRaKrediet.AcceptSBRService.SBRserverPortType).BeginGenerateSBR(inValue, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Named differently from the public EndGenerateSBR because both take only an IAsyncResult
        ''' and differ just in return type, which Visual Basic cannot overload; the Implements
        ''' clause still binds this member to the contract's EndGenerateSBR.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AcceptSBRService_SBRserverPortType_EndGenerateSBR(ByVal result As System.IAsyncResult) As FenriRaKrediet.AcceptSBRService.GenerateSBRResponse Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType.EndGenerateSBR
            Return MyBase.Channel.EndGenerateSBR(result)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndGenerateSBR(ByVal result As System.IAsyncResult) As String
            ' Through the interface this reaches the renamed member above, which ends the channel
            ' call and returns the full response object.
            Dim retVal As FenriRaKrediet.AcceptSBRService.GenerateSBRResponse = CType(Me,FenriRaKrediet.AcceptSBRService.SBRserverPortType).EndGenerateSBR(result)
            Return retVal.Result
        End Function
        
        ''' <summary>
        ''' Adapter that InvokeAsync calls to start the operation; the positions read here must
        ''' match the array built in GenerateSBRAsync (for example, analytics is stored at index 4
        ''' and read back from index 4), or values land in the wrong request fields.
        ''' </summary>
        Private Function OnBeginGenerateSBR(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim export As String = CType(inValues(0),String)
            Dim report As String = CType(inValues(1),String)
            Dim taxonomyYear As Integer = CType(inValues(2),Integer)
            Dim outputType As String = CType(inValues(3),String)
            Dim analytics As Integer = CType(inValues(4),Integer)
            Dim intermediair As String = CType(inValues(5),String)
            Return Me.BeginGenerateSBR(export, report, taxonomyYear, outputType, analytics, intermediair, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the string in a one-element array because InvokeAsync expects end results as an
        ''' object array; that array becomes e.Results and then index 0 of
        ''' GenerateSBRCompletedEventArgs.Result.
        ''' </summary>
        Private Function OnEndGenerateSBR(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndGenerateSBR(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Completion callback posted by InvokeAsync; state is the InvokeAsyncCompletedEventArgs
        ''' that holds the results, error, cancel flag and user state.
        ''' </summary>
        Private Sub OnGenerateSBRCompleted(ByVal state As Object)
            ' GenerateSBRCompletedEvent is the backing delegate Visual Basic creates for the
            ' event; when it is Nothing, no handler is attached and no args object is built.
            If (Not (Me.GenerateSBRCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).InvokeAsyncCompletedEventArgs)
                RaiseEvent GenerateSBRCompleted(Me, New FenriRaKrediet.AcceptSBRService.GenerateSBRCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers see UserState as Nothing.
        ''' </summary>
        Public Overloads Sub GenerateSBRAsync(ByVal export As String, ByVal report As String, ByVal taxonomyYear As Integer, ByVal outputType As String, ByVal analytics As Integer, ByVal intermediair As String)
            Me.GenerateSBRAsync(export, report, taxonomyYear, outputType, analytics, intermediair, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completed args, which lets a handler tell
        ''' overlapping calls apart.
        ''' </summary>
        Public Overloads Sub GenerateSBRAsync(ByVal export As String, ByVal report As String, ByVal taxonomyYear As Integer, ByVal outputType As String, ByVal analytics As Integer, ByVal intermediair As String, ByVal userState As Object)
            If (Me.onBeginGenerateSBRDelegate Is Nothing) Then
                Me.onBeginGenerateSBRDelegate = AddressOf Me.OnBeginGenerateSBR
            End If
            If (Me.onEndGenerateSBRDelegate Is Nothing) Then
                Me.onEndGenerateSBRDelegate = AddressOf Me.OnEndGenerateSBR
            End If
            If (Me.onGenerateSBRCompletedDelegate Is Nothing) Then
                Me.onGenerateSBRCompletedDelegate = AddressOf Me.OnGenerateSBRCompleted
            End If
            ' InvokeAsync returns at once; it calls OnBeginGenerateSBR with this six-element
            ' array, later calls OnEndGenerateSBR, and then posts OnGenerateSBRCompleted with the
            ' result or the exception.
            MyBase.InvokeAsync(Me.onBeginGenerateSBRDelegate, New Object() {export, report, taxonomyYear, outputType, analytics, intermediair}, Me.onEndGenerateSBRDelegate, Me.onGenerateSBRCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' HTML counterpart of the SBR contract member; it forwards the request to the channel
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GenerateHTML(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest) As FenriRaKrediet.AcceptSBRService.GenerateHTMLResponse Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType.GenerateHTML
            Return MyBase.Channel.GenerateHTML(request)
        End Function
        
        ''' <summary>
        ''' Copies the four arguments into a GenerateHTMLRequest, blocks until the service answers,
        ''' and returns only the response's Result string.
        ''' </summary>
        Public Function GenerateHTML(ByVal xbrl As String, ByVal outputLanguage As String, ByVal intermediair As String, ByVal logoIntermediair As String) As String
            Dim inValue As FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest = New FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest()
            inValue.xbrl = xbrl
            inValue.outputLanguage = outputLanguage
            inValue.intermediair = intermediair
            inValue.logoIntermediair = logoIntermediair
            Dim retVal As FenriRaKrediet.AcceptSBRService.GenerateHTMLResponse = CType(Me,FenriRaKrediet.AcceptSBRService.SBRserverPortType).GenerateHTML(inValue)
            Return retVal.Result
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BeginGenerateHTML(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType.BeginGenerateHTML
            Return MyBase.Channel.BeginGenerateHTML(request, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of the HTML call; the returned IAsyncResult must be passed to
        ''' EndGenerateHTML to get the string or the failure.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginGenerateHTML(ByVal xbrl As String, ByVal outputLanguage As String, ByVal intermediair As String, ByVal logoIntermediair As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim inValue As FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest = New FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest()
            inValue.xbrl = xbrl
            inValue.outputLanguage = outputLanguage
            inValue.intermediair = intermediair
            inValue.logoIntermediair = logoIntermediair
            Return CType(Me,FenriRaKrediet.AcceptSBRService.SBRserverPortType).BeginGenerateHTML(inValue, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Renamed for the same return-type-only clash as the SBR end member; the Implements clause
        ''' binds it to the contract's EndGenerateHTML.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AcceptSBRService_SBRserverPortType_EndGenerateHTML(ByVal result As System.IAsyncResult) As FenriRaKrediet.AcceptSBRService.GenerateHTMLResponse Implements FenriRaKrediet.AcceptSBRService.SBRserverPortType.EndGenerateHTML
            Return MyBase.Channel.EndGenerateHTML(result)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndGenerateHTML(ByVal result As System.IAsyncResult) As String
            Dim retVal As FenriRaKrediet.AcceptSBRService.GenerateHTMLResponse = CType(Me,FenriRaKrediet.AcceptSBRService.SBRserverPortType).EndGenerateHTML(result)
            Return retVal.Result
        End Function
        
        ''' <summary>
        ''' Index order 0 to 3 must match the array in GenerateHTMLAsync: xbrl, outputLanguage,
        ''' intermediair, logoIntermediair.
        ''' </summary>
        Private Function OnBeginGenerateHTML(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim xbrl As String = CType(inValues(0),String)
            Dim outputLanguage As String = CType(inValues(1),String)
            Dim intermediair As String = CType(inValues(2),String)
            Dim logoIntermediair As String = CType(inValues(3),String)
            Return Me.BeginGenerateHTML(xbrl, outputLanguage, intermediair, logoIntermediair, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The one-element array becomes e.Results, which GenerateHTMLCompletedEventArgs.Result
        ''' reads at index 0.
        ''' </summary>
        Private Function OnEndGenerateHTML(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndGenerateHTML(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnGenerateHTMLCompleted(ByVal state As Object)
            ' Builds the args only when a GenerateHTMLCompleted handler is attached.
            If (Not (Me.GenerateHTMLCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of FenriRaKrediet.AcceptSBRService.SBRserverPortType).InvokeAsyncCompletedEventArgs)
                RaiseEvent GenerateHTMLCompleted(Me, New FenriRaKrediet.AcceptSBRService.GenerateHTMLCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Overloads Sub GenerateHTMLAsync(ByVal xbrl As String, ByVal outputLanguage As String, ByVal intermediair As String, ByVal logoIntermediair As String)
            Me.GenerateHTMLAsync(xbrl, outputLanguage, intermediair, logoIntermediair, Nothing)
        End Sub
        
        ''' <summary>
        ''' Delegates are created lazily and reused, as with the SBR ones; the four-element array
        ''' passed below is unpacked by position in OnBeginGenerateHTML.
        ''' </summary>
        Public Overloads Sub GenerateHTMLAsync(ByVal xbrl As String, ByVal outputLanguage As String, ByVal intermediair As String, ByVal logoIntermediair As String, ByVal userState As Object)
            If (Me.onBeginGenerateHTMLDelegate Is Nothing) Then
                Me.onBeginGenerateHTMLDelegate = AddressOf Me.OnBeginGenerateHTML
            End If
            If (Me.onEndGenerateHTMLDelegate Is Nothing) Then
                Me.onEndGenerateHTMLDelegate = AddressOf Me.OnEndGenerateHTML
            End If
            If (Me.onGenerateHTMLCompletedDelegate Is Nothing) Then
                Me.onGenerateHTMLCompletedDelegate = AddressOf Me.OnGenerateHTMLCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginGenerateHTMLDelegate, New Object() {xbrl, outputLanguage, intermediair, logoIntermediair}, Me.onEndGenerateHTMLDelegate, Me.onGenerateHTMLCompletedDelegate, userState)
        End Sub
    End Class
End Namespace
