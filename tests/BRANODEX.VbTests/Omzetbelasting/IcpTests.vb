Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml
Imports FenriRaOmzetbelasting
Imports Xunit

Namespace Omzetbelasting

    ''' <summary>
    ''' The ICP declaration: its lines per EU customer, the VAT numbers checked against VIES (a local stand-in of the
    ''' service at the address of the setting), the country codes, the totals, the XML and the declarations of the year.
    ''' </summary>
    Public Class IcpTests
        Inherits FacturenExport.NederlandseTest

        Private Shared Function Opgaaf(jaar As Integer) As Venster
            Dim v As New Venster("IcpDeclarationWindow")
            Dim ds As New DatasetICP
            v.Zet("PMdsXbrl", ds) : v.Zet("virtualPMdtICPMeervoudig", ds.virtualPMdtICPMeervoudig) : v.Zet("_opgaafYear", jaar)
            Return v
        End Function

        Private Shared Sub Regel(v As Venster, land As String, nummer As String, leveringen As String, diensten As String, Optional correctie As Date = Nothing)
            Dim dt As DataTable = v.Lees("virtualPMdtICPMeervoudig")
            Dim r As DataRow = dt.NewRow()
            r("GUID") = Guid.NewGuid.ToString : r("CountryCodeISOEC") = land : r("VATIdentificationNumberNational") = nummer
            r("SuppliesAmount") = leveringen : r("ServicesAmount") = diensten : r("SuppliesABCAmount") = "" : r("IsCorrectie") = correctie <> Nothing
            r("Begindatum") = If(correctie <> Nothing, correctie, #4/1/2024#) : r("Einddatum") = If(correctie <> Nothing, correctie.AddMonths(3).AddDays(-1), #6/30/2024#)
            dt.Rows.Add(r)
        End Sub

        ''' <summary>Answers each checkVat request with the given SOAP body (a fault with status 500) and keeps the requests.</summary>
        Private Shared Function Vies(antwoord As Func(Of String, String), verzoeken As List(Of String)) As HttpListener
            Dim l As New HttpListener
            Dim vrij As New Sockets.TcpListener(IPAddress.Loopback, 0)
            vrij.Start() : Dim poort As Integer = CType(vrij.LocalEndpoint, IPEndPoint).Port : vrij.Stop()
            l.Prefixes.Add("http://localhost:" & poort & "/vies/") : l.Start()
            Dim setting = GetType(clsFuncties).Assembly.GetType("FenriRaOmzetbelasting.My.MySettings")
            CType(setting.GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)("FenriRaOmzetbelasting_eu_europa_ec_checkVatService") = "http://localhost:" & poort & "/vies/"
            Threading.Tasks.Task.Run(Sub()
                                         While l.IsListening
                                             Dim c As HttpListenerContext
                                             Try
                                                 c = l.GetContext()
                                             Catch
                                                 Exit While
                                             End Try
                                             Dim verzoek As String = New StreamReader(c.Request.InputStream).ReadToEnd()
                                             verzoeken.Add(verzoek)
                                             Dim body As String = antwoord(verzoek)
                                             If body.Contains("Fault") Then c.Response.StatusCode = 500
                                             Dim b As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & body & "</soap:Body></soap:Envelope>")
                                             c.Response.ContentType = "text/xml; charset=utf-8"
                                             c.Response.OutputStream.Write(b, 0, b.Length) : c.Response.Close()
                                         End While
                                     End Sub)
            Return l
        End Function

        <Fact>
        Public Sub BtwNummerWordtBijViesGecontroleerd()
            Dim verzoeken As New List(Of String)
            Using l = Vies(Function(v) If(v.Contains(">999<"), "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>INVALID_INPUT</faultstring></soap:Fault>",
                "<checkVatResponse xmlns=""urn:ec.europa.eu:taxud:vies:services:checkVat:types""><countryCode>DE</countryCode><vatNumber>123456789</vatNumber>" &
                "<requestDate>2024-05-02</requestDate><valid>true</valid><name>Muster GmbH</name><address>Hauptstr. 1, Berlin</address></checkVatResponse>"), verzoeken)
                Dim v = Opgaaf(2024)
                Dim a As Object() = {"DE", "123456789", False, "", "", "", True}
                Assert.Equal(#5/2/2024#, v.Roep("CheckVat", a))
                Assert.Equal({True, "Muster GmbH", "Hauptstr. 1, Berlin", ""}, a.Skip(2).Take(4))
                Assert.Contains("<countryCode>DE</countryCode><vatNumber>123456789</vatNumber>", verzoeken(0))

                a = {"DE", "999", False, "", "", "", False}
                Assert.Null(v.Roep("CheckVat", a))
                Assert.Equal("INVALID_INPUT: Input van onvolledige (BTW + lidstaat) of onjuiste gegevens.", a(5))
            End Using
        End Sub

        <Fact>
        Public Sub LandcodesEnTotalenVanDeRegels()
            Dim v = Opgaaf(2024)
            v.Roep("InitLandCodesDataTypenEnElementen")
            Assert.Equal({"Griekenland", "Noord-Ierland", ""}, {v.Roep("HaalLand", "EL", "Alpha2"), v.Roep("HaalLand", "XI", "Alpha3"), v.Roep("HaalLand", "NL", "Alpha2")})

            Regel(v, "DE", "123456789", "1000", "") : Regel(v, "BE", "0123456749", "", "500") : Regel(v, "FR", "12345678901", "-200", "", #1/1/2024#)
            v.Lees("lvwICP").Items.Add(v.Lees("virtualPMdtICPMeervoudig").DefaultView(0))
            v.Roep("BerekenTotalenICP")

            Assert.Equal("Aantal icp's (excl correcties): 2", v("txtInfoICPAantal"))
            Assert.Equal("Leveringen: € 1000 | Diensten: € 500 | ABC leveringen: € 0", v("txtInfoICPBedragen"))
            Assert.Contains("Aantal icp correcties: 1" & Environment.NewLine & "Leveringen: € -200", CStr(v.Lees("lvwICP").ToolTip))
        End Sub

        <Fact>
        Public Sub IcpXmlZetCorrectiesInDeEigenPeriode()
            Dim v = Opgaaf(2017)
            Regel(v, "DE", "123456789", "1000", "250") : Regel(v, "FR", "12345678901", "-200", "", #1/1/2016#)
            Dim adt As New AcceptDataTransport(2017)
            adt.MaakAcceptDoc() : adt.Omzetbelastingnummer = "123456782B01"

            v.Roep("MaakAcceptMeervoudig", adt, adt.MaakAcceptCommonDataGroup(#4/1/2017#, #6/30/2017#, True))

            Dim groepen = adt.AcceptDataLink.ChildNodes.Cast(Of XmlElement).ToList
            Dim tekst = Function(g As XmlElement) String.Join(" ", g.GetElementsByTagName("dbarc:dataElement").Cast(Of XmlElement).Select(Function(e) e("dbarc:elementId").InnerText & "=" & e("dbarc:elementValue")?.InnerText))
            Assert.Equal("bd-ob-tuple_IntraCommunitySupplies= bd-ob_CountryCodeISO-EC=DE bd-ob_SuppliesAmount=1000 bd-ob_VATIdentificationNumberNational=123456789 " &
                         "bd-ob-tuple_IntraCommunityServices= bd-ob_CountryCodeISO-EC=DE bd-ob_ServicesAmount=250 bd-ob_VATIdentificationNumberNational=123456789", tekst(groepen(0)))
            Assert.Equal("2016-01-01 2016-03-31", groepen(1)("common:period").InnerText.Insert(10, " "))
            Assert.Contains("bd-ob_CorrectionsSuppliesAmount=-200", tekst(groepen(1)))
        End Sub

        <Fact>
        Public Sub AcceptXmlVan2013NoemtDeContactpersoonEenKeer()
            Dim v = Opgaaf(2013)
            v.Zet("IsIcpVoor2014", True) : v.Zet("IsIcpVoor2015", True)
            v.Vink("chkOpgaafDeclarant", True)
            v.Roep("InitLandCodesDataTypenEnElementen")
            v("txtOpgaafOmzetbelastingnummer") = "123456782B01" : v("txtNameContactSupplierDeclarant") = "Jansen"
            v.Lees("txtOpgaafBegindatum").SelectedDate = #4/1/2013# : v.Lees("txtOpgaafEinddatum").SelectedDate = #6/30/2013#
            Regel(v, "DE", "123456789", "1000", "")

            Assert.True(v.Roep("MaakAcceptXml"))

            Dim xml As String = File.ReadAllText(CStr(v.Lees("sVolledigPadExportXML")))
            File.Delete(CStr(v.Lees("sVolledigPadExportXML")))
            Assert.Equal(1, xml.Split({">Jansen<"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub RegelsBlijvenBewaardBijDeOpgaafVanDeDatabase()
            Dim v = Opgaaf(2024)
            Dim db = v.Db("CREATE TABLE tblICP (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, Tijdvak INT, Aangifteperiode INT, Verzonden BIT, Data TEXT, Opmerking TEXT)",
                          "INSERT INTO tblICP (ID, RelatieID, Jaar, Tijdvak, Aangifteperiode, Verzonden) VALUES (5, 42, 2024, 2, 1, 0)")
            v.Kolommen("tblICP", "ID:int", "Opmerking:varchar", "Data:text")
            Regel(v, "DE", "123456789", "1000", "") : Regel(v, "FR", "12345678901", "-200", "", #1/1/2024#)
            v("txtOpmerking") = "Gecontroleerd"

            v.Roep("OpslaanDataXML", 5)
            Dim terug = Opgaaf(2024)
            terug.Zet("PMdb", db)

            Assert.True(terug.Roep("InlezenDataXML", 5))
            Dim regels As DataTable = terug.Lees("virtualPMdtICPMeervoudig")
            Assert.Equal({"DE 1000 False 30-06-2024", "FR -200 True 31-03-2024"}, regels.Rows.Cast(Of DataRow).Select(Function(r) r("CountryCodeISOEC") & " " & r("SuppliesAmount") & " " & r("IsCorrectie") & " " & CDate(r("Einddatum")).ToString("dd-MM-yyyy")))
            Assert.Equal("Gecontroleerd", db.GetValue("Opmerking", "tblICP", "ID=5"))
        End Sub

        <Fact>
        Public Sub OpgaafZonderRegelsHoudtZijnEigenOpmerking()
            Dim v = Opgaaf(2024)
            Dim db = v.Db("CREATE TABLE tblICP (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, Tijdvak INT, Aangifteperiode INT, Verzonden BIT, Data TEXT, Opmerking TEXT)",
                          "INSERT INTO tblICP (ID, RelatieID, Jaar, Tijdvak, Aangifteperiode, Verzonden, Opmerking) VALUES (6, 42, 2024, 3, 1, 0, 'Nog te controleren')")
            v.Kolommen("tblICP", "ID:int", "Opmerking:varchar", "Data:text")
            ' The remark of the declaration shown before.
            v("txtOpmerking") = "Gecontroleerd"
            Dim dt As New DataTable
            For Each k In {"ID", "Tijdvak", "Aangifteperiode"} : dt.Columns.Add(k, GetType(Integer)) : Next
            dt.Columns.Add("Verzonden", GetType(Boolean)) : dt.Columns.Add("TijdvakOmschrijving") : dt.Columns.Add("Begindatum", GetType(Date)) : dt.Columns.Add("Einddatum", GetType(Date))
            v.Kies("lvwOpgaven", dt.Rows.Add(6, 3, 1, False, "Derde kwartaal", #7/1/2024#, #9/30/2024#))

            v.Roep("ZettenEnInlezenNieuweOpgaaf")

            Assert.Equal({"Nog te controleren", "Nog te controleren"}, {db.GetValue("Opmerking", "tblICP", "ID=6"), v("txtOpmerking")})
        End Sub

        <Fact>
        Public Sub OpgaafDieNietIsOpgeslagenWordtNietVerlaten()
            Dim v = Opgaaf(2024)
            ' A database without tblICP: saving fails.
            v.Db()
            v.Zet("iActieveOpgaaf", 5)
            Regel(v, "DE", "123456789", "1000", "")

            ' The question whether to save is answered with Yes.
            Assert.False(v.Roep("CheckOpslaan"))
        End Sub

        <Fact>
        Public Sub OpmerkingDieNietIsOpgeslagenBlijftEenWijziging()
            Dim v = Opgaaf(2024)
            ' A database without tblICP: saving fails.
            v.Db()
            v.Zet("iActieveOpgaaf", 5)
            v("txtOpmerking") = "Gecontroleerd"

            ' The question whether to save is answered with Yes; the remark stays unsaved, so leaving later asks again.
            Assert.False(v.Roep("CheckOpslaan"))
            Assert.True(v.Roep("CheckZijnErWijzigingen"))
        End Sub

        <Fact>
        Public Sub OpgavenVanHetJaarMetHunTijdvak()
            Dim v = Opgaaf(2024)
            v.Zet("sWaardenKwartaal", "Eerste kwartaal;Tweede kwartaal;Derde kwartaal;Vierde kwartaal") : v.Zet("sWaarden2Maands", "Januari/Februari;April/Mei;Juli/Augustus;Oktober/November")
            v.Zet("viewOpgaven", Activator.CreateInstance(v.Soort.GetField("viewOpgaven", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).FieldType))
            v.Db("CREATE TABLE tblICP (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, Tijdvak INT, Aangifteperiode INT, Verzonden BIT, DatumVerzonden DATETIME, PersoonID INT)",
                 "CREATE TABLE tblPersoneelEigen (PersoonID INT, NaamPersoneel VARCHAR(40))", "INSERT INTO tblPersoneelEigen VALUES (3, 'Jansen')",
                 "INSERT INTO tblICP VALUES (5, 42, 2024, 2, 1, 1, '2024-07-10', 3)", "INSERT INTO tblICP VALUES (6, 42, 2024, 2, 4, 0, NULL, NULL)",
                 "INSERT INTO tblICP VALUES (7, 43, 2024, 1, 1, 0, NULL, NULL)")
            v.Zet("pub_iRelatieID", 42L)

            v.Roep("VulOpgaafLijst", False)

            Dim opgaven As DataTable = v.Lees("PMdtOpgaven")
            Assert.Equal({"5 Tweede kwartaal 01-04-2024 30-06-2024 Jansen", "6 April/Mei 01-04-2024 31-05-2024 -"},
                         opgaven.Rows.Cast(Of DataRow).Select(Function(r) r("ID") & " " & r("TijdvakOmschrijving") & " " & CDate(r("Begindatum")).ToString("dd-MM-yyyy") & " " & CDate(r("Einddatum")).ToString("dd-MM-yyyy") & " " & r("Naam")))
            ' A period that has its declaration already gets no second one.
            Assert.Equal(0L, v.Roep("AanmakenOpgaaf", 2, 1, False))
        End Sub

    End Class

End Namespace
