Imports System.IO
Imports System.Reflection
Imports FenriRaKrediet
Imports Xunit

Namespace Krediet.Jaar2017

    ''' <summary>
    ''' The path that every year's window shares, run in the window of 2017 (BalanceSheetNotesWindow).
    ''' </summary>
    Public Class Kredietrapportage2017Tests

        ''' <summary>The element of the taxonomy year's list (the shipped Elementen2015.xml) with the given ID.</summary>
        Private Shared Function Element(v As Venster2017, id As String) As DataRow
            Return CType(v.Lees("PMfuncties"), clsFuncties).PMdtElementen.Select("ID='" & id & "'").Single()
        End Function

        ''' <summary>
        ''' The client and the year chosen decide which ledger the figures come from: the relation, and the TordeLix year
        ''' and period of the report or, for the previous period, those of the year before.
        ''' </summary>
        <Fact>
        Public Sub KlantEnJaarBepalenDeAdministratie()
            Using v As New Venster2017
                Dim args As Object() = {0, 0, 0, True, False}
                Dim kies As MethodInfo = v.Soort.GetMethod("HaalTordeLixArgs", BindingFlags.NonPublic Or BindingFlags.Instance)
                Assert.False(kies.Invoke(v.W, args))
                v.Zet("pub_iRelatieID", 42L) : v.Zet("iTordeLixJaar", 2017) : v.Zet("iTordeLixPeriode", 12) : v.Zet("iTordeLixJaarVorig", 2016) : v.Zet("iTordeLixPeriodeVorig", 12)
                Assert.True(kies.Invoke(v.W, args))
                Assert.Equal({42, 2017, 12}, args.Take(3).Cast(Of Integer))
                v.Zet("bVorigePeriode", True)
                kies.Invoke(v.W, args)
                Assert.Equal({42, 2016, 12}, args.Take(3).Cast(Of Integer))
            End Using
        End Sub

        ''' <summary>
        ''' The report of the client and year is saved as the DataSet's XML and read back when it is opened; a new
        ''' report takes the bank specifications of the client's report of the year before, for both periods.
        ''' </summary>
        <Fact>
        Public Sub RapportageOpslaanOpenenEnVorigJaarOvernemen()
            Using v As New Venster2017
                v.Db("CREATE TABLE tblXbrlRapportage (RapportID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, BerichtSoort VARCHAR(20), Data TEXT, VorigePeriodeOpnemen BIT, Gecontroleerd BIT, Verzonden BIT)",
                     "INSERT INTO tblXbrlRapportage (RapportID, RelatieID, Jaar, BerichtSoort) VALUES (7, 42, 2017, 'kredietklein')")
                v.Kolommen("tblXbrlRapportage", "RapportID:int", "Data:text", "VorigePeriodeOpnemen:bit", "Gecontroleerd:bit")
                v.Rij("Balans")("Assets") = "125000"
                v.Roep("OpslaanDataXML", 7)
                v.Ds.Clear()

                Assert.True(v.Roep("InlezenDataXML", 7))
                Assert.Equal("125000", v.Rij("Balans")("Assets"))
                Assert.False(v.Roep("InlezenDataXML", 8))

                Dim vorig As New DataSetKredietrapportage2016
                Venster2017.NieuweRij(vorig.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ID=ReceivablesOtherSpecification", "GUID=g1", "IsVorigePeriode=False", "IdentificationNumberReceivables=NL01")
                Venster2017.NieuweRij(vorig.virtualPMdtToelichtingBalansMeervoudig, "ID=RentContractsSpecification", "GUID=g2", "IsVorigePeriode=False", "RentCostsYearlyRentContracts=1200")
                Dim xml As New StringWriter
                vorig.WriteXml(xml, XmlWriteMode.IgnoreSchema)
                v.Roep("ImportBancaireToelichtingVorigJaar", xml.ToString())

                Dim vorderingen = v.Ds.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig.Select("IdentificationNumberReceivables='NL01'")
                Assert.Equal({False, True}, vorderingen.Select(Function(r) CBool(r("IsVorigePeriode"))).OrderBy(Function(b) b))
                Assert.Equal("1200", v("txtRentContracts"))
            End Using
        End Sub

        ''' <summary>
        ''' Multi-row notes: a row added through the list's menu belongs to the open specification and period; closing
        ''' the partners' list counts them and keeps the equity of each partner in the balance notes, for both periods.
        ''' </summary>
        <Fact>
        Public Sub SpecificatiesMetMeerdereRijen()
            Using v As New Venster2017
                Dim partners = v.Ds.virtualPMdtOverigeToelichtingenMeervoudig
                v.Zet("currentID", "BusinessPartnersSpecification") : v.Zet("currentDataTable", partners) : v.Zet("currentListView", v.Lees("lvwOverigeToelichtingen"))
                v.Zet("sOverigeToelichtingenMeervoudigID", "BusinessPartnersSpecification")
                v.Roep("mnuToevoegen_Click", Nothing, Nothing)
                v.Roep("mnuToevoegen_Click", Nothing, Nothing)
                Assert.Equal({"BusinessPartnersSpecification"}, partners.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ID"))).Distinct())
                partners.Rows(0)("FirstName") = " J. " : partners.Rows(0)("FamilyName") = "Jansen" : partners.Rows(0)("DateOfBirth") = #3/4/1970#
                partners.Rows(1)("FamilyName") = "Pietersen"
                Venster2017.NieuweRij(v.Ds.virtualPMdtToelichtingBalansMeervoudig, "ID=EquityBusinessNaturalPersonSpecification", "GUID=oud", "IsVorigePeriode=False", "nlcd_FamilyName=Oud")

                v.Roep("PopupOverigeToelichtingen_Closed", Nothing, EventArgs.Empty)

                Assert.Equal("2", v("txtNumberOfBusinessPartnersInFTEs"))
                Dim eigenVermogen = v.Ds.virtualPMdtToelichtingBalansMeervoudig.Select("ID='EquityBusinessNaturalPersonSpecification'", "IsVorigePeriode, nlcd_FamilyName")
                Assert.Equal({"False J. Jansen", "False  Pietersen", "True J. Jansen", "True  Pietersen"},
                             eigenVermogen.Select(Function(r) r("IsVorigePeriode") & " " & r("nlcd_FirstName") & " " & r("nlcd_FamilyName")))
            End Using
        End Sub

        ''' <summary>
        ''' A TordeLix figure is the balance of the element's subcode groups for the client, year and period, without
        ''' the fiscal bookings on a commercial basis; the tooltip tells how it was built.
        ''' </summary>
        <Fact>
        Public Sub CijfersUitTordeLix()
            Using v As New Venster2017
                v.Db("CREATE TABLE bb_bridgescheme (BridgeCode VARCHAR(10), Parent VARCHAR(10), LastLevel BIT, PLB VARCHAR(1), Description VARCHAR(40), LanguageID VARCHAR(2))",
                     "CREATE TABLE bb_bridge (CompanyID INT, JournalCode VARCHAR(10), BridgeCode VARCHAR(10))",
                     "CREATE TABLE bb_accountscheme (CompanyID INT, JournalCode VARCHAR(10), Description VARCHAR(40), LanguageID VARCHAR(2))",
                     "CREATE TABLE bb_balance (CompanyID INT, Year INT, Period INT, JournalCode VARCHAR(10), Amount FLOAT, RBE VARCHAR(1), Recat VARCHAR(1))",
                     "INSERT INTO bb_bridgescheme VALUES ('1000', '', 0, 'B', 'Goodwill', 'NL'), ('1010', '1000', 1, 'B', 'Goodwill a', 'NL'), ('1020', '1000', 1, 'B', 'Goodwill b', 'NL')",
                     "INSERT INTO bb_bridge VALUES (42, '0100', '1010'), (42, '0200', '1020')",
                     "INSERT INTO bb_accountscheme VALUES (42, '0100', 'Goodwill a', 'NL'), (42, '0200', 'Goodwill b', 'NL')",
                     "INSERT INTO bb_balance VALUES (42, 2017, 12, '0100', 500, 'R', ''), (42, 2017, 12, '0200', 300, 'R', ''), (42, 2017, 12, '0200', 200, 'R', 'F'), (42, 2017, 11, '0100', 9, 'R', '')")
                v.Kolommen("systeem")
                Dim goodwill = Element(v, "Goodwill") : goodwill("Subcodes") = "1000" : goodwill("Omschrijving") = "Goodwill" : goodwill("Omrekenfactor") = "1"
                v.Zet("pub_iRelatieID", 42L) : v.Zet("iTordeLixJaar", 2017) : v.Zet("iTordeLixPeriode", 12)

                Assert.Equal("800", v.Roep("HaalSaldoUitTordeLixElement", "Goodwill", False))
                Assert.Contains("Subcodegroep(en): 1000" & Environment.NewLine & "Type: debet" & Environment.NewLine & "Grondslag: commercieel", CStr(v.Lees("sToolTipTordeLixElement")))
                Assert.Equal("", v.Roep("HaalSaldoUitTordeLixElement", "Inventories", False))
            End Using
        End Sub

        ''' <summary>
        ''' The checks before sending: the eleven test of numbers, the totals of the balance sheet, and each value
        ''' against the data type of its element.
        ''' </summary>
        <Fact>
        Public Sub ControleElfproefTotalenEnDatatypen()
            Using v As New Venster2017
                Assert.True(v.Roep("CheckElfProef", "123456782", 9))
                Assert.False(v.Roep("CheckElfProef", "12345678", 9))
                Assert.False(v.Roep("CheckElfProef", "123456789", 9))
                Assert.Equal("Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van 9 posities in.", v.Lees("sTekstCheckElfProef"))

                v("txtGoodwill") = "100" : v("txtBuildings") = "200" : v("txtLand") = "50" : v("txtCashInHand") = "25"
                v("txtRetainedEarnings") = "300" : v("txtTradePayablesThirtyDays") = "75"
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveJaarrekeningType", "Enkelvoudig")
                v.Roep("TotaalTellingBalans", True)
                Assert.Equal({"100", "250", "25", "375", "375"}, {v("txtIntangibleAssets"), v("txtPropertyPlantEquipment"), v("txtCashAndCashEquivalents"), v("txtAssets"), v("txtEquityAndLiabilities")})

                Element(v, "Goodwill")("DataType") = "nonNegativeMonetaryNoDecimals" : Element(v, "Goodwill")("Omschrijving") = "Goodwill"
                v.Zet("sActieveGrondslagType", "Commercieel")
                v.Rij("Balans")("Goodwill") = "-5" : v.Rij("Balans")("Land") = "-5"
                v.Zet("sTekstCheckData", "")
                v.Roep("CheckDataEnkelvoudig", v.Ds.virtualPMdtBalans, "Balans", False)
                Assert.Equal(Environment.NewLine & "Balans" & Environment.NewLine & "Goodwill | -5 | nonNegativeMonetaryNoDecimals", v.Lees("sTekstCheckData"))
            End Using
        End Sub

        ''' <summary>
        ''' Input with punctuation in the checks before sending: an amount with thousands separators and a decimal comma
        ''' keeps its value (in the check of one element and in the check of a table's row), and a number of the right
        ''' length with a sign fails the eleven test instead of stopping the check.
        ''' </summary>
        <Fact>
        Public Sub ControleVanInvoerMetLeestekens()
            Using v As New Venster2017
                Dim krediet = v.Rij("Krediet")
                krediet("AverageNumberEmployeesVorigePeriode") = "1.234,56"
                v.Roep("CheckIndividueelDataElement", v.Ds.virtualPMdtKrediet, krediet, "AverageNumberEmployeesVorigePeriode", "Algemene gegevens")
                Assert.Equal("1234,56", krediet("AverageNumberEmployeesVorigePeriode"))
                krediet("AverageNumberEmployeesAbroadVorigePeriode") = "2.500,5"
                v.Zet("sTekstCheckData", "")
                v.Roep("CheckDataEnkelvoudig", v.Ds.virtualPMdtKrediet, "Algemene gegevens", False)
                Assert.Equal("2500,50", krediet("AverageNumberEmployeesAbroadVorigePeriode"))

                Assert.False(v.Roep("CheckElfProef", "-12345678", 9))
                Assert.Equal("De ingegeven waarde is geen nummer. Wijzig dit eerst.", v.Lees("sTekstCheckElfProef"))
            End Using
        End Sub

        ''' <summary>
        ''' The XBRL data for the banks: the elements of the report's tables with their prefixes (not those that do not
        ''' apply to the legal form), the bank specifications as tuples, and the client data SBR Manager gets with it.
        ''' </summary>
        <Fact>
        Public Sub XbrlVanDeRapportage()
            Using v As New Venster2017
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveGrondslagType", "Commercieel")
                v.Rij("Balans")("Goodwill") = "100" : v.Rij("Balans")("EquityBusinessNaturalPersons") = "50"
                Venster2017.NieuweRij(v.Ds.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ID=ReceivablesOtherSpecification", "GUID=g1", "IsVorigePeriode=False", "IdentificationNumberReceivables=NL01")
                Dim adt As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.Banken, 2017, AcceptDataTransport.BasisOfPreparationMember.CommercialMember, AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember)
                adt.MaakAcceptDoc()
                Dim groep = adt.MaakXmlDataGroupScenario(adt.MaakAcceptCommonDataGroup(#1/1/2017#, #12/31/2017#, True), True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)
                v.Roep("MaakXmlEnkelvoudig", adt, groep, v.Ds.virtualPMdtBalans, "Balans", False)
                v.Roep("MaakXmlMeervoudig", adt, groep, v.Ds.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "", "", False, False)

                Dim xml = adt.AcceptDoc.OuterXml
                Assert.Contains("<dbarc:elementId>bd-i_Goodwill</dbarc:elementId><dbarc:elementValue>100</dbarc:elementValue>", xml)
                Assert.DoesNotContain("EquityBusinessNaturalPersons", xml)
                Assert.Matches("bd-t_ReceivablesOtherSpecification.*bd-i_IdentificationNumberReceivables</dbarc:elementId><dbarc:elementValue>NL01<", xml)

                Dim alg = v.Rij("Algemeen") : v.Rij("Krediet")
                alg("venjbw2i_ChamberOfCommerceRegistrationNumber") = "12345678" : alg("venjbw2i_LegalEntityName") = "Jansen BV" : alg("StreetNameNL") = "Dorpsstraat"
                alg("HouseNumberNL") = "1" : alg("PostalCodeNL") = "1234AB" : alg("PlaceOfResidenceNL") = "Ergens" : alg("CountryNameNL") = "Nederland"
                alg("StartDateForFinancialPeriod") = #1/1/2017# : alg("EndDateForFinancialPeriod") = #12/31/2017#
                Assert.Equal("KvKBedrijf=12345678|SbicodeBedrijf=|NaamBedrijf=Jansen BV|AdresBedrijf=Dorpsstraat|HuisnummerBedrijf=1|ToevoegingBedrijf=|PostcodeBedrijf=1234AB|" &
                             "PlaatsBedrijf=Ergens|LandBedrijf=Nederland|Verslagjaar=2017|PeriodeStartDatum=2017-01-01|PeriodeEindDatum=2017-12-31|AanleverDatum=" & Today.ToString("yyyy-MM-dd") & "|",
                             v.Roep("XbrlKlantDataGenerate"))
            End Using
        End Sub

        ''' <summary>
        ''' Before the Symbid export: the KvK number and a period that does not run backwards are required, and the
        ''' balance sheet must balance.
        ''' </summary>
        <Fact>
        Public Sub SymbidExportWordtGecontroleerd()
            Using v As New Venster2017
                Dim alg = v.Rij("Algemeen")
                alg("StartDateForFinancialPeriod") = #12/31/2017# : alg("EndDateForFinancialPeriod") = #1/1/2017#
                v.Rij("Balans")("Assets") = "100" : v.Rij("Balans")("EquityAndLiabilities") = "90"
                v.Zet("sTekstCheckData", "")
                v.Roep("CheckDataConsistentieSymbid", "Algemene gegevens")
                v.Roep("CheckDataConsistentieSymbid", "Balans")
                Dim tekst = CStr(v.Lees("sTekstCheckData"))
                Assert.Contains("Het Kvk-nummer ontbreekt. Dit is een verplicht veld.", tekst)
                Assert.Contains("De begindatum van de rapportage (31-12-2017) mag niet voorbij de einddatum (01-01-2017) liggen.", tekst)
                Assert.Contains("Huidige periode - Totaal tallano moet gelijk zijn aan totaal passiva (100<>90)", tekst)
            End Using
        End Sub

        ''' <summary>SBR Manager starts next to the program with the client's KvK number and the message type of the bank.</summary>
        <Fact>
        Public Sub SbrManagerMetKvkNummerEnBerichtsoort()
            Dim map As String = Path.GetDirectoryName(GetType(clsFuncties).Assembly.Location)
            Dim uitvoer As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
            ' Stands in for SBR Manager: the program looks for it under the name it builds with a backslash.
            Dim namen As String() = {map & "\BRANODEX-SBRManager.exe", Path.Combine(map, "BRANODEX-SBRManager.exe")}
            For Each n In namen
                File.WriteAllText(n, "#!/bin/sh" & vbLf & "echo ""$@"" > " & uitvoer & vbLf)
                Diagnostics.Process.Start("chmod", "+x """ & n & """").WaitForExit()
            Next
            Try
                Using v As New Venster2017
                    v.Rij("Algemeen")("venjbw2i_ChamberOfCommerceRegistrationNumber") = "12345678"
                    v.Zet("sBerichtsoortSBRManager", New clsFuncties().HaalBerichtsoortSBRManager("ABN AMRO Bank"))
                    v.Roep("mnuSBRManager_Click", Nothing, Nothing)
                End Using
                For i = 1 To 100
                    If File.Exists(uitvoer) AndAlso File.ReadAllText(uitvoer) <> "" Then Exit For
                    Threading.Thread.Sleep(50)
                Next
                Assert.Equal("-k 12345678 -b ABNAMRO_kred", File.ReadAllText(uitvoer).Trim())
            Finally
                Array.ForEach(namen, AddressOf File.Delete)
            End Try
        End Sub

    End Class

End Namespace
