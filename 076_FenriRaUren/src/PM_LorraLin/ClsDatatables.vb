' Builds per-day summary tables from a detail DataTable by filtering its DefaultView, grouping
' rows on their descriptive columns and summing the Aantal column within each group. Each method
' then hands the grouped query to LINQToDataTable to produce the returned table. The second method
' first rewrites ID values and copies Toelichting notes between rows that share an ID, and only
' then groups the rows. Both methods set a RowFilter on the caller's own DefaultView, so that
' filter remains in place after they return.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports PM_LorraLin.clsfunctions
Imports PM_LorraLin.ClsDatatables


Namespace FenriRaUren
Partial Public Class ClsDatatables

    Public Function dtLINQGetDagoverzichtArtikelen_DKArt2(ByVal dt As DataTable) As DataTable
        ' The filter stays on the passed table's DefaultView after return; ToTable copies only the
        ' rows it lets through.
        dt.DefaultView.RowFilter = "Type='Artikel'"
        ' Rows that agree on every key merge into one, and their Aantal values are added together:
        ' two rows that differ only in Aantal 2 and 3 give one row with 5. A null in any
        ' non-nullable Field, such as Datum, Van or Eenheidsprijs, throws; only Jaarcode may be
        ' null.
        Dim result = From c In dt.DefaultView.ToTable
                     Group c By Datum = c.Field(Of Date)("Datum"), Jaar = c.Field(Of Integer)("Jaar"), Week = c.Field(Of Integer)("Week"), WeekSort = c.Field(Of String)("WeekSort"), Jaarcode = c.Field(Of Integer?)("Jaarcode"), Van = c.Field(Of Date)("Van"), TM = c.Field(Of Date)("TM"), ArtikelCode = c.Field(Of String)("ArtikelCode"), Omschrijving = c.Field(Of String)("Omschrijving"), Zoekcode = c.Field(Of String)("Zoekcode"), KlantNr = c.Field(Of String)("KlantNr"), BedrijfsNaam = c.Field(Of String)("BedrijfsNaam"), NaamPersoneel = c.Field(Of String)("MedewerkerNaam"), PersoneelsID = c.Field(Of String)("PersoneelsID"), Tarief = c.Field(Of Decimal)("Eenheidsprijs") Into Aantal = Sum(c.Field(Of Decimal)("Aantal"))
                     Order By Datum Descending, Jaar Descending, Week Descending
                     Select Datum, Jaar, Week, WeekSort, Jaarcode, Van, TM, ArtikelCode, Omschrijving, KlantNr, Zoekcode, BedrijfsNaam, NaamPersoneel, PersoneelsID, Tarief, Aantal


        Return LINQToDataTable(result)

    End Function

    ''' <summary>
    ''' Mutates dt in place, changing ID and Toelichting values, before grouping. Mode 5 keys notes
    ''' on article rows; any other mode does the same with the roles of ArtikelID and WerkcodeID
    ''' swapped.
    ''' </summary>
    Public Function dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(ByVal dt As DataTable, ByVal MainOrSubOrRegular As Integer, ByVal NOT_MainOrSubOrRegular As Integer) As DataTable
        Dim HT As New Hashtable()
        For Each dr As DataRow In dt.Rows
            If MainOrSubOrRegular = 5 Then
                ' The ID is redirected to BasisregistratieID before the key below is read, so the
                ' rewritten row is looked up under its parent registration.
                If dr("BasisregistratieID") IsNot DBNull.Value AndAlso dr("WerkcodeID") IsNot DBNull.Value Then
                    dr("ID") = dr("BasisregistratieID")
                End If
                If dr("Toelichting") IsNot DBNull.Value AndAlso dr("ArtikelID") IsNot DBNull.Value Then
                    Dim key As String = dr("ID").ToString
                    Try

                        ' A duplicate key throws and is swallowed, so the first row met for each
                        ' ID keeps its place.
                        HT.Add(key, dr)
                    Catch ex As Exception
                    End Try
                End If
            Else
                If dr("BasisregistratieID") IsNot DBNull.Value AndAlso dr("ArtikelID") IsNot DBNull.Value Then
                    dr("ID") = dr("BasisregistratieID")
                End If
                If dr("Toelichting") IsNot DBNull.Value AndAlso dr("WerkcodeID") IsNot DBNull.Value Then
                    Dim key As String = dr("ID").ToString
                    Try

                        HT.Add(key, dr)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next

        ' Commits the ID rewrites, so the rows report no pending changes before the next pass.
        dt.AcceptChanges()

        ' Example in mode 5: a row with WerkcodeID, ID 3 and BasisregistratieID 10 became ID 10.
        ' An article row with ID 10 and Toelichting "x" is the one stored under key "10". That
        ' first row has no ArtikelID, so it receives "x".
        For Each dr As DataRow In dt.Rows
            Dim key As String = dr("ID").ToString
            Dim dr2 As DataRow = Nothing
            If HT.ContainsKey(key) Then
                dr2 = CType(HT.Item(key), DataRow)
                If MainOrSubOrRegular = 5 Then
                    If dr2("Toelichting") IsNot DBNull.Value AndAlso dr("ArtikelID") Is DBNull.Value Then
                        dr("Toelichting") = dr2("Toelichting").ToString
                    End If
                Else
                    If dr2("Toelichting") IsNot DBNull.Value AndAlso dr("WerkcodeID") Is DBNull.Value Then
                        dr("Toelichting") = dr2("Toelichting").ToString
                    End If
                End If
            End If
        Next

        dt.AcceptChanges()

        If MainOrSubOrRegular = 5 Then
            ' With MainOrSubOrRegular 5 and NOT_MainOrSubOrRegular 2, this gives "(Type='Artikel'
            ' OR MainOrSubOrRegular=5) AND MainOrSubOrRegular<>2".
            dt.DefaultView.RowFilter = "(Type='Artikel' OR MainOrSubOrRegular=" & MainOrSubOrRegular & ") AND MainOrSubOrRegular<>" & NOT_MainOrSubOrRegular
        Else
            dt.DefaultView.RowFilter = "(Type<>'Artikel' OR MainOrSubOrRegular=" & MainOrSubOrRegular & ") AND MainOrSubOrRegular<>" & NOT_MainOrSubOrRegular
        End If
        ' Field(Of Integer)("ID") throws if ID is null. Tarief is a grouping key, so differing
        ' prices stay separate rows.
        Dim result = From c In dt.DefaultView.ToTable
                     Group c By ID = c.Field(Of Integer)("ID").ToString, BasisregistratieID = c.Field(Of Integer?)("BasisregistratieID"), Datum = c.Field(Of Date)("Datum"), Jaar = c.Field(Of Integer)("Jaar"), Week = c.Field(Of Integer)("Week"), WeekSort = c.Field(Of String)("WeekSort"), Jaarcode = c.Field(Of Integer?)("Jaarcode"), Van = c.Field(Of Date)("Van"), TM = c.Field(Of Date)("TM"), ArtikelCode = c.Field(Of String)("ArtikelCode"), WerkcodeID = c.Field(Of String)("WerkcodeID"), Toelichting = c.Field(Of String)("Toelichting"), Omschrijving = c.Field(Of String)("Omschrijving"), Zoekcode = c.Field(Of String)("Zoekcode"), KlantNr = c.Field(Of String)("KlantNr"), BedrijfsNaam = c.Field(Of String)("BedrijfsNaam"), NaamPersoneel = c.Field(Of String)("MedewerkerNaam"), PersoneelsID = c.Field(Of String)("PersoneelsID"), Tarief = c.Field(Of Decimal)("Eenheidsprijs") Into Aantal = Sum(c.Field(Of Decimal)("Aantal"))
                     Order By Datum Descending, Jaar Descending, Week Descending
                     Select ID, BasisregistratieID, Datum, Jaar, Week, WeekSort, Jaarcode, Van, TM, ArtikelCode, WerkcodeID, Omschrijving, Toelichting, KlantNr, Zoekcode, BedrijfsNaam, NaamPersoneel, PersoneelsID, Aantal, Tarief


        ' Toelichting is a grouping key, so rows with equal other keys but different notes stay
        ' separate rows.
        Return LINQToDataTable(result)


    End Function

End Class

End Namespace
