Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports BRANODEX

Namespace Uren

    ''' <summary>
    ''' A window (or class) of the hours program without its view: WPF does not run under Mono, so it is made without its
    ''' constructor and its steps are called as the program calls them, with the fields they read; a control is the
    ''' PresentationFramework stand-in of the field's type. Its database is SQLite over ODBC, with the tables a step reads.
    ''' </summary>
    Friend Class Venster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Private ReadOnly soort As Type
        Friend ReadOnly W As Object
        Friend ReadOnly Db As New DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "uren" & Guid.NewGuid.ToString("N") & ".db"))

        Friend Sub New(naam As String, ParamArray sql As String())
            soort = GetType(FenriRaUren.App).Assembly.GetType(naam)
            W = FormatterServices.GetUninitializedObject(soort)
            For Each s As String In sql
                Db.ExecSQL(s)
            Next
        End Sub

        ''' <summary>Sets a field (a WithEvents field through its backing field); without a value, a new control of its type.</summary>
        Friend Function Zet(veld As String, Optional waarde As Object = Nothing) As Object
            Dim f As FieldInfo = If(soort.GetField("_" & veld, Alles), soort.GetField(veld, Alles))
            If waarde Is Nothing Then waarde = Activator.CreateInstance(f.FieldType)
            f.SetValue(W, waarde)
            Return waarde
        End Function

        ''' <summary>Points the settings' ODBC connection (read where the program asks for the date syntax) at this database.</summary>
        Friend Sub AlsInstelling()
            Dim config As Type = Type.GetType("BRANODEX.Configuration.ConfigService, BRANODEX.Configuration")
            config.GetField("_odbcConnectionString", Alles).SetValue(config.GetProperty("Current").GetValue(Nothing), Db.ConnectionString)
        End Sub

        ''' <summary>Gives the database the column types of a table, as a server's schema would (the SQLite driver gives none).</summary>
        Friend Sub KenKolommen(tabel As String, ParamArray kolommen As String())
            Dim typen As Hashtable = GetType(DataBase).GetField("htColumnTypes", Alles).GetValue(Db)
            Dim maten As Hashtable = GetType(DataBase).GetField("htColumnSizes", Alles).GetValue(Db)
            For Each k As String In kolommen
                typen(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                maten(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            GetType(DataBase).GetField("strCurrentTable", Alles).SetValue(Db, tabel.ToLower())
        End Sub

        ''' <summary>Sets a shared setting of the program (App) that the step reads.</summary>
        Friend Shared Sub ZetApp(eigenschap As String, waarde As Object)
            GetType(FenriRaUren.App).GetProperty(eigenschap).SetValue(Nothing, waarde)
        End Sub

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return soort.GetMethod(methode, Alles).Invoke(W, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>A table from "Name:type" columns (s text, i integer, m decimal, d date) and its rows.</summary>
        Friend Shared Function Tabel(kolommen As String, ParamArray rijen As Object()()) As DataTable
            Dim dt As New DataTable
            For Each k As String In kolommen.Split(" "c)
                Dim p As String() = k.Split(":"c)
                dt.Columns.Add(p(0), If(p(1) = "i", GetType(Integer), If(p(1) = "m", GetType(Decimal), If(p(1) = "d", GetType(Date), GetType(String)))))
            Next
            For Each r As Object() In rijen
                dt.Rows.Add(r)
            Next
            Return dt
        End Function

    End Class

End Namespace
