Imports System.IO
Imports System.Text.RegularExpressions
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

    End Class

End Namespace
