Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports BRANODEX

Namespace Dossier

    ''' <summary>
    ''' Een venster van het dossier (071) zonder zijn view: WPF draait niet onder Mono, dus het venster wordt gemaakt
    ''' zonder constructor en zijn stappen worden aangeroepen zoals zijn handlers dat doen, met de velden die de
    ''' constructor zet. De database is SQLite over ODBC; het digitaal dossier een tijdelijke map.
    ''' </summary>
    Friend Class DossierVenster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Private ReadOnly Soort As Type
        Friend ReadOnly W As Object
        Friend ReadOnly Map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dd" & Guid.NewGuid.ToString("N"))).FullName
        Friend ReadOnly Db As New DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "dd" & Guid.NewGuid.ToString("N") & ".db"))

        Friend Sub New(venster As String, ParamArray sql As String())
            Soort = GetType(GalmeRen.clsFuncties).Assembly.GetType("GalmeRen." & venster)
            W = FormatterServices.GetUninitializedObject(Soort)
            For Each s As String In sql
                Db.ExecSQL(s)
                If Db.DbError() Then Throw New InvalidOperationException(Db.GetErrorMessages())
            Next
            Dim melding As Object = FormatterServices.GetUninitializedObject(GetType(GalmeRen.clsFuncties).Assembly.GetType("GalmeRen.frmMsgBox"))
            Dim tekst = melding.GetType().GetProperty("txtMsg", Alles)
            tekst.SetValue(melding, Activator.CreateInstance(tekst.PropertyType))
            ' Zonder instellingen geven de klassen die de dossierlocatie lezen Nothing (ConfigService zonder uitzonderingen).
            BRANODEX.Configuration.ConfigService.Current.RaiseException = False
            For Each veld As FieldInfo In Soort.GetFields(Alles)
                If veld.FieldType Is GetType(DataBase) Then veld.SetValue(W, Db)
                If veld.FieldType.Name = "frmMsgBox" Then veld.SetValue(W, melding)
                If veld.FieldType Is GetType(Miscelaneous) Then veld.SetValue(W, New Miscelaneous)
                If veld.FieldType Is GetType(clsDigitaalDossier) Then veld.SetValue(W, New clsDigitaalDossier)
                If veld.FieldType.Name = "ClsDocMakerGeneral" Then veld.SetValue(W, Activator.CreateInstance(veld.FieldType))
            Next
            BRANODEX.Configuration.ConfigService.Current.RaiseException = True
            Zet("priv_sDigDos", Map)
        End Sub

        Friend Sub Zet(veld As String, waarde As Object)
            Soort.GetField(veld, Alles).SetValue(W, waarde)
        End Sub

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return Soort.GetMethod(methode, Alles).Invoke(W, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        Friend Function Waarden(sql As String) As String()
            Dim dt As New DataTable
            Db.GetData(sql, dt)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray()
        End Function

        ''' <summary>
        ''' Mono's ODBC has no schema metadata: the table that TableExists looks up last and the column types
        ''' ("kolom:type") are put in DataBase's cache.
        ''' </summary>
        Friend Sub KenTabel(tabel As String, ParamArray kolommen As String())
            KenTabel(Db, tabel, kolommen)
        End Sub

        Friend Shared Sub KenTabel(db As DataBase, tabel As String, ParamArray kolommen As String())
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            For Each k As String In kolommen
                CType(GetType(DataBase).GetField("htColumnTypes", flags).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(GetType(DataBase).GetField("htColumnSizes", flags).GetValue(Db), Hashtable)(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            GetType(DataBase).GetField("strCurrentTable", flags).SetValue(Db, tabel.ToLower)
        End Sub

        ''' <summary>Het pad zoals de code het bouwt (met backslashes).</summary>
        Friend Function Pad(ParamArray delen As String()) As String
            Return Map & "\" & String.Join("\", delen)
        End Function
    End Class

End Namespace
