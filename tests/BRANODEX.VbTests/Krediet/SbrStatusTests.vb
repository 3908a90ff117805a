Imports System.ServiceModel
Imports FenriRaKrediet
Imports FenriRaKrediet.WebServiceSBR
Imports Xunit

Namespace Krediet

    Public Class SbrStatusTests

        ''' <summary>
        ''' The status 500 check of a credit report: the destination bank gives the message type that the SBR
        ''' service is asked about for the report's period.
        ''' </summary>
        <Fact>
        Public Sub StatusVanDePeriodeKomtVanDeSbrService()
            Dim soort As BerichtSoort = BerichtSoort.Alle
            Assert.True([Enum].TryParse(New clsFuncties().HaalBerichtsoortSBRManager("ABN AMRO Bank"), soort))
            Using dienst As New LokaleDienst("<GetStatusPeriodeAanleveringResponse xmlns=""http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx""><GetStatusPeriodeAanleveringResult>true</GetStatusPeriodeAanleveringResult></GetStatusPeriodeAanleveringResponse>")
                Dim client As New WebServicesSBRSoapClient(New BasicHttpBinding(), New EndpointAddress(dienst.Adres))
                Dim auth As New Authenticate With {.EMail = "sbr@test.example", .Password = "geheim", .Licentie = "L1", .IsChecked = True}
                Assert.True(client.GetStatusPeriodeAanlevering(auth, "12345678", soort, 2017, #1/1/2017#, #12/31/2017#))
                Dim verzoek = dienst.Verzoek()
                Assert.Contains("WebServicesSBR.asmx/GetStatusPeriodeAanlevering", verzoek)
                Assert.Contains("<berichtsoort>ABNAMRO_kred</berichtsoort>", verzoek)
                Assert.Contains("<EMail>sbr@test.example</EMail>", verzoek)
                Assert.Contains("<verslagjaar>2017</verslagjaar>", verzoek)
            End Using
        End Sub
    End Class
End Namespace
