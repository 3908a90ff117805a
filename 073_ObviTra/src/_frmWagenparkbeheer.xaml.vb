' Saves the fleet window's edited vehicle rows and their period rows to SQL Server, and builds the
' single-vehicle and yearly reports from the report query. The vehicle save first calls the period
' save and continues only when no period changes are left pending, so period rows always reach the
' database before vehicle rows. Both saves walk the pending changes of their DataTable, send the
' updatable columns as hashtables to the database object, and stop at the first reported error
' without calling AcceptChanges. pub_sTempID and _vehicleId are shared with the report handlers: a
' non-empty, non-"0" pub_sTempID blocks the reports, and _vehicleId picks the vehicle for the
' single-vehicle report. The year popup stores a report type that the generate button later reads
' to choose between the two yearly reports.
Imports System.Data.DataTableExtensions
Imports System.ComponentModel
Imports Microsoft.Reporting.WinForms
Imports System.Windows
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Controls
Imports ObviTra.clsFunctiesModuleHRM
Imports BRANODEX.File.WordForms
Partial Public Class CompanyCarWindow
    Inherits System.Windows.Window


#Region "Toevoegen- en opslagdatabank"

    ''' <summary>
    ''' Writes the vehicle table's pending changes; on success it also disables the save, restore
    ''' and cancel buttons and refreshes the months in use.
    ''' </summary>
    Private Sub OpslaanInDB_Voertuigen()
        Try
            Call OpslaanInDB_Periodegegevens()
            ' When the period save fails it leaves its changes pending, so this check stops the
            ' vehicle save and keeps both tables unsaved.
            If PMdtPeriodegegevens IsNot Nothing AndAlso PMdtPeriodegegevens.GetChanges IsNot Nothing Then Exit Sub

            If PMdtgegevens.GetChanges Is Nothing = False Then
                ' CheckValues returning False ends the save with all vehicle changes still
                ' pending.
                If CheckValues() = False Then
                    Exit Sub
                End If
                ' The window cursor becomes the wait cursor while any global override cursor is
                ' cleared so that the window cursor is the one shown.
                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Nothing

                'Bepaal of toevoegen of update
                For Each mijnRow As DataRow In PMdtgegevens.GetChanges.Rows
                    If mijnRow.RowState = DataRowState.Modified Then
                        Dim selectWhereHRM As New Hashtable
                        ' The existing record is matched on its ID only.
                        selectWhereHRM.Add("ID", CInt(mijnRow("ID")))

                        ' Velden toevoegen met te wijzigen waarden
                        Dim updatePersoneelEigenWagen As New Hashtable
                        ' The same nine columns are left out in the insert branch below, so the
                        ' two lists must be kept the same for updates and inserts to write the
                        ' same fields.
                        For Each kolom As DataColumn In PMdtgegevens.Columns
                            If kolom.ColumnName <> "ID" AndAlso
                                kolom.ColumnName <> "TempID" AndAlso
                                kolom.ColumnName <> "LeningDocID" AndAlso
                                kolom.ColumnName <> "LeningDocJN" AndAlso
                                kolom.ColumnName <> "VerzekeringDocID" AndAlso
                                kolom.ColumnName <> "VerzekeringDocJN" AndAlso
                                kolom.ColumnName <> "PDFJN" AndAlso
                                kolom.ColumnName <> "VandaagActiefJN" AndAlso
                                kolom.ColumnName <> "LeaseOfEigendom" Then
                                updatePersoneelEigenWagen.Add(kolom.ColumnName, mijnRow(kolom.ColumnName))
                            End If
                        Next
                        'Update van de data
                        _database.UpdateRecords("tblPersoneelEigenWagenparkbeheer", updatePersoneelEigenWagen, selectWhereHRM)
                        ' Only the first error text is shown; returning here skips AcceptChanges,
                        ' so the failed row and all later rows stay pending.
                        If _database.ErrorCount > 0 Then
                            Dim strErrorText As String = _database.GetErrorText(1)
                            Me.Cursor = Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError(
                                "Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & System.Environment.NewLine & System.Environment.NewLine &
                                "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & System.Environment.NewLine & System.Environment.NewLine &
                                "SQL Server foutmelding: " & strErrorText, "", Me)
                            Exit Sub
                        End If

                        'Leasedklare voertuigen direct inactief zetten
                        For Each mijnUpdateRow As DataRow In PMdtgegevens.Rows
                            Dim iID As Integer = CInt(mijnUpdateRow("ID"))
                            ' A past lease end makes the vehicle inactive unless it becomes owned
                            ' after the lease and that ownership has no end or ends today or
                            ' later. For example, a lease that ended yesterday with
                            ' EigendomNaLeaseJN true and no EinddatumEigendom gives "Actief";
                            ' because the dates are compared with Date.Today, an end date of today
                            ' still counts as active.
                            If CBool(mijnUpdateRow("LeaseJN")) = True AndAlso mijnUpdateRow("EinddatumLease") IsNot DBNull.Value AndAlso CDate(mijnUpdateRow("EinddatumLease")) < Date.Today Then
                                If CBool(mijnUpdateRow("EigendomNaLeaseJN")) = True Then
                                    If mijnUpdateRow("EinddatumEigendom") Is DBNull.Value OrElse CDate(mijnUpdateRow("EinddatumEigendom")) >= Date.Today Then
                                        mijnUpdateRow("VandaagActiefJN") = "Actief"
                                    Else
                                        mijnUpdateRow("VandaagActiefJN") = "Inactief"
                                    End If
                                Else
                                    mijnUpdateRow("VandaagActiefJN") = "Inactief"
                                End If
                            ElseIf mijnUpdateRow("EinddatumEigendom") IsNot DBNull.Value AndAlso CDate(mijnUpdateRow("EinddatumEigendom")) < Date.Today Then
                                mijnUpdateRow("VandaagActiefJN") = "Inactief"
                            Else
                                mijnUpdateRow("VandaagActiefJN") = "Actief"
                            End If
                        Next
                        ' FilterLijst runs after the status column has been filled in.
                        Call FilterLijst()

                    End If

                    ' The same copied row is checked again, but a row cannot be both Modified and
                    ' Added, so at most one branch runs for it.
                    If mijnRow.RowState = DataRowState.Added Then

                        ' Velden toevoegen met te wijzigen waarden
                        Dim updatePersoneelEigenWagen As New Hashtable
                        For Each kolom As DataColumn In PMdtgegevens.Columns
                            If kolom.ColumnName <> "ID" AndAlso
                                kolom.ColumnName <> "TempID" AndAlso
                                kolom.ColumnName <> "LeningDocID" AndAlso
                                kolom.ColumnName <> "LeningDocJN" AndAlso
                                kolom.ColumnName <> "VerzekeringDocID" AndAlso
                                kolom.ColumnName <> "VerzekeringDocJN" AndAlso
                                kolom.ColumnName <> "PDFJN" AndAlso
                                kolom.ColumnName <> "VandaagActiefJN" AndAlso
                                kolom.ColumnName <> "LeaseOfEigendom" Then
                                updatePersoneelEigenWagen.Add(kolom.ColumnName, mijnRow(kolom.ColumnName))
                            End If
                        Next
                        ' The ID returned here becomes _vehicleId only after GetAutoLijst has
                        ' reloaded the list. pub_sTempID is cleared only after the error check, so it
                        ' stays set when the insert failed.
                        Dim iNewRecID As Integer = _database.InsertRecord("tblPersoneelEigenWagenparkbeheer", updatePersoneelEigenWagen)
                        If _database.ErrorCount > 0 Then
                            Dim strErrorText As String = _database.GetErrorText(1)
                            PMmisc.msgBoxError(
                                "Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & System.Environment.NewLine & System.Environment.NewLine &
                                "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & System.Environment.NewLine & System.Environment.NewLine &
                                "SQL Server foutmelding: " & strErrorText, "", Me)
                            Exit Sub
                        End If

                        pub_sTempID = ""
                        'Inlezen ivm reload AutoID
                        Call GetAutoLijst()
                        ' The ID is stored as text because the single-vehicle report builds its
                        ' filter expression by concatenating it.
                        _vehicleId = iNewRecID.ToString
                    End If
                Next
                ' AcceptChanges is reached only when every changed row was written, so partial
                ' failures leave all rows pending for the next save attempt.
                PMdtgegevens.AcceptChanges()
            End If

            ' This point is also reached when only period rows changed or nothing changed at all,
            ' so the buttons are disabled and the success message is shown in those cases too.
            cmdOpslaan.IsEnabled = False
            cmdOpslaanEnSluiten.IsEnabled = False
            cmdHerstellen.IsEnabled = False
            cmdAnnuleren.IsEnabled = False
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            'gebruikt in de combo's van de Periode gegevens TAB
            GetMonthsInUse()

            PMmisc.msgBoxInfo("Wijzigingen opgeslagen!", MessageBoxButton.OK, Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message(), Me)
        End Try
        ' The cursor is reset again after the Try block, whether the code left by the success path
        ' or through the Catch.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Any early exit here skips AcceptChanges, so the failed changes stay pending. The caller
    ''' sees the pending changes and stops before saving the vehicle rows.
    ''' </summary>
    Private Sub OpslaanInDB_Periodegegevens()
        Try
            Dim iID As Integer
            ' With no period table, or nothing pending in it, the method does nothing, and the
            ' caller's pending-changes check lets the vehicle save go ahead.
            If PMdtPeriodegegevens Is Nothing Then Exit Sub
            If PMdtPeriodegegevens.GetChanges Is Nothing Then Exit Sub

            ' _vehicleId takes the ID of the row selected in the vehicle list before any period
            ' row is written.
            Dim currentID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWagenpark), "ID").ToString
            _vehicleId = currentID

            For Each mijnRow As DataRow In PMdtPeriodegegevens.GetChanges.Rows
                'Modified
                If mijnRow.RowState = DataRowState.Modified Then
                    iID = CInt(mijnRow("ID"))
                    Dim selectWhereID As New Hashtable
                    selectWhereID.Add("ID", iID)

                    ' Velden toevoegen met te wijzigen waarden
                    Dim updatePersoneelEigenWagenPeriodes As New Hashtable
                    ' The two monthly columns are left out of both the update and the insert, so
                    ' their values are never written to the periods table.
                    For Each kolom As DataColumn In PMdtPeriodegegevens.Columns
                        If kolom.ColumnName <> "ID" AndAlso
                            kolom.ColumnName <> "TempID" AndAlso
                            kolom.ColumnName <> "EigenBijdrageBerijderMnd" AndAlso   'Staat in FirstDataRowView
                            kolom.ColumnName <> "BijtellingsBedragBerijderEffectiefMnd" Then
                            updatePersoneelEigenWagenPeriodes.Add(kolom.ColumnName, mijnRow(kolom.ColumnName))
                        End If
                    Next
                    'Update van de data
                    _database.UpdateRecords("tblPersoneelEigenWagenparkbeheerPeriodes", updatePersoneelEigenWagenPeriodes, selectWhereID)
                    If _database.ErrorCount > 0 Then
                        Dim strErrorText As String = _database.GetErrorText(1)
                        Me.Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError(
                            "Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & System.Environment.NewLine & System.Environment.NewLine &
                            "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & System.Environment.NewLine & System.Environment.NewLine &
                            "SQL Server foutmelding: " & strErrorText, "", Me)
                        Exit Sub
                    End If
                End If
                ' Added and Modified branches are separate If blocks, but each row has only one
                ' state, so only one of them runs per row.
                If mijnRow.RowState = DataRowState.Added Then
                    'New
                    Dim newPersoneelEigenWagenPeriodes As New Hashtable
                    For Each kolom As DataColumn In PMdtPeriodegegevens.Columns
                        If kolom.ColumnName <> "ID" AndAlso
                            kolom.ColumnName <> "TempID" AndAlso
                            kolom.ColumnName <> "EigenBijdrageBerijderMnd" AndAlso
                            kolom.ColumnName <> "BijtellingsBedragBerijderEffectiefMnd" Then
                            newPersoneelEigenWagenPeriodes.Add(kolom.ColumnName, mijnRow(kolom.ColumnName))
                        End If
                    Next
                    'Insert van de data
                    Call _database.InsertRecord("tblPersoneelEigenWagenparkbeheerPeriodes", newPersoneelEigenWagenPeriodes)
                    If _database.ErrorCount > 0 Then
                        Dim strErrorText As String = _database.GetErrorText(1)
                        Me.Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError(
                            "Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & System.Environment.NewLine & System.Environment.NewLine &
                            "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & System.Environment.NewLine & System.Environment.NewLine &
                            "SQL Server foutmelding: " & strErrorText, "", Me)
                        Exit Sub
                    End If
                    ' This reload runs after every successful insert, so when several period rows
                    ' were added it runs once for each of them.
                    Call GetPeriodeGegevens(False)

                End If
                ' A Deleted row's current values can no longer be read, so the DELETE uses the
                ' ID from the row's original version. Every Deleted row in one save deletes its
                ' own ID.
                If mijnRow.RowState = DataRowState.Deleted Then
                    Dim strDelete As String
                    'In het geval van Deleted is alleen de originele versie van de record beschikbaar, gebruik daarvan het ID. 
                    'De gegevens van die record worden dan verwijderd.  
                    strDelete = "DELETE FROM tblPersoneelEigenWagenparkbeheerPeriodes " &
                                "WHERE ID=" & CInt(mijnRow("ID", DataRowVersion.Original)) & ""
                    _database.ExecSQL(strDelete)
                    If _database.ErrorCount > 0 Then
                        Dim strErrorText As String = _database.GetErrorText(1)
                        Me.Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError(
                            "Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & System.Environment.NewLine & System.Environment.NewLine &
                            "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & System.Environment.NewLine & System.Environment.NewLine &
                            "SQL Server foutmelding: " & strErrorText, "", Me)
                        Exit Sub
                    End If
                End If
            Next

            ' AcceptChanges also removes the Deleted rows from the table; it is reached only when
            ' no write reported an error.
            PMdtPeriodegegevens.AcceptChanges()
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message(), Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the single-vehicle report for the vehicle held in _vehicleId.
    ''' </summary>
    Private Sub mnuOverzichtGeselecteerdVoertuig_Click(sender As Object, e As RoutedEventArgs)
        ' Both an empty string and "0" mean no unsaved new vehicle exists; any other value blocks
        ' the report until the record is saved.
        If pub_sTempID <> "" AndAlso
            pub_sTempID <> "0" Then

            PMmisc.msgBoxInfo("Er is een nieuw voertuigrecord aangelegd. Sla dit eerst op s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Dim strTable = "tblWagenPark"
        Dim strReporttitel = "Voertuigoverzicht"
        Dim strReportparameters = "Overzicht voertuigkenmerken en financiële specificaties"
        Dim strReportnaam = "rptWagenparkEnkelvoudigVoertuigOverzicht"
        Dim dsDataset = "dsWagenParkbeheer_tblWagenPark"
        Dim dtData As DataTable

        dtData = GetReportQuery()
        ' The filter is built from _vehicleId, so the report follows the vehicle last set by a
        ' save or by the period save rather than reading the list selection directly.
        Dim drVoertuig() As DataRow = dtData.Select("VoertuigID= " & _vehicleId)
        If drVoertuig.Length <> 0 Then
            ' CopyToDataTable throws when given no rows, so an empty match is replaced by an empty
            ' clone with the same columns, which then leads to the no-data message.
            dtData = drVoertuig.CopyToDataTable
        Else
            dtData = dtData.Clone()
        End If

        If dtData.Rows.Count <> 0 Then
            ' The report receives only the filtered rows of the selected vehicle.
            FunctiesLocal.GenereerUrenRapportInFrmReport(_database, strTable, dsDataset, strReportnaam, strReporttitel, strReportparameters, "", dtData, False)
        Else
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Uw selectie heeft geen gegevens opgeleverd! Het rapport wordt niet geopend.", MessageBoxButton.OK, Me)
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Opens the year popup for the vehicles-and-drivers yearly report; report type 1 is read later
    ''' by the generate button.
    ''' </summary>
    Private Sub mnuJaaroverzicht_Click(sender As Object, e As RoutedEventArgs)
        If pub_sTempID <> "" AndAlso
            pub_sTempID <> "0" Then

            PMmisc.msgBoxInfo("Er is een nieuw voertuigrecord aangelegd. Sla dit eerst op s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        pub_iJaarrapportType = 1

        ' The popup opens at the mouse position, and with StaysOpen False it closes on a click
        ' outside it.
        PopupBTWOverzichtsjaar.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupBTWOverzichtsjaar.IsOpen = True
        PopupBTWOverzichtsjaar.StaysOpen = False
        ' The year combo is filled only after the popup has been opened.
        Call VulPopUpComboJaren()
    End Sub

    ''' <summary>
    ''' Same as the plain yearly report, but report type 2 makes the generate button produce the VAT
    ''' private-use report.
    ''' </summary>
    Private Sub mnuJaaroverzichtBTW_Click(sender As Object, e As RoutedEventArgs)
        If pub_sTempID <> "" AndAlso
            pub_sTempID <> "0" Then

            PMmisc.msgBoxInfo("Er is een nieuw voertuigrecord aangelegd. Sla dit eerst op s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        pub_iJaarrapportType = 2
        PopupBTWOverzichtsjaar.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupBTWOverzichtsjaar.IsOpen = True
        PopupBTWOverzichtsjaar.StaysOpen = False
        Call VulPopUpComboJaren()
    End Sub

    ''' <summary>
    ''' Trims the report rows to the chosen year, recalculates the split periods and hands them to
    ''' the report chosen by pub_iJaarrapportType.
    ''' </summary>
    Private Sub cmdGenereerJaarrapport_Click(sender As Object, e As RoutedEventArgs)
        Dim iYear As Integer = 0
        Try
            ' When no year is selected the conversion throws and the handler returns quietly with
            ' the popup still open.
            iYear = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaarPopUp), "Jaar"))
        Catch ex As Exception
            Exit Sub
        End Try
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        PopupBTWOverzichtsjaar.IsOpen = False

        Dim dtResults As DataTable = GetReportQuery()
        'Datarows verwijderen met lege periode Datums.
        'Datarows laten beginnen met eerste datum van jaar 
        'Datarows laten eindigen met laatste datum van jaar 
        'Aantal maanden voor volledige periode berekenen

        If dtResults.Rows.Count = 0 Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Uw selectie heeft geen gegevens opgeleverd! Het rapport wordt niet geopend.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        ' The two helper columns hold only the start and end year of each period, which the row
        ' filter below compares with iYear.
        Dim dcBeginJaarPeriode As New DataColumn("BeginjaarPeriode")
        dcBeginJaarPeriode.DataType = Type.GetType("System.Int16")
        dtResults.Columns.Add(dcBeginJaarPeriode)

        Dim dcEindJaarPeriode As New DataColumn("EindjaarPeriode")
        dcEindJaarPeriode.DataType = Type.GetType("System.Int16")
        dtResults.Columns.Add(dcEindJaarPeriode)

        ' Rows without a start date are marked deleted here and removed by the AcceptChanges that
        ' follows.
        For Each dtRow As DataRow In dtResults.Rows
            If dtRow("BegindatumPeriode") Is DBNull.Value Then
                dtRow.Delete()
                Continue For
            End If
            Dim dNew As Date
            dNew = CDate(dtRow("BegindatumPeriode"))
            Dim iJaarStart As Integer = dNew.Year
            dtRow("BeginjaarPeriode") = iJaarStart
            dNew = CDate(dtRow("EinddatumPeriode"))
            Dim iJaarEind As Integer = dNew.Year
            dtRow("EindjaarPeriode") = iJaarEind
        Next
        dtResults.AcceptChanges()

        ' Periods that overlap iYear are picked, including a period that begins before iYear
        ' and ends after it.
        Dim drFound() As DataRow = dtResults.Select("BeginjaarPeriode<=" & iYear & " AND EindjaarPeriode>=" & iYear)
        For Each drResult As DataRow In drFound
            ' Rows that begin and end in iYear keep their stored days, months and amounts; only
            ' periods that cross a year boundary are recalculated.
            If CInt(drResult("BeginjaarPeriode")) <> iYear OrElse CInt(drResult("EindjaarPeriode")) <> iYear Then
                'Gesplitste periode

                If CInt(drResult("EindjaarPeriode")) <> iYear Then
                    'Einddatum naar laatste dag iYear
                    drResult("EinddatumPeriode") = CDate("1-1-" & iYear + 1).AddDays(-1)
                End If
                If CInt(drResult("BeginjaarPeriode")) <> iYear Then
                    'Begindatum naar eerste dag iYear
                    drResult("BegindatumPeriode") = CDate("1-1-" & iYear.ToString)
                End If

                'Nieuwe dagen en bedrag in periode
                Dim iDagenInPeriode As Integer = BerekenDagenInPeriode(CDate(drResult("BegindatumPeriode")), CDate(drResult("EinddatumPeriode")))
                ' Days and months are recalculated from the clipped dates, and the new day count
                ' drives both amounts below.
                drResult("AantalDagenPeriode") = iDagenInPeriode
                drResult("AantalMaandenPeriode") = BerekenMaandenInPeriode(CDate(drResult("BegindatumPeriode")), CDate(drResult("EinddatumPeriode")))

                ' When the percentage is empty or zero the stored amount is not recalculated, so
                ' it still holds the value for the full, unclipped period.
                If drResult("Bijtellingspercentage") IsNot DBNull.Value AndAlso CDec(drResult("Bijtellingspercentage")) <> 0 Then
                    Dim dBijtellingsbedrag As Decimal = GetBijtellingsbedrag(CDec(drResult("Bijtellingspercentage")), CDec(drResult("BrutoCatalogusprijs")), iDagenInPeriode)
                    drResult("BijtellingsBedragBerijder") = dBijtellingsbedrag
                End If

                ' The VAT amount follows the same rule: it is recalculated only for a non-zero
                ' percentage, using the catalogue price and the clipped number of days.
                If drResult("BTWPercentageOverPrivegebruik") IsNot DBNull.Value AndAlso CDec(drResult("BTWPercentageOverPrivegebruik")) <> 0 Then
                    'Bedrag BTW-bijtelling
                    Dim dBTWBijtellingsbedrag As Decimal = GetPeriodebedragBTWgebruik(CDec(drResult("BTWPercentageOverPrivegebruik")), CDec(drResult("BrutoCatalogusprijs")), iDagenInPeriode)
                    drResult("BTWBijtellingsBedragOverPrivegebruik") = dBTWBijtellingsbedrag
                End If
            End If
        Next

        If drFound.Length <> 0 Then
            ' The same empty-array guard as in the single-vehicle report: CopyToDataTable is used
            ' only when at least one period was selected.
            dtResults = drFound.CopyToDataTable()
        Else
            dtResults = dtResults.Clone()
        End If
        ' Sorting by driver name and then start date takes effect because DefaultView.ToTable
        ' copies the rows in view order.
        dtResults.DefaultView.Sort = "BerijderNaam, BegindatumPeriode ASC"

        Dim strDoc As String = ""
        Dim strTitel As String = "Jaar: " & iYear.ToString
        If dtResults.Rows.Count <> 0 Then
            ' Any report type other than 1 or 2 opens no report and shows no message.
            If pub_iJaarrapportType = 1 Then
                strDoc = "Jaaroverzicht voertuigen en berijders"
                FunctiesLocal.GenereerUrenRapportInFrmReport(_database, "tblWagenPark", "dsWagenParkbeheer_tblWagenPark", "rptWagenparkJaarOverzicht", strDoc, strTitel, "", dtResults.DefaultView.ToTable, False)
            ElseIf pub_iJaarrapportType = 2 Then
                strDoc = "Jaaroverzicht BTW-privégebruik auto's"
                FunctiesLocal.GenereerUrenRapportInFrmReport(_database, "tblWagenPark", "dsWagenParkbeheer_tblWagenPark", "rptWagenparkJaarOverzichtBTW", strDoc, strTitel, "", dtResults.DefaultView.ToTable, False)
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Uw selectie heeft geen gegevens opgeleverd! Het rapport wordt niet geopend.", MessageBoxButton.OK, Me)
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' The collapsed expander is shrunk back to its header size of 103 by 24.
    ''' </summary>
    Private Sub expRapportages_Collapsed(sender As Object, e As RoutedEventArgs)
        If expRapportages.IsExpanded = False Then
            expRapportages.Width = 103
            expRapportages.Height = 24
        End If
    End Sub

    ''' <summary>
    ''' The expanded panel gets 290 by 110 so the report choices fit inside it.
    ''' </summary>
    Private Sub expRapportages_Expanded(sender As Object, e As RoutedEventArgs)
        If expRapportages.IsExpanded = True Then
            expRapportages.Width = 290
            expRapportages.Height = 110
        End If
    End Sub


#End Region


#Region "PopUp help"
    ''' <summary>
    ''' Only columns 4, 7 and 8 follow the window width; for example a 1000-wide window gives them
    ''' 120, 110 and 120.
    ''' </summary>
    Private Sub frmWagenparkbeheer_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        'headers van ListView redimensioneren
        Dim gv As GridView = TryCast(lvwDocumentatie.View, GridView)
        gv.Columns(4).Width = e.NewSize.Width * 0.12
        gv.Columns(7).Width = e.NewSize.Width * 0.11
        gv.Columns(8).Width = e.NewSize.Width * 0.12
    End Sub

    ''' <summary>
    ''' Shows the info popup at the mouse; it closes on the next click outside it.
    ''' </summary>
    Private Sub frmHelp()
        popupInfo.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        popupInfo.IsOpen = True
        popupInfo.StaysOpen = False
    End Sub

    Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Opens the module's help page through PM_ShowHelp.
        PMmisc.PM_ShowHelp("https://help.example/pm-record/hrm/handleiding-hrm/starten-met-de-module")
    End Sub
#End Region

#Region "Algemeen"
    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckWijzigingenJN returning False cancels the close, so the window stays open together with
    ''' its pending edits.
    ''' </summary>
    Private Sub frmWagenparkbeheer_Closing(sender As Object, e As CancelEventArgs)
        If CheckWijzigingenJN() = False Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
#End Region


End Class
