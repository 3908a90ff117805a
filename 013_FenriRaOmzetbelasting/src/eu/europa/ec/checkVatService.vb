Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace eu.europa.ec

    ''' <summary>
    ''' SOAP client of the EU's VIES service (checkVat); its address is the setting
    ''' FenriRaOmzetbelasting_eu_europa_ec_checkVatService.
    ''' </summary>
    <WebServiceBinding(Name:="checkVatBinding", [Namespace]:="urn:ec.europa.eu:taxud:vies:services:checkVat")>
    Partial Public Class checkVatService
        Inherits SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = Global.FenriRaOmzetbelasting.My.MySettings.Default.FenriRaOmzetbelasting_eu_europa_ec_checkVatService
        End Sub

        ''' <summary>Returns the request date; valid, name and address come back through the ByRef arguments.</summary>
        <SoapDocumentMethod("", RequestNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", ResponseNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function checkVat(ByRef countryCode As String, ByRef vatNumber As String, ByRef valid As Boolean, ByRef name As String, ByRef address As String) As <XmlElement("requestDate", DataType:="date")> Date
            Dim results() As Object = Me.Invoke("checkVat", New Object() {countryCode, vatNumber})
            countryCode = CType(results(1), String)
            vatNumber = CType(results(2), String)
            valid = CType(results(3), Boolean)
            name = CType(results(4), String)
            address = CType(results(5), String)
            Return CType(results(0), Date)
        End Function

    End Class

    ''' <summary>Result of an asynchronous checkVat call.</summary>
    Partial Public Class checkVatCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>Result of an asynchronous checkVatApprox call.</summary>
    Partial Public Class checkVatApproxCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

End Namespace
