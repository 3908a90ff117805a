Imports System.Net
Imports System.Reflection
Imports System.Text
Imports FenriRaKrediet
Imports Xunit

Namespace Krediet

    Public Class AcceptServiceTests

        ''' <summary>
        ''' The Accept conversion: the data transport goes out base64 in GenerateSBR with the Accept credentials in
        ''' the AuthHeader, and the XBRL instance comes back decoded, without Accept's version comment.
        ''' </summary>
        <Fact>
        Public Sub AcceptZetDataTransportOmInXbrl()
            Dim xbrl = "<!--[Accept Development B.V.][version=1.1.01.0050][date=02-07-2015]--><xbrli:xbrl xmlns:xbrli=""http://www.xbrl.org/2003/instance"" />"
            Dim terug = Convert.ToBase64String(Encoding.UTF8.GetBytes(xbrl))
            Dim vorige = ServicePointManager.ServerCertificateValidationCallback
            ServicePointManager.ServerCertificateValidationCallback = Function() True
            Try
                Using dienst As New LokaleDienst("<GenerateSBRResponse xmlns=""urn:xmethods-delayed-quotes""><Result>" & terug & "</Result></GenerateSBRResponse>", True)
                    Dim accept As New AcceptService()
                    GetType(AcceptService).GetField("acceptEndpoint", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(accept, dienst.Adres)
                    Dim uit = accept.GenerateAcceptXbrl("<dbarc:dataTransport />", "bank-kr", 2017, "INTERMEDIAIR")
                    Assert.Equal("<xbrli:xbrl xmlns:xbrli=""http://www.xbrl.org/2003/instance"" />", uit)
                    Dim verzoek = dienst.Verzoek()
                    Assert.Contains("<export>" & Convert.ToBase64String(Encoding.UTF8.GetBytes("<dbarc:dataTransport />")) & "</export>", verzoek)
                    Assert.Contains("<taxonomyYear>2017</taxonomyYear>", verzoek)
                    Assert.Contains("<outputType>XBRL</outputType>", verzoek)
                    Assert.Contains("AuthHeader", verzoek)
                    Assert.Contains("gebruiker@mail.example</username>", verzoek)
                End Using
            Finally
                ServicePointManager.ServerCertificateValidationCallback = vorige
            End Try
        End Sub
    End Class
End Namespace
