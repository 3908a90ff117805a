' Drives a progress-report window: it checks the user's filter choices, fills the second tab's
' cascade of year, work-code category, work code and period, and lists the clients' deadline
' progress for one work code and period. Choosing a year or category reloads the work codes;
' choosing a work code rebuilds the period list; every one of these changes empties
' lvwKlantenPerPeriodeTab2 and disables cmdExcel, so results only appear after a new search. The
' search and GetSQLperiode share one rule: a period number is turned into a month index, which
' picks the PerNNxxx deadline columns. The last search result is kept in PMdtLijstTab2.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls

Partial Public Class ProgressReportWindow
    Inherits System.Windows.Window

#Region "Declarations"


    '=== GLOBAL VARIABLEN ======

    ' voor Tab = 2

#End Region


#Region "ComboBoxen vullen"


    ''' <summary>
    ''' Builds an extra WHERE fragment that keeps only rows whose chosen deadline in the chosen
    ''' period is still empty. For example, a work code with Periodes = 4, deadline "3" and period 2
    ''' gives field Per6Ger and the result " AND (Per6Ger Is Null OR Per6Ger='')".
    ''' </summary>
    Private Function GetSQLperiode(ByVal sWerkcode As String, ByVal sDeadline As String, ByVal iPeriode As Integer) As String
        ' geeft een mogelijke extra SQL-selectie terug om bij het zoeken naar een deadline-status een extra
        ' voorwaarde te plaatsen. (1 deadline per periode)
        ' Het resultaat ziet er als volgt uit: [ AND (Per1Ontv Is Null OR Per1Ontv='')]
        Dim sFieldTag As String
        Dim iPeriodesMax As Integer
        Dim sResult As String

        ' Deadline codes "1" to "4" become the column suffixes Ontv, Bespreken, Ger and Ver; any
        ' other value is used in the field name exactly as passed.
        If sDeadline = "1" Then sDeadline = "Ontv"
        If sDeadline = "2" Then sDeadline = "Bespreken"
        If sDeadline = "3" Then sDeadline = "Ger"
        If sDeadline = "4" Then sDeadline = "Ver"

        'Bepaal het aantal periodes. De grenswaarden. Aantal periodes.
        iPeriodesMax = PMdb.GetValue("Periodes", "tblVoortgangsControle", "Werkcode='" & Replace(sWerkcode, "'", "''") & "'")
        'waarden omzetten naar 12-maands-periodes.
        If iPeriodesMax = 2 Then
            ' With two periods per year, the period becomes the last month of its half year: 1
            ' gives 6 and 2 gives 12. For any Periodes value other than 2 or 4, the period number
            ' is used unchanged as the month index.
            If iPeriode = 2 Then iPeriode = 12
            If iPeriode = 1 Then iPeriode = 6
        End If
        If iPeriodesMax = 4 Then
            ' The tests must run from 4 down to 1. In ascending order, period 1 would become 3 and
            ' then be caught again by the test for 3, ending as 9.
            If iPeriode = 4 Then iPeriode = 12
            If iPeriode = 3 Then iPeriode = 9
            If iPeriode = 2 Then iPeriode = 6
            If iPeriode = 1 Then iPeriode = 3
        End If

        'Samenstellen (bepalen) van de criteria met betrekking tot de 'geselecteerde' controleperiode.
        sFieldTag = "Per" & iPeriode.ToString() & sDeadline
        ' The result starts with a space and AND, so the caller can append it straight to a query
        ' that already has a WHERE clause.
        sResult = " AND (" & sFieldTag & " Is Null OR " & sFieldTag & "='')"

        Return sResult

    End Function


#End Region


#Region "Validating User-Input"


    ''' <summary>
    ''' Collects every problem with the first tab's filters into one message and shows it once;
    ''' returns True only when no problem was found. Each new message is put in front of the earlier
    ''' ones, so the last check that fails is listed first and also ends up with the focus.
    ''' </summary>
    Private Function CheckValues() As Boolean
        Dim sErrMsg As String
        Dim sMsg As String

        sErrMsg = ""

        'Jaar: mag zowel groter als gelijk zijn aan het beginjaar.
        Try
            ' Fails when no year is chosen, because the cast of a Nothing SelectedItem throws, or
            ' when the content is not a number; either case is reported as a missing year.
            Dim iValue As Integer = CInt(DirectCast(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString())
        Catch ex As Exception
            sErrMsg = "- U hebt geen controlejaar gekozen!" & Environment.NewLine & sErrMsg
            cmbJaar.Focus()
        End Try

        'Werkcodes
        If Not cmbWerkcodes.SelectedIndex = -1 Or cmbWerkcodes.Text <> "" Then
            Try
                ' This check runs only when the user selected an item or typed text. An empty
                ' field value and any exception while reading the row give the same message.
                Dim iValue As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodes), "Werkzaamheid").ToString()
                If iValue = "" Then
                    sErrMsg = "- Incorrecte waarde bij het kiezen van een werkzaamheid!" & Environment.NewLine & sErrMsg
                    cmbWerkcodes.Focus()
                End If
            Catch ex As Exception
                sErrMsg = "- Incorrecte waarde bij het kiezen van een werkzaamheid!" & Environment.NewLine & sErrMsg
                cmbWerkcodes.Focus()
            End Try
        End If
        'cmbKlanten
        If Not cmbKlanten.SelectedIndex = -1 Or cmbKlanten.Text <> "" Then
            Try
                Dim iValue As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlanten), "RelatieID").ToString()
                If iValue = "" Then
                    sErrMsg = "- Incorrecte waarde bij het kiezen van een klant!" & Environment.NewLine & sErrMsg
                    cmbKlanten.Focus()
                End If
            Catch ex As Exception
                sErrMsg = "- Incorrecte waarde bij het kiezen van een klant!" & Environment.NewLine & sErrMsg
                cmbKlanten.Focus()
            End Try
        End If

        'cmbKlantenGroep
        If Not cmbKlantenGroep.SelectedIndex = -1 Or cmbKlantenGroep.Text <> "" Then
            Try
                Dim iValue As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantenGroep), "GroepsNaam").ToString()
                If iValue = "" Then
                    sErrMsg = "- Incorrecte waarde bij het kiezen van een klantengroep!" & Environment.NewLine & sErrMsg
                    cmbKlantenGroep.Focus()
                End If
            Catch ex As Exception
                sErrMsg = "- Incorrecte waarde bij het kiezen van een klantengroep!" & Environment.NewLine & sErrMsg
                cmbKlantenGroep.Focus()
            End Try
        End If

        'Uitvoerders
        If Not cmbUitvoerders.SelectedIndex = -1 Or cmbUitvoerders.Text <> "" Then
            Try
                Dim iValue As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "PersoonID").ToString()
                If iValue = "" Then
                    sErrMsg = "- Incorrecte waarde bij het kiezen van een uitvoerder!" & Environment.NewLine & sErrMsg
                    cmbUitvoerders.Focus()
                End If
            Catch ex As Exception
                sErrMsg = "- Incorrecte waarde bij het kiezen van een uitvoerder!" & Environment.NewLine & sErrMsg
                cmbUitvoerders.Focus()
            End Try
        End If

        'Deadlines
        If Not cmbDeadlines.SelectedIndex = -1 Or cmbDeadlines.Text <> "" Then
            Try
                Dim iValue As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeadlines), "Tekst").ToString()
                If iValue = "" Then
                    sErrMsg = "- Incorrecte waarde bij het kiezen van een deadline!" & Environment.NewLine & sErrMsg
                    cmbDeadlines.Focus()
                End If
            Catch ex As Exception
                sErrMsg = "- Incorrecte waarde bij het kiezen van een deadline!" & Environment.NewLine & sErrMsg
                cmbDeadlines.Focus()
            End Try
        End If


        'Periodes:
        '*********
        If Not cmbPeriodes.SelectedIndex = -1 Or cmbPeriodes.Text <> "" Then
            Try
                ' Any selected or typed period must convert to an integer; failing that is
                ' reported as an incorrect period.
                Dim iValue As Integer = CInt(DirectCast(cmbPeriodes.SelectedItem, ComboBoxItem).Content.ToString())
            Catch ex As Exception
                sErrMsg = "- Incorrecte waarde bij het kiezen van een periode!" & Environment.NewLine & sErrMsg
                cmbPeriodes.Focus()
            End Try
        End If

        ' A deadline and a period must be chosen together. This check looks only at the period's
        ' SelectedIndex, so text typed into the period box does not count as a choice.
        If (Not cmbDeadlines.SelectedIndex = -1 Or cmbDeadlines.Text <> "") And cmbPeriodes.SelectedIndex = -1 Then
            sErrMsg = "- Indien u een deadline selecteert dient u óók een periode te kiezen!" & Environment.NewLine & sErrMsg
            cmbPeriodes.Focus()
        End If

        If (Not cmbPeriodes.SelectedIndex = -1 Or cmbPeriodes.Text <> "") And cmbDeadlines.SelectedIndex = -1 Then
            sErrMsg = "- Indien u een periode selecteert dient u óók een deadline te kiezen!" & Environment.NewLine & sErrMsg
            cmbDeadlines.Focus()
        End If

        'combo-geselecteerds?
        If cmbWerkcodes.SelectedIndex = -1 And cmbKlanten.SelectedIndex = -1 And cmbKlantenGroep.SelectedIndex = -1 And cmbUitvoerders.SelectedIndex = -1 Then
            ' Deadlines and periods alone are not enough, and only a real selection counts here,
            ' not typed text. At least one of work code, client, client group or performer must be
            ' selected.
            sErrMsg = "- Kies minimaal een werkzaamheid, een klant, een klantengroep of een uitvoerder!" & Environment.NewLine & Environment.NewLine & "Indien u een overzicht wilt van àlle voorkomende controlewerkzaamheden in een jaar, gebruikt u dan de opties in het tabblad 'Jaaroverzicht'." & Environment.NewLine & Environment.NewLine & sErrMsg
            cmbWerkcodes.Focus()
        End If

        ' Every message already ends in a line break, so the joined text needs only the closing
        ' instruction added.
        If sErrMsg <> "" Then
            sMsg = sErrMsg & Environment.NewLine & Environment.NewLine & "Vul correcte waarden in en probeert u het daarna opnieuw."
            PMmisc.msgBoxInfo(sMsg, MessageBoxButton.OK, Me)
            Return False

        Else
            Return True

        End If

    End Function

