' Copies audit-programme instructions from a chosen template into the programmes that a set of
' ticked clients hold for a chosen year. The template combo drives VulTreeWerkprogramma, which
' loads five grouped views of the template into a DataSet and lets PMtvRubrieken turn them into
' tvWerkprogramma. The year combo drives VulDataTableRelaties, which loads the clients that have a
' programme for that year into PMdtRelaties and binds a filtered copy, PMdtTemp, whose Aangevinkt
' column records the ticks. A right-click selects a tree node, and the context menu, gated by the
' node's level and by CountSelectedRelaties, adds one instruction, one level or the whole template
' to each ticked client, skipping instructions already present and collecting a report in
' sResultaatText. A popup shows one client's current programme, and closing the window refreshes
' the parent window.
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Web.Services.Description
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media

''' <summary>
''' Keeps no copy of the chosen tree node or clients: every menu action reads
''' tvWerkprogramma.SelectedItem and the ticked rows of PMdtTemp at the moment it runs, so what the
''' user sees when clicking is what gets added.
''' </summary>
Public Class InstructiesNaarKlantenreeksWindow
    Inherits Window

    ''' <summary>
    ''' Main database handle, used for combo and list loading, single-value lookups, duplicate
    ''' counts and the INSERT statements.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Second handle on the same connection string; it supplies the data readers, while PMdb
    ''' carries the GetCount and ExecSQL calls that the add methods issue during those readers'
    ''' loops.
    ''' </summary>
    Dim PMdb2 As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Builds the rubric trees from a DataSet and finds the TreeViewItem under a mouse position;
    ''' shared by the template tree and the client popup tree.
    ''' </summary>
    Public PMtvRubrieken As New ClsTreeviewRubrieken
    ''' <summary>
    ''' Unfiltered client list for the selected year; replaced on every year change and used as the
    ''' source that search filtering copies from.
    ''' </summary>
    Dim PMdtRelaties As DataTable = Nothing
    ''' <summary>
    ''' Working copy of PMdtRelaties that carries the filter and the Aangevinkt ticks; the three add
    ''' handlers, the select buttons and CountSelectedRelaties all read this table, so it is Nothing
    ''' until a year has been loaded.
    ''' </summary>
    Dim PMdtTemp As DataTable = Nothing
    ''' <summary>
    ''' Report text shared by one add run: the per-client add methods append lines, the click
    ''' handler prepends a header, shows it and clears it again.
    ''' </summary>
    Dim sResultaatText As String = ""

    ''' <summary>
    ''' Window to refresh when this one closes; the opener has to assign it before the window is
    ''' closed, because the Closing handler calls it unconditionally.
    ''' </summary>
    Public parentFormInstructies As ClientWorkProgramsWindow = Nothing

    ''' <summary>
    ''' Opens both database handles before anything reads data, then fills the template combo, which
    ''' in turn leads to the first tree build.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        tvWerkprogramma.ToolTip = "Lijst met rubrieken, subrubrieken en instructies, gekoppeld aan het hierboven gekozen sjabloon." & Environment.NewLine & Environment.NewLine & "Gebruik uw rechtermuisknop om instructies toe te wijzen aan de rechts geselecteerde klanten."

        ' Runs last because selecting the first template raises SelectionChanged and builds the
        ' tree, which needs PMdb and the window's resources.
        VulComboWerkProgrammaas()
    End Sub

    ''' <summary>
    ''' Fills the year combo once the window has been drawn and resets the wait cursor that may
    ''' still be set from opening the window.
    ''' </summary>
    Private Sub frmInstructiesNaarKlantenreeks_ContentRendered(sender As Object, e As EventArgs)
        Try
            ' Vul het jaarveld
            Dim cbiYear As ComboBoxItem

            cbiYear = New ComboBoxItem
            ' For current year Y the five items become Y-3, Y-2, Y-1, Y and Y+1; all readers
            ' convert Content with CInt(Content.ToString()), so integer and string contents both
            ' work.
            cbiYear.Content = (DateTime.Now.Year - 3)
            cmbJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = (DateTime.Now.Year - 2)
            cmbJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = (DateTime.Now.Year - 1)
            cmbJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            ' This item holds the year as a string while the others hold integers; only its
            ' display and CInt result matter elsewhere.
            cbiYear.Content = DateTime.Now.Year.ToString
            cmbJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = (DateTime.Now.Year + 1)
            cmbJaar.Items.Add(cbiYear)

            ' Index 3 is the current year; selecting it raises SelectionChanged, which
            ' cmbJaar_SelectionChanged answers by loading the client list for that year.
            cmbJaar.SelectedIndex = 3

        Catch ex As Exception

        End Try

        ' Runs even when filling the combo failed, so the cursor never stays on wait after the
        ' window appears.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#Region "Combobox werkprogramma's vullen"
    ''' <summary>
    ''' Loads all template codes in sorted order into cmbWerkprogramma, using the Code column both
    ''' for display and as selected value.
    ''' </summary>
    Private Sub VulComboWerkProgrammaas()
        Dim SQL As String = " SELECT Code FROM tblWerkprogrammaCodes ORDER BY Code"
        Dim dt As New DataTable

        PMdb.GetData(SQL, dt)

        ' With no codes the combo stays unbound, nothing is selected and the template tree is
        ' never built.
        If dt.Rows.Count <> 0 Then
            cmbWerkprogramma.DataContext = dt
            ' DataColumn.ToString returns the column name here, so both paths become "Code".
            cmbWerkprogramma.DisplayMemberPath = dt.Columns("Code").ToString
            cmbWerkprogramma.SelectedValuePath = dt.Columns("Code").ToString
            ' Selecting the first code raises SelectionChanged, which builds the template tree for
            ' it.
            cmbWerkprogramma.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the combo's tooltip with the selected template's description on every mouse move,
    ''' so it always matches the current selection; nothing happens while the combo is empty.
    ''' </summary>
    Private Sub cmbWerkprogramma_MouseMove(sender As Object, e As MouseEventArgs)
        If cmbWerkprogramma.Items.Count > 0 Then
            Dim dr As DataRow = PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma)
            Dim sSjabloonCode As String = PMmisc.GetValueFromSelectedRow(dr, "Code").ToString
            ' The code is passed through SqlTekst so a quote in it cannot end the literal in the
            ' WHERE clause.
            Dim sOmschrijving As String = PMdb.GetValue("Omschrijving", "tblWerkprogrammaCodes", "Code='" & SqlTekst(sSjabloonCode) & "'").ToString

            cmbWerkprogramma.ToolTip = PMfuncties.SplitToolTip(sOmschrijving)
        End If
    End Sub

    ''' <summary>
    ''' Shows a wait cursor for the duration of the tree rebuild, which runs five queries.
    ''' </summary>
    Private Sub cmbWerkprogramma_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        VulTreeWerkprogramma()

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
#End Region

