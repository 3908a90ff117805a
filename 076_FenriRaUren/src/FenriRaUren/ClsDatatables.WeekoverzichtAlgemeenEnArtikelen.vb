' Builds weekly summary tables for reports from a caller-supplied DataTable. Each function filters
' the table's DefaultView, copies the visible rows with ToTable, groups them with LINQ and turns
' the result into a new DataTable through LINQToDataTable. Two functions total the hours and
' amounts per year and week. The third totals article quantities per week, customer, employee and
' price.
Imports FenriRaUren.FlameNaarReportDataSetTableAdapters
Imports System.Data.SqlClient

Namespace FenriRaUren

Partial Public Class ClsDatatables

    Function dtLINQGetWeekoverzichtUren_WAlgU2(ByVal dt As DataTable) As DataTable

        ' The filter is set on the caller's own DefaultView and stays there after return,
        ' replacing any earlier filter. ToTable then copies only the rows it lets through.
        dt.DefaultView.RowFilter = "UrenJN=True"

        'Queries
        Dim query = From row In dt.DefaultView.ToTable
                    Group row By Jaar = row.Field(Of Integer)("Jaar"), WeekSort = row.Field(Of String)("WeekSort")
                    Into UrenDirect = Sum(row.Field(Of Decimal)("UrenDirectAantal")),
                         UrenIndirect = Sum(row.Field(Of Decimal)("UrenIndirectAantal")),
                         WerkUrenTotaal = Sum(row.Field(Of Decimal)("UrenAantal")),
                         Tarief = Sum(row.Field(Of Decimal)("UrenDirectAantal") * row.Field(Of Decimal)("Eenheidsprijs"))
                    Order By Jaar Descending, WeekSort Descending
                    Select Jaar, WeekSort, UrenDirect, UrenIndirect, WerkUrenTotaal, Tarief

        Dim dtMedewerkeroverzichtGedrageerdeUrenHeader As DataTable = LINQToDataTable(query)
        dtMedewerkeroverzichtGedrageerdeUrenHeader = RoundValues(dtMedewerkeroverzichtGedrageerdeUrenHeader, "Tarief")

        Return dtMedewerkeroverzichtGedrageerdeUrenHeader


    End Function

    Function dtLINQGetWeekoverzichtUren_WAlgU3(ByVal dt As DataTable) As DataTable

        dt.DefaultView.RowFilter = "UrenJN=True"


        'Queries
        Dim query = From row In dt.DefaultView.ToTable
                    Group row By Jaar = row.Field(Of Integer)("Jaar"), WeekSort = row.Field(Of String)("WeekSort")
                    Into UrenDirect = Sum(row.Field(Of Decimal)("UrenDirectAantal") * 40),
                         UrenIndirect = Sum(row.Field(Of Decimal)("UrenIndirectAantal")),
                         WerkUrenTotaal = Sum(row.Field(Of Decimal)("UrenAantal")),
                         Tarief = Sum(row.Field(Of Decimal)("UrenDirectAantal") * row.Field(Of Decimal)("Eenheidsprijs"))
                    Order By Jaar Descending, WeekSort Descending
                    Select Jaar, WeekSort, UrenDirect, UrenIndirect, WerkUrenTotaal, Tarief

        Dim dtMedewerkeroverzichtGedrageerdeUrenHeader As DataTable = LINQToDataTable(query)

        For Each r As DataRow In dtMedewerkeroverzichtGedrageerdeUrenHeader.Rows
            ' Math.Round defaults to round-half-to-even, so a Decimal 12.345 becomes 12.34, not
            ' 12.35.
            r("Tarief") = Math.Round(r.Item("Tarief"), 2)
        Next r
        ' Marks the rounding edits as accepted, so the rows report Unchanged instead of Modified.
        dtMedewerkeroverzichtGedrageerdeUrenHeader.AcceptChanges()

        Return dtMedewerkeroverzichtGedrageerdeUrenHeader


    End Function

    Function dtLINQGetWeekoverzichtUren_WKArt1(ByVal dt As DataTable) As DataTable

        ' Keeps only article rows. The hours flag used by the other two functions plays no part
        ' here.
        dt.DefaultView.RowFilter = "Type='Artikel'"


        'Queries
        Dim query = From row In dt.DefaultView.ToTable
                    Group row By Jaar = row.Field(Of Integer)("Jaar"),
                                 Week = row.Field(Of Integer)("Week"),
                                 WeekSort = row.Field(Of String)("WeekSort"),
                                 Jaarcode = row.Field(Of Integer?)("Jaarcode"),
                                 Van = row.Field(Of Date)("Van"),
                                 TM = row.Field(Of Date)("TM"),
                                 ArtikelCode = row.Field(Of String)("ArtikelCode"),
                                 Omschrijving = row.Field(Of String)("Omschrijving"),
                                 Zoekcode = row.Field(Of String)("Zoekcode"),
                                 KlantNr = row.Field(Of String)("KlantNr"),
                                 BedrijfsNaam = row.Field(Of String)("BedrijfsNaam"),
                                 NaamPersoneel = row.Field(Of String)("MedewerkerNaam"),
                                 PersoneelsID = row.Field(Of String)("PersoneelsID"),
                                 Tarief = row.Field(Of Decimal)("Eenheidsprijs")
                    Into Aantal = Sum(row.Field(Of Decimal)("Aantal"))
                    Order By Jaar Descending, Week Descending
                    Select Jaar, Week, WeekSort, Jaarcode, Van, TM, ArtikelCode, Omschrijving, KlantNr, Zoekcode,
                           BedrijfsNaam, NaamPersoneel, PersoneelsID, Tarief, Aantal

        Dim dtMedewerkeroverzichtMaterialen As DataTable = LINQToDataTable(query)

        Return dtMedewerkeroverzichtMaterialen

    End Function

End Class
End Namespace