#End Region


#Region "Itinialiseren van de combo's en listboxen"


    ''' <summary>
    ''' Fills the second tab's category combo from tblWerkcodegroepen, sorted by name, and leaves
    ''' nothing selected. An empty result clears the binding. Exceptions are swallowed, so on
    ''' failure the combo keeps its earlier contents.
    ''' </summary>
    Private Sub VulComboWerkcodegroepTab2()
        Dim sSQL As String
        sSQL = ""

        Try

            sSQL = " SELECT tblWerkcodegroepen.Naam AS Categorie FROM tblWerkcodegroepen ORDER BY Categorie"

            Dim dt As New DataTable()
            PMdb.GetData(sSQL, dt)

            If dt.Rows.Count > 0 Then
                Me.cmbWerkcodeCategorieTab2.DataContext = dt
                ' Display text and selected value both come from the one Categorie column of the
                ' query.
                Me.cmbWerkcodeCategorieTab2.DisplayMemberPath = dt.Columns.Item("Categorie").ToString
                Me.cmbWerkcodeCategorieTab2.SelectedValuePath = dt.Columns.Item("Categorie").ToString
                Me.cmbWerkcodeCategorieTab2.SelectedIndex = -1
            Else
                Me.cmbWerkcodeCategorieTab2.DataContext = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Loads the work codes that have progress rows in the selected year, optionally limited to one
    ''' category, as the choices for the second tab's work-code combo. Any failure, such as no year
    ''' being selected, skips the reload silently and the old list stays.
    ''' </summary>
    Private Sub VulComboWerkzaamhedenTab2()
        Dim iValueJaar As Integer
        Dim sqlString, sqlFields, sqlWhereCategorie, sqlGrouping, sqlWhereJaar, sqlSort, sSQL As String
        Dim sCategorie As String

        Try

            ' The year is read first; if no year is chosen, the cast throws and none of the query
            ' is built.
            iValueJaar = CInt(DirectCast(cmbJaarTab2.SelectedItem, ComboBoxItem).Content.ToString())

            sqlString = ""
            sqlFields = ""
            sqlWhereCategorie = ""
            sqlGrouping = ""
            sqlWhereJaar = ""
            sqlSort = ""

            'Wel toevoegen aan het Werkprogramma (de werkcodes);
            'Geen toevoegen aan werkprogramm (de werkcodes);
            'Werkcodes met planafspraken/plandatums.

            sqlFields = " SELECT tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving  + CASE WHEN tblWerkcodegroepen.Naam Is Null THEN '' ELSE ' (' + tblWerkcodegroepen.Naam + ')' END AS DisplayText, tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving, IsPlandatum"

            ' The INNER JOIN drops progress rows whose work code is missing from tblWerkcodes. The
            ' LEFT JOIN keeps codes without a group, and the CASE in the select then leaves the
            ' bracketed group name out of DisplayText.
            sqlString = " FROM (((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode) " _
                & "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)"

            sCategorie = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorieTab2), "Categorie").ToString

            ' No category filter is added when the category is empty or equals the " Alle
            ' categorieën" text, leading space included.
            If sCategorie <> "" And sCategorie <> " Alle categorieën" Then
                sqlWhereCategorie = " WHERE (tblWerkcodegroepen.Naam='" & Replace(sCategorie, "'", "''") & "')"
            End If

            ' Grouping makes each work code appear once however many clients have it. IsPlandatum
            ' is part of the group because it is selected as well.
            sqlGrouping = " GROUP BY tblProgress.Jaar, tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam, IsPlandatum"
            sqlWhereJaar = " HAVING (tblProgress.Jaar=" & iValueJaar & ")"
            sqlSort = " ORDER BY tblProgress.Werkzaamheid"

            ' The pieces are joined in SQL clause order: WHERE, which filters before grouping,
            ' comes before GROUP BY, and HAVING on the grouped Jaar comes after it.
            sSQL = sqlFields & sqlString & sqlWhereCategorie & sqlGrouping & sqlWhereJaar & sqlSort

            Dim dt As New DataTable()
            PMdb.GetData(sSQL, dt)

            ' Nothing is preselected, so the user must pick a work code before periods are built.
            Me.cmbWerkcodesTab2.DataContext = dt
            Me.cmbWerkcodesTab2.SelectedValuePath = dt.Columns.Item("Werkzaamheid").ToString
            Me.cmbWerkcodesTab2.SelectedIndex = -1

        Catch ex As Exception

        End Try

    End Sub


