Imports System.Reflection
Imports FenriRaKrediet

Namespace Krediet.Vensters2011en2012

    ''' <summary>
    ''' A year window of 012 without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor and its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore), each named as
    ''' the field the view's Connect fills. The constructor then runs on it for the field initializers (DataSet, tables,
    ''' texts) and stops where InitializeComponent loads the view; the element list is the year's shipped one.
    ''' </summary>
    Friend Class Jaarvenster
        Inherits Jaarvensterbasis

        Friend Sub New(naam As String, jaar As Integer)
            MyBase.New(naam)
            Try
                Soort.GetConstructor(Type.EmptyTypes).Invoke(W, Nothing)
            Catch ex As TargetInvocationException
            End Try
            Zet("PMfuncties", New clsFuncties(jaar))
        End Sub

        ''' <summary>The element of the year's element list with the given ID.</summary>
        Friend Function Element(id As String) As DataRow
            Return CType(Lees("PMfuncties"), clsFuncties).PMdtElementen.Select("ID='" & id & "'").Single()
        End Function

        ''' <summary>Row i of a table of the year's DataSet, made when it is not there.</summary>
        Friend Function Rij(tabel As String, Optional i As Integer = 0) As DataRow
            Dim dt = CType(Lees("virtualPMdt" & tabel), DataTable)
            While dt.Rows.Count <= i
                dt.Rows.Add(dt.NewRow())
            End While
            Return dt.Rows(i)
        End Function



        ''' <summary>The data rows of each datagroup of the XML for the banks, as "code=value".</summary>
        Friend Shared Function Datagroepen(doc As Xml.XmlDocument) As List(Of String())
            Return doc.SelectNodes("//*[local-name()='DataGroup']").Cast(Of Xml.XmlNode).Select(Function(g) g.SelectNodes("*[local-name()='DataRow']").Cast(Of Xml.XmlNode).
                Select(Function(r) r.ChildNodes(0).InnerText & "=" & r.ChildNodes(2).InnerText).ToArray()).ToList()
        End Function

    End Class

End Namespace