#Region "Werkprogramma's vullen"
    ''' <summary>
    ''' Rebuilds tvWerkprogramma for the selected template code: five queries over tblWerkprogramma
    ''' joined to tblRubrieken, each grouped at a deeper level, go into named DataTables of one
    ''' DataSet that PopulateTreeRubrieken walks.
    ''' </summary>
    Private Sub VulTreeWerkprogramma()
        ' Clearing first keeps nodes from an earlier template from staying in the tree.
        tvWerkprogramma.Items.Clear()

        Dim dr As DataRow = PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma)
        Dim sSjabloonCode As String = PMmisc.GetValueFromSelectedRow(dr, "Code").ToString

        ' One row per distinct RubriekSjabloon; these rows become the top-level nodes.
        Dim SQLstring As String = " SELECT RubriekSjabloon AS SjabloonID FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' GROUP BY RubriekSjabloon ORDER BY RubriekSjabloon"
        Dim dtSjablonen As New DataTable("Sjablonen")
        PMdb.GetData(SQLstring, dtSjablonen)

        ' One row per template and rubric, ordered by RubriekID, for the second tree level.
        SQLstring = " SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving ORDER BY RubriekID"
        Dim dtRubrieken As New DataTable("Rubrieken")
        PMdb.GetData(SQLstring, dtRubrieken)

        ' A subrubric description is wrapped as " (description)" when the row has a SubRubriekID,
        ' and left bare otherwise; NULLs become empty strings. NiveauToevoegenAanAuditPlan later
        ' reads the text inside those parentheses back from the node header.
        SQLstring = " SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving, BBLeadSheetJN, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, BBLeadSheetJN ORDER BY SubRubriekID"
        Dim dtSubRubrieken As New DataTable("SubRubrieken")
        PMdb.GetData(SQLstring, dtSubRubrieken)

        ' Adds SubSubRubriekID to the subrubric grouping, giving one row per instruction number.
        SQLstring = " SELECT RubriekSjabloon, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekID FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' GROUP BY RubriekSjabloon, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID ORDER BY SubSubRubriekID"
        Dim dtSubSubRubrieken As New DataTable("SubSubRubrieken")
        PMdb.GetData(SQLstring, dtSubSubRubrieken)

        ' Ungrouped rows carrying the instruction text (SubSubOmschrijving) for every instruction
        ' of the template.
        SQLstring = " SELECT RubriekSjabloon, SubSubOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekID FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "'"
        Dim dtSubSubOmschrijving As New DataTable("SubSubOmschrijving")
        PMdb.GetData(SQLstring, dtSubSubOmschrijving)

        ' The table names given at construction (Sjablonen, Rubrieken, SubRubrieken,
        ' SubSubRubrieken, SubSubOmschrijving) are the keys by which the tables are looked up
        ' afterwards.
        Dim ds As New DataSet
        ds.Tables.Add(dtSjablonen)
        ds.Tables.Add(dtRubrieken)
        ds.Tables.Add(dtSubRubrieken)
        ds.Tables.Add(dtSubSubRubrieken)
        ds.Tables.Add(dtSubSubOmschrijving)

        ' Maak de relatieconstructie
        Try
            ' Adding the relation also creates a unique constraint on SjabloonID and a foreign key
            ' on RubriekSjabloon; a duplicate template or a rubric row without a matching template
            ' makes Add throw, and the tree is then left empty after the error message.
            ds.Relations.Add("rsSjabloonChild", ds.Tables("Sjablonen").Columns("SjabloonID"), ds.Tables("Rubrieken").Columns("RubriekSjabloon"))
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        ' Vul de treeview en geef de eerste node aan met subitems
        Try
            ' Rows whose SjabloonId is NULL get no node, so their rubrics stay out of the tree.
            For Each rowSjabloon As DataRow In ds.Tables("Sjablonen").Rows
                If Not rowSjabloon.Item("SjabloonId") Is DBNull.Value Then
                    Dim tviSjabloon As New TreeViewItem
                    tviSjabloon.Header = rowSjabloon.Item("SjabloonId").ToString
                    ' The context-menu and add code read the first character of a Tag as the node
                    ' level; "1" marks a template node, whose header is the template value itself.
                    tviSjabloon.Tag = "1"
                    tviSjabloon.IsExpanded = True
                    Dim styleTVIRubriekSjabloon As Style = FindResource("PMTreeViewItemRubrieken_SjabloonStyle")
                    tviSjabloon.Style = styleTVIRubriekSjabloon
                    tvWerkprogramma.Items.Add(tviSjabloon)

                    ' Fills the child levels under this template node from the DataSet tables.
                    PMtvRubrieken.PopulateTreeRubrieken(tvWerkprogramma, ds, rowSjabloon, tviSjabloon, rowSjabloon.Item("SjabloonId").ToString, False, 0, "")
                End If
            Next

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Makes a right-click select the node under the mouse, so the context menu and its handlers,
    ''' which work on SelectedItem, act on that node. A click beside any node raises an exception
    ''' that the empty Catch absorbs, leaving the selection as it was.
    ''' </summary>
    Private Sub tvWerkprogramma_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim posTVW As Point = e.GetPosition(tvWerkprogramma)
            Dim tviClicked As TreeViewItem = New TreeViewItem
            tviClicked = PMtvRubrieken.GetTreeViewItem(tvWerkprogramma, posTVW)
            ' Setting IsSelected is what moves tvWerkprogramma.SelectedItem to the clicked node.
            tviClicked.IsSelected = True
            Dim sItemType As String = tviClicked.Tag.ToString.Substring(0, 1)
            tviClicked.Focus()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables the three add commands from the state at the moment the menu opens: whether any
    ''' client is ticked and which level the selected node has.
    ''' </summary>
    Private Sub tvWerkprogramma_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim tvitem_Current As TreeViewItem = tvWerkprogramma.SelectedItem
        Dim cm_Menu As ContextMenu = FindResource("TreeViewContextMenuWP")
        ' The menu items are taken by position, so their order in the TreeViewContextMenuWP
        ' resource must stay instruction, level, template.
        Dim mnuItemInstructieToevoegen As MenuItem = cm_Menu.Items(0)
        Dim mnuNiveauToevoegen As MenuItem = cm_Menu.Items(1)
        Dim mnuSjabloonToevoegen As MenuItem = cm_Menu.Items(2)

        ' Without a ticked client there is nothing to add to, so all three commands are disabled.
        If CountSelectedRelaties() = 0 Then
            mnuItemInstructieToevoegen.IsEnabled = False
            mnuNiveauToevoegen.IsEnabled = False
            mnuSjabloonToevoegen.IsEnabled = False
            Exit Sub
        Else
            mnuSjabloonToevoegen.IsEnabled = True

            Dim sNiveau As String = ""
            Dim sRubrieknummer As String = ""
            Try
                ' Reads the level from the first Tag character and the last two Tag characters;
                ' when nothing is selected or the Tag is too short, the Catch leaves both empty.
                Dim sTag = tvitem_Current.Tag.ToString
                sNiveau = sTag.Substring(0, 1)
                sRubrieknummer = sTag.Substring(sTag.Length - 2)

            Catch ex As Exception
            End Try


            ' Level 4 nodes allow only the single-instruction command; every other level,
            ' including an empty level from a failed parse, allows only the level command.
            If sNiveau <> "4" Then
                mnuItemInstructieToevoegen.IsEnabled = False
                mnuNiveauToevoegen.IsEnabled = True
            Else
                ' A level 4 Tag ending in "-2" disables both node commands, leaving only the
                ' template command.
                If sRubrieknummer = "-2" Then
                    mnuItemInstructieToevoegen.IsEnabled = False
                    mnuNiveauToevoegen.IsEnabled = False
                Else
                    mnuItemInstructieToevoegen.IsEnabled = True
                    mnuNiveauToevoegen.IsEnabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected level 4 instruction to the programme of every ticked client for the chosen
    ''' year, then shows the collected report.
    ''' </summary>
    Private Sub mnuItemToevoegenWP_Click(sender As Object, e As RoutedEventArgs)
        Dim tvitem_Current As TreeViewItem = Nothing

        Try
            tvitem_Current = tvWerkprogramma.SelectedItem
        Catch ex As Exception
            PMmisc.msgBoxError("Selecteer eerst een instructie (klik op de betreffende ID)!" & Environment.NewLine & Environment.NewLine, "", Me)
            Exit Sub
        End Try

        ' Any answer other than No continues, so closing the question box also proceeds.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt instructies toe te voegen." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then
            sResultaatText = ""
            ' The year is read once, so every client in this run gets the same year.
            Dim iJaar As Integer = CInt(DirectCast(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString())

            Dim frmMB As New frmMsgBox
            frmMB.txtProcedureInfo.Text = "Bezig met toevoegen van instructies..."
            frmMB.txtMsg.Text = "Initiëren..."
            ' DoEvents after Show and after each text change lets the progress window repaint
            ' during the loop.
            frmMB.Show()
            PMmisc.DoEvents()

            Try
                Cursor = Cursors.Wait
                Mouse.OverrideCursor = Cursor

                ' Only ticked rows are visited, in Zoekcode order, which is also the order of the
                ' report lines.
                For Each rowSelRel As DataRow In PMdtTemp.Select("Aangevinkt=True", "Zoekcode")
                    frmMB.txtMsg.Text = "Toevoegen instructie aan werkprogramma van " & rowSelRel.Item("Zoekcode").ToString & "..."
                    PMmisc.DoEvents()

                    Dim iSelectedRelID As Integer = CInt(rowSelRel("RelatieID"))
                    ' Each call appends its own line to sResultaatText.
                    InstructieToevoegenAanAuditPlan(tvitem_Current, iSelectedRelID, rowSelRel.Item("Zoekcode").ToString, iJaar)
                Next

            Catch ex As Exception

            End Try

            ' Reached also after an exception stopped the loop, so the progress window is closed
            ' and the partial report is still shown.
            frmMB.Close()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' The header goes in front, so the report starts with it and lists one line per client
            ' below.
            sResultaatText = "De procedure is afgerond. Zie onderstaand verslag:" & Environment.NewLine & sResultaatText

            PMmisc.msgBoxInfo(sResultaatText & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
            sResultaatText = ""

        End If
    End Sub

    ''' <summary>
    ''' Adds one instruction, identified by the numeric rubric ID in the node's Tag, to one client's
    ''' programme for one year, and appends a result line to sResultaatText. Any exception is
    ''' swallowed, leaving that client without a report line.
    ''' </summary>
    Private Sub InstructieToevoegenAanAuditPlan(tv_item As TreeViewItem, iKlantID As Integer, sZoekcode As String, iJaar As Integer)
        Try
            Dim sTag As String = tv_item.Tag.ToString
            Dim sInstructieID As String = tv_item.Header.ToString

            ' The Tag text from index 4 on is converted implicitly to Long; a shorter or
            ' non-numeric Tag throws into the outer Catch.
            Dim lIdRubr As Long = tv_item.Tag.ToString.Substring(4)

            Dim sQ As String = ""
            Dim iRubrSjabID As String = ""
            Dim iRubrID As String = ""
            Dim sRubrOms As String = ""
            Dim iSubRubrID As String = ""
            Dim sSubRubrOms As String = ""
            Dim iSubSubRubrID As String = ""
            Dim sSubSubOms As String = ""
            Dim SQLstring As String = " SELECT * FROM tblRubrieken WHERE ID=" & lIdRubr & ""
            ' If several rows match, the last one's values remain; if none matches, all fields
            ' keep their empty defaults and the insert below still runs with them.
            Dim dr As Odbc.OdbcDataReader = PMdb2.GetReader(SQLstring)
            Do While dr.Read
                iRubrSjabID = dr.Item("RubriekSjabloon").ToString
                iRubrID = dr.Item("RubriekID").ToString
                sRubrOms = dr.Item("RubriekOmschrijving").ToString
                iSubRubrID = dr.Item("SubRubriekID").ToString
                sSubRubrOms = dr.Item("SubRubriekOmschrijving").ToString
                iSubSubRubrID = dr.Item("SubSubRubriekID").ToString
                sSubSubOms = dr.Item("SubSubOmschrijving").ToString
            Loop
            dr.Close()

            ' Finds the programme ID for this client and year; the client list only holds clients
            ' that have a tblGeleideAccControle row for that year.
            Dim lAccPlan As Integer = PMdb.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iJaar & " AND RelatieID=" & iKlantID)

            ' A programme that already holds this rubric ID gets no second copy; the skip is
            ' reported for this client instead.
            If PMdb.GetCount("IDRubr", "tblGeleideAccContrRubrieken", "ID=" & lAccPlan & " and RubriekID=" & lIdRubr) <> 0 Then
                ' Wel een fout maar deze niet laten weergeven
                Dim sErr = PMdb.GetErrorText(1)
                sResultaatText &= Environment.NewLine & "- Instructie " & iSubSubRubrID & " komt reeds voor in het werkprogramma van " & sZoekcode & " en is dus niet nogmaals toegevoegd."
                Exit Sub
            End If

            ' The instruction text goes into both Instructie and SubSubRubriekOmschrijving; every
            ' text value passes through SqlTekst so quotes are doubled.
            SQLstring = " INSERT INTO tblGeleideAccContrRubrieken (ID, RubriekID, Instructie, HoofdRubriekId, SubRubriekId, SubSubRubriekId, HoofdRubriekOmschrijving, SubRubriekOmschrijving, SubSubRubriekOmschrijving, RubriekSjabloon) VALUES (" & lAccPlan & ", " & lIdRubr & ", '" & SqlTekst(sSubSubOms) & "', '" & SqlTekst(iRubrID.Trim) & "', '" & SqlTekst(iSubRubrID.Trim) & "', '" & SqlTekst(iSubSubRubrID.Trim) & "', '" & SqlTekst(sRubrOms.Trim) & "', '" & SqlTekst(sSubRubrOms.Trim) & "', '" & SqlTekst(sSubSubOms) & "', '" & SqlTekst(iRubrSjabID) & "')"
            PMdb.ExecSQL(SQLstring)

            ' A database error counts as "not added" and its text is placed in the report before
            ' the instruction line.
            If PMdb.ErrorCount > 0 Then
                ' Wel een fout maar deze niet laten weergeven
                Dim sErr = PMdb.GetErrorText(1)
                sResultaatText &= Environment.NewLine & sErr & Environment.NewLine & "- Instructie " & iSubSubRubrID & " is niet toegevoegd."
            Else
                sResultaatText &= Environment.NewLine & "- Instructie " & iSubSubRubrID & " toegevoegd aan het werkprogramma van " & sZoekcode & "."
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds every instruction of the template selected in the combo to each ticked client; unlike
    ''' the node commands it needs no tree selection.
    ''' </summary>
    Private Sub mnuWPToevoegen_Click(sender As Object, e As RoutedEventArgs)
        If PMmisc.msgBoxInfo("De applicatie staat op het punt instructies toe te voegen." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then
            sResultaatText = ""
            ' Haal de werkprogrammacode uit de comboBox
            Dim sSjabloonCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString
            Dim iJaar As Integer = CInt(DirectCast(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString())

            Dim frmMB As New frmMsgBox
            frmMB.txtProcedureInfo.Text = "Bezig met toevoegen van alle instructies uit sjabloon..."
            frmMB.txtMsg.Text = "Initiëren..."
            frmMB.Show()
            PMmisc.DoEvents()


            Try
                Cursor = Cursors.Wait
                Mouse.OverrideCursor = Cursor

                For Each rowSelRel As DataRow In PMdtTemp.Select("Aangevinkt=True", "Zoekcode")
                    frmMB.txtMsg.Text = "Toevoegen instructies uit sjabloon '" & sSjabloonCode & "' aan werkprogramma van " & rowSelRel.Item("Zoekcode").ToString & "..."
                    PMmisc.DoEvents()

                    Dim iSelectedRelID As Integer = CInt(rowSelRel("RelatieID"))
                    SjabloonToevoegenAanAuditPlan(sSjabloonCode, iSelectedRelID, rowSelRel.Item("Zoekcode").ToString, iJaar)
                Next

            Catch ex As Exception

            End Try

            frmMB.Close()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            sResultaatText = "De procedure is afgerond. Zie onderstaand verslag:" & Environment.NewLine & sResultaatText

            PMmisc.msgBoxInfo(sResultaatText & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
            sResultaatText = ""

        End If
    End Sub

    ''' <summary>
    ''' Inserts every tblWerkprogramma row of the template into one client's programme, skipping
    ''' rubric IDs already present, and appends one summary line with the counts to sResultaatText.
    ''' </summary>
    Private Sub SjabloonToevoegenAanAuditPlan(sSjabloonCode As String, iKlantID As Integer, sZoekcode As String, iJaar As Integer)
        Dim iRubrSjabID As Integer = 0
        Dim sRubrSjabloon As String = ""
        Dim iRubrID As String = ""
        Dim sRubrOms As String = ""
        Dim iSubRubrID As String = ""
        Dim sSubRubrOms As String = ""
        Dim iSubSubRubrID As String = ""
        Dim sSubSubOms As String = ""
        Dim iVoegToegenomen As Integer = 0
        Dim iVoegNietToegenomen As Integer = 0

        Try
            ' Programme ID for this client and year, used both in the duplicate check and as the
            ' ID of each inserted row.
            Dim lAccPlan As Integer = PMdb.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iJaar & " AND RelatieID=" & iKlantID)
            Dim SQLstring As String = " SELECT * FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "'"
            ' One reader row per instruction of the template; the inner checks and inserts run on
            ' PMdb while this reader is open.
            Dim dr As Odbc.OdbcDataReader = PMdb2.GetReader(SQLstring)
            Do While dr.Read
                iRubrSjabID = CLng(dr.Item("ID"))
                sRubrSjabloon = dr.Item("RubriekSjabloon").ToString
                iRubrID = dr.Item("RubriekID").ToString
                sRubrOms = dr.Item("RubriekOmschrijving").ToString
                iSubRubrID = dr.Item("SubRubriekID").ToString
                sSubRubrOms = dr.Item("SubRubriekOmschrijving").ToString
                iSubSubRubrID = dr.Item("SubSubRubriekID").ToString
                sSubSubOms = dr.Item("SubSubOmschrijving").ToString

                ' An exception in a check or insert jumps straight to Verslag, so the summary then
                ' reports the counts reached so far and the remaining rows are not processed.
                Try
                    ' Duplicates are matched on programme ID plus rubric ID only, so an
                    ' instruction already present counts as not added.
                    If PMdb.GetCount("IDRubr", "tblGeleideAccContrRubrieken", "ID=" & lAccPlan & " and RubriekID=" & iRubrSjabID) <> 0 Then
                        iVoegNietToegenomen += 1
                    Else
                        SQLstring = " INSERT INTO tblGeleideAccContrRubrieken (ID, RubriekID, Instructie, HoofdRubriekId, SubRubriekId, SubSubRubriekId, HoofdRubriekOmschrijving, SubRubriekOmschrijving, SubSubRubriekOmschrijving, RubriekSjabloon) VALUES (" & lAccPlan & ", " & iRubrSjabID & ", '" & SqlTekst(sSubSubOms) & "', '" & SqlTekst(iRubrID.Trim) & "', '" & SqlTekst(iSubRubrID.Trim) & "', '" & SqlTekst(iSubSubRubrID.Trim) & "', '" & SqlTekst(sRubrOms.Trim) & "', '" & SqlTekst(sSubRubrOms.Trim) & "', '" & SqlTekst(sSubSubOms) & "', '" & SqlTekst(sRubrSjabloon) & "')"
                        PMdb.ExecSQL(SQLstring)

                        If PMdb.ErrorCount > 0 Then
                            ' Wel een fout maar deze niet laten weergeven
                            Dim sErr = PMdb.GetErrorText(1)
                            iVoegNietToegenomen += 1
                        Else
                            iVoegToegenomen += 1
                        End If

                    End If

                Catch ex As Exception
                    ' Geen fout
                    GoTo Verslag
                End Try

            Loop
            dr.Close()

        Catch ex As Exception

        End Try

' Writes one line per client only when something was added or skipped. Example: 3 added and 2
' already present gives the third message; 0 added and 2 present the first; 3 added and 0 present
' the second.
Verslag:
        If iVoegToegenomen <> 0 Or iVoegNietToegenomen <> 0 Then
            If iVoegToegenomen = 0 And iVoegNietToegenomen <> 0 Then
                sResultaatText &= Environment.NewLine & "- Er zijn géén instructie(s) toegevoegd aan het werkprogramma van " & sZoekcode & ". Er is/zijn " & iVoegNietToegenomen & " instructie(s) aangetroffen die reeds in dit werkprogramma voorkomen. Deze zijn dus niet nogmaals toegevoegd."

            ElseIf iVoegToegenomen <> 0 And iVoegNietToegenomen = 0 Then
                sResultaatText &= Environment.NewLine & "- Er is/zijn " & iVoegToegenomen & " instructie(s) toegevoegd aan het werkprogramma van " & sZoekcode & "."

            Else
                sResultaatText &= Environment.NewLine & "- Er is/zijn " & iVoegToegenomen & " instructie(s) toegevoegd aan het werkprogramma van " & sZoekcode & ". Er is/zijn " & iVoegNietToegenomen & " instructie(s) aangetroffen die reeds in het werkprogramma van " & sZoekcode & " voorkomen. Deze zijn dus niet nogmaals toegevoegd."
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds every instruction below the selected level 1, 2 or 3 node to each ticked client,
    ''' passing the combo's template code along.
    ''' </summary>
    Private Sub mnuNiveauToevoegenWP_Click(sender As Object, e As RoutedEventArgs)
        Dim tvitem_Current As TreeViewItem = Nothing

        Try
            tvitem_Current = tvWerkprogramma.SelectedItem
        Catch ex As Exception
            PMmisc.msgBoxError("Selecteer eerst een niveau (klik op de betreffende ID)!" & Environment.NewLine & Environment.NewLine, "", Me)
            Exit Sub
        End Try

        If PMmisc.msgBoxInfo("De applicatie staat op het punt instructies toe te voegen." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then
            sResultaatText = ""
            ' Haal de werkprogrammacode uit de comboBox
            Dim sSjabloonCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString
            Dim iJaar As Integer = CInt(DirectCast(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString())

            Dim frmMB As New frmMsgBox
            frmMB.txtProcedureInfo.Text = "Bezig met toevoegen van instructies..."
            frmMB.txtMsg.Text = "Initiëren..."
            frmMB.Show()
            PMmisc.DoEvents()


            Try
                Cursor = Cursors.Wait
                Mouse.OverrideCursor = Cursor

                For Each rowSelRel As DataRow In PMdtTemp.Select("Aangevinkt=True", "Zoekcode")
                    frmMB.txtMsg.Text = "Toevoegen instructies uit gekozen niveau aan werkprogramma van " & rowSelRel.Item("Zoekcode").ToString & "..."
                    PMmisc.DoEvents()

                    Dim iSelectedRelID As Integer = CInt(rowSelRel("RelatieID"))
                    NiveauToevoegenAanAuditPlan(tvitem_Current, sSjabloonCode, iSelectedRelID, rowSelRel.Item("Zoekcode").ToString, iJaar)
                Next

            Catch ex As Exception

            End Try

            frmMB.Close()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            sResultaatText = "De procedure is afgerond. Zie onderstaand verslag:" & Environment.NewLine & sResultaatText

            PMmisc.msgBoxInfo(sResultaatText & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
            sResultaatText = ""

        End If
    End Sub

    ''' <summary>
    ''' Collects the instructions below one tree node and adds them to one client's programme,
    ''' counting added and skipped rows like SjabloonToevoegenAanAuditPlan. The node level picks the
    ''' WHERE clause: level 1 matches only the template, level 2 also the rubric ID and description,
    ''' level 3 also the subrubric ID and description.
    ''' </summary>
    Private Sub NiveauToevoegenAanAuditPlan(tv_item As TreeViewItem, sSjabloonCode As String, iKlantID As Integer, sZoekcode As String, iJaar As Integer)
        Dim sInstructieID As String = tv_item.Header.ToString
        Dim sTag As String = tv_item.Tag.ToString
        ' The first Tag character gives the level, as written when the tree was built.
        Dim sNiveau As String = sTag.Substring(0, 1)
        Dim sQ As String = ""
        Dim sRubrSjabID As String = ""
        Dim sRubrID As String = ""
        Dim sRubrOms As String = ""
        Dim sSubRubrID As String = ""
        Dim sSubRubrOms As String = ""
        Dim sSubSubRubrID As String = ""
        Dim sSubSubOms As String = ""
        Dim lRubrID As Long = 0
        Dim sRubriekID As String = ""
        Dim sRubriekOmschrijving As String = ""
        Dim sSubRubriekID As String = ""
        Dim sSubRubriekOmschrijving As String = ""
        Dim sSubSubRubriekID As String = ""
        Dim sSubSubOmschrijving As String = ""
        Dim iVoegToegenomen As Integer = 0
        Dim iVoegNietToegenomen As Integer = 0

        Try
            ' Programme ID for this client and year; both the duplicate check and the inserts use
            ' it.
            Dim iAccPlan As Integer = PMdb.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iJaar & " AND RelatieID=" & iKlantID)

            ' A template node's header is the template value itself, so it is used directly as
            ' RubriekSjabloon.
            If sNiveau = "1" Then
                sSubRubrOms = sInstructieID
                sRubrSjabID = sInstructieID
                sQ = " Select * FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' AND RubriekSjabloon='" & SqlTekst(sSubRubrOms) & "'"

            ElseIf sNiveau = "2" Then
                ' An empty ID from the Tag stops the method before any query, so nothing is added
                ' and no line is reported for this client.
                sRubrID = sTag.Substring(4)
                If sRubrID = "" Then
                    Exit Sub
                End If
                Try
                    ' The header is parsed as "ID - description": the text starting two characters
                    ' after the first "-" is taken. For "A - Vaste tallano" this gives "Vaste
                    ' tallano".
                    Dim iNaam As Integer = sInstructieID.IndexOf("-")
                    sRubrOms = sInstructieID.Substring(iNaam + 2)
                Catch ex As Exception
                    sRubrOms = ""
                End Try

                ' The template is taken from the topmost tree node above this one, not from the
                ' combo, because the combo code may hold several templates.
                sRubrSjabID = getSjabloonID(tv_item)

                ' Descriptions are trimmed before comparison, matching the trimmed values stored
                ' on insert.
                sQ = " Select * FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' AND RubriekID='" & SqlTekst(sRubrID) & "' AND RubriekOmschrijving='" & SqlTekst(sRubrOms.Trim) & "' AND RubriekSjabloon='" & SqlTekst(sRubrSjabID) & "'"

            ElseIf sNiveau = "3" Then
                ' The subrubric ID comes from this node's Tag, the rubric ID from its parent's
                ' Tag.
                sSubRubrID = sTag.Substring(4)
                If sSubRubrID = "" Then
                    Exit Sub
                End If
                Try
                    ' The description is the text after the first "(" without its last character,
                    ' the reverse of the " (description)" form built by the queries: "4.1 (Kas)"
                    ' gives "Kas". A header without "(" gives an empty description.
                    Dim iNaam As Integer = sInstructieID.IndexOf("(")
                    If iNaam >= 0 Then
                        sSubRubrOms = sInstructieID.Substring(iNaam + 1)
                        Dim iLengte As Integer = sSubRubrOms.Length
                        sSubRubrOms = sSubRubrOms.Substring(0, iLengte - 1)
                    Else
                        sSubRubrOms = ""
                    End If

                Catch ex As Exception
                    sSubRubrOms = ""
                End Try

                ' The parent node is the rubric level; from its Tag the text after index 4 is
                ' taken as the rubric ID.
                sRubrID = TryCast(tv_item.Parent, TreeViewItem).Tag.ToString.Substring(4)
                If sRubrID = "" Then
                    Exit Sub
                End If

                sRubrSjabID = getSjabloonID(tv_item)

                sQ = " Select * FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID WHERE tblWerkprogramma.Code='" & SqlTekst(sSjabloonCode) & "' AND RubriekID='" & SqlTekst(sRubrID) & "' AND SubRubriekID='" & SqlTekst(sSubRubrID) & "' AND SubRubriekOmschrijving='" & SqlTekst(sSubRubrOms.Trim) & "' AND RubriekSjabloon='" & SqlTekst(sRubrSjabID) & "'"
            End If

            ' Reads every matching row; each one is checked and possibly inserted while the reader
            ' stays open.
            Dim dr As Odbc.OdbcDataReader = PMdb2.GetReader(sQ)
            Do While dr.Read
                lRubrID = dr.Item("ID")
                sRubriekID = dr.Item("RubriekID").ToString
                ' Quotes are removed from the three descriptions here because they go into the
                ' INSERT below without SqlTekst.
                sRubriekOmschrijving = dr.Item("RubriekOmschrijving").ToString.Replace("'", "")
                sSubRubriekID = dr.Item("SubRubriekID").ToString
                sSubRubriekOmschrijving = dr.Item("SubRubriekOmschrijving").ToString.Replace("'", "")
                sSubSubRubriekID = dr.Item("SubSubRubriekID").ToString
                sSubSubOmschrijving = dr.Item("SubSubOmschrijving").ToString.Replace("'", "")

                Try
                    ' Same duplicate rule as the template add: programme ID plus rubric ID.
                    If PMdb.GetCount("IDRubr", "tblGeleideAccContrRubrieken", "ID=" & iAccPlan & " and RubriekID=" & lRubrID) <> 0 Then
                        iVoegNietToegenomen += 1
                    Else
                        ' RubriekSjabloon is stored from the tree-derived template value, not from
                        ' the reader row.
                        sQ = " INSERT INTO tblGeleideAccContrRubrieken (ID, RubriekID, Instructie, HoofdRubriekId, SubRubriekId, SubSubRubriekId, HoofdRubriekOmschrijving, SubRubriekOmschrijving, SubSubRubriekOmschrijving, RubriekSjabloon) VALUES (" & iAccPlan & ", " & lRubrID & ", '" & sSubSubOmschrijving & "', '" & SqlTekst(sRubriekID.Trim) & "', '" & SqlTekst(sSubRubriekID.Trim) & "', '" & SqlTekst(sSubSubRubriekID.Trim) & "', '" & sRubriekOmschrijving.Trim & "', '" & sSubRubriekOmschrijving.Trim & "', '" & sSubSubOmschrijving & "', '" & SqlTekst(sRubrSjabID) & "')"
                        PMdb.ExecSQL(sQ)

                        If PMdb.ErrorCount > 0 Then
                            ' Wel een fout maar deze niet laten weergeven
                            Dim sErr = PMdb.GetErrorText(1)
                            iVoegNietToegenomen += 1
                        Else
                            iVoegToegenomen += 1
                        End If

                    End If

                Catch ex As Exception
                    GoTo Verslag
                End Try

            Loop
            dr.Close()

        Catch ex As Exception

        End Try

' Same three-way summary as in SjabloonToevoegenAanAuditPlan; a client with neither adds nor skips
' gets no line.
Verslag:
        If iVoegToegenomen <> 0 Or iVoegNietToegenomen <> 0 Then
            If iVoegToegenomen = 0 And iVoegNietToegenomen <> 0 Then
                sResultaatText &= Environment.NewLine & "- Er zijn géén instructie(s) toegevoegd aan het werkprogramma van " & sZoekcode & ". Er is/zijn " & iVoegNietToegenomen & " instructie(s) aangetroffen die reeds in dit werkprogramma voorkomen. Deze zijn dus niet nogmaals toegevoegd."

            ElseIf iVoegToegenomen <> 0 And iVoegNietToegenomen = 0 Then
                sResultaatText &= Environment.NewLine & "- Er is/zijn " & iVoegToegenomen & " instructie(s) toegevoegd aan het werkprogramma van " & sZoekcode & "."

            Else
                sResultaatText &= Environment.NewLine & "- Er is/zijn " & iVoegToegenomen & " instructie(s) toegevoegd aan het werkprogramma van " & sZoekcode & ". Er is/zijn " & iVoegNietToegenomen & " instructie(s) aangetroffen die reeds in het werkprogramma van " & sZoekcode & " voorkomen. Deze zijn dus niet nogmaals toegevoegd."
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the header of the topmost TreeViewItem above the given item, which is the template
    ''' node.
    ''' </summary>
    Private Function getSjabloonID(tvi As TreeViewItem) As String
        Dim sSjabloonID As String = ""
        If Not tvi Is Nothing Then
            Try
                ' Each step moves one level up and keeps that header. Moving past the top item
                ' throws, the Catch ends the loop, and the last header assigned is returned; a
                ' top-level item therefore yields an empty string.
                Do Until tvi Is Nothing
                    tvi = tvi.Parent
                    sSjabloonID = tvi.Header.ToString
                Loop
            Catch ex As Exception
            End Try
        End If
        Return sSjabloonID
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a SQL string literal: "O'Brien" becomes
    ''' "O''Brien"; Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlTekst(ByVal sWaarde As String) As String
        If sWaarde Is Nothing Then
            Return ""
        End If
        Return sWaarde.Replace("'", "''")
    End Function

    ''' <summary>
    ''' A new year means a different client set, so the list is reloaded and all ticks are dropped.
    ''' </summary>
    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulDataTableRelaties()
    End Sub

    ''' <summary>
    ''' Loads the active clients (Vervallen=0) that have a programme for the selected year, with
    ''' lookup texts for the list and the search filter.
    ''' </summary>
    Private Sub VulDataTableRelaties()
        Dim iJaar As Integer = CInt(DirectCast(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString())
        Dim sSQL As String = ""

        ' 'False' AS Aangevinkt gives every client an unticked tick column; missing group, legal
        ' form and branch texts become "-" so the LIKE filter always has a value to test.
        sSQL = " SELECT 'False' AS Aangevinkt, tblEntiteiten.Entiteit, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN tblGroepen.Groepsnaam Is Not Null THEN tblGroepen.Groepsnaam ELSE '-' END AS GroepsNaam, Klanten.KlantNr, Klanten.IsParticulier, CASE WHEN tblRechtsvormen.Rechtsvorm Is Not Null THEN tblRechtsvormen.Rechtsvorm ELSE '-' END AS Rechtsvorm, CASE WHEN tblBranches.Branche Is Not Null THEN tblBranches.Branche ELSE '-' END AS Branche, CASE WHEN tblBrancheHoofd.BrancheHoofd Is Not Null THEN tblBrancheHoofd.BrancheHoofd ELSE '-' END AS BrancheHoofd, tblNAW_1.BedrijfsNaam AS Inspectie, tblNAW_2.BedrijfsNaam AS KvK FROM ((((((tblEntiteiten INNER JOIN (Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) ON tblEntiteiten.ID = tblNAW.Entiteit) LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID) LEFT JOIN tblBranches ON Klanten.Branche = tblBranches.BranchID) LEFT JOIN tblBrancheHoofd ON tblBranches.HoofdBranche = tblBrancheHoofd.BrancheHoofdID) LEFT JOIN tblNAW AS tblNAW_1 ON Klanten.GekoppeldeInspectieID = tblNAW_1.RelatieID) LEFT JOIN tblNAW AS tblNAW_2 ON Klanten.GekoppeldeKvKID = tblNAW_2.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID WHERE (Vervallen=0) AND ((( Klanten.RelatieID) In (SELECT RelatieID FROM tblGeleideAccControle WHERE Jaar=" & iJaar & ")))"

        PMdtRelaties = New DataTable

        PMdb.GetData(sSQL, PMdtRelaties)

        ' The list is bound to a copy, so ticks live in PMdtTemp and PMdtRelaties stays the clean
        ' source for later filtering.
        PMdtTemp = New DataTable
        PMdtTemp = PMdtRelaties.Copy

        PMdtTemp.DefaultView.RowFilter = ""
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"
        lvwMatches.DataContext = PMdtTemp.DefaultView
        ' The label is reset to match the freshly unticked copy without calling
        ' CountSelectedRelaties.
        txtCountSelected.Text = "Geen relaties geselecteerd"
        txtZoekTekst.Focus()

    End Sub
    ''' <summary>
    ''' Opens the client information dialog for the selected list row; nothing opens when no
    ''' Zoekcode is found.
    ''' </summary>
    Private Sub mnuKlantenInfo_Click(sender As Object, e As RoutedEventArgs)
        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "Zoekcode").ToString
        If sZoekcode <> "" Then
            Dim GegevensScherm As New BRANODEX.frmRelatieInfo
            GegevensScherm.pub_sZoekcode = sZoekcode
            GegevensScherm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the popup at the mouse position and fills its tree with the selected client's current
    ''' programme.
    ''' </summary>
    Private Sub mnuWP_Click(sender As Object, e As RoutedEventArgs)
        PopupWPKlant.Placement = Primitives.PlacementMode.Mouse
        PopupWPKlant.IsOpen = True
        ' With StaysOpen off, a click outside the popup closes it.
        PopupWPKlant.StaysOpen = False
        Vul_tvWPKlant()
    End Sub

    ''' <summary>
    ''' Builds tvWerkprogrammaKlant from the programme the selected client already has for the
    ''' chosen year, using the same DataSet layout as the template tree plus a table of responsible
    ''' staff.
    ''' </summary>
    Sub Vul_tvWPKlant()
        Dim iJaar As Integer = CInt(DirectCast(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString())
        Dim iKlantID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "RelatieID"))
        tvWerkprogrammaKlant.Items.Clear()

        ' One row per template present in the client's programme; these become the top-level
        ' nodes.
        Dim SQLstring As String = " SELECT RubriekSjabloon AS SjabloonID FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & " GROUP BY RubriekSjabloon, RubriekSjabloon ORDER BY RubriekSjabloon"
        Dim dtSjablonen As New DataTable("Sjablonen")
        PMdb.GetData(SQLstring, dtSjablonen)

        ' Instructions stored without a main rubric ID are grouped under the rubric "Instructies
        ' zonder rubriekskoppeling" instead of an empty ID.
        SQLstring = " SELECT RubriekSjabloon, CASE WHEN HoofdRubriekId Is NULL OR HoofdRubriekId='' THEN 'Instructies zonder rubriekskoppeling' ELSE HoofdRubriekId END AS RubriekID, CASE WHEN HoofdRubriekOmschrijving Is NULL OR HoofdRubriekOmschrijving='' THEN '' ELSE HoofdRubriekOmschrijving END AS RubriekOmschrijving FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & " GROUP BY RubriekSjabloon, HoofdRubriekId, HoofdRubriekOmschrijving ORDER BY HoofdRubriekId"
        Dim dtRubrieken As New DataTable("Rubrieken")
        PMdb.GetData(SQLstring, dtRubrieken)

        SQLstring = " SELECT RubriekSjabloon, CASE WHEN HoofdRubriekId Is NULL OR HoofdRubriekId='' THEN 'Instructies zonder rubriekskoppeling' ELSE HoofdRubriekId END AS RubriekID, RelatieID, Jaar, CASE WHEN HoofdRubriekOmschrijving Is NULL OR HoofdRubriekOmschrijving='' THEN '' ELSE HoofdRubriekOmschrijving END AS RubriekOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & " GROUP BY RubriekSjabloon, HoofdRubriekId, HoofdRubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, RelatieID, Jaar ORDER BY SubRubriekID"
        Dim dtSubRubrieken As New DataTable("SubRubrieken")
        PMdb.GetData(SQLstring, dtSubRubrieken)

        ' Adds the completion columns UitvoerAfgerond, ControleAfgerond and Afgerond next to each
        ' instruction number.
        SQLstring = " SELECT tblNAW.Zoekcode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID AS WPID, RubriekSjabloon, IDRubr, CASE WHEN SubRubriekId Is Null THEN '' ELSE SubRubriekId END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekId Is Null OR SubRubriekId='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID) INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID WHERE Jaar=" & iJaar & " AND tblGeleideAccControle.RelatieID=" & iKlantID & " GROUP BY tblNAW.ZoekCode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID, RubriekSjabloon, IDRubr, SubRubriekId, SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond ORDER BY SubSubRubriekId"
        Dim dtSubSubRubrieken As New DataTable("SubSubRubrieken")
        PMdb.GetData(SQLstring, dtSubSubRubrieken)

        SQLstring = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & ""
        Dim dtSubSubOmschrijving As New DataTable("SubSubOmschrijving")
        PMdb.GetData(SQLstring, dtSubSubOmschrijving)

        ' Left joins keep instructions without a responsible person; an instruction with several
        ' responsible entries appears once per entry.
        SQLstring = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, InstructieID, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid FROM (((tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)  LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccContrRubrieken.IDRubr = tblGeleideAccControleVerantwoordelijken.InstructieID) LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID) WHERE Jaar=" & iJaar & " AND RelatieID=" & iKlantID & ""
        Dim dtSubSubVerantwoordelijken As New DataTable("SubSubVerantwoordelijken")
        PMdb.GetData(SQLstring, dtSubSubVerantwoordelijken)

        Dim ds As New DataSet
        ds.Tables.Add(dtSjablonen)
        ds.Tables.Add(dtRubrieken)
        ds.Tables.Add(dtSubRubrieken)
        ds.Tables.Add(dtSubSubRubrieken)
        ds.Tables.Add(dtSubSubOmschrijving)
        ds.Tables.Add(dtSubSubVerantwoordelijken)

        ' Maak de relatieconstructie
        Try
            ' Same relation and constraint rules as in the template tree: unique template values
            ' and no orphan rubric rows.
            ds.Relations.Add("rsSjabloonChild", ds.Tables("Sjablonen").Columns("SjabloonID"), ds.Tables("Rubrieken").Columns("RubriekSjabloon"))
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        ' Vul de treeview en geef de eerste node aan met subitems
        Try
            For Each rowSjabloon As DataRow In ds.Tables("Sjablonen").Rows
                If Not rowSjabloon.Item("SjabloonId") Is DBNull.Value Then
                    Dim tviSjabloon As New TreeViewItem
                    tviSjabloon.Header = rowSjabloon.Item("SjabloonId").ToString
                    tviSjabloon.Tag = "1"
                    tviSjabloon.IsExpanded = True
                    Dim styleTVIRubriekSjabloon As Style = FindResource("PMTreeViewItemRubrieken_SjabloonStyle")
                    tviSjabloon.Style = styleTVIRubriekSjabloon
                    tvWerkprogrammaKlant.Items.Add(tviSjabloon)

                    PMtvRubrieken.PopulateTreeRubrieken(tvWerkprogrammaKlant, ds, rowSjabloon, tviSjabloon, rowSjabloon.Item("SjabloonId").ToString, False, 0, "")
                End If
            Next

            ' Runs after the tree is filled, so an error while building nodes leaves the label as
            ' it was.
            lblKlant.Text = "Huidig werkprogramma van '" & PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iKlantID).ToString & "' over het jaar " & iJaar.ToString

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Suppresses the list's context menu when the list is empty or when reading the RelatieID of
    ''' the selected row throws.
    ''' </summary>
    Private Sub lvwMatches_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        If lvwMatches.HasItems = False Then
            e.Handled = True
        End If
        Try
            Dim iKlantID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "RelatieID"))
        Catch ex As Exception
            e.Handled = True
        End Try
    End Sub

    Private Sub lvwMatches_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

    End Sub

    ''' <summary>
    ''' Switching search mode unbinds the list and reruns the filter on the current text with the
    ''' new mode.
    ''' </summary>
    Private Sub optLiRe_Click(sender As Object, e As RoutedEventArgs)
        lvwMatches.DataContext = Nothing
        txtZoekTekst.Focus()
        txtZoekTekst.SelectAll()
        ' Called directly with Nothing arguments, which the handler does not read.
        txtZoekTekst_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Filters the client list on the search text over ten columns, rebinds it and highlights the
    ''' matching text in the visible rows.
    ''' </summary>
    Private Sub txtZoekTekst_TextChanged(sender As Object, e As TextChangedEventArgs)
        Dim sZoekFilter As String = ""
        ' With blank text the list is bound to the unfiltered PMdtRelaties view and the method
        ' returns before PMdtTemp is recopied.
        If txtZoekTekst.Text.Trim = "" Then
            PMdtRelaties.DefaultView.Sort = "Zoekcode ASC"
            lvwMatches.DataContext = PMdtRelaties.DefaultView
            Exit Sub
        End If

        ' Quotes are doubled for the filter literal, and [, ], * and % are wrapped in brackets so
        ' the DataView LIKE treats them as text: "50%" becomes "50[%]".
        Dim sZoekTekst As String = Regex.Replace(txtZoekTekst.Text.Trim.Replace("'", "''"), "[\[\]*%]", "[$0]")

        ' optLiRe matches values starting with the text, optOveral values containing it; with
        ' neither checked the filter stays empty and all rows show.
        If optLiRe.IsChecked Then
            sZoekFilter = "(Zoekcode LIKE '" & sZoekTekst & "%') OR (BedrijfsNaam LIKE '" & sZoekTekst & "%') OR (KlantNr LIKE '" & sZoekTekst & "%') OR (Entiteit LIKE '" & sZoekTekst & "%') OR (GroepsNaam LIKE '" & sZoekTekst & "%') OR (Rechtsvorm LIKE '" & sZoekTekst & "%') OR (Branche LIKE '" & sZoekTekst & "%') OR (BrancheHoofd LIKE '" & sZoekTekst & "%') OR (Inspectie LIKE '" & sZoekTekst & "%') OR (KvK LIKE '" & sZoekTekst & "%')"
        ElseIf optOveral.IsChecked Then
            sZoekFilter = "(Zoekcode LIKE '%" & sZoekTekst & "%') OR (BedrijfsNaam LIKE '%" & sZoekTekst & "%') OR (KlantNr LIKE '%" & sZoekTekst & "%') OR (Entiteit LIKE '%" & sZoekTekst & "%') OR (GroepsNaam LIKE '%" & sZoekTekst & "%') OR (Rechtsvorm LIKE '%" & sZoekTekst & "%') OR (Branche LIKE '%" & sZoekTekst & "%') OR (BrancheHoofd LIKE '%" & sZoekTekst & "%') OR (Inspectie LIKE '%" & sZoekTekst & "%') OR (KvK LIKE '%" & sZoekTekst & "%')"
        End If

        ' Recopying from PMdtRelaties discards every tick set so far, which is why the count label
        ' is reset below.
        PMdtTemp = New DataTable
        PMdtTemp = PMdtRelaties.Copy
        PMdtTemp.DefaultView.RowFilter = sZoekFilter
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"
        lvwMatches.DataContext = PMdtTemp.DefaultView

        ' DoEvents runs before the walk, which only reaches rows the ListView has already placed
        ' in its visual tree.
        PMmisc.DoEvents()

        FindListViewItem(lvwMatches)
        txtCountSelected.Text = "Geen relaties geselecteerd"

    End Sub

    ''' <summary>
    ''' Walks the visual tree below obj depth first and passes the ListViewItems it meets to
    ''' HighlightText.
    ''' </summary>
    Sub FindListViewItem(ByVal obj As DependencyObject)
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1
            Dim itx As ListViewItem = TryCast(obj, ListViewItem)
            If Not itx Is Nothing Then
                HighlightText(itx)
            End If
            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
        Next
    End Sub

    ''' <summary>
    ''' Rebuilt from the current search text on every TextBlock that HighlightText reaches.
    ''' </summary>
    Dim zoekRegex As Regex
    ''' <summary>
    ''' Descends from the given element to its TextBlocks and rebuilds each one's inlines so every
    ''' occurrence of the search text shows in dark red.
    ''' </summary>
    Private Sub HighlightText(ByVal itx As Object)
        If Not itx Is Nothing Then
            If TypeOf itx Is TextBlock Then
                ' The text is escaped so it matches literally, and wrapped in a capture group so
                ' Split keeps the matched pieces.
                zoekRegex = New Regex("(" & Regex.Escape(txtZoekTekst.Text.Trim) & ")", RegexOptions.IgnoreCase)
                Dim tb As TextBlock = TryCast(itx, TextBlock)
                If (txtZoekTekst.Text.Length = 0) Then
                    Dim s As String = tb.Text
                    tb.Inlines.Clear()
                    tb.Inlines.Add(s)
                Else
                    ' For search "ab" and text "Abcab", Split gives "", "Ab", "c", "ab", ""; with
                    ' IgnoreCase both "Ab" and "ab" match and become red Runs, the rest plain
                    ' text.
                    Dim parts As String() = zoekRegex.Split(tb.Text)
                    tb.Inlines.Clear()
                    For Each s As String In parts
                        If zoekRegex.Match(s).Success Then
                            Dim r As New Run(s)
                            r.Foreground = Brushes.DarkRed
                            tb.Inlines.Add(r)
                        Else
                            tb.Inlines.Add(s)
                        End If
                    Next
                End If
            Else
                ' Any other element is searched through all its visual children.
                For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
                Next
            End If
        End If
    End Sub

    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Refreshes the selected-count label after a tick changes.
    ''' </summary>
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        CountSelectedRelaties()
    End Sub

    ''' <summary>
    ''' Ticks every row of PMdtTemp that passes the current search filter, rebuilt here the same way
    ''' as in txtZoekTekst_TextChanged, so rows hidden by the search are not ticked.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim sZoekFilter As String = ""
            Dim sZoekTekst As String = Regex.Replace(txtZoekTekst.Text.Trim.Replace("'", "''"), "[\[\]*%]", "[$0]")

            If optLiRe.IsChecked Then
                sZoekFilter = "(Zoekcode LIKE '" & sZoekTekst & "%') OR (BedrijfsNaam LIKE '" & sZoekTekst & "%') OR (KlantNr LIKE '" & sZoekTekst & "%') OR (Entiteit LIKE '" & sZoekTekst & "%') OR (GroepsNaam LIKE '" & sZoekTekst & "%') OR (Rechtsvorm LIKE '" & sZoekTekst & "%') OR (Branche LIKE '" & sZoekTekst & "%') OR (BrancheHoofd LIKE '" & sZoekTekst & "%') OR (Inspectie LIKE '" & sZoekTekst & "%') OR (KvK LIKE '" & sZoekTekst & "%')"
            ElseIf optOveral.IsChecked Then
                sZoekFilter = "(Zoekcode LIKE '%" & sZoekTekst & "%') OR (BedrijfsNaam LIKE '%" & sZoekTekst & "%') OR (KlantNr LIKE '%" & sZoekTekst & "%') OR (Entiteit LIKE '%" & sZoekTekst & "%') OR (GroepsNaam LIKE '%" & sZoekTekst & "%') OR (Rechtsvorm LIKE '%" & sZoekTekst & "%') OR (Branche LIKE '%" & sZoekTekst & "%') OR (BrancheHoofd LIKE '%" & sZoekTekst & "%') OR (Inspectie LIKE '%" & sZoekTekst & "%') OR (KvK LIKE '%" & sZoekTekst & "%')"
            End If

            ' With blank search text the prefix mode becomes LIKE '%', which matches every
            ' non-NULL value, so all rows are ticked.
            For Each rowTemp As DataRow In PMdtTemp.Select(sZoekFilter)
                rowTemp.Item("Aangevinkt") = True
            Next


        Catch ex As Exception

        End Try
        CountSelectedRelaties()

    End Sub

    ''' <summary>
    ''' Unticks every row of PMdtTemp, including rows the current filter hides.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' An empty filter makes Select return all rows.
            For Each rowTemp As DataRow In PMdtTemp.Select("")
                rowTemp.Item("Aangevinkt") = False
            Next

        Catch ex As Exception

        End Try
        CountSelectedRelaties()

    End Sub

    ''' <summary>
    ''' Counts ticked rows in PMdtTemp, writes the count to txtCountSelected and returns it for the
    ''' context-menu gating. While PMdtTemp is still Nothing the Catch leaves the count at 0.
    ''' </summary>
    Private Function CountSelectedRelaties() As Integer
        Dim sInfo As String = ""
        Dim iCount As Integer

        Try
            For Each rowTemp As DataRow In PMdtTemp.Select
                ' CBool accepts both the initial "False" text from the query and the Boolean
                ' values written by the select buttons.
                If CBool(rowTemp.Item("Aangevinkt")) = True Then
                    iCount += 1
                End If
            Next
        Catch ex As Exception

        End Try

        ' 0 gives "Geen relaties geselecteerd", 1 the singular text, 2 or more "n relaties
        ' geselecteerd".
        If iCount = 0 Then
            sInfo &= "Geen relaties geselecteerd"
        ElseIf iCount > 1 Then
            sInfo &= iCount.ToString & " relaties geselecteerd"
        Else
            sInfo &= "1 relatie geselecteerd"
        End If

        txtCountSelected.Text = sInfo

        Return iCount
    End Function

    ''' <summary>
    ''' Refreshes the parent's client instruction tree so instructions added here show there, and
    ''' restores the parent's opacity.
    ''' </summary>
    Private Sub frmInstructiesNaarKlantenreeks_Closing(sender As Object, e As CancelEventArgs)
        parentFormInstructies.Vul_tvWerkinstructiesKlant()
        parentFormInstructies.Opacity = 1
    End Sub
End Class
