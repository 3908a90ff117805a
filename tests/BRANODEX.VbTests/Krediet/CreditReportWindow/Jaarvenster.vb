Imports System.IO
Imports BRANODEX
Imports FenriRaKrediet

Namespace Krediet.Vensters2015en2016

    ''' <summary>
    ''' A year window of 012 without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor, its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore), and its DataSet,
    ''' tables and helpers are those its field initializers give.
    ''' </summary>
    Friend Class Jaarvenster
        Inherits Jaarvensterbasis
        Friend ReadOnly Map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "kr" & Guid.NewGuid.ToString("N"))).FullName

        Friend Sub New(naam As String, jaar As Integer)
            MyBase.New(naam)
            Dim ds = CType(Activator.CreateInstance(Soort.Assembly.GetType("FenriRaKrediet.DataSetKredietrapportage" & jaar)), DataSet)
            Zet("PMdsXbrl", ds)
            For Each dt As DataTable In ds.Tables
                Zet(dt.TableName, dt)
            Next
            Zet("PMfuncties", New clsFuncties(jaar)) : Zet("PMmisc", New Miscelaneous) : Zet("iRapportageJaar", jaar) : Zet("sXbrlDatum", "yyyy-MM-dd")
            Zet("sAlgemeen", "Algemene gegevens") : Zet("sBalans", "Balans") : Zet("sTekstCheckData", "")
        End Sub

        ''' <summary>SQLite over ODBC with a table tblXbrlRapportage that holds report 7, as the window's database (field veld).</summary>
        Friend Function Db(veld As String) As DataBase
            Dim d As New DataBase("Driver=SQLite3;Database=" & Path.Combine(Map, "pm.db"))
            d.ExecSQL("CREATE TABLE tblXbrlRapportage (RapportID INT, Data TEXT, VorigePeriodeOpnemen BIT, Gecontroleerd BIT)")
            d.ExecSQL("INSERT INTO tblXbrlRapportage (RapportID) VALUES (7)")
            ' Mono's ODBC has no schema metadata, so the column types DataBase looks up are put in its cache.
            Dim t As Type = GetType(DataBase)
            For Each k In {"RapportID:int", "Data:text", "VorigePeriodeOpnemen:bit", "Gecontroleerd:bit"}
                CType(t.GetField("htColumnTypes", Alles).GetValue(d), Hashtable)("tblXbrlRapportage." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(t.GetField("htColumnSizes", Alles).GetValue(d), Hashtable)("tblXbrlRapportage." & k.Split(":"c)(0)) = 0
            Next
            t.GetField("strCurrentTable", Alles).SetValue(d, "tblxbrlrapportage")
            Zet(veld, d)
            Return d
        End Function

        ''' <summary>Row i of a table of the year's DataSet, made when it is not there.</summary>
        Friend Function Rij(tabel As String, Optional i As Integer = 0) As DataRow
            Dim dt = CType(Lees("virtualPMdt" & tabel), DataTable)
            While dt.Rows.Count <= i
                dt.Rows.Add(dt.NewRow())
            End While
            Return dt.Rows(i)
        End Function


    End Class

End Namespace
