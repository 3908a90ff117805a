' Filters progress data for ProgressReportWindow. Each filter combo (year, work code category,
' work code, client group, client and executor) is filled by a SQL query built as a string and
' passed to PMdb.GetData, and VulLijstValues merges every chosen filter into one query whose rows
' feed the grouped list. A year or category change refills the work code, client and executor
' combos in that order. A work code, client group or client change refills only the executor
' combo, because that query reads the other combos' selections. Picking a work code, client group
' or client clears the other two, and the period criteria are activated only while a work code is
' selected.
Imports PM.DataBase
Imports PM.Miscelaneous
Imports BRANODEX.CompositeControls.Filter
Imports PM.DomainModels.Produktie
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input

Partial Public Class ProgressReportWindow
  Inherits System.Windows.Window



#Region "Vullen combo werkzaamheden per jaar"

  ''' <summary>
  ''' Fills cmbWerkcodes with the work codes that have progress rows in the chosen year, optionally
  ''' limited to one category. Grouping gives one row per work code and group name. Any exception
  ''' ends the method without a message and leaves the combo as it was, for instance when no year
  ''' item is selected or its content is not a number.
  ''' </summary>
  Private Sub VulComboWerkzaamheden()
    Try
      ' cmbJaar holds ComboBoxItem entries whose Content is the year as text, so the year is read
      ' by parsing that text.
      Dim nPeriodeJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
      Dim strSQLselect As String = ""
      Dim strSQLform As String = ""
      Dim strSQLwhere As String = ""
      Dim strSQLgroup As String = ""
      Dim strSQLhaving As String = ""
      Dim strSQLorder As String = ""
      Dim strSQL As String = ""

      ' DisplayText example: code X, description Y and group G give "X - Y (G)"; with no group the
      ' CASE adds '', giving "X - Y".
      strSQLselect = " SELECT tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving  + CASE WHEN tblWerkcodegroepen.Naam Is Null THEN '' ELSE ' (' + tblWerkcodegroepen.Naam + ')' END AS DisplayText, tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving"

      ' The INNER JOIN drops progress rows whose work code has no tblWerkcodes row; the LEFT JOIN
      ' keeps codes without a group, with a null Naam.
      strSQLform = " FROM (((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)"

      'Pas de WHERE clause aan op basis van de gekozen werkcodecategorie 
      Dim strWerkcodeCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkcodeCategorie), "Categorie").ToString
      ' Both the empty value and " Alle categorieën" (leading space included, compared literally)
      ' mean no category filter. Once a category is chosen, codes without a group drop out because
      ' their null Naam never equals the text.
      If strWerkcodeCategorie <> "" AndAlso strWerkcodeCategorie <> " Alle categorieën" Then
        ' Quotes are doubled so a category name containing a quote stays inside the SQL string
        ' literal.
        strSQLwhere = " WHERE (tblWerkcodegroepen.Naam='" & strWerkcodeCategorie.Replace("'", "''") & "')"
      End If

      strSQLgroup = " GROUP BY tblProgress.Jaar, tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam"

      ' The year can sit in HAVING because tblProgress.Jaar is part of the GROUP BY.
      strSQLhaving = " HAVING (tblProgress.Jaar=" & nPeriodeJaar & ")"

      strSQLorder = " ORDER BY tblProgress.Werkzaamheid"

      strSQL = strSQLselect & strSQLform & strSQLwhere & strSQLgroup & strSQLhaving & strSQLorder

      Dim myTable As New DataTable
      PMdb.GetData(strSQL, myTable)

      cmbWerkcodes.DataContext = myTable
      cmbWerkcodes.DisplayMemberPath = myTable.Columns("DisplayText").ToString
      cmbWerkcodes.SelectedValuePath = myTable.Columns("Werkzaamheid").ToString
      ' With no selection after a refill, the executor query that cmbJaar_SelectionChanged runs
      ' next sees no work code filter.
      cmbWerkcodes.SelectedIndex = -1
    Catch ex As Exception
    End Try
  End Sub

#End Region

