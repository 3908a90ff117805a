Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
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
        Implements IDisposable
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
        Friend ReadOnly Soort As Type
        Friend ReadOnly W As Object
        Friend ReadOnly Ds As DataSet
        Private ReadOnly cultuur As CultureInfo = Thread.CurrentThread.CurrentCulture

        Friend Sub New(klasse As String, jaar As Integer)
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Soort = GetType(clsFuncties).Assembly.GetType("FenriRaKrediet." & klasse)
            W = FormatterServices.GetUninitializedObject(Soort)
            Ds = CType(Activator.CreateInstance(GetType(clsFuncties).Assembly.GetType("FenriRaKrediet.DataSetKredietrapportage" & jaar)), DataSet)
            For Each f As FieldInfo In Soort.GetFields(Alles)
                Dim t As Type = f.FieldType
                If f.Name.StartsWith("virtualPMdt") Then
                    f.SetValue(W, Ds.Tables(f.Name))
                ElseIf t.GetProperty("Name") IsNot Nothing AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                    Dim c As Object
                    Try
                        c = Activator.CreateInstance(t)
                    Catch ex As Exception
                        ' Controls of BRANODEX whose constructor needs WPF are made without it.
                        c = FormatterServices.GetUninitializedObject(t)
                    End Try
                    t.GetProperty("Name").SetValue(c, f.Name.TrimStart("_"c))
                    f.SetValue(W, c)
                End If
            Next
            ' What the field initializers and the constructor of the window would have set (the same in 2009 and 2010).
            Zet("PMdsXbrl", Ds) : Zet("PMmisc", New Miscelaneous) : Zet("PMfuncties", New clsFuncties(jaar)) : Zet("iRapportageJaar", jaar)
            Zet("sXbrlDatum", "yyyy-MM-dd") : Zet("bVorigePeriodeOpnemen", True) : Zet("sCurrency", "EUR")
            Zet("sAlgemeen", "Algemene gegevens") : Zet("sBalans", "Balans")
            Zet("sEntitySchemeURL", "http://www.bank.nl/bank-id") : Zet("sScenarioElementName", "bank-sc:bankScenario")
            Zet("sScenarioElementValueVastgesteld", "Vastgesteld")
            For Each n In {"DataBridge", "DataSource", "DataGroup", "DataRow", "ScenarioElement", "AccountCode", "AccountName", "AccountValue", "Finalize"}
                Zet("s" & n(0) & n.Substring(1).ToLower, "dbsx:" & n)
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

        Friend Sub Zet(veld As String, waarde As Object)
            Dim p As PropertyInfo = Soort.GetProperty(veld, Alles)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(W, waarde) Else Soort.GetField(veld, Alles).SetValue(W, waarde)
        End Sub

        Friend Function Lees(veld As String) As Object
            Return If(Soort.GetField(veld, Alles), Soort.GetField("_" & veld, Alles)).GetValue(W)
        End Function

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return Soort.GetMethod(methode, Alles).Invoke(W, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>The Text of a text box or text block of the window.</summary>
        Default Friend Property Tekst(naam As String) As String
            Get
                Dim c As Object = Lees(naam)
                Return CStr(c.GetType().GetProperty("Text").GetValue(c))
            End Get
            Set(waarde As String)
                Dim c As Object = Lees(naam)
                c.GetType().GetProperty("Text").SetValue(c, waarde)
            End Set
        End Property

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
