Imports System.Xml
Imports BRANODEX.VbTests.Krediet.Jaar2009
Imports Xunit

Namespace Krediet.Jaar2010

    ''' <summary>The credit report of 2010 (AnnualReportWindow), where its path differs from the other years.</summary>
    Public Class Kredietrapportage2010Tests

        ''' <summary>
        ''' The 2010 XBRL data file (DataBridge): the address of the chosen kind only, and a previous-period group with
        ''' single elements (amounts with a decimal point, not read as dates) and, of the directors' specifications,
        ''' those of the legal form.
        ''' </summary>
        <Fact>
        Public Sub XbrlDataBridgeMetVorigePeriode()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
                Dim k = v.Rij("Krediet") : k("AlgemeenBuitenlandsAdres") = True : k("AlgemeenKvknummer") = "12345678"
                Dim alg = v.Rij("Algemeen") : alg("StreetNameNL") = "Dorpsstraat" : alg("StreetNameAbroad") = "Hauptstrasse"
                alg("StartDateForFinancialPeriod") = "01-01-2010" : alg("EndDateForFinancialPeriod") = "31-12-2010"
                Dim leiding = v.Ds.Tables("virtualPMdtOverigeToelichtingenMeervoudig")
                JaarVenster.NieuweRij(leiding, "ID=ManagingDirectorsSpecification", "GUID=g1", "ManagingDirectorName=Jansen")
                JaarVenster.NieuweRij(leiding, "ID=PartnersSpecification", "GUID=g2", "PartnerName=Pietersen")

                Dim doc As New XmlDocument
                v.Roep("MaakXmlDeclaration", doc)
                Dim bron = v.Roep("MaakXmlDatasource", doc, v.Roep("MaakXmlRoot", doc))
                v.Roep("MaakXmlEnkelvoudig", doc, v.Roep("MaakXmlDataGroup", doc, bron, False), v.Ds.Tables("virtualPMdtAlgemeen"), "Algemeen")
                Dim vorig = v.Roep("MaakXmlDataGroup", doc, bron, True)
                v.Roep("MaakXmlRowIndividueelElement", doc, vorig, "LegalForm", "Besloten vennootschap", "")
                v.Roep("MaakXmlRowIndividueelElement", doc, vorig, "SBICode", "", "")
                v.Roep("MaakXmlRowIndividueelElement", doc, vorig, "AverageNumberEmployees", "5,10", "0,00")
                v.Roep("MaakXmlMeervoudig", doc, vorig, leiding, "Overige toelichtingen", "ID='ManagingDirectorsSpecification'")

                Dim xml = doc.OuterXml
                Assert.Contains("<dbsx:AccountValue>Hauptstrasse</dbsx:AccountValue>", xml)
                Assert.DoesNotContain("Dorpsstraat", xml)
                Assert.Contains("<!--  Datagroup for 2009  --><dbsx:DataGroup><common:PeriodStart>2009-01-01</common:PeriodStart><common:PeriodEnd>2009-12-31</common:PeriodEnd>", xml)
                Assert.Contains("<dbsx:AccountCode>LegalForm</dbsx:AccountCode><dbsx:AccountName>LegalForm</dbsx:AccountName><dbsx:AccountValue>Besloten vennootschap</dbsx:AccountValue></dbsx:DataRow>", xml)
                Assert.DoesNotContain("SBICode", xml)
                Assert.Contains("<dbsx:AccountValue>5.10</dbsx:AccountValue><common:RoundingMethod><common:Decimals>2</common:Decimals>", xml)
                Assert.Contains("ManagingDirectorName</dbsx:AccountName><dbsx:AccountValue>Jansen</dbsx:AccountValue><dbsx:Finalize />", xml)
                Assert.DoesNotContain("Pietersen", xml)
            End Using
        End Sub

        ''' <summary>An average number of employees such as 3,12, in a column without a number default, stays a number: it is not read as 3 December.</summary>
        <Fact>
        Public Sub AantalWerknemersWordtGeenDatum()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
                v.Rij("OverigeToelichtingen")("AverageNumberEmployees") = "3,12"
                Dim doc As New XmlDocument, groep = doc.CreateElement("groep")
                v.Roep("MaakXmlEnkelvoudig", doc, groep, v.Ds.Tables("virtualPMdtOverigeToelichtingen"), "")
                Assert.Contains("<dbsx:AccountValue>3,12</dbsx:AccountValue>", groep.OuterXml)
            End Using
        End Sub

        ''' <summary>
        ''' The checks of the general data of 2010: an SBI code of 5 or 6 characters, and an adoption date by the general
        ''' meeting after the end of the period.
        ''' </summary>
        <Fact>
        Public Sub ControleAlgemeneGegevens()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Rij("Krediet")("AlgemeenKvknummer") = "12345678"
                Dim alg = v.Rij("Algemeen") : alg("SBICode") = "1234" : alg("StartDateForFinancialPeriod") = "01-01-2010"
                alg("EndDateForFinancialPeriod") = "31-12-2010" : alg("DocumentAdoptionDate") = "31-12-2010"
                v.Roep("CheckDataConsistentie", "Algemene gegevens")
                Dim tekst = CStr(v.Lees("sTekstCheckData"))
                Assert.Contains("De overwegende SBI code is een verplicht veld en dient uit minimaal 5 en maximaal 6 tekens te bestaan.", tekst)
                Assert.Contains("De datum van vaststelling door de AVA (31-12-2010) dient na de einddatum van de rapportage (31-12-2010) te liggen.", tekst)
                Assert.DoesNotContain("Kvk", tekst)
                Assert.DoesNotContain("begindatum", tekst)

                v.Zet("sTekstCheckData", "") : v.Zet("iTellerCheckData", 0)
                alg("SBICode") = "12345" : alg("DocumentAdoptionDate") = "01-03-2011"
                v.Roep("CheckDataConsistentie", "Algemene gegevens")
                Assert.DoesNotContain("SBI", CStr(v.Lees("sTekstCheckData")))
                Assert.DoesNotContain("AVA", CStr(v.Lees("sTekstCheckData")))
            End Using
        End Sub


        ''' <summary>
        ''' A stored report whose first fields are empty is read to its end: the TordeLix periods come from its own row, an
        ''' empty one is 0, and none is kept from the report shown before.
        ''' </summary>
        <Fact>
        Public Sub OpgeslagenRapportageMetLegeVelden()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Zet("iTordeLixJaar", 2009) : v.Zet("iTordeLixPeriode", 12) : v.Zet("iTordeLixJaarVorig", 2008) : v.Zet("iTordeLixPeriodeVorig", 12)
                Dim k = v.Rij("Krediet") : k("TordeLixJaar") = "2010" : k("TordeLixPeriode") = "6" : k("TordeLixJaarVorig") = "2009" : k("TordeLixPeriodeVorig") = DBNull.Value
                v.Roep("DataAfhandelingKrediet", False)
                Assert.Equal({2010, 6, 2009, 0}, {CInt(v.Lees("iTordeLixJaar")), CInt(v.Lees("iTordeLixPeriode")), CInt(v.Lees("iTordeLixJaarVorig")), CInt(v.Lees("iTordeLixPeriodeVorig"))})
            End Using
        End Sub

        ''' <summary>
        ''' The general data imported from the client: a profit-appropriation choice and a report flag left empty read as "after
        ''' appropriation" and not set, and the fields after them (intermediary, legal form) are still filled.
        ''' </summary>
        <Fact>
        Public Sub AlgemeneGegevensMetLegeKeuzes()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Db("CREATE TABLE tblNAW (RelatieID INT, BedrijfsNaam TEXT, [E-Mail] TEXT, Entiteit INT)",
                     "CREATE TABLE Klanten (RelatieID INT, [Datum opgericht] TEXT, [Kvk-nummer] TEXT, Verkoopoppervlakte TEXT, AantalVerkooplocaties TEXT, Bankrekeningnummer TEXT, Bedrijfsactiviteit TEXT, Groepsnaam INT, Rechtsvorm INT, SbiCodeID INT, BankID INT, [Client begeleider] INT)",
                     "CREATE TABLE tblPMReport (RelatieID INT, Samensteller TEXT, DatumRapport TEXT)",
                     "CREATE TABLE tblGroepen (ID INT, Groepsnaam TEXT)",
                     "CREATE TABLE tblEntiteiten (ID INT, Entiteit TEXT, Plaats TEXT, TelefoonNummer TEXT, Email TEXT)",
                     "CREATE TABLE tblPMReportOnderdelen (RelatieID INT, KeuzeWinstverdelingVoor BIT, chkRappSubAVA BIT, txtRappSubDatumVerg TEXT)",
                     "CREATE TABLE tblRechtsvormen (RechtsvormID INT, Rechtsvorm TEXT)",
                     "CREATE TABLE tblSbiCodes (ID INT, Code TEXT)",
                     "CREATE TABLE tblBanken (BankID INT, Bank TEXT)",
                     "CREATE TABLE tblPersoneelEigen (PersoonID INT, NaamPersoneel TEXT, Voorletters TEXT, Tussenvoegsels TEXT, Achternaam TEXT)",
                     "CREATE TABLE tblAdressen (ID INT, Straat TEXT, Huisnummer TEXT, Huisnummertoevoeging TEXT, Postcode TEXT, Plaats TEXT, Locatieomschrijving TEXT, Regionaam TEXT, IsPostbus BIT, LandID INT)",
                     "CREATE TABLE tblRelatieAdressen (RelatieID INT, AdresID INT, Einddatum TEXT, AdresTypeID INT)",
                     "CREATE TABLE tblIsoLanden (ID INT, Naam TEXT, IsoCode2 TEXT, IsoCode3 TEXT)",
                     "INSERT INTO tblNAW VALUES (1, 'Bakkerij Jansen', '', 1)",
                     "INSERT INTO Klanten (RelatieID, Rechtsvorm) VALUES (1, 1)",
                     "INSERT INTO tblPMReport VALUES (1, 'Pietersen', NULL)",
                     "INSERT INTO tblEntiteiten VALUES (1, 'Kantoor Utrecht', 'Utrecht', '030-1234567', '')",
                     "INSERT INTO tblPMReportOnderdelen VALUES (1, NULL, NULL, '')",
                     "INSERT INTO tblRechtsvormen VALUES (1, 'VOF')")
                v.Zet("iActieveRelatieID", 1)
                v.Roep("ImportRecordAlgemeen")
                Assert.Equal({"Na", "Kantoor Utrecht", "Pietersen", "Vennootschap onder firma"},
                             {CStr(v.Lees("cmbBalanceSheetBeforeAfterAppropriationResults").Text), v("txtNameIntermediary"), v("txtNameCompiler"), CStr(v.Lees("cmbLegalForm").Text)})
            End Using
        End Sub

        ''' <summary>
        ''' The other data imported from the client's report settings: a report flag left empty counts as not set, so the next
        ''' flag that is set chooses the auditor's report instead of the choice of the report shown before.
        ''' </summary>
        <Fact>
        Public Sub OverigeGegevensMetLegeRapportvlag()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Db("CREATE TABLE tblPMReportSpecificaties (RelatieID INT, iTBV INT, SubID INT, txtTitel TEXT, txtTekstvak TEXT)",
                     "CREATE TABLE tblPMReport (RelatieID INT, OverigBestEenmanVof TEXT, OverigGebeurtNB TEXT)",
                     "CREATE TABLE tblPMReportOnderdelen (RelatieID INT, chkRappSamVerkl BIT, chkRappAccVerkl BIT, chkRappBeoordVerkl BIT)",
                     "INSERT INTO tblPMReport VALUES (1, 'Naar de reserves', '')",
                     "INSERT INTO tblPMReportOnderdelen VALUES (1, NULL, 1, 0)")
                v.Zet("iActieveRelatieID", 1) : v.Zet("sActieveRechtsvorm", "Eenmanszaak")
                Dim cmb = v.Lees("cmbAuditorsReportType")
                For Each soort In {"Samenstelling", "Accountant", "Beoordeling"} : cmb.Items.Add(soort) : Next
                cmb.SelectedIndex = 2
                v.Roep("ImportRecordOverigeGegevens")
                Assert.Equal(1, CInt(cmb.SelectedIndex))
                Assert.Equal("Naar de reserves", v("txtResultsAppropriationProposal"))
            End Using
        End Sub

        ''' <summary>
        ''' A report chosen in the client list whose stored data cannot be read back leaves no report open and does not
        ''' leave the wait cursor on.
        ''' </summary>
        <Fact>
        Public Sub OnleesbareRapportageUitDeLijst()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                v.Db("CREATE TABLE tblXbrlRapportage (RapportID INT, Data TEXT, VorigePeriodeOpnemen BIT, Gecontroleerd BIT, Verzonden BIT)",
                     "INSERT INTO tblXbrlRapportage VALUES (7, '<onleesbaar', 1, 0, 0)")
                Dim lijst As New DataTable
                lijst.Columns.Add("RapportID", GetType(Integer)) : lijst.Columns.Add("RelatieID", GetType(Integer)) : lijst.Columns.Add("Verzonden", GetType(Boolean))
                lijst.Rows.Add(7, 1, False)
                Dim klanten = v.Lees("lvwKlanten") : klanten.Items.Add(lijst.DefaultView(0)) : klanten.SelectedIndex = 0
                ' The WPF stand-in of the cursor (stubs/PresentationCore), which the tests do not compile against.
                Dim cursor = Type.GetType("System.Windows.Input.Mouse, PresentationCore", True).GetProperty("OverrideCursor")
                cursor.SetValue(Nothing, Nothing)
                v.Roep("lvwKlanten_SelectionChanged", Nothing, Nothing)
                Assert.Equal(0, CInt(v.Lees("iActieveRapportage")))
                Assert.Null(cursor.GetValue(Nothing))
            End Using
        End Sub

        ''' <summary>
        ''' The value checks: a percentage written with a decimal point is read as its decimal value (0.50 passes a maximum of
        ''' 1), and the eleven-test refuses a signed number of the right length instead of failing on its sign.
        ''' </summary>
        <Fact>
        Public Sub WaardecontrolesMetPuntEnTeken()
            Using v As New JaarVenster("AnnualReportWindow", 2010)
                Assert.True(v.Roep("CheckWaardeObvDataType", "0.50", "percentage", False))
                Assert.False(v.Roep("CheckElfProef", "-12345", 6))
                Assert.Equal("De ingegeven waarde is geen nummer. Wijzig dit eerst.", v.Lees("sTekstCheckElfProef"))
            End Using
        End Sub
    End Class

End Namespace