#Region "Vullen combo klantengroepen"
  'Vullen van de combobox met groepsnamen
  Private Sub VulComboKlantengroepen()
    Try
      Dim strSQL As String = ""
      strSQL = " SELECT ID, Groepsnaam FROM tblGroepen ORDER BY Groepsnaam"
      Dim myTable As New DataTable
      PMdb.GetData(strSQL, myTable)
      ' Er zijn groepen dus een combo vullen
      If myTable.Rows.Count > 0 Then
        cmbKlantenGroep.DataContext = myTable
        cmbKlantenGroep.DisplayMemberPath = myTable.Columns("Groepsnaam").ToString
        cmbKlantenGroep.SelectedValuePath = myTable.Columns("ID").ToString
        cmbKlantenGroep.SelectedIndex = -1
      Else
        ' With no groups, the DataContext is cleared instead of being bound to an empty table.
        cmbKlantenGroep.DataContext = Nothing
      End If

    Catch ex As Exception
    End Try
  End Sub
#End Region

#Region "Vullen combo klant per jaar"

  ''' <summary>
  ''' Fills cmbKlanten with the clients that have progress in the chosen year. The INNER JOINs on
  ''' tblNAW and Klanten drop progress rows without a matching client. The year goes in WHERE here,
  ''' and strSQLhaving stays empty, so concatenating it adds nothing.
  ''' </summary>
  Private Sub VulComboKlanten()
    Try
      Dim nPeriodeJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)

      Dim strSQLselect As String
      Dim strSQLform As String
      Dim strSQLwhere As String
      Dim strSQLgroup As String
      Dim strSQLhaving As String
      Dim strSQLorder As String
      Dim strSQL As String
      'Reset variabelen
      strSQLselect = ""
      strSQLform = ""
      strSQLwhere = ""
      strSQLgroup = ""
      strSQLhaving = ""
      strSQLorder = ""
      strSQL = ""

      strSQLselect = " SELECT tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam AS DisplayText, tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam"
      strSQLform = " FROM (((tblProgress INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID"
      strSQLwhere = " WHERE (tblProgress.Jaar=" & nPeriodeJaar & ")"

      'Indien er geen inactieve klanten in de lijst moeten staan, dan deze uitfilteren
      If pub_bToonInactieveKlanten = False Then
        ' pub_bToonInactieveKlanten is read at each refill, so a change to it shows on the next
        ' year or category change.
        strSQLwhere = strSQLwhere & " AND (Klanten.Vervallen=0)"
      End If

      'Pas de WHERE clause aan op basis van de gekozen werkcodecategorie 
      Dim strWerkcodeCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkcodeCategorie), "Categorie").ToString
      If strWerkcodeCategorie <> "" AndAlso strWerkcodeCategorie <> " Alle categorieën" Then
        ' Appended with AND because the WHERE already holds the year condition.
        strSQLwhere = strSQLwhere & " AND (tblWerkcodegroepen.Naam='" & strWerkcodeCategorie.Replace("'", "''") & "')"
      End If

      ' Grouping on the client columns alone collapses a client's many progress rows into one
      ' combo entry.
      strSQLgroup = " GROUP BY tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam"
      strSQLorder = " ORDER BY tblNAW.ZoekCode"
      strSQL = strSQLselect & strSQLform & strSQLwhere & strSQLgroup & strSQLhaving & strSQLorder

      Dim myTable As New DataTable
      PMdb.GetData(strSQL, myTable)

      cmbKlanten.DataContext = myTable
      cmbKlanten.DisplayMemberPath = myTable.Columns("DisplayText").ToString
      cmbKlanten.SelectedValuePath = myTable.Columns("RelatieID").ToString
      cmbKlanten.SelectedIndex = -1
    Catch ex As Exception
    End Try
  End Sub
#End Region

#Region "Vullen combo uitvoerders per jaar"

  ''' <summary>
  ''' Lists the persons named as Verantw1 or Verantw2 on progress rows of the chosen year, narrowed
  ''' by category, work code, client group and client. Each half of the UNION handles one of the two
  ''' columns. The same WHERE and HAVING go into both halves, so both apply the same filters.
  ''' </summary>
  Private Sub VulComboUitvoerders()
    Try
      Dim nPeriodeJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)

      Dim strSQLselect As String = ""
      Dim strSQLform As String = ""
      Dim strSQLgroup As String = ""
      Dim strSQLselect2 As String = ""
      Dim strSQLform2 As String = ""
      Dim strSQLwhere As String = ""
      Dim strSQLgroup2 As String = ""
      Dim strSQLhaving As String = ""
      Dim strSQLorder As String = ""
      Dim strSQL As String = ""

      strSQLselect = " SELECT tblPersoneelEigen.PersoneelsId + ' - ' + tblPersoneelEigen.NaamPersoneel AS DisplayText, tblProgress.Verantw1 AS VERANTW, tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel"
      ' The RIGHT JOIN keeps progress rows whose Verantw1 matches no person; the HAVING clause
      ' later removes them because their PersoonID is null.
      strSQLform = " FROM (((tblPersoneelEigen RIGHT JOIN tblProgress ON tblPersoneelEigen.PersoonID = tblProgress.Verantw1) INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN Klanten ON Klanten.RelatieID = tblProgress.RelatieID"
      ' Jaar and Naam are grouped but not selected, so several groups can give identical output
      ' rows. UNION removes those duplicates. It also merges a person found as both Verantw1 and
      ' Verantw2, since VERANTW then equals the same PersoonID.
      strSQLgroup = " GROUP BY tblProgress.Verantw1, tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblProgress.Jaar, tblWerkcodegroepen.Naam"

      strSQLselect2 = " SELECT tblPersoneelEigen.PersoneelsId + ' - ' + tblPersoneelEigen.NaamPersoneel AS DisplayText, tblProgress.Verantw2 AS VERANTW, tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel"
      strSQLform2 = " FROM (((tblPersoneelEigen RIGHT JOIN tblProgress ON tblPersoneelEigen.PersoonID = tblProgress.Verantw2) INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN Klanten ON Klanten.RelatieID = tblProgress.RelatieID"
      strSQLgroup2 = " GROUP BY tblProgress.Verantw2, tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblProgress.Jaar, tblWerkcodegroepen.Naam"

      'Pas de WHERE clause aan op basis van de gekozen werkcodecategorie 
      Dim strWerkcodeCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkcodeCategorie), "Categorie").ToString
      If strWerkcodeCategorie <> "" AndAlso strWerkcodeCategorie <> " Alle categorieën" Then
        strSQLwhere = " WHERE (tblWerkcodegroepen.Naam='" & strWerkcodeCategorie.Replace("'", "''") & "')"
      End If

      'Waarde van werkcode filter combobox ophalen en klauselen aanpassen
      If cmbWerkcodes.SelectedIndex <> -1 Then
        Dim strWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkcodes), "Werkzaamheid").ToString
        ' Each filter either starts the WHERE or is appended with AND. Example: with only client
        ' 17 chosen the clause is " WHERE (tblProgress.RelatieID=17)"; with a category also
        ' chosen, the client part is appended as " AND (...)".
        If strSQLwhere <> "" Then
          strSQLwhere = strSQLwhere & " AND (tblProgress.Werkzaamheid='" & strWerkcode.Replace("'", "''") & "')"
        Else
          strSQLwhere = " WHERE (tblProgress.Werkzaamheid='" & strWerkcode.Replace("'", "''") & "')"
        End If
      End If

      'Waarde van klantengroepen filter combobox ophalen en klauselen aanpassen
      If cmbKlantenGroep.SelectedIndex <> -1 Then
        Dim nGroepID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbKlantenGroep), "ID"))
        If strSQLwhere <> "" Then
          ' Klanten.Groepsnaam is compared with the numeric tblGroepen ID taken from
          ' cmbKlantenGroep, not with the group name text.
          strSQLwhere = strSQLwhere & " AND (Klanten.Groepsnaam =" & nGroepID & ")"
        Else
          strSQLwhere = " WHERE (Klanten.Groepsnaam =" & nGroepID & ")"
        End If
      End If

      'Waarde van klanten combobox ophalen en klauselen aanpassen
      If cmbKlanten.SelectedIndex <> -1 Then
        Dim nKlantID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbKlanten), "RelatieID"))
        If strSQLwhere <> "" Then
          strSQLwhere = strSQLwhere & " AND (tblProgress.RelatieID=" & nKlantID & ")"
        Else
          strSQLwhere = " WHERE (tblProgress.RelatieID=" & nKlantID & ")"
        End If
      End If

      ' Jaar is in both GROUP BY lists, which lets it be tested in HAVING.
      strSQLhaving = " HAVING (tblProgress.Jaar=" & nPeriodeJaar & ") AND (PersoonID Is Not Null)"
      strSQLorder = " ORDER BY tblPersoneelEigen.PersoneelsId"

      ' The final ORDER BY sorts the combined UNION result, not only the second half.
      strSQL = strSQLselect & strSQLform & strSQLwhere & strSQLgroup & strSQLhaving & " UNION" & strSQLselect2 & strSQLform2 & strSQLwhere & strSQLgroup2 & strSQLhaving & strSQLorder

      Dim myTable As New DataTable
      PMdb.GetData(strSQL, myTable)

      cmbUitvoerders.DataContext = myTable
      cmbUitvoerders.DisplayMemberPath = myTable.Columns("DisplayText").ToString
      cmbUitvoerders.SelectedValuePath = myTable.Columns("PersoonID").ToString
      cmbUitvoerders.SelectedIndex = -1
    Catch ex As Exception
    End Try
  End Sub
