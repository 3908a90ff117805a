' Closes off a leave request chosen in a list: the click handler reads the request from the
' selected row, marks it handled as approved or rejected, and on approval adds each requested
' day's hours to the person's weekly planning. It then stores a note for the employee and reloads
' the open requests with the selection handler detached. Finally it selects the first remaining
' request or closes the window. After each database write it checks _dataBase.ErrorCount, and the
' Closing handler restores the parent card's taskbar entry and opacity.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX

Partial Public Class ChecklistWindow
  Inherits System.Windows.Window

  Private Sub cmdAfsluiten_Click(sender As Object, e As RoutedEventArgs)
    ' A checked state of False or Nothing both count as rejection, so only an explicitly checked
    ' approve option approves.
    Dim Goedkeuren As Boolean = False
    If optGoedkeuren.IsChecked = True Then Goedkeuren = True

    ' Both the window cursor and the global override are set here, and each exit path below resets
    ' both, so the wait cursor does not outlive the handler.
    Cursor = Cursors.Wait
    Mouse.OverrideCursor = Cursor

    Try
      ' Each field is read again from the currently selected row; if no row is selected, the
      ' lookup or conversion throws and the outer Catch shows the generic error.
      Dim AanvraagID As Integer = CInt(PMMisc.GetValueFromSelectedRow(PMMisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AanvraagID"))
      Dim WerkCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Werkcode").ToString.Trim
      Dim PersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "PersoonID"))
      Dim DtAanvraag As Date = CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "DatumAanvraag"))
      ' The request date is formatted as day-month-year only for the message text sent to the
      ' employee.
      Dim NlFormat As String = DtAanvraag.ToString("dd-MM-yyyy")
      Dim ErrorText As String

      'In database vastleggen dat aanvraag is behandeld
      Dim selectionCriteriaTblPersoneelEigenVerlofAanvragen As New Hashtable
      selectionCriteriaTblPersoneelEigenVerlofAanvragen.Add("AanvraagID", AanvraagID)

      Dim updatevaluesTblPersoneelEigenVerlofAanvragen As New Hashtable
      ' Afgehandeld is set on both paths; Goedgekeurd tells them apart, and DatumIngepland is
      ' filled only on approval.
      updatevaluesTblPersoneelEigenVerlofAanvragen.Add("Afgehandeld", True)
      If Goedkeuren Then
        updatevaluesTblPersoneelEigenVerlofAanvragen.Add("Goedgekeurd", True)
        updatevaluesTblPersoneelEigenVerlofAanvragen.Add("DatumIngepland", Date.Now)
      Else
        updatevaluesTblPersoneelEigenVerlofAanvragen.Add("Goedgekeurd", False)
      End If
      ' The reviewer's remark is written only when the box has text, so an empty box leaves the
      ' stored column unchanged.
      If txtBeoordelingsTekst.Text <> "" Then updatevaluesTblPersoneelEigenVerlofAanvragen.Add("OpmerkingenBeoordelaar", txtBeoordelingsTekst.Text)

      _dataBase.UpdateRecords("tblPersoneelEigenVerlofAanvragen", updatevaluesTblPersoneelEigenVerlofAanvragen, selectionCriteriaTblPersoneelEigenVerlofAanvragen)
      ' This is the first write, so leaving here changes nothing else; GetErrorText(1) supplies
      ' the first recorded error for the message.
      If _dataBase.ErrorCount > 0 Then
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        ErrorText = _dataBase.GetErrorText(1)
        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de verlofgegevens naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                    "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                    "SQL Server foutmelding: " & ErrorText, "", Me)
        Exit Sub
      End If

      ' Planning is written only after the request row is updated, one day at a time; if a day
      ' fails, the request stays marked handled and the days already processed stay added.
      If Goedkeuren Then
        'Inplannen in tblUrenPlanningPerDag
        For Each r As DataRow In PMdtAanvraagDatums.Rows
          ' Rows without a leave date are skipped rather than converted.
          If IsDBNull(r("DatumVerlof")) Then Continue For
          Dim DatumVerlof As Date = CDate(r("DatumVerlof"))
          Dim dag As String = ""
          Dim tijdDag As String = r("Dag").ToString
          Dim Jaar As Integer = PMFuncties.GetJaarNumber(_dataBase, DatumVerlof)
          ' The Dutch weekday name picks the day column, Monday giving Plan1 through Sunday giving
          ' Plan7.
          If tijdDag = "Maandag" Then
            dag = "Plan1"
          ElseIf tijdDag = "Dinsdag" Then
            dag = "Plan2"
          ElseIf tijdDag = "Woensdag" Then
            dag = "Plan3"
          ElseIf tijdDag = "Donderdag" Then
            dag = "Plan4"
          ElseIf tijdDag = "Vrijdag" Then
            dag = "Plan5"
          ElseIf tijdDag = "Zaterdag" Then
            dag = "Plan6"
          ElseIf tijdDag = "Zondag" Then
            dag = "Plan7"
          End If

          ' The planning row is found by year (from GetJaarNumber for that date), week, work code
          ' with quotes doubled, and person; a result of 0 means no row exists and one is inserted
          ' below.
          Dim UrenPerDagId As Integer = CInt(_dataBase.GetValue("IDUrenPerDag", "tblUrenPlanningPerDag", "Jaar=" & Jaar & " AND Week=" & CInt(r("Week")) & " AND Werkcode='" & WerkCode.Replace("'", "''") & "' AND PersoonID=" & PersoonID & ""))
          If UrenPerDagId <> 0 Then
            ' The hours already in that day's column are read so the request adds to them, e.g. 4
            ' planned plus 8 requested writes 12.
            Dim UrenInPlannen As Double = CDbl(_dataBase.GetValue("" & dag & "", "tblUrenPlanningPerDag", "IDUrenPerDag=" & UrenPerDagId & ""))
            Dim ht_UrenPerDag As New Hashtable
            ht_UrenPerDag.Add("IDUrenPerDag", UrenPerDagId)
            Dim ht_UrenPerDagValues As New Hashtable

            UrenInPlannen += CDbl(r("Uren"))
            ht_UrenPerDagValues.Add("" & dag & "", UrenInPlannen)
            ' The description is overwritten with this day's text, so with several days in one
            ' week the last processed day's description remains.
            ht_UrenPerDagValues.Add("Omschrijving", r("Omschrijving").ToString)
            _dataBase.UpdateRecords("tblUrenPlanningPerDag", ht_UrenPerDagValues, ht_UrenPerDag)
            If _dataBase.ErrorCount > 0 Then
              Cursor = Cursors.Arrow
              Mouse.OverrideCursor = Nothing
              Dim ErrorText2 As String = _dataBase.GetErrorText(1)
              PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de verlofgegevens naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                          "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                          "SQL Server foutmelding: " & ErrorText2, "", Me)
              Exit Sub
            End If
          Else
            ' Despite its name this table holds the values of the new row: only the matching day
            ' column gets hours, and RelatieID is 0.
            Dim selectionCriteriaTblUrenPlanningPerDag As New Hashtable
            selectionCriteriaTblUrenPlanningPerDag.Add("Jaar", Jaar)
            selectionCriteriaTblUrenPlanningPerDag.Add("Week", CInt(r("Week")))
            selectionCriteriaTblUrenPlanningPerDag.Add("Werkcode", WerkCode)
            selectionCriteriaTblUrenPlanningPerDag.Add("PersoonID", PersoonID)
            selectionCriteriaTblUrenPlanningPerDag.Add("" & dag & "", CDbl(r("Uren")))
            selectionCriteriaTblUrenPlanningPerDag.Add("Omschrijving", r("Omschrijving").ToString)
            selectionCriteriaTblUrenPlanningPerDag.Add("RelatieID", 0)

            _dataBase.InsertRecord("tblUrenPlanningPerDag", selectionCriteriaTblUrenPlanningPerDag)
            If _dataBase.ErrorCount > 0 Then
              Cursor = Cursors.Arrow
              Mouse.OverrideCursor = Nothing
              Dim ErrorText2 As String = _dataBase.GetErrorText(1)
              PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de verlofgegevens naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                          "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                          "SQL Server foutmelding: " & ErrorText2, "", Me)
              Exit Sub
            End If
          End If
        Next
      End If

      'Bericht sturen naar Medewerker
      '29-10-2020 Notitie toevoegen
      Dim NotitieOpgeslagen As Boolean = False
      ' The note has its own Try so a failure here does not stop the list refresh;
      ' NotitieOpgeslagen decides which final message is shown.
      Try
        Dim ht_selection As New Hashtable
        ht_selection.Add("Datum", Date.Now)
        ht_selection.Add("VanID", App.PersoonID)
        ht_selection.Add("VoorID", PersoonID)
        ht_selection.Add("IsGelezenVoor", False)
        ht_selection.Add("IsGelezenCC1", False)
        ht_selection.Add("IsGelezenCC2", False)
        ht_selection.Add("IsAfgehandeld", False)
        ht_selection.Add("NotitieTypeID", 1)
        ' ContactSoortID is passed as the text "7" while the other IDs are integers.
        ht_selection.Add("ContactSoortID", "7")

        Dim Bericht As String = ""
        ' Approval notes get priority 2, rejections priority 3.
        Dim PrioriteitID As Integer = 2

        If Goedkeuren Then
          Bericht = "Ik heb je verlofaanvraag van " & NlFormat & " goedgekeurd. De aangevraagde uren zijn ingepland."
        Else
          Bericht = "Ik heb je verlofaanvraag van " & NlFormat & " afgewezen. Gelieve evt. contact met mij op te nemen."
          PrioriteitID = 3
        End If
        If txtBeoordelingsTekst.Text <> "" Then
          ' The remark follows the standard sentence after a blank line under an "Opmerking:"
          ' heading.
          Bericht = Bericht & Environment.NewLine & Environment.NewLine & "Opmerking:" & Environment.NewLine & txtBeoordelingsTekst.Text

        End If

        ht_selection.Add("Bericht", Bericht)
        ht_selection.Add("Vervolgcontactdatum", Date.Today)
        ht_selection.Add("PrioriteitID", PrioriteitID)
        _dataBase.InsertRecord("tblNotities", ht_selection)


        If _dataBase.ErrorCount > 0 Then
          Dim ErrorText_Notitie As String = _dataBase.GetErrorText(1)
        Else
          NotitieOpgeslagen = True
        End If

      Catch notitieEx As Exception
      End Try

      ' The handler is detached while the list is reloaded so refilling it does not run the
      ' selection logic, then attached again.
      RemoveHandler lvwVerlofAanvragen.SelectionChanged, AddressOf lvwVerlofAanvragen_SelectionChanged
      VulLijstOpenstaandeAanvragen()
      AddHandler lvwVerlofAanvragen.SelectionChanged, AddressOf lvwVerlofAanvragen_SelectionChanged

      Cursor = Cursors.Arrow
      Mouse.OverrideCursor = Nothing

      If NotitieOpgeslagen Then
        ' Both messages report the request as handled, since that write succeeded; they differ
        ' only in whether the note was stored.
        PMmisc.msgBoxInfo("De verlofaanvraag is afgehandeld! De aanvrager krijgt een bericht.", MessageBoxButton.OK, Nothing)
      Else
        PMmisc.msgBoxInfo("De verlofaanvraag is afgehandeld! Het bericht aan de aanvrager kon niet worden opgeslagen.", MessageBoxButton.OK, Nothing)
      End If

      If lvwVerlofAanvragen.HasItems Then
        ' Because the handler is attached again, selecting the first item runs the normal
        ' selection logic; DoEvents lets the UI process it.
        lvwVerlofAanvragen.SelectedIndex = 0
        PMmisc.DoEvents()
      Else
        Try
          ' With no open requests left the parent's menu entry is disabled; an exception there is
          ' ignored so the window still closes.
          parentFormPersoneelsKaart.mnuVerlofBeoordelen.IsEnabled = False
        Catch x As Exception
        End Try
        Me.Close()
      End If
    Catch ex As Exception
      ' Any unexpected exception reaches this handler, and writes made before it stay in place.
      Cursor = Cursors.Arrow
      Mouse.OverrideCursor = Nothing
      PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van verlofgegevens naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                         " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." & Environment.NewLine & Environment.NewLine &
                         ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
    End Try
  End Sub

  Private Sub frmHelp()
    ' Opens the help page for reviewing and booking leave requests through PM_ShowHelp.
    PMmisc.PM_ShowHelp("https://help.example/pm-record/hrm/handleiding-hrm/verlof-en-ziekte/verlof-aanvragen-beoordelen-en-boeken")
  End Sub

  Private Sub frmClose()
    ' Closing goes through the window's normal close, so frmVerlofBeoordelen_Closing runs.
    Me.Close()
  End Sub

  ''' <summary>
  ''' The parent card is shown in the taskbar and made fully opaque again only when it is still
  ''' loaded; any exception in that step ends the whole process through Kill, skipping normal
  ''' shutdown.
  ''' </summary>
  Private Sub frmVerlofBeoordelen_Closing(sender As Object, e As CancelEventArgs)
    Try
      If parentFormPersoneelsKaart.IsLoaded() Then
        parentFormPersoneelsKaart.ShowInTaskbar = True
        parentFormPersoneelsKaart.Opacity = 1
      End If
    Catch x As Exception
      'Als dit fautl gaat app afsluiten, anders kan dit gaan spoken
      System.Diagnostics.Process.GetCurrentProcess().Kill()
    End Try
  End Sub

End Class
