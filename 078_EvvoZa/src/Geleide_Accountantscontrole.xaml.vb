' Fills the controls of a WPF window for guided audit work programs from SQL queries. Most queries
' go through _database, but the client overview uses _secondaryDatabase. Clients are pivoted into
' one row per client with a column per year, and that one table, held in PMdtMain, feeds both
' lvwWPklanten and cmbKlantenKiezer. The client selected in lvwWPklanten and the year chosen in
' cmbJaren drive the instruction tree and the list of assigned responsibles. Radio-button groups
' pick which responsible type ("Uitvoerder", "Controleur" or "Afwikkelaar") the combos and lists
' are loaded for.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Partial Public Class ClientWorkProgramsWindow
    Inherits System.Windows.Window

    ' Database(s).

    '------------------
    ' Privé variabelen
    '------------------

    ''' <summary>
    ''' Vul de combos met jaren in het werkscherm voor het selecteren van de te wijzigen verantwoordelijke.
    ''' </summary>
    Private Sub VulComboJarenWPVerantwoordelijkenToevoegenVerwijderen()

        ' Haal de jaren op uit de werkprogrammagegevens.
        Dim sSql As String = " SELECT Jaar
                              FROM tblGeleideAccControle 
                              WHERE Jaar > " & Date.Now.Year - 4 & "
                              GROUP BY Jaar
                              ORDER BY Jaar DESC"

        ' The query keeps only years after the current year minus four. With a current year of N,
        ' that is N-3 and later, newest first; GROUP BY makes each year appear once however many
        ' programs it has.
        Dim dt As New DataTable
        _database.GetData(sSql, dt)

        ' An empty result only disables both year combos; they are still bound to the empty table
        ' below.
        If dt.Rows.Count = 0 Then

            cmbJarenWPVerantwoordelijkenVerwijderen.IsEnabled = False
            cmbJarenWPVerantwoordelijkenToevoegen.IsEnabled = False
        End If

        ' Vul de combo's met de jaren.
        cmbJarenWPVerantwoordelijkenToevoegen.DataContext = dt
        ' DataColumn.ToString returns the column name for a column without an expression, so
        ' display and value paths both become "Jaar" and each item shows and yields the year
        ' itself.
        cmbJarenWPVerantwoordelijkenToevoegen.DisplayMemberPath = dt.Columns.Item("Jaar").ToString
        cmbJarenWPVerantwoordelijkenToevoegen.SelectedValuePath = dt.Columns.Item("Jaar").ToString

        ' The same DataTable instance is shared by both combos; each combo starts on the newest
        ' year because of the DESC ordering.
        cmbJarenWPVerantwoordelijkenToevoegen.SelectedIndex = 0

        cmbJarenWPVerantwoordelijkenVerwijderen.DataContext = dt
        cmbJarenWPVerantwoordelijkenVerwijderen.DisplayMemberPath = dt.Columns.Item("Jaar").ToString
        cmbJarenWPVerantwoordelijkenVerwijderen.SelectedValuePath = dt.Columns.Item("Jaar").ToString
        cmbJarenWPVerantwoordelijkenVerwijderen.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rebuilds PMdtMain and rebinds the client list and the client picker to it. The re-enabled
    ''' selection handler then loads the first client's details.
    ''' </summary>
    Public Sub VulWPKlantenLijst()

        Dim Criteria As String
        Dim sSql As String
        Dim JaarNu As Integer = Date.Now.Year

        ' Unless inactive clients are to be shown, the filter keeps only rows with Vervallen=0; it
        ' is appended after the pivot, so it filters the pivoted client rows.
        Criteria = ""
        If Not pub_bToonInactieveKlanten Then
            Criteria = " WHERE Vervallen=0"
        End If

        ' Every non-pivoted column (RelatieID, the constant 'False' for Aangevinkt, Zoekcode,
        ' BedrijfsNaam, Vervallen) forms the grouping, so the result has one row per client. Each
        ' listed year becomes a column holding that year when the client has a work program for it
        ' and NULL otherwise. Years not in the IN list are dropped.
        sSql = " SELECT * FROM ( SELECT tblGeleideAccControle.RelatieID, 'False' AS Aangevinkt, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.Vervallen, Jaar " &
               "From tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID INNER JOIN Klanten ON Klanten.RelatieID = tblNAW.RelatieID WHERE (Jaar >= " & priv_sJaarMin3 & ") " &
               ") AS SourceTable " &
               "PIVOT(MAX(Jaar) FOR Jaar IN([" & priv_sJaarMin3 & "],[" & priv_sJaarMin2 & "],[" & priv_sJaarMin1 & "],[" & priv_sJaarNu & "],[" & priv_sJaarPlus1 & "]) ) AS PivotTable" & Criteria & " ORDER BY Zoekcode"

        ' PMdtMain is replaced, not refilled, so every control bound to the old table must be
        ' rebound, as done below.
        PMdtMain = New DataTable
        _secondaryDatabase.GetData(sSql, PMdtMain)

        ' De kolomnaam mag, conform de interface naamgevingscondities, geen getallen bevatten. De kolomnamen moeten
        ' dus gemanipuleerd zoen dat deze geen jaartallen meer bevatten. 
        For Each PMcolumn As DataColumn In PMdtMain.Columns
            ' The pivot names its year columns after the year text itself, so a column is renamed
            ' only when its name equals one of the five year fields. Columns such as RelatieID or
            ' Zoekcode match none and keep their names.
            If PMcolumn.ColumnName = priv_sJaarMin3 Then
                PMcolumn.ColumnName = "JaarMin3"
            ElseIf PMcolumn.ColumnName = priv_sJaarMin2 Then
                PMcolumn.ColumnName = "JaarMin2"
            ElseIf PMcolumn.ColumnName = priv_sJaarMin1 Then
                PMcolumn.ColumnName = "JaarMin1"
            ElseIf PMcolumn.ColumnName = priv_sJaarNu Then
                PMcolumn.ColumnName = "JaarNu"
            ElseIf PMcolumn.ColumnName = priv_sJaarPlus1 Then
                PMcolumn.ColumnName = "JaarPlus1"
            End If
        Next
        ' Puts all rows in the Unchanged state, so later edits to this table (for example the
        ' Aangevinkt flag) are the only pending changes.
        PMdtMain.AcceptChanges()

        ' The handler is detached while DataContext is swapped, so the rebinding does not run it
        ' against a half-updated list.
        RemoveHandler lvwWPklanten.SelectionChanged, AddressOf lvwWPklanten_SelectionChanged
        lvwWPklanten.DataContext = PMdtMain
        ' The handler is attached again before the first row is selected, so that selection does
        ' run it and loads the first client.
        AddHandler lvwWPklanten.SelectionChanged, AddressOf lvwWPklanten_SelectionChanged

        lvwWPklanten.SelectedIndex = 0

        'Vul de combo met de klanten die beschikbaar zijn onderaan de YTD-tab.
        cmbKlantenKiezer.DataContext = PMdtMain
        RemoveHandler cmbKlantenKiezer.SelectionChanged, AddressOf cmbKlantenKiezer_SelectionChanged
        ' SelectedValuePath resolves to "RelatieID", so SelectedValue on the picker yields the
        ' client's RelatieID.
        cmbKlantenKiezer.SelectedValuePath = PMdtMain.Columns.Item("RelatieID").ToString
        ' As with the list view, the handler is restored before the first record is selected, so
        ' that selection triggers it.
        AddHandler cmbKlantenKiezer.SelectionChanged, AddressOf cmbKlantenKiezer_SelectionChanged

        'De eerste record selecteren
        cmbKlantenKiezer.SelectedIndex = 0

        ' Wachtcursor tonen.
        Me.Cursor = Input.Cursors.Wait
        ' Mouse.OverrideCursor applies the wait cursor to the whole application, not just this
        ' window, until it is cleared again.
        Mouse.OverrideCursor = Me.Cursor

    End Sub

    ''' <summary>
    '''   Vul de Treeview met Rubrieken (Categorieën).
    ''' </summary>
    Public Sub Vul_tvWerkinstructiesKlant()

        ' iJaar is inferred as Integer from its initial value.
        Dim iJaar = 0
        Dim iKlantID As Integer = 0

        ' The tree is cleared before the lookups, so an early exit leaves it empty rather than
        ' showing the previous client's instructions.
        tvWerkinstructiesKlant.Items.Clear()

        ' Haal de rubrieken uit het gekozen jaar op
        '------------------------------------------
        Try
            ' Any failure leaves the method silently with an empty tree: no selected client row, a
            ' cmbJaren item that is not a ComboBoxItem, or content that does not convert to an
            ' integer.
            iKlantID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
            ' cmbJaren items are expected to be ComboBoxItem objects whose Content is the year as
            ' text.
            iJaar = CType(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Toon net alleen alle rubrieken (in de vaste thema's die ook als kolommen in 
        ' de rubriekentabel zijn opgenomen).
        '-------------------------------------------------------------------------------

        Dim sSql As String = " SELECT RubriekSjabloon AS SjabloonID FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & " GROUP BY RubriekSjabloon, RubriekSjabloon ORDER BY RubriekSjabloon"
        Dim dtSjablonen As New DataTable("Sjablonen")
        ' Yields the distinct templates used in this client's program for the chosen year; these
        ' become the top level of the tree.
        _database.GetData(sSql, dtSjablonen)

        ' Rubrics with a NULL or empty HoofdRubriekId are all given the same text 'Instructies
        ' zonder rubriekskoppeling' as ID, so unlinked instructions gather under one node per
        ' template.
        sSql = " SELECT RubriekSjabloon, CASE WHEN HoofdRubriekId Is NULL OR HoofdRubriekId='' THEN 'Instructies zonder rubriekskoppeling' ELSE HoofdRubriekId END AS RubriekID, CASE WHEN HoofdRubriekOmschrijving Is NULL OR HoofdRubriekOmschrijving='' THEN '' ELSE HoofdRubriekOmschrijving END AS RubriekOmschrijving FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & " GROUP BY RubriekSjabloon, HoofdRubriekId, HoofdRubriekOmschrijving ORDER BY HoofdRubriekId"
        Dim dtMainRubrieken As New DataTable("Rubrieken")
        _database.GetData(sSql, dtMainRubrieken)

        ' When a sub-rubric has an ID, its description is wrapped as " (text)" so it can follow
        ' the ID; for example ID "A1" with text "Kas" gives "A1" and " (Kas)". Without an ID the
        ' bare text is kept.
        sSql = " SELECT RubriekSjabloon, CASE WHEN HoofdRubriekId Is NULL OR HoofdRubriekId='' THEN 'Instructies zonder rubriekskoppeling' ELSE HoofdRubriekId END AS RubriekID, RelatieID, Jaar, CASE WHEN HoofdRubriekOmschrijving Is NULL OR HoofdRubriekOmschrijving='' THEN '' ELSE HoofdRubriekOmschrijving END AS RubriekOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & " GROUP BY RubriekSjabloon, HoofdRubriekId, HoofdRubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, RelatieID, Jaar ORDER BY SubRubriekID"
        Dim dtSubRubrieken As New DataTable("SubRubrieken")
        _database.GetData(sSql, dtSubRubrieken)

        ' The LEFT JOIN on the responsibles table can return one row per responsible. The GROUP BY
        ' folds these back into one row per instruction, together with its three completion flags.
        sSql = " SELECT tblNAW.Zoekcode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID AS WPID, RubriekSjabloon, IDRubr, CASE WHEN SubRubriekId Is Null THEN '' ELSE SubRubriekId END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekId Is Null OR SubRubriekId='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond " &
               "FROM ((tblGeleideAccControle" &
               " INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
               " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
               " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
               " WHERE Jaar=" & iJaar & " AND tblGeleideAccControle.RelatieID=" & iKlantID &
               " GROUP BY tblNAW.ZoekCode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID, RubriekSjabloon, IDRubr, SubRubriekId, SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond" &
               " ORDER BY SubSubRubriekId"
        Dim dtSubSubRubrieken As New DataTable("SubSubRubrieken")
        _database.GetData(sSql, dtSubSubRubrieken)

        ' Holds the instruction texts per IDRubr; this query has no grouping, so it returns one
        ' row per rubric record.
        sSql = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID
        Dim dtSubSubOmschrijving As New DataTable("SubSubOmschrijving")
        _database.GetData(sSql, dtSubSubOmschrijving)

        ' Haal de verantwoordelijken bij sub-sub rubrieken op.
        sSql = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, InstructieID, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid " &
               "FROM (((tblGeleideAccControle " &
               "INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)  " &
               "LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccContrRubrieken.IDRubr = tblGeleideAccControleVerantwoordelijken.InstructieID) " &
               "LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID) " &
               "WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID
        ' Holds one row per responsible per instruction. Through the LEFT JOINs, instructions
        ' without a responsible still appear with NULL person columns.
        Dim dtSubSubVerantwoordelijken As New DataTable("SubSubVerantwoordelijken")
        _database.GetData(sSql, dtSubSubVerantwoordelijken)

        ' Vul de tv met de rubrieken en eventuele subrubrieken.
        '------------------------------------------------------
        Dim dsData As New DataSet()

        ' The tables keep the names given at construction, and the relation below looks them up by
        ' those names.
        dsData.Tables.Add(dtSjablonen)
        dsData.Tables.Add(dtMainRubrieken)
        dsData.Tables.Add(dtSubRubrieken)
        dsData.Tables.Add(dtSubSubRubrieken)
        dsData.Tables.Add(dtSubSubOmschrijving)
        dsData.Tables.Add(dtSubSubVerantwoordelijken)

        Try
            ' Adding the relation by default also adds a unique constraint on SjabloonID and a
            ' foreign key on RubriekSjabloon. Data that breaks either throws, which is reported
            ' here and ends the method with an empty tree.
            dsData.Relations.Add("rsSjabloonChild", dsData.Tables("Sjablonen").Columns("SjabloonID"), dsData.Tables("Rubrieken").Columns("RubriekSjabloon"))
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        Try
            For Each rwSjabloon As DataRow In dsData.Tables("Sjablonen").Rows

                ' Template rows with a NULL SjabloonID get no node.
                If Not (rwSjabloon("SjabloonId") Is DBNull.Value) Then

                    Dim tviMainSjabloon As New TreeViewItem
                    tviMainSjabloon.Header = rwSjabloon("SjabloonID").ToString
                    tviMainSjabloon.Tag = "1"
                    tviMainSjabloon.IsExpanded = True
                    ' FindResource throws when the style key is not found; that exception lands in
                    ' the outer catch and is shown as the same schema error.
                    Dim myResourceDictionary As Style = CType(FindResource("PMTreeViewItemRubrieken_SjabloonStyle"), Style)
                    tviMainSjabloon.Style = myResourceDictionary

                    ' The template node is added to the tree before it is populated, so its child
                    ' nodes are built under an item already in the tree.
                    tvWerkinstructiesKlant.Items.Add(tviMainSjabloon)

                    ' Vul de TV op sjabloonniveau.
                    PMtvRubrieken.PopulateTreeRubrieken(tvWerkinstructiesKlant, dsData, rwSjabloon, tviMainSjabloon, rwSjabloon("SjabloonID").ToString, False, 0, "")
                End If
            Next


            ' The caption is set only after every template has been populated; a failure part-way
            ' leaves the previous caption in place.
            lblKlant.Text = "Werkprogramma '" & _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iKlantID & "").ToString & "' over het jaar"

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Vul een combo met nieuwe verantwoordelijken die kunnen worden toegevoegd.
    ''' </summary>
    Private Sub VulComboNieuweWPVerantwoordelijkenToevoegen()

        ' Haal de collega's op. 
        '----------------------

        ' Haal de personen op met de gekozen verantwoordelijkheid.
        Dim sCriteria As String = ""

        ' Each option maps to role codes in Verantwoordelijken; the third option accepts two
        ' codes, MV and AW.
        If optUitvoerdersWPVerantwoordelijkenToevoegen.IsChecked = True Then
            sCriteria = "WHERE Verantwoordelijken.Code = 'UV'"

        ElseIf optControleursWPVerantwoordelijkenToevoegen.IsChecked = True Then
            sCriteria = "WHERE Verantwoordelijken.Code = 'CT'"

        ElseIf optAfwikkelaarsWPVerantwoordelijkenToevoegen.IsChecked = True Then
            sCriteria = "WHERE (Verantwoordelijken.Code In ('MV','AW'))"
        End If

        ' DISTINCT is needed because a person holding both MV and AW codes would otherwise appear
        ' twice. The strict ">" excludes someone whose DatumUitDienst is today, while a NULL date
        ' keeps them. The date is formatted as yyyy-MM-dd so the literal does not depend on the
        ' current culture.
        Dim sSql As String = " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel " &
               "FROM tblPersoneelEigen INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID " & sCriteria &
               " And (DatumUitDienst Is Null Or (DatumUitDienst > '" & Date.Today.ToString("yyyy-MM-dd") & "')) AND PersoneelsID Is Not Null ORDER BY tblPersoneelEigen.PersoneelsId"

        Dim dt As New DataTable

        _database.GetData(sSql, dt)

        ' Vul de combo met de collega's.
        cmbNieuweWPVerantwoordelijkenToevoegen.DataContext = dt
        ' SelectedValue on this combo yields PersoonID, not the PersoneelsId shown in the
        ' ordering.
        cmbNieuweWPVerantwoordelijkenToevoegen.SelectedValuePath = dt.Columns.Item("PersoonID").ToString
        cmbNieuweWPVerantwoordelijkenToevoegen.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Vul de combo met de verantwoordelijken die kunnen worden verwijderd. Dit zijn de verantwoordelijken
    ''' die ook aan alle instructies gekoppeld dienen te zijn.
    ''' </summary>
    Private Sub VulComboWPVerantwoordelijkenVerwijderen()

        ' Lists the people who can be removed as program-level responsibles for the chosen year,
        ' across all clients.
        Dim Jaar As Integer = 0

        Try
            ' The year comes from the row selected in the removal year combo; if that lookup
            ' fails, the method exits before the button and combo are touched.
            Jaar = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJarenWPVerantwoordelijkenVerwijderen), "Jaar")
        Catch ex As Exception
            Exit Sub
        End Try

        ' Haal de verantwoordelijken op die gekoppeld zijn aan het jaar.
        ' LET OP! De ID M.O.V. "0" betekent de gekoppeld is aan het werkprogramma als geheel en niet een
        ' bepaalde instructie. Alleen het werkprogramma als geheel kan uiteindelijk worden verwijderd
        ' en dit is dus in deze lijst hieronder alleen relevant.
        '-----------------------------------------------------------------------------------------------

        cmdBevestigenVerantwoordelijkeMultipleKlantenVerwijderen.IsEnabled = True

        ' These strings are compared with the Type column of the responsibles table, so they must
        ' match the stored values exactly.
        Dim VerantwoordelijkTypeNotitie As String = ""

        ' With no option checked the type stays empty and the query matches only rows whose Type
        ' equals an empty string.
        If optUitvoerdersWPVerantwoordelijkenVerwijderen.IsChecked = True Then
            VerantwoordelijkTypeNotitie = "Uitvoerder"
        ElseIf optControleursWPVerantwoordelijkenVerwijderen.IsChecked = True Then
            VerantwoordelijkTypeNotitie = "Controleur"
        ElseIf optAfwikkelaarsWPVerantwoordelijkenVerwijderen.IsChecked = True Then
            VerantwoordelijkTypeNotitie = "Afwikkelaar"
        End If

        ' Haal de verantwoordelijk(en) op voor het gekozen werkprogramma en jaar.
        ' De verantwoordelijke mag alleen worden verwijderd wanneer deze aan álle instructies
        ' in een werkprogramma gekoppeld is.
        '---------------------------------------------------------------------------------------

        Dim sSql As String = " SELECT tblPersoneelEigen.PersoneelsId,
                              tblPersoneelEigen.PersoonID,
                              tblPersoneelEigen.NaamPersoneel
                              FROM ((tblGeleideAccControle 
                                      Left JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) 
                                      Left JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)
                              WHERE Jaar=" & Jaar & "
                              And Type='" & VerantwoordelijkTypeNotitie & "' AND tblGeleideAccControleVerantwoordelijken.InstructieID=0
                              GROUP BY tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel
                              ORDER BY tblPersoneelEigen.PersoneelsId"

        ' The conditions on Type and InstructieID refer to the joined table, so programs without a
        ' matching responsible drop out and the LEFT JOINs act as inner joins. GROUP BY then lists
        ' each person once, even when linked to many programs.
        Dim dt As New DataTable
        _database.GetData(sSql, dt)

        ' The confirm button is enabled before the query and disabled again only when the result
        ' is empty, so an earlier disabled state does not carry over.
        If dt.Rows.Count = 0 Then
            cmdBevestigenVerantwoordelijkeMultipleKlantenVerwijderen.IsEnabled = False
        End If

        ' Vul de combo met verantwoordelijken.
        cmbWPVerantwoordelijkenVerwijderen.DataContext = dt
        ' The removal combo's SelectedValue yields PersoonID.
        cmbWPVerantwoordelijkenVerwijderen.SelectedValuePath = dt.Columns.Item("PersoonID").ToString
        cmbWPVerantwoordelijkenVerwijderen.SelectedIndex() = 0

    End Sub

    ''' <summary>
    ''' Vul de lijst met aan klant toegekende verantwoordelijken.
    ''' </summary>
    Private Sub VulLijstGekozenVerantwoordelijken()

        ' The list is unbound first, so a failed lookup below leaves it empty instead of showing
        ' the previous client's responsibles.
        lvwVerantwoordelijken.DataContext = Nothing

        Dim Jaar As Integer = 0
        Dim KlantID As Integer = 0

        ' Haal het geselecteerde jaar en de geslecteerde klant op.
        '---------------------------------------------------------
        Try
            ' Uses the same client and year lookup as the instruction tree, so both views always
            ' refer to the same program.
            KlantID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
            Jaar = CType(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Catch ex As Exception
            Exit Sub
        End Try

        ' The type string is matched against the stored Type column, as in the removal combo.
        Dim VerantwoordelijkTypeNotitie As String = ""

        If optUitvoerders.IsChecked = True Then
            VerantwoordelijkTypeNotitie = "Uitvoerder"
        ElseIf optControleurs.IsChecked = True Then
            VerantwoordelijkTypeNotitie = "Controleur"
        ElseIf optAfwikkelaars.IsChecked = True Then
            VerantwoordelijkTypeNotitie = "Afwikkelaar"
        End If

        ' Haal de verantwoordelijken voor een bepaald type voor een bepaald werkprogramma op.
        '------------------------------------------------------------------------------------
        Dim sSql As String = " SELECT tblGeleideAccControle.ID, VerantwoordelijkheidsID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid FROM ((tblGeleideAccControle 
                                         LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) 
                                         LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID) WHERE Jaar=" & Jaar & " AND RelatieID=" & KlantID & " AND Type='" & VerantwoordelijkTypeNotitie & "' AND tblGeleideAccControleVerantwoordelijken.InstructieID=0"

        Dim dt As New DataTable()
        ' Only program-level links (InstructieID=0) for this one client and year are returned;
        ' VerantwoordelijkheidsID identifies each link row.
        _database.GetData(sSql, dt)

        lvwVerantwoordelijken.DataContext = dt
        ' Selects the first responsible.
        lvwVerantwoordelijken.SelectedIndex = 0

    End Sub

End Class
