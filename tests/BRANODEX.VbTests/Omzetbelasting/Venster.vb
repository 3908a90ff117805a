Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports BRANODEX
Imports FenriRaOmzetbelasting

Namespace Omzetbelasting

    ''' <summary>
    ''' VatReturnWindow or IcpDeclarationWindow without its view: WPF does not run under Mono, so the window is made
    ''' without its constructor and its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore),
    ''' each named as the field the window's Connect fills. Its steps are called as its handlers call them. Its database
    ''' is SQLite over ODBC.
    ''' </summary>
    Friend Class Venster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Friend ReadOnly Soort As Type
        Friend ReadOnly W As Object
        Friend ReadOnly Map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ob" & Guid.NewGuid.ToString("N"))).FullName
        Private mDb As DataBase

        Friend Sub New(naam As String)
            Soort = GetType(clsFuncties).Assembly.GetType("FenriRaOmzetbelasting." & naam)
            W = FormatterServices.GetUninitializedObject(Soort)
            For Each f As FieldInfo In Soort.GetFields(Alles)
                Dim t As Type = f.FieldType
                If t.GetProperty("Name") Is Nothing OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing OrElse t Is Soort Then Continue For
                ' Controls of BRANODEX whose constructor needs WPF are made without it.
                Dim c As Object
                Try
                    c = Activator.CreateInstance(t)
                Catch ex As Exception
                    c = FormatterServices.GetUninitializedObject(t)
                End Try
                t.GetProperty("Name").SetValue(c, f.Name.TrimStart("_"c))
                f.SetValue(W, c)
            Next
            ' What the field initializers of the windows would have made.
            For Each n As String In {"PMmisc", "PMfuncties", "PMdtDataTypen", "PMdtElementen", "PMdtLandCodes"}
                Dim f As FieldInfo = Soort.GetField(n, Alles)
                If f IsNot Nothing Then f.SetValue(W, Activator.CreateInstance(f.FieldType))
            Next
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

        Friend Sub Zet(veld As String, waarde As Object)
            Dim p As PropertyInfo = Soort.GetProperty(veld, Alles)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(W, waarde) Else Soort.GetField(veld, Alles).SetValue(W, waarde)
        End Sub

        Friend Function Lees(veld As String) As Object
            Dim f As FieldInfo = Soort.GetField(veld, Alles)
            If f Is Nothing Then f = Soort.GetField("_" & veld, Alles)
            If f IsNot Nothing Then Return f.GetValue(W)
            Return Soort.GetProperty(veld, Alles).GetValue(W)
        End Function

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return Soort.GetMethod(methode, Alles).Invoke(W, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>The Text of a text box or text block of the window; Tekst(naam, waarde) sets it.</summary>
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

        Friend Sub Vink(naam As String, waarde As Boolean)
            Dim c As Object = Lees(naam)
            c.GetType().GetProperty("IsChecked").SetValue(c, CType(waarde, Boolean?))
        End Sub

        ''' <summary>Puts the row in the list and selects it, as a click in the window's list does.</summary>
        Friend Sub Kies(lijst As String, rij As DataRow)
            Dim l As Object = Lees(lijst)
            Dim i As Integer = l.Items.Add(rij.Table.DefaultView(rij.Table.Rows.IndexOf(rij)))
            l.SelectedIndex = i
        End Sub

        ''' <summary>The rates, period names and formats the window's fields start with.</summary>
        Friend Sub Startwaarden()
            Zet("iAlgemeenTarief19", 0.19) : Zet("iAlgemeenTarief21", 0.21) : Zet("dVanafdatum21", New Date(2012, 10, 1))
            Zet("iGereduceerdTarief6", 0.06) : Zet("iGereduceerdTarief9", 0.09) : Zet("dVanafdatum9", New Date(2019, 1, 1))
            Zet("sWaardenMaand", "Januari;Februari;Maart;April;Mei;Juni;Juli;Augustus;September;Oktober;November;December")
            Zet("sWaardenKwartaal", "Eerste kwartaal;Tweede kwartaal;Derde kwartaal;Vierde kwartaal")
        End Sub

    End Class

End Namespace
