Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel

Namespace FenriRaKrediet.WebServiceSBR
    
    ''' <summary>
    ''' WCF client for the WebServicesSBRSoap contract. Most operations appear twice: a wrapper
    ''' overload marked Advanced that takes and returns the message-contract types and goes straight
    ''' to the channel, and a short overload that fills a new request wrapper from its arguments and
    ''' returns the single result member. ClientBase opens the channel on the first call. After a
    ''' communication failure the client is Faulted and every later call throws, so callers must
    ''' Abort it and build a new instance. Close on a Faulted client also throws, so a plain Using
    ''' block can hide the first exception behind a second one. Hand edits here are replaced
    ''' whenever the service reference is updated.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class WebServicesSBRSoapClient
        Inherits System.ServiceModel.ClientBase(Of FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap)
        Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap
        
        ''' <summary>
        ''' Uses the one client endpoint configured for this contract. If the config holds none, or
        ''' more than one, construction throws.
        ''' </summary>
        Public Sub New()
            ' No message is sent to the service here. A wrong address, a stopped server or missing
            ' credentials therefore show up only when the first operation on this instance runs,
            ' not when it is constructed.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name must match the name attribute of a client endpoint in the config. Binding,
        ''' address and behaviours all come from that entry.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' Binding, address and behaviours all come from the named entry. Two instances built
            ' with different names can therefore reach different servers through the same contract
            ' without any code change, as long as each name exists in the config.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding and behaviours of the named endpoint but sends to remoteAddress
        ''' instead. The string must parse as an absolute URI, or construction throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' The scheme of remoteAddress has to suit the transport of the configured binding. For
            ' example, a binding with transport security expects https. A mismatch is reported
            ' once the channel is created, so it surfaces on the first operation rather than here.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Takes an EndpointAddress built by the caller, which can carry an endpoint identity or
        ''' address headers that a plain URI string cannot express. As with the String form, the
        ''' binding and behaviours still come from the named config entry.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no config entry. Timeouts and message-size quotas are whatever the given binding
        ''' carries.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Settings that a config entry would normally contribute, such as credential options
            ' or extra behaviours, are absent here. They have to be set through ClientCredentials
            ' or Endpoint before the first operation opens the channel.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The Advanced attribute hides these wrapper overloads from IntelliSense, but they stay
        ''' public and callable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBedrijfsRollen(ByVal request As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpBedrijfsNummer) As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpBedrijfsNummer1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBedrijfsRollen
            ' The caller's wrapper goes to the channel proxy untouched. Nothing here fills in or
            ' checks members, so any member the caller left unset keeps its default value; for
            ' example, a Boolean member stays False.
            Return MyBase.Channel.GetBedrijfsRollen(request)
        End Function
        
        ''' <summary>
        ''' A fresh request wrapper is built on every call, so no request object is shared between
        ''' calls or threads. The cast to the interface sends the call to the wrapper overload
        ''' above. Me always implements that interface, so the cast cannot fail. The result member
        ''' is named after the wrapper type (OpBedrijfsNummer), not after this method.
        ''' licentieNummer comes before bedrijfsnummer. Both are Strings, so swapped arguments still
        ''' compile.
        ''' </summary>
        Public Function GetBedrijfsRollen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal licentieNummer As String, ByVal bedrijfsnummer As String, ByVal bedrijfsRol As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRolType, ByVal getInActiveRoles As Boolean) As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol()
            ' Each argument is assigned to the member of the same name on the new wrapper. The
            ' order of these assignments does not matter, because nothing is sent until the
            ' interface call further down.
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpBedrijfsNummer = New FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpBedrijfsNummer()
            inValue.Authenticate = Authenticate
            inValue.licentieNummer = licentieNummer
            inValue.bedrijfsnummer = bedrijfsnummer
            inValue.bedrijfsRol = bedrijfsRol
            inValue.getInActiveRoles = getInActiveRoles
            ' Removing this cast would still compile here, because overload resolution on the
            ' class picks the one-parameter wrapper overload from the argument's type. The
            ' operations whose wrapper overload carries a prefixed public name have no such
            ' fallback and need the cast.
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpBedrijfsNummer1 = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetBedrijfsRollen(inValue)
            ' Only the result member is handed back. This method adds no empty-array default, so
            ' when the service sends no roles the caller may receive Nothing and should test for
            ' it before a For Each, which would otherwise throw.
            Return retVal.GetBedrijfsRollenOpBedrijfsNummerResult
        End Function
        
        ''' <summary>
        ''' The suffix 1 marks a separate operation with its own request type, keyed on
        ''' persoonBedrijfsRolId. Its result member is
        ''' GetBedrijfsRollenOpPersoonBedrijfsrolIdResult.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBedrijfsRollen1(ByVal request As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonBedrijfsrolId) As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonBedrijfsrolId1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBedrijfsRollen1
            ' Goes to the channel under the interface member GetBedrijfsRollen1. That is a
            ' different operation from GetBedrijfsRollen, even though both short overloads return
            ' ServicePersoonBedrijfsRol arrays.
            Return MyBase.Channel.GetBedrijfsRollen1(request)
        End Function
        
        ''' <summary>
        ''' persoonBedrijfsRolId here and the persoonId taken by GetBedrijfsRollen2 are both
        ''' Integer, so passing one where the other is expected compiles and only shows in the
        ''' server's answer.
        ''' </summary>
        Public Function GetBedrijfsRollen1(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal licentieNummer As String, ByVal bedrijfsRol As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRolType, ByVal persoonBedrijfsRolId As Integer, ByVal getInActiveRoles As Boolean) As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol()
            ' The role type and the inactive flag travel alongside the id in one request. This
            ' method does not check that persoonBedrijfsRolId belongs to the role type passed in
            ' bedrijfsRol, so a mismatch is for the service to handle.
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonBedrijfsrolId = New FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonBedrijfsrolId()
            inValue.Authenticate = Authenticate
            inValue.licentieNummer = licentieNummer
            inValue.bedrijfsRol = bedrijfsRol
            inValue.persoonBedrijfsRolId = persoonBedrijfsRolId
            inValue.getInActiveRoles = getInActiveRoles
            ' This cast resolves to GetBedrijfsRollen1 on the interface. The reply is therefore a
            ' GetBedrijfsRollenOpPersoonBedrijfsrolId1 wrapper, not the OpBedrijfsNummer wrapper
            ' used by GetBedrijfsRollen.
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonBedrijfsrolId1 = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetBedrijfsRollen1(inValue)
            ' Returned as received, with no Nothing check, like the other array results in this
            ' class.
            Return retVal.GetBedrijfsRollenOpPersoonBedrijfsrolIdResult
        End Function
        
        ''' <summary>
        ''' A caller that already holds a RetrieveBerichtenBIVRequest can send it through this
        ''' overload, while the short overload below builds a fresh one on each call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RetrieveBerichtenBIV(ByVal request As FenriRaKrediet.WebServiceSBR.RetrieveBerichtenBIVRequest) As FenriRaKrediet.WebServiceSBR.RetrieveBerichtenBIVResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.RetrieveBerichtenBIV
            ' The reply wrapper is returned whole, so callers of this overload read
            ' RetrieveBerichtenBIVResult themselves.
            Return MyBase.Channel.RetrieveBerichtenBIV(request)
        End Function
        
        ''' <summary>
        ''' Either date bound may be Nothing. That is carried as an absent value, which differs from
        ''' passing any actual Date.
        ''' </summary>
        Public Function RetrieveBerichtenBIV(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal IncludeAfgehandeld As Boolean, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal optionalDatefrom As System.Nullable(Of Date), ByVal optionalDateTo As System.Nullable(Of Date)) As Integer
            ' Both Nullable bounds are assigned straight through. No ordering check is made, so a
            ' from-bound later than the to-bound is sent as it is and any error comes from the
            ' service.
            Dim inValue As FenriRaKrediet.WebServiceSBR.RetrieveBerichtenBIVRequest = New FenriRaKrediet.WebServiceSBR.RetrieveBerichtenBIVRequest()
            inValue.Authenticate = Authenticate
            inValue.IncludeAfgehandeld = IncludeAfgehandeld
            inValue.berichtSoort = berichtSoort
            inValue.optionalDatefrom = optionalDatefrom
            inValue.optionalDateTo = optionalDateTo
            Dim retVal As FenriRaKrediet.WebServiceSBR.RetrieveBerichtenBIVResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).RetrieveBerichtenBIV(inValue)
            ' The Integer result is returned exactly as sent. This client gives no special meaning
            ' to zero or to a negative value.
            Return retVal.RetrieveBerichtenBIVResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for callers that build GetRenderedAssuranceVerklaringRequest
        ''' themselves. The reply wrapper comes back unopened.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRenderedAssuranceVerklaring(ByVal request As FenriRaKrediet.WebServiceSBR.GetRenderedAssuranceVerklaringRequest) As FenriRaKrediet.WebServiceSBR.GetRenderedAssuranceVerklaringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetRenderedAssuranceVerklaring
            Return MyBase.Channel.GetRenderedAssuranceVerklaring(request)
        End Function
        
        ''' <summary>
        ''' GetRenderedAssuranceVerklaring, GetAssuranceDetachedSignature,
        ''' GetXbrlAssuranceVerklaring, GetRenderedDocument, GetXbrlDocument and
        ''' TestGetAlleStatussenAanlevering all take Authenticate and an Integer ident and return a
        ''' String. Calling the wrong one compiles, and only the content of the answer reveals the
        ''' mistake.
        ''' </summary>
        Public Function GetRenderedAssuranceVerklaring(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetRenderedAssuranceVerklaringRequest = New FenriRaKrediet.WebServiceSBR.GetRenderedAssuranceVerklaringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetRenderedAssuranceVerklaringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetRenderedAssuranceVerklaring(inValue)
            ' The String is returned as the service sent it. Any size limit is enforced by the
            ' binding before this line runs, so an oversized reply throws and never reaches here.
            Return retVal.GetRenderedAssuranceVerklaringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload. Callers read GetAssuranceDetachedSignatureResult from the returned
        ''' wrapper themselves.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAssuranceDetachedSignature(ByVal request As FenriRaKrediet.WebServiceSBR.GetAssuranceDetachedSignatureRequest) As FenriRaKrediet.WebServiceSBR.GetAssuranceDetachedSignatureResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAssuranceDetachedSignature
            Return MyBase.Channel.GetAssuranceDetachedSignature(request)
        End Function
        
        ''' <summary>
        ''' Same shape as GetRenderedAssuranceVerklaring: one ident in, one String out. The two are
        ''' separate operations with separate request types, so the request type built here decides
        ''' which one runs.
        ''' </summary>
        Public Function GetAssuranceDetachedSignature(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAssuranceDetachedSignatureRequest = New FenriRaKrediet.WebServiceSBR.GetAssuranceDetachedSignatureRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAssuranceDetachedSignatureResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAssuranceDetachedSignature(inValue)
            ' The String member is handed on unchanged. An empty or Nothing value reaches the
            ' caller without any substitution.
            Return retVal.GetAssuranceDetachedSignatureResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetXbrlAssuranceVerklaring. The caller's request goes to the
        ''' channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetXbrlAssuranceVerklaring(ByVal request As FenriRaKrediet.WebServiceSBR.GetXbrlAssuranceVerklaringRequest) As FenriRaKrediet.WebServiceSBR.GetXbrlAssuranceVerklaringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetXbrlAssuranceVerklaring
            Return MyBase.Channel.GetXbrlAssuranceVerklaring(request)
        End Function
        
        ''' <summary>
        ''' Third of the adjacent Authenticate-plus-ident operations that return a String.
        ''' GetXbrlAssuranceVerklaringRequest is the type that selects this operation on the wire.
        ''' </summary>
        Public Function GetXbrlAssuranceVerklaring(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetXbrlAssuranceVerklaringRequest = New FenriRaKrediet.WebServiceSBR.GetXbrlAssuranceVerklaringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetXbrlAssuranceVerklaringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetXbrlAssuranceVerklaring(inValue)
            ' Returned unchanged. The same binding limits on long String replies apply to this
            ' result as to GetXbrlDocument.
            Return retVal.GetXbrlAssuranceVerklaringResult
        End Function
        
        ''' <summary>
        ''' Declared on the interface with plain parameters, so there is no wrapper type and no
        ''' short overload. The call goes straight to the channel. A False result and a thrown
        ''' exception are separate outcomes.
        ''' </summary>
        Public Function SendMailMessageFromArchive(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal MailId As Integer) As Boolean Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SendMailMessageFromArchive
            ' The arguments become the message body according to the interface declaration.
            ' Renaming myAuth or MailId in this class therefore changes nothing on the wire; only
            ' the interface decides the element names.
            Return MyBase.Channel.SendMailMessageFromArchive(myAuth, MailId)
        End Function
        
        ''' <summary>
        ''' Returns the same responseSendNewActivation type as SendNewAccountActiviationMail, but
        ''' takes an extra address and is reached without a wrapper.
        ''' </summary>
        Public Function SendNewAccountActiviationMailFromSbrFollowUp(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonId As Integer, ByVal extraEmailAdres As String) As FenriRaKrediet.WebServiceSBR.responseSendNewActivation Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SendNewAccountActiviationMailFromSbrFollowUp
            ' persoonId and extraEmailAdres go to the channel as given. This method does not check
            ' the address format or treat Nothing or an empty String differently.
            Return MyBase.Channel.SendNewAccountActiviationMailFromSbrFollowUp(myAuth, persoonId, extraEmailAdres)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CanStuurActivatieMail. The caller's request goes out unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CanStuurActivatieMail(ByVal request As FenriRaKrediet.WebServiceSBR.CanStuurActivatieMailRequest) As FenriRaKrediet.WebServiceSBR.CanStuurActivatieMailResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CanStuurActivatieMail
            Return MyBase.Channel.CanStuurActivatieMail(request)
        End Function
        
        ''' <summary>
        ''' A plain Boolean result. Service faults and transport failures arrive as exceptions, not
        ''' as False.
        ''' </summary>
        Public Function CanStuurActivatieMail(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonId As Integer) As Boolean
            ' persoonId is the only input besides the credentials. SendNewAccountActiviationMail
            ' takes the same pair, so the same id can be used for both calls.
            Dim inValue As FenriRaKrediet.WebServiceSBR.CanStuurActivatieMailRequest = New FenriRaKrediet.WebServiceSBR.CanStuurActivatieMailRequest()
            inValue.Authenticate = Authenticate
            inValue.persoonId = persoonId
            Dim retVal As FenriRaKrediet.WebServiceSBR.CanStuurActivatieMailResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CanStuurActivatieMail(inValue)
            ' The Boolean is read from CanStuurActivatieMailResult and returned. This client does
            ' not act on it, so whether a mail is sent afterwards is up to the caller.
            Return retVal.CanStuurActivatieMailResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetPersoonBedrijfsRol. The reply wrapper holds the
        ''' ResponseCreateEditBedrijfsRol in SetPersoonBedrijfsRolResult.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetPersoonBedrijfsRol(ByVal request As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolRequest) As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetPersoonBedrijfsRol
            Return MyBase.Channel.SetPersoonBedrijfsRol(request)
        End Function
        
        ''' <summary>
        ''' autorisatieMasker is an array of AutorisatieFlags values and is placed in the request as
        ''' passed. The result is a response object, so a refusal shows up in its content rather
        ''' than as an exception.
        ''' </summary>
        Public Function SetPersoonBedrijfsRol(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal servicePersoonBedrijfsRol As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol, ByVal autorisatieMasker() As FenriRaKrediet.WebServiceSBR.AutorisatieFlags) As FenriRaKrediet.WebServiceSBR.ResponseCreateEditBedrijfsRol
            ' No check pairs the autorisatieMasker entries with the role in
            ' servicePersoonBedrijfsRol. An empty array and Nothing both reach the request as
            ' given.
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolRequest = New FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolRequest()
            inValue.Authenticate = Authenticate
            inValue.servicePersoonBedrijfsRol = servicePersoonBedrijfsRol
            inValue.autorisatieMasker = autorisatieMasker
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetPersoonBedrijfsRol(inValue)
            Return retVal.SetPersoonBedrijfsRolResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for TestGetAlleStatussenAanlevering. The request goes to the channel as
        ''' built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TestGetAlleStatussenAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.TestGetAlleStatussenAanleveringRequest) As FenriRaKrediet.WebServiceSBR.TestGetAlleStatussenAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.TestGetAlleStatussenAanlevering
            Return MyBase.Channel.TestGetAlleStatussenAanlevering(request)
        End Function
        
        ''' <summary>
        ''' Same Authenticate-plus-ident to String shape as GetRenderedDocument and the assurance
        ''' methods, so only the method name chosen selects this operation.
        ''' </summary>
        Public Function TestGetAlleStatussenAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.TestGetAlleStatussenAanleveringRequest = New FenriRaKrediet.WebServiceSBR.TestGetAlleStatussenAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.TestGetAlleStatussenAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).TestGetAlleStatussenAanlevering(inValue)
            ' The String comes back unread and unchanged.
            Return retVal.TestGetAlleStatussenAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CancelAanlevering. The caller reads CancelAanleveringResult from
        ''' the returned wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CancelAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.CancelAanleveringRequest) As FenriRaKrediet.WebServiceSBR.CancelAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CancelAanlevering
            Return MyBase.Channel.CancelAanlevering(request)
        End Function
        
        ''' <summary>
        ''' The outcome comes back as a ResponseCancelAanlevering object rather than a Boolean, so
        ''' callers read its members to learn what happened to the delivery with this Ident.
        ''' </summary>
        Public Function CancelAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Ident As Integer) As FenriRaKrediet.WebServiceSBR.ResponseCancelAanlevering
            Dim inValue As FenriRaKrediet.WebServiceSBR.CancelAanleveringRequest = New FenriRaKrediet.WebServiceSBR.CancelAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.Ident = Ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.CancelAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CancelAanlevering(inValue)
            Return retVal.CancelAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CheckAssurancePackage. The request is sent as the caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckAssurancePackage(ByVal request As FenriRaKrediet.WebServiceSBR.CheckAssurancePackageRequest) As FenriRaKrediet.WebServiceSBR.CheckAssurancePackageResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CheckAssurancePackage
            Return MyBase.Channel.CheckAssurancePackage(request)
        End Function
        
        ''' <summary>
        ''' The ServiceAanleverDetail is assigned as passed, with no validation or filling.
        ''' SetAssurancePackage takes the same detail type together with an approval flag.
        ''' </summary>
        Public Function CheckAssurancePackage(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal serviceAanleverDetail As FenriRaKrediet.WebServiceSBR.ServiceAanleverDetail) As FenriRaKrediet.WebServiceSBR.ResponseCheckSetAssurancePackage
            Dim inValue As FenriRaKrediet.WebServiceSBR.CheckAssurancePackageRequest = New FenriRaKrediet.WebServiceSBR.CheckAssurancePackageRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.serviceAanleverDetail = serviceAanleverDetail
            Dim retVal As FenriRaKrediet.WebServiceSBR.CheckAssurancePackageResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CheckAssurancePackage(inValue)
            ' Returns ResponseCheckSetAssurancePackage, the same type SetAssurancePackage returns,
            ' so one routine can read both results.
            Return retVal.CheckAssurancePackageResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetAdtUsedForAanlevering. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAdtUsedForAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.GetAdtUsedForAanleveringRequest) As FenriRaKrediet.WebServiceSBR.GetAdtUsedForAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAdtUsedForAanlevering
            Return MyBase.Channel.GetAdtUsedForAanlevering(request)
        End Function
        
        ''' <summary>
        ''' ident selects the record, and the String result is returned as sent. This is another
        ''' Authenticate-plus-ident operation whose signature does not tell it apart from its
        ''' neighbours.
        ''' </summary>
        Public Function GetAdtUsedForAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAdtUsedForAanleveringRequest = New FenriRaKrediet.WebServiceSBR.GetAdtUsedForAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAdtUsedForAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAdtUsedForAanlevering(inValue)
            Return retVal.GetAdtUsedForAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SendNewAccountActiviationMail. The reply wrapper carries the
        ''' responseSendNewActivation in SendNewAccountActiviationMailResult.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendNewAccountActiviationMail(ByVal request As FenriRaKrediet.WebServiceSBR.SendNewAccountActiviationMailRequest) As FenriRaKrediet.WebServiceSBR.SendNewAccountActiviationMailResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SendNewAccountActiviationMail
            Return MyBase.Channel.SendNewAccountActiviationMail(request)
        End Function
        
        ''' <summary>
        ''' persoonId is the only input besides the credentials. CanStuurActivatieMail takes the
        ''' same pair, so it can be asked first with the same id when a caller wants that check.
        ''' </summary>
        Public Function SendNewAccountActiviationMail(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonId As Integer) As FenriRaKrediet.WebServiceSBR.responseSendNewActivation
            Dim inValue As FenriRaKrediet.WebServiceSBR.SendNewAccountActiviationMailRequest = New FenriRaKrediet.WebServiceSBR.SendNewAccountActiviationMailRequest()
            inValue.Authenticate = Authenticate
            inValue.persoonId = persoonId
            Dim retVal As FenriRaKrediet.WebServiceSBR.SendNewAccountActiviationMailResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SendNewAccountActiviationMail(inValue)
            ' The responseSendNewActivation object is handed back without inspection. Its content,
            ' not an exception, carries whatever the service reports about the mail.
            Return retVal.SendNewAccountActiviationMailResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringVaststellingsDatum. The request is sent as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringVaststellingsDatum(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringVaststellingsDatumRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringVaststellingsDatumResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringVaststellingsDatum
            Return MyBase.Channel.SetAanleveringVaststellingsDatum(request)
        End Function
        
        ''' <summary>
        ''' VaststellingsDatum is a required Date. An unset value is sent as Date.MinValue.
        ''' </summary>
        Public Function SetAanleveringVaststellingsDatum(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal VaststellingsDatum As Date) As FenriRaKrediet.WebServiceSBR.ResponseSetAanleveringVaststellingsDatum
            ' ident and the Date are assigned as given. The time of day and the Kind of the Date
            ' are not adjusted here, so any rounding to a calendar day or conversion of time zone
            ' is left to the caller.
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringVaststellingsDatumRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringVaststellingsDatumRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.VaststellingsDatum = VaststellingsDatum
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringVaststellingsDatumResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringVaststellingsDatum(inValue)
            Return retVal.SetAanleveringVaststellingsDatumResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAssurancePackage. The request goes out as the caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAssurancePackage(ByVal request As FenriRaKrediet.WebServiceSBR.SetAssurancePackageRequest) As FenriRaKrediet.WebServiceSBR.SetAssurancePackageResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAssurancePackage
            Return MyBase.Channel.SetAssurancePackage(request)
        End Function
        
        ''' <summary>
        ''' isApproved and the detail object are placed in the same request, so both reach the
        ''' service in one call rather than in two separate ones.
        ''' </summary>
        Public Function SetAssurancePackage(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal aanleveringDetails As FenriRaKrediet.WebServiceSBR.ServiceAanleverDetail, ByVal isApproved As Boolean) As FenriRaKrediet.WebServiceSBR.ResponseCheckSetAssurancePackage
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAssurancePackageRequest = New FenriRaKrediet.WebServiceSBR.SetAssurancePackageRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.aanleveringDetails = aanleveringDetails
            inValue.isApproved = isApproved
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAssurancePackageResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAssurancePackage(inValue)
            ' Returns the same ResponseCheckSetAssurancePackage type as CheckAssurancePackage,
            ' read from SetAssurancePackageResult.
            Return retVal.SetAssurancePackageResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SubmitSbrReport. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubmitSbrReport(ByVal request As FenriRaKrediet.WebServiceSBR.SubmitSbrReportRequest) As FenriRaKrediet.WebServiceSBR.SubmitSbrReportResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SubmitSbrReport
            Return MyBase.Channel.SubmitSbrReport(request)
        End Function
        
        ''' <summary>
        ''' deadline may be Nothing. aanleverId and SbrReportId are both Integer and adjacent, so
        ''' swapping them compiles.
        ''' </summary>
        Public Function SubmitSbrReport(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal aanleverId As Integer, ByVal SbrReportId As Integer, ByVal deadline As System.Nullable(Of Date)) As FenriRaKrediet.WebServiceSBR.SbrReportSubmitStatus
            ' deadline is Nullable(Of Date) here, while SetAanleveringVaststellingsDatum takes a
            ' required Date. The two kinds of date parameter behave differently when the caller
            ' has no value.
            Dim inValue As FenriRaKrediet.WebServiceSBR.SubmitSbrReportRequest = New FenriRaKrediet.WebServiceSBR.SubmitSbrReportRequest()
            inValue.Authenticate = Authenticate
            inValue.aanleverId = aanleverId
            inValue.SbrReportId = SbrReportId
            inValue.deadline = deadline
            Dim retVal As FenriRaKrediet.WebServiceSBR.SubmitSbrReportResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SubmitSbrReport(inValue)
            ' The SbrReportSubmitStatus is passed back unchanged. This method draws no conclusion
            ' from it and raises no exception for any particular status.
            Return retVal.SubmitSbrReportResult
        End Function
        
        ''' <summary>
        ''' This Implements member has a prefixed public name, so on the class the plain name
        ''' GetIntermediairOpties belongs only to the short overload below. Through the interface,
        ''' the plain name reaches this method. The short overload depends on its interface cast to
        ''' get here, so the Implements clause must stay even if this member is renamed. The same
        ''' pattern is repeated for the other operations whose only argument is Authenticate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetIntermediairOpties(ByVal request As FenriRaKrediet.WebServiceSBR.GetIntermediairOptiesRequest) As FenriRaKrediet.WebServiceSBR.GetIntermediairOptiesResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetIntermediairOpties
            ' Reached only through the interface name GetIntermediairOpties. Code that calls this
            ' prefixed name directly sends exactly the same message.
            Return MyBase.Channel.GetIntermediairOpties(request)
        End Function
        
        ''' <summary>
        ''' On the class, the name GetIntermediairOpties has only this overload, and with Option
        ''' Strict On a request object does not convert to Authenticate. The interface cast below is
        ''' therefore what lets this call compile at all.
        ''' </summary>
        Public Function GetIntermediairOpties(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.IntermediairOpties
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetIntermediairOptiesRequest = New FenriRaKrediet.WebServiceSBR.GetIntermediairOptiesRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetIntermediairOptiesResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetIntermediairOpties(inValue)
            ' The IntermediairOpties object is returned as received, with no Nothing check.
            Return retVal.GetIntermediairOptiesResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetSbrManagerMelding. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSbrManagerMelding(ByVal request As FenriRaKrediet.WebServiceSBR.GetSbrManagerMeldingRequest) As FenriRaKrediet.WebServiceSBR.GetSbrManagerMeldingResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetSbrManagerMelding
            Return MyBase.Channel.GetSbrManagerMelding(request)
        End Function
        
        ''' <summary>
        ''' sbrManagerMelding is assigned as passed. VB lets any Integer be converted to an enum
        ''' type, and nothing here checks that the value is a defined SbrManagerMeldingen member.
        ''' </summary>
        Public Function GetSbrManagerMelding(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal sbrManagerMelding As FenriRaKrediet.WebServiceSBR.SbrManagerMeldingen) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetSbrManagerMeldingRequest = New FenriRaKrediet.WebServiceSBR.GetSbrManagerMeldingRequest()
            inValue.Authenticate = Authenticate
            inValue.sbrManagerMelding = sbrManagerMelding
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetSbrManagerMeldingResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetSbrManagerMelding(inValue)
            ' The String is returned unread.
            Return retVal.GetSbrManagerMeldingResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for sendFiatNotificationIfNeeded. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function sendFiatNotificationIfNeeded(ByVal request As FenriRaKrediet.WebServiceSBR.sendFiatNotificationIfNeededRequest) As FenriRaKrediet.WebServiceSBR.sendFiatNotificationIfNeededResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.sendFiatNotificationIfNeeded
            Return MyBase.Channel.sendFiatNotificationIfNeeded(request)
        End Function
        
        ''' <summary>
        ''' VB names are case-insensitive, so the upper-case IDENT binds to the request member
        ''' whatever its declared spelling. The String result is passed back unread.
        ''' </summary>
        Public Function sendFiatNotificationIfNeeded(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal IDENT As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.sendFiatNotificationIfNeededRequest = New FenriRaKrediet.WebServiceSBR.sendFiatNotificationIfNeededRequest()
            inValue.Authenticate = Authenticate
            inValue.IDENT = IDENT
            Dim retVal As FenriRaKrediet.WebServiceSBR.sendFiatNotificationIfNeededResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).sendFiatNotificationIfNeeded(inValue)
            Return retVal.sendFiatNotificationIfNeededResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for DeleteFiatBerichtstroomDefault. Unlike the short Sub below, it
        ''' returns the reply wrapper to the caller.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DeleteFiatBerichtstroomDefault(ByVal request As FenriRaKrediet.WebServiceSBR.DeleteFiatBerichtstroomDefaultRequest) As FenriRaKrediet.WebServiceSBR.DeleteFiatBerichtstroomDefaultResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.DeleteFiatBerichtstroomDefault
            Return MyBase.Channel.DeleteFiatBerichtstroomDefault(request)
        End Function
        
        ''' <summary>
        ''' The reply wrapper is discarded, so the only sign of failure is an exception. The same
        ''' holds for SetBerichtAfhandeling, SetFiatBerichtstroomDefault, SetAbonnement,
        ''' SetPersoonPassword, the SetPersoon overloads and DeletePersoon.
        ''' </summary>
        Public Sub DeleteFiatBerichtstroomDefault(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal FiatBerichtstroomDefault As FenriRaKrediet.WebServiceSBR.ServiceFiatBerichtstroomDefault)
            ' The whole ServiceFiatBerichtstroomDefault object is sent, not an id. The caller must
            ' fill in whatever fields identify the record, typically by passing an element
            ' obtained from GetFiatBerichtstroomDefaults.
            Dim inValue As FenriRaKrediet.WebServiceSBR.DeleteFiatBerichtstroomDefaultRequest = New FenriRaKrediet.WebServiceSBR.DeleteFiatBerichtstroomDefaultRequest()
            inValue.Authenticate = Authenticate
            inValue.FiatBerichtstroomDefault = FiatBerichtstroomDefault
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).DeleteFiatBerichtstroomDefault(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for GetDeadlineByXBRL. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDeadlineByXBRL(ByVal request As FenriRaKrediet.WebServiceSBR.GetDeadlineByXBRLRequest) As FenriRaKrediet.WebServiceSBR.GetDeadlineByXBRLResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetDeadlineByXBRL
            Return MyBase.Channel.GetDeadlineByXBRL(request)
        End Function
        
        ''' <summary>
        ''' Nothing means the service returned no deadline. Check HasValue before reading Value,
        ''' which throws InvalidOperationException on an empty Nullable.
        ''' </summary>
        Public Function GetDeadlineByXBRL(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal xbrl As String, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort) As System.Nullable(Of Date)
            ' xbrl carries a whole document as one String, so a large instance counts against the
            ' message size quotas of whichever side receives it. berichtSoort travels with it in
            ' the same request.
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetDeadlineByXBRLRequest = New FenriRaKrediet.WebServiceSBR.GetDeadlineByXBRLRequest()
            inValue.Authenticate = Authenticate
            inValue.xbrl = xbrl
            inValue.berichtSoort = berichtSoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetDeadlineByXBRLResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetDeadlineByXBRL(inValue)
            Return retVal.GetDeadlineByXBRLResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetUserDeactivatieOmschrijvingen. The short overload
        ''' below depends on that mapping.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetUserDeactivatieOmschrijvingen(ByVal request As FenriRaKrediet.WebServiceSBR.GetUserDeactivatieOmschrijvingenRequest) As FenriRaKrediet.WebServiceSBR.GetUserDeactivatieOmschrijvingenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetUserDeactivatieOmschrijvingen
            Return MyBase.Channel.GetUserDeactivatieOmschrijvingen(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent. No empty-array default is added, so a reply without
        ''' entries may reach the caller as Nothing.
        ''' </summary>
        Public Function GetUserDeactivatieOmschrijvingen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As String()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetUserDeactivatieOmschrijvingenRequest = New FenriRaKrediet.WebServiceSBR.GetUserDeactivatieOmschrijvingenRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetUserDeactivatieOmschrijvingenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetUserDeactivatieOmschrijvingen(inValue)
            Return retVal.GetUserDeactivatieOmschrijvingenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetUserActivaties. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetUserActivaties(ByVal request As FenriRaKrediet.WebServiceSBR.GetUserActivatiesRequest) As FenriRaKrediet.WebServiceSBR.GetUserActivatiesResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetUserActivaties
            Return MyBase.Channel.GetUserActivaties(request)
        End Function
        
        ''' <summary>
        ''' PersoonId selects whose ServiceUserActivatie records come back. An element of the
        ''' returned array has the type SetAbonnement takes as ua.
        ''' </summary>
        Public Function GetUserActivaties(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal PersoonId As Integer) As FenriRaKrediet.WebServiceSBR.ServiceUserActivatie()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetUserActivatiesRequest = New FenriRaKrediet.WebServiceSBR.GetUserActivatiesRequest()
            inValue.Authenticate = Authenticate
            inValue.PersoonId = PersoonId
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetUserActivatiesResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetUserActivaties(inValue)
            Return retVal.GetUserActivatiesResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for getUserActivatieReden. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getUserActivatieReden(ByVal request As FenriRaKrediet.WebServiceSBR.getUserActivatieRedenRequest) As FenriRaKrediet.WebServiceSBR.getUserActivatieRedenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.getUserActivatieReden
            Return MyBase.Channel.getUserActivatieReden(request)
        End Function
        
        ''' <summary>
        ''' number is an Integer key passed unchanged. This client does no lookup or range check
        ''' before sending it.
        ''' </summary>
        Public Function getUserActivatieReden(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal number As Integer) As FenriRaKrediet.WebServiceSBR.UserActivatieReden
            Dim inValue As FenriRaKrediet.WebServiceSBR.getUserActivatieRedenRequest = New FenriRaKrediet.WebServiceSBR.getUserActivatieRedenRequest()
            inValue.Authenticate = Authenticate
            inValue.number = number
            Dim retVal As FenriRaKrediet.WebServiceSBR.getUserActivatieRedenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).getUserActivatieReden(inValue)
            Return retVal.getUserActivatieRedenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetDeadlineByIdent. The request is sent as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDeadlineByIdent(ByVal request As FenriRaKrediet.WebServiceSBR.GetDeadlineByIdentRequest) As FenriRaKrediet.WebServiceSBR.GetDeadlineByIdentResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetDeadlineByIdent
            Return MyBase.Channel.GetDeadlineByIdent(request)
        End Function
        
        ''' <summary>
        ''' Like GetDeadlineByXBRL, this can return Nothing, so check HasValue before reading Value.
        ''' </summary>
        Public Function GetDeadlineByIdent(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As System.Nullable(Of Date)
            ' Keyed by ident rather than by an XBRL string and BerichtSoort as in
            ' GetDeadlineByXBRL, but both return the same Nullable(Of Date).
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetDeadlineByIdentRequest = New FenriRaKrediet.WebServiceSBR.GetDeadlineByIdentRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetDeadlineByIdentResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetDeadlineByIdent(inValue)
            Return retVal.GetDeadlineByIdentResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CheckEmailAddressExists. The request goes out unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckEmailAddressExists(ByVal request As FenriRaKrediet.WebServiceSBR.CheckEmailAddressExistsRequest) As FenriRaKrediet.WebServiceSBR.CheckEmailAddressExistsResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CheckEmailAddressExists
            Return MyBase.Channel.CheckEmailAddressExists(request)
        End Function
        
        ''' <summary>
        ''' Emailadres is sent exactly as given. No trimming or case folding happens here, so a
        ''' value with surrounding spaces reaches the service with those spaces.
        ''' </summary>
        Public Function CheckEmailAddressExists(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Emailadres As String) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.CheckEmailAddressExistsRequest = New FenriRaKrediet.WebServiceSBR.CheckEmailAddressExistsRequest()
            inValue.Authenticate = Authenticate
            inValue.Emailadres = Emailadres
            Dim retVal As FenriRaKrediet.WebServiceSBR.CheckEmailAddressExistsResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CheckEmailAddressExists(inValue)
            ' Returns the Boolean from CheckEmailAddressExistsResult. Faults still arrive as
            ' exceptions rather than as False.
            Return retVal.CheckEmailAddressExistsResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetFiatInstellingenNieuweAanlevering. The request is forwarded
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetFiatInstellingenNieuweAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.GetFiatInstellingenNieuweAanleveringRequest) As FenriRaKrediet.WebServiceSBR.GetFiatInstellingenNieuweAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetFiatInstellingenNieuweAanlevering
            Return MyBase.Channel.GetFiatInstellingenNieuweAanlevering(request)
        End Function
        
        ''' <summary>
        ''' Argument order is bedrijfsNummer then licentieNummer, the reverse of GetBedrijfsRollen
        ''' and GetPersonen. All of them are Strings, so a swap compiles and reaches the service.
        ''' </summary>
        Public Function GetFiatInstellingenNieuweAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsNummer As String, ByVal licentieNummer As String, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort) As FenriRaKrediet.WebServiceSBR.FiatEigenschappen
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetFiatInstellingenNieuweAanleveringRequest = New FenriRaKrediet.WebServiceSBR.GetFiatInstellingenNieuweAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.bedrijfsNummer = bedrijfsNummer
            inValue.licentieNummer = licentieNummer
            inValue.berichtSoort = berichtSoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetFiatInstellingenNieuweAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetFiatInstellingenNieuweAanlevering(inValue)
            ' FiatEigenschappen comes back as an object. SetAanleveringFiatEigenschappen and
            ' SetAanleveringMetaData accept the same type, so a fetched value can be edited and
            ' sent back through them.
            Return retVal.GetFiatInstellingenNieuweAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetFiatBerichtstroomDefaultsNew. The request goes to the channel as
        ''' built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetFiatBerichtstroomDefaultsNew(ByVal request As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsNewRequest) As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsNewResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetFiatBerichtstroomDefaultsNew
            Return MyBase.Channel.GetFiatBerichtstroomDefaultsNew(request)
        End Function
        
        ''' <summary>
        ''' fbd is an input of the same type as the result. The service answers with a separate
        ''' ServiceFiatBerichtstroomDefault, and this method does not write anything back into the
        ''' argument.
        ''' </summary>
        Public Function GetFiatBerichtstroomDefaultsNew(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal fbd As FenriRaKrediet.WebServiceSBR.ServiceFiatBerichtstroomDefault) As FenriRaKrediet.WebServiceSBR.ServiceFiatBerichtstroomDefault
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsNewRequest = New FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsNewRequest()
            inValue.Authenticate = Authenticate
            inValue.fbd = fbd
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsNewResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetFiatBerichtstroomDefaultsNew(inValue)
            Return retVal.GetFiatBerichtstroomDefaultsNewResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetFiatBerichtstroomDefaults. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetFiatBerichtstroomDefaults(ByVal request As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsRequest) As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetFiatBerichtstroomDefaults
            Return MyBase.Channel.GetFiatBerichtstroomDefaults(request)
        End Function
        
        ''' <summary>
        ''' klantnummer comes before licentienummer. Both are Strings, so reversing them compiles.
        ''' </summary>
        Public Function GetFiatBerichtstroomDefaults(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal klantnummer As String, ByVal licentienummer As String, ByVal isintermediairdefault As Boolean) As FenriRaKrediet.WebServiceSBR.ServiceFiatBerichtstroomDefault()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsRequest = New FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsRequest()
            inValue.Authenticate = Authenticate
            inValue.klantnummer = klantnummer
            inValue.licentienummer = licentienummer
            inValue.isintermediairdefault = isintermediairdefault
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetFiatBerichtstroomDefaultsResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetFiatBerichtstroomDefaults(inValue)
            ' An element of the returned array has the type that SetFiatBerichtstroomDefault and
            ' DeleteFiatBerichtstroomDefault take. No Nothing check is made on the array itself.
            Return retVal.GetFiatBerichtstroomDefaultsResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetWebmanagerAccounts, which the short overload's
        ''' interface cast relies on.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetWebmanagerAccounts(ByVal request As FenriRaKrediet.WebServiceSBR.GetWebmanagerAccountsRequest) As FenriRaKrediet.WebServiceSBR.GetWebmanagerAccountsResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetWebmanagerAccounts
            Return MyBase.Channel.GetWebmanagerAccounts(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials go out. The array of ServiceListWebManagerAccount items comes back
        ''' with no Nothing guard added.
        ''' </summary>
        Public Function GetWebmanagerAccounts(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceListWebManagerAccount()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetWebmanagerAccountsRequest = New FenriRaKrediet.WebServiceSBR.GetWebmanagerAccountsRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetWebmanagerAccountsResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetWebmanagerAccounts(inValue)
            Return retVal.GetWebmanagerAccountsResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetKlantByID. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetKlantByID(ByVal request As FenriRaKrediet.WebServiceSBR.GetKlantByIDRequest) As FenriRaKrediet.WebServiceSBR.GetKlantByIDResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetKlantByID
            Return MyBase.Channel.GetKlantByID(request)
        End Function
        
        ''' <summary>
        ''' Id is a String here, although most ids in this contract are Integer, so a numeric id has
        ''' to be converted by the caller. The answer is a single ServiceAdres.
        ''' </summary>
        Public Function GetKlantByID(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Id As String) As FenriRaKrediet.WebServiceSBR.ServiceAdres
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetKlantByIDRequest = New FenriRaKrediet.WebServiceSBR.GetKlantByIDRequest()
            inValue.Authenticate = Authenticate
            inValue.Id = Id
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetKlantByIDResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetKlantByID(inValue)
            Return retVal.GetKlantByIDResult
        End Function
        
        ''' <summary>
        ''' An unreachable server does not produce False here. The channel throws instead, for
        ''' example EndpointNotFoundException, another CommunicationException or TimeoutException,
        ''' and the client is then unusable until it is recreated.
        ''' </summary>
        Public Function ServerIsNotDown(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate) As Boolean Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.ServerIsNotDown
            Return MyBase.Channel.ServerIsNotDown(myAuth)
        End Function
        
        ''' <summary>
        ''' Takes only myAuth and has no wrapper overload. The String result is returned unread.
        ''' </summary>
        Public Function BatchRunGeenStatussen(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate) As String Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.BatchRunGeenStatussen
            Return MyBase.Channel.BatchRunGeenStatussen(myAuth)
        End Function
        
        ''' <summary>
        ''' Takes no Authenticate and returns nothing. The same goes for ExtractSBICode and
        ''' BatchRunIntermediair, and GetCounter, GetBerichtsoortNamen and the Count methods also
        ''' send no Authenticate. For the Subs, only an exception reports failure.
        ''' </summary>
        Public Sub BatchRun() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.BatchRun
            MyBase.Channel.BatchRun
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for GetBerichten. The caller's request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBerichten(ByVal request As FenriRaKrediet.WebServiceSBR.GetBerichtenRequest) As FenriRaKrediet.WebServiceSBR.GetBerichtenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBerichten
            Return MyBase.Channel.GetBerichten(request)
        End Function
        
        ''' <summary>
        ''' LastTime is a non-nullable Date, so there is no "no filter" value. An unset Date is
        ''' Date.MinValue, and that value is sent as it is.
        ''' </summary>
        Public Function GetBerichten(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal LastTime As Date, ByVal IncludeAfgehandeld As Boolean) As FenriRaKrediet.WebServiceSBR.ServiceBericht()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetBerichtenRequest = New FenriRaKrediet.WebServiceSBR.GetBerichtenRequest()
            inValue.Authenticate = Authenticate
            inValue.LastTime = LastTime
            inValue.IncludeAfgehandeld = IncludeAfgehandeld
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetBerichtenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetBerichten(inValue)
            ' Returns ServiceBericht items, the same element type as GetBerichtenAanlevering and
            ' GetBerichtenKlant, so one routine can process all three lists.
            Return retVal.GetBerichtenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetBerichtenAanlevering. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBerichtenAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.GetBerichtenAanleveringRequest) As FenriRaKrediet.WebServiceSBR.GetBerichtenAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBerichtenAanlevering
            Return MyBase.Channel.GetBerichtenAanlevering(request)
        End Function
        
        ''' <summary>
        ''' Id is an Integer that selects the messages. GetBerichtenKlant selects by a String
        ''' KlantNummer instead.
        ''' </summary>
        Public Function GetBerichtenAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Id As Integer) As FenriRaKrediet.WebServiceSBR.ServiceBericht()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetBerichtenAanleveringRequest = New FenriRaKrediet.WebServiceSBR.GetBerichtenAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.Id = Id
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetBerichtenAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetBerichtenAanlevering(inValue)
            Return retVal.GetBerichtenAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetBerichtenKlant. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBerichtenKlant(ByVal request As FenriRaKrediet.WebServiceSBR.GetBerichtenKlantRequest) As FenriRaKrediet.WebServiceSBR.GetBerichtenKlantResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBerichtenKlant
            Return MyBase.Channel.GetBerichtenKlant(request)
        End Function
        
        ''' <summary>
        ''' KlantNummer is a String sent as given. GetKlantIDNummers and GetAanleveringen take the
        ''' same String form.
        ''' </summary>
        Public Function GetBerichtenKlant(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KlantNummer As String) As FenriRaKrediet.WebServiceSBR.ServiceBericht()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetBerichtenKlantRequest = New FenriRaKrediet.WebServiceSBR.GetBerichtenKlantRequest()
            inValue.Authenticate = Authenticate
            inValue.KlantNummer = KlantNummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetBerichtenKlantResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetBerichtenKlant(inValue)
            Return retVal.GetBerichtenKlantResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetCertificate. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetCertificate(ByVal request As FenriRaKrediet.WebServiceSBR.GetCertificateRequest) As FenriRaKrediet.WebServiceSBR.GetCertificateResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetCertificate
            Return MyBase.Channel.GetCertificate(request)
        End Function
        
        ''' <summary>
        ''' SoortBericht and Naam are sent together to pick one certificate. SetCertificate takes
        ''' the same BerichtSoort plus a ServiceCertificaat, and GetCertificates takes no key at
        ''' all.
        ''' </summary>
        Public Function GetCertificate(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal SoortBericht As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal Naam As String) As FenriRaKrediet.WebServiceSBR.ServiceCertificaat
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetCertificateRequest = New FenriRaKrediet.WebServiceSBR.GetCertificateRequest()
            inValue.Authenticate = Authenticate
            inValue.SoortBericht = SoortBericht
            inValue.Naam = Naam
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetCertificateResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetCertificate(inValue)
            Return retVal.GetCertificateResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetCertificates, which the short overload's cast
        ''' depends on.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetCertificates(ByVal request As FenriRaKrediet.WebServiceSBR.GetCertificatesRequest) As FenriRaKrediet.WebServiceSBR.GetCertificatesResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetCertificates
            Return MyBase.Channel.GetCertificates(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent. The ServiceCertificaat array comes back as received, with
        ''' no Nothing check.
        ''' </summary>
        Public Function GetCertificates(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceCertificaat()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetCertificatesRequest = New FenriRaKrediet.WebServiceSBR.GetCertificatesRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetCertificatesResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetCertificates(inValue)
            Return retVal.GetCertificatesResult
        End Function
        
        ''' <summary>
        ''' berichtSoortID is an Integer, whereas most operations take the BerichtSoort enum.
        ''' Converting the enum passes its underlying number.
        ''' </summary>
        Public Function GetCounter(ByVal berichtSoortID As Integer) As Integer Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetCounter
            ' For example, converting a BerichtSoort member whose underlying value is 4 sends 4.
            ' Any Integer compiles here, including one that matches no BerichtSoort member.
            Return MyBase.Channel.GetCounter(berichtSoortID)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetStatusAaanleveringApps. The request is sent as the caller built
        ''' it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetStatusAaanleveringApps(ByVal request As FenriRaKrediet.WebServiceSBR.GetStatusAaanleveringAppsRequest) As FenriRaKrediet.WebServiceSBR.GetStatusAaanleveringAppsResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetStatusAaanleveringApps
            Return MyBase.Channel.GetStatusAaanleveringApps(request)
        End Function
        
        ''' <summary>
        ''' BedrijfsNr is an Integer here, although other operations take the company number as a
        ''' String, so callers holding the String form must parse it first. PeriodeStart and
        ''' eindePeriode may be Nothing, which leaves the bound unset in the request. verslagjaar
        ''' and BedrijfsNr are both Integer and positional.
        ''' </summary>
        Public Function GetStatusAaanleveringApps(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal SecretKey As String, ByVal LicentieNummer As String, ByVal BerichtSrt As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal BedrijfsNr As Integer, ByVal verslagjaar As Integer, ByVal PeriodeStart As System.Nullable(Of Date), ByVal eindePeriode As System.Nullable(Of Date)) As FenriRaKrediet.WebServiceSBR.response
            ' SecretKey and LicentieNummer are adjacent Strings ahead of the enum, so swapping
            ' them compiles. All eight values go into one request object before anything is sent.
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetStatusAaanleveringAppsRequest = New FenriRaKrediet.WebServiceSBR.GetStatusAaanleveringAppsRequest()
            inValue.Authenticate = Authenticate
            inValue.SecretKey = SecretKey
            inValue.LicentieNummer = LicentieNummer
            inValue.BerichtSrt = BerichtSrt
            inValue.BedrijfsNr = BedrijfsNr
            inValue.verslagjaar = verslagjaar
            inValue.PeriodeStart = PeriodeStart
            inValue.eindePeriode = eindePeriode
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetStatusAaanleveringAppsResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetStatusAaanleveringApps(inValue)
            ' The result type is named response and is returned as received, without inspection.
            Return retVal.GetStatusAaanleveringAppsResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetKlantIDNummers. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetKlantIDNummers(ByVal request As FenriRaKrediet.WebServiceSBR.GetKlantIDNummersRequest) As FenriRaKrediet.WebServiceSBR.GetKlantIDNummersResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetKlantIDNummers
            Return MyBase.Channel.GetKlantIDNummers(request)
        End Function
        
        ''' <summary>
        ''' An element of the returned ServiceIdentificatieNummer array has the type that
        ''' SetKlantIDNummer and DeleteKlantIDNummer take.
        ''' </summary>
        Public Function GetKlantIDNummers(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KlantNummer As String) As FenriRaKrediet.WebServiceSBR.ServiceIdentificatieNummer()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetKlantIDNummersRequest = New FenriRaKrediet.WebServiceSBR.GetKlantIDNummersRequest()
            inValue.Authenticate = Authenticate
            inValue.KlantNummer = KlantNummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetKlantIDNummersResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetKlantIDNummers(inValue)
            Return retVal.GetKlantIDNummersResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetKlanten. The short overload below needs its
        ''' interface cast to arrive here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetKlanten(ByVal request As FenriRaKrediet.WebServiceSBR.GetKlantenRequest) As FenriRaKrediet.WebServiceSBR.GetKlantenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetKlanten
            Return MyBase.Channel.GetKlanten(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent. The ServiceAdres array comes back as received.
        ''' </summary>
        Public Function GetKlanten(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceAdres()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetKlantenRequest = New FenriRaKrediet.WebServiceSBR.GetKlantenRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetKlantenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetKlanten(inValue)
            Return retVal.GetKlantenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetKlantenBerichtSoort. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetKlantenBerichtSoort(ByVal request As FenriRaKrediet.WebServiceSBR.GetKlantenBerichtSoortRequest) As FenriRaKrediet.WebServiceSBR.GetKlantenBerichtSoortResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetKlantenBerichtSoort
            Return MyBase.Channel.GetKlantenBerichtSoort(request)
        End Function
        
        ''' <summary>
        ''' Returns the same ServiceAdres element type as GetKlanten, which takes no BerichtSoort
        ''' argument.
        ''' </summary>
        Public Function GetKlantenBerichtSoort(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort) As FenriRaKrediet.WebServiceSBR.ServiceAdres()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetKlantenBerichtSoortRequest = New FenriRaKrediet.WebServiceSBR.GetKlantenBerichtSoortRequest()
            inValue.Authenticate = Authenticate
            inValue.berichtSoort = berichtSoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetKlantenBerichtSoortResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetKlantenBerichtSoort(inValue)
            Return retVal.GetKlantenBerichtSoortResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetMachtiging. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetMachtiging(ByVal request As FenriRaKrediet.WebServiceSBR.GetMachtigingRequest) As FenriRaKrediet.WebServiceSBR.GetMachtigingResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetMachtiging
            Return MyBase.Channel.GetMachtiging(request)
        End Function
        
        ''' <summary>
        ''' Ident selects one ServiceMachtigingenRegister. GetMachtigingen returns an array of the
        ''' same type for a range of years.
        ''' </summary>
        Public Function GetMachtiging(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Ident As Integer) As FenriRaKrediet.WebServiceSBR.ServiceMachtigingenRegister
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetMachtigingRequest = New FenriRaKrediet.WebServiceSBR.GetMachtigingRequest()
            inValue.Authenticate = Authenticate
            inValue.Ident = Ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetMachtigingResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetMachtiging(inValue)
            Return retVal.GetMachtigingResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetServiceKlant. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetServiceKlant(ByVal request As FenriRaKrediet.WebServiceSBR.GetServiceKlantRequest) As FenriRaKrediet.WebServiceSBR.GetServiceKlantResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetServiceKlant
            Return MyBase.Channel.GetServiceKlant(request)
        End Function
        
        ''' <summary>
        ''' BedrijfsNummer is a String here, whereas GetStatusAaanleveringApps takes the company
        ''' number as an Integer.
        ''' </summary>
        Public Function GetServiceKlant(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal BedrijfsNummer As String) As FenriRaKrediet.WebServiceSBR.ServiceKlant
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetServiceKlantRequest = New FenriRaKrediet.WebServiceSBR.GetServiceKlantRequest()
            inValue.Authenticate = Authenticate
            inValue.BedrijfsNummer = BedrijfsNummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetServiceKlantResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetServiceKlant(inValue)
            Return retVal.GetServiceKlantResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetRenderedDocument. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRenderedDocument(ByVal request As FenriRaKrediet.WebServiceSBR.GetRenderedDocumentRequest) As FenriRaKrediet.WebServiceSBR.GetRenderedDocumentResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetRenderedDocument
            Return MyBase.Channel.GetRenderedDocument(request)
        End Function
        
        ''' <summary>
        ''' Has the same Authenticate-plus-ident to String shape as GetXbrlDocument, so the method
        ''' name alone decides which of the two operations runs.
        ''' </summary>
        Public Function GetRenderedDocument(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetRenderedDocumentRequest = New FenriRaKrediet.WebServiceSBR.GetRenderedDocumentRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetRenderedDocumentResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetRenderedDocument(inValue)
            Return retVal.GetRenderedDocumentResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetRegistraties. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRegistraties(ByVal request As FenriRaKrediet.WebServiceSBR.GetRegistratiesRequest) As FenriRaKrediet.WebServiceSBR.GetRegistratiesResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetRegistraties
            Return MyBase.Channel.GetRegistraties(request)
        End Function
        
        ''' <summary>
        ''' Returns ServiceBedrijvenIntermediair items for one String bedrijfsNummer.
        ''' SetRegistratie, CancelRegistratie and CheckRegistratie take the same String together
        ''' with a BerichtSoort.
        ''' </summary>
        Public Function GetRegistraties(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsNummer As String) As FenriRaKrediet.WebServiceSBR.ServiceBedrijvenIntermediair()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetRegistratiesRequest = New FenriRaKrediet.WebServiceSBR.GetRegistratiesRequest()
            inValue.Authenticate = Authenticate
            inValue.bedrijfsNummer = bedrijfsNummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetRegistratiesResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetRegistraties(inValue)
            Return retVal.GetRegistratiesResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetMachtigingen. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetMachtigingen(ByVal request As FenriRaKrediet.WebServiceSBR.GetMachtigingenRequest) As FenriRaKrediet.WebServiceSBR.GetMachtigingenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetMachtigingen
            Return MyBase.Channel.GetMachtigingen(request)
        End Function
        
        ''' <summary>
        ''' VanafJaar comes first and TotEnMetJaar second. Both are Integer, so reversed arguments
        ''' compile.
        ''' </summary>
        Public Function GetMachtigingen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal VanafJaar As Integer, ByVal TotEnMetJaar As Integer) As FenriRaKrediet.WebServiceSBR.ServiceMachtigingenRegister()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetMachtigingenRequest = New FenriRaKrediet.WebServiceSBR.GetMachtigingenRequest()
            inValue.Authenticate = Authenticate
            inValue.VanafJaar = VanafJaar
            inValue.TotEnMetJaar = TotEnMetJaar
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetMachtigingenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetMachtigingen(inValue)
            ' Returned without a Nothing check. A range whose first year is later than the second
            ' is not caught here and reaches the service as given.
            Return retVal.GetMachtigingenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetPersonen. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetPersonen(ByVal request As FenriRaKrediet.WebServiceSBR.GetPersonenRequest) As FenriRaKrediet.WebServiceSBR.GetPersonenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetPersonen
            Return MyBase.Channel.GetPersonen(request)
        End Function
        
        ''' <summary>
        ''' licentieNummer comes before bedrijfsNummer, the reverse of
        ''' GetFiatInstellingenNieuweAanlevering. Both are Strings.
        ''' </summary>
        Public Function GetPersonen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal licentieNummer As String, ByVal bedrijfsNummer As String, ByVal showPassword As Boolean) As FenriRaKrediet.WebServiceSBR.ServicePersoon()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetPersonenRequest = New FenriRaKrediet.WebServiceSBR.GetPersonenRequest()
            inValue.Authenticate = Authenticate
            inValue.licentieNummer = licentieNummer
            inValue.bedrijfsNummer = bedrijfsNummer
            inValue.showPassword = showPassword
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetPersonenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetPersonen(inValue)
            ' An element of the returned array is a ServicePersoon, the type that SetPersoon,
            ' SetPersoon1, SetPersoon2 and DeletePersoon take.
            Return retVal.GetPersonenResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetPersonenIntermediair, which the short overload's
        ''' cast depends on.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetPersonenIntermediair(ByVal request As FenriRaKrediet.WebServiceSBR.GetPersonenIntermediairRequest) As FenriRaKrediet.WebServiceSBR.GetPersonenIntermediairResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetPersonenIntermediair
            Return MyBase.Channel.GetPersonenIntermediair(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent, and the answer has the same ServicePersoon element type
        ''' as GetPersonen.
        ''' </summary>
        Public Function GetPersonenIntermediair(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServicePersoon()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetPersonenIntermediairRequest = New FenriRaKrediet.WebServiceSBR.GetPersonenIntermediairRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetPersonenIntermediairResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetPersonenIntermediair(inValue)
            Return retVal.GetPersonenIntermediairResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetStatistieken. The short overload below needs its
        ''' interface cast to arrive here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetStatistieken(ByVal request As FenriRaKrediet.WebServiceSBR.GetStatistiekenRequest) As FenriRaKrediet.WebServiceSBR.GetStatistiekenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetStatistieken
            Return MyBase.Channel.GetStatistieken(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent. The ServiceStatistieken array is returned with no Nothing
        ''' check.
        ''' </summary>
        Public Function GetStatistieken(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceStatistieken()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetStatistiekenRequest = New FenriRaKrediet.WebServiceSBR.GetStatistiekenRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetStatistiekenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetStatistieken(inValue)
            Return retVal.GetStatistiekenResult
        End Function
        
        ''' <summary>
        ''' Both period bounds are required Dates here, unlike the Nullable bounds of
        ''' GetStatusAaanleveringApps. This method is declared with plain parameters, so there is no
        ''' wrapper overload.
        ''' </summary>
        Public Function GetStatusPeriodeAanlevering(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal identificatienummer As String, ByVal berichtsoort As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal verslagjaar As Integer, ByVal periodestart As Date, ByVal periodeeind As Date) As Boolean Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetStatusPeriodeAanlevering
            ' Six positional arguments. identificatienummer is a String and verslagjaar an
            ' Integer, so among these only the two Date bounds can be swapped without a compile
            ' error.
            Return MyBase.Channel.GetStatusPeriodeAanlevering(myAuth, identificatienummer, berichtsoort, verslagjaar, periodestart, periodeeind)
        End Function
        
        ''' <summary>
        ''' Reached through the interface name NogTeFiatteren, which the short overload's cast
        ''' depends on.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_NogTeFiatteren(ByVal request As FenriRaKrediet.WebServiceSBR.NogTeFiatterenRequest) As FenriRaKrediet.WebServiceSBR.NogTeFiatterenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.NogTeFiatteren
            Return MyBase.Channel.NogTeFiatteren(request)
        End Function
        
        ''' <summary>
        ''' NogTeFiatteren and NogTeVerzenden both take only the credentials and return
        ''' ServiceAanlevering arrays, so the method name is all that tells them apart.
        ''' </summary>
        Public Function NogTeFiatteren(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering()
            Dim inValue As FenriRaKrediet.WebServiceSBR.NogTeFiatterenRequest = New FenriRaKrediet.WebServiceSBR.NogTeFiatterenRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.NogTeFiatterenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).NogTeFiatteren(inValue)
            Return retVal.NogTeFiatterenResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name NogTeVerzenden. The short overload needs its
        ''' interface cast to get here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_NogTeVerzenden(ByVal request As FenriRaKrediet.WebServiceSBR.NogTeVerzendenRequest) As FenriRaKrediet.WebServiceSBR.NogTeVerzendenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.NogTeVerzenden
            Return MyBase.Channel.NogTeVerzenden(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent. The array is returned as received.
        ''' </summary>
        Public Function NogTeVerzenden(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering()
            Dim inValue As FenriRaKrediet.WebServiceSBR.NogTeVerzendenRequest = New FenriRaKrediet.WebServiceSBR.NogTeVerzendenRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.NogTeVerzendenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).NogTeVerzenden(inValue)
            Return retVal.NogTeVerzendenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SendToDigipoort. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendToDigipoort(ByVal request As FenriRaKrediet.WebServiceSBR.SendToDigipoortRequest) As FenriRaKrediet.WebServiceSBR.SendToDigipoortResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SendToDigipoort
            Return MyBase.Channel.SendToDigipoort(request)
        End Function
        
        ''' <summary>
        ''' SendToDigipoort and SendToBanken share this signature and both return AanleverResponse,
        ''' so calling the wrong one compiles and sends the delivery to the other destination.
        ''' </summary>
        Public Function SendToDigipoort(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As FenriRaKrediet.WebServiceSBR.AanleverResponse
            Dim inValue As FenriRaKrediet.WebServiceSBR.SendToDigipoortRequest = New FenriRaKrediet.WebServiceSBR.SendToDigipoortRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.SendToDigipoortResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SendToDigipoort(inValue)
            ' The AanleverResponse is handed back without inspection. Its content carries the
            ' service's report.
            Return retVal.SendToDigipoortResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringDeadline. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringDeadline(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringDeadlineRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringDeadlineResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringDeadline
            Return MyBase.Channel.SetAanleveringDeadline(request)
        End Function
        
        ''' <summary>
        ''' deadline may be Nothing, and the request then carries no deadline value. Whether that
        ''' clears an existing deadline is up to the service.
        ''' </summary>
        Public Function SetAanleveringDeadline(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal deadline As System.Nullable(Of Date)) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringDeadlineRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringDeadlineRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.deadline = deadline
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringDeadlineResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringDeadline(inValue)
            ' A Boolean result. Service faults and transport failures still arrive as exceptions,
            ' so False is not the only way this call can fail.
            Return retVal.SetAanleveringDeadlineResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringCertificaatNaam. The request goes out unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringCertificaatNaam(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringCertificaatNaamRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringCertificaatNaamResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringCertificaatNaam
            Return MyBase.Channel.SetAanleveringCertificaatNaam(request)
        End Function
        
        ''' <summary>
        ''' certificaatNaam is a free String. Nothing here checks it against the names that
        ''' GetCertificate or GetCertificates report.
        ''' </summary>
        Public Function SetAanleveringCertificaatNaam(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal certificaatNaam As String) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringCertificaatNaamRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringCertificaatNaamRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.certificaatNaam = certificaatNaam
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringCertificaatNaamResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringCertificaatNaam(inValue)
            Return retVal.SetAanleveringCertificaatNaamResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringAfgehandeld. The request is forwarded as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringAfgehandeld(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringAfgehandeldRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringAfgehandeldResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringAfgehandeld
            Return MyBase.Channel.SetAanleveringAfgehandeld(request)
        End Function
        
        ''' <summary>
        ''' Sets one flag for one ident. SetAanleveringMetaData can send the same Afgehandeld flag
        ''' together with the certificate name and the fiat settings in a single call.
        ''' </summary>
        Public Function SetAanleveringAfgehandeld(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal Afgehandeld As Boolean) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringAfgehandeldRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringAfgehandeldRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.Afgehandeld = Afgehandeld
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringAfgehandeldResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringAfgehandeld(inValue)
            Return retVal.SetAanleveringAfgehandeldResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringFiatEigenschappen. The request goes to the channel
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringFiatEigenschappen(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringFiatEigenschappenRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringFiatEigenschappenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringFiatEigenschappen
            Return MyBase.Channel.SetAanleveringFiatEigenschappen(request)
        End Function
        
        ''' <summary>
        ''' fe is a FiatEigenschappen object, for example one obtained from
        ''' GetFiatInstellingenNieuweAanlevering, and it is assigned as passed.
        ''' </summary>
        Public Function SetAanleveringFiatEigenschappen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal fe As FenriRaKrediet.WebServiceSBR.FiatEigenschappen) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringFiatEigenschappenRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringFiatEigenschappenRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.fe = fe
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringFiatEigenschappenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringFiatEigenschappen(inValue)
            Return retVal.SetAanleveringFiatEigenschappenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringMetaData. The request is sent as the caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringMetaData(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringMetaDataRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringMetaDataResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringMetaData
            Return MyBase.Channel.SetAanleveringMetaData(request)
        End Function
        
        ''' <summary>
        ''' Seven positional arguments, including three adjacent Booleans. Named arguments stop
        ''' NeedsFiatBedrijf, NeedsFiatIntermediair and Afgehandeld from being swapped silently.
        ''' </summary>
        Public Function SetAanleveringMetaData(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal NaamCertificaat As String, ByVal NeedsFiatBedrijf As Boolean, ByVal NeedsFiatIntermediair As Boolean, ByVal Afgehandeld As Boolean, ByVal fe As FenriRaKrediet.WebServiceSBR.FiatEigenschappen) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringMetaDataRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringMetaDataRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.NaamCertificaat = NaamCertificaat
            inValue.NeedsFiatBedrijf = NeedsFiatBedrijf
            inValue.NeedsFiatIntermediair = NeedsFiatIntermediair
            inValue.Afgehandeld = Afgehandeld
            inValue.fe = fe
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringMetaDataResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringMetaData(inValue)
            ' The Boolean is returned as sent. It is a single flag for the whole update and does
            ' not say which of the seven values the service accepted.
            Return retVal.SetAanleveringMetaDataResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetBerichtAfhandeling. Unlike the short Sub below, it returns the
        ''' reply wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetBerichtAfhandeling(ByVal request As FenriRaKrediet.WebServiceSBR.SetBerichtAfhandelingRequest) As FenriRaKrediet.WebServiceSBR.SetBerichtAfhandelingResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetBerichtAfhandeling
            Return MyBase.Channel.SetBerichtAfhandeling(request)
        End Function
        
        ''' <summary>
        ''' Returns nothing. A failed update shows only as a thrown fault or communication
        ''' exception.
        ''' </summary>
        Public Sub SetBerichtAfhandeling(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Ident As Integer, ByVal Afgehandeld As Boolean)
            ' Ident and Afgehandeld are the only inputs besides the credentials.
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetBerichtAfhandelingRequest = New FenriRaKrediet.WebServiceSBR.SetBerichtAfhandelingRequest()
            inValue.Authenticate = Authenticate
            inValue.Ident = Ident
            inValue.Afgehandeld = Afgehandeld
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetBerichtAfhandeling(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for AddAanlevering. The request goes out unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AddAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.AddAanleveringRequest) As FenriRaKrediet.WebServiceSBR.AddAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.AddAanlevering
            Return MyBase.Channel.AddAanlevering(request)
        End Function
        
        ''' <summary>
        ''' bedrijfsnummer and Entrypoint are adjacent Strings. The Integer result is returned
        ''' exactly as the service sends it.
        ''' </summary>
        Public Function AddAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsnummer As String, ByVal Entrypoint As String, ByVal berichtsoort As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal data As FenriRaKrediet.WebServiceSBR.XBRLParameters, ByVal berichtStatus As FenriRaKrediet.WebServiceSBR.BerichtStatus) As Integer
            ' data is an XBRLParameters object and berichtStatus an enum value, and both are
            ' assigned unchanged. GenerateXBRL takes the same XBRLParameters type.
            Dim inValue As FenriRaKrediet.WebServiceSBR.AddAanleveringRequest = New FenriRaKrediet.WebServiceSBR.AddAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.bedrijfsnummer = bedrijfsnummer
            inValue.Entrypoint = Entrypoint
            inValue.berichtsoort = berichtsoort
            inValue.data = data
            inValue.berichtStatus = berichtStatus
            Dim retVal As FenriRaKrediet.WebServiceSBR.AddAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).AddAanlevering(inValue)
            Return retVal.AddAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetFiatBerichtstroomDefault. It returns the reply wrapper, which
        ''' the short Sub below ignores.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetFiatBerichtstroomDefault(ByVal request As FenriRaKrediet.WebServiceSBR.SetFiatBerichtstroomDefaultRequest) As FenriRaKrediet.WebServiceSBR.SetFiatBerichtstroomDefaultResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetFiatBerichtstroomDefault
            Return MyBase.Channel.SetFiatBerichtstroomDefault(request)
        End Function
        
        Public Sub SetFiatBerichtstroomDefault(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal FiatBerichtstroomDefault As FenriRaKrediet.WebServiceSBR.ServiceFiatBerichtstroomDefault)
            ' Sends a whole ServiceFiatBerichtstroomDefault, the type that
            ' GetFiatBerichtstroomDefaults returns and DeleteFiatBerichtstroomDefault takes.
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetFiatBerichtstroomDefaultRequest = New FenriRaKrediet.WebServiceSBR.SetFiatBerichtstroomDefaultRequest()
            inValue.Authenticate = Authenticate
            inValue.FiatBerichtstroomDefault = FiatBerichtstroomDefault
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetFiatBerichtstroomDefault(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for SetAbonnement. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAbonnement(ByVal request As FenriRaKrediet.WebServiceSBR.SetAbonnementRequest) As FenriRaKrediet.WebServiceSBR.SetAbonnementResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAbonnement
            Return MyBase.Channel.SetAbonnement(request)
        End Function
        
        ''' <summary>
        ''' stopAbonnement selects stopping rather than setting. The ServiceUserActivatie is sent as
        ''' passed.
        ''' </summary>
        Public Sub SetAbonnement(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ua As FenriRaKrediet.WebServiceSBR.ServiceUserActivatie, ByVal stopAbonnement As Boolean)
            ' ua has the type that GetUserActivaties returns in its array, so an element fetched
            ' there can be passed here.
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAbonnementRequest = New FenriRaKrediet.WebServiceSBR.SetAbonnementRequest()
            inValue.Authenticate = Authenticate
            inValue.ua = ua
            inValue.stopAbonnement = stopAbonnement
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAbonnement(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for UserAccountChange. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UserAccountChange(ByVal request As FenriRaKrediet.WebServiceSBR.UserAccountChangeRequest) As FenriRaKrediet.WebServiceSBR.UserAccountChangeResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.UserAccountChange
            Return MyBase.Channel.UserAccountChange(request)
        End Function
        
        ''' <summary>
        ''' emailAdress comes before newEmailAdress. Both are Strings, so reversing them compiles
        ''' and targets the wrong address.
        ''' </summary>
        Public Function UserAccountChange(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal emailAdress As String, ByVal newEmailAdress As String, ByVal IPadresAanvraag As String) As FenriRaKrediet.WebServiceSBR.ResponseResetAanvraag
            Dim inValue As FenriRaKrediet.WebServiceSBR.UserAccountChangeRequest = New FenriRaKrediet.WebServiceSBR.UserAccountChangeRequest()
            inValue.Authenticate = Authenticate
            inValue.emailAdress = emailAdress
            inValue.newEmailAdress = newEmailAdress
            inValue.IPadresAanvraag = IPadresAanvraag
            Dim retVal As FenriRaKrediet.WebServiceSBR.UserAccountChangeResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).UserAccountChange(inValue)
            ' Returns ResponseResetAanvraag, the same type that WebAppRequestPasswordReset and
            ' WebAppRequestUseraccountChange return.
            Return retVal.UserAccountChangeResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for UploadLogo. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadLogo(ByVal request As FenriRaKrediet.WebServiceSBR.UploadLogoRequest) As FenriRaKrediet.WebServiceSBR.UploadLogoResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.UploadLogo
            Return MyBase.Channel.UploadLogo(request)
        End Function
        
        ''' <summary>
        ''' The whole logo travels in one message as a byte array. A payload beyond what the
        ''' bindings accept raises an exception rather than returning False.
        ''' </summary>
        Public Function UploadLogo(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal logo() As Byte, ByVal fileExtension As String) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.UploadLogoRequest = New FenriRaKrediet.WebServiceSBR.UploadLogoRequest()
            inValue.Authenticate = Authenticate
            ' If the binding uses a text message encoder, the bytes are written as base64, four
            ' characters for every three bytes. For example, a logo of 30,000 bytes then takes
            ' 40,000 characters in the message.
            inValue.logo = logo
            inValue.fileExtension = fileExtension
            Dim retVal As FenriRaKrediet.WebServiceSBR.UploadLogoResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).UploadLogo(inValue)
            Return retVal.UploadLogoResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for UpdateCertificate. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateCertificate(ByVal request As FenriRaKrediet.WebServiceSBR.UpdateCertificateRequest) As FenriRaKrediet.WebServiceSBR.UpdateCertificateResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.UpdateCertificate
            Return MyBase.Channel.UpdateCertificate(request)
        End Function
        
        ''' <summary>
        ''' serviceCertificaat is the same type that GetCertificate returns and RemoveCertificate
        ''' takes, and it is assigned as passed.
        ''' </summary>
        Public Function UpdateCertificate(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal serviceCertificaat As FenriRaKrediet.WebServiceSBR.ServiceCertificaat) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.UpdateCertificateRequest = New FenriRaKrediet.WebServiceSBR.UpdateCertificateRequest()
            inValue.Authenticate = Authenticate
            inValue.serviceCertificaat = serviceCertificaat
            Dim retVal As FenriRaKrediet.WebServiceSBR.UpdateCertificateResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).UpdateCertificate(inValue)
            Return retVal.UpdateCertificateResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetRegistratie. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetRegistratie(ByVal request As FenriRaKrediet.WebServiceSBR.SetRegistratieRequest) As FenriRaKrediet.WebServiceSBR.SetRegistratieResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetRegistratie
            Return MyBase.Channel.SetRegistratie(request)
        End Function
        
        ''' <summary>
        ''' bedrijfsNummer, Berichtsoort and the Boolean go into one request. CancelRegistratie and
        ''' CheckRegistratie take the same first two values.
        ''' </summary>
        Public Function SetRegistratie(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsNummer As String, ByVal Berichtsoort As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal Registreer As Boolean) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetRegistratieRequest = New FenriRaKrediet.WebServiceSBR.SetRegistratieRequest()
            inValue.Authenticate = Authenticate
            inValue.bedrijfsNummer = bedrijfsNummer
            inValue.Berichtsoort = Berichtsoort
            inValue.Registreer = Registreer
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetRegistratieResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetRegistratie(inValue)
            Return retVal.SetRegistratieResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetPersoonPassword. It returns the reply wrapper, which the short
        ''' Sub below ignores.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetPersoonPassword(ByVal request As FenriRaKrediet.WebServiceSBR.SetPersoonPasswordRequest) As FenriRaKrediet.WebServiceSBR.SetPersoonPasswordResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetPersoonPassword
            Return MyBase.Channel.SetPersoonPassword(request)
        End Function
        
        ''' <summary>
        ''' newPassword is placed in the request as a plain String. How it is protected in transit
        ''' depends on the security mode of the binding in use.
        ''' </summary>
        Public Sub SetPersoonPassword(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonId As Integer, ByVal newPassword As String)
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetPersoonPasswordRequest = New FenriRaKrediet.WebServiceSBR.SetPersoonPasswordRequest()
            inValue.Authenticate = Authenticate
            inValue.persoonId = persoonId
            inValue.newPassword = newPassword
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetPersoonPassword(inValue)
        End Sub
        
        ''' <summary>
        ''' SetPersoon, SetPersoon1 and SetPersoon2 are three operations with different request
        ''' types. This one carries autorisaties, SetPersoon1 carries persoonBedrijfsRollen instead,
        ''' and SetPersoon2 adds autorisatieMasker. All three return nothing to the caller.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetPersoon(ByVal request As FenriRaKrediet.WebServiceSBR.SetPersoonClassic) As FenriRaKrediet.WebServiceSBR.SetPersoonClassic1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetPersoon
            Return MyBase.Channel.SetPersoon(request)
        End Function
        
        ''' <summary>
        ''' password is a Boolean flag, not password text. New text is set through
        ''' SetPersoonPassword.
        ''' </summary>
        Public Sub SetPersoon(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoon As FenriRaKrediet.WebServiceSBR.ServicePersoon, ByVal autorisaties() As FenriRaKrediet.WebServiceSBR.ServiceAutorisatie, ByVal password As Boolean)
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetPersoonClassic = New FenriRaKrediet.WebServiceSBR.SetPersoonClassic()
            inValue.Authenticate = Authenticate
            inValue.persoon = persoon
            ' autorisaties is a ServiceAutorisatie array, the type that GetAutorisaties returns,
            ' and it is assigned as passed. Nothing is also assigned without a check.
            inValue.autorisaties = autorisaties
            inValue.password = password
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetPersoon(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for SetPersoon1. Its request type SetPersoonWithBedrijfsRol selects
        ''' this operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetPersoon1(ByVal request As FenriRaKrediet.WebServiceSBR.SetPersoonWithBedrijfsRol) As FenriRaKrediet.WebServiceSBR.SetPersoonWithBedrijfsRol1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetPersoon1
            Return MyBase.Channel.SetPersoon1(request)
        End Function
        
        ''' <summary>
        ''' Takes persoonBedrijfsRollen, the ServicePersoonBedrijfsRol array type that the
        ''' GetBedrijfsRollen overloads return, in place of the autorisaties of SetPersoon.
        ''' </summary>
        Public Sub SetPersoon1(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoon As FenriRaKrediet.WebServiceSBR.ServicePersoon, ByVal persoonBedrijfsRollen() As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol, ByVal password As Boolean)
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetPersoonWithBedrijfsRol = New FenriRaKrediet.WebServiceSBR.SetPersoonWithBedrijfsRol()
            inValue.Authenticate = Authenticate
            inValue.persoon = persoon
            inValue.persoonBedrijfsRollen = persoonBedrijfsRollen
            inValue.password = password
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetPersoon1(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for SetPersoon2. Its request type
        ''' SetPersoonBedrijfsRolWithAutorisatieMask selects this operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetPersoon2(ByVal request As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolWithAutorisatieMask) As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolWithAutorisatieMask1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetPersoon2
            Return MyBase.Channel.SetPersoon2(request)
        End Function
        
        ''' <summary>
        ''' Two arrays travel side by side here: persoonBedrijfsRollen and autorisatieMasker.
        ''' Nothing in this client pairs their elements or checks their lengths.
        ''' </summary>
        Public Sub SetPersoon2(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoon As FenriRaKrediet.WebServiceSBR.ServicePersoon, ByVal persoonBedrijfsRollen() As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol, ByVal password As Boolean, ByVal autorisatieMasker() As FenriRaKrediet.WebServiceSBR.AutorisatieFlags)
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolWithAutorisatieMask = New FenriRaKrediet.WebServiceSBR.SetPersoonBedrijfsRolWithAutorisatieMask()
            inValue.Authenticate = Authenticate
            inValue.persoon = persoon
            inValue.persoonBedrijfsRollen = persoonBedrijfsRollen
            inValue.password = password
            inValue.autorisatieMasker = autorisatieMasker
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetPersoon2(inValue)
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for SetKlantIDNummer. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetKlantIDNummer(ByVal request As FenriRaKrediet.WebServiceSBR.SetKlantIDNummerRequest) As FenriRaKrediet.WebServiceSBR.SetKlantIDNummerResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetKlantIDNummer
            Return MyBase.Channel.SetKlantIDNummer(request)
        End Function
        
        ''' <summary>
        ''' KlantIDNummer is a whole ServiceIdentificatieNummer, the type that GetKlantIDNummers
        ''' lists and DeleteKlantIDNummer takes.
        ''' </summary>
        Public Function SetKlantIDNummer(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KlantIDNummer As FenriRaKrediet.WebServiceSBR.ServiceIdentificatieNummer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetKlantIDNummerRequest = New FenriRaKrediet.WebServiceSBR.SetKlantIDNummerRequest()
            inValue.Authenticate = Authenticate
            inValue.KlantIDNummer = KlantIDNummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetKlantIDNummerResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetKlantIDNummer(inValue)
            Return retVal.SetKlantIDNummerResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetIntermediairMetaData. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetIntermediairMetaData(ByVal request As FenriRaKrediet.WebServiceSBR.SetIntermediairMetaDataRequest) As FenriRaKrediet.WebServiceSBR.SetIntermediairMetaDataResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetIntermediairMetaData
            Return MyBase.Channel.SetIntermediairMetaData(request)
        End Function
        
        ''' <summary>
        ''' intermediair is a ServiceIntermediair, the same type that GetIntermediairMetaData
        ''' returns, so a fetched object can be edited and sent back here.
        ''' </summary>
        Public Function SetIntermediairMetaData(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal intermediair As FenriRaKrediet.WebServiceSBR.ServiceIntermediair) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetIntermediairMetaDataRequest = New FenriRaKrediet.WebServiceSBR.SetIntermediairMetaDataRequest()
            inValue.Authenticate = Authenticate
            inValue.intermediair = intermediair
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetIntermediairMetaDataResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetIntermediairMetaData(inValue)
            Return retVal.SetIntermediairMetaDataResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetCertificate. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetCertificate(ByVal request As FenriRaKrediet.WebServiceSBR.SetCertificateRequest) As FenriRaKrediet.WebServiceSBR.SetCertificateResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetCertificate
            Return MyBase.Channel.SetCertificate(request)
        End Function
        
        ''' <summary>
        ''' SoortBericht is the same BerichtSoort key that GetCertificate takes alongside a name.
        ''' Here the certificate object itself travels with it.
        ''' </summary>
        Public Function SetCertificate(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal SoortBericht As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal serviceCertificaat As FenriRaKrediet.WebServiceSBR.ServiceCertificaat) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetCertificateRequest = New FenriRaKrediet.WebServiceSBR.SetCertificateRequest()
            inValue.Authenticate = Authenticate
            inValue.SoortBericht = SoortBericht
            inValue.serviceCertificaat = serviceCertificaat
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetCertificateResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetCertificate(inValue)
            Return retVal.SetCertificateResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SetAanleveringPMStatus. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAanleveringPMStatus(ByVal request As FenriRaKrediet.WebServiceSBR.SetAanleveringPMStatusRequest) As FenriRaKrediet.WebServiceSBR.SetAanleveringPMStatusResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SetAanleveringPMStatus
            Return MyBase.Channel.SetAanleveringPMStatus(request)
        End Function
        
        ''' <summary>
        ''' PMStatus is a BerichtStatus, the same enum that AddAanlevering takes as berichtStatus.
        ''' It is assigned without a range check.
        ''' </summary>
        Public Function SetAanleveringPMStatus(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal PMStatus As FenriRaKrediet.WebServiceSBR.BerichtStatus) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SetAanleveringPMStatusRequest = New FenriRaKrediet.WebServiceSBR.SetAanleveringPMStatusRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.PMStatus = PMStatus
            Dim retVal As FenriRaKrediet.WebServiceSBR.SetAanleveringPMStatusResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SetAanleveringPMStatus(inValue)
            Return retVal.SetAanleveringPMStatusResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SendToBanken. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendToBanken(ByVal request As FenriRaKrediet.WebServiceSBR.SendToBankenRequest) As FenriRaKrediet.WebServiceSBR.SendToBankenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SendToBanken
            Return MyBase.Channel.SendToBanken(request)
        End Function
        
        ''' <summary>
        ''' Same signature and result type as SendToDigipoort, so only the method name picks the
        ''' destination.
        ''' </summary>
        Public Function SendToBanken(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As FenriRaKrediet.WebServiceSBR.AanleverResponse
            Dim inValue As FenriRaKrediet.WebServiceSBR.SendToBankenRequest = New FenriRaKrediet.WebServiceSBR.SendToBankenRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.SendToBankenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SendToBanken(inValue)
            Return retVal.SendToBankenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for RenderXBRL. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RenderXBRL(ByVal request As FenriRaKrediet.WebServiceSBR.RenderXBRLRequest) As FenriRaKrediet.WebServiceSBR.RenderXBRLResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.RenderXBRL
            Return MyBase.Channel.RenderXBRL(request)
        End Function
        
        ''' <summary>
        ''' RenderXBRL and WebAppRenderXBRL both return a Boolean for an ident. This one takes
        ''' Authenticate, while the WebApp form takes KlantCredentials.
        ''' </summary>
        Public Function RenderXBRL(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.RenderXBRLRequest = New FenriRaKrediet.WebServiceSBR.RenderXBRLRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.RenderXBRLResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).RenderXBRL(inValue)
            Return retVal.RenderXBRLResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for RemoveCertificate. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RemoveCertificate(ByVal request As FenriRaKrediet.WebServiceSBR.RemoveCertificateRequest) As FenriRaKrediet.WebServiceSBR.RemoveCertificateResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.RemoveCertificate
            Return MyBase.Channel.RemoveCertificate(request)
        End Function
        
        ''' <summary>
        ''' serviceCertificaat is sent whole, as with UpdateCertificate. The same object can be
        ''' passed to either method, so the method name decides the effect.
        ''' </summary>
        Public Function RemoveCertificate(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal serviceCertificaat As FenriRaKrediet.WebServiceSBR.ServiceCertificaat) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.RemoveCertificateRequest = New FenriRaKrediet.WebServiceSBR.RemoveCertificateRequest()
            inValue.Authenticate = Authenticate
            inValue.serviceCertificaat = serviceCertificaat
            Dim retVal As FenriRaKrediet.WebServiceSBR.RemoveCertificateResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).RemoveCertificate(inValue)
            Return retVal.RemoveCertificateResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for RegisterKlant. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegisterKlant(ByVal request As FenriRaKrediet.WebServiceSBR.RegisterKlantRequest) As FenriRaKrediet.WebServiceSBR.RegisterKlantResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.RegisterKlant
            Return MyBase.Channel.RegisterKlant(request)
        End Function
        
        ''' <summary>
        ''' Bedrijf and Adres are sent together in one request.
        ''' </summary>
        Public Function RegisterKlant(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Bedrijf As FenriRaKrediet.WebServiceSBR.ServiceKlant, ByVal Adres As FenriRaKrediet.WebServiceSBR.ServiceAdres) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.RegisterKlantRequest = New FenriRaKrediet.WebServiceSBR.RegisterKlantRequest()
            inValue.Authenticate = Authenticate
            inValue.Bedrijf = Bedrijf
            inValue.Adres = Adres
            Dim retVal As FenriRaKrediet.WebServiceSBR.RegisterKlantResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).RegisterKlant(inValue)
            Return retVal.RegisterKlantResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for RegisterIntermediair. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegisterIntermediair(ByVal request As FenriRaKrediet.WebServiceSBR.RegisterIntermediairRequest) As FenriRaKrediet.WebServiceSBR.RegisterIntermediairResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.RegisterIntermediair
            Return MyBase.Channel.RegisterIntermediair(request)
        End Function
        
        ''' <summary>
        ''' Takes only a ServiceAdres, while RegisterKlant also needs a ServiceKlant.
        ''' CancelIntermediair takes the same ServiceAdres type.
        ''' </summary>
        Public Function RegisterIntermediair(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Adres As FenriRaKrediet.WebServiceSBR.ServiceAdres) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.RegisterIntermediairRequest = New FenriRaKrediet.WebServiceSBR.RegisterIntermediairRequest()
            inValue.Authenticate = Authenticate
            inValue.Adres = Adres
            Dim retVal As FenriRaKrediet.WebServiceSBR.RegisterIntermediairResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).RegisterIntermediair(inValue)
            Return retVal.RegisterIntermediairResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for MachtigingOpvoeren. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function MachtigingOpvoeren(ByVal request As FenriRaKrediet.WebServiceSBR.MachtigingOpvoerenRequest) As FenriRaKrediet.WebServiceSBR.MachtigingOpvoerenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.MachtigingOpvoeren
            Return MyBase.Channel.MachtigingOpvoeren(request)
        End Function
        
        ''' <summary>
        ''' MachtigingOpvoeren and MachtigingIntrekken have identical signatures, so picking the
        ''' wrong one compiles and does the opposite.
        ''' </summary>
        Public Function MachtigingOpvoeren(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KvKVertegenwoordigde As String, ByVal Dienst As FenriRaKrediet.WebServiceSBR.MachtigingDienst, ByVal Jaar As Integer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.MachtigingOpvoerenRequest = New FenriRaKrediet.WebServiceSBR.MachtigingOpvoerenRequest()
            inValue.Authenticate = Authenticate
            inValue.KvKVertegenwoordigde = KvKVertegenwoordigde
            inValue.Dienst = Dienst
            inValue.Jaar = Jaar
            Dim retVal As FenriRaKrediet.WebServiceSBR.MachtigingOpvoerenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).MachtigingOpvoeren(inValue)
            Return retVal.MachtigingOpvoerenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for MachtigingIntrekken. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function MachtigingIntrekken(ByVal request As FenriRaKrediet.WebServiceSBR.MachtigingIntrekkenRequest) As FenriRaKrediet.WebServiceSBR.MachtigingIntrekkenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.MachtigingIntrekken
            Return MyBase.Channel.MachtigingIntrekken(request)
        End Function
        
        ''' <summary>
        ''' KvKVertegenwoordigde, Dienst and Jaar are assigned in the same way as in
        ''' MachtigingOpvoeren. Only the request type differs, and that type selects the operation.
        ''' </summary>
        Public Function MachtigingIntrekken(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KvKVertegenwoordigde As String, ByVal Dienst As FenriRaKrediet.WebServiceSBR.MachtigingDienst, ByVal Jaar As Integer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.MachtigingIntrekkenRequest = New FenriRaKrediet.WebServiceSBR.MachtigingIntrekkenRequest()
            inValue.Authenticate = Authenticate
            inValue.KvKVertegenwoordigde = KvKVertegenwoordigde
            inValue.Dienst = Dienst
            inValue.Jaar = Jaar
            Dim retVal As FenriRaKrediet.WebServiceSBR.MachtigingIntrekkenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).MachtigingIntrekken(inValue)
            Return retVal.MachtigingIntrekkenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for LicenceOK. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function LicenceOK(ByVal request As FenriRaKrediet.WebServiceSBR.LicenceOKRequest) As FenriRaKrediet.WebServiceSBR.LicenceOKResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.LicenceOK
            Return MyBase.Channel.LicenceOK(request)
        End Function
        
        ''' <summary>
        ''' Sends no Authenticate: licentie and password make up the whole request. The result is
        ''' Nullable(Of Boolean), so Nothing is a third outcome besides True and False. Reading
        ''' Value without checking HasValue throws InvalidOperationException when the service
        ''' returns Nothing.
        ''' </summary>
        Public Function LicenceOK(ByVal licentie As String, ByVal password As String) As System.Nullable(Of Boolean)
            Dim inValue As FenriRaKrediet.WebServiceSBR.LicenceOKRequest = New FenriRaKrediet.WebServiceSBR.LicenceOKRequest()
            inValue.licentie = licentie
            inValue.password = password
            Dim retVal As FenriRaKrediet.WebServiceSBR.LicenceOKResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).LicenceOK(inValue)
            Return retVal.LicenceOKResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetXbrlDocument. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetXbrlDocument(ByVal request As FenriRaKrediet.WebServiceSBR.GetXbrlDocumentRequest) As FenriRaKrediet.WebServiceSBR.GetXbrlDocumentResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetXbrlDocument
            Return MyBase.Channel.GetXbrlDocument(request)
        End Function
        
        ''' <summary>
        ''' The whole XBRL document arrives as one String. The client binding's
        ''' MaxReceivedMessageSize (65536 bytes by default) and its reader quota
        ''' MaxStringContentLength (8192 characters by default) limit the reply, and a larger one
        ''' throws instead of returning a truncated string. The same limits apply to
        ''' GetRenderedDocument, GetRenderedAssuranceVerklaring, GetXbrlAssuranceVerklaring and the
        ''' methods that return arrays.
        ''' </summary>
        Public Function GetXbrlDocument(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As String
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetXbrlDocumentRequest = New FenriRaKrediet.WebServiceSBR.GetXbrlDocumentRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetXbrlDocumentResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetXbrlDocument(inValue)
            Return retVal.GetXbrlDocumentResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetPersoon. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetPersoon(ByVal request As FenriRaKrediet.WebServiceSBR.GetPersoonRequest) As FenriRaKrediet.WebServiceSBR.GetPersoonResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetPersoon
            Return MyBase.Channel.GetPersoon(request)
        End Function
        
        ''' <summary>
        ''' PersoonID selects one ServicePersoon. GetPersonen returns an array of the same type for
        ''' a licence and company number.
        ''' </summary>
        Public Function GetPersoon(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal PersoonID As Integer) As FenriRaKrediet.WebServiceSBR.ServicePersoon
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetPersoonRequest = New FenriRaKrediet.WebServiceSBR.GetPersoonRequest()
            inValue.Authenticate = Authenticate
            inValue.PersoonID = PersoonID
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetPersoonResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetPersoon(inValue)
            Return retVal.GetPersoonResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetFouteAanleveringen. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetFouteAanleveringen(ByVal request As FenriRaKrediet.WebServiceSBR.GetFouteAanleveringenRequest) As FenriRaKrediet.WebServiceSBR.GetFouteAanleveringenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetFouteAanleveringen
            Return MyBase.Channel.GetFouteAanleveringen(request)
        End Function
        
        ''' <summary>
        ''' licentieNummer and berichtSoort select the list. GetGoedeAanleveringen selects by
        ''' Verslagjaar and SBICode instead, yet returns the same ServiceAanlevering element type.
        ''' </summary>
        Public Function GetFouteAanleveringen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal licentieNummer As String, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetFouteAanleveringenRequest = New FenriRaKrediet.WebServiceSBR.GetFouteAanleveringenRequest()
            inValue.Authenticate = Authenticate
            inValue.licentieNummer = licentieNummer
            inValue.berichtSoort = berichtSoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetFouteAanleveringenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetFouteAanleveringen(inValue)
            Return retVal.GetFouteAanleveringenResult
        End Function
        
        ''' <summary>
        ''' Reached through the interface name GetIntermediairMetaData, which the short overload's
        ''' cast depends on.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetIntermediairMetaData(ByVal request As FenriRaKrediet.WebServiceSBR.GetIntermediairMetaDataRequest) As FenriRaKrediet.WebServiceSBR.GetIntermediairMetaDataResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetIntermediairMetaData
            Return MyBase.Channel.GetIntermediairMetaData(request)
        End Function
        
        ''' <summary>
        ''' Only the credentials are sent. The ServiceIntermediair that comes back has the type
        ''' SetIntermediairMetaData accepts.
        ''' </summary>
        Public Function GetIntermediairMetaData(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceIntermediair
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetIntermediairMetaDataRequest = New FenriRaKrediet.WebServiceSBR.GetIntermediairMetaDataRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetIntermediairMetaDataResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetIntermediairMetaData(inValue)
            Return retVal.GetIntermediairMetaDataResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetGoedeAanleveringen. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetGoedeAanleveringen(ByVal request As FenriRaKrediet.WebServiceSBR.GetGoedeAanleveringenRequest) As FenriRaKrediet.WebServiceSBR.GetGoedeAanleveringenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetGoedeAanleveringen
            Return MyBase.Channel.GetGoedeAanleveringen(request)
        End Function
        
        ''' <summary>
        ''' Verslagjaar is an Integer and SBICode a String, so these two cannot be swapped without a
        ''' compile error.
        ''' </summary>
        Public Function GetGoedeAanleveringen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Verslagjaar As Integer, ByVal SBICode As String) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetGoedeAanleveringenRequest = New FenriRaKrediet.WebServiceSBR.GetGoedeAanleveringenRequest()
            inValue.Authenticate = Authenticate
            inValue.Verslagjaar = Verslagjaar
            inValue.SBICode = SBICode
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetGoedeAanleveringenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetGoedeAanleveringen(inValue)
            Return retVal.GetGoedeAanleveringenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CancelIntermediair. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CancelIntermediair(ByVal request As FenriRaKrediet.WebServiceSBR.CancelIntermediairRequest) As FenriRaKrediet.WebServiceSBR.CancelIntermediairResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CancelIntermediair
            Return MyBase.Channel.CancelIntermediair(request)
        End Function
        
        ''' <summary>
        ''' Takes a whole ServiceAdres rather than an id.
        ''' </summary>
        Public Function CancelIntermediair(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Adres As FenriRaKrediet.WebServiceSBR.ServiceAdres) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.CancelIntermediairRequest = New FenriRaKrediet.WebServiceSBR.CancelIntermediairRequest()
            inValue.Authenticate = Authenticate
            inValue.Adres = Adres
            Dim retVal As FenriRaKrediet.WebServiceSBR.CancelIntermediairResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CancelIntermediair(inValue)
            Return retVal.CancelIntermediairResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CancelRegistratie. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CancelRegistratie(ByVal request As FenriRaKrediet.WebServiceSBR.CancelRegistratieRequest) As FenriRaKrediet.WebServiceSBR.CancelRegistratieResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CancelRegistratie
            Return MyBase.Channel.CancelRegistratie(request)
        End Function
        
        ''' <summary>
        ''' Takes the same arguments as CheckRegistratie, so calling the wrong one of the two
        ''' compiles, and a cancel can run where only a check was meant.
        ''' </summary>
        Public Function CancelRegistratie(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsNummer As String, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.CancelRegistratieRequest = New FenriRaKrediet.WebServiceSBR.CancelRegistratieRequest()
            inValue.Authenticate = Authenticate
            inValue.bedrijfsNummer = bedrijfsNummer
            inValue.berichtSoort = berichtSoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.CancelRegistratieResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CancelRegistratie(inValue)
            Return retVal.CancelRegistratieResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CheckRegistratie. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckRegistratie(ByVal request As FenriRaKrediet.WebServiceSBR.CheckRegistratieRequest) As FenriRaKrediet.WebServiceSBR.CheckRegistratieResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CheckRegistratie
            Return MyBase.Channel.CheckRegistratie(request)
        End Function
        
        ''' <summary>
        ''' Returns a Boolean for the pair of bedrijfsNummer and berichtSoort. Faults still come
        ''' back as exceptions rather than as False.
        ''' </summary>
        Public Function CheckRegistratie(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsNummer As String, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.CheckRegistratieRequest = New FenriRaKrediet.WebServiceSBR.CheckRegistratieRequest()
            inValue.Authenticate = Authenticate
            inValue.bedrijfsNummer = bedrijfsNummer
            inValue.berichtSoort = berichtSoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.CheckRegistratieResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CheckRegistratie(inValue)
            Return retVal.CheckRegistratieResult
        End Function
        
        ''' <summary>
        ''' Takes no Authenticate. berichtSoortID is an Integer, not the BerichtSoort enum.
        ''' </summary>
        Public Function CountAanleveringenIntermediair(ByVal berichtSoortID As Integer, ByVal intermediair As String) As Integer Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CountAanleveringenIntermediair
            Return MyBase.Channel.CountAanleveringenIntermediair(berichtSoortID, intermediair)
        End Function
        
        Public Function CountPersonenIntermediair(ByVal LicentieNummer As String) As Integer Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CountPersonenIntermediair
            Return MyBase.Channel.CountPersonenIntermediair(LicentieNummer)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for DeleteKlantIDNummer. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DeleteKlantIDNummer(ByVal request As FenriRaKrediet.WebServiceSBR.DeleteKlantIDNummerRequest) As FenriRaKrediet.WebServiceSBR.DeleteKlantIDNummerResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.DeleteKlantIDNummer
            Return MyBase.Channel.DeleteKlantIDNummer(request)
        End Function
        
        ''' <summary>
        ''' KlantIDNummer is sent whole, as with SetKlantIDNummer, so the same object can reach
        ''' either operation.
        ''' </summary>
        Public Function DeleteKlantIDNummer(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KlantIDNummer As FenriRaKrediet.WebServiceSBR.ServiceIdentificatieNummer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.DeleteKlantIDNummerRequest = New FenriRaKrediet.WebServiceSBR.DeleteKlantIDNummerRequest()
            inValue.Authenticate = Authenticate
            inValue.KlantIDNummer = KlantIDNummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.DeleteKlantIDNummerResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).DeleteKlantIDNummer(inValue)
            Return retVal.DeleteKlantIDNummerResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for DeletePersoon. It returns the reply wrapper, which the short Sub
        ''' below ignores.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DeletePersoon(ByVal request As FenriRaKrediet.WebServiceSBR.DeletePersoonRequest) As FenriRaKrediet.WebServiceSBR.DeletePersoonResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.DeletePersoon
            Return MyBase.Channel.DeletePersoon(request)
        End Function
        
        ''' <summary>
        ''' Returns nothing, so a missing or refused person produces no result to check. Only an
        ''' exception signals a problem.
        ''' </summary>
        Public Sub DeletePersoon(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoon As FenriRaKrediet.WebServiceSBR.ServicePersoon)
            Dim inValue As FenriRaKrediet.WebServiceSBR.DeletePersoonRequest = New FenriRaKrediet.WebServiceSBR.DeletePersoonRequest()
            inValue.Authenticate = Authenticate
            inValue.persoon = persoon
            CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).DeletePersoon(inValue)
        End Sub
        
        ''' <summary>
        ''' No arguments, no credentials and no result, so a completed call is confirmed only by the
        ''' absence of an exception.
        ''' </summary>
        Public Sub ExtractSBICode() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.ExtractSBICode
            MyBase.Channel.ExtractSBICode
        End Sub
        
        ''' <summary>
        ''' Wrapper overload for FiatteerAanlevering. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function FiatteerAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.FiatteerAanleveringRequest) As FenriRaKrediet.WebServiceSBR.FiatteerAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.FiatteerAanlevering
            Return MyBase.Channel.FiatteerAanlevering(request)
        End Function
        
        ''' <summary>
        ''' PersoonID is a person id, unlike the PersoonBedrijfsrolId of WebAppFiatteer. ident, the
        ''' Boolean and both ids are positional, so named arguments are the only compile-time guard
        ''' against swapping PersoonID and ident.
        ''' </summary>
        Public Function FiatteerAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer, ByVal IsFiatBedrijf As Boolean, ByVal Fiat As FenriRaKrediet.WebServiceSBR.Fiattering, ByVal Reden As String, ByVal PersoonID As Integer, ByVal ipadres As String) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.FiatteerAanleveringRequest = New FenriRaKrediet.WebServiceSBR.FiatteerAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            inValue.IsFiatBedrijf = IsFiatBedrijf
            inValue.Fiat = Fiat
            inValue.Reden = Reden
            inValue.PersoonID = PersoonID
            inValue.ipadres = ipadres
            Dim retVal As FenriRaKrediet.WebServiceSBR.FiatteerAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).FiatteerAanlevering(inValue)
            ' One Boolean summarises the whole fiat action. The Reden text and ipadres are sent
            ' but play no part in what this method returns.
            Return retVal.FiatteerAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GenerateXBRL. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GenerateXBRL(ByVal request As FenriRaKrediet.WebServiceSBR.GenerateXBRLRequest) As FenriRaKrediet.WebServiceSBR.GenerateXBRLResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GenerateXBRL
            Return MyBase.Channel.GenerateXBRL(request)
        End Function
        
        ''' <summary>
        ''' Nine parameters, five of them Strings. Document, Mapping and TaxonomyIdentifier sit next
        ''' to each other, so named arguments guard against silent swaps. originalBerichtsoort is a
        ''' String, while berichtSoort is the enum, and both are sent.
        ''' </summary>
        Public Function GenerateXBRL(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KlantNummer As String, ByVal Document As String, ByVal Mapping As String, ByVal TaxonomyIdentifier As String, ByVal IsXBRLInstanceDocument As Boolean, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal Data As FenriRaKrediet.WebServiceSBR.XBRLParameters, ByVal originalBerichtsoort As String) As Integer
            Dim inValue As FenriRaKrediet.WebServiceSBR.GenerateXBRLRequest = New FenriRaKrediet.WebServiceSBR.GenerateXBRLRequest()
            inValue.Authenticate = Authenticate
            inValue.KlantNummer = KlantNummer
            inValue.Document = Document
            inValue.Mapping = Mapping
            inValue.TaxonomyIdentifier = TaxonomyIdentifier
            inValue.IsXBRLInstanceDocument = IsXBRLInstanceDocument
            inValue.berichtSoort = berichtSoort
            inValue.Data = Data
            inValue.originalBerichtsoort = originalBerichtsoort
            Dim retVal As FenriRaKrediet.WebServiceSBR.GenerateXBRLResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GenerateXBRL(inValue)
            ' The Integer result is returned as sent, in the same way AddAanlevering returns its
            ' Integer.
            Return retVal.GenerateXBRLResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetAanlevering. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.GetAanleveringRequest) As FenriRaKrediet.WebServiceSBR.GetAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAanlevering
            Return MyBase.Channel.GetAanlevering(request)
        End Function
        
        ''' <summary>
        ''' ident selects one ServiceAanlevering. WebAppGetAanlevering returns the same type but
        ''' takes KlantCredentials.
        ''' </summary>
        Public Function GetAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAanleveringRequest = New FenriRaKrediet.WebServiceSBR.GetAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAanlevering(inValue)
            Return retVal.GetAanleveringResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetAanleveringen. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAanleveringen(ByVal request As FenriRaKrediet.WebServiceSBR.GetAanleveringenRequest) As FenriRaKrediet.WebServiceSBR.GetAanleveringenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAanleveringen
            Return MyBase.Channel.GetAanleveringen(request)
        End Function
        
        ''' <summary>
        ''' datum is a non-nullable Date. An unset value is Date.MinValue, and that is what the
        ''' service receives.
        ''' </summary>
        Public Function GetAanleveringen(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal KlantNummer As String, ByVal berichtSoort As FenriRaKrediet.WebServiceSBR.BerichtSoort, ByVal datum As Date) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAanleveringenRequest = New FenriRaKrediet.WebServiceSBR.GetAanleveringenRequest()
            inValue.Authenticate = Authenticate
            inValue.KlantNummer = KlantNummer
            inValue.berichtSoort = berichtSoort
            inValue.datum = datum
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAanleveringenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAanleveringen(inValue)
            Return retVal.GetAanleveringenResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetAdres. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAdres(ByVal request As FenriRaKrediet.WebServiceSBR.GetAdresRequest) As FenriRaKrediet.WebServiceSBR.GetAdresResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAdres
            Return MyBase.Channel.GetAdres(request)
        End Function
        
        ''' <summary>
        ''' Klantnummer is a String sent as given. The answer is one ServiceAdres, the same type
        ''' GetKlantByID returns for a String Id.
        ''' </summary>
        Public Function GetAdres(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Klantnummer As String) As FenriRaKrediet.WebServiceSBR.ServiceAdres
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAdresRequest = New FenriRaKrediet.WebServiceSBR.GetAdresRequest()
            inValue.Authenticate = Authenticate
            inValue.Klantnummer = Klantnummer
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAdresResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAdres(inValue)
            Return retVal.GetAdresResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for GetAutorisaties. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAutorisaties(ByVal request As FenriRaKrediet.WebServiceSBR.GetAutorisatiesRequest) As FenriRaKrediet.WebServiceSBR.GetAutorisatiesResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAutorisaties
            Return MyBase.Channel.GetAutorisaties(request)
        End Function
        
        ''' <summary>
        ''' persoonBedrijfsrolId is a role-assignment id, the same kind taken by GetBedrijfsRollen1
        ''' and DeletePersoonBedrijfsrol, not a person id.
        ''' </summary>
        Public Function GetAutorisaties(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonBedrijfsrolId As Integer) As FenriRaKrediet.WebServiceSBR.ServiceAutorisatie()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAutorisatiesRequest = New FenriRaKrediet.WebServiceSBR.GetAutorisatiesRequest()
            inValue.Authenticate = Authenticate
            inValue.persoonBedrijfsrolId = persoonBedrijfsrolId
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAutorisatiesResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAutorisaties(inValue)
            Return retVal.GetAutorisatiesResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for the numbered GetAutorisaties1 operation. Its request type
        ''' GetAutorisatiesBasedOnStatus selects it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAutorisaties1(ByVal request As FenriRaKrediet.WebServiceSBR.GetAutorisatiesBasedOnStatus) As FenriRaKrediet.WebServiceSBR.GetAutorisatiesBasedOnStatus1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetAutorisaties1
            Return MyBase.Channel.GetAutorisaties1(request)
        End Function
        
        ''' <summary>
        ''' A separate operation from GetAutorisaties, with its own request type. The result member
        ''' is GetAutorisatiesBasedOnStatusResult.
        ''' </summary>
        Public Function GetAutorisaties1(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonBedrijfsrolId As Integer, ByVal GetInActieveAutorisaties As Boolean) As FenriRaKrediet.WebServiceSBR.ServiceAutorisatie()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetAutorisatiesBasedOnStatus = New FenriRaKrediet.WebServiceSBR.GetAutorisatiesBasedOnStatus()
            inValue.Authenticate = Authenticate
            inValue.persoonBedrijfsrolId = persoonBedrijfsrolId
            inValue.GetInActieveAutorisaties = GetInActieveAutorisaties
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetAutorisatiesBasedOnStatus1 = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetAutorisaties1(inValue)
            Return retVal.GetAutorisatiesBasedOnStatusResult
        End Function
        
        Public Function GetBerichtsoortNamen() As String() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBerichtsoortNamen
            ' Takes no arguments at all and returns a String array. This method adds no Nothing
            ' check.
            Return MyBase.Channel.GetBerichtsoortNamen
        End Function
        
        Public Sub BatchRunIntermediair(ByVal Licentie As String) Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.BatchRunIntermediair
            MyBase.Channel.BatchRunIntermediair(Licentie)
        End Sub
        
        ''' <summary>
        ''' Reached through the interface name GetIntermediair, which the short overload's cast
        ''' depends on.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSBR_WebServicesSBRSoap_GetIntermediair(ByVal request As FenriRaKrediet.WebServiceSBR.GetIntermediairRequest) As FenriRaKrediet.WebServiceSBR.GetIntermediairResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetIntermediair
            Return MyBase.Channel.GetIntermediair(request)
        End Function
        
        ''' <summary>
        ''' Returns one ServiceAdres for the credentials, whereas GetIntermediairMetaData returns a
        ''' ServiceIntermediair for the same input.
        ''' </summary>
        Public Function GetIntermediair(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate) As FenriRaKrediet.WebServiceSBR.ServiceAdres
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetIntermediairRequest = New FenriRaKrediet.WebServiceSBR.GetIntermediairRequest()
            inValue.Authenticate = Authenticate
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetIntermediairResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetIntermediair(inValue)
            Return retVal.GetIntermediairResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for SendToControl. The request is sent unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendToControl(ByVal request As FenriRaKrediet.WebServiceSBR.SendToControlRequest) As FenriRaKrediet.WebServiceSBR.SendToControlResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.SendToControl
            Return MyBase.Channel.SendToControl(request)
        End Function
        
        ''' <summary>
        ''' Another Authenticate-plus-ident operation returning Boolean, the same shape as
        ''' RenderXBRL and WebAppRemAanlevering, so only the name picks which one runs.
        ''' </summary>
        Public Function SendToControl(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.SendToControlRequest = New FenriRaKrediet.WebServiceSBR.SendToControlRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.SendToControlResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).SendToControl(inValue)
            Return retVal.SendToControlResult
        End Function
        
        Public Function StartDailyManagement(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate) As String Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.StartDailyManagement
            ' Takes only myAuth and returns a String unread. Like BatchRunGeenStatussen, it has no
            ' wrapper overload.
            Return MyBase.Channel.StartDailyManagement(myAuth)
        End Function
        
        ''' <summary>
        ''' Returns ResponseCheckPasswordReset. WebAppCheckUserAccountChange below returns the same
        ''' type for a different check.
        ''' </summary>
        Public Function WebAppCheckpasswordReset(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal resetParameter As String, ByVal IPadresResetAanvraag As String) As FenriRaKrediet.WebServiceSBR.ResponseCheckPasswordReset Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppCheckpasswordReset
            Return MyBase.Channel.WebAppCheckpasswordReset(myAuth, resetParameter, IPadresResetAanvraag)
        End Function
        
        Public Function WebAppCheckUserAccountChange(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal Activatieparameter As String, ByVal IPadresChangeAanvraag As String) As FenriRaKrediet.WebServiceSBR.ResponseCheckPasswordReset Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppCheckUserAccountChange
            ' Same return type as WebAppCheckpasswordReset. Activatieparameter and
            ' IPadresChangeAanvraag are adjacent Strings, so their order is the only thing that
            ' tells them apart.
            Return MyBase.Channel.WebAppCheckUserAccountChange(myAuth, Activatieparameter, IPadresChangeAanvraag)
        End Function
        
        ''' <summary>
        ''' Takes KlantCredentials instead of Authenticate, as do WebAppFiatteer,
        ''' webAppGetBedrijfsRollen, WebAppGetAanlevering, WebAppGetKlanten,
        ''' WebAppGetAanleveringMutatieHistorie, WebAppGetAanleveringen, WebAppRenderXBRL and
        ''' WebAppZend. The two credential types are different classes and cannot be substituted for
        ''' each other.
        ''' </summary>
        Public Function WebAppAfkeurenAccountant(ByVal Credentials As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal Ident As Integer, ByVal Fiat As FenriRaKrediet.WebServiceSBR.Fiattering, ByVal Reden As String, ByVal PersoonId As Integer, ByVal IpAdres As String) As FenriRaKrediet.WebServiceSBR.ResponseFiatteer Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppAfkeurenAccountant
            Return MyBase.Channel.WebAppAfkeurenAccountant(Credentials, Ident, Fiat, Reden, PersoonId, IpAdres)
        End Function
        
        ''' <summary>
        ''' PersoonBedrijfsrolId here identifies a role assignment, whereas WebAppAfkeurenAccountant
        ''' and FiatteerAanlevering take a person id. All three are Integer, so a mixed-up id
        ''' compiles.
        ''' </summary>
        Public Function WebAppFiatteer(ByVal Credentials As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal Ident As Integer, ByVal Fiat As FenriRaKrediet.WebServiceSBR.Fiattering, ByVal Reden As String, ByVal PersoonBedrijfsrolId As Integer, ByVal fiatVerlener As FenriRaKrediet.WebServiceSBR.FiatVerlener, ByVal IpAdres As String) As FenriRaKrediet.WebServiceSBR.ResponseFiatteer Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppFiatteer
            Return MyBase.Channel.WebAppFiatteer(Credentials, Ident, Fiat, Reden, PersoonBedrijfsrolId, fiatVerlener, IpAdres)
        End Function
        
        Public Function webAppGetBedrijfsRollen(ByVal KlantCred As FenriRaKrediet.WebServiceSBR.KlantCredentials) As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.webAppGetBedrijfsRollen
            ' Uses KlantCredentials, unlike GetBedrijfsRollen and its numbered variants, which
            ' take Authenticate. Its only argument is the credential object.
            Return MyBase.Channel.webAppGetBedrijfsRollen(KlantCred)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for WebAppRemAanlevering. The request goes out as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebAppRemAanlevering(ByVal request As FenriRaKrediet.WebServiceSBR.WebAppRemAanleveringRequest) As FenriRaKrediet.WebServiceSBR.WebAppRemAanleveringResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppRemAanlevering
            Return MyBase.Channel.WebAppRemAanlevering(request)
        End Function
        
        ''' <summary>
        ''' Takes Authenticate, not KlantCredentials, even though it shares the WebApp prefix with
        ''' methods that take KlantCredentials.
        ''' </summary>
        Public Function WebAppRemAanlevering(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.WebAppRemAanleveringRequest = New FenriRaKrediet.WebServiceSBR.WebAppRemAanleveringRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.WebAppRemAanleveringResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).WebAppRemAanlevering(inValue)
            Return retVal.WebAppRemAanleveringResult
        End Function
        
        Public Function WebAppGetAanlevering(ByVal KlantCred As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal ident As Integer) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppGetAanlevering
            ' KlantCred and ident go straight to the channel. The result has the same
            ' ServiceAanlevering type as GetAanlevering, which takes Authenticate.
            Return MyBase.Channel.WebAppGetAanlevering(KlantCred, ident)
        End Function
        
        Public Function WebAppGetKlanten(ByVal KlantCred As FenriRaKrediet.WebServiceSBR.KlantCredentials) As FenriRaKrediet.WebServiceSBR.ServiceAdres() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppGetKlanten
            ' Lists ServiceAdres items for KlantCredentials, the counterpart of GetKlanten, which
            ' takes Authenticate.
            Return MyBase.Channel.WebAppGetKlanten(KlantCred)
        End Function
        
        Public Function WebAppGetAanleveringMutatieHistorie(ByVal KlantCred As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal aanleverId As Integer) As FenriRaKrediet.WebServiceSBR.ServiceSbrReportEdit() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppGetAanleveringMutatieHistorie
            ' aanleverId selects the delivery whose ServiceSbrReportEdit history comes back. The
            ' array is returned as received.
            Return MyBase.Channel.WebAppGetAanleveringMutatieHistorie(KlantCred, aanleverId)
        End Function
        
        ''' <summary>
        ''' Jaar, Maand and Dag are separate Integers, forwarded as given. Nothing in this client
        ''' checks that they form a calendar date. soort is a String here, not the BerichtSoort
        ''' enum.
        ''' </summary>
        Public Function WebAppGetAanleveringen(ByVal KlantCred As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal soort As String, ByVal Jaar As Integer, ByVal Maand As Integer, ByVal Dag As Integer, ByVal lijstType As FenriRaKrediet.WebServiceSBR.WebManagerAanleveringenlijstType) As FenriRaKrediet.WebServiceSBR.ServiceAanlevering() Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppGetAanleveringen
            Return MyBase.Channel.WebAppGetAanleveringen(KlantCred, soort, Jaar, Maand, Dag, lijstType)
        End Function
        
        Public Function WebAppLogin(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal usernaam As String, ByVal wachtwoord As String) As FenriRaKrediet.WebServiceSBR.ResponseLogin Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppLogin
            ' usernaam and wachtwoord are adjacent Strings. This client passes them on without
            ' checking or keeping them, and the ResponseLogin carries the outcome.
            Return MyBase.Channel.WebAppLogin(myAuth, usernaam, wachtwoord)
        End Function
        
        Public Function WebAppRenderXBRL(ByVal KlantCred As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal ident As Integer) As Boolean Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppRenderXBRL
            ' Takes KlantCredentials and an ident and returns a Boolean, the WebApp counterpart of
            ' RenderXBRL.
            Return MyBase.Channel.WebAppRenderXBRL(KlantCred, ident)
        End Function
        
        Public Function WebAppRequestActivatie(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal activatieparameter As String, ByVal IPadresAanvraag As String) As FenriRaKrediet.WebServiceSBR.ResponseActivatie Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppRequestActivatie
            ' activatieparameter and IPadresAanvraag are adjacent Strings that go out
            ' positionally. The outcome is read from the ResponseActivatie.
            Return MyBase.Channel.WebAppRequestActivatie(myAuth, activatieparameter, IPadresAanvraag)
        End Function
        
        Public Function WebAppRequestPasswordReset(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal emailAdress As String, ByVal resetParameter As String, ByVal IPadresAanvraag As String) As FenriRaKrediet.WebServiceSBR.ResponseResetAanvraag Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppRequestPasswordReset
            ' emailAdress, resetParameter and IPadresAanvraag are three adjacent Strings, so only
            ' their position tells them apart.
            Return MyBase.Channel.WebAppRequestPasswordReset(myAuth, emailAdress, resetParameter, IPadresAanvraag)
        End Function
        
        ''' <summary>
        ''' Same argument order as UserAccountChange: current address first, new address second.
        ''' Both are Strings.
        ''' </summary>
        Public Function WebAppRequestUseraccountChange(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal emailAdress As String, ByVal newEmailAdress As String, ByVal IPadresAanvraag As String) As FenriRaKrediet.WebServiceSBR.ResponseResetAanvraag Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppRequestUseraccountChange
            Return MyBase.Channel.WebAppRequestUseraccountChange(myAuth, emailAdress, newEmailAdress, IPadresAanvraag)
        End Function
        
        Public Function WebAppZend(ByVal Credentials As FenriRaKrediet.WebServiceSBR.KlantCredentials, ByVal AanleverID As Integer, ByVal ipAdres As String) As Boolean Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.WebAppZend
            ' Takes KlantCredentials. AanleverID and ipAdres are positional, and the Boolean is
            ' returned as sent.
            Return MyBase.Channel.WebAppZend(Credentials, AanleverID, ipAdres)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for Aanmelden. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Aanmelden(ByVal request As FenriRaKrediet.WebServiceSBR.AanmeldenRequest) As FenriRaKrediet.WebServiceSBR.AanmeldenResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.Aanmelden
            Return MyBase.Channel.Aanmelden(request)
        End Function
        
        ''' <summary>
        ''' herkomstAanmelding is sent with the credentials. DeleteSbrLicentie takes a String of the
        ''' same name without Authenticate.
        ''' </summary>
        Public Function Aanmelden(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal herkomstAanmelding As String) As Integer
            Dim inValue As FenriRaKrediet.WebServiceSBR.AanmeldenRequest = New FenriRaKrediet.WebServiceSBR.AanmeldenRequest()
            inValue.Authenticate = Authenticate
            inValue.herkomstAanmelding = herkomstAanmelding
            Dim retVal As FenriRaKrediet.WebServiceSBR.AanmeldenResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).Aanmelden(inValue)
            ' The Integer is returned exactly as the service sends it.
            Return retVal.AanmeldenResult
        End Function
        
        ''' <summary>
        ''' Eleven positional Strings come before geslacht. Named arguments are the only
        ''' compile-time guard against swapping pairs such as achterNaam and voorNaam or straat and
        ''' plaats.
        ''' </summary>
        Public Function AddNewSbrLicentie(ByVal myAuth As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal bedrijfsNummer As String, ByVal Naam As String, ByVal straat As String, ByVal huisNummer As String, ByVal postcode As String, ByVal plaats As String, ByVal land As String, ByVal licentieNummer As String, ByVal achterNaam As String, ByVal voorNaam As String, ByVal email As String, ByVal geslacht As FenriRaKrediet.WebServiceSBR.Sexe) As FenriRaKrediet.WebServiceSBR.responseCrudSbrLicentie Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.AddNewSbrLicentie
            Return MyBase.Channel.AddNewSbrLicentie(myAuth, bedrijfsNummer, Naam, straat, huisNummer, postcode, plaats, land, licentieNummer, achterNaam, voorNaam, email, geslacht)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CheckIfUserIsAccountantOrIntermediair. The request is sent
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckIfUserIsAccountantOrIntermediair(ByVal request As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairRequest) As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CheckIfUserIsAccountantOrIntermediair
            Return MyBase.Channel.CheckIfUserIsAccountantOrIntermediair(request)
        End Function
        
        ''' <summary>
        ''' Keyed by the Integer persoonId. The OnEmail variant below is a separate operation keyed
        ''' by an address String.
        ''' </summary>
        Public Function CheckIfUserIsAccountantOrIntermediair(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonId As Integer) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairRequest = New FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairRequest()
            inValue.Authenticate = Authenticate
            inValue.persoonId = persoonId
            Dim retVal As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CheckIfUserIsAccountantOrIntermediair(inValue)
            Return retVal.CheckIfUserIsAccountantOrIntermediairResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CheckIfUserIsAccountantOrIntermediairOnEmail. The request goes out
        ''' as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckIfUserIsAccountantOrIntermediairOnEmail(ByVal request As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairOnEmailRequest) As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairOnEmailResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CheckIfUserIsAccountantOrIntermediairOnEmail
            Return MyBase.Channel.CheckIfUserIsAccountantOrIntermediairOnEmail(request)
        End Function
        
        ''' <summary>
        ''' Counterpart of CheckIfUserIsAccountantOrIntermediair, keyed by emailAdress instead of
        ''' persoonId. Each has its own request type, and the String is sent without trimming.
        ''' </summary>
        Public Function CheckIfUserIsAccountantOrIntermediairOnEmail(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal emailAdress As String) As Boolean
            Dim inValue As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairOnEmailRequest = New FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairOnEmailRequest()
            inValue.Authenticate = Authenticate
            inValue.emailAdress = emailAdress
            Dim retVal As FenriRaKrediet.WebServiceSBR.CheckIfUserIsAccountantOrIntermediairOnEmailResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CheckIfUserIsAccountantOrIntermediairOnEmail(inValue)
            Return retVal.CheckIfUserIsAccountantOrIntermediairOnEmailResult
        End Function
        
        ''' <summary>
        ''' Wrapper overload for CheckIfAccountantIsAssigned. The request is forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckIfAccountantIsAssigned(ByVal request As FenriRaKrediet.WebServiceSBR.CheckIfAccountantIsAssignedRequest) As FenriRaKrediet.WebServiceSBR.CheckIfAccountantIsAssignedResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.CheckIfAccountantIsAssigned
            Return MyBase.Channel.CheckIfAccountantIsAssigned(request)
        End Function
        
        ''' <summary>
        ''' Returns a ResponseCheckIfAccountantIsAssigned object rather than a Boolean, so callers
        ''' read its members for the answer about this ident.
        ''' </summary>
        Public Function CheckIfAccountantIsAssigned(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal ident As Integer) As FenriRaKrediet.WebServiceSBR.ResponseCheckIfAccountantIsAssigned
            Dim inValue As FenriRaKrediet.WebServiceSBR.CheckIfAccountantIsAssignedRequest = New FenriRaKrediet.WebServiceSBR.CheckIfAccountantIsAssignedRequest()
            inValue.Authenticate = Authenticate
            inValue.ident = ident
            Dim retVal As FenriRaKrediet.WebServiceSBR.CheckIfAccountantIsAssignedResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).CheckIfAccountantIsAssigned(inValue)
            Return retVal.CheckIfAccountantIsAssignedResult
        End Function
        
        ''' <summary>
        ''' Sends no Authenticate: herkomstAanmelding and licentieNummer are the only inputs, both
        ''' Strings and positional.
        ''' </summary>
        Public Function DeleteSbrLicentie(ByVal herkomstAanmelding As String, ByVal licentieNummer As String) As FenriRaKrediet.WebServiceSBR.responseCrudSbrLicentie Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.DeleteSbrLicentie
            Return MyBase.Channel.DeleteSbrLicentie(herkomstAanmelding, licentieNummer)
        End Function
        
        ''' <summary>
        ''' Wrapper overload for DeletePersoonBedrijfsrol. The request goes to the channel as built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DeletePersoonBedrijfsrol(ByVal request As FenriRaKrediet.WebServiceSBR.DeletePersoonBedrijfsrolRequest) As FenriRaKrediet.WebServiceSBR.DeletePersoonBedrijfsrolResponse Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.DeletePersoonBedrijfsrol
            Return MyBase.Channel.DeletePersoonBedrijfsrol(request)
        End Function
        
        ''' <summary>
        ''' Takes a persoonBedrijfsrolId, not a person id. The outcome is reported in the returned
        ''' ResponseCreateEditBedrijfsRol rather than by an exception.
        ''' </summary>
        Public Function DeletePersoonBedrijfsrol(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal persoonBedrijfsrolId As Integer) As FenriRaKrediet.WebServiceSBR.ResponseCreateEditBedrijfsRol
            Dim inValue As FenriRaKrediet.WebServiceSBR.DeletePersoonBedrijfsrolRequest = New FenriRaKrediet.WebServiceSBR.DeletePersoonBedrijfsrolRequest()
            inValue.Authenticate = Authenticate
            inValue.persoonBedrijfsrolId = persoonBedrijfsrolId
            Dim retVal As FenriRaKrediet.WebServiceSBR.DeletePersoonBedrijfsrolResponse = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).DeletePersoonBedrijfsrol(inValue)
            Return retVal.DeletePersoonBedrijfsrolResult
        End Function
        
        ''' <summary>
        ''' The suffix 2 marks the operation that selects roles by persoonId. Its request and
        ''' response types are GetBedrijfsRollenOpPersoonId and GetBedrijfsRollenOpPersoonId1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBedrijfsRollen2(ByVal request As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonId) As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonId1 Implements FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap.GetBedrijfsRollen2
            Return MyBase.Channel.GetBedrijfsRollen2(request)
        End Function
        
        ''' <summary>
        ''' licentieNummer comes first and persoonId second. The role type and the inactive flag are
        ''' sent exactly as passed.
        ''' </summary>
        Public Function GetBedrijfsRollen2(ByVal Authenticate As FenriRaKrediet.WebServiceSBR.Authenticate, ByVal licentieNummer As String, ByVal persoonId As Integer, ByVal bedrijfsRol As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRolType, ByVal getInActiveRoles As Boolean) As FenriRaKrediet.WebServiceSBR.ServicePersoonBedrijfsRol()
            Dim inValue As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonId = New FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonId()
            inValue.Authenticate = Authenticate
            inValue.licentieNummer = licentieNummer
            inValue.persoonId = persoonId
            inValue.bedrijfsRol = bedrijfsRol
            inValue.getInActiveRoles = getInActiveRoles
            Dim retVal As FenriRaKrediet.WebServiceSBR.GetBedrijfsRollenOpPersoonId1 = CType(Me,FenriRaKrediet.WebServiceSBR.WebServicesSBRSoap).GetBedrijfsRollen2(inValue)
            ' Read from GetBedrijfsRollenOpPersoonIdResult. Each of the three GetBedrijfsRollen
            ' overload pairs reads a differently named result member, matched to its own reply
            ' wrapper.
            Return retVal.GetBedrijfsRollenOpPersoonIdResult
        End Function
    End Class
End Namespace
