' Drives a WPF window for client work programs: a checkable client list bound to PMdtMain, a tree
' for the work-program code chosen in cmbWerkprogramma, and a list of the people responsible for
' one instruction. All reads and writes go through _database (GetData, GetValue, ExecSQL).
' Selecting a client in the list updates the client picker combo, the year list and the heading.
' Adding a client inserts a row into tblGeleideAccControle, reloads the list and reselects that
' client. The check-mark count and the context-menu state both come from the Aangevinkt column of
' PMdtMain.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Controls
Imports SortableWPFGridView

Partial Public Class ClientWorkProgramsWindow
  Inherits System.Windows.Window

  ''' <summary>
  ''' Fills lvwInstructieVerantwoordelijken for the selected tree instruction, the selected client
  ''' and year, and the responsibility type picked by the option buttons. The instruction ID is
  ''' parsed from the tree item's tag, skipping its first four characters.
  ''' </summary>
  Private Sub VulLijstInstructieVerantwoordelijken()
    'ophalen instructie: 'de hele werkprogrammaregel' zit in tag van item
    Dim iJaar As Integer = 0
    Dim iRelatieID As Integer = 0
    Dim iInstructieID As Integer = 0
    Dim sVerantwoordelijkheid As String = ""
    ' If there is no selected item, it is not a TreeViewItem, the tag is Nothing or the tag does
    ' not parse, the method returns before the info text or the list changes.
    Try
      Dim oTvi As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
      Dim sHeader As String = oTvi.Header.ToString
      Dim sTag As String = oTvi.Tag.ToString        'hele werkprogrammaregel

      'de SubSubRoep haal ik uit de tag... tag="instr09999"
      Dim sSubSubRubriekID As String = ""
      Dim sInstructie As String = ""
      iInstructieID = CInt(sTag.Substring(4))
      ' Both lookups read the same tblGeleideAccControleRubrieken row, keyed by IDRubr.
      sSubSubRubriekID = _database.GetValue("SubSubRubriekID", "tblGeleideAccContrRubrieken", "IDRubr=" & iInstructieID).ToString
      sInstructie = _database.GetValue("Instructie", "tblGeleideAccContrRubrieken", "IDRubr=" & iInstructieID).ToString
      txtInfoInstructieID.Text = "Instructie " & sSubSubRubriekID & ": verantwoordelijken op instructie-niveau"
      txtInfoInstructieID.ToolTip = PMfuncties.SplitToolTip(sInstructie)
    Catch ex As Exception
      Exit Sub
    End Try


    Try
      ' The client comes from the selected list row and the year from the text of the selected
      ' cmbJaren item. With no selection or a non-numeric year, the method stops before querying.
      iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
      iJaar = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)      'komt uit combobox selectie 
    Catch ex As Exception
      Exit Sub
    End Try

    'waar gaat het om?
    sVerantwoordelijkheid = ""
    ' Only one type is used as the filter. If no option is checked, the filter is Type='', which
    ' matches only rows whose type is an empty string.
    If optUitvoerdersInstructie.IsChecked Then
      sVerantwoordelijkheid = "Uitvoerder"
    ElseIf optControleursInstructie.IsChecked Then
      sVerantwoordelijkheid = "Controleur"
    ElseIf optAfwikkelaarsInstructie.IsChecked Then
      sVerantwoordelijkheid = "Afwikkelaar"
    End If

    ' The WHERE clause tests columns of tblGeleideAccControleVerantwoordelijken, so only
    ' work-program rows with a matching responsibility row for this instruction are returned.
    Dim sSQL As String = (" SELECT tblGeleideAccControle.ID, VerantwoordelijkheidsID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid FROM ((tblGeleideAccControle 
                                        LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) 
                                        LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID) WHERE Jaar=" & iJaar _
                          & " AND RelatieID=" & iRelatieID _
                          & " AND Type='" & sVerantwoordelijkheid & "'" _
                          & " AND tblGeleideAccControleVerantwoordelijken.InstructieID=" & iInstructieID) & ""
    Dim dt As New DataTable
    _database.GetData(sSQL, dt)

    ' The list binds to the new table through DataContext, replacing the previous result.
    lvwInstructieVerantwoordelijken.DataContext = dt
    lvwInstructieVerantwoordelijken.SelectedIndex = 0
  End Sub

  ''' <summary>
  ''' Loads every work-program code into cmbWerkprogramma, sorted by code, and selects the first
  ''' one. When the table has no rows, the combo keeps its earlier DataContext.
  ''' </summary>
  Private Sub VulComboWerkProgrammaas()

    Dim sSQL As String = (" SELECT Code FROM tblWerkprogrammaCodes ORDER BY Code")
    Dim dt As New DataTable
    _database.GetData(sSQL, dt)

    If dt.Rows.Count <> 0 Then
      cmbWerkprogramma.DataContext = dt
      ' The Code column is used both as the shown text and as the selected value.
      cmbWerkprogramma.DisplayMemberPath = dt.Columns("Code").ToString()
      cmbWerkprogramma.SelectedValuePath = dt.Columns("Code").ToString()
      cmbWerkprogramma.SelectedIndex = 0
    End If

  End Sub

  ''' <summary>
  ''' Rebuilds tvWerkprogramma from five queries on the chosen code, linked in a DataSet that
  ''' PMtvRubrieken.PopulateTreeRubrieken walks under each template node.
  ''' </summary>
  Private Sub VulTreeWerkprogramma()
    'vult de werkprogramma die van toepassing is op geselecteerde klant.
    '1. data ophalen
    '2. relaties instellen
    '3. treeview populeren

    tvWerkprogramma.Items.Clear()

    'Werkprogramma-code van combo selecteren
    Dim sWPcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString.Replace("'", "''")

    ' One row per distinct template used by the work program. These rows become the top-level tree
    ' nodes.
    Dim sSQL As String = (" SELECT RubriekSjabloon AS SjabloonID FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & sWPcode & "' GROUP BY RubriekSjabloon ORDER BY RubriekSjabloon")
    Dim dtSjablonen As New DataTable("Sjablonen")
    _database.GetData(sSQL, dtSjablonen)

    ' Distinct rubrieken with the template each belongs to. This is the child table of the
    ' relation added below.
    sSQL = (" SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & sWPcode & "' GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving ORDER BY RubriekID")
    Dim dtRubrieken As New DataTable("Rubrieken")
    _database.GetData(sSQL, dtRubrieken)

    ' A null SubRubriekID becomes ''. A description is wrapped as ' (text)' only when an ID
    ' exists, so ID 'A1' with 'Kas' yields ' (Kas)', while no ID yields just 'Kas'.
    sSQL = (" SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving, BBLeadSheetJN, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & sWPcode & "' GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, BBLeadSheetJN ORDER BY SubRubriekID")
    Dim dtSubRubrieken As New DataTable("SubRubrieken")
    _database.GetData(sSQL, dtSubRubrieken)

    ' Distinct sub-sub-rubriek IDs per template and sub-rubriek, using the same null handling as
    ' the query above.
    sSQL = (" SELECT RubriekSjabloon, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekID FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & sWPcode & "' GROUP BY RubriekSjabloon, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID ORDER BY SubSubRubriekID")
    Dim dtSubSubRubrieken As New DataTable("SubSubRubrieken")
    _database.GetData(sSQL, dtSubSubRubrieken)

    ' Ungrouped rows carrying every SubSubOmschrijving, which supplies the lowest-level
    ' descriptions.
    sSQL = (" SELECT RubriekSjabloon, SubSubOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekID FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & sWPcode & "'")
    Dim dtSubSubOmschrijving As New DataTable("SubSubOmschrijving")
    _database.GetData(sSQL, dtSubSubOmschrijving)

    ' The table names given in the constructors are the keys used later, as in
    ' dsSchema.Tables!Sjablonen.
    Dim dsSchema As New DataSet
    dsSchema.Tables.Add(dtSjablonen)
    dsSchema.Tables.Add(dtRubrieken)
    dsSchema.Tables.Add(dtSubRubrieken)
    dsSchema.Tables.Add(dtSubSubRubrieken)
    dsSchema.Tables.Add(dtSubSubOmschrijving)

    Try
      'sjablonen als hoofdtak. Daaraan gekoppeld kolom RubriekSjabloon uit tabel dtSjablonen
      dsSchema.Relations.Add("rsSjabloonChild", dsSchema.Tables!Sjablonen.Columns!SjabloonID, dsSchema.Tables!Rubrieken.Columns!RubriekSjabloon)
    Catch ex As Exception
      PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
      Exit Sub
    End Try


    Dim drSjab As DataRow
    Dim sjablontvi As TreeViewItem
    Try
      For Each drSjab In dsSchema.Tables!Sjablonen.Rows
        ' Rows with a null template are skipped and get no tree node.
        If drSjab.Item("SjabloonId") IsNot DBNull.Value Then
          'Sjablonen als deel van de hoofdtak
          sjablontvi = New TreeViewItem
          sjablontvi.Header = drSjab.Item("SjabloonID").ToString
          ' Tag "1" marks a template-level node.
          sjablontvi.Tag = "1"
          sjablontvi.IsExpanded = True
          Dim sjabloonRes As Style = CType(FindResource("PMTreeViewItemRubrieken_SjabloonStyle"), Style)
          sjablontvi.Style = sjabloonRes
          tvWerkprogramma.Items.Add(sjablontvi)
          ' The template node must be added to the tree before its children are filled beneath it.
          PMtvRubrieken.PopulateTreeRubrieken(tvWerkprogramma, dsSchema, drSjab, sjablontvi, drSjab.Item("SjabloonID").ToString, False, 0, "")  'startup=false
        End If
      Next
    Catch ex As Exception
      PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
      Exit Sub
    End Try

  End Sub

  ''' <summary>
  ''' Returns the header of the top-level tree item above tvi. Each loop step moves one parent up
  ''' and keeps that parent's header. When the parent is the TreeView itself, the cast throws, and
  ''' the catch leaves the last header as the result. For a template, rubriek, item chain this gives
  ''' the template header. For a top-level item itself it gives "".
  ''' </summary>
  Private Function getSjabloonID(tvi As TreeViewItem) As String

    getSjabloonID = ""
    If tvi Is Nothing Then Exit Function
    Try
      Do While Not tvi Is Nothing
        tvi = CType(tvi.Parent, TreeViewItem)
        getSjabloonID = tvi.Header.ToString
      Loop
    Catch ex As Exception
    End Try

  End Function

  ''' <summary>
  ''' Uses only the first PMdtMain row for the client. It takes the first non-empty value of
  ''' JaarPlus1, JaarNu, JaarMin1, JaarMin2 and JaarMin3, in that order, converted to Integer. It
  ''' returns 0 when there is no row or all five are empty.
  ''' </summary>
  Private Function GetJongsteJaarUitKlantenView(ByVal iRelatieID As Integer) As Integer
    'jaar waarvoor werkprogramma geldt.
    Dim strKlantJaarTable As String = ""
    For Each drKlant As DataRow In PMdtMain.Select("RelatieID = " & iRelatieID & "")
      strKlantJaarTable = drKlant("JaarPlus1").ToString
      If strKlantJaarTable = "" Then strKlantJaarTable = drKlant("JaarNu").ToString
      If strKlantJaarTable = "" Then strKlantJaarTable = drKlant("JaarMin1").ToString
      If strKlantJaarTable = "" Then strKlantJaarTable = drKlant("JaarMin2").ToString
      If strKlantJaarTable = "" Then strKlantJaarTable = drKlant("JaarMin3").ToString
      If strKlantJaarTable <> "" Then Return strKlantJaarTable
      ' This return sits inside the loop, so any later matching rows are never inspected.
      Return 0
    Next
    Return 0
  End Function

  ''' <summary>
  ''' Opens ResponsibilitiesWindow as a modal dialog owned by this window, with this window dimmed
  ''' and hidden from the taskbar while it is open.
  ''' </summary>
  Private Sub mnuVerantwoordelijkheden_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
    Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
    Me.Opacity = 0.8

    Dim poFormVerantwoordelijkheden As New ObviTra.ResponsibilitiesWindow
    poFormVerantwoordelijkheden.Owner = Me
    Me.ShowInTaskbar = False
    poFormVerantwoordelijkheden.ShowDialog()
    ' 073's window restores only its own caller (the personnel card); this window restores itself.
    Me.ShowInTaskbar = True : Me.Opacity = 1

    Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
  End Sub

  ''' <summary>
  ''' If the parent selections window is loaded, this window simply closes. If reading
  ''' parentFormSelecties throws, the catch opens a new SelectiesWindow and counts it in
  ''' App.app_iNumberOfOpenedWindows.
  ''' </summary>
  Private Sub mnuAPselecties_Click(sender As Object, e As RoutedEventArgs)
    Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor

    Try
      If Me.parentFormSelecties.IsLoaded = True Then
        Me.Close()
      End If
    Catch ex As Exception
      Dim NewAPselectiesForm As New SelectiesWindow
      Me.ShowInTaskbar = True
      NewAPselectiesForm.Show()
      NewAPselectiesForm.BringIntoView()
      App.app_iNumberOfOpenedWindows += 1
    End Try

    Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
  End Sub

  ''' <summary>
  ''' Inserts a tblGeleideAccControle row for the client and year chosen in the popup, then
  ''' refreshes the list and selects the new client.
  ''' </summary>
  Private Sub cmdBevestigenNieuweKlant_Click(sender As Object, e As RoutedEventArgs)
    Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor

    Try
      Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweKlant), "RelatieID")
      Dim iJaar As Integer = CInt(CType(cmbNieuwJaar.SelectedItem, ComboBoxItem).Content.ToString)      'komt uit combobox selectie 
      Dim strSQL As String = (" INSERT INTO tblGeleideAccControle (RelatieID, Jaar) VALUES (" & iRelatieID & ", " & iJaar & ")")
      _database.ExecSQL(strSQL)
      ' Only the first recorded database error is shown. The jump skips the refresh.
      If _database.ErrorCount > 0 Then
        Dim sErrorText As String = _database.GetErrorText(1)
        PMmisc.msgBoxError("Fout bij het toevoegen van de klant." & Environment.NewLine & Environment.NewLine & sErrorText, sErrorText, Me)
        GoTo EndOfThisProcedure
      End If

      ' When both the client and the year are 0, the user gets an info message and the refresh is
      ' skipped.
      If iRelatieID = 0 And iJaar = 0 Then
        'geen van beide gekozen
        PMmisc.msgBoxInfo("U heeft noch een klant, noch een jaar gekozen. De procedure heeft niets opgeslagen." & Environment.NewLine & Environment.NewLine & "Vul correcte waarden In en probeert u het daarna opnieuw.", MessageBoxButton.OK, Me)
        GoTo EndOfThisProcedure
      End If

      PopupKlanten.IsOpen = False

      ' Reloads the list first so that the recount and the reselection below see the new row.
      VulWPKlantenLijst()
      CountSelectedRecords()

      'selecteer de zojuist aangemaakte klant
      If lvwWPklanten.Items.Count > 0 Then
        ' Reselects by RelatieID. ScrollIntoView uses the resulting SelectedIndex, so if the
        ' client is not found the catch absorbs the failure.
        PMmisc.SelectDataRowInListView(lvwWPklanten, "RelatieID", iRelatieID.ToString)
        lvwWPklanten.ScrollIntoView(lvwWPklanten.Items.Item(lvwWPklanten.SelectedIndex))
        'ls_Klanten toch even forceren
        lvwWPklanten_SelectionChanged(Nothing, Nothing)
      End If
    Catch ex As Exception
    End Try

' Reached on normal completion, from both jumps, and after a caught exception, so the popup is
' always closed.
EndOfThisProcedure:

    PopupKlanten.IsOpen = False

    Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
  End Sub

  ''' <summary>
  ''' Enables or disables the client context-menu items each time the menu opens. Items are taken by
  ''' fixed positions in the menu resource, so reordering the resource changes which item each
  ''' variable gets, and a non-MenuItem at one of these positions makes the cast throw.
  ''' </summary>
  Private Sub lvwWPklanten_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
    Dim cm_KlantenMenu As ContextMenu = CType(FindResource("ListViewContextMenuKlanten"), ContextMenu)
    Dim cmiKlantToevoegen As MenuItem = CType(cm_KlantenMenu.Items(0), MenuItem)
    Dim cmiKlantenReeksToevoegen As MenuItem = CType(cm_KlantenMenu.Items(1), MenuItem)
    Dim cmiKlantVerwijderen As MenuItem = CType(cm_KlantenMenu.Items(3), MenuItem)
    Dim cmiSelecteerAlleklanten As MenuItem = CType(cm_KlantenMenu.Items(5), MenuItem)
    Dim cmiDeselecteerAlleKlanten As MenuItem = CType(cm_KlantenMenu.Items(7), MenuItem)
    Dim cmiSeparator1 As MenuItem = CType(cm_KlantenMenu.Items(9), MenuItem)
    Dim cmiVerantwoordelijkheden As MenuItem = CType(cm_KlantenMenu.Items(10), MenuItem)

    'defaults
    cmiKlantVerwijderen.IsEnabled = False
    cmiSelecteerAlleklanten.IsEnabled = False
    cmiDeselecteerAlleKlanten.IsEnabled = False
    cmiSeparator1.IsEnabled = False
    cmiVerantwoordelijkheden.IsEnabled = False

    'als de lijst leeg is...
    If lvwWPklanten.Items.Count = 0 Then Exit Sub

    Dim iAangevinkt As Integer = 0
    cmiKlantVerwijderen.IsEnabled = True
    ' Counts checked rows across the whole of PMdtMain, not only the rows shown in the list.
    For Each dr As DataRow In PMdtMain.Rows
      If CBool(dr("Aangevinkt")) = True Then
        iAangevinkt += 1
      End If
    Next
    ' Any checked row enables select-all, deselect-all, the separator item and the
    ' responsibilities item together.
    If iAangevinkt > 0 Then
      cmiSelecteerAlleklanten.IsEnabled = True
      cmiDeselecteerAlleKlanten.IsEnabled = True
      cmiSeparator1.IsEnabled = True
      cmiVerantwoordelijkheden.IsEnabled = True
    End If

  End Sub

  Private Sub chk1_Click(sender As Object, e As RoutedEventArgs)
    CountSelectedRecords()
  End Sub

  ''' <summary>
  ''' Checks every row of PMdtMain, silently ignoring errors, then refreshes the count and the
  ''' buttons.
  ''' </summary>
  Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
    Try
      For Each dr As DataRow In PMdtMain.Rows
        dr("Aangevinkt") = True
      Next
    Catch ex As Exception
    End Try
    CountSelectedRecords()

  End Sub

  ''' <summary>
  ''' Unchecks every row of PMdtMain, then refreshes the count and the buttons.
  ''' </summary>
  Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
    Try
      For Each dr As DataRow In PMdtMain.Rows
        dr("Aangevinkt") = False
      Next
    Catch ex As Exception
    End Try
    CountSelectedRecords()

  End Sub

  ''' <summary>
  ''' Shows the list count against the number of rows with Aangevinkt=True. For example, 12 items
  ''' with 3 checked shows "12 klanten in lijst, 3 klanten aangevinkt", and exactly one uses the
  ''' singular text. An empty list disables both buttons and leaves the text as it was.
  ''' </summary>
  Sub CountSelectedRecords()
    If lvwWPklanten.HasItems Then

      Dim iTotaal As Integer = lvwWPklanten.Items.Count
      Dim iYes As Integer = 0

      Try
        ' Select can throw if the column is missing or not boolean. In that case the checked count
        ' stays 0.
        Dim drs() As DataRow = PMdtMain.Select("Aangevinkt=True")
        For Each dr As DataRow In drs
          iYes += 1
        Next
      Catch ex As Exception
      End Try

      If iYes > 0 Then
        cmdDeSelectAll.IsEnabled = True
        If iYes = 1 Then
          txtAantalAangevinkt.Text = iTotaal & " klanten in lijst, 1 klant aangevinkt"
        Else
          txtAantalAangevinkt.Text = iTotaal & " klanten in lijst, " & iYes.ToString & " klanten aangevinkt"
        End If
      Else
        cmdDeSelectAll.IsEnabled = False
        txtAantalAangevinkt.Text = iTotaal & " klanten in lijst, 0 klanten aangevinkt"
      End If
    Else
      cmdSelectAll.IsEnabled = False
      cmdDeSelectAll.IsEnabled = False
    End If

  End Sub

  ''' <summary>
  ''' Fills the add-client popup with clients that are not expired and have no tblGeleideAccControle
  ''' row for the current year minus three or later.
  ''' </summary>
  Private Sub mnuKlantToevoegen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
    '******************************************************************
    ' mnuKlantToevoegen_Click:
    ' Vulling popupscherm voor het toevoegen van een klant (1-op-1).
    ' Alleen klanten toevoegen als ze nog niet op de lijst staan!!!
    '******************************************************************

    Dim dt As DataTable = Nothing
    Dim iJaar As Integer = DateTime.Now.Year

    ' The RIGHT JOIN keeps Klanten rows that have no tblNAW record. Their search code and name are
    ' then null.
    Dim sSQLcombo As String = (" Select Klanten.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam FROM tblNAW RIGHT JOIN Klanten On tblNAW.RelatieID = Klanten.RelatieID" _
          & " WHERE (Vervallen=0) And ((( Klanten.RelatieID) Not In" _
          & " (Select RelatieID FROM tblGeleideAccControle WHERE Jaar>=" & iJaar - 3 & "))) ORDER BY tblNAW.ZoekCode")     'toon enkel klanten die worden ondersteund!
    dt = New DataTable
    _database.GetData(sSQLcombo, dt)

    cmbNieuweKlant.DataContext = dt
    cmbNieuweKlant.SelectedValuePath = dt.Columns("RelatieID").ToString()
    cmbNieuweKlant.SelectedIndex = 0

    ' The popup opens at the mouse pointer. With StaysOpen False, it closes on a click outside it.
    PopupKlanten.Placement = Primitives.PlacementMode.Mouse
    PopupKlanten.IsOpen = True
    PopupKlanten.StaysOpen = False

  End Sub

  ''' <summary>
  ''' Opens KiesRelatieWindow modally and passes this window as parentFormKiesRelaties.
  ''' </summary>
  Private Sub mnuKlantenReeksToevoegen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
    'hier een reeks klanten toevoegen
    Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
    Me.Opacity = 0.8

    Dim poFormKlanten As New KiesRelatieWindow
    poFormKlanten.parentFormKiesRelaties = Me
    Me.ShowInTaskbar = True
    poFormKlanten.ShowDialog()

    Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
  End Sub

  ''' <summary>
  ''' Moves the list selection to the client picked in cmbKlantenKiezer. Any failure leaves the
  ''' selection unchanged.
  ''' </summary>
  Private Sub cmbKlantenKiezer_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor

    Try
      Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantenKiezer), "RelatieID")

      If lvwWPklanten.Items.Count > 0 Then
        PMmisc.SelectDataRowInListView(lvwWPklanten, "RelatieID", iRelatieID.ToString)
        lvwWPklanten.ScrollIntoView(lvwWPklanten.Items.Item(lvwWPklanten.SelectedIndex))
      End If

    Catch ex As Exception
    End Try

    Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
  End Sub

  ''' <summary>
  ''' Synchronises the client picker, the year list and the heading with the selected list row.
  ''' </summary>
  Private Sub lvwWPklanten_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

    Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
    Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "ZoekCode").ToString

    'op klantniveau
    RemoveHandler cmbKlantenKiezer.SelectionChanged, AddressOf cmbKlantenKiezer_SelectionChanged
    cmbKlantenKiezer.Text = sZoekcode
    AddHandler cmbKlantenKiezer.SelectionChanged, AddressOf cmbKlantenKiezer_SelectionChanged

    Me.VulJaarlijstjeGeselecteerdeKlant()
    ' The heading shows the company name from tblNAW for the selected RelatieID.
    lblKlant.Text = "Werkprogramma '" & _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iRelatieID & "").ToString & "' over het jaar"
  End Sub


End Class
