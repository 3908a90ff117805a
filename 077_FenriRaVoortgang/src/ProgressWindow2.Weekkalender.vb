' Code-behind for the week calendar of the progress window. It loads progress rows for the current
' user into a shared DataTable (priv_PMdtMain), then converts each row's day offsets into deadline
' dates. Each deadline that lands on one of the seven dates shown in the day labels goes into that
' day's ListView. Navigation buttons change priv_iWeekNummer and priv_iJaar and redraw from the
' loaded table, while the monitor option reloads the table first. Selection, context-menu and
' click handlers then keep one day selected, fill the time bars and open client details.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ProgressWindow2
    Inherits Window

#Region "Code voor Mijn Voortgang"

    ' Subs voor buttons
    Private Sub cmdVolgendeMaand_Click(sender As Object, e As RoutedEventArgs)
        ' The override cursor shows the wait cursor over the whole application while the calendars
        ' are rebuilt, not just over this window; it is cleared again at the end.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim iMaxWeek As Integer
        Dim iHuidigJaar As Integer
        ' The highest week number stored for the current year is read before the increment, so the
        ' same value serves both the rollover test and the clamp below.
        iMaxWeek = PMdb.GetMax("Week", "DatumTabel13", "Jaar=" & priv_iJaar)

        priv_iWeekNummer = priv_iWeekNummer + 1

        ' Rolls over to week 1 of the next year once the week passes the year's last stored week.
        If priv_iWeekNummer > iMaxWeek Then
            priv_iJaar = priv_iJaar + 1
            priv_iWeekNummer = 1
        End If

        iHuidigJaar = Date.Now.Year
        ' Navigation stops at the last week of next year. If GetMax returned 52 and the view is at
        ' week 52 of year Y+1 (Y being the current year), the step goes to week 1 of Y+2, and this
        ' branch puts it back to Y+1, week 52.
        If priv_iJaar - iHuidigJaar = 2 Then
            priv_iJaar = priv_iJaar - 1
            priv_iWeekNummer = iMaxWeek
        End If

        ' Only redraws from priv_PMdtMain, which keeps the year window from its last load; no data
        ' is reloaded here.
        VulWeekKalenders(priv_iWeekNummer, priv_iJaar)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub cmdNaarHuidigeWeek_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' GetWeekNumber writes the week and year of today's date into the two fields passed to it,
        ' and the calendar is redrawn for that week.
        BRANODEX.Services.DateService.GetWeekNumber(Date.Now, priv_iWeekNummer, priv_iJaar)
        VulWeekKalenders(priv_iWeekNummer, priv_iJaar)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub optMonitor_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Vul Maindatatable
        VulMainDataTable()
        VulWeekKalenders(priv_iWeekNummer, priv_iJaar)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ' Subs voor listviews
    Private Sub lvwMaandag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ' Each day's list view passes its own context menu resource key, so the shared handler
        ' enables the right menu's first item.
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwMa", lvwMaandag)
    End Sub
    Private Sub lvwDinsdag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwDi", lvwDinsdag)
    End Sub
    Private Sub lvwWoensdag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwWo", lvwWoensdag)
    End Sub
    Private Sub lvwDonderdag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwDo", lvwDonderdag)
    End Sub
    Private Sub lvwVrijdag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwVr", lvwVrijdag)
    End Sub
    Private Sub lvwZaterdag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwZa", lvwZaterdag)
    End Sub
    Private Sub lvwZondag_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)
        ContextMenuOpeningDagKalender(e, "KlantenContextlvwZo", lvwZondag)
    End Sub

    Private Sub ContextMenuOpeningDagKalender(e As ContextMenuEventArgs, sContextMenu As String, lvw As Controls.ListView)
        Dim itmT As MenuItem
        ' The first item of the context menu is the one that opens client information; it is
        ' enabled or disabled depending on the selection.
        itmT = CType(CType(Me.FindResource(sContextMenu), ContextMenu).Items(0), MenuItem)

        If Not lvw.HasItems Then
            ' Marking the event handled on an empty list stops the context menu from opening at
            ' all.
            e.Handled = True
        Else
            Dim oItem As ClsDummyObjectListView
            Dim sTmp As String
            oItem = lvw.SelectedItem
            ' With no selected item, the menu item keeps whatever enabled state it had from the
            ' last time the menu opened.
            If oItem IsNot Nothing Then
                sTmp = oItem.sZoekcode.ToString
                ' A search code of "-" or empty means there is no client to show, so the menu item
                ' is disabled; ToonKlantenInfo itself only rejects the empty value.
                If sTmp = "-" Or sTmp = "" Then
                    itmT.IsEnabled = False
                Else
                    itmT.IsEnabled = True
                End If
            End If
        End If
    End Sub

    Private Sub mnuLvwMa_Click(sender As Object, e As RoutedEventArgs)
        ' Each menu click opens client information for the item selected in its own day list.
        ToonKlantenInfo(lvwMaandag)
    End Sub
    Private Sub mnuLvwDi_Click(sender As Object, e As RoutedEventArgs)
        ToonKlantenInfo(lvwDinsdag)
    End Sub
    Private Sub mnuLvwWo_Click(sender As Object, e As RoutedEventArgs)
        ToonKlantenInfo(lvwWoensdag)
    End Sub
    Private Sub mnuLvwDo_Click(sender As Object, e As RoutedEventArgs)
        ToonKlantenInfo(lvwDonderdag)
    End Sub
    Private Sub mnuLvwVr_Click(sender As Object, e As RoutedEventArgs)
        ToonKlantenInfo(lvwVrijdag)
    End Sub
    Private Sub mnuLvwZa_Click(sender As Object, e As RoutedEventArgs)
        ToonKlantenInfo(lvwZaterdag)
    End Sub
    Private Sub mnuLvwZo_Click(sender As Object, e As RoutedEventArgs)
        ToonKlantenInfo(lvwZondag)
    End Sub
    Private Sub ToonKlantenInfo(lvw As Controls.ListView)

        Try
            Dim oItem As ClsDummyObjectListView
            oItem = lvw.SelectedItem
            ' Any failure while opening the client window is caught here and shown in a message.
            If oItem Is Nothing Then Exit Sub
            Dim sTmp As String
            sTmp = oItem.sZoekcode.ToString
            ' The search code is handed to the client window, which is shown modally, so this
            ' handler returns only after that window closes.
            If sTmp = "" Then Exit Sub
            Dim win2 As New BRANODEX.frmRelatieInfo
            win2.pub_sZoekcode = sTmp
            win2.ShowDialog()
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het openen van de klantinformatie!" & Environment.NewLine & Environment.NewLine & _
                            ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    Private Sub lvwMaandag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Iedere lvw betrekken in het reset van de Selecties
        If lvwMaandag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwMaandag.Name)
            VulTijdBalkenFromTab1(lvwMaandag)
            ' Records which day list holds the current selection, for use by other code in the
            ' window.
            lvwSelectedWeekDay = lvwMaandag
        End If
    End Sub

    Private Sub lvwDinsdag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwDinsdag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwDinsdag.Name)
            VulTijdBalkenFromTab1(lvwDinsdag)
            lvwSelectedWeekDay = lvwDinsdag
        End If
    End Sub

    Private Sub lvwWoensdag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwWoensdag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwWoensdag.Name)
            VulTijdBalkenFromTab1(lvwWoensdag)
            lvwSelectedWeekDay = lvwWoensdag
        End If
    End Sub

    Private Sub lvwDonderdag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwDonderdag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwDonderdag.Name)
            VulTijdBalkenFromTab1(lvwDonderdag)
            lvwSelectedWeekDay = lvwDonderdag
        End If
    End Sub

    Private Sub lvwVrijdag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwVrijdag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwVrijdag.Name)
            VulTijdBalkenFromTab1(lvwVrijdag)
            lvwSelectedWeekDay = lvwVrijdag
        End If
    End Sub

    Private Sub lvwZaterdag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwZaterdag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwZaterdag.Name)
            VulTijdBalkenFromTab1(lvwZaterdag)
            lvwSelectedWeekDay = lvwZaterdag
        End If
    End Sub

    Private Sub lvwZondag_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwZondag.SelectedIndex <> -1 Then
            HandleListViewSelectionChanged(lvwZondag.Name)
            VulTijdBalkenFromTab1(lvwZondag)
            lvwSelectedWeekDay = lvwZondag
        End If
    End Sub

    Private Sub HandleListViewSelectionChanged(lvwName As String)

        ' Only ListView children of the week grid take part. Lists are matched by Name, so every
        ' list except the named one loses its selection, and at most one day shows a selected
        ' deadline.
        For Each objT In grdWeekKalender.Children
            If TypeOf objT Is ListView Then
                Dim lvw As ListView
                lvw = objT
                If lvw.Name <> lvwName Then
                    ' Setting -1 fires that list's SelectionChanged, which then returns at once
                    ' because of its -1 guard.
                    lvw.SelectedIndex = -1
                End If
            End If
        Next
    End Sub

    ' Subs voor het vullen van de datatable en week kalenders
    Private Sub VulMainDataTable()
        ' Haal de gegevens op voor alle weergaven
        ' waarbij Standaard: Voor uitvoerder
        ' Monitor: Voor een aantal mensen (uitvoerders voor wie de gebruiker verantwoordelijk is)

        Try

            Dim strQuery As String
            Dim iPersoonID As Integer

            strQuery = ""

            iPersoonID = App.PersoonID

            ' Rows of three progress years are loaded around priv_iJaar (for Y: Y-1, Y and Y+1).
            ' Plan dates are moved to the year after their progress year, and weeks can lie near a
            ' year boundary, so rows from neighbouring years can still produce deadlines in the
            ' shown week.
            strQuery = " SELECT *, tblWerkcodegroepen.Naam AS Categorie FROM " & _
                       "(((((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid) INNER JOIN " & _
                       "tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON " & _
                       "tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON " & _
                       "tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN Klanten ON " & _
                       "tblProgress.RelatieID=Klanten.RelatieID) " & _
                       "WHERE ((Jaar=" & priv_iJaar & ") OR (Jaar=" & priv_iJaar - 1 & ") OR (Jaar=" & priv_iJaar + 1 & "))"

            ' The inactive-client filter is appended here and again inside the monitor branch,
            ' because that branch rebuilds the whole query and would otherwise lose it.
            If pub_bToonInactieveKlanten = False Then
                strQuery = strQuery & "AND (Klanten.Vervallen=0)"
            End If

            ' The executor option keeps only rows where the user is first or second responsible
            ' person. The monitor option joins the person table and filters on its PersoonID. If
            ' neither option is checked, no person filter is applied.
            If optUitvoerder.IsChecked Then
                strQuery = strQuery & " AND (Verantw1=" & iPersoonID & " OR Verantw2=" & iPersoonID & ")"
            ElseIf optMonitor.IsChecked Then
                strQuery = " SELECT *, tblWerkcodegroepen.Naam AS Categorie FROM " & _
                           "(((((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid) INNER JOIN " & _
                           "tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON " & _
                           "tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON " & _
                           "tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN Klanten ON " & _
                           "tblProgress.RelatieID=Klanten.RelatieID) " & _
                           "LEFT JOIN tblVoortgangscontrolePersonen ON tblVoortgangsControle.Werkcode = tblVoortgangscontrolePersonen.Werkcode " & _
                           "WHERE ((Jaar=" & priv_iJaar & ") OR (Jaar=" & priv_iJaar - 1 & ") OR (Jaar=" & priv_iJaar + 1 & ")) " & _
                           "AND (PersoonID=" & iPersoonID & ")"

                If pub_bToonInactieveKlanten = False Then
                    strQuery = strQuery & "AND (Klanten.Vervallen=0)"
                End If
            End If

            If chkOnlyAuditPlan.IsChecked Then
                Try
                    Dim iValue As Integer
                    ' Looks up the ID of a work-code group whose name contains "Audit"; a result
                    ' of 0 is treated as not found.
                    iValue = PMdb.GetValue("ID", "tblWerkcodegroepen", "Naam Like '%Audit%'")
                    If iValue <> 0 Then
                        strQuery = strQuery & " AND (tblWerkcodegroepen.ID=" & iValue & ")"
                    Else
                        ' The cursor is reset before the message box so the error isn't shown
                        ' under the wait cursor; the checkbox is cleared and the query continues
                        ' without the audit filter.
                        Me.Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        chkOnlyAuditPlan.IsChecked = False
                        PMmisc.msgBoxError("De applicatie kan geen werkcodecategorie Audit Plan vinden!", "", Me)
                    End If
                Catch ex As Exception
                    chkOnlyAuditPlan.IsChecked = False
                    PMmisc.msgBoxError("De applicatie kan geen werkcodecategorie Audit Plan vinden!", ex.Message, Me)
                End Try

            End If
            ' The sort order sets the order in which deadlines are added to each day list: by work
            ' code, then by client search code.
            strQuery = strQuery & " ORDER BY tblProgress.Werkzaamheid, tblNAW.Zoekcode"
            ' A fresh table replaces the old one only when the query gets this far; if building
            ' the query throws, priv_PMdtMain keeps its previous contents.
            priv_PMdtMain = New DataTable
            PMdb.GetData(strQuery, priv_PMdtMain)

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de Main Datatable!" & Environment.NewLine & Environment.NewLine & _
                            ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try
    End Sub

    Private Sub VulWeekKalenders(iWeek As Integer, iJaar As Integer)
        ' Vul de lijst van te behandelen klanten
        Try
            Dim iAantalPeriodes As Integer
            Dim iCounter As Integer
            Dim iPeriodeInJaar As Integer

            ' All day lists are emptied first, and the period bar only when the first tab is
            ' active, so a redraw never adds to items from a previous week.
            CleanListViewsWeek()
            If tbCtrl.SelectedIndex = 0 Then CleanPeriodeBalk()
            iAantalPeriodes = 0
            iCounter = 0
            iPeriodeInJaar = 0

            lblMijnVoortgang.Text = "Mijn voortgang: deadlines in week " & iWeek & " van " & iJaar

            ' Called before the row loop because VulListViews matches each deadline against the
            ' dates held in the day labels.
            GetWeekDatums(iJaar, iWeek)

            Dim iVoortgangsJaar As Integer

            iVoortgangsJaar = 0

            ' An empty table leaves the lists cleared, and this early exit also skips
            ' ExcelKnopVisibleJN at the end.
            If priv_PMdtMain.Rows.Count = 0 Then Exit Sub
            For Each drRow As DataRow In priv_PMdtMain.Rows
                Dim dVoortgangsDatum As Date

                dVoortgangsDatum = Nothing
                Try
                    ' Rows whose period count can't be converted to an integer, such as DBNull,
                    ' are skipped completely.
                    iAantalPeriodes = CInt(drRow.Item("Periodes"))
                Catch ex As Exception
                    Continue For
                End Try

                Dim iOntvangst As Integer
                Dim iBehandelen As Integer
                Dim iBespreken As Integer
                Dim iVerzenden As Integer

                iOntvangst = 0
                iBehandelen = 0
                iBespreken = 0
                iVerzenden = 0

                Try
                    ' If one conversion fails, the values read before it are kept and the rest
                    ' stay 0. For example, Ontvangen 10 with a DBNull Behandelen gives iOntvangst
                    ' 10 and the other three 0.
                    iOntvangst = CInt(drRow.Item("LimietDatumOntvangen"))
                    iBehandelen = CInt(drRow.Item("LimietDatumBehandelen"))
                    iBespreken = CInt(drRow.Item("LimietDatumBespreken"))
                    iVerzenden = CInt(drRow.Item("LimietDatumVerzenden"))
                Catch ex As Exception
                End Try

                ' A row with no nonzero day offset has no deadlines to show.
                If iOntvangst = 0 And iBehandelen = 0 And iBespreken = 0 And iVerzenden = 0 Then Continue For

                iVoortgangsJaar = CInt(drRow.Item("Jaar"))
                ' Rows that aren't plan-date rows get one deadline per period, counted forward
                ' from each period's date from GetPeriode; plan-date rows count backward from a
                ' single plan date.
                If CBool(drRow.Item("IsPlanDatum")) = False Then

                    For iPeriodeInJaar = 1 To iAantalPeriodes
                        ' Haal de voortgangsdatum op:
                        GetPeriode(iAantalPeriodes, iVoortgangsJaar, iPeriodeInJaar, dVoortgangsDatum)
                        ' iCounter picks the numbered Per column that belongs to the period. It
                        ' equals the period index, except that quarters map to 3, 6, 9, 12 and
                        ' half years to 6, 12. For example, 4 periods and period 2 give iCounter
                        ' 6, so the processing deadline reads column "Per6Ger".
                        iCounter = iPeriodeInJaar

                        If iAantalPeriodes = 4 Then
                            If iPeriodeInJaar = 1 Then iCounter = 3
                            If iPeriodeInJaar = 2 Then iCounter = 6
                            If iPeriodeInJaar = 3 Then iCounter = 9
                            If iPeriodeInJaar = 4 Then iCounter = 12
                        End If

                        If iAantalPeriodes = 2 Then
                            If iPeriodeInJaar = 1 Then iCounter = 6
                            If iPeriodeInJaar = 2 Then iCounter = 12
                        End If

                        If iOntvangst <> 0 Then
                            Dim dDatumOntvangst As Date
                            ' The deadline is the period date plus the offset in days; iCounter
                            ' selects the column and iPeriodeInJaar is the number shown to the
                            ' user.
                            dDatumOntvangst = dVoortgangsDatum.AddDays(iOntvangst)
                            VulListViews(dDatumOntvangst, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), iCounter, iPeriodeInJaar, "Ontv", "tekstDatumOntvangen", "Ontvangen")
                        End If

                        If iBespreken <> 0 Then
                            Dim dDatumBespreken As Date
                            dDatumBespreken = dVoortgangsDatum.AddDays(iBespreken)
                            VulListViews(dDatumBespreken, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), iCounter, iPeriodeInJaar, "Bespreken", "tekstDatumBespreken", "Bespreken")
                        End If

                        If iBehandelen <> 0 Then
                            Dim dDatumBehandelen As Date
                            dDatumBehandelen = dVoortgangsDatum.AddDays(iBehandelen)
                            VulListViews(dDatumBehandelen, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), iCounter, iPeriodeInJaar, "Ger", "tekstDatumBehandelen", "Behandelen")
                        End If

                        If iVerzenden <> 0 Then
                            Dim dDatumVerzenden As Date
                            dDatumVerzenden = dVoortgangsDatum.AddDays(iVerzenden)
                            VulListViews(dDatumVerzenden, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), iCounter, iPeriodeInJaar, "Ver", "tekstDatumVerzenden", "Verzenden")
                        End If

                    Next

                Else
                    Dim sTimevar As String
                    sTimevar = ""
                    ' Only these two exact category names supply a plan date; any other category
                    ' leaves sTimevar empty and the row shows nothing.
                    If drRow.Item("Categorie").ToString = "Jaarrekening PD" Then sTimevar = drRow.Item("PlanDatumJaarrekening").ToString
                    If drRow.Item("Categorie").ToString = "Inkomstenbelasting PD" Then sTimevar = drRow.Item("PlanDatumIBAangifte").ToString
                    If sTimevar <> "" Then
                        ' CDate parses the stored text using the current culture's date format.
                        dVoortgangsDatum = CDate(sTimevar)
                        Dim sDag As String
                        Dim sMaand As String
                        Dim sJaar As String

                        sDag = dVoortgangsDatum.Day.ToString
                        sMaand = dVoortgangsDatum.Month.ToString
                        sJaar = (iVoortgangsJaar + 1).ToString
                        ' Keeps the day and month of the plan date but moves it to the year after
                        ' the progress year. Day 31 and month 5 with Jaar N become "31-5-(N+1)".
                        ' A 29 February becomes 28 February when the target year is not a leap year.
                        dVoortgangsDatum = dVoortgangsDatum.Date.AddYears(CInt(sJaar) - dVoortgangsDatum.Year)

                        If iOntvangst <> 0 Then
                            Dim dDatumOntvangst As Date
                            ' In the plan-date case the offsets are subtracted, so each deadline
                            ' lies that many days before the moved plan date; period 1 columns
                            ' (such as "Per1Ontv") are always used.
                            dDatumOntvangst = dVoortgangsDatum.AddDays(-iOntvangst)
                            VulListViews(dDatumOntvangst, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), 1, 1, "Ontv", "tekstDatumOntvangen", "Ontvangen")
                        End If
                        If iBespreken <> 0 Then
                            Dim dDatumBespreken As Date
                            dDatumBespreken = dVoortgangsDatum.AddDays(-iBespreken)
                            VulListViews(dDatumBespreken, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), 1, 1, "Bespreken", "tekstDatumBespreken", "Bespreken")
                        End If
                        If iBehandelen <> 0 Then
                            Dim dDatumBehandelen As Date
                            dDatumBehandelen = dVoortgangsDatum.AddDays(-iBehandelen)
                            VulListViews(dDatumBehandelen, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), 1, 1, "Ger", "tekstDatumBehandelen", "Behandelen")
                        End If
                        If iVerzenden <> 0 Then
                            Dim dDatumVerzenden As Date
                            dDatumVerzenden = dVoortgangsDatum.AddDays(-iVerzenden)
                            VulListViews(dDatumVerzenden, iVoortgangsJaar, drRow, CInt(drRow.Item("ID")), 1, 1, "Ver", "tekstDatumVerzenden", "Verzenden")
                        End If
                    End If
                End If
            Next

            ' Reached only when the table had rows, after all day lists have been filled.
            ExcelKnopVisibleJN()

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de weekkalenders (Sub VulWeekKalenders)!" & Environment.NewLine & Environment.NewLine & _
              ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try

    End Sub

    Private Sub VulListViews(dDeadline As Date, iVoortgangsJaar As Integer, drRow As DataRow, iID As Integer, iPeriodeJuist As Integer, iPeriodeTonen As Integer, sFieldName As String, sTextField As String, sDefaultText As String)

        Dim lvw As Controls.ListView
        lvw = Nothing

        ' Deadlines are compared as full DateTime values with each label's content converted to a
        ' date; the first equal label wins, and a deadline outside the shown week, or one with a
        ' time part, matches no list.
        If dDeadline = Convert.ToDateTime(lblMaandag.Content) Then
            lvw = lvwMaandag
        ElseIf dDeadline = Convert.ToDateTime(lblDinsdag.Content) Then
            lvw = lvwDinsdag
        ElseIf dDeadline = Convert.ToDateTime(lblWoensdag.Content) Then
            lvw = lvwWoensdag
        ElseIf dDeadline = Convert.ToDateTime(lblDonderdag.Content) Then
            lvw = lvwDonderdag
        ElseIf dDeadline = Convert.ToDateTime(lblVrijdag.Content) Then
            lvw = lvwVrijdag
        ElseIf dDeadline = Convert.ToDateTime(lblZaterdag.Content) Then
            lvw = lvwZaterdag
        ElseIf dDeadline = Convert.ToDateTime(lblZondag.Content) Then
            lvw = lvwZondag
        End If

        If lvw IsNot Nothing Then
            Dim sFieldInPMdtMain As String
            ' Builds the column name from period and step. For example, iPeriodeJuist 6 and "Ger"
            ' give "Per6Ger".
            sFieldInPMdtMain = "Per" & iPeriodeJuist & sFieldName

            ' A deadline is listed only while that column is DBNull; once UpdatePMdtMain stores a
            ' date there, the same deadline no longer appears on the next redraw.
            If drRow.Item(sFieldInPMdtMain) Is DBNull.Value Then
                Dim lvi As New ClsDummyObjectListView
                Dim sWerkCode As String
                Dim sCategorie As String
                Dim sUitv1 As String
                Dim sUitv2 As String

                sWerkCode = drRow.Item("Werkcode").ToString
                sCategorie = drRow.Item("Categorie").ToString
                sUitv1 = "-"
                sUitv2 = "-"

                ' Each responsible person's ID is turned into a staff code by a separate lookup,
                ' with "-" when no person is set or no code is found.
                If Not drRow.Item("Verantw1") Is DBNull.Value Then sUitv1 = PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CInt(drRow.Item("Verantw1")), "-").ToString
                If Not drRow.Item("Verantw2") Is DBNull.Value Then sUitv2 = PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CInt(drRow.Item("Verantw2")), "-").ToString

                lvi.ID = drRow.Item("ID").ToString
                ' The item keeps the Per column name it was built from, alongside the row ID and
                ' client search code.
                lvi.Naam = sFieldInPMdtMain
                lvi.sZoekcode = drRow.Item("Zoekcode").ToString
                Dim sTmp As String
                sTmp = "Deadline periode " & iPeriodeTonen & "/" & CStr(drRow.Item("Periodes")) & Environment.NewLine & _
                             "    - Voortgangsjaar: " & iVoortgangsJaar & Environment.NewLine & _
                             "    - Cat: " & sCategorie & Environment.NewLine & _
                             "    - Werkcode: " & sWerkCode & Environment.NewLine & _
                             "    - Klant: " & drRow.Item("Zoekcode").ToString & Environment.NewLine & _
                             "    - Uitvoerder 1: " & sUitv1 & Environment.NewLine & _
                             "    - Uitvoerder 2: " & sUitv2 & Environment.NewLine
                ' The row's own text for this step is used when it is non-empty; otherwise the
                ' fixed default text passed in by the caller describes the step.
                If drRow.Item(sTextField) IsNot DBNull.Value Then
                    If drRow.Item(sTextField).ToString <> "" Then
                        sTmp = sTmp & "Omschr: " & drRow.Item(sTextField).ToString
                    Else
                        sTmp = sTmp & "Omschr: " & sDefaultText
                    End If
                Else
                    sTmp = sTmp & "Omschr: " & sDefaultText
                End If
                lvi.Omschrijving = sTmp
                lvw.Items.Add(lvi)

            End If
        End If

    End Sub

    Private Sub UpdatePMdtMain(sTxt As String, dDate As Date, iID As Integer, sFieldName As String)

        Dim drResult() As DataRow

        ' Every row with the given ID is updated, since the joins in the query can return more
        ' than one row per progress record.
        drResult = priv_PMdtMain.Select("ID=" & iID & "")

        For Each drRow As DataRow In drResult
            ' A date in year 1, which is what an unset Date holds, stands for clearing the field.
            ' It becomes DBNull, and VulListViews will list that deadline again.
            If dDate.Year <> 1 Then
                drRow.Item(sFieldName) = dDate
            Else
                drRow.Item(sFieldName) = DBNull.Value
            End If
        Next
        ' AcceptChanges marks the edits as committed inside the DataTable only; it does not write
        ' anything to the database.
        priv_PMdtMain.AcceptChanges()
    End Sub

    Private Sub CleanListViewsWeek()
        ' Clears only ListView children of the week grid, leaving labels and other controls in the
        ' grid untouched.
        For Each objT In grdWeekKalender.Children
            If TypeOf objT Is ListView Then
                CType(objT, ListView).Items.Clear()
            End If
        Next
    End Sub

#End Region

End Class
