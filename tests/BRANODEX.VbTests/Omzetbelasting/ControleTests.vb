Imports System.IO
Imports System.Xml
Imports FenriRaOmzetbelasting
Imports Xunit

Namespace Omzetbelasting

    ''' <summary>
    ''' The checks before sending (elfproef, OB and Becon numbers, the data types of the taxonomy), the Accept XML of
    ''' the return and the start of SBR Manager.
    ''' </summary>
    Public Class ControleTests
        Inherits FacturenExport.NederlandseTest

        <Theory>
        <InlineData("123456782", 9, True)>
        <InlineData("123456789", 9, False)>
        <InlineData("123456", 6, True)>
        <InlineData("123457", 6, False)>
        <InlineData("12345678", 9, False)>
        <InlineData("-12345", 6, False)>
        Public Sub ElfproefVanNegenEnZesCijfers(nummer As String, lengte As Integer, goed As Boolean)
            Dim v As New Venster("VatReturnWindow")
            Assert.Equal(goed, v.Roep("CheckElfProef", nummer, lengte))
            Assert.Equal(goed, v.Lees("sTekstCheckElfProef") = "")
        End Sub

        <Fact>
        Public Sub GeldigeOmzetbelastingEnBeconnummersWordenZonderTekensBewaard()
            Dim v As New Venster("VatReturnWindow")
            v("txtAangifteOmzetbelastingnummer") = "NL 1234.56.782 B01" : v("txtTaxConsultantNumber") = "123.456"

            Assert.True(v.Roep("CheckOmzetbelastingnummer", v.Lees("txtAangifteOmzetbelastingnummer")))
            Assert.True(v.Roep("CheckBeconnummer", v.Lees("txtTaxConsultantNumber")))
            Assert.Equal({"123456782B01", "123456"}, {v("txtAangifteOmzetbelastingnummer"), v("txtTaxConsultantNumber")})
        End Sub

        <Theory>
        <InlineData("-1234", "monetaryNoDecimals10V", "")>
        <InlineData("12345678901", "monetaryNoDecimals10V", "Numeriek -9999999999 t/m 9999999999")>
        <InlineData("12,5", "monetaryNoDecimals10V", "Het gebruik van decimalen (punten of komma's) is niet toegestaan.")>
        <InlineData("1234AB", "nlzip", "")>
        <InlineData("1234 AB", "nlzip", "Verplichte lengte van 6 posities alfanumeriek")>
        Public Sub WaardenVolgensDeDatatypenVanDeTaxonomie(waarde As String, datatype As String, fout As String)
            Dim v As New Venster("VatReturnWindow")
            v.Roep("InitDataTypenEnElementen")

            Assert.Equal(fout = "", v.Roep("CheckWaardeObvDataType", waarde, datatype, True))
            Assert.Equal(fout, v.Lees("sTekstOmschrijvingDataTypeFout"))
        End Sub

        <Fact>
        Public Sub ElfproefVanDeIcpOpgaafWeigertEenTeken()
            Dim v As New Venster("IcpDeclarationWindow")
            Assert.False(v.Roep("CheckElfProef", "-12345", 6))
            Assert.Equal("De ingegeven waarde is geen nummer. Wijzig dit eerst.", v.Lees("sTekstCheckElfProef"))
        End Sub

        ''' <summary>A data type with two decimals between 0 and 100, as the taxonomy tables can hold one.</summary>
        <Theory>
        <InlineData("VatReturnWindow", "-0,40", False)>
        <InlineData("IcpDeclarationWindow", "-0,40", False)>
        <InlineData("IcpDeclarationWindow", "99.50", True)>
        Public Sub BedragMetDecimalenBinnenMinimumEnMaximum(venster As String, waarde As String, goed As Boolean)
            Dim v As New Venster(venster)
            v.Roep(If(venster = "VatReturnWindow", "InitDataTypenEnElementen", "InitLandCodesDataTypenEnElementen"))
            Dim dt As DataTable = v.Lees("PMdtDataTypen")
            Dim r As DataRow = dt.NewRow()
            r("ID") = "bedrag9V2" : r("Type") = "N" : r("Lengte") = "9" : r("Decimalen") = "2" : r("Positief") = True : r("Negatief") = True : r("Min") = "0" : r("Max") = "100"
            dt.Rows.Add(r)

            Assert.Equal(goed, v.Roep("CheckWaardeObvDataType", waarde, "bedrag9V2", False))
        End Sub

        <Fact>
        Public Sub SuppletieVan2024GebruiktHetEntrypointVan2024()
            Dim v As New Venster("VatReturnWindow")
            For Each f In v.Soort.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.Name.StartsWith("sEntryPoint") AndAlso x.Name.Contains("_"))
                v.Zet(f.Name, f.Name)
            Next
            v.Zet("iAangifteJaar", 2024)

            v.Roep("BepaalOfWijzigJaar")

            Assert.Equal({"sEntryPointOmzetbelasting_2024", "sEntryPointSuppletie_2024"}, {v.Lees("sEntryPointOmzetbelasting"), v.Lees("sEntryPointSuppletie")})
        End Sub

        Private Shared Function Elementen(jaar As Integer, suppletie As Boolean) As String()
            Dim v As New Venster("VatReturnWindow")
            v.Zet("iAangifteJaar", jaar) : v.Zet("IsObVoor2022", jaar < 2022) : v.Zet("IsObVoor2015", jaar < 2015) : v.Zet("IsSuppletieSbr", suppletie)
            v.Vink("chkAangifteDeclarant", True)
            v.Roep("InitDataTypenEnElementen")
            Dim adt As New AcceptDataTransport(jaar)
            adt.MaakAcceptDoc() : adt.Omzetbelastingnummer = "123456782B01"
            Dim groep As XmlElement = adt.MaakAcceptCommonDataGroup(New Date(jaar, 4, 1), New Date(jaar, 6, 30), False)
            For Each n In {"txtTaxedTurnoverSuppliesServicesGeneralTariff", "txtSmallEntrepreneurProvisionReduction", "txtValueAddedTaxOwedToBePaidBack", "txtNameContactSupplierConsultant"}
                v(n) = "100"
                v.Roep("MaakOfSkipAcceptElement", adt, groep, v.Lees(n))
            Next
            Assert.Equal({"123456782B01", jaar & "-04-01", jaar & "-06-30"}, {groep("common:entity").InnerText, groep("common:period")("common:startDate").InnerText, groep("common:period")("common:endDate").InnerText})
            Return groep.GetElementsByTagName("dbarc:dataElement").Cast(Of XmlElement).Select(Function(e) e("dbarc:elementId").InnerText & "=" & e("dbarc:elementValue").InnerText & " " & e("common:facts")?.InnerText).ToArray
        End Function

        <Fact>
        Public Sub AangifteXmlVolgtDeElementenVanHetJaar()
            Assert.Equal({"bd-i_TaxedTurnoverSuppliesServicesGeneralTariff=100 INF", "bd-i_ValueAddedTaxOwedToBePaidBack=100 INF"}, Elementen(2024, False))
            Assert.Equal({"bd-ob_TaxedTurnoverSuppliesServicesGeneralTariff=100 INF", "bd-ob_SmallEntrepreneurProvisionReduction=100 INF",
                          "bd-ob_ValueAddedTaxToBePaidAdditionalToBePaidBack=100 INF"}, Elementen(2016, True))
        End Sub

        <Fact>
        Public Sub KlantgegevensVoorSbrManagerMetHetBezoekadresAlsErGeenPostadresIs()
            Dim v As New Venster("VatReturnWindow")
            v.Db("CREATE TABLE tblAdressen (ID INT, Straat VARCHAR(40), Huisnummer VARCHAR(5), Huisnummertoevoeging VARCHAR(5), Postcode VARCHAR(7), Plaats VARCHAR(40), Locatieomschrijving VARCHAR(40), Regionaam VARCHAR(40), IsPostbus BIT, LandID INT)",
                 "CREATE TABLE tblRelatieAdressen (RelatieID INT, AdresID INT, AdresTypeID INT, Einddatum DATETIME)", "CREATE TABLE tblIsoLanden (ID INT, Naam VARCHAR(40), IsoCode2 VARCHAR(2), IsoCode3 VARCHAR(3))",
                 "INSERT INTO tblAdressen VALUES (1, 'Dorpsstraat', '12', 'a', '1234 AB', 'Ergens', '', '', 0, 1)", "INSERT INTO tblRelatieAdressen VALUES (42, 1, 1, NULL)",
                 "INSERT INTO tblIsoLanden VALUES (1, 'Nederland', 'NL', 'NLD')")
            v.Zet("pub_iRelatieID", 42L) : v.Zet("pub_sBedrijfsNaam", "Jansen ""De Molen""") : v.Zet("iAangifteJaar", 2024) : v.Zet("iActieveCategorie", 0) : v.Zet("sXbrlDatum", "yyyy-MM-dd")
            v("txtAangifteKvknummer") = " 12345678 " : v("txtAangifteOmzetbelastingnummer") = "123456782B01" : v("txtAangifteBetalingskenmerk") = "9123 4567 8140 1240"
            v.Lees("txtAangifteBegindatum").SelectedDate = #4/1/2024# : v.Lees("txtAangifteEinddatum").SelectedDate = #6/30/2024#
            Dim dt As New DataTable
            dt.Columns.Add("Aangifteperiode", GetType(Integer)) : dt.Columns.Add("Tijdvak", GetType(Integer))
            v.Kies("lvwAangiftes", dt.Rows.Add(1, 2))

            Assert.Equal("KvKBedrijf=12345678|OmzetbelastingNummerBedrijf=123456782B01|NaamBedrijf=Jansen 'De Molen'|AdresBedrijf=Dorpsstraat|HuisnummerBedrijf=12|ToevoegingBedrijf=a|" &
                         "PostcodeBedrijf=1234 AB|PlaatsBedrijf=Ergens|LandBedrijf=Nederland|Verslagjaar=2024|PeriodeStartDatum=2024-04-01|PeriodeEindDatum=2024-06-30|AanleverDatum=" &
                         Today.ToString("yyyy-MM-dd") & "|Categorie=0|Aangifteperiode=1|Tijdvak=2|Betalingskenmerk=9123 4567 8140 1240|", v.Roep("XbrlKlantDataGenerate"))
        End Sub

        <Fact>
        Public Sub SbrManagerStartMetHetKvkNummerEnDeBerichtsoort()
            Dim map As String = Path.GetDirectoryName(GetType(clsFuncties).Assembly.Location)
            Dim uitvoer As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
            ' Stands in for SBR Manager next to the program: the program looks for the file under the name it builds
            ' with a backslash, Mono starts it with the backslash turned round.
            Dim namen As String() = {map & "\SbrManagerTest.exe", Path.Combine(map, "SbrManagerTest.exe")}
            For Each n In namen
                File.WriteAllText(n, "#!/bin/sh" & vbLf & "echo ""$@"" > " & uitvoer & vbLf)
                Diagnostics.Process.Start("chmod", "+x """ & n & """").WaitForExit()
            Next

            Try
                Call New clsFuncties().OpstartenSBRManager("12345678", "Omzetbelasting", "SbrManagerTest.exe")

                For i = 1 To 100
                    If File.Exists(uitvoer) AndAlso File.ReadAllText(uitvoer) <> "" Then Exit For
                    Threading.Thread.Sleep(50)
                Next
                Assert.Equal("-k 12345678 -b Omzetbelasting", File.ReadAllText(uitvoer).Trim())
            Finally
                Array.ForEach(namen, AddressOf File.Delete)
            End Try
        End Sub

    End Class

End Namespace
