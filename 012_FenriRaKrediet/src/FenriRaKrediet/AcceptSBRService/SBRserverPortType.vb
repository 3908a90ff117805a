Option Strict On
Option Explicit On

Imports System

Namespace FenriRaKrediet.AcceptSBRService

    ''' <summary>
    ''' The service contract of the Accept SBRserver that SBRserverPortTypeClient and AcceptService call: rpc style,
    ''' as the unqualified parts of the request and response wrappers in Reference.vb are laid out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:xmethods-delayed-quotes", ConfigurationName:="AcceptSBRService.SBRserverPortType")>  _
    Public Interface SBRserverPortType

        <System.ServiceModel.OperationContractAttribute(Action:="urn:xmethods-delayed-quotes#GenerateSBR", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=True)>  _
        Function GenerateSBR(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateSBRRequest) As FenriRaKrediet.AcceptSBRService.GenerateSBRResponse

        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=True, Action:="urn:xmethods-delayed-quotes#GenerateSBR", ReplyAction:="*")>  _
        Function BeginGenerateSBR(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateSBRRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult

        Function EndGenerateSBR(ByVal result As System.IAsyncResult) As FenriRaKrediet.AcceptSBRService.GenerateSBRResponse

        <System.ServiceModel.OperationContractAttribute(Action:="urn:xmethods-delayed-quotes#GenerateHTML", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=True)>  _
        Function GenerateHTML(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest) As FenriRaKrediet.AcceptSBRService.GenerateHTMLResponse

        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=True, Action:="urn:xmethods-delayed-quotes#GenerateHTML", ReplyAction:="*")>  _
        Function BeginGenerateHTML(ByVal request As FenriRaKrediet.AcceptSBRService.GenerateHTMLRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult

        Function EndGenerateHTML(ByVal result As System.IAsyncResult) As FenriRaKrediet.AcceptSBRService.GenerateHTMLResponse
    End Interface
End Namespace
