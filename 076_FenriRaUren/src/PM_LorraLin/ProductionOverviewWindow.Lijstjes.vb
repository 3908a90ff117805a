' Fills the window's filter combo boxes (person, report year from/to, agreement, article code
' from/to) from the rows in _productionData. Each method uses LINQ to group the rows by the
' combo's key columns, sorted ascending. The result becomes a DataTable through LINQToDataTable
' and is bound as the combo's DataContext with no item selected. An empty result clears the
' DataContext, and any exception is caught and dropped, so that combo keeps whatever it had
' before. Each from/to pair gets two separate tables built from the same query.
Imports PM.DomainModel
Imports PM.BusinessLogic
Imports System.Data.OleDb
Imports System.Windows
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Windows.Input
Imports System.Windows.Controls.Primitives
Imports System.Windows.Controls
Imports Microsoft.Reporting.WinForms
Imports PM.Extensions

Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window


    Private Sub VulMedewerkerLijstje()
        Try
            Dim dt As New DataTable
            ' Grouping on MedewerkerID, PersoneelsId and MedewerkerNaam gives one row for each
            ' distinct combination. AvgWhatever averages the group's own MedewerkerID, so it
            ' always equals the key: a group with ID 7 gives 7.
            Dim qMedewerkers As Object = From v In _productionData
                 Where v.Field(Of Integer?)("MedewerkerID").HasValue
                 Group v By MedewerkerID = v.Field(Of Integer?)("MedewerkerID"), PersoneelsId = v.Field(Of String)("Medewerker"), NaamPersoneel = v.Field(Of String)("MedewerkerNaam") Into AvgWhatever = Average(v.Field(Of Integer)("MedewerkerID"))
                 Order By PersoneelsId
                 Select New With {Key MedewerkerID, Key PersoneelsId, Key NaamPersoneel, Key AvgWhatever}
            dt = LINQToDataTable(qMedewerkers)

            ' When pub_bAfdelingshoofdProductieoverzichten is True, only people who also appear in
            ' PMdtPersoneelProductieoverzichten stay in the list.
            If dt.Rows.Count > 0 AndAlso pub_bAfdelingshoofdProductieoverzichten = True Then
                ' Walks from the last row down, so a row removed by Delete does not shift the
                ' indexes still to be visited.
                For ji = dt.Rows.Count - 1 To 0 Step -1
                    Dim ZoekRecord = dt.Rows(ji)
                    Dim sPersoneelId = ZoekRecord("PersoneelsId").ToString
                    ' Single quotes are doubled to fit the DataTable filter syntax, so an id of
                    ' AB'C becomes the filter PersoneelsId='AB''C'.
                    Dim r() = PMdtPersoneelProductieoverzichten.Select("PersoneelsId='" & sPersoneelId.Replace("'", "''") & "'")
                    If r.Length = 0 Then
                        ZoekRecord.Delete()
                    End If
                Next
            End If

            ' The count is taken after the removals, so if no person survives the filter the combo
            ' is cleared.
            If dt.Rows.Count > 0 Then
                cmbPersoonFilter.DataContext = dt
                ' A DataColumn's ToString returns its name, so the selected value is the
                ' MedewerkerID of the chosen row.
                cmbPersoonFilter.SelectedValuePath = dt.Columns("MedewerkerID").ToString
                cmbPersoonFilter.SelectedIndex = -1
            Else
                cmbPersoonFilter.DataContext = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub VulVerslagJaarLijstjes()
        Try
            Dim dtVerslagJaarVan As New DataTable
            Dim dtVerslagJaarTot As New DataTable

            ' Gives one row for each distinct Jaarcode and leaves out rows with no Jaarcode.
            ' AvgWhatever again equals the Jaarcode itself.
            Dim qVerslagJaren As Object = From v In _productionData
                               Where v.Field(Of Integer?)("Jaarcode").HasValue
                               Group v By Jaarcode = v.Field(Of Integer?)("Jaarcode") Into AvgWhatever = Average(v.Field(Of Integer)("Jaarcode"))
                              Order By Jaarcode
                              Select New With {Key Jaarcode, Key AvgWhatever}

            ' The query is enumerated again for each call, so the Van and Tot combos get separate
            ' tables with the same rows and don't share a bound source.
            dtVerslagJaarVan = LINQToDataTable(qVerslagJaren)

            dtVerslagJaarTot = LINQToDataTable(qVerslagJaren)

            If dtVerslagJaarVan.Rows.Count > 0 Then
                cmbVerslagjaarVan.DataContext = dtVerslagJaarVan
                cmbVerslagjaarVan.DisplayMemberPath = dtVerslagJaarVan.Columns("Jaarcode").ToString
                cmbVerslagjaarVan.SelectedValuePath = dtVerslagJaarVan.Columns("Jaarcode").ToString
                cmbVerslagjaarVan.SelectedIndex = -1

                cmbVerslagjaarTot.DataContext = dtVerslagJaarTot
                cmbVerslagjaarTot.DisplayMemberPath = dtVerslagJaarTot.Columns("Jaarcode").ToString
                cmbVerslagjaarTot.SelectedValuePath = dtVerslagJaarTot.Columns("Jaarcode").ToString
                cmbVerslagjaarTot.SelectedIndex = -1

            Else
                cmbVerslagjaarVan.DataContext = Nothing
                cmbVerslagjaarTot.DataContext = Nothing

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub VulAfspraakLijstje()
        Try
            Dim dt As New DataTable
            Dim qAfspraken As Object = From v In _productionData
                        Where v.Field(Of Integer?)("AfspraakID").HasValue AndAlso CType(v.Field(Of Integer?)("AfspraakID"), Boolean?)
                        Group v By AfspraakNaam = v.Field(Of String)("AfspraakNaam"), AfspraakID = v.Field(Of Integer?)("AfspraakID") Into AvgWhatever = Average(v.Field(Of Integer)("AfspraakID"))
                            Order By AfspraakNaam
                            Select New With {Key AfspraakID, Key AfspraakNaam, Key AvgWhatever}
            dt = LINQToDataTable(qAfspraken)

            If dt.Rows.Count > 0 Then
                cmbAfspraak.DataContext = dt
                cmbAfspraak.DisplayMemberPath = dt.Columns("AfspraakNaam").ToString
                cmbAfspraak.SelectedValuePath = dt.Columns("AfspraakID").ToString
                cmbAfspraak.SelectedIndex = -1
            Else
                cmbAfspraak.DataContext = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub VulArtikelcodeLijstjes()
        Try
            Dim dtArtikelcodeVan As New DataTable
            Dim dtArtikelcodedeTot As New DataTable

            Dim qArtikelcodes As Object = From v In _productionData
                        Where v.Field(Of String)("Artikelcode") IsNot Nothing
                        Group v By Code = v.Field(Of String)("Artikelcode"), Omschrijving = v.Field(Of String)("ArtikelOmschrijving") Into AvgWhatever = Average(If(v.Field(Of Integer?)("MedewerkerID"), 0))
                        Order By Code
                        Select New With {Key Code, Key Omschrijving, Key AvgWhatever}

            dtArtikelcodeVan = LINQToDataTable(qArtikelcodes)

            dtArtikelcodedeTot = LINQToDataTable(qArtikelcodes)

            ' Only the Van table's count is checked; both tables come from the same query over the
            ' same rows, so their counts match.
            If dtArtikelcodeVan.Rows.Count > 0 Then
                cmbArtikelcodeVan.DataContext = dtArtikelcodeVan
                ' Selecting an entry yields its Code column as the combo's SelectedValue.
                cmbArtikelcodeVan.SelectedValuePath = dtArtikelcodeVan.Columns("Code").ToString
                cmbArtikelcodeVan.SelectedIndex = -1

                cmbArtikelcodeTot.DataContext = dtArtikelcodedeTot
                cmbArtikelcodeTot.SelectedValuePath = dtArtikelcodedeTot.Columns("Code").ToString
                cmbArtikelcodeTot.SelectedIndex = -1
            Else
                cmbArtikelcodeVan.DataContext = Nothing
                cmbArtikelcodeTot.DataContext = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
