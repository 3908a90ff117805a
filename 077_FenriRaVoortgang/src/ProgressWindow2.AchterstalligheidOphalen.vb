' Builds a list of overdue deadlines for one progress year and lets the user inspect and annotate
' them. GetDataAchterstallig queries progress rows joined with control settings, work codes and
' customers into priv_PMdtLijstAchterstallig. For each row it derives per-period or plan-date
' deadlines for up to four phases, and VulListViewAchterstallig appends a row to
' priv_virtualPMdtAchterstallig for each passed deadline whose matching Per-field is still empty.
' Selecting a list entry calls VulTijdBalkenFromTab6, which looks up the source row by ID in
' priv_PMdtLijstAchterstallig, so that table must remain the one the list was built from. The
' comment button opens a popup with the stored note, and the text box's focus handlers prepend a
' signature line and keep the before and after text in shared fields.
Imports BRANODEX
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged


#Region "Vraag naar achterstallgheid"

    ''' <summary>
    ''' Clears the period bars and the result table first, and DoEvents lets the window repaint the
    ''' empty list before the query runs.
    ''' </summary>
    Private Sub GetDataAchterstallig()
        CleanPeriodeBalk()
        Me.priv_virtualPMdtAchterstallig.Clear()
        Me.txtInfoAchterstallig.Text = "-"

        'De volgende drie d.m.v. DoEvents: eerst lijst wissen, dan tellen en dan laden.
        PMmisc.DoEvents()

        ' With no year selected, or a non-numeric item, the conversion throws and the method exits
        ' with the list already emptied and the info text left at "-".
        Dim _SelectedItem1 As ComboBoxItem = cmbJarenAchterstallig.SelectedItem
        Dim iFilterJaar As Integer
        Try
            iFilterJaar = CInt(_SelectedItem1.Content.ToString)
        Catch ex As Exception
            Exit Sub
        End Try

        ' An empty value or " Alle" (with its leading space) means no work-code filter is added
        ' further down.
        Dim sWerkzaamheid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkzaamhedenAchterstallig), "Werkzaamheid").ToString

        Dim sSQL As String
        Dim iPersoonID As Integer

        Try
            sSQL = ""
            iPersoonID = App.PersoonID
            ' The monitor option adds a join on tblVoortgangscontrolePersonen and filters on
            ' PersoonID, so only work codes linked to the current person are listed. Otherwise
            ' every work code for the year is listed.
            If optMonitorAchterstallig.IsChecked Then '1.15 tbv On-Check
                sSQL = " SELECT *, tblWerkcodegroepen.Naam AS Categorie FROM (((((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid) INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN KLanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblVoortgangscontrolePersonen ON tblVoortgangsControle.Werkcode = tblVoortgangscontrolePersonen.Werkcode WHERE (Jaar=" & iFilterJaar & ") AND (PersoonID=" & iPersoonID & ")"
            Else
                sSQL = " SELECT *, tblWerkcodegroepen.Naam AS Categorie FROM (((((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid) INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN KLanten ON tblProgress.RelatieID=Klanten.RelatieID) WHERE (Jaar=" & iFilterJaar & ")"
            End If
            ' This condition is appended to whichever base query was chosen above, so both options
            ' can narrow the result together to rows where the current person is first or second
            ' responsible.
            If optUitvoerderAchterstallig.IsChecked Then '1.15 tbv Uitvoerder
                sSQL = sSQL & " AND (Verantw1=" & iPersoonID & " OR Verantw2=" & iPersoonID & ")"
            End If
            ' Customers marked Vervallen are excluded unless pub_bToonInactieveKlanten is set.
            If Not pub_bToonInactieveKlanten Then
                sSQL = sSQL & " AND (Klanten.Vervallen=0)"
            End If
            If sWerkzaamheid <> "" AndAlso sWerkzaamheid <> " Alle" Then
                ' Quotes in the work code are doubled so that a value such as an apostrophe stays
                ' inside the SQL literal.
                sSQL = sSQL & " AND (tblProgress.Werkzaamheid='" & sWerkzaamheid.Replace("'", "''") & "')"
            End If
            ' This order decides which source rows are processed before the 500/1000 cap is
            ' reached. The order on screen is set separately by the Datum DESC sort at the end.
            sSQL = sSQL & " ORDER BY tblProgress.Werkzaamheid, tblNAW.Zoekcode"
            ' A fresh table replaces the previous one. If GetData fails, the message is shown and
            ' the second block still runs against whatever this table holds, exiting at the
            ' row-count check when it is empty.
            priv_PMdtLijstAchterstallig = New DataTable
            PMdb.GetData(sSQL, priv_PMdtLijstAchterstallig)

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de Datatable 'Achterstallig'!" & _
                               Environment.NewLine & Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message _
                               , ex.Message, Me)
        End Try

        ' Any exception in this block lands in the Catch at the end, which shows it. The rows not
        ' yet processed are dropped, and the sort, DataContext, count text and Excel button are
        ' left as they were.
        Try


            Dim iPeriodes As Integer = 0

            Dim PMrow As DataRow

            Dim iPeriode As Integer = 0
            Dim iPeriodeCalc As Integer = 0 'rek
            Dim iJaar As Integer = 0

            ' With no source rows the method leaves the count text at "-" and does not rebind the
            ' list.
            If priv_PMdtLijstAchterstallig.Rows.Count = 0 Then
                Exit Sub
            End If

            ' The cap is checked only before each source row and counts output rows. One source
            ' row can add up to four rows per period, so with 498 rows a 12-period row can still
            ' add up to 48 rows and end at 546.
            For Each PMrow In priv_PMdtLijstAchterstallig.Rows
                '1.15 afhankelijk van instellig maximaal 500 of 1000 items toevoegen 
                If optMax500.IsChecked = True AndAlso priv_virtualPMdtAchterstallig.Rows.Count >= 500 Then
                    Exit For
                End If
                If optMax1000.IsChecked = True AndAlso priv_virtualPMdtAchterstallig.Rows.Count >= 1000 Then
                    Exit For
                End If
                Dim dPeriode As Date = Date.MinValue

                Try
                    ' Rows whose Periodes value is null or not numeric are skipped entirely.
                    iPeriodes = CInt(PMrow.Item("Periodes"))
                Catch ex As Exception
                    Continue For
                End Try

                Dim iOntv As Integer = 0
                Dim iBesp As Integer = 0
                Dim iBeh As Integer = 0
                Dim iVerz As Integer = 0
                ' The limits are read in the order Ontvangen, Behandelen, Bespreken, Verzenden. If
                ' one throws, for example on DBNull, the limits read before it keep their values
                ' and the rest stay 0, so those phases are treated as having no deadline.
                Try
                    iOntv = CInt(PMrow("LimietDatumOntvangen"))
                    iBeh = CInt(PMrow("LimietDatumBehandelen"))
                    iBesp = CInt(PMrow("LimietDatumBespreken"))
                    iVerz = CInt(PMrow("LimietDatumVerzenden"))
                Catch ex As Exception
                    'Werkzaamheid bestaat niet! Beter gezegd, er is niets ingevuld...
                End Try

                'Als alle vier velden leeg zijn, dan kan er geen datum met tekst worden getoond.
                If iOntv = 0 And iBesp = 0 And iBeh = 0 And iVerz = 0 Then
                    ' A row with no limits at all has no phase to check, so it produces nothing.
                    Continue For
                End If

                iJaar = CInt(PMrow.Item("Jaar"))
                ' When IsPlanDatum is false, deadlines count forward from each period date. When
                ' it is true, they count back from a single plan date.
                If CBool(PMrow.Item("IsPlanDatum")) = False Then
                    For iPeriode = 1 To iPeriodes

                        ' dPeriode, as set by GetPeriode for this period of iPeriodes in iJaar, is
                        ' the base date to which the limit days are added.
                        GetPeriode(iPeriodes, iJaar, iPeriode, dPeriode)
                        iPeriodeCalc = iPeriode
                        'Periode omrekenen naar maand?
                        If iPeriodes = 4 Then
                            If iPeriode = 1 Then iPeriodeCalc = 3
                            If iPeriode = 2 Then iPeriodeCalc = 6
                            If iPeriode = 3 Then iPeriodeCalc = 9
                            If iPeriode = 4 Then iPeriodeCalc = 12
                        End If
                        If iPeriodes = 2 Then
                            If iPeriode = 1 Then iPeriodeCalc = 6
                            If iPeriode = 2 Then iPeriodeCalc = 12
                        End If

                        ' The deadline is the period date plus the limit days. A limit of 30 on a
                        ' period date of 1-4 gives 1-5.
                        If Not iOntv = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(iOntv)

                            ' The field suffixes Ontv, Bespreken, Ger and Ver name the Per columns
                            ' checked for a recorded date. The text field and default text supply
                            ' the phase label.
                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), iPeriodeCalc, iPeriode, "Ontv", "tekstDatumOntvangen", "Ontvangen")
                        End If

                        If Not iBesp = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(iBesp)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), iPeriodeCalc, iPeriode, "Bespreken", "tekstDatumBespreken", "Bespreken")
                        End If

                        If Not iBeh = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(iBeh)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), iPeriodeCalc, iPeriode, "Ger", "tekstDatumBehandelen", "Behandelen")
                        End If

                        If Not iVerz = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(iVerz)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), iPeriodeCalc, iPeriode, "Ver", "tekstDatumVerzenden", "Verzenden")
                        End If

                    Next iPeriode
                Else
                    'jaarrekening
                    Dim sTemp As String = ""
                    ' Only these two category names select a plan-date column. Any other category
                    ' leaves sTemp empty, and the row adds nothing.
                    If PMrow.Item("Categorie").ToString = "Jaarrekening PD" Then
                        sTemp = PMrow.Item("PlanDatumJaarrekening").ToString
                    End If
                    If PMrow.Item("Categorie").ToString = "Inkomstenbelasting PD" Then
                        sTemp = PMrow.Item("PlanDatumIBAangifte").ToString
                    End If

                    If Not sTemp = "" Then
                        ' Only day and month of the plan date are kept, and the year becomes the
                        ' progress year plus one. A plan date of 15-5 for year 2023 gives
                        ' 15-5-2024. The string is parsed with the current culture, and 29-2 becomes
                        ' 28-2 in a non-leap year.
                        dPeriode = CDate(sTemp)
                        Dim sDag As String = dPeriode.Day.ToString
                        Dim sMaand As String = dPeriode.Month.ToString
                        Dim sJaar As String = (iJaar + 1).ToString
                        If sMaand = "2" AndAlso sDag = "29" AndAlso Not Date.IsLeapYear(iJaar + 1) Then sDag = "28"
                        dPeriode = CDate(sDag & "-" & sMaand & "-" & sJaar)

                        If Not iOntv = 0 Then
                            ' In this branch the days are subtracted, so the deadline falls before
                            ' the plan date. A plan date of 15-5-2024 with limit 10 gives
                            ' 5-5-2024. Period 1 is passed for both arguments, so Per1 fields are
                            ' checked and the list shows 1/Periodes.
                            Dim dDeadline As Date = dPeriode.AddDays(-iOntv)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), 1, 1, "Ontv", "tekstDatumOntvangen", "Ontvangen")
                        End If

                        If Not iBesp = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(-iBesp)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), 1, 1, "Bespreken", "tekstDatumBespreken", "Bespreken")
                        End If

                        If Not iBeh = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(-iBeh)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), 1, 1, "Ger", "tekstDatumBehandelen", "Behandelen")
                        End If

                        If Not iVerz = 0 Then
                            Dim dDeadline As Date = dPeriode.AddDays(-iVerz)

                            VulListViewAchterstallig(dDeadline, iJaar, CInt(PMrow.Item("ID")), 1, 1, "Ver", "tekstDatumVerzenden", "Verzenden")
                        End If
                    End If
                End If
            Next

            ' The sort is applied to the DefaultView the list binds to. The latest deadline, which
            ' is the least overdue, appears first.
            priv_virtualPMdtAchterstallig.DefaultView.Sort = "Datum DESC"
            lvwAchterstallig.DataContext = priv_virtualPMdtAchterstallig

            ' The count shows every added row, which can be above the chosen cap for the reason
            ' given at the loop start.
            txtInfoAchterstallig.Text = "Aantal achterstallige deadlines in lijst: " & priv_virtualPMdtAchterstallig.Rows.Count.ToString

            Me.ExcelKnopVisibleJN()


        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de lijst 'Achterstallig'!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Adds one list row per source row with this ID, but only when the deadline has passed and the
    ''' Per column for iPeriodeJuist and sFieldName is DBNull. An empty string is not DBNull and
    ''' counts as recorded.
    ''' </summary>
    Private Sub VulListViewAchterstallig(ByVal dDeadline As Date, _
                                         ByVal iVoortgangsJaar As Integer, _
                                         ByVal iID As Integer, _
                                         ByVal iPeriodeJuist As Integer, _
                                         ByVal iPeriodeTonen As Integer, _
                                         ByVal sFieldName As String, _
                                         ByVal sTextField As String, _
                                         ByVal sDefaultText As String)
        Dim bAchterstallig As Boolean = False

        ' A deadline equal to today is not yet overdue.
        If dDeadline < Date.Today Then
            bAchterstallig = True
        End If

        If bAchterstallig Then
            ' The source row is looked up again by ID instead of being passed in. If the ID occurs
            ' more than once in the joined result, each match adds its own row.
            For Each PMrow As DataRow In priv_PMdtLijstAchterstallig.Select("ID=" & iID & "")
                ' The column must use the month-mapped period, because the Per columns are
                ' numbered that way. iPeriodeTonen is used only for the displayed text.
                Dim sFase As String = "Per" & iPeriodeJuist & sFieldName 'iPeriodeJuist!! niet iPeriodeTonen
                If PMrow(sFase) Is System.DBNull.Value Then

                    Dim sWz As String = PMrow("Werkcode").ToString
                    Dim sCat As String = PMrow("Categorie").ToString
                    Dim iDagenOverschreden As Integer = 0
                    ' Days overdue is today minus the deadline. Deadline 1-5 with today 11-5 gives
                    ' 10, and only passed deadlines reach this point, so the value is at least 1.
                    Dim tsVerschil As TimeSpan = Date.Today.Subtract(dDeadline)
                    iDagenOverschreden = tsVerschil.Days
                    Dim sUitvoerder1 As String = "-"
                    Dim sUitvoerder2 As String = "-"
                    If Not PMrow("Verantw1") Is System.DBNull.Value Then
                        ' The responsible person's PersoonID is translated to a PersoneelsID from
                        ' tblPersoneelEigen, with "-" passed as the fallback value. A null Verantw
                        ' field keeps "-" without a lookup.
                        sUitvoerder1 = PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CInt(PMrow("Verantw1")), "-").ToString
                    End If
                    If Not PMrow("Verantw2") Is System.DBNull.Value Then
                        sUitvoerder2 = PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CInt(PMrow("Verantw2")), "-").ToString
                    End If

                    'fase toevoegen
                    Dim sTekstFase As String = ""
                    ' The phase label is the row's own text unless that text is null or empty, in
                    ' which case the default phase name is used.
                    If Not PMrow(sTextField) Is System.DBNull.Value Then
                        If PMrow(sTextField).ToString <> "" Then
                            sTekstFase = PMrow(sTextField).ToString
                        Else
                            sTekstFase = sDefaultText
                        End If
                    Else
                        sTekstFase = sDefaultText
                    End If

                    ' If creating or adding the row throws, the exception is swallowed and this
                    ' deadline is left out of the list without a message.
                    Try
                        'tabblad 6: achterstallig
                        Dim PMrowAchterstallig As DataRow = Me.priv_virtualPMdtAchterstallig.NewRow
                        PMrowAchterstallig("ID") = iID
                        PMrowAchterstallig("Datum") = dDeadline
                        PMrowAchterstallig("Achterstallig") = iDagenOverschreden
                        PMrowAchterstallig("Jaar") = iVoortgangsJaar
                        ' Shows the display period, total periods and year. Quarter 2 of 2023
                        ' gives "2/4 2023".
                        PMrowAchterstallig("Deadline") = iPeriodeTonen & "/" & CStr(PMrow("Periodes")) & " " & iVoortgangsJaar
                        PMrowAchterstallig("Fase") = sTekstFase
                        PMrowAchterstallig("Werkcode") = sWz
                        PMrowAchterstallig("Cat") = sCat
                        PMrowAchterstallig("Zoekcode") = PMrow("Zoekcode").ToString
                        PMrowAchterstallig("Uitvoerder1") = sUitvoerder1
                        PMrowAchterstallig("Uitvoerder2") = sUitvoerder2
                        ' Naam holds the Per column name, such as Per6Ontv. VulTijdBalkenFromTab6
                        ' passes it to SelectButton to mark the overdue phase.
                        PMrowAchterstallig("Naam") = sFase


                        priv_virtualPMdtAchterstallig.Rows.Add(PMrowAchterstallig)
                    Catch ex As Exception
                        Dim sError As String = ex.Message
                    End Try

                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Acts only while tab index 7 is active, so selection changes caused by rebinding on another
    ''' tab do not redraw the bars.
    ''' </summary>
    Private Sub lvwAchterstallig_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        If Me.tbCtrl.SelectedIndex = 7 Then

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing

            ' An empty selection clears the bars instead of leaving those of the previous entry.
            If lvwAchterstallig.SelectedIndex <> -1 Then
                VulTijdBalkenFromTab6(Me.lvwAchterstallig)
            Else
                CleanPeriodeBalk()
            End If

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Fills the detail area for the selected list entry. It takes ID and Naam from the selected
    ''' row, finds the matching source rows, lays out the four phase bars, and fills each bar with
    ''' recorded dates. It then marks the overdue phase and updates the label, the note and the
    ''' buttons.
    ''' </summary>
    Private Sub VulTijdBalkenFromTab6(lvw As ListView)

        If lvw.SelectedItem IsNot Nothing Then
            Dim iID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvw), "ID")
            Dim sFase As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvw), "Naam").ToString

            For Each PMrow As DataRow In priv_PMdtLijstAchterstallig.Select("ID=" & iID & "")
                Dim bOntv As Boolean = False
                Dim bBesp As Boolean = False
                Dim bBeh As Boolean = False
                Dim bVerz As Boolean = False
                Dim iOntv As Integer = 0
                Dim iBesp As Integer = 0
                Dim iBeh As Integer = 0
                Dim iVerz As Integer = 0
                ' Reads the same limits as GetDataAchterstallig, but with Bespreken before
                ' Behandelen. When one value throws, a different set of phases can stay 0 here
                ' than in the list.
                Try
                    iOntv = CInt(PMrow("LimietDatumOntvangen"))
                    iBesp = CInt(PMrow("LimietDatumBespreken"))
                    iBeh = CInt(PMrow("LimietDatumBehandelen"))
                    iVerz = CInt(PMrow("LimietDatumVerzenden"))
                Catch ex As Exception

                End Try

                ' A phase bar is shown only for a non-zero limit, matching the phases for which
                ' the list produces deadlines.
                If Not iOntv = 0 Then bOntv = True
                If Not iBesp = 0 Then bBesp = True
                If Not iBeh = 0 Then bBeh = True
                If Not iVerz = 0 Then bVerz = True

                Dim sFaseOntvangen As String = PMrow("tekstDatumOntvangen").ToString
                Dim sFaseBespreken As String = PMrow("tekstDatumBespreken").ToString
                Dim sFaseBehandelen As String = PMrow("tekstDatumBehandelen").ToString
                Dim sFaseVerzenden As String = PMrow("tekstDatumVerzenden").ToString
                ' Empty labels fall back to the same default names that VulListViewAchterstallig
                ' uses.
                If sFaseOntvangen = "" Then sFaseOntvangen = "Ontvangen"
                If sFaseBespreken = "" Then sFaseBespreken = "Bespreken"
                If sFaseBehandelen = "" Then sFaseBehandelen = "Behandelen"
                If sFaseVerzenden = "" Then sFaseVerzenden = "Verzenden"

                FormatteerTijdBalken(CInt(PMrow("Periodes")), bOntv, bBesp, bBeh, bVerz, sFaseOntvangen, sFaseBespreken, sFaseBehandelen, sFaseVerzenden, CStr(PMrow("ID")))
                Dim iFase As Integer = 0
                Dim iPeriode As Integer = 0
                Dim sFaseField As String = ""
                Dim sField As String = ""
                Dim dGegeven As Date = Date.MinValue
                Dim sDatum As String = ""

                ' Each phase is filled only when its limit is set. Per1 to Per13 are scanned
                ' whatever the row's period count, so any recorded column in that range is shown.
                For iFase = 1 To 4
                    If iFase = 1 Then sFaseField = "Ontv"
                    If iFase = 2 Then sFaseField = "Bespreken"
                    If iFase = 3 Then sFaseField = "Ger"
                    If iFase = 4 Then sFaseField = "Ver"

                    If iFase = 1 And bOntv Then
                        For iPeriode = 1 To 13 'periodes
                            sField = "Per" & iPeriode & sFaseField
                            If Not PMrow(sField) Is System.DBNull.Value Then
                                sDatum = PMrow(sField).ToString
                            Else
                                sDatum = ""
                            End If
                            If sDatum <> "" Then
                                ' The stored value is parsed and reformatted as a short date in
                                ' the current culture before it is placed in the bar.
                                dGegeven = CDate(sDatum)
                                sDatum = dGegeven.ToShortDateString
                                VulTijdBalken(grdFase1, sField, sDatum)
                            End If
                        Next
                    End If

                    If iFase = 2 And bBesp Then
                        For iPeriode = 1 To 13 'periodes
                            sField = "Per" & iPeriode & sFaseField
                            If Not PMrow(sField) Is System.DBNull.Value Then
                                sDatum = PMrow(sField).ToString
                            Else
                                sDatum = ""
                            End If
                            If sDatum <> "" Then
                                dGegeven = CDate(sDatum)
                                sDatum = dGegeven.ToShortDateString
                                VulTijdBalken(grdFase2, sField, sDatum)
                            End If
                        Next
                    End If
                    If iFase = 3 And bBeh Then
                        For iPeriode = 1 To 13 'periodes
                            sField = "Per" & iPeriode & sFaseField
                            If Not PMrow(sField) Is System.DBNull.Value Then
                                sDatum = PMrow(sField).ToString
                            Else
                                sDatum = ""
                            End If
                            If sDatum <> "" Then
                                dGegeven = CDate(sDatum)
                                sDatum = dGegeven.ToShortDateString
                                VulTijdBalken(grdFase3, sField, sDatum)
                            End If
                        Next
                    End If
                    If iFase = 4 And bVerz Then
                        For iPeriode = 1 To 13 'periodes
                            sField = "Per" & iPeriode & sFaseField
                            If Not PMrow(sField) Is System.DBNull.Value Then
                                sDatum = PMrow(sField).ToString
                            Else
                                sDatum = ""
                            End If
                            If sDatum <> "" Then
                                dGegeven = CDate(sDatum)
                                sDatum = dGegeven.ToShortDateString
                                VulTijdBalken(grdFase4, sField, sDatum)
                            End If
                        Next
                    End If
                Next
                Dim iPeriodesAantal As Integer = CInt(PMrow("Periodes"))
                ' Marks the phase and period of the entry the user picked, using the column name
                ' stored in Naam.
                SelectButton(sFase)
                Dim sWerkcode As String = PMrow("Werkcode").ToString
                Dim sOmschrijving As String = PMrow("Omschrijving").ToString
                Dim sCategorie As String = PMrow("Categorie").ToString
                Me.lblKlant.Text = "Geselecteerd: werkzaamheid " & sWerkcode & " - " & sOmschrijving & " (categorie " & sCategorie.ToLower & ") t.b.v. klant " & _
                    PMrow("BedrijfsNaam").ToString & " (" & PMrow("Zoekcode").ToString & ") - controlejaar is " & PMrow("Jaar").ToString
                ' The note text and icon can be clicked only when Commentaar is not empty.
                ' Otherwise both are cleared and hidden from input.
                If PMrow("Commentaar").ToString <> "" Then
                    Me.txtAantekening.IsHitTestVisible = True
                    Me.txtAantekening.Text = "Aantekening: " & PMrow("Commentaar").ToString
                    Me.txtAantekening.ToolTip = PMfuncties.SplitToolTip("Aantekening: " & PMrow("Commentaar").ToString)
                    Me.imgAantekening.Visibility = Visibility.Visible
                Else
                    Me.txtAantekening.Text = ""
                    Me.txtAantekening.IsHitTestVisible = False
                    Me.imgAantekening.Visibility = Visibility.Collapsed
                End If

                ' txtID carries the progress ID to cmdCommentaar_Click, and the two buttons are
                ' enabled only once an entry has been shown.
                Me.txtID.Text = iID.ToString
                Me.cmdUren.IsEnabled = True
                Me.cmdCommentaar.IsEnabled = True

            Next

        End If
    End Sub


    ''' <summary>
    ''' Opens the comment popup for the progress ID in txtID, exiting when that text is empty or not
    ''' a number. Work code, note and year are read fresh from tblProgress by ID instead of from the
    ''' cached row.
    ''' </summary>
    Private Sub cmdCommentaar_Click(sender As Object, e As RoutedEventArgs)

        Dim iProgressID As Integer = 0
        Try
            iProgressID = CInt(txtID.Text)
        Catch ex As Exception
            Exit Sub
        End Try

        Dim sWerkzaamheid As String = PMdb.GetValue("Werkzaamheid", "tblProgress", "ID=" & iProgressID & "").ToString
        Dim sCommentaar As String = PMdb.GetValue("Commentaar", "tblProgress", "ID=" & iProgressID & "").ToString
        Dim iJaar As Integer = PMdb.GetValue("Jaar", "tblProgress", "ID=" & iProgressID & "")

        txtCommentaarInfo.Text = "Aantekening/commentaar bij werkzaamheid " & sWerkzaamheid & " over voortgangsjaar " & iJaar.ToString & ""
        txtCommentaar.Text = sCommentaar
        ' Removing a note is possible only when one exists. Otherwise the removal area is disabled
        ' and shown at half opacity.
        If sCommentaar <> "" Then
            grdAantekeningVerwijderen.IsEnabled = True
            grdAantekeningVerwijderen.Opacity = 1
        Else
            grdAantekeningVerwijderen.IsEnabled = False
            grdAantekeningVerwijderen.Opacity = 0.5
        End If
        ' The popup opens at the mouse position and closes when the user clicks outside it.
        PopupCommentaar.Placement = Primitives.PlacementMode.Mouse
        PopupCommentaar.StaysOpen = False
        PopupCommentaar.IsOpen = True

    End Sub


    ''' <summary>
    ''' On the first click into an unfocused box, the mouse-down is marked handled and focus is set
    ''' explicitly. The click then does not move the caret after txtCommentaar_GotFocus has placed
    ''' it below the new signature line.
    ''' </summary>
    Private Sub txtCommentaar_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Dim tb As TextBox = TryCast(sender, TextBox)

        If Not tb.IsKeyboardFocusWithin Then

            Try
                e.Handled = True
            Catch ex As Exception
            End Try
            tb.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Saves the text as it was before editing, clears the placeholder, then prepends a signature
    ''' line and blank lines above the existing note. The resulting text is saved as well, so both
    ''' versions stay available in the shared fields.
    ''' </summary>
    Private Sub txtCommentaar_GotFocus(sender As Object, e As RoutedEventArgs)
        pub_sOorspronkelijkeTekstUitvoering = txtCommentaar.Text
        If txtCommentaar.Text = "Aantekening bij werkzaamheid..." Then
            txtCommentaar.Text = ""
        End If
        ' The timestamp uses the current culture's format. Each time the box gains focus another
        ' signature line is prepended, so focusing twice adds two.
        Dim sPrefix As String = "Door " & App.PersoneelsID & " d.d. " & Date.Now.ToString & ":"
        Dim iPositieCursor As Integer = sPrefix.Length + 1
        txtCommentaar.Text = sPrefix & Environment.NewLine & Environment.NewLine & Environment.NewLine & txtCommentaar.Text
        txtCommentaar.SelectionStart = iPositieCursor
        pub_sAangevuldeTekstUitvoering = txtCommentaar.Text
    End Sub


#End Region

End Class