#End Region


#Region " cmbJaarTab2_SelectionChanged"

    ''' <summary>
    ''' Also called directly with Nothing arguments by the category handlers, so it must not use
    ''' sender or e. It clears the results and disables Excel because the list no longer matches the
    ''' filters. The wait cursor is always reset, because VulComboWerkzaamhedenTab2 catches its own
    ''' errors.
    ''' </summary>
    Private Sub cmbJaarTab2_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Me.lvwKlantenPerPeriodeTab2.DataContext = Nothing
        Me.cmdExcel.IsEnabled = False

        VulComboWerkzaamhedenTab2()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

#Region " cmbWerkcodeCategorieTab2_SelectionChanged"

    Private Sub cmbWerkcodeCategorieTab2_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        ' The work code list depends on both year and category, so a category change reuses the
        ' year handler.
        cmbJaarTab2_SelectionChanged(Nothing, Nothing)

    End Sub

#End Region

#Region " imgWerkcodeCategorieVerwijderenTab2_MouseLeftButtonUp"

    ''' <summary>
    ''' Clearing the category empties both the selection and any typed text, then reloads the work
    ''' codes for the selected year.
    ''' </summary>
    Private Sub imgWerkcodeCategorieVerwijderenTab2_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.cmbWerkcodeCategorieTab2.SelectedIndex = -1
        Me.cmbWerkcodeCategorieTab2.Text = ""
        cmbJaarTab2_SelectionChanged(Nothing, Nothing)

    End Sub

