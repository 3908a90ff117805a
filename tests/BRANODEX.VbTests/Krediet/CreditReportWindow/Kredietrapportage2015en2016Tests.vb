Imports System.Globalization
Imports System.Threading
Imports FenriRaKrediet
Imports Xunit

Namespace Krediet.Vensters2015en2016

    ''' <summary>The credit reports of 2015 (BalanceSheetNotesWindow2) and 2016 (CreditReportWindow), each through its own code.</summary>
    Public Class Kredietrapportage2015en2016Tests

        ''' <summary>
        ''' The XBRL data for the banks of the taxonomy year: the balance sheet elements with their prefix (not those of
        ''' another legal form), a bank specification as a tuple, and the client data that SBR Manager gets with it.
        ''' </summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015)>
        <InlineData("CreditReportWindow", 2016)>
        Public Sub XbrlVanDeRapportage(naam As String, jaar As Integer)
            Dim v = New Jaarvenster(naam, jaar)
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveGrondslagType", "Commercieel") : v.Zet("sActieveJaarrekeningType", "Enkelvoudig")
            v.Rij("Balans")("Goodwill") = "100" : v.Rij("Balans")("EquityBusinessNaturalPersons") = "50"
            Dim sch = CType(v.Lees("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), DataTable)
            sch.Rows.Add("PayablesOtherPartiesSpecification", "g1", False, "NL01", "900", "Bank Noord")
            Dim adt As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.Banken, jaar, AcceptDataTransport.BasisOfPreparationMember.CommercialMember, AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember)
            adt.MaakAcceptDoc()
            Dim groep = adt.MaakXmlDataGroupScenario(adt.MaakAcceptCommonDataGroup(New Date(jaar, 1, 1), New Date(jaar, 12, 31), True), True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)
            v.Roep("MaakXmlEnkelvoudig", adt, groep, v.Lees("virtualPMdtBalans"), "Balans", False)
            v.Roep("MaakXmlMeervoudig", adt, groep, sch, "", "", False, False)

            Dim xml = adt.AcceptDoc.OuterXml
            Assert.Contains("<dbarc:elementId>bd-i_Goodwill</dbarc:elementId><dbarc:elementValue>100</dbarc:elementValue>", xml)
            Assert.DoesNotContain("EquityBusinessNaturalPersons", xml)
            Assert.Matches("bd-t_PayablesOtherPartiesSpecification.*bd-i_NameCounterpartyPayables</dbarc:elementId><dbarc:elementValue>Bank Noord<", xml)

            Dim alg = v.Rij("Algemeen") : v.Rij("Krediet")
            alg("venjbw2i_ChamberOfCommerceRegistrationNumber") = "12345678" : alg("venjbw2i_LegalEntityName") = "Jansen BV" : alg("StreetNameNL") = "Dorpsstraat"
            alg("StartDateForFinancialPeriod") = New Date(jaar, 1, 1) : alg("EndDateForFinancialPeriod") = New Date(jaar, 12, 31)
            Assert.Equal("KvKBedrijf=12345678|SbicodeBedrijf=|NaamBedrijf=Jansen BV|AdresBedrijf=Dorpsstraat|HuisnummerBedrijf=|ToevoegingBedrijf=|PostcodeBedrijf=|" &
                         "PlaatsBedrijf=|LandBedrijf=|Verslagjaar=" & jaar & "|PeriodeStartDatum=" & jaar & "-01-01|PeriodeEindDatum=" & jaar & "-12-31|AanleverDatum=" & Today.ToString("yyyy-MM-dd") & "|",
                         v.Roep("XbrlKlantDataGenerate"))
        End Sub

        ''' <summary>A report is saved as its DataSet's XML in tblXbrlRapportage and opened again from there.</summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015, "_database")>
        <InlineData("CreditReportWindow", 2016, "PMdb")>
        Public Sub RapportageOpslaanEnOpenen(naam As String, jaar As Integer, db As String)
            Dim v = New Jaarvenster(naam, jaar)
            v.Db(db)
            v.Rij("Balans")("Goodwill") = "125000" : v.Zet("bVorigePeriodeOpnemen", True)
            v.Roep("OpslaanDataXML", 7)

            Dim geopend = New Jaarvenster(naam, jaar)
            geopend.Zet(db, v.Lees(db))
            Assert.True(CBool(geopend.Roep("InlezenDataXML", 7)))
            Assert.Equal("125000", geopend.Rij("Balans")("Goodwill"))
            Assert.True(CBool(CType(v.Lees(db), BRANODEX.DataBase).GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=7")))
        End Sub

        ''' <summary>The check before sending: each value of the report against the data type of its element.</summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015)>
        <InlineData("CreditReportWindow", 2016)>
        Public Sub WaardenTegenHunDatatype(naam As String, jaar As Integer)
            Dim v = New Jaarvenster(naam, jaar)
            Dim goodwill = CType(v.Lees("PMfuncties"), clsFuncties).PMdtElementen.Select("ID='Goodwill'")(0)
            goodwill("DataType") = "nonNegativeMonetaryNoDecimals" : goodwill("Omschrijving") = "Goodwill"
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveGrondslagType", "Commercieel") : v.Zet("sActieveJaarrekeningType", "Enkelvoudig")
            v.Rij("Balans")("Goodwill") = "-5" : v.Rij("Balans")("Land") = "-5"
            v.Roep("CheckDataEnkelvoudig", v.Lees("virtualPMdtBalans"), "Balans", False)
            Assert.Equal(Environment.NewLine & "Balans" & Environment.NewLine & "Goodwill | -5 | nonNegativeMonetaryNoDecimals", v.Lees("sTekstCheckData"))
        End Sub

        ''' <summary>Before the Symbid export: the KvK number and a period that does not run backwards are required, and the balance sheet must balance.</summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015)>
        <InlineData("CreditReportWindow", 2016)>
        Public Sub SymbidExportWordtGecontroleerd(naam As String, jaar As Integer)
            Dim v = New Jaarvenster(naam, jaar)
            v.Rij("Algemeen")("StartDateForFinancialPeriod") = New Date(jaar, 12, 31) : v.Rij("Algemeen")("EndDateForFinancialPeriod") = New Date(jaar, 1, 1)
            v.Rij("Balans")("Assets") = "100" : v.Rij("Balans")("EquityAndLiabilities") = "90"
            v.Roep("CheckDataConsistentieSymbid", "Algemene gegevens")
            v.Roep("CheckDataConsistentieSymbid", "Balans")
            Dim tekst = CStr(v.Lees("sTekstCheckData"))
            Assert.Contains("Het Kvk-nummer ontbreekt. Dit is een verplicht veld.", tekst)
            Assert.Contains("De begindatum van de rapportage (31-12-" & jaar & ") mag niet voorbij de einddatum (01-01-" & jaar & ") liggen.", tekst)
            Assert.Contains("Huidige periode - Totaal tallano moet gelijk zijn aan totaal passiva (100<>90)", tekst)
        End Sub

        ''' <summary>
        ''' Input with punctuation in the checks of BalanceSheetNotesWindow2 before sending: an amount with thousands
        ''' separators and a decimal comma keeps its value (in the check of one element and in the check of a table's row),
        ''' and a number of the right length with a sign fails the eleven test instead of stopping the check.
        ''' </summary>
        <Fact>
        Public Sub ControleVanInvoerMetLeestekens()
            Dim cultuur = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nl-NL")
            Try
                Dim v = New Jaarvenster("BalanceSheetNotesWindow2", 2015)
                Dim krediet = v.Rij("Krediet")
                krediet("AverageNumberEmployeesVorigePeriode") = "1.234,56"
                v.Roep("CheckIndividueelDataElement", v.Lees("virtualPMdtKrediet"), krediet, "AverageNumberEmployeesVorigePeriode", "Algemene gegevens")
                Assert.Equal("1234,56", krediet("AverageNumberEmployeesVorigePeriode"))
                krediet("AverageNumberEmployeesAbroadVorigePeriode") = "2.500,5"
                v.Roep("CheckDataEnkelvoudig", v.Lees("virtualPMdtKrediet"), "Algemene gegevens", False)
                Assert.Equal("2500,50", krediet("AverageNumberEmployeesAbroadVorigePeriode"))

                Assert.False(CBool(v.Roep("CheckElfProef", "-12345678", 9)))
                Assert.Equal("De ingegeven waarde is geen nummer. Wijzig dit eerst.", v.Lees("sTekstCheckElfProef"))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = cultuur
            End Try
        End Sub

        ''' <summary>
        ''' The consistency check of the general data of BalanceSheetNotesWindow2 takes an unanswered adoption status as
        ''' not adopted: it asks for no adoption date and goes on with its other checks.
        ''' </summary>
        <Fact>
        Public Sub OnbeantwoordeVaststellingInDeConsistentiecontrole()
            Dim v = New Jaarvenster("BalanceSheetNotesWindow2", 2015)
            v.Rij("Krediet")
            Dim alg = v.Rij("Algemeen")
            alg("DateEstablishmentLegalEntity") = #1/1/2000# : alg("StartDateForFinancialPeriod") = #1/1/2015# : alg("EndDateForFinancialPeriod") = #12/31/2015#
            alg("DocumentCreationDate") = #3/1/2016# : alg("DocumentAdoptionStatus") = DBNull.Value
            v.Roep("CheckDataConsistentie", "Algemene gegevens")
            Dim tekst = CStr(v.Lees("sTekstCheckData"))
            Assert.Contains("De handelsnaam van de onderneming ontbreekt. Dit is een verplicht veld.", tekst)
            Assert.DoesNotContain("De datum van vaststelling", tekst)
        End Sub

        ''' <summary>
        ''' The checks of the 2016 window on Dutch input: amounts with a thousands dot and a decimal comma keep their value in the
        ''' send check and the element check, and a decimal below the minimum and a number with a sign for the eleven-test are refused.
        ''' </summary>
        <Fact>
        Public Sub ControlesOpNederlandseInvoer2016()
            Dim cultuur = Thread.CurrentThread.CurrentCulture
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Try
                Dim v = New Jaarvenster("CreditReportWindow", 2016)
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveGrondslagType", "Commercieel") : v.Zet("sActieveJaarrekeningType", "Enkelvoudig")
                Dim kr = v.Rij("Krediet"), i = kr.Table.Columns.IndexOf("AverageNumberEmployeesVorigePeriode")
                kr(i) = "1.234,56" : kr("AverageNumberEmployeesNetherlandsVorigePeriode") = "1.234,56"
                v.Roep("CheckDataRow", kr.Table, kr, i, i, "Algemene gegevens", False)
                v.Roep("CheckIndividueelDataElement", kr.Table, kr, "AverageNumberEmployeesNetherlandsVorigePeriode", "Algemene gegevens")
                Assert.Equal("1234,56|1234,56", kr(i) & "|" & kr("AverageNumberEmployeesNetherlandsVorigePeriode"))

                Dim typen = CType(v.Lees("PMfuncties"), clsFuncties).PMdtDataTypen, t = typen.NewRow()
                t("ID") = "bedragVanafNul" : t("Type") = "N" : t("Lengte") = "9" : t("Decimalen") = "2" : t("Min") = "0"
                typen.Rows.Add(t)
                Assert.False(CBool(v.Roep("CheckWaardeObvDataType", "-0,40", "bedragVanafNul", False)))
                Assert.False(CBool(v.Roep("CheckElfProef", "+12345678", 9)))
            Finally
                Thread.CurrentThread.CurrentCulture = cultuur
            End Try
        End Sub

        ''' <summary>A result that is no number is not booked onto the retained earnings, which keep their amount.</summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015)>
        <InlineData("CreditReportWindow", 2016)>
        Public Sub ResultaatDatGeenGetalIsLaatEigenVermogenStaan(naam As String, jaar As Integer)
            Dim v = New Jaarvenster(naam, jaar)
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
            v("txtRetainedEarnings") = "1000" : v("txtResultForTheYear") = "n.v.t."
            v.Roep("cmdBalansVerwerkenResultaat_Click", Nothing, Nothing)
            Assert.Equal("1000", v("txtRetainedEarnings"))
        End Sub

    End Class

End Namespace
