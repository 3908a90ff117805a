Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports System.Threading
Imports BRANODEX
Imports FenriRaFacturenExport

Namespace FacturenExport

    ''' <summary>
    ''' InvoiceExportWindow without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor (the PresentationFramework stand-in names its control types) and its steps are called as its
    ''' handlers call them, with the fields that the selection and the settings tab set. Its database is SQLite over
    ''' ODBC, holding the default ledgers and the tables a step reads.
    ''' </summary>
    Friend Class ExportVenster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Private Shared ReadOnly Soort As Type = GetType(clsFuncties).Assembly.GetType("FenriRaFacturenExport.InvoiceExportWindow")
        Private ReadOnly w As Object = FormatterServices.GetUninitializedObject(Soort)
        Friend ReadOnly Map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fe" & Guid.NewGuid.ToString("N"))).FullName
        Friend ReadOnly Db As New DataBase("Driver=SQLite3;Database=" & Path.Combine(Map, "pm.db"))

        Friend Sub New(pakket As FinancieelPakket, ParamArray sql As String())
            For Each s As String In {"CREATE TABLE tblGrbOmzet (Omzet_id VARCHAR(10), Omschrijving VARCHAR(40), [Default] INT)",
                                     "CREATE TABLE tblGrbBTWs (BTW_id VARCHAR(10), Omschrijving VARCHAR(40), [Default] INT)",
                                     "CREATE TABLE tblGrbDeb (Deb_id VARCHAR(10), Omschrijving VARCHAR(40), [Default] INT)",
                                     "INSERT INTO tblGrbOmzet VALUES ('8000', 'Omzet', 1)", "INSERT INTO tblGrbBTWs VALUES ('1500', 'BTW', 1)",
                                     "INSERT INTO tblGrbDeb VALUES ('1300', 'Debiteuren', 1)"}.Concat(sql)
                Db.ExecSQL(s)
            Next
            Dim virtueel As New DataTable
            virtueel.Columns.Add("Factuurnummer")
            Zet("PMmisc", New Miscelaneous) : Zet("PMdb", Db) : Zet("virtualPMdtFacturen", virtueel)
            Zet("PMfuncties", FormatterServices.GetUninitializedObject(GetType(clsFuncties)))
            Zet("iFinPakket", CLng(pakket)) : Zet("iFinPakketDb", CLng(pakket)) : Zet("iOmrekenfactorFactuur", 1)
            Zet("iMaxLengteOmschrijving", 250) : Zet("cBTWCode", "") : Zet("sAantalPerioden", "12") : Zet("iVervaltermijn", 14)
        End Sub

        Friend Sub Zet(veld As String, waarde As Object)
            Soort.GetField(veld, Alles).SetValue(w, waarde)
        End Sub

        Friend Function Lees(veld As String) As Object
            Return Soort.GetField(veld, Alles).GetValue(w)
        End Function

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return Soort.GetMethod(methode, Alles).Invoke(w, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>Mono's ODBC has no schema metadata, so the column types DataBase looks up are put in its cache.</summary>
        Friend Sub KenKolommen(tabel As String, ParamArray kolommen As String())
            Dim soortDb As Type = GetType(DataBase)
            For Each k As String In kolommen
                CType(soortDb.GetField("htColumnTypes", Alles).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(soortDb.GetField("htColumnSizes", Alles).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            soortDb.GetField("strCurrentTable", Alles).SetValue(Db, tabel.ToLower)
        End Sub

        ''' <summary>
        ''' The tables that VullenPMdtExport reads from tblExportCalcKop/Sub, for invoice lines given as
        ''' {factuurnummer, "dd-MM-yyyy", klantnummer, zoekcode, bedrijfsnaam, omschrijving, netto, btw-tarief, omzetgrootboek}
        ''' (a blank ledger stays NULL), and the BTW codes "V" &amp; tarief of DataCollectionForExport.
        ''' </summary>
        Friend Sub Facturen(ParamArray regels As Object()())
            Dim export As New DataTable, btw As New DataTable, omzetBtw As New DataTable, omzet As New DataTable, btwGrb As New DataTable, codes As New DataTable
            For Each k As String In ("LeegVeld RelatieID Bedrijfsnaam TelNr1 TelNr2 FaxNr Email1 Email2 Adres Postcode Plaats Land FactuurAdres FactuurPostcode FactuurPlaats " &
                    "FactuurLand BedrijfsnaamExport FactuurAdresExport FactuurPostcodePlaatsLandExport Zoekcode ZoekcodeExport Factuurnummer Factuurdatum FactuurdatumExport " &
                    "Klantnummer KopNetto KopBTW KopBruto KopBrutoExport KopBTWExport KopNettoExport KopGrootboekOmzet KopGrootboekBTW KopGrootboekDebiteuren " &
                    "KopGrootboekOmzetOmschrijving KopGrootboekBTWOmschrijving KopGrootboekDebiteurenOmschrijving SubNetto SubBTW SubBruto SubNettoExport SubBTWExport " &
                    "SubBrutoExport BTWTarief SubGrootboekOmzet SubGrootboekBTW SubOmschrijving SubOmschrijvingExport Dagboekcode Dagboeknummer KopOmschrijving " &
                    "Administratiecode Importeur Boekjaar Boekperiode VervaldatumFactuur VervaldatumFactuurExport KopIncasso Storno Aantal Debiteurnummer Valutacode Koers " &
                    "Regelnummer BTWCode").Split(" "c)
                export.Columns.Add(k, If("KopNetto KopBTW KopBruto SubNetto SubBTW SubBruto BTWTarief".Split(" "c).Contains(k), GetType(Decimal), GetType(Object)))
            Next
            Kolommen(btw, "Factuurnummer BTWTarief SomBTW SomNetto SomNettoExport SomBTWExport BTWCode BTWGrootboek")
            Kolommen(omzetBtw, "Factuurnummer BTWTarief GrbNrOmzet SomBruto SomNetto SomBedragExport Dagboekcode Boekingcode BTWCode")
            Kolommen(omzet, "Factuurnummer Factuurdatum Klantnummer Grootboeknummer SomNetto SomBedragExport FactuurdatumExport Dagboeknummer Boekingcode")
            Kolommen(btwGrb, "Factuurnummer Factuurdatum Klantnummer Grootboeknummer SomBTW SomNetto SomBedragExport SomBedragExport2 FactuurdatumExport Dagboeknummer Boekingcode")
            Kolommen(codes, "Percentage Code BTWGrootboek")
            Dim btwVan = Function(x As Object()) Math.Round(CDec(x(6)) * CDec(x(7)) / 100, 2)
            Dim grbVan = Function(x As Object()) If(x(8) = "", "8000", x(8))
            For Each r As Object() In regels
                Dim kop = regels.Where(Function(x) x(0) = r(0)).ToArray
                Dim kopNetto As Decimal = kop.Sum(Function(x) CDec(x(6))), kopBtw As Decimal = kop.Sum(btwVan)
                export.Rows.Add("", 100 + export.Rows.Count, r(4), "", "", "", "-", "-", "-", "", "", "", "-", "", "", "", "-", "-", "-", r(3), "-", r(0), r(1), "-",
                                r(2), kopNetto, kopBtw, kopNetto + kopBtw, "-", "-", "-", DBNull.Value, "-", DBNull.Value, "-", "-", "-", r(6), btwVan(r), r(6) + btwVan(r),
                                "-", "-", "-", r(7), If(r(8) = "", DBNull.Value, r(8)), "1500", r(5), "-", "-", "-", "-", "-", "-", "-", "-", r(1), "-", "N", "N", 0, r(2), "EUR", 1, "-", "-")
                If codes.Select("Percentage=" & CDec(r(7)).ToString(CultureInfo.InvariantCulture)).Length = 0 Then codes.Rows.Add(r(7), "V" & CInt(r(7)), "")
            Next
            ' Grouped as the SQL groups them: per invoice and rate, per invoice, ledger and rate, per invoice and ledger.
            For Each g In regels.GroupBy(Function(x) (x(0), CDec(x(7))))
                btw.Rows.Add(g.Key.Item1, g.Key.Item2, g.Sum(btwVan), g.Sum(Function(x) CDec(x(6))), "-", "-", "-", "-")
            Next
            For Each g In regels.GroupBy(Function(x) (x(0), grbVan(x), CDec(x(7))))
                omzetBtw.Rows.Add(g.Key.Item1, g.Key.Item3, g.Key.Item2, g.Sum(Function(x) CDec(x(6)) + btwVan(x)), g.Sum(Function(x) CDec(x(6))), "-", "-", "-", "-")
            Next
            For Each g In regels.GroupBy(Function(x) (x(0), grbVan(x)))
                omzet.Rows.Add(g.Key.Item1, Datum(g.First), g.First()(2), g.Key.Item2, g.Sum(Function(x) CDec(x(6))), "-", "-", "-", "-")
            Next
            For Each g In regels.GroupBy(Function(x) x(0))
                btwGrb.Rows.Add(g.Key, Datum(g.First), g.First()(2), "1500", g.Sum(btwVan), g.Sum(Function(x) CDec(x(6))), "-", "-", "-", "-", "-")
            Next
            Zet("PMdtExport", export) : Zet("PMdtGroupedByBTWCode", btw) : Zet("PMdtGroupedByOmzetGrootboekEnBTWCode", omzetBtw)
            Zet("PMdtGroupedByOmzetGrootboek", omzet) : Zet("PMdtGroupedByBTWGrootboek", btwGrb) : Zet("PMdtBTWCodes", codes)
        End Sub

        Private Shared Function Datum(regel As Object()) As Date
            Return Date.ParseExact(regel(1), "dd-MM-yyyy", CultureInfo.InvariantCulture)
        End Function

        Private Shared Sub Kolommen(tabel As DataTable, namen As String)
            For Each k As String In namen.Split(" "c)
                tabel.Columns.Add(k, GetType(Object))
            Next
        End Sub

    End Class

    ''' <summary>Each test runs in Dutch, the program's culture (dd-MM-yyyy, decimal comma), which is restored after it.</summary>
    Public MustInherit Class NederlandseTest
        Implements IDisposable
        Private ReadOnly vorige As CultureInfo = Thread.CurrentThread.CurrentCulture

        Protected Sub New()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = vorige
        End Sub
    End Class

End Namespace