#End Region

#Region " cmbWerkcodesTab2_SelectionChanged"

    ''' <summary>
    ''' A new work code can have a different number of periods, so the period list is rebuilt and
    ''' the old results are cleared.
    ''' </summary>
    Private Sub cmbWerkcodesTab2_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor


        Me.lvwKlantenPerPeriodeTab2.DataContext = Nothing
        Me.cmdExcel.IsEnabled = False

        VulPeriodeComboTab2()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region


#Region " imgWerkcodesTab2Verwijderen_MouseLeftButtonUp"

    ''' <summary>
    ''' Clears the work code and reloads the work code list through the year handler, which also
    ''' empties the results.
    ''' </summary>
    Private Sub imgWerkcodesTab2Verwijderen_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.cmbWerkcodesTab2.SelectedIndex = -1
        Me.cmbWerkcodesTab2.Text = ""
        cmbJaarTab2_SelectionChanged(Nothing, Nothing)
    End Sub

#End Region

#Region "Sub VulPeriodeComboTab2"

    ''' <summary>
    ''' Puts one item per period of the selected work code into the period combo, numbered 1 to
    ''' Periodes; for example, Periodes = 4 gives items 1, 2, 3 and 4. Without a selected work code,
    ''' the combo is emptied.
    ''' </summary>
    Private Sub VulPeriodeComboTab2()
        Dim sWerkcode As String
        Dim iAantalPeriodes As Integer
        Dim helpComboItem As ComboBoxItem


        If Not Me.cmbWerkcodesTab2.SelectedIndex = -1 Then
            sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodesTab2), "Werkzaamheid").ToString()
            'obv de werkcode weten we het aantal mogelijke perioden.
            iAantalPeriodes = PMdb.GetValue("Periodes", "tblVoortgangsControle", "Werkcode='" & Replace(sWerkcode, "'", "''") & "'")

            'Bepaal het aantal benodigde items a.d.h.v. variabele iAantalPeriodes. De combo wordt herladen.
            'Vorig aantal periodes dient geleegd te worden m.b.v. Clear.
            Me.cmbPeriodeTab2.Items.Clear()
            ' Item content is the plain integer; the search later reads it back with ToString and
            ' CInt. A Periodes value of 0 adds no items.
            For i As Integer = 1 To iAantalPeriodes
                helpComboItem = New ComboBoxItem
                helpComboItem.Content = i
                Me.cmbPeriodeTab2.Items.Add(helpComboItem)

            Next

            ' The first period is preselected, so a search can run right after a work code is
            ' chosen.
            Me.cmbPeriodeTab2.SelectedIndex = 0
        Else
            Me.cmbPeriodeTab2.Items.Clear()
            Me.cmbPeriodeTab2.Text = ""
        End If


    End Sub

#End Region

#Region " cmbPeriodeTab2_SelectionChanged"

    ''' <summary>
    ''' A period change only clears the old results; the query itself waits for the search button.
    ''' </summary>
    Private Sub cmbPeriodeTab2_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Me.lvwKlantenPerPeriodeTab2.DataContext = Nothing
    End Sub

