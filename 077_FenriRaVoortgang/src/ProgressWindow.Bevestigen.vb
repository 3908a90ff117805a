' Handles the confirm buttons of the progress window's popups. Each writes the user's choice to
' the tblProgress or Klanten table through _mainDatabase, then reloads the lists so the edited
' client or task stays selected. The actions are setting a task's executors, setting plan dates,
' copying one client's progress year, copying a source year for every ticked client, and deleting
' an old year. Most of them set a wait cursor, read the current selection through PMmisc helpers,
' run SQL, reload and restore the cursor, and report failures in PMmisc message boxes. The cleanup
' runs in order: CountOudeJaren fills cmbOpschoonJaar, a selection shows how many clients that
' year touches, and the confirm button deletes the year and counts again.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports PM.DataBase
Imports PM.Miscelaneous
Imports System.Data

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Stores both executor choices for the selected client, year and task (Werkcode). Each slot is
    ''' updated in its own Try. Any exception while reading that combo's PersoonID or running its
    ''' update falls to that slot's Catch, which writes Null instead, and the other slot is still
    ''' processed.
    ''' </summary>
    Private Sub cmdBevestigenUitvoerders_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try
            Dim SRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            ' The year combo's text is converted implicitly to Integer. Text that is not a number
            ' throws here and lands in the outer Catch before any update runs.
            Dim iVoortgangsJaar As Integer = DirectCast(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString
            ' Werkcode is matched as a quoted string in the WHERE clauses below, so every single
            ' quote in it is doubled before it is put into the SQL.
            Dim SWerkzaamheid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarWerkzaamheden), "Werkcode")

            Dim iPersoonID As Integer
            Dim SQLString As String
            Try
                iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder1), "PersoonID")
                ' Task, client and year together narrow the update to that task line of that
                ' client's year.
                SQLString = " UPDATE tblProgress SET Verantw1 =" & iPersoonID & " WHERE Werkzaamheid='" & Replace(SWerkzaamheid, "'", "''") & "' AND relatieID=" & SRelatieID & " AND Jaar=" & iVoortgangsJaar & "" & ""
                _mainDatabase.ExecSQL(SQLString)
            Catch ex As Exception
                ' Reached when reading cmbUitvoerder1 or running its update throws. The slot is
                ' then set to Null rather than keeping its stored executor.
                SQLString = " UPDATE tblProgress SET Verantw1=Null WHERE Werkzaamheid='" & Replace(SWerkzaamheid, "'", "''") & "' AND relatieID=" & SRelatieID & " AND Jaar=" & iVoortgangsJaar & "" & ""
                _mainDatabase.ExecSQL(SQLString)
            End Try
            Try
                iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder2), "PersoonID")
                SQLString = " UPDATE tblProgress SET Verantw2 =" & iPersoonID & " WHERE Werkzaamheid='" & Replace(SWerkzaamheid, "'", "''") & "' AND relatieID=" & SRelatieID & " AND Jaar=" & iVoortgangsJaar & "" & ""
                _mainDatabase.ExecSQL(SQLString)
            Catch ex As Exception
                SQLString = " UPDATE tblProgress SET Verantw2=Null WHERE Werkzaamheid='" & Replace(SWerkzaamheid, "'", "''") & "' AND relatieID=" & SRelatieID & " AND Jaar=" & iVoortgangsJaar & "" & ""
                _mainDatabase.ExecSQL(SQLString)
            End Try
            ' Reloads the task list so it shows the new executors, then reselects the edited task
            ' by Werkcode and scrolls to it. This is skipped when the reloaded list is empty.
            VulJaarWerkzaamhedenPerKlant()
            If lvwJaarWerkzaamheden.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwJaarWerkzaamheden, "Werkcode", SWerkzaamheid)
                lvwJaarWerkzaamheden.ScrollIntoView(lvwJaarWerkzaamheden.Items(lvwJaarWerkzaamheden.SelectedIndex))
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het opslaan van uitvoerdersgegevens." & Environment.NewLine _
                               & Environment.NewLine _
                               & " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." & Environment.NewLine _
                               & Environment.NewLine _
                               & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try                                                     'Try
        ' Closing the popup and restoring the cursor sit outside the Try, so they also run after
        ' an error message.
        PopupUitvoerders.IsOpen = False
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Copies every tblProgress row of the selected client for the year in cmbJaren into the year
    ''' chosen in cmbKopieerNaarJaar, keeping each task and its executors. The popup is closed
    ''' before anything is read or written.
    ''' </summary>
    Private Sub cmdBevestigenJaarKopieren_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try
            PopupKopierenKlantVoortgangJaar.IsOpen = False
            Dim iVoortgangsJaar As Integer = DirectCast(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString
            Dim iNieuwVoortgangsJaar As Integer = DirectCast(cmbKopieerNaarJaar.SelectedItem, ComboBoxItem).Content.ToString
            Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            Dim sSQLString As String = " SELECT * FROM tblProgress" _
                                       & " WHERE (tblProgress.RelatieID=" & iRelatieID & ")" _
                                       & " AND (tblProgress.Jaar=" & iVoortgangsJaar & ")"
            Dim dt As New DataTable
            _mainDatabase.GetData(sSQLString, dt)
            ' Builds one INSERT per source row. The four branches differ only in which executor
            ' columns they list: a column that is DBNull in the source is left out, so the new row
            ' gets what the table gives an omitted column. For example, Verantw1 = 5 with Verantw2
            ' DBNull takes the second branch and inserts (RelatieID, new year, task, 5).
            For Each row As DataRow In dt.Rows
                If row("Verantw1") IsNot DBNull.Value And row("Verantw2") IsNot DBNull.Value Then
                    sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid, Verantw1, Verantw2)" _
                                 & " VALUES (" & iRelatieID & ", " & iNieuwVoortgangsJaar & ", '" & Replace(row("Werkzaamheid").ToString(), "'", "''") & "', " & CInt(row("Verantw1")) & ", " & CInt(row("Verantw2")) & ")"
                ElseIf row("Verantw1") IsNot DBNull.Value And row("Verantw2") Is DBNull.Value Then
                    sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid, Verantw1)" _
                              & " VALUES (" & iRelatieID & ", " & iNieuwVoortgangsJaar & ", '" & Replace(row("Werkzaamheid").ToString(), "'", "''") & "', " & CInt(row("Verantw1")) & ")"
                ElseIf row("Verantw2") IsNot DBNull.Value And row("Verantw1") Is DBNull.Value Then
                    sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid, Verantw2)" _
                              & " VALUES (" & iRelatieID & ", " & iNieuwVoortgangsJaar & ", '" & Replace(row("Werkzaamheid").ToString(), "'", "''") & "', " & CInt(row("Verantw2")) & ")"
                Else
                    sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid)" _
                                 & " VALUES (" & iRelatieID & ", " & iNieuwVoortgangsJaar & ", '" & Replace(row("Werkzaamheid").ToString(), "'", "''") & "')"
                End If
                ' No transaction wraps this loop. If ExecSQL throws, the loop ends in the Catch
                ' and the rows already inserted stay in the table.
                _mainDatabase.ExecSQL(sSQLString)
            Next
            ' Reloads the client list, reselects the client by RelatieID and puts the new year
            ' into cmbJaren so that year is the one shown.
            VulVoortgangsKlanten()
            If lvwVoortgangsKlanten.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwVoortgangsKlanten, "RelatieID", iRelatieID.ToString)
                lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))
                cmbJaren.Text = iNieuwVoortgangsJaar.ToString
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het kopiëren van het voortgangsjaar." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Runs after success and after a reported error alike.
        _mainDatabase.CloseConnection()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub txtPlanDatumJaarrekening_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
    End Sub

    ''' <summary>
    ''' SelectedDate.Value throws when no date is picked. The Catch turns that into a call with
    ''' Nothing, which BevestigPlanDatumOpslaan handles as the no-date case.
    ''' </summary>
    Private Sub CmdBevestigenPlanDatumIBAangifte_Click(sender As Object, e As RoutedEventArgs)
        Try
            BevestigPlanDatumOpslaan("PlanDatumIBAangifte", dpDatumIBAangifte.SelectedDate.Value)
        Catch ex As Exception
            BevestigPlanDatumOpslaan("PlanDatumIBAangifte", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the IB button, but it writes the PlanDatumJaarrekening column.
    ''' </summary>
    Private Sub cmdBevestigenPlanDatumJaarrekening_Click(sender As Object, e As RoutedEventArgs)
        Try
            BevestigPlanDatumOpslaan("PlanDatumJaarrekening", dpDatumJaarrekening.SelectedDate.Value)
        Catch ex As Exception
            BevestigPlanDatumOpslaan("PlanDatumJaarrekening", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one plan-date column, named by SPlanDatum, in the Klanten row of the selected client.
    ''' It then updates the cached client rows and reselects the client. Nothing assigned to a Date
    ''' is its minimum value, so the comparison below tells a real date apart from the no-date call.
    ''' </summary>
    Private Sub BevestigPlanDatumOpslaan(SPlanDatum As String, dDate As Date)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try
            Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            Dim colWhereArguments As New Hashtable() : colWhereArguments.Add("RelatieID", iRelatieID)
            Dim colUpdates As New Hashtable
            If dDate <> Nothing Then
                Try
                    Dim month As String = dDate.Month.ToString
                    Dim day As String = dDate.Day.ToString
                    ' A 29 February is moved one day forward before it is saved, so 29-2 is stored
                    ' as 1-3. Any other date is stored as given.
                    If (month = "2" And day = "29") Then
                        dDate = dDate.AddDays(1)
                    End If
                    colUpdates.Add(SPlanDatum & "", dDate)
                Catch ex As Exception
                End Try
            Else
                colUpdates.Add(SPlanDatum & "", Nothing)
            End If

            ' Errors are read from ErrorCount after the call. On an error the first message is
            ' shown, and Exit Try skips the cache update and the reselection.
            _mainDatabase.UpdateRecords("Klanten", colUpdates, colWhereArguments)
            If _mainDatabase.ErrorCount > 0 Then                                     'Als er een fout is opgetreden...
                Dim sErrorMessage As String = _mainDatabase.GetErrorText(1)          'Bewaar de foutmelding in een variabele
                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine _
                                   & Environment.NewLine _
                                   & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine _
                                   & Environment.NewLine _
                                   & "SQL Server foutmelding: " & sErrorMessage, "", Me)
                Exit Try
            End If
            ' The cached rows are filled from the two date pickers, not from dDate. Both PlanDatum
            ' and PlanDatumIB are rewritten whichever button was pressed, and an empty picker
            ' becomes DBNull.
            For Each rij As DataRow In pub_PMdtKlanten.Select("RelatieID=" & iRelatieID & "")
                If dpDatumJaarrekening.SelectedDate IsNot Nothing Then
                    rij("PlanDatum") = dpDatumJaarrekening.SelectedDate
                Else
                    rij("PlanDatum") = DBNull.Value
                End If
                If dpDatumIBAangifte.SelectedDate IsNot Nothing Then
                    rij("PlanDatumIB") = dpDatumIBAangifte.SelectedDate
                Else
                    rij("PlanDatumIB") = DBNull.Value
                End If
            Next
            ' Accepting the changes leaves the cached rows in the unchanged state, so these edits
            ' are not pending changes of the DataTable.
            pub_PMdtKlanten.AcceptChanges()
            If lvwVoortgangsKlanten.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwVoortgangsKlanten, "RelatieID", iRelatieID.ToString)
                lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))
            End If

        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' For every ticked client in pub_PMdtKlanten, copies the tasks of a source year into the year
    ''' chosen in cmbKopieerAlleJarenNaar. It counts copied clients (gelukt) and skipped clients
    ''' (overgeslagen) for the closing message.
    ''' </summary>
    Private Sub cmdBevestigenAlleJarenKopieren_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        PopupKopierenAlleKlantenVoortgang.IsOpen = False
        Try

            Dim doeljaar As Integer = DirectCast(cmbKopieerAlleJarenNaar.SelectedItem, ComboBoxItem).Content.ToString
            Dim gelukt As Integer = 0
            Dim overgeslagen As Integer = 0


            For Each row As DataRow In pub_PMdtKlanten.Select("Aangevinkt=True")
                Dim relid As Integer = row("RelatieID")
                Dim bronjaar As Integer = 0
                ' The source year is the first value that is not "-" among JaarPlus1, JaarNu,
                ' JaarMin1, JaarMin2 and JaarMin3, in that order. For example, JaarPlus1 "-" and
                ' JaarNu holding a year gives that year. If all five are "-", the client is
                ' skipped.
                Dim bronjaarSTR As String = row("JaarPlus1").ToString()
                If bronjaarSTR = "-" Then
                    bronjaarSTR = row("JaarNu").ToString()
                End If
                If bronjaarSTR = "-" Then
                    bronjaarSTR = row("JaarMin1").ToString()
                End If
                If bronjaarSTR = "-" Then
                    bronjaarSTR = row("JaarMin2").ToString()
                End If
                If bronjaarSTR = "-" Then
                    bronjaarSTR = row("JaarMin3").ToString()
                End If
                If bronjaarSTR <> "-" Then
                    bronjaar = CInt(bronjaarSTR)
                Else
                    overgeslagen += 1
                    Continue For
                End If

                ' A client whose source year already equals the target year is skipped, so a year
                ' is never copied onto itself.
                If bronjaar = doeljaar Then
                    overgeslagen += 1
                    Continue For
                End If

                ' The Vervallen flag is read from the Klanten table in the database, not from the
                ' cached row, and a set flag skips the client.
                If CBool(_mainDatabase.GetValue("Vervallen", "Klanten", "RelatieID=" & relid & "")) Then
                    overgeslagen += 1
                    Continue For
                End If

                Dim sSQLString As String = " SELECT * FROM tblProgress" _
                                       & " WHERE (tblProgress.RelatieID=" & relid & ")" _
                                       & " AND (tblProgress.Jaar=" & bronjaar & ")"
                Dim dt As New DataTable
                _mainDatabase.GetData(sSQLString, dt)

                ' counter makes each client count once. Only the outcome of its first INSERT
                ' decides between gelukt and overgeslagen, and later rows change neither tally. A
                ' client whose source year has no rows adds to neither count.
                Dim counter As Integer = 0
                For Each drv As DataRow In dt.Rows
                    If drv("Verantw1") IsNot DBNull.Value And drv("Verantw2") IsNot DBNull.Value Then
                        sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid, Verantw1, Verantw2)" _
                                     & " VALUES (" & relid & ", " & doeljaar & ", '" & Replace(drv("Werkzaamheid").ToString(), "'", "''") & "', " & CInt(drv("Verantw1")) & ", " & CInt(drv("Verantw2")) & ")"
                    ElseIf drv("Verantw1") IsNot DBNull.Value And drv("Verantw2") Is DBNull.Value Then
                        sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid, Verantw1)" _
                                  & " VALUES (" & relid & ", " & doeljaar & ", '" & Replace(drv("Werkzaamheid").ToString(), "'", "''") & "', " & CInt(drv("Verantw1")) & ")"
                    ElseIf drv("Verantw2") IsNot DBNull.Value And drv("Verantw1") Is DBNull.Value Then
                        sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid, Verantw2)" _
                                  & " VALUES (" & relid & ", " & doeljaar & ", '" & Replace(drv("Werkzaamheid").ToString(), "'", "''") & "', " & CInt(drv("Verantw2")) & ")"
                    Else
                        sSQLString = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid)" _
                                     & " VALUES (" & relid & ", " & doeljaar & ", '" & Replace(drv("Werkzaamheid").ToString(), "'", "''") & "')"
                    End If
                    _mainDatabase.ExecSQL(sSQLString)

                    counter += 1
                    If _mainDatabase.ErrorCount = 0 Then
                        If counter = 1 Then
                            gelukt += 1
                        End If
                    Else
                        ' ErrorCount is checked after each insert, and GetErrorMessages(False) is
                        ' called when it is not zero.
                        _mainDatabase.GetErrorMessages(False)
                        If counter = 1 Then
                            overgeslagen += 1
                        End If
                    End If
                Next

            Next

            ' After all clients, the cache is accepted, the client list is reloaded with the first
            ' entry selected, and the ticked clients are counted again before the summary is
            ' shown.
            pub_PMdtKlanten.AcceptChanges()
            VulVoortgangsKlanten()
            If lvwVoortgangsKlanten.Items.Count > 0 Then

                lvwVoortgangsKlanten.SelectedIndex = 0
                lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))
            End If
            CountSelectedKlanten()

            PMmisc.msgBoxInfo("Er is bij " & gelukt & " klant(en) een voortgangsjaar gekopieerd. Bij " & overgeslagen & " is dit niet gebeurd, omdat het doeljaar ofwel reeds bestaat, of omdat de klant de status 'vervallen' heeft, óf omdat er geen voortgangsjaar kon worden gevonden om te kopiëren.", MessageBoxButton.OK, Me)

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het kopiëren van de voortgangsjaren." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Returns whether tblProgress holds any year three or more years before the server's current
    ''' year; with GETDATE() in year N, that means years N-3 and earlier. If it does, those years
    ''' are loaded into cmbOpschoonJaar. GROUP BY gives one row per year, and ORDER BY puts the
    ''' oldest first.
    ''' </summary>
    Private Function CountOudeJaren() As Boolean
        Dim sSQLstring As String = "SELECT Jaar FROM tblProgress Where Jaar <=YEAR(GETDATE())-3 GROUP BY Jaar ORDER BY Jaar ASC"
        Dim dt As DataTable = New DataTable
        _mainDatabase.GetData(sSQLstring, dt)
        If dt.Rows.Count = 0 Then
            Return False
        Else
            VulComboOudeJaren(dt)
            Return True
        End If
    End Function

    ''' <summary>
    ''' The paths use the column's name, Jaar. Index 0 is the oldest year because of the ascending
    ''' sort. Setting SelectedIndex raises SelectionChanged when it changes the selection, and that
    ''' handler fills txtInfo for the year.
    ''' </summary>
    Private Sub VulComboOudeJaren(dt As DataTable)
        cmbOpschoonJaar.DataContext = dt
        cmbOpschoonJaar.DisplayMemberPath = dt.Columns("Jaar").ToString
        cmbOpschoonJaar.SelectedValuePath = dt.Columns("Jaar").ToString
        cmbOpschoonJaar.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Opens the cleanup popup at the mouse position. With StaysOpen False, a click outside the
    ''' popup closes it.
    ''' </summary>
    Private Sub MnuOpschonenWPs_Click(sender As Object, e As RoutedEventArgs)
        PopupOpschonenWPs.Placement = Primitives.PlacementMode.Mouse
        PopupOpschonenWPs.IsOpen = True
        PopupOpschonenWPs.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Counts the clients that have tasks in the chosen year, one row per RelatieID because of
    ''' GROUP BY, and shows that number with an explanation in txtInfo. No data is changed here.
    ''' </summary>
    Private Sub CmbOpschoonJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim year As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbOpschoonJaar), "Jaar")

        Dim SQL As String = " SELECT tblProgress.RelatieID" _
                               & " FROM tblProgress" _
                               & " WHERE (tblProgress.Jaar=" & year & ")" _
                               & " GROUP BY RelatieID"

        Dim dt As DataTable = New DataTable
        _mainDatabase.GetData(SQL, dt)

        Dim aantal As Integer = dt.Rows.Count

        txtInfo.Text = "Aantal klanten met werkzaamheden in dit voortgangsjaar: " & aantal.ToString & "." & Environment.NewLine _
                    & "U kunt deze werkzaamheden niet meer via de applicatie raadplegen of bewerken, " _
                    & "maar ze zijn wel bewaard in de database. Als u wilt kunt u de gegevens - " _
                    & "bijv. ten faveure van de performance - verwijderen. Tip: maak van tevoren een backup " _
                    & "van uw database; dan is niets definitief verloren."

    End Sub

    ''' <summary>
    ''' Asks for confirmation first, and answering No returns before anything is read or deleted.
    ''' The DELETE removes the year for every client, not only the selected one. CountOudeJaren then
    ''' reloads the combo, and the menu item is disabled once no old year remains.
    ''' </summary>
    Private Sub CmdBevestigenOpschonen_Click(sender As Object, e As RoutedEventArgs)
        If PMmisc.msgBoxInfo("U staat op het punt het geselecteerde jaar uit de voortgangscontrole te verwijderen." + Environment.NewLine + Environment.NewLine _
                    + "U kunt deze handeling achteraf niet meer ongedaan maken." + Environment.NewLine + Environment.NewLine _
                    + "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Return
        Dim year As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbOpschoonJaar), "Jaar")
        Dim SQLstring As String = "DELETE FROM tblProgress WHERE Jaar=" & year & ""
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        _mainDatabase.ExecSQL(SQLstring)
        PopupOpschonenWPs.IsOpen = False
        If CountOudeJaren() = False Then
            mnuOpschonenWPs.IsEnabled = False
        End If
        ' The cursor is reset before the final message, so the message box does not appear under a
        ' wait cursor.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        PMmisc.msgBoxInfo("Voortgangsjaar " & year & " is verwijderd!", MessageBoxButton.OK, Me)
    End Sub

#Region "Help & Close"
    ''' <summary>
    ''' Opens this window's help page through PMmisc.PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.vendor.example/record/progress/handleiding-progress/voortgangs-beheer")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' When this window closes, parentFormMijnVoortgang is set to show in the taskbar at full
    ''' opacity, but only if it is still loaded. Any exception raised here is discarded.
    ''' </summary>
    Private Sub frmMain_Closing(sender As Object, e As CancelEventArgs)
        Try
            If parentFormMijnVoortgang.IsLoaded Then
                parentFormMijnVoortgang.ShowInTaskbar = True
                parentFormMijnVoortgang.Opacity = 1
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