#End Region

#Region "Event handlers"

  ''' <summary>
  ''' A year change invalidates every year-dependent combo. Work codes and clients are refilled,
  ''' each left without a selection, before VulComboUitvoerders reads their selections. Period
  ''' criteria are deactivated because no work code is selected after the refill.
  ''' Mouse.OverrideCursor shows the wait cursor application-wide until it is reset to Nothing.
  ''' </summary>
  Private Sub cmbJaar_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

    CleanListView()
    VulComboWerkzaamheden()
    VulComboKlanten()
    VulComboUitvoerders()
    DeactiveerPeriodeCriteria()


    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub cmbWerkcodeCategorie_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    ' cmbJaar_SelectionChanged does not use sender or e, so passing Nothing reuses its full
    ' refresh for a category change.
    cmbJaar_SelectionChanged(Nothing, Nothing)
  End Sub

  Private Sub imgWerkcodeCategorieVerwijderen_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
    cmbWerkcodeCategorie.SelectedIndex = -1
    ' Text is cleared as well as SelectedIndex, so an editable combo shows no leftover text.
    cmbWerkcodeCategorie.Text = ""
    cmbJaar_SelectionChanged(Nothing, Nothing)
  End Sub

  Private Sub cmbWerkcodes_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

    ' Only a selected work code allows period criteria, because VulLijstValues passes that code to
    ' GetSQLperiode. Clearing client and group here keeps the three filters exclusive.
    If cmbWerkcodes.SelectedIndex <> -1 Then
      cmbKlanten.SelectedIndex = -1
      cmbKlantenGroep.SelectedIndex = -1
      ActiveerPeriodeCriteria()
    Else
      DeactiveerPeriodeCriteria()
    End If
    CleanListView()
    VulComboUitvoerders()
    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub cmdWerkcodeVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
    CleanListView()
    cmbWerkcodes.SelectedIndex = -1
    cmbWerkcodes.Text = ""
    VulComboUitvoerders()
    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub cmbKlantenGroep_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

    ' Only a new selection clears the other filters. When the index becomes -1, the list is still
    ' emptied and the executors refilled.
    If cmbKlantenGroep.SelectedIndex <> -1 Then
      cmbKlanten.SelectedIndex = -1
      cmbWerkcodes.SelectedIndex = -1
      DeactiveerPeriodeCriteria()
    End If

    CleanListView()
    VulComboUitvoerders()

    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub imgKlantengroepVerwijderen_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

    CleanListView()

    cmbKlantenGroep.SelectedIndex = -1
    cmbKlantenGroep.Text = ""
    VulComboUitvoerders()

    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub cmbKlanten_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

    If cmbKlanten.SelectedIndex <> -1 Then
      cmbWerkcodes.SelectedIndex = -1
      ' The group handler is detached while the group is cleared. Otherwise it would run
      ' CleanListView and VulComboUitvoerders a second time and reset the cursor to Arrow before
      ' this handler finishes.
      RemoveHandler cmbKlantenGroep.SelectionChanged, AddressOf cmbKlantenGroep_SelectionChanged
      cmbKlantenGroep.SelectedIndex = -1
      AddHandler cmbKlantenGroep.SelectionChanged, AddressOf cmbKlantenGroep_SelectionChanged
      DeactiveerPeriodeCriteria()
    End If
    CleanListView()
    VulComboUitvoerders()
    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub cmdKlantVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
    CleanListView()
    cmbKlanten.SelectedIndex = -1
    cmbKlanten.Text = ""
    VulComboUitvoerders()
    'Op oude cursor terug zetten
    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

  Private Sub cmbUitvoerders_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    ' No other combo depends on the executor, so only the list is emptied.
    CleanListView()
  End Sub

  Private Sub cmdUitvoerderVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    CleanListView()
    cmbUitvoerders.SelectedIndex = -1
    cmbUitvoerders.Text = ""
  End Sub

  Private Sub cmdPeriodeVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    CleanListView()
    ' Deadline and period are cleared together, since a deadline is only used with a period.
    cmbDeadlines.SelectedIndex = -1
    cmbDeadlines.Text = ""
    cmbPeriodes.SelectedIndex = -1
    cmbPeriodes.Text = ""
  End Sub

  'Lijst leegmaken en knoppen deactiveren
  Private Sub CleanListView()
    ' GroupSource is the CollectionViewSource the grouped list reads. Clearing its Source empties
    ' the list, and with no rows shown the Excel button is disabled.
    Dim groupSource = CType(Resources("GroupSource"), CollectionViewSource)
    groupSource.Source = Nothing
    cmdExcel.IsEnabled = False
  End Sub
