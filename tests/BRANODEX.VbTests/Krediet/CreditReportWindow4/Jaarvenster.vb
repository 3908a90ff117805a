Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports FenriRaKrediet

Namespace Krediet.Vensters2011en2012

    ''' <summary>
    ''' A year window of 012 without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor and its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore), each named as
    ''' the field the view's Connect fills. The constructor then runs on it for the field initializers (DataSet, tables,
    ''' texts) and stops where InitializeComponent loads the view; the element list of the year gets the given elements.
    ''' </summary>
    Friend Class Jaarvenster
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Friend ReadOnly Soort As Type
        Friend ReadOnly W As Object

        Friend Sub New(naam As String, jaar As Integer)
            Soort = GetType(clsFuncties).Assembly.GetType("FenriRaKrediet." & naam)
            W = FormatterServices.GetUninitializedObject(Soort)
            For Each f As FieldInfo In Soort.GetFields(Alles)
                Dim t As Type = f.FieldType
                If t.GetProperty("Name") Is Nothing OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing OrElse t Is Soort Then Continue For
                Dim c As Object
                Try
                    c = Activator.CreateInstance(t)
                Catch ex As Exception
                    c = FormatterServices.GetUninitializedObject(t)
                End Try
                t.GetProperty("Name").SetValue(c, f.Name.TrimStart("_"c))
                f.SetValue(W, c)
            Next
            Try
                Soort.GetConstructor(Type.EmptyTypes).Invoke(W, Nothing)
            Catch ex As TargetInvocationException
            End Try
            Dim fu As New clsFuncties(jaar)
            fu.PMdtElementen = New DataTable
            For Each k In {"ID", "RechtsvormID", "JaarrekeningTypeID", "GrondslagTypeID", "DataType", "Omschrijving", "Prefix", "Subcodes"}
                fu.PMdtElementen.Columns.Add(k)
            Next
            Zet("PMfuncties", fu)
        End Sub

        ''' <summary>An element of the taxonomy year: ID, RechtsvormID, JaarrekeningTypeID, GrondslagTypeID.</summary>
        Friend Sub Element(ParamArray w As Object())
            CType(Lees("PMfuncties"), clsFuncties).PMdtElementen.Rows.Add(w)
        End Sub

        ''' <summary>Row i of a table of the year's DataSet, made when it is not there.</summary>
        Friend Function Rij(tabel As String, Optional i As Integer = 0) As DataRow
            Dim dt = CType(Lees("virtualPMdt" & tabel), DataTable)
            While dt.Rows.Count <= i
                dt.Rows.Add(dt.NewRow())
            End While
            Return dt.Rows(i)
        End Function

        Friend Sub Zet(veld As String, waarde As Object)
            Dim p As PropertyInfo = Soort.GetProperty(veld, Alles)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(W, waarde) Else Soort.GetField(veld, Alles).SetValue(W, waarde)
        End Sub

        Friend Function Lees(veld As String) As Object
            Dim f As FieldInfo = If(Soort.GetField(veld, Alles), Soort.GetField("_" & veld, Alles))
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

        ''' <summary>The data rows of each datagroup of the XML for the banks, as "code=value".</summary>
        Friend Shared Function Datagroepen(doc As Xml.XmlDocument) As List(Of String())
            Return doc.SelectNodes("//*[local-name()='DataGroup']").Cast(Of Xml.XmlNode).Select(Function(g) g.SelectNodes("*[local-name()='DataRow']").Cast(Of Xml.XmlNode).
                Select(Function(r) r.ChildNodes(0).InnerText & "=" & r.ChildNodes(2).InnerText).ToArray()).ToList()
        End Function

        ''' <summary>The Text of a text box or combo box of the window.</summary>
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
    End Class

End Namespace
