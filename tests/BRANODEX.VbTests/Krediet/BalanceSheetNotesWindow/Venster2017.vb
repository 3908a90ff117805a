Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports BRANODEX
Imports FenriRaKrediet

Namespace Krediet.Jaar2017

    ''' <summary>
    ''' BalanceSheetNotesWindow (the credit report of 2017) without its view: WPF does not run under Mono, so the window
    ''' is made without its constructor, its controls are the WPF stand-ins (stubs/PresentationFramework,
    ''' PresentationCore), each named as the field its Connect fills, and its DataSet and texts are those its field
    ''' initializers give. Its steps are called as its handlers call them; its database is SQLite over ODBC.
    ''' </summary>
    Friend Class Venster2017
        Inherits Jaarvensterbasis
        Implements IDisposable
        Friend ReadOnly Ds As New DataSetKredietrapportage2017
        Friend ReadOnly Map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "kr" & Guid.NewGuid.ToString("N"))).FullName
        Private ReadOnly cultuur As CultureInfo = Thread.CurrentThread.CurrentCulture
        Private mDb As DataBase

        Friend Sub New()
            MyBase.New("BalanceSheetNotesWindow")
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            For Each f As FieldInfo In Soort.GetFields(Alles)
                If f.Name.StartsWith("virtualPMdt") Then f.SetValue(W, Ds.Tables(f.Name))
            Next
            ' What the field initializers of the window would have made.
            Zet("PMdsXbrl", Ds) : Zet("PMmisc", New Miscelaneous) : Zet("PMfuncties", New clsFuncties(2017)) : Zet("iRapportageJaar", 2017)
            Zet("sAlgemeen", "Algemene gegevens") : Zet("sBalans", "Balans") : Zet("sWenv", "Winst-en-verliesrekening")
            Zet("sToelichtingBalans", "Toelichting op de balans") : Zet("sOverigeToelichtingen", "Overige toelichtingen")
            Zet("sBerichtsoort", "kredietklein") : Zet("sFormaatDatum", "dd-MM-yyyy") : Zet("sXbrlDatum", "yyyy-MM-dd")
            Zet("sBestandsnaamSBRManager", "BRANODEX-SBRManager.exe") : Zet("bVerzonden", True) : Zet("bVorigePeriodeOpnemen", True)
        End Sub

        ''' <summary>SQLite over ODBC with the given tables, as the window's PMdb.</summary>
        Friend Function Db(ParamArray sql As String()) As DataBase
            mDb = New DataBase("Driver=SQLite3;Database=" & Path.Combine(Map, "pm.db"))
            For Each s As String In sql
                mDb.ExecSQL(s)
            Next
            Zet("PMdb", mDb)
            Return mDb
        End Function

        ''' <summary>Mono's ODBC has no schema metadata, so the column types DataBase looks up are put in its cache.</summary>
        Friend Sub Kolommen(tabel As String, ParamArray kolommen As String())
            Dim t As Type = GetType(DataBase)
            For Each k As String In kolommen
                CType(t.GetField("htColumnTypes", Alles).GetValue(mDb), Hashtable)(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(t.GetField("htColumnSizes", Alles).GetValue(mDb), Hashtable)(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            t.GetField("strCurrentTable", Alles).SetValue(mDb, tabel.ToLower)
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