#End Region

  Private Sub cmdZoeken_Click(sender As Object, e As System.Windows.RoutedEventArgs)
    VulLijstValues()
  End Sub

  ''' <summary>
  ''' Lists the progress of the chosen year on tab 0, one row per client, work code and phase (as the lists of "my
  ''' progress" do), within the chosen category, work code, client group, client and executor. With a deadline and a
  ''' period chosen, only the rows where that deadline of that period is still open. The rows go to
  ''' PMdtLijstWerkzaamheden, which the grouped list and the time-bar report read.
  ''' </summary>
  Private Sub VulLijstValues()
    ' CheckValues runs before the wait cursor is set, so a rejected search leaves the cursor
    ' unchanged.
    If Not CheckValues() Then Exit Sub

    Me.Cursor = Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
    Try
      Dim iJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
      ' sWhere begins with " AND" because it is appended to each phase's WHERE on the limit
      ' column.
      Dim sWhere As String = " AND (tblProgress.Jaar=" & iJaar & ")"
      If pub_bToonInactieveKlanten = False Then sWhere &= " AND (Klanten.Vervallen=0)"
      Dim sCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorie), "Categorie").ToString
      If sCategorie <> "" AndAlso sCategorie <> " Alle categorieën" Then sWhere &= " AND (tblWerkcodegroepen.Naam='" & sCategorie.Replace("'", "''") & "')"
      Dim sWerkcode As String = ""
      If cmbWerkcodes.SelectedIndex <> -1 Then
        sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodes), "Werkzaamheid").ToString
        sWhere &= " AND (tblProgress.Werkzaamheid='" & sWerkcode.Replace("'", "''") & "')"
      End If
      If cmbKlantenGroep.SelectedIndex <> -1 Then sWhere &= " AND (Klanten.Groepsnaam=" & CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantenGroep), "ID")) & ")"
      If cmbKlanten.SelectedIndex <> -1 Then sWhere &= " AND (tblProgress.RelatieID=" & CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlanten), "RelatieID")) & ")"
      If cmbUitvoerders.SelectedIndex <> -1 Then
        Dim iPersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "PersoonID"))
        ' An executor matches when he is in either responsible column.
        sWhere &= " AND ((tblProgress.Verantw1=" & iPersoonID & ") OR (tblProgress.Verantw2=" & iPersoonID & "))"
      End If
      ' CheckValues lets a deadline through only together with a period.
      If cmbDeadlines.SelectedIndex <> -1 Then
        ' The result of GetSQLperiode is appended directly to sWhere, so it must start with a
        ' connective or be empty. sWerkcode is "" when no work code is selected.
        sWhere &= GetSQLperiode(sWerkcode, PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeadlines), "VolgordeBepaler").ToString, CInt(CType(cmbPeriodes.SelectedItem, ComboBoxItem).Content.ToString))
      End If

      ' Per phase: the field suffix, the default text, the limit column (0 = phase not used) and the text column.
      Dim sFasen(,) As String = {{"Ontv", "Ontvangen", "LimietDatumOntvangen", "tekstDatumOntvangen"}, {"Bespreken", "Bespreken", "LimietDatumBespreken", "tekstDatumBespreken"},
                                 {"Ger", "Behandelen", "LimietDatumBehandelen", "tekstDatumBehandelen"}, {"Ver", "Verzenden", "LimietDatumVerzenden", "tekstDatumVerzenden"}}
      ' The number of periods (1, 2, 4, 12 or 13) for which column PerN stays empty, as in the lists of "my progress".
      Dim sGeenPeriode() As String = {"2,4", "1,2,4", "1,2", "1,2,4", "1,2,4", "1", "1,2,4", "1,2,4", "1,2", "1,2,4", "1,2,4", "1", "1,2,4,12"}
      Dim sSQL As String = ""
      ' Each pass builds one SELECT for one phase, with VolgordeBepaler '1' to '4'. These are
      ' single digits, so text order equals phase order. Differing values also keep UNION from
      ' merging rows of different phases. Example: iFase 2 uses suffix Ger and takes Fase from
      ' tekstDatumBehandelen or 'Behandelen'. It sets VolgordeBepaler to '3' and keeps only rows
      ' with LimietDatumBehandelen<>0.
      For iFase As Integer = 0 To 3
        Dim sPart As String = " SELECT tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' (' + tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '" & iFase + 1 & "' AS VolgordeBepaler, " &
            "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam AS Categorie, " &
            "CASE WHEN tblPersoneelEigen.PersoneelsId Is NULL OR tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
            "CASE WHEN tblVoortgangsControle." & sFasen(iFase, 3) & " IS NULL OR tblVoortgangsControle." & sFasen(iFase, 3) & "='' THEN '" & sFasen(iFase, 1) & "' ELSE tblVoortgangsControle." & sFasen(iFase, 3) & " END AS Fase"
        For iPeriode As Integer = 1 To 13
          ' Example: for Per1 with Periodes 2, the list "2,4" contains 2, giving ''. With Periodes
          ' 12 the column is 'x' when Per1Ontv (phase 0) is filled and '-' when it is null. Per13
          ' is filled only when Periodes is 13.
          sPart &= ", CASE WHEN tblVoortgangsControle.Periodes IN (" & sGeenPeriode(iPeriode - 1) & ") THEN '' ELSE (CASE WHEN Per" & iPeriode & sFasen(iFase, 0) & " Is Null THEN '-' ELSE 'x' END) END AS Per" & iPeriode
        Next
        sPart &= " FROM ((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)" &
            " LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode)" &
            " LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode)" &
            " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" &
            " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" &
            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" &
            " LEFT JOIN Klanten ON tblProgress.RelatieID = Klanten.RelatieID" &
            " WHERE (tblVoortgangsControle." & sFasen(iFase, 2) & "<>0)" & sWhere
        ' The first part gets no prefix, and later parts are joined by " UNION", which also drops
        ' exact duplicate rows.
        sSQL &= If(iFase = 0, "", " UNION") & sPart
      Next
      ' ORDER BY uses output column names, Werkcode being an alias. The whole union is sorted per
      ' client, then work code, then phase.
      sSQL &= " ORDER BY ZoekCode, Werkcode, VolgordeBepaler"

      ' The field is replaced before the query runs. After a failed query it holds an empty table,
      ' while GroupSource still shows what it showed before.
      PMdtLijstWerkzaamheden = New DataTable
      PMdb.GetData(sSQL, PMdtLijstWerkzaamheden)
      CType(Resources("GroupSource"), CollectionViewSource).Source = PMdtLijstWerkzaamheden
    Catch ex As Exception
      PMmisc.msgBoxError("Er is een fout opgetreden bij het zoeken naar de voortgang!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
    End Try
    ' Runs after the Try block, so the Excel button state and the cursor reset below are updated
    ' after an error too.
    ExcelKnopVisibleJN()

    Me.Cursor = Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub

End Class
