Imports System.Xml
Imports FenriRaKrediet
Imports Xunit

Namespace Krediet.Jaar2009

    ''' <summary>The credit report of 2009 (BalanceSheetNotesWindow4), where its path differs from the later years.</summary>
    Public Class Kredietrapportage2009Tests

        ''' <summary>
        ''' The 2009 XBRL data file (DataBridge): one period group with the client's KvK number, a data row per filled
        ''' field (not those of the other address or that do not apply to the legal form; amounts with a decimal point,
        ''' not read as dates), and a bank specification per row, closed by Finalize.
        ''' </summary>
        <Fact>
        Public Sub XbrlDataBridge()
            Using v As New JaarVenster("BalanceSheetNotesWindow4", 2009)
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
                Dim k = v.Rij("Krediet") : k("AlgemeenKvknummer") = "12345678" : k("AlgemeenBuitenlandsAdres") = False
                Dim alg = v.Rij("Algemeen") : alg("StreetNameNL") = "Dorpsstraat" : alg("StreetNameAbroad") = "Hauptstrasse"
                alg("StartDateForFinancialPeriod") = "01-01-2009" : alg("EndDateForFinancialPeriod") = "31-12-2009"
                v.Rij("Balans")("GoodwillFiscal") = "100" : v.Rij("Balans")("EquityBusinessNaturalPersons") = "50"
                JaarVenster.NieuweRij(v.Ds.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), "ID=LongTermPayablesPrivateLoansSpecification", "GUID=g1", "Party=Bank", "InterestRateYearlyPayables=5,10")

                Dim doc As New XmlDocument
                v.Roep("MaakXmlDeclaration", doc)
                Dim groep = v.Roep("MaakXmlDataGroup", doc, v.Roep("MaakXmlDatasource", doc, v.Roep("MaakXmlRoot", doc)), False)
                For Each t In {"Algemeen", "Balans"}
                    v.Roep("MaakXmlEnkelvoudig", doc, groep, v.Ds.Tables("virtualPMdt" & t), t)
                Next
                v.Roep("MaakXmlMeervoudig", doc, groep, v.Ds.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), "")

                v.Roep("MaakXmlDataGroup", doc, groep.ParentNode, True)

                Dim xml = doc.OuterXml
                Assert.Contains("<!--  Datagroup for 2009  --><dbsx:DataGroup><common:PeriodStart>2009-01-01</common:PeriodStart><common:PeriodEnd>2009-12-31</common:PeriodEnd>" &
                                "<common:PeriodInstant>2009-12-31</common:PeriodInstant><common:EntityCode>12345678</common:EntityCode>", xml)
                Assert.Contains("<!--  Datagroup for 2008  --><dbsx:DataGroup><common:PeriodStart>2008-01-01</common:PeriodStart>", xml)
                Assert.Contains("<dbsx:DataRow><dbsx:AccountCode>StreetNameNL</dbsx:AccountCode><dbsx:AccountName>StreetNameNL</dbsx:AccountName><dbsx:AccountValue>Dorpsstraat</dbsx:AccountValue></dbsx:DataRow>", xml)
                Assert.Contains("<dbsx:AccountValue>100</dbsx:AccountValue><common:RoundingMethod><common:Decimals>INF</common:Decimals></common:RoundingMethod>", xml)
                Assert.DoesNotContain("Hauptstrasse", xml)
                Assert.DoesNotContain("EquityBusinessNaturalPersons", xml)
                Assert.Contains(">LongTermPayablesPrivateLoansSpecification,Party</dbsx:AccountName><dbsx:AccountValue>Bank<", xml)
                Assert.Contains("InterestRateYearlyPayables</dbsx:AccountName><dbsx:AccountValue>5.10</dbsx:AccountValue><common:RoundingMethod><common:Decimals>2<", xml)
                Assert.Matches("CapitalSumBorrowingArrangements</dbsx:AccountName>.*<dbsx:Finalize /></dbsx:DataRow></dbsx:DataGroup>", xml)
            End Using
        End Sub

        ''' <summary>
        ''' A TordeLix figure of 2009 is the balance of the element's subcode groups for the client, year and period,
        ''' fiscal bookings included, times the element's factor; while the previous period is shown, of the year before.
        ''' </summary>
        <Fact>
        Public Sub CijfersUitTordeLix()
            Using v As New JaarVenster("BalanceSheetNotesWindow4", 2009)
                v.Db("CREATE TABLE bb_bridgescheme (BridgeCode VARCHAR(10), Parent VARCHAR(10), LastLevel BIT, PLB VARCHAR(1), Description VARCHAR(40), LanguageID VARCHAR(2))",
                     "CREATE TABLE bb_bridge (CompanyID INT, JournalCode VARCHAR(10), BridgeCode VARCHAR(10))",
                     "CREATE TABLE bb_accountscheme (CompanyID INT, JournalCode VARCHAR(10), Description VARCHAR(40), LanguageID VARCHAR(2))",
                     "CREATE TABLE bb_balance (CompanyID INT, Year INT, Period INT, JournalCode VARCHAR(10), Amount FLOAT, RBE VARCHAR(1), Recat VARCHAR(1))",
                     "INSERT INTO bb_bridgescheme VALUES ('1000', '', 0, 'B', 'Goodwill', 'NL'), ('1010', '1000', 1, 'B', 'Goodwill a', 'NL'), ('1020', '1000', 1, 'B', 'Goodwill b', 'NL')",
                     "INSERT INTO bb_bridge VALUES (42, '0100', '1010'), (42, '0200', '1020')",
                     "INSERT INTO bb_accountscheme VALUES (42, '0100', 'Goodwill a', 'NL'), (42, '0200', 'Goodwill b', 'NL')",
                     "INSERT INTO bb_balance VALUES (42, 2009, 12, '0100', 500, 'R', ''), (42, 2009, 12, '0200', 300, 'R', ''), (42, 2009, 12, '0200', 200, 'R', 'F'), (42, 2009, 11, '0100', 9, 'R', ''), (42, 2008, 12, '0100', 70, 'R', '')")
                v.Zet("PMacc", New BRANODEX.Accountancy(CType(v.Lees("PMdb"), BRANODEX.DataBase)))
                Dim goodwill = CType(v.Lees("PMfuncties"), clsFuncties).PMdtElementen.Select("ID='GoodwillFiscal'").Single()
                goodwill("Subcodes") = "1000" : goodwill("Omrekenfactor") = "-1"
                Assert.Equal("", v.Roep("HaalSaldoUitTordeLixElement", "GoodwillFiscal"))
                v.Zet("iActieveRelatieID", 42) : v.Zet("iTordeLixJaar", 2009) : v.Zet("iTordeLixPeriode", 12) : v.Zet("iTordeLixJaarVorig", 2008) : v.Zet("iTordeLixPeriodeVorig", 12)

                Assert.Equal("-1000", v.Roep("HaalSaldoUitTordeLixElement", "GoodwillFiscal"))
                Assert.Equal("", v.Roep("HaalSaldoUitTordeLixElement", "MachineryFiscal"))
                v.Zet("bVorigePeriode", True)
                Assert.Equal("-70", v.Roep("HaalSaldoUitTordeLixElement", "GoodwillFiscal"))
            End Using
        End Sub

        ''' <summary>
        ''' The checks of 2009: the eleven test of numbers, the fiscal totals of the balance sheet, and the balance against
        ''' the terms of payment in its notes.
        ''' </summary>
        <Fact>
        Public Sub ControleElfproefEnTotalen()
            Using v As New JaarVenster("BalanceSheetNotesWindow4", 2009)
                Assert.True(v.Roep("CheckElfProef", "123456782", 9))
                Assert.True(v.Roep("CheckElfProef", "123456", 6))
                Assert.False(v.Roep("CheckElfProef", "123456789", 9))
                Assert.Equal("Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van 9 posities in.", v.Lees("sTekstCheckElfProef"))

                v("txtGoodwillFiscal") = "100" : v("txtBusinessPremises") = "200" : v("txtSoil") = "50" : v("txtBankCreditsFiscal") = "25"
                v("txtResultForTheYear") = "300" : v("txtTradePayablesFiscal") = "75"
                v.Roep("TotaalTellingBalans", True)
                Assert.Equal({"100", "250", "250", "350", "25", "375", "75", "375"}, {v("txtIntangibleFixedAssetsTotalFiscal"), v("txtTotalTangibleFixedAssetsFiscal"),
                             v("txtBusinessPremisesWithSoil"), v("txtAssetsNonCurrentTotal"), v("txtAssetsCurrentTotal"), v("txtAssetsTotalAmountFiscal"),
                             v("txtAccrualsDeferredIncomeCurrent"), v("txtLiabilitiesTotalFiscal")})

                v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("bVorigePeriodeOpnemen", False)
                v.Rij("Balans")("TradePayablesFiscal") = "75" : v.Rij("ToelichtingBalans")("TradePayablesThirtyDays") = "70" : v.Rij("Krediet") : v.Rij("Algemeen")
                v.Roep("CheckDataConsistentie", "Balans")
                Assert.StartsWith(Environment.NewLine & "Balans" & Environment.NewLine & "Handelscrediteuren op de balans moet gelijk zijn aan het totaal van de samenstellende betalingstermijnen in de toelichting (75<>70)" & Environment.NewLine, CStr(v.Lees("sTekstCheckData")))
            End Using
        End Sub

        ''' <summary>
        ''' A stored credit row of 2009 whose address flag is empty loads it as a Dutch address and still loads the TordeLix periods.
        ''' </summary>
        <Fact>
        Public Sub KredietrijMetLegeVlaggen()
            Using v As New JaarVenster("BalanceSheetNotesWindow4", 2009)
                Dim k = v.Rij("Krediet") : k("AlgemeenKvknummer") = "12345678" : k("AlgemeenBuitenlandsAdres") = DBNull.Value
                k("TordeLixJaar") = "2009" : k("TordeLixPeriode") = "12" : k("TordeLixJaarVorig") = "2008" : k("TordeLixPeriodeVorig") = "12"

                v.Roep("DataAfhandelingKrediet", False)

                Assert.Equal(New Object() {2009, 12, 2008, 12}, {v.Lees("iTordeLixJaar"), v.Lees("iTordeLixPeriode"), v.Lees("iTordeLixJaarVorig"), v.Lees("iTordeLixPeriodeVorig")})
                Assert.True(CBool(v.Lees("chkAlgemeenBinnenlandsAdres").IsChecked))
            End Using
        End Sub

    End Class

End Namespace
