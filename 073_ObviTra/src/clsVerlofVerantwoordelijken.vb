' Builds a plain List of person ID and name pairs for choosing a responsible person, from a single
' UNION query that is run at construction. The query takes staff who are active today, plus anyone
' named in VerlofVerantw or as an Afdelingshoofd who is not in that active set. Because List does
' not notify, bound views do not see later additions.
Imports BRANODEX.Configuration

Public Class clsListVerlofVerantwoordelijken
    Inherits List(Of VerlofVerantwoordelijken)
    Private PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        Dim dDay As Date = Date.Today
        Dim sDate As String = PMFuncties.sGetQueryDatumString(dDay)
        ' The date text has no zero padding; for day 5 of month 3 it becomes "3-5-Y" under
        ' MM-DD-YYYY, and "5-3-Y" otherwise.
        If App.pub_sDatumSyntax = "MM-DD-YYYY" Then
            sDate = dDay.Month.ToString & "-" & dDay.Day.ToString & "-" & dDay.Year.ToString
        Else
            sDate = dDay.Day.ToString & "-" & dDay.Month.ToString & "-" & dDay.Year.ToString
        End If

        ' The first SELECT picks active staff: not yet out of service after today, not deceased,
        ' with a PersoneelsId, and not the Admin login. The second adds VerlofVerantw targets, and
        ' the third adds Afdelingshoofd targets, each only if not already active. UNION removes
        ' duplicate pairs. Result columns take the first SELECT's names, which is why the loop can
        ' read PersoonID for all three parts. The same sDate and filter appear three times and
        ' must stay identical.
        Dim sSQL As String = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel" &
            " FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & sDate & "') AND (DatumOverlijden Is Null) AND (PersoneelsId Is Not Null AND Inlognaam<>'Admin')" &
            " UNION SELECT tblPersoneelEigen.VerlofVerantw, tblPersoneelEigen_2.NaamPersoneel FROM tblPersoneelEigen INNER JOIN tblPersoneelEigen AS tblPersoneelEigen_2 ON tblPersoneelEigen.VerlofVerantw=tblPersoneelEigen_2.PersoonID" &
            " WHERE tblPersoneelEigen.VerlofVerantw Not In (SELECT tblPersoneelEigen.PersoonID FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & sDate & "') AND (DatumOverlijden Is Null) AND (PersoneelsId Is Not Null AND Inlognaam<>'Admin'))" &
            " GROUP BY tblPersoneelEigen.VerlofVerantw, tblPersoneelEigen_2.NaamPersoneel" &
            " UNION SELECT tblAfdelingen.Afdelingshoofd, tblPersoneelEigen_2.NaamPersoneel FROM tblAfdelingen INNER JOIN tblPersoneelEigen AS tblPersoneelEigen_2 ON tblAfdelingen.Afdelingshoofd=tblPersoneelEigen_2.PersoonID " &
            "WHERE tblAfdelingen.Afdelingshoofd Not In (SELECT tblPersoneelEigen.PersoonID FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & sDate & "') AND (DatumOverlijden Is Null) AND (PersoneelsId Is Not Null AND Inlognaam<>'Admin'))" &
            " GROUP BY tblAfdelingen.Afdelingshoofd, tblPersoneelEigen_2.NaamPersoneel" &
            " ORDER BY NaamPersoneel"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' Rows arrive already sorted by NaamPersoneel, because the ORDER BY applies to the
            ' whole union.
            Add(New VerlofVerantwoordelijken(row("PersoonID").ToString, row("NaamPersoneel").ToString))
        Next row
    End Sub

End Class

Public Class VerlofVerantwoordelijken
    Private _VerantwoordelijkeID As String
    Private _VerantwoordelijkeNaam As String

    ''' <summary>
    ''' The ID parameter and property carry an i prefix but hold a String, as read from PersoonID.
    ''' </summary>
    Public Sub New(iID As String, sNaam As String)
        _VerantwoordelijkeID = iID
        _VerantwoordelijkeNaam = sNaam
    End Sub

    Public Property iVerantwoordelijkeID As String
        Get
            Return _VerantwoordelijkeID
        End Get
        Set(ByVal value As String)
            _VerantwoordelijkeID = value
        End Set
    End Property
    Public Property sVerantwoordelijkeNaam As String
        Get
            Return _VerantwoordelijkeNaam
        End Get
        Set(ByVal value As String)
            _VerantwoordelijkeNaam = value
        End Set
    End Property
End Class
