Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports BRANODEX

Namespace Voortgang

    ''' <summary>
    ''' A window of the progress program without its view: WPF does not run under Mono, so the window is made without
    ''' its constructor (the PresentationFramework stand-in names its control types) and its steps are called as the
    ''' window calls them, with the fields they read. Its database is SQLite over ODBC, holding the tables a step reads.
    ''' </summary>
    Friend Class Venster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Private ReadOnly soort As Type
        Private ReadOnly w As Object
        Friend ReadOnly Db As New DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "voortgang" & Guid.NewGuid.ToString("N") & ".db"))

        Friend Sub New(naam As String, ParamArray sql As String())
            soort = GetType(FenriRaVoortgang.App).Assembly.GetType("FenriRaVoortgang." & naam)
            w = FormatterServices.GetUninitializedObject(soort)
            For Each s As String In sql
                Db.ExecSQL(s)
            Next
        End Sub

        ''' <summary>A field; a control of the view (WithEvents) through its backing field.</summary>
        Private Function Veld(naam As String) As FieldInfo
            Return If(soort.GetField(naam, Alles), soort.GetField("_" & naam, Alles))
        End Function

        Friend Sub Zet(naam As String, waarde As Object)
            Veld(naam).SetValue(w, waarde)
        End Sub

        ''' <summary>Puts a control of the field's own type in the field, made without its constructor as the window is.</summary>
        Friend Function Nieuw(naam As String) As Object
            Dim control As Object = FormatterServices.GetUninitializedObject(Veld(naam).FieldType)
            Zet(naam, control)
            Return control
        End Function

        ''' <summary>Calls a step; a ByRef argument comes back in args.</summary>
        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return soort.GetMethod(methode, Alles).Invoke(w, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>Mono's ODBC has no schema metadata: the columns that UpdateRecords checks are put in DataBase's cache.</summary>
        Friend Sub KenTabel(tabel As String, ParamArray kolommen As String())
            For Each k As String In kolommen
                CType(GetType(DataBase).GetField("htColumnTypes", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(GetType(DataBase).GetField("htColumnSizes", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            GetType(DataBase).GetField("strCurrentTable", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Db, tabel.ToLower)
        End Sub

    End Class

End Namespace
