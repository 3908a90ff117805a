Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher
Imports System.Text
Imports System.Xml.Schema
Imports System.Xml.Serialization
Namespace FenriRaKrediet
''' <summary>
''' Sends a built XML export to a SOAP service over WCF and returns the XBRL text it generates. The
''' endpoint and credentials are fixed in the constructor, and AuthenticationHeaderBehavior attaches
''' them to each request as a SOAP header.
''' </summary>
Public Class AcceptService
    ' Endpoint
    Private ReadOnly acceptEndpoint As String
    ' Gebruikersnaam
    Private ReadOnly acceptUser As String
    ' Wachtwoord
    Private ReadOnly acceptPassword As String

    ''' <summary>
    ''' Payload of the AuthHeader SOAP header; BeforeSendRequest fills both fields from the
    ''' inspector's credentials.
    ''' </summary>
    Public Class AcceptAuthHeader

        <XmlElementAttribute(Form:=XmlSchemaForm.Qualified)>
        Public username As String

        <XmlElementAttribute(Form:=XmlSchemaForm.Qualified)>
        Public password As String
    End Class

    ''' <summary>
    ''' Client message inspector registered by AuthenticationHeaderBehavior; it runs for each
    ''' outgoing message on the channel.
    ''' </summary>
    Public Class AuthenticationHeader
        Implements IClientMessageInspector

        Private itsUser As String
        Private itsPass As String

        Public Sub New(ByVal user As String, ByVal pass As String)
            itsUser = user
            itsPass = pass
        End Sub

        Public Sub AfterReceiveReply(ByRef reply As Message, ByVal correlationState As Object) Implements IClientMessageInspector.AfterReceiveReply
        End Sub

        ''' <summary>
        ''' Headers already on the message are cleared first, so AuthHeader is the only SOAP message
        ''' header sent. WCF hands the returned object to AfterReceiveReply as correlationState,
        ''' which ignores it.
        ''' </summary>
        Public Function BeforeSendRequest(ByRef request As Message, ByVal channel As IClientChannel) As Object Implements IClientMessageInspector.BeforeSendRequest
            'This code is responsible for adding our Authentication header to the outgoing request.
            Dim header As AcceptAuthHeader = New AcceptAuthHeader()
            header.username = itsUser
            header.password = itsPass

            Dim msgHeader As MessageHeader = MessageHeader.CreateHeader("AuthHeader", "http://tempuri.org", header)
            request.Headers.Clear()
            request.Headers.Add(msgHeader)
            Return request
        End Function
    End Class

    ''' <summary>
    ''' Endpoint behavior whose only job is to put the credential-adding inspector into the client
    ''' runtime.
    ''' </summary>
    Public Class AuthenticationHeaderBehavior
        Implements IEndpointBehavior

        Private ReadOnly itsUser As String
        Private ReadOnly itsPass As String

        Public Sub New(ByVal user As String, ByVal pass As String)
            itsUser = user
            itsPass = pass
        End Sub

        Public Sub AddBindingParameters(ByVal endpoint As ServiceEndpoint, ByVal bindingParameters As BindingParameterCollection) Implements IEndpointBehavior.AddBindingParameters
        End Sub

        ''' <summary>
        ''' The only member with an effect; the other interface members are empty.
        ''' </summary>
        Public Sub ApplyClientBehavior(ByVal endpoint As ServiceEndpoint, ByVal clientRuntime As ClientRuntime) Implements IEndpointBehavior.ApplyClientBehavior
            clientRuntime.MessageInspectors.Add(New AuthenticationHeader(itsUser, itsPass))
        End Sub

        Public Sub ApplyDispatchBehavior(
            ByVal endpoint As ServiceEndpoint,
            ByVal endpointDispatcher As EndpointDispatcher
            ) Implements IEndpointBehavior.ApplyDispatchBehavior
        End Sub

        Public Sub Validate(ByVal endpoint As ServiceEndpoint) Implements IEndpointBehavior.Validate
        End Sub
    End Class

    ''' <summary>
    ''' Every instance gets the same endpoint and credentials, and the fields are ReadOnly, so they
    ''' cannot change later.
    ''' </summary>
    Public Sub New()
        acceptEndpoint = "https://sbrwebservices.eu/Xbrl-online/SBRserver.php"
        acceptUser = "gebruiker@mail.example"
        acceptPassword = "<ACCEPT_PASSWORD>"
    End Sub

    ''' <summary>
    ''' Encodes acceptXML as UTF-8 and then Base64, and sends it along with the report, taxonomy
    ''' year and intermediair. The reply's Result is Base64-decoded back into UTF-8 text.
    ''' </summary>
    Public Function GenerateAcceptXbrl(ByVal acceptXML As String, ByVal sbrRapport As String, ByVal boekjaar As Integer, ByVal intermediair As String) As String
        Dim acceptBinding As New BasicHttpBinding
        ' Transport security requires the endpoint address to use HTTPS.
        acceptBinding.Security.Mode = BasicHttpSecurityMode.Transport
        acceptBinding.ReceiveTimeout = TimeSpan.FromMinutes(10)
        acceptBinding.OpenTimeout = TimeSpan.FromMinutes(10)
        acceptBinding.CloseTimeout = TimeSpan.FromMinutes(10)
        acceptBinding.SendTimeout = TimeSpan.FromMinutes(10)
        ' Lets the service return responses of any size up to Int32.MaxValue bytes.
        acceptBinding.MaxReceivedMessageSize = Int32.MaxValue
        Dim acceptTransportElement As New Channels.HttpTransportBindingElement()
        acceptTransportElement.TransferMode = TransferMode.Buffered
        ' Me. is required here because the local acceptEndpoint shadows the field of the same
        ' name.
        Dim acceptEndpoint As New EndpointAddress(Me.acceptEndpoint)
        Dim acceptFactory As New ChannelFactory(Of AcceptSBRService.SBRserverPortType)(acceptBinding, acceptEndpoint)
        Dim endpointUser As String = Me.acceptUser
        Dim endpointPassword As String = Me.acceptPassword
        ' The behavior must be added before CreateChannel, because the client runtime is built
        ' from the endpoint behaviors when the factory opens.
        acceptFactory.Endpoint.Behaviors.Add(New AuthenticationHeaderBehavior(endpointUser, endpointPassword))
        Dim acceptChannel As AcceptSBRService.SBRserverPortType = acceptFactory.CreateChannel()

        Dim acceptSBRresponse As New AcceptSBRService.GenerateSBRResponse
        Dim acceptSBRrequest As New AcceptSBRService.GenerateSBRRequest
        Dim acceptbody() As Byte
        Dim acceptSBRresult() As Byte

        acceptbody = Encoding.UTF8.GetBytes(acceptXML)
        acceptSBRrequest.export = Convert.ToBase64String(acceptbody)
        acceptSBRrequest.report = sbrRapport
        acceptSBRrequest.taxonomyYear = boekjaar
        acceptSBRrequest.outputType = "XBRL"
        acceptSBRrequest.analytics = 0
        acceptSBRrequest.intermediair = intermediair
        Try
            acceptSBRresponse = acceptChannel.GenerateSBR(acceptSBRrequest)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            ' Close throws on a faulted channel, and both objects are then aborted instead so they
            ' are still released.
            Try
                CType(acceptChannel, IClientChannel).Close()
                acceptFactory.Close()
            Catch
                CType(acceptChannel, IClientChannel).Abort()
                acceptFactory.Abort()
            End Try
        End Try
        ' Reached only when the call succeeded; a failed call has already thrown.
        acceptSBRresult = Convert.FromBase64String(acceptSBRresponse.Result)
        ' A fixed comment string embedded by the service is removed from the returned text.
        Return Encoding.UTF8.GetString(acceptSBRresult).Replace("<!--[Accept Development B.V.][version=1.1.01.0050][date=02-07-2015]-->", "")
    End Function
End Class
End Namespace
