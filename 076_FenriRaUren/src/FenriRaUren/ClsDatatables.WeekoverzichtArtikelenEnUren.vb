' Builds summary tables from in-memory DataTables. One method groups rows by a single column and
' totals the numeric columns. The other groups week-overview rows by all their descriptive fields
' and sums the quantities per weekday. Both pass a LINQ result to LINQToDataTable, which lives
' elsewhere in the class, to get a DataTable back. The totalling method catches its own errors and
' returns Nothing, while the weekly grouping has no handler, so its exceptions reach the caller.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Web.Mail


Namespace FenriRaUren
Partial Public Class ClsDatatables

    ''' <summary>
    ''' Works in two passes. First it builds one total row per distinct group value and indexes it
    ''' by its text in a hashtable. Then it walks every source row and adds its values to that total
    ''' row. For example, grouping by "Week" with rows (Week 12, MaAantal 2) and (Week 12, MaAantal
    ''' DBNull) gives one row: Week 12, MaAantal 2.
    ''' </summary>
    Private Function dtLINQTotaliseerAantallen(dt As DataTable, sGroupBy As String) As DataTable
        Dim dtTotalen As New DataTable

        Try
            'Create Columns in new table
            dtTotalen.Columns.Add(sGroupBy & "")
            Dim sColumnGroupBy As String = ""

            For Each column As DataColumn In dt.Columns
                sColumnGroupBy = column.ColumnName.ToString
                ' Every remaining source column becomes a Decimal total, so a text column not
                ' excluded here makes CDec fail later and the method return Nothing.
                If sColumnGroupBy <> sGroupBy AndAlso sColumnGroupBy <> "Werkcode" AndAlso sColumnGroupBy <> "Artikelcode" AndAlso sColumnGroupBy <> "Omschrijving" Then
                    dtTotalen.Columns.Add(sColumnGroupBy, Type.GetType("System.Decimal"))
                End If
            Next
            dtTotalen.AcceptChanges()

            Dim dtFillGroupBy As New DataTable
            ' Yields one row per distinct value of the group column, in a column named GroupSort.
            dtFillGroupBy = Me.LINQToDataTable(From row In dt Group row By GroupSort = row.Field(Of String)(sGroupBy) Into Count() Select New With {GroupSort})

            'Add GroupBys to totaltable
            Dim dictionary As New System.Collections.Hashtable
            For Each dr As DataRow In dtFillGroupBy.Rows
                Dim drNewGroupByRow As DataRow = dtTotalen.NewRow
                drNewGroupByRow(sGroupBy & "") = dr.Item("GroupSort")
                dtTotalen.Rows.Add(drNewGroupByRow)

                ' Add data to the dictionary
                Dim tempString As String = dr.Item("GroupSort").ToString()
                ' A second group value with the same text would fail to add here; the error is
                ' swallowed, so the first row keeps the key and that extra total row stays at
                ' zero.
                Try
                    dictionary.Add(tempString, drNewGroupByRow)
                Catch ex As Exception

                End Try

            Next dr

            'Add totals for number columns
            For Each drFettle As DataRow In dt.Rows
                ' The lookup key is the cell's text, which matches the keys built from GroupSort
                ' above; rows whose text has no key are skipped.
                Dim sGroupBySort As String = drFettle.Item(sGroupBy & "").ToString
                Dim drInsert As DataRow = Nothing
                If dictionary.ContainsKey(sGroupBySort) Then
                    drInsert = dictionary.Item(sGroupBySort)

                    For Each columnTotalen As DataColumn In dtTotalen.Columns
                        For Each column As DataColumn In dt.Columns
                            ' Only columns present in both tables are summed, and the group column
                            ' itself is never added to.
                            If columnTotalen.ColumnName.ToString <> sGroupBy AndAlso columnTotalen.ColumnName.ToString = column.ColumnName.ToString Then
                                If drInsert(columnTotalen.ColumnName & "") Is System.DBNull.Value Then drInsert(columnTotalen.ColumnName & "") = 0
                                ' This writes 0 into the caller's source table, not only into the
                                ' totals.
                                If drFettle(column.ColumnName & "") Is System.DBNull.Value Then drFettle(column.ColumnName & "") = 0
                                ' Running sum: each source row adds its value onto the total row's
                                ' current value.
                                drInsert(columnTotalen.ColumnName & "") = CDec(drInsert(columnTotalen.ColumnName & "")) + CDec(drFettle(column.ColumnName & ""))
                            End If

                        Next column

                    Next columnTotalen

                End If

            Next
            dtTotalen.AcceptChanges()
        Catch ex As Exception
            ' Any failure, such as a non-numeric cell, discards the partial result.
            Return Nothing
        End Try

        Return dtTotalen
    End Function

    ''' <summary>
    ''' Rows that share all 25 key fields collapse into one row with summed day quantities. Field(Of
    ''' Decimal) and Field(Of Short) throw on DBNull, so those columns must be filled; the date
    ''' fields are nullable and may be empty.
    ''' </summary>
    Public Function dtLINQGetWeekoverzichtArtikelenEnUren(ByVal dt As DataTable) As DataTable

        ' TotaalAantal sums each row's seven day values. Two matching rows with Ma 1 and 2 and Di
        ' 0 and 3 give MaAantal 3, DiAantal 3 and TotaalAantal 6.
        Dim results = From t In dt
                      Group By UrenJN = t.Field(Of String)("UrenJN"), UrenDirectJN = t.Field(Of String)("UrenDirectJN"), UrenTekst = t.Field(Of String)("UrenTekst"), Type = t.Field(Of String)("Type"), Jaar = t.Field(Of Short)("Jaar"), Jaarcode = t.Field(Of String)("Jaarcode"), Week = t.Field(Of Short)("Week"), MaDatum = t.Field(Of Date?)("MaDatum"), DiDatum = t.Field(Of Date?)("DiDatum"),
                          WoDatum = t.Field(Of Date?)("WoDatum"), DoDatum = t.Field(Of Date?)("DoDatum"), VrDatum = t.Field(Of Date?)("VrDatum"), ZaDatum = t.Field(Of Date?)("ZaDatum"), ZoDatum = t.Field(Of Date?)("ZoDatum"), AfspraakID = t.Field(Of String)("AfspraakID"), Zoekcode = t.Field(Of String)("Zoekcode"), KlantNr = t.Field(Of String)("KlantNr"), BedrijfsNaam = t.Field(Of String)("BedrijfsNaam"),
                          PersoonIDSort = t.Field(Of String)("PersoonIDSort"), PersoneelsID = t.Field(Of String)("PersoneelsID"), WerkcodeID = t.Field(Of String)("WerkcodeID"), Categorie = t.Field(Of String)("Categorie"), ArtikelID = t.Field(Of String)("ArtikelID"), Omschrijving = t.Field(Of String)("Omschrijving"), Afdeling = t.Field(Of String)("Afdeling")
                      Into MaAantal = Sum(t.Field(Of Decimal)("MaAantal")),
                           DiAantal = Sum(t.Field(Of Decimal)("DiAantal")),
                           WoAantal = Sum(t.Field(Of Decimal)("WoAantal")),
                           DoAantal = Sum(t.Field(Of Decimal)("DoAantal")),
                           VrAantal = Sum(t.Field(Of Decimal)("VrAantal")),
                           ZaAantal = Sum(t.Field(Of Decimal)("ZaAantal")),
                           ZoAantal = Sum(t.Field(Of Decimal)("ZoAantal")),
                           TotaalAantal = Sum(t.Field(Of Decimal)("ZoAantal") + t.Field(Of Decimal)("MaAantal") + t.Field(Of Decimal)("DiAantal") + t.Field(Of Decimal)("WoAantal") + t.Field(Of Decimal)("DoAantal") + t.Field(Of Decimal)("VrAantal") + t.Field(Of Decimal)("ZaAantal"))
                      Select UrenJN, UrenDirectJN, Type, UrenTekst, Jaar, Jaarcode, Week, MaDatum, DiDatum, WoDatum, DoDatum, VrDatum, ZaDatum, ZoDatum, AfspraakID, Zoekcode, KlantNr, BedrijfsNaam, PersoonIDSort, PersoneelsID, WerkcodeID, Categorie, ArtikelID, Omschrijving, Afdeling, MaAantal, DiAantal, WoAantal, DoAantal, VrAantal, ZaAantal, ZoAantal, TotaalAantal

        ' The output columns follow the order of the Select list, not the order of the Group By
        ' keys.
        Return Me.LINQToDataTable(results)

    End Function

End Class
End Namespace
