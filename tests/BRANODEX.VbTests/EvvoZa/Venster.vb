Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports BRANODEX

Namespace EvvoZaTests

    ''' <summary>
    ''' A window of the audit plan (078) without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor, gets the fields its constructor sets (the controls as PresentationFramework stand-ins) and its steps
    ''' are called as its handlers call them. Its database is SQLite over ODBC.
    ''' </summary>
    Friend Class Venster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Private ReadOnly soort As Type
        Friend ReadOnly W As Object
        Private ReadOnly bestand As String = "Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "ap" & Guid.NewGuid.ToString("N") & ".db")
        Friend ReadOnly Db As New DataBase(bestand)

        Friend Sub New(naam As String, ParamArray sql As String())
            soort = GetType(Global.EvvoZa.App).Assembly.GetType("EvvoZa." & naam)
            W = FormatterServices.GetUninitializedObject(soort)
            ' WAL: PMdb2 reads while PMdb writes, each on its own connection, as on the server.
            For Each s As String In {"PRAGMA journal_mode=WAL"}.Concat(sql)
                Db.ExecSQL(s)
                If Db.DbError() Then Throw New InvalidOperationException(Db.GetErrorMessages())
            Next
            For Each veld As FieldInfo In soort.GetFields(Alles)
                Dim t As Type = veld.FieldType
                If t Is GetType(DataBase) Then
                    veld.SetValue(W, If(veld.Name.EndsWith("2"), New DataBase(bestand), Db))
                ElseIf t Is GetType(Miscelaneous) OrElse t Is GetType(DataTable) OrElse t Is GetType(Global.EvvoZa.ClsFuncties) Then
                    veld.SetValue(W, Activator.CreateInstance(t))
                ElseIf {"System.Windows.Controls", "BRANODEX.Controls", "SortableWPFGridView"}.Contains(t.Namespace) OrElse t Is GetType(Global.BRANODEX.DatePicker) Then
                    veld.SetValue(W, FormatterServices.GetUninitializedObject(t))
                End If
            Next
        End Sub

        Default Friend Property Veld(naam As String) As Object
            Get
                Return soort.GetField(naam, Alles).GetValue(W)
            End Get
            Set(waarde As Object)
                soort.GetField(naam, Alles).SetValue(W, waarde)
            End Set
        End Property

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return soort.GetMethod(methode, Alles).Invoke(W, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        Friend Function Waarden(sql As String) As String()
            Dim dt As New DataTable
            Db.GetData(sql, dt)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
        End Function

        ''' <summary>Mono's ODBC has no schema metadata: the columns that UpdateRecords checks are put in DataBase's cache.</summary>
        Friend Sub KenTabel(tabel As String, ParamArray kolommen As String())
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            For Each k As String In kolommen
                CType(GetType(DataBase).GetField("htColumnTypes", flags).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(GetType(DataBase).GetField("htColumnSizes", flags).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            GetType(DataBase).GetField("strCurrentTable", flags).SetValue(Db, tabel.ToLower)
        End Sub
    End Class

End Namespace
