Imports System.Globalization
Imports System.Threading
Imports System.Xml
Imports Xunit

Namespace Krediet.Vensters2011en2012

    ''' <summary>The credit report of taxonomy year 2012 (BalanceSheetNotesWindow3): its steps as its handlers call them.</summary>
    Public Class Kredietrapportage2012Tests

        ''' <summary>
        ''' The XML for the banks (databridge) of 2012: the dates of the report's date pickers, the KvK number of the
        ''' client, the commercial basis, and the previous period from the second row of each table and the notes rows
        ''' marked as previous period.
        ''' </summary>
        <Fact>
        Public Sub XmlVoorDeBanken()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Dim v As New Jaarvenster("BalanceSheetNotesWindow3", 2012)
            v.Zet("sActieveRechtsvorm", "Eenmanszaak") : v.Zet("sActieveGrondslagType", "Commercieel")
            v.Lees("txtStartDateForFinancialPeriod").SelectedDate = #1/1/2012# : v.Lees("txtEndDateForFinancialPeriod").SelectedDate = #12/31/2012#
            v.Lees("txtStartDateForFinancialPeriodVorigePeriode").SelectedDate = #1/1/2011# : v.Lees("txtEndDateForFinancialPeriodVorigePeriode").SelectedDate = #12/31/2011#
            v.Rij("Algemeen")("bankcd_RegistrationChamberOfCommerce") = "12345678"
            v.Rij("Balans")("Goodwill") = "100" : v.Rij("Balans")("ShareCapital") = "50"
            v.Rij("Balans", 1)("Goodwill") = "90"
            Dim overige = CType(v.Lees("virtualPMdtOverigeToelichtingenMeervoudig"), DataTable)
            overige.Rows.Add("PartnersSpecification", "p1", False, "Piet", "Pietersen")
            overige.Rows.Add("PartnersSpecification", "p2", True, "Jan", "Jansen")
            overige.Rows.Add("DirectorsSupervisoryDirectorsSpecification", "d1", False, "Kees", "de Vries")

            Dim doc As New XmlDocument
            Dim root = v.Roep("MaakXmlRoot", doc)
            Dim bron = v.Roep("MaakXmlDatasource", doc, root)
            Dim groep = v.Roep("MaakXmlDataGroup", doc, bron, False)
            v.Roep("MaakXmlEnkelvoudig", doc, groep, v.Lees("virtualPMdtBalans"), "Balans", False)
            v.Roep("MaakXmlMeervoudig", doc, groep, overige, "", "", False)
            groep = v.Roep("MaakXmlDataGroup", doc, bron, True)
            v.Roep("MaakXmlEnkelvoudig", doc, groep, v.Lees("virtualPMdtBalans"), "Balans", True)
            v.Roep("MaakXmlMeervoudig", doc, groep, overige, "", " AND ID='PartnersSpecification'", True)

            Dim xml = doc.OuterXml
            Assert.Contains("<common:PeriodStart>2012-01-01</common:PeriodStart><common:PeriodEnd>2012-12-31</common:PeriodEnd><common:PeriodInstant>2012-12-31</common:PeriodInstant><common:EntityCode>12345678<", xml)
            Assert.Contains("<!--  Datagroup for 2011  --><dbsx:DataGroup><common:PeriodStart>2011-01-01</common:PeriodStart><common:PeriodEnd>2011-12-31<", xml)
            Assert.Contains("<common:ElementValue>bank-dm-bop:CommercialMember<", xml)
            Dim groepen = Jaarvenster.Datagroepen(doc).Select(Function(g) g.Where(Function(r) Not r.EndsWith("=0"))).ToList()
            Assert.Equal({"Goodwill=100", "PartnersSpecification,FirstName=Piet", "PartnersSpecification,FamilyName=Pietersen"}, groepen(0))
            Assert.Equal({"Goodwill=90", "PartnersSpecification,FirstName=Jan", "PartnersSpecification,FamilyName=Jansen"}, groepen(1))
        End Sub

        ''' <summary>
        ''' A new report takes the specifications of the client's report of 2011 under the IDs and columns of 2012: the
        ''' participations as previous period only, the bank receivables for both periods, the rent contracts as this period.
        ''' </summary>
        <Fact>
        Public Sub SpecificatiesUitHetVorigeJaar()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Dim v As New Jaarvenster("BalanceSheetNotesWindow3", 2012)
            Dim vorig As New FenriRaKrediet.DataSetKredietrapportage2011
            vorig.virtualPMdtToelichtingBalansMeervoudig.Rows.Add("ParticipatingInterestsDisclosureSpecification", "g1", Nothing, Nothing, "Dochter BV").Item("EntityDateLastFinancialStatements") = "31-12-2010"
            vorig.virtualPMdtToelichtingBalansMeervoudig.Rows.Add("RentContractsSpecification", "g2").Item("RentCostsYearlyRentContracts") = "1200"
            vorig.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig.Rows.Add("OtherReceivablesCurrentSpecification", "g3", "NL01")
            Dim xml As New IO.StringWriter
            vorig.WriteXml(xml, XmlWriteMode.IgnoreSchema)

            v.Roep("ImportBancaireToelichtingVorigJaar", xml.ToString())

            Dim balans = CType(v.Lees("virtualPMdtToelichtingBalansMeervoudig"), DataTable).Select("", "ID")
            Assert.Equal({"ParticipatingInterestsSpecification|True|Dochter BV|31-12-2010", "RentContractsSpecification|False||"},
                         balans.Select(Function(r) r("ID") & "|" & r("IsVorigePeriode") & "|" & r("EntityName") & "|" & If(IsDBNull(r("EntityDateLastFinancialStatements")), "", CDate(r("EntityDateLastFinancialStatements")).ToString("dd-MM-yyyy"))))
            Dim vorderingen = CType(v.Lees("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig"), DataTable).Select("", "IsVorigePeriode")
            Assert.Equal({"ReceivablesOtherCurrentSpecification|False|NL01", "ReceivablesOtherCurrentSpecification|True|NL01"},
                         vorderingen.Select(Function(r) r("ID") & "|" & r("IsVorigePeriode") & "|" & r("IdentificationNumberReceivables")))
            Assert.Equal("1200", v("txtRentContracts"))
        End Sub

        ''' <summary>
        ''' A TordeLix figure of 2012 for an element with a count type: the balance-sheet movement codes are counted by
        ''' that type (a group that is credit as a whole falls out of a "positive group" count), the other codes in full;
        ''' the tooltip tells the count type.
        ''' </summary>
        <Fact>
        Public Sub CijfersUitTordeLixMetSoortTelling()
            Dim v As New Jaarvenster("BalanceSheetNotesWindow3", 2012)
            Dim db As New BRANODEX.DataBase("Driver=SQLite3;Database=" & IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".db"))
            For Each opdracht In {"CREATE TABLE bb_bridgescheme (BridgeCode VARCHAR(10), Parent VARCHAR(10), LastLevel BIT, PLB VARCHAR(1), Description VARCHAR(40), LanguageID VARCHAR(2))",
                    "CREATE TABLE bb_bridge (CompanyID INT, JournalCode VARCHAR(10), BridgeCode VARCHAR(10))",
                    "CREATE TABLE bb_accountscheme (CompanyID INT, JournalCode VARCHAR(10), Description VARCHAR(40), LanguageID VARCHAR(2))",
                    "CREATE TABLE bb_balance (CompanyID INT, Year INT, Period INT, JournalCode VARCHAR(10), Amount FLOAT, RBE VARCHAR(1), Recat VARCHAR(1))",
                    "INSERT INTO bb_bridgescheme VALUES ('20410', '', 0, 'B', 'Mutatie', 'NL'), ('20411', '20410', 1, 'B', 'Mutatie a', 'NL'), ('1000', '', 0, 'B', 'Goodwill', 'NL'), ('1010', '1000', 1, 'B', 'Goodwill a', 'NL')",
                    "INSERT INTO bb_bridge VALUES (42, '0100', '1010'), (42, '0400', '20411')",
                    "INSERT INTO bb_accountscheme VALUES (42, '0100', 'Goodwill a', 'NL'), (42, '0400', 'Mutatie a', 'NL')",
                    "INSERT INTO bb_balance VALUES (42, 2012, 12, '0100', 500, 'R', ''), (42, 2012, 12, '0400', -300, 'R', '')"}
                db.ExecSQL(opdracht)
            Next
            For Each id In {"Goodwill", "IntangibleAssets"}
                v.Element(id)("Omschrijving") = id : v.Element(id)("Subcodes") = "20410;1000"
            Next
            v.Element("Goodwill")("SoortTelling") = "PositiefGroep"
            ' Mono's ODBC has no schema metadata: the table Accountancy checks for is the one DataBase last looked up.
            GetType(BRANODEX.DataBase).GetField("strCurrentTable", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(db, "systeem")
            v.Zet("PMacc", New BRANODEX.Accountancy(db)) : v.Zet("pub_iRelatieID", 42L) : v.Zet("iTordeLixJaar", 2012) : v.Zet("iTordeLixPeriode", 12)

            Assert.Equal("500", v.Roep("HaalSaldoUitTordeLixElement", "Goodwill"))
            Assert.EndsWith("Telling: afwijkend, bevat subcodegroep die als geheel debet is", CStr(v.Lees("sToolTipTordeLixElement")))
            Assert.Equal("200", v.Roep("HaalSaldoUitTordeLixElement", "IntangibleAssets"))
            Assert.EndsWith("Telling: normaal", CStr(v.Lees("sToolTipTordeLixElement")))
        End Sub

        ''' <summary>
        ''' The check before sending in 2012 covers the previous period too, which is the second row of the table: each
        ''' value, trimmed, against the data type of its element.
        ''' </summary>
        <Fact>
        Public Sub ControleOokVanDeVorigePeriode()
            Dim v As New Jaarvenster("BalanceSheetNotesWindow3", 2012)
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveGrondslagType", "Commercieel")
            v.Element("Goodwill")("DataType") = "nonNegativeMonetaryNoDecimals" : v.Element("Goodwill")("Omschrijving") = "Goodwill"
            v.Rij("Balans")("Goodwill") = " 100 " : v.Rij("Balans", 1)("Goodwill") = "-5"
            v.Zet("sTekstCheckData", "")

            v.Roep("CheckDataEnkelvoudig", v.Lees("virtualPMdtBalans"), "Balans", False)
            Assert.Equal("", v.Lees("sTekstCheckData"))
            Assert.Equal("100", v.Rij("Balans")("Goodwill"))
            v.Roep("CheckDataEnkelvoudig", v.Lees("virtualPMdtBalans"), "Balans", True)
            Assert.Equal(Environment.NewLine & "Balans" & Environment.NewLine & "Goodwill | -5 | nonNegativeMonetaryNoDecimals", v.Lees("sTekstCheckData"))
        End Sub

        ''' <summary>
        ''' Saving a grid of the previous period while its table is still empty writes to the second row, so the first row stays
        ''' the current period; adding the result to the equity keeps a filled amount when the result is no number.
        ''' </summary>
        <Fact>
        Public Sub VorigePeriodeEnResultaatVerwerken()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Dim v As New Jaarvenster("BalanceSheetNotesWindow3", 2012)
            v("txtGoodwill") = "90"
            v.Lees("grdBalans").Children.Add(v.Lees("txtGoodwill"))
            v.Roep("DataAfhandelingEnkelvoudigeTabBladen", True, v.Lees("virtualPMdtBalans"), v.Lees("grdBalans"), True, False, False)
            Dim balans = CType(v.Lees("virtualPMdtBalans"), DataTable)
            Assert.Equal(2, balans.Rows.Count)
            Assert.Equal("90", balans.Rows(1)("Goodwill"))

            v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
            v("txtRetainedEarnings") = "1000" : v("txtResultForTheYear") = "250"
            v.Roep("cmdBalansVerwerkenResultaat_Click", Nothing, Nothing)
            Assert.Equal("1250", v("txtRetainedEarnings"))
            v("txtResultForTheYear") = "n.v.t."
            v.Roep("cmdBalansVerwerkenResultaat_Click", Nothing, Nothing)
            Assert.Equal("1250", v("txtRetainedEarnings"))
        End Sub

        ''' <summary>
        ''' An amount typed with a thousands separator and a decimal comma is kept, written with two decimals.
        ''' </summary>
        <Fact>
        Public Sub BedragMetDuizendtalscheiding()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Dim v As New Jaarvenster("BalanceSheetNotesWindow3", 2012)
            v("txtAverageNumberEmployeesVorigePeriode") = "1.250,5"
            v.Zet("currentTextBox", v.Lees("txtAverageNumberEmployeesVorigePeriode"))
            v.Roep("CheckDataIndividueleTextBox", v.Lees("virtualPMdtKrediet"), Nothing, Nothing, Nothing)
            Assert.Equal("1250,50", v("txtAverageNumberEmployeesVorigePeriode"))
        End Sub

    End Class

End Namespace