#End Region

#Region " btnZoekenTab2_Click"

    ''' <summary>
    ''' Runs the second tab's search: checks the input, reads year, period and work code, converts
    ''' the period to its month index, queries the progress rows and binds them to the list view. It
    ''' then sets the column widths and finally updates the Excel button.
    ''' </summary>
    Private Sub cmdZoekenTab2_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim iJaar, iPeriodecode, iPeriode As Integer
        Dim sWerkcode, sPeriode, Filter, Filter2, Filter3, Filter4, sql As String
        Dim gvColumn As GridViewColumn
        Dim gvwCol As GridView
        Dim bFiguresPresent As Boolean

        Me.lvwKlantenPerPeriodeTab2.DataContext = Nothing

        ' The list is cleared before validation, so a rejected search leaves the view empty; the
        ' wait cursor is not set yet, so nothing needs resetting on this return.
        If Not CheckValuesTab2() Then Return

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Try
            iJaar = CInt(DirectCast(cmbJaarTab2.SelectedItem, ComboBoxItem).Content.ToString())

            Dim selectedItem = CType(Me.cmbPeriodeTab2.SelectedItem, ComboBoxItem)
            ' iPeriodecode keeps the number as chosen, such as 2, for the "2/4" display column.
            ' iPeriode is converted below to the month index used in column names.
            iPeriodecode = CInt(selectedItem.Content.ToString)
            iPeriode = CInt(selectedItem.Content.ToString)

            sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodesTab2), "Werkzaamheid").ToString()

            ' IsPlandatum from the selected work code row decides whether the Plandatum column
            ' is shown. A work code without a group has no flag, and so no plan date.
            Dim oIsPlandatum As Object = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodesTab2), "IsPlandatum")
            ' AndAlso keeps CBool from running on DBNull, which would throw.
            bFiguresPresent = oIsPlandatum IsNot DBNull.Value AndAlso CBool(oIsPlandatum)

            'obv de werkcode weten we het aantal mogelijke perioden.
            Dim iAantalPeriodes As Integer = PMdb.GetValue("Periodes", "tblVoortgangsControle", "Werkcode='" & Replace(sWerkcode, "'", "''") & "'")

            'Als de tblVoortgangsControle in lengte <> len(period) is dan de iPeriode omrekenen naar 12 maanden. iPeriodecode omrekenen naar periode in plaats van maand.

            If iAantalPeriodes = 2 Then
                ' Same mapping as GetSQLperiode: with quarters, period 3 becomes 9, so the columns
                ' Per9Ontv to Per9Ver are read.
                If iPeriode = 2 Then iPeriode = 12
                If iPeriode = 1 Then iPeriode = 6
            End If
            If iAantalPeriodes = 4 Then
                If iPeriode = 4 Then iPeriode = 12
                If iPeriode = 3 Then iPeriode = 9
                If iPeriode = 2 Then iPeriode = 6
                If iPeriode = 1 Then iPeriode = 3
            End If

            'In deze '1vs1-relatie' is het twee periodes: Periode 1 en Periode 2. Bijvoorbeeld: Ontvangen periode 1 en Bespreken periode 1.
            'Die relatie is verstoord wanneer de weergave per bijvoorbeeld kwartaal is. Die is drie periodes.Daarvan de eerste en derde periode.

            Filter = "Per" & iPeriode.ToString() & "Ontv"
            ' The four suffixes match deadline codes 1 to 4 in GetSQLperiode: received, discuss,
            ' ready and sent.
            Filter2 = "Per" & iPeriode.ToString() & "Bespreken"
            Filter3 = "Per" & iPeriode.ToString() & "Ger"
            Filter4 = "Per" & iPeriode.ToString() & "Ver"

            ' For each deadline, the status is 'nvt' when its limit field is 0, '-' when the
            ' period date is null, and otherwise the date in style 105, dd-mm-yyyy. The label
            ' falls back to a default word when no custom text is set. PlanDatum is null unless
            ' IsPlandatum is set, and then it depends on whether the group ID is 1. The INNER JOIN
            ' on tblWerkcodegroepen drops work codes without a group.
            sql = " SELECT tblProgress.ID, tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, tblProgress.Jaar, tblVoortgangsControle.Periodes, tblProgress.Werkzaamheid AS Werkcode, CASE WHEN tblWerkcodegroepen.IsPlandatum = 0 THEN NULL ELSE (CASE WHEN tblWerkcodegroepen.ID <>1 THEN PlanDatumIBAangifte ELSE PlanDatumJaarrekening END) END AS PlanDatum, CASE WHEN tblPersoneelEigen.PersoneelsId Is NULL OR tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, CASE WHEN tblVoortgangsControle.LimietDatumOntvangen =0 THEN 'nvt' ELSE (CASE WHEN " & Filter & " Is Null THEN '-' ELSE CONVERT(char(10), " & Filter & ", 105) END) END AS DeadLine1Status, CASE WHEN tblVoortgangsControle.LimietDatumBespreken =0 THEN 'nvt' ELSE (CASE WHEN " & Filter2 & " Is Null THEN '-' ELSE CONVERT(char(10), " & Filter2 & ", 105) END) END AS DeadLine2Status, CASE WHEN tblVoortgangsControle.LimietDatumBehandelen =0 THEN 'nvt' ELSE (CASE WHEN " & Filter3 & " Is Null THEN '-' ELSE CONVERT(char(10), " & Filter3 & ", 105) END) END AS DeadLine3Status, CASE WHEN tblVoortgangsControle.LimietDatumVerzenden =0 THEN 'nvt' ELSE (CASE WHEN " & Filter4 & " Is Null THEN '-' ELSE CONVERT(char(10), " & Filter4 & ", 105) END) END AS DeadLine4Status, '" & iPeriodecode.ToString() & "' + '/' + Convert(varchar(2),tblVoortgangsControle.Periodes) AS Periode, CASE WHEN tblVoortgangsControle.LimietDatumOntvangen =0 THEN 'nvt' ELSE (CASE WHEN tblVoortgangsControle.tekstDatumOntvangen IS NULL OR tblVoortgangsControle.tekstDatumOntvangen='' THEN 'Ontvangen' ELSE tblVoortgangsControle.tekstDatumOntvangen END) END AS DeadLine1, CASE WHEN tblVoortgangsControle.LimietDatumBespreken =0 THEN 'nvt' ELSE (CASE WHEN tblVoortgangsControle.tekstDatumBespreken IS NULL OR tblVoortgangsControle.tekstDatumBespreken='' THEN 'Bespreken' ELSE tblVoortgangsControle.tekstDatumBespreken END) END AS DeadLine2, CASE WHEN tblVoortgangsControle.LimietDatumBehandelen =0 THEN 'nvt' ELSE (CASE WHEN tblVoortgangsControle.tekstDatumBehandelen IS NULL OR tblVoortgangsControle.tekstDatumBehandelen='' THEN 'Behandelen' ELSE tblVoortgangsControle.tekstDatumBehandelen END) END AS DeadLine3, CASE WHEN tblVoortgangsControle.LimietDatumVerzenden =0 THEN 'nvt' ELSE (CASE WHEN tblVoortgangsControle.tekstDatumVerzenden IS NULL OR tblVoortgangsControle.tekstDatumVerzenden='' THEN 'Verzenden' ELSE tblVoortgangsControle.tekstDatumVerzenden END) END AS DeadLine4 FROM ((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) INNER JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID WHERE (tblProgress.Jaar=" & iJaar & ") AND tblProgress.Werkzaamheid='" & Replace(sWerkcode, "'", "''") & "'"

            ' When inactive clients are hidden, rows with no Klanten match are dropped too,
            ' because a null Vervallen does not satisfy =0.
            If Me.pub_bToonInactieveKlanten = False Then sql = sql & " AND (Klanten.Vervallen=0)"

            sql = sql & " ORDER BY tblNAW.ZoekCode"

            ' A new table on every search; the class-level field keeps the result after this
            ' method ends.
            PMdtLijstTab2 = New DataTable
            PMdb.GetData(sql, PMdtLijstTab2)
            ' Errors that PMdb only counts are raised here, so the Catch block clears the list and
            ' shows the message.
            If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

            Me.lvwKlantenPerPeriodeTab2.DataContext = PMdtLijstTab2

            ' Every column is set to width 80, except the Plandatum column, which gets width 0 to
            ' hide it when the work code has no plan date. If the view is not a GridView, TryCast
            ' gives Nothing and the loop throws into the Catch block.
            gvwCol = TryCast(Me.lvwKlantenPerPeriodeTab2.View, GridView)
            For Each gvColumn In gvwCol.Columns
                If gvColumn.Header.ToString = "Plandatum" AndAlso bFiguresPresent = False Then
                    gvColumn.Width = 0
                Else
                    gvColumn.Width = 80
                End If
            Next

            Me.lvwKlantenVoortgangValues.SelectedIndex = -1
            PMmisc.DoEvents()

        Catch ex As Exception
            ' On any failure the list is left empty, so no partial or stale result is shown.
            Me.lvwKlantenPerPeriodeTab2.DataContext = Nothing
            PMmisc.msgBoxError("Het zoeken is mislukt." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Called after both success and failure, so the Excel button follows whatever is bound
        ' now.
        ExcelKnopVisibleJN()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region


End Class
