Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports FenriRaKrediet
Imports BRANODEX.VbTests.Krediet.CreditReportWindow3
Imports Xunit

Namespace Krediet.CreditReportWindow2

    ''' <summary>The credit report of taxonomy year 2014 (CreditReportWindow2): its steps as its handlers call them.</summary>
    Public Class Kredietrapportage2014Tests

        Private Shared Function Venster() As Jaarvenster
            Return New Jaarvenster("CreditReportWindow2", 2014)
        End Function

        ''' <summary>
        ''' A report is saved as its DataSet's XML in tblXbrlRapportage and opened again from there; the specification
        ''' rows of the prior year's report come over under this year's ID, once for this period and once as its previous period.
        ''' </summary>
        <Fact>
        Public Sub RapportageOpslaanOpenenEnSpecificatiesUitHetVorigeJaar()
            Dim v = Venster()
            v.Db("_database", "CREATE TABLE tblXbrlRapportage (RapportID INT, Data TEXT, VorigePeriodeOpnemen BIT, Gecontroleerd BIT)",
                 "INSERT INTO tblXbrlRapportage (RapportID) VALUES (7)")
            v.Kolommen("tblXbrlRapportage", "RapportID:int", "Data:text", "VorigePeriodeOpnemen:bit", "Gecontroleerd:bit")
            Dim vorig = New DataSetKredietrapportage2013().virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
            vorig.Rows.Add(vorig.NewRow())
            vorig.Rows(0)("ID") = "BankOverdraftsNoncurrentSpecification" : vorig.Rows(0)("IsVorigePeriode") = False
            vorig.Rows(0)("NameCounterpartyPayables") = "Bank Noord"
            Dim huidig = CType(v.Lees("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), DataTable)
            v.Roep("KopieerMeervoudigeRijenVorigJaar", {"BankOverdraftsNoncurrentSpecification"}, vorig, huidig, huidig)
            v.Rij("Balans")("Assets") = "125000"

            v.Roep("OpslaanDataXML", 7)
            Dim geopend = Venster()
            geopend.Zet("_database", v.Lees("_database"))
            Assert.True(CBool(geopend.Roep("InlezenDataXML", 7)))

            Assert.Equal("125000", geopend.Rij("Balans")("Assets"))
            Dim rijen = CType(geopend.Lees("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), DataTable).Select("", "IsVorigePeriode")
            Assert.Equal({"BankOverdraftsSpecification|False|Bank Noord", "BankOverdraftsSpecification|True|Bank Noord"},
                         rijen.Select(Function(r) r("ID") & "|" & r("IsVorigePeriode") & "|" & r("NameCounterpartyPayables")).ToArray())
            Assert.NotEqual(rijen(0)("GUID"), rijen(1)("GUID"))
        End Sub

        ''' <summary>
        ''' The data file for the 2014 bank taxonomy (one column more before the rent contracts than in 2013): elements that do not apply to the legal form or the address
        ''' left out, each specification row written from its own columns and closed; and the client data SBR Manager gets.
        ''' </summary>
        <Fact>
        Public Sub XbrlDatabestandVan2014()
            Dim v = Venster()
            Dim xml = v.Databestand(2014)

            Assert.Contains("Datagroup for 2014", xml)
            Assert.Contains(">Goodwill</", xml)
            Assert.Contains(">StreetNameNL</", xml)
            Assert.DoesNotContain("POBoxNumberNL", xml)
            Assert.DoesNotContain("EquityBusinessNaturalPersons", xml)
            Assert.Matches(">RentContractsSpecification,ObjectIdentificationRentContracts<.*>Pand A<.*<dbsx:Finalize", xml)
            Assert.DoesNotContain("Dochter BV", xml)
            Assert.Contains("KvKBedrijf=12345678|SbicodeBedrijf=|NaamBedrijf=|AdresBedrijf=Dorpsstraat|", CStr(v.Roep("XbrlKlantDataGenerate")))
            Assert.Contains("|Verslagjaar=2014|PeriodeStartDatum=2014-01-01|PeriodeEindDatum=2014-12-31|", CStr(v.Roep("XbrlKlantDataGenerate")))
        End Sub

        ''' <summary>
        ''' The boxes for legal form, basis, statement type and bank offer the window's own lists: the compiled view binds
        ''' each box's items by path, which WPF reads on the window (its constructor makes the window its DataContext).
        ''' </summary>
        <Fact>
        Public Sub KeuzelijstenUitHetVenster()
            Dim v = Venster(), baml As New MemoryStream, asm = v.Soort.Assembly
            Using r As New System.Resources.ResourceReader(asm.GetManifestResourceStream(asm.GetName().Name & ".g.resources"))
                CType(r.Cast(Of DictionaryEntry).Single(Function(e) CStr(e.Key) = "fenrirakrediet/creditreportwindow2.venster.baml").Value, Stream).CopyTo(baml)
            End Using
            Dim view = Text.Encoding.GetEncoding(28591).GetString(baml.ToArray())
            For Each keuze In {"cmbLegalForm|Besloten vennootschap", "cmbAlgemeenGrondslagType|Fiscaal", "cmbFinancialStatementType|Geconsolideerd", "cmbBankName|Rabobank"}
                Dim d = keuze.Split("|"c)
                ' The box's name, then its ItemsSource (known property FFAE) set to a Binding (known type FFEC) whose one argument is the path.
                Dim pad = Regex.Match(view, ChrW(d(0).Length) & d(0) & "[\s\S]{0,80}?\x07\xAE\xFF[\s\S]{0,8}?\x03\xEC\xFF\x00\*\x10[\s\S]{2}(\w+)\+").Groups(1).Value
                Assert.Contains(d(1), CType(v.Soort.GetProperty(pad).GetValue(v.W), IEnumerable(Of String)))
            Next
        End Sub

        ''' <summary>
        ''' The checks on Dutch input: amounts with a thousands dot and a decimal comma keep their value in the element check
        ''' and the send check, a total in two-decimal notation equals its parts, and a decimal below the minimum, a number
        ''' with a sign for the eleven-test and group equity in the single accounts of a BV are refused.
        ''' </summary>
        <Fact>
        Public Sub ControlesOpNederlandseInvoer()
            Dim cultuur = Thread.CurrentThread.CurrentCulture
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Try
                Dim v = Venster()
                v.Zet("sActieveRechtsvorm", "Besloten vennootschap") : v.Zet("sActieveJaarrekeningType", "Enkelvoudig") : v.Zet("sActieveGrondslagType", "Commercieel")
                Dim kr = v.Rij("Krediet"), i = kr.Table.Columns.IndexOf("AverageNumberEmployeesVorigePeriode")
                kr(i) = "1.234,56" : kr("AverageNumberEmployeesNetherlandsVorigePeriode") = "1.234,56"
                v.Roep("CheckDataRow", kr.Table, kr, i, i, "Algemene gegevens", False)
                v.Roep("CheckIndividueelDataElement", kr.Table, kr, "AverageNumberEmployeesNetherlandsVorigePeriode", "Algemene gegevens")
                Assert.Equal("1234,56|1234,56", kr(i) & "|" & kr("AverageNumberEmployeesNetherlandsVorigePeriode"))

                v.Rij("Balans")("LandAndBuildings") = "500,00"
                Dim spec = CType(v.Lees("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig"), DataTable)
                For Each w In {"200", "300"}
                    Dim r = spec.NewRow() : r("ID") = "LandAndBuildingsSpecification" : r("IsVorigePeriode") = False : r("BalanceSheetValueRegisterBoundGood") = w
                    spec.Rows.Add(r)
                Next
                Assert.True(CBool(v.Roep("CheckOpGelijkheidSamenstellendeDelen", False, v.Lees("virtualPMdtBalans"), "LandAndBuildings", spec, "LandAndBuildingsSpecification", "BalanceSheetValueRegisterBoundGood", "")))

                Dim typen = CType(v.Lees("PMfuncties"), clsFuncties).PMdtDataTypen, t = typen.NewRow()
                t("ID") = "bedragVanafNul" : t("Type") = "N" : t("Lengte") = "9" : t("Decimalen") = "2" : t("Min") = "0"
                typen.Rows.Add(t)
                Assert.False(CBool(v.Roep("CheckWaardeObvDataType", "-0,40", "bedragVanafNul", False)))
                Assert.False(CBool(v.Roep("CheckElfProef", "+12345678", 9)))
                Assert.False(CBool(v.Roep("CheckRechtsvormEnConsolidatieEnCommFiscCode", "EquityGroup")))
            Finally
                Thread.CurrentThread.CurrentCulture = cultuur
            End Try
        End Sub

        ''' <summary>A result that is no number is not booked onto the retained earnings, which keep their amount.</summary>
        <Fact>
        Public Sub ResultaatDatGeenGetalIsLaatEigenVermogenStaan()
            Dim v = Venster()
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
            v("txtRetainedEarnings") = "1000" : v("txtResultForTheYear") = "n.v.t."
            v.Roep("cmdBalansVerwerkenResultaat_Click", Nothing, Nothing)
            Assert.Equal("1000", v("txtRetainedEarnings"))
        End Sub

        ''' <summary>
        ''' Last year's (2013) current payables to other related parties come over into this year's specification of
        ''' payables to other parties when the notes of last year's report are imported.
        ''' </summary>
        <Fact>
        Public Sub SchuldenAanOverigeVerbondenPartijenUitHetVorigeJaar()
            Dim v = Venster()
            Dim vorig As New DataSetKredietrapportage2013()
            Dim r = vorig.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig.NewRow()
            r("ID") = "PayablesOtherRelatedPartiesCurrentSpecification" : r("GUID") = "g1" : r("IsVorigePeriode") = False : r("NameCounterpartyPayables") = "Bank Zuid"
            vorig.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig.Rows.Add(r)
            v.Roep("ImportBancaireToelichtingVorigJaar", vorig.GetXml())
            Dim rijen = CType(v.Lees("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), DataTable).Select("NameCounterpartyPayables='Bank Zuid'", "IsVorigePeriode")
            Assert.Equal({"PayablesOtherPartiesSpecification|False", "PayablesOtherPartiesSpecification|True"}, rijen.Select(Function(x) x("ID") & "|" & x("IsVorigePeriode")).ToArray())
        End Sub

    End Class

End Namespace
