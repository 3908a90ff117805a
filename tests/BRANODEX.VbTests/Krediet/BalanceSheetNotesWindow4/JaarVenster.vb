Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports BRANODEX
Imports FenriRaKrediet

Namespace Krediet.Jaar2009

    ''' <summary>
    ''' A year window of 2009 or 2010 without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor, its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore), each named as its
    ''' field, and its DataSet and texts are those its field initializers give. Its steps are called as its handlers call
    ''' them; its database is SQLite over ODBC.
    ''' </summary>
    Friend Class JaarVenster
        Inherits Jaarvensterbasis
        Implements IDisposable
        Friend ReadOnly Ds As DataSet
        Private ReadOnly cultuur As CultureInfo = Thread.CurrentThread.CurrentCulture

        Friend Sub New(klasse As String, jaar As Integer)
            MyBase.New(klasse)
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Ds = CType(Activator.CreateInstance(GetType(clsFuncties).Assembly.GetType("FenriRaKrediet.DataSetKredietrapportage" & jaar)), DataSet)
            For Each f As FieldInfo In Soort.GetFields(Alles)
                If f.Name.StartsWith("virtualPMdt") Then f.SetValue(W, Ds.Tables(f.Name))
            Next
            ' What the field initializers and the constructor of the window would have set (the same in 2009 and 2010).
            Zet("PMdsXbrl", Ds) : Zet("PMmisc", New Miscelaneous) : Zet("PMfuncties", New clsFuncties(jaar)) : Zet("iRapportageJaar", jaar)
            Zet("sXbrlDatum", "yyyy-MM-dd") : Zet("bVorigePeriodeOpnemen", True) : Zet("sCurrency", "EUR")
            Zet("sAlgemeen", "Algemene gegevens") : Zet("sBalans", "Balans")
            Zet("sEntitySchemeURL", "http://www.bank.nl/bank-id") : Zet("sScenarioElementName", "bank-sc:bankScenario")
            Zet("sScenarioElementValueVastgesteld", "Vastgesteld")
            For Each n In {"DataBridge", "DataSource", "DataGroup", "DataRow", "ScenarioElement", "AccountCode", "AccountName", "AccountValue", "Finalize"}
                Soort.GetField("s" & n, Alles Or BindingFlags.IgnoreCase).SetValue(W, "dbsx:" & n)
            Next
            Zet("sPrefixDatabridge", "dbsx") : Zet("sXsiURL", "http://www.w3.org/2001/XMLSchema-instance")
            Zet("sCommonURL", "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd")
            Zet("sDatabridgeURL", "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd")
            Zet("sSchemeURL", "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd")
        End Sub

        ''' <summary>SQLite over ODBC with the given tables, as the window's PMdb.</summary>
        Friend Sub Db(ParamArray sql As String())
            Dim mDb As New DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".db"))
            Array.ForEach(sql, Sub(s) mDb.ExecSQL(s))
            ' Mono's ODBC has no schema metadata, so Accountancy's check for table systeem is answered from DataBase's cache.
            GetType(DataBase).GetField("strCurrentTable", Alles).SetValue(mDb, "systeem")
            Zet("PMdb", mDb)
        End Sub

        ''' <summary>A row with the given column=value pairs, added to the table.</summary>
        Friend Shared Function NieuweRij(t As DataTable, ParamArray waarden As String()) As DataRow
            Dim r As DataRow = t.NewRow()
            For Each w As String In waarden
                r(w.Split("="c)(0)) = w.Substring(w.IndexOf("="c) + 1)
            Next
            t.Rows.Add(r)
            Return r
        End Function

        ''' <summary>Row 0 of a table of the report, made when missing.</summary>
        Friend Function Rij(tabel As String) As DataRow
            Dim t As DataTable = Ds.Tables("virtualPMdt" & tabel)
            If t.Rows.Count = 0 Then t.Rows.Add(t.NewRow())
            Return t.Rows(0)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = cultuur
        End Sub

    End Class

End Namespace
