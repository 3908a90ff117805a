' Builds weekly hour summaries by grouping DataTable rows with LINQ and turning each grouped query
' back into a DataTable through LINQToDataTable. Two functions sum the seven per-day quantity
' columns (Ma to Zo) over rows whose ArtikelID is "-": one per direct/indirect flag and text, the
' other into a single grand-total row. The third keeps rows where UrenJN is True and totals
' UrenAantal per year, week, period, work code and description. The functions share no state, but
' the third leaves a row filter on the caller's table view.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Data
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Windows.MessageBox
Imports System.Math
Imports BRANODEX

Imports PM.PMDataObjects
Imports PM.PMDataObjects.ServicesDAL
Namespace FenriRaUren
Partial Public Class ClsDatatables

    ''' <summary>
    ''' Each distinct UrenDirectJN plus UrenTekst pair becomes one row. TotaalAantal adds the seven
    ''' days per row and then sums over the group, so it equals the sum of the day columns. Example:
    ''' rows with Ma 4, Di 3 and Ma 2 give MaAantal 6, DiAantal 3 and TotaalAantal 9.
    ''' </summary>
    Function dtLINQGetWeekTotalenUrenDirectIndirect(ByVal dt As DataTable) As DataTable

        ' Field(Of Decimal) cannot hold DBNull, so every day column of the matching rows must be
        ' filled.
        Dim query = (From v In dt
                     Where v.Field(Of String)("ArtikelID") = "-"
                     Group v By UrenDirectJN = v.Field(Of String)("UrenDirectJN"), UrenTekst = v.Field(Of String)("UrenTekst") Into
                     MaAantal = Sum(v.Field(Of Decimal)("MaAantal")),
                     DiAantal = Sum(v.Field(Of Decimal)("DiAantal")),
                     WoAantal = Sum(v.Field(Of Decimal)("WoAantal")),
                     DoAantal = Sum(v.Field(Of Decimal)("DoAantal")),
                     VrAantal = Sum(v.Field(Of Decimal)("VrAantal")),
                     ZaAantal = Sum(v.Field(Of Decimal)("ZaAantal")),
                     ZoAantal = Sum(v.Field(Of Decimal)("ZoAantal")),
                     TotaalAantal = Sum(v.Field(Of Decimal)("ZoAantal") + v.Field(Of Decimal)("MaAantal") + v.Field(Of Decimal)("DiAantal") + v.Field(Of Decimal)("WoAantal") + v.Field(Of Decimal)("DoAantal") + v.Field(Of Decimal)("VrAantal") + v.Field(Of Decimal)("ZaAantal"))
                     Select
                     UrenDirectJN,
                     UrenTekst,
                     MaAantal,
                     DiAantal,
                     WoAantal,
                     DoAantal,
                     VrAantal,
                     ZaAantal,
                     ZoAantal,
                     TotaalAantal)

        Return LINQToDataTable(query)
    End Function

    Function dtLINQGetWeekTotalenUrenAlles(ByVal dt As DataTable) As DataTable

        ' Grouping on a constant key puts every matching row into one group, so the result has a
        ' single row labelled with the fixed text, or no rows when no ArtikelID equals "-".
        Dim query = (From v In dt
                     Where v.Field(Of String)("ArtikelID") = "-"
                     Group By UrenTekst = "Totaal alle uren deze week" Into
                     MaAantal = Sum(v.Field(Of Decimal)("MaAantal")),
                     DiAantal = Sum(v.Field(Of Decimal)("DiAantal")),
                     WoAantal = Sum(v.Field(Of Decimal)("WoAantal")),
                     DoAantal = Sum(v.Field(Of Decimal)("DoAantal")),
                     VrAantal = Sum(v.Field(Of Decimal)("VrAantal")),
                     ZaAantal = Sum(v.Field(Of Decimal)("ZaAantal")),
                     ZoAantal = Sum(v.Field(Of Decimal)("ZoAantal")),
                     TotaalAantal = Sum(v.Field(Of Decimal)("ZoAantal") + v.Field(Of Decimal)("MaAantal") + v.Field(Of Decimal)("DiAantal") + v.Field(Of Decimal)("WoAantal") + v.Field(Of Decimal)("DoAantal") + v.Field(Of Decimal)("VrAantal") + v.Field(Of Decimal)("ZaAantal"))
                     Select
                     UrenTekst,
                     MaAantal,
                     DiAantal,
                     WoAantal,
                     DoAantal,
                     VrAantal,
                     ZaAantal,
                     ZoAantal,
                     TotaalAantal)

        Return LINQToDataTable(query)
    End Function

    Function dtLINQGetWeekoverzichtUren_WAlgU1(ByVal dt As DataTable) As DataTable

        ' The filter is set on the passed table's own DefaultView, so the caller sees it
        ' afterwards; ToTable then copies only the visible rows.
        dt.DefaultView.RowFilter = "UrenJN=True"

        ' Sorted by Jaar descending, then Werkcode ascending, then Week descending, so the newest
        ' year comes first and, within a work code, the latest week.
        Dim query = (From v In dt.DefaultView.ToTable
                                 Group v By Jaar = v.Field(Of Integer)("Jaar"), Week = v.Field(Of Integer)("Week"), Van = v.Field(Of Date)("Van"), TM = v.Field(Of Date)("TM"), Werkcode = v.Field(Of String)("WerkcodeID"), Omschrijving = v.Field(Of String)("Omschrijving") Into
                                 WerkUrenTotaal = Sum(v.Field(Of Decimal)("UrenAantal"))).OrderByDescending(Function(v) v.Jaar).ThenBy(Function(v) v.Werkcode).ThenByDescending(Function(v) v.Week)

        ' The projection keeps the same seven fields and the order set by the query above.
        Dim query_temp = (From v In query
                 Select New With {
                 v.Jaar,
                 v.Week,
                 v.Van,
                 v.TM,
                 v.Werkcode,
                 v.Omschrijving,
                 v.WerkUrenTotaal
                 })

        Return LINQToDataTable(query_temp)

    End Function


End Class
End Namespace
