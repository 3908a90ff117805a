' Builds and maintains the instruction tree of the audit-plan window for the selected relation and
' year. VulTreeViewInstructies runs seven queries, swaps their tables into the shared data set
' dsTreeView, and adds a root node for the work-programme responsibles. It then adds one root per
' template, hands each root to PMtvRubrieken.PopulateTreeRubrieken and prunes childless nodes
' afterwards. The right-click handler selects the node under the pointer, so the context-menu
' handler can read that node's Tag through SelectedItem when the menu opens. The context-menu
' handler enables the completion options by editability, user status, licence and a leadsheet
' lookup. All queries depend on the fields pub_iSelectieJaar, pub_iRelatieID and _database.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Partial Public Class AuditPlanWindow
    Inherits Window

    ''' <summary>
    ''' Clears and refills tvWerkinstructiesKlant from the database for pub_iRelatieID and
    ''' pub_iSelectieJaar, honouring the status checkboxes. It finishes by setting a tooltip that
    ''' describes the active filter. Query failures are reported by the outer Catch and
    ''' tree-building failures by the inner one. The responsibles root is built in its own Try,
    ''' whose failures are swallowed.
    ''' </summary>
    Private Sub VulTreeViewInstructies()

        'Treeview vullen met de relatie-gegevens zelf, incl. Verantwoordelijken
        Dim strSql As String
        Dim strWhere As String
        Dim strGroupBy As String
        Dim strOrderBy As String
        ' Each table gets a fixed name because the code below and PopulateTreeRubrieken look the
        ' tables up by name in dsTreeView.
        Dim dtSjablonen As DataTable
        Dim dtRubrieken As DataTable
        Dim dtSubRubrieken As DataTable
        Dim dtSubSubRubrieken As DataTable
        Dim dtSubSubOmschrijving As DataTable
        Dim dtRubriekVerantwoordelijken As DataTable
        Dim dtInstrVerantwoordelijken As DataTable

        ' Collects a readable description of the active filter; it becomes the tree's tooltip at
        ' the end of the method.
        Dim strSample As String = "Huidige lijst toont: " & Environment.NewLine

        Try

            'Treeview legen voor nieuwe vulling
            tvWerkinstructiesKlant.Items.Clear()

            '
            '*** Algemene lijst-gegevens:
            '
            strSql = ""
            strWhere = ""
            strGroupBy = ""
            strOrderBy = ""

            '*** Filters instellen
            If chkWPalles.IsChecked = True Then
                ' Because this is an ElseIf chain, only the first checked box in this order
                ' counts. "Alle" adds no condition, so strWhere stays empty and every status is
                ' shown.
                strSample = strSample & " - Alle instructies, ongeacht status" & Environment.NewLine
            ElseIf chkWPuitvOpen.IsChecked = True Then
                ' Each filter starts with " AND" because it is appended after the fixed WHERE
                ' Jaar/RelatieID clause. The same strWhere is reused for the template, rubric,
                ' subrubric and instruction queries, but not for the work-programme responsibles
                ' query.
                strWhere = strWhere & " AND UitvoerAfgerond=0"
                strSample = strSample & " - Instructies met onafgeronde uitvoering" & Environment.NewLine
            ElseIf chkWPcontrOpen.IsChecked = True Then
                strWhere = strWhere & " AND ControleAfgerond=0"
                strSample = strSample & " - Instructies met onafgeronde controle" & Environment.NewLine
            ElseIf chkWPafwOpen.IsChecked = True Then
                strWhere = strWhere & " AND Afgerond=0"
                strSample = strSample & " - Instructies met onafgeronde afwikkeling" & Environment.NewLine
            ElseIf chkWPafgerond.IsChecked = True Then
                strWhere = strWhere & " AND Afgerond<>0"
                strSample = strSample & " - Afgewikkelde instructies" & Environment.NewLine
            End If

            'SQL-statement bepalen
            Dim strSelect1 As String = " SELECT RubriekSjabloon AS SjabloonID, tblGeleideAccControle.ID AS WPID" &
                                    " FROM tblGeleideAccControle" &
                                    " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID" &
                                    " WHERE Jaar=" & pub_iSelectieJaar &
                                    " AND RelatieID=" & pub_iRelatieID
            If strSelect1 Is Nothing Then
                strSelect1 = ""
            End If
            strGroupBy = " GROUP BY RubriekSjabloon, tblGeleideAccControle.ID"
            strOrderBy = " ORDER BY RubriekSjabloon"
            ' The parts are concatenated as select, filter, group and order, so the status
            ' condition lands before GROUP BY. Moving the filter after the grouping would produce
            ' invalid SQL.
            strSql = strSelect1
            strSql = strSql & strWhere
            strSql = strSql & strGroupBy
            strSql = strSql & strOrderBy

            dtSjablonen = New DataTable("Sjablonen")
            ' Yields one row per template and work-programme ID pair, sorted by template. Each
            ' non-null template later becomes one root node.
            _database.GetData(strSql, dtSjablonen)


            '
            '*** WP-verantwoordelijken vullen vanuit tblGeleideAccControleVerantwoordelijken
            '
            strSql = " SELECT tblGeleideAccControle.ID AS WPID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                     " FROM ((tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                     " LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                     " WHERE tblGeleideAccControleVerantwoordelijken.InstructieID=0" &
                     " AND Jaar=" & pub_iSelectieJaar &
                     " AND RelatieID=" & pub_iRelatieID &
                     " GROUP BY tblGeleideAccControle.ID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblGeleideAccControleVerantwoordelijken.Type"
            ' InstructieID=0 limits the rows to responsibles attached to the work programme itself
            ' rather than to a single instruction. Person columns come via LEFT JOIN, so they can
            ' be empty, and the status filter is deliberately not applied here.
            dtRubriekVerantwoordelijken = New DataTable("WPVerantwoordelijken")
            _database.GetData(strSql, dtRubriekVerantwoordelijken)



            '
            '*** Rubrieken vullen
            '
            Dim strSelect2 As String = " SELECT RubriekSjabloon, CASE WHEN HoofdRubriekId Is NULL OR HoofdRubriekId='' THEN 'Instructies zonder rubriekskoppeling'" &
                                       " ELSE HoofdRubriekId END AS RubriekID," &
                                       " CASE WHEN HoofdRubriekOmschrijving Is NULL OR HoofdRubriekOmschrijving='' THEN '' ELSE HoofdRubriekOmschrijving END AS RubriekOmschrijving" &
                                       " FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID" &
                                       " WHERE Jaar=" & pub_iSelectieJaar &
                                       " AND RelatieID=" & pub_iRelatieID
            If strSelect2 Is Nothing Then
                strSelect2 = ""
            End If
            strGroupBy = " GROUP BY RubriekSjabloon, HoofdRubriekId, HoofdRubriekOmschrijving"
            strOrderBy = " ORDER BY HoofdRubriekId"
            strSql = strSelect2
            strSql = strSql & strWhere
            strSql = strSql & strGroupBy
            strSql = strSql & strOrderBy
            ' Empty or NULL main-rubric IDs are all folded into the literal label "Instructies
            ' zonder rubriekskoppeling". Those instructions therefore share one rubric per
            ' template instead of producing blank rows.
            dtRubrieken = New DataTable("Rubrieken")
            _database.GetData(strSql, dtRubrieken)


            '
            '*** SubRubrieken vullen
            '
            Dim strSelect3 As String = " SELECT RubriekSjabloon, tblGeleideAccControle.ID AS WPID, RelatieID, Jaar," &
                                       " CASE WHEN HoofdRubriekId Is NULL OR HoofdRubriekId='' THEN 'Instructies zonder rubriekskoppeling'" &
                                       " ELSE HoofdRubriekId END AS RubriekID," &
                                       " CASE WHEN HoofdRubriekOmschrijving Is NULL OR HoofdRubriekOmschrijving='' THEN '' ELSE HoofdRubriekOmschrijving END AS RubriekOmschrijving," &
                                       " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                                       " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving" &
                                       " FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID" &
                                       " WHERE Jaar=" & pub_iSelectieJaar &
                                       " AND RelatieID=" & pub_iRelatieID
            If strSelect3 Is Nothing Then
                strSelect3 = ""
            End If
            strGroupBy = " GROUP BY tblGeleideAccControle.ID, RubriekSjabloon, HoofdRubriekId, HoofdRubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, RelatieID, Jaar"
            strOrderBy = " ORDER BY SubRubriekID"
            strSql = strSelect3
            strSql = strSql & strWhere
            strSql = strSql & strGroupBy
            strSql = strSql & strOrderBy
            ' The subrubric description is wrapped in parentheses only when a subrubric ID exists.
            ' For example, ID "A1" with description "Kas" gives " (Kas)", while an empty ID with
            ' "Kas" gives "Kas"; a NULL description becomes "".
            dtSubRubrieken = New DataTable("SubRubrieken")
            _database.GetData(strSql, dtSubRubrieken)


            '
            '*** SubSubRubrieken vullen
            '
            Dim strSelect4 As String = " SELECT tblNAW.Zoekcode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID AS WPID, RubriekSjabloon, IDRubr," &
                                       " CASE WHEN SubRubriekId Is Null THEN '' ELSE SubRubriekId END AS SubRubriekID," &
                                       " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekId Is Null OR SubRubriekId='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving," &
                                       " SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond" &
                                       " FROM ((tblGeleideAccControle" &
                                       " INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                                       " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
                                       " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                                       " WHERE Jaar=" & pub_iSelectieJaar &
                                       " AND tblGeleideAccControle.RelatieID=" & pub_iRelatieID

            If strSelect4 Is Nothing Then
                strSelect4 = ""
            End If
            strGroupBy = " GROUP BY tblNAW.ZoekCode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID, RubriekSjabloon, IDRubr, SubRubriekId, SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond"
            strOrderBy = " ORDER BY SubSubRubriekId"
            strSql = strSelect4
            strSql = strSql & strWhere
            strSql = strSql & strGroupBy
            strSql = strSql & strOrderBy
            ' Adds the status flags UitvoerAfgerond, ControleAfgerond and Afgerond per
            ' instruction. The INNER JOIN on tblNAW drops rows whose RelatieID has no tblNAW
            ' record. The GROUP BY collapses the duplicate rows that the LEFT JOIN to the
            ' responsibles table produces.
            dtSubSubRubrieken = New DataTable("SubSubRubrieken")
            _database.GetData(strSql, dtSubSubRubrieken)



            '
            '*** SubSubRubrieken vullen met strOmschrijving
            '
            Dim strSelect5 As String = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving," &
                                       " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                                       " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving," &
                                       " SubSubRubriekId AS SubSubRubriekID" &
                                       " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                                       " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
                                       " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                                       " WHERE Jaar=" & pub_iSelectieJaar &
                                       " AND tblGeleideAccControle.RelatieID=" & pub_iRelatieID
            ' This query has no GROUP BY or ORDER BY, so the LEFT JOIN to the responsibles table
            ' can return one row per responsible for the same instruction.
            strSql = strSelect5
            strSql = strSql & strWhere
            dtSubSubOmschrijving = New DataTable("SubSubOmschrijving")
            _database.GetData(strSql, dtSubSubOmschrijving)


            '
            '*** Instructie-verantwoordelijken vullen
            '
            Dim strSelect6 As String = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, InstructieID," &
                                       " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                                       " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving," &
                                       " SubSubRubriekId AS SubSubRubriekID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                                       " FROM (((tblGeleideAccControle" &
                             " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) " &
                             " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccContrRubrieken.IDRubr = tblGeleideAccControleVerantwoordelijken.InstructieID)" &
                             " LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                             " WHERE Jaar=" & pub_iSelectieJaar &
                             " AND RelatieID=" & pub_iRelatieID
            ' Instruction-level responsibles are matched on IDRubr = InstructieID. Thanks to the
            ' LEFT JOINs, instructions without a responsible still appear, with empty person
            ' columns.
            strSql = strSelect6
            strSql = strSql & strWhere
            dtInstrVerantwoordelijken = New DataTable("SubSubVerantwoordelijken")
            _database.GetData(strSql, dtInstrVerantwoordelijken)

            ' Tables from the previous fill are removed first, because adding a table whose name
            ' already exists in a DataSet throws an exception.
            While dsTreeView.Tables.Count > 0
                Dim dt As DataTable
                dt = dsTreeView.Tables(0)
                If dsTreeView.Tables.CanRemove(dt) Then
                    dsTreeView.Tables.Remove(dt)
                End If
            End While
            ' All seven tables go into the one data set that is passed to PopulateTreeRubrieken;
            ' each is looked up there by the name given at creation.
            dsTreeView.Tables.Add(dtSjablonen)
            dsTreeView.Tables.Add(dtRubrieken)
            dsTreeView.Tables.Add(dtSubRubrieken)
            dsTreeView.Tables.Add(dtSubSubRubrieken)
            dsTreeView.Tables.Add(dtSubSubOmschrijving)
            dsTreeView.Tables.Add(dtInstrVerantwoordelijken)
            dsTreeView.Tables.Add(dtRubriekVerantwoordelijken)


            Dim i As Integer = 0
            Dim strVerantw As String = ""
            Dim strTagWPVerantwoordelijken As String = ""
            Try
                ' An empty filter selects every row. Descending order on the type lists
                ' "Uitvoerder" before "Controleur" before "Afwikkelaar", since U > C > A
                ' alphabetically, so the header text always follows that order.
                For Each row As DataRow In dsTreeView.Tables("WPVerantwoordelijken").Select("", "Verantwoordelijkheid DESC")
                    i += 1

                    ' Rows with any other type value, including the empty ones from the LEFT
                    ' JOINs, add nothing to the text.
                    If row("Verantwoordelijkheid").ToString() = "Uitvoerder" Then
                        strVerantw = strVerantw & "- Uitvoerder werkprogramma: " & row("PersoneelsId").ToString() & Environment.NewLine
                    ElseIf row("Verantwoordelijkheid").ToString() = "Controleur" Then
                        strVerantw = strVerantw & "- Controleur werkprogramma: " & row("PersoneelsId").ToString() & Environment.NewLine
                    ElseIf row("Verantwoordelijkheid").ToString() = "Afwikkelaar" Then
                        strVerantw = strVerantw & "- Afwikkelaar werkprogramma: " & row("PersoneelsId").ToString() & Environment.NewLine
                    Else
                        'geen Verantwoordelijke
                    End If

                    ' Tag "0" identifies the responsibles node; it survives the final pruning
                    ' because only tags starting with "1" are removed there.
                    strTagWPVerantwoordelijken = "0"
                Next

                'Verantwoordelijken op werkprogramma-niveau in eigen root-node stoppen
                Dim tvWPVerantwoordelijken As New TreeViewItem
                ' An empty text means no recognised responsible was found, so a fixed message is
                ' shown instead. Both branches use the same style and tag "0".
                If strVerantw <> "" Then
                    tvWPVerantwoordelijken.Header = strVerantw.TrimEnd
                    tvWPVerantwoordelijken.Tag = strTagWPVerantwoordelijken
                    Dim s As Style = tvWerkinstructiesKlant.FindResource("PMTreeViewItemRubrieken_WPVerantwoordelijkeStyle")  'Style aan toegevoegde node toekennen
                    tvWPVerantwoordelijken.Style = s
                Else
                    tvWPVerantwoordelijken.Header = "Geen verantwoordelijken op werkprogramma-niveau toegewezen"
                    tvWPVerantwoordelijken.Tag = "0"
                    Dim s As Style = tvWerkinstructiesKlant.FindResource("PMTreeViewItemRubrieken_WPVerantwoordelijkeStyle")  'Style aan toegevoegde node toekennen
                    tvWPVerantwoordelijken.Style = s
                End If
                tvWerkinstructiesKlant.Items.Add(tvWPVerantwoordelijken)

            Catch ex As Exception

            End Try

            'Treeview vullen
            Try

                'Boom vullen
                For Each dr As DataRow In dsTreeView.Tables("Sjablonen").Rows
                    ' Rows without a template are skipped, so each root corresponds to one
                    ' non-null template ID.
                    If dr("SjabloonId") IsNot DBNull.Value Then
                        Dim tviRoot As New TreeViewItem
                        tviRoot.Header = dr("SjabloonID").ToString() 'RubriekSjabloon
                        ' The leading "1" is what the pruning loop below checks to remove template
                        ' roots that end up without children.
                        tviRoot.Tag = "1" 'Node identificatie: Rubriek (zie Tag-document "Tag-document Boom..")
                        tviRoot.IsExpanded = True
                        'Style aan toegevoegde node toekennen
                        Dim s As Style = Me.FindResource("PMTreeViewItemRubrieken_SjabloonStyle")
                        tviRoot.Style = s
                        tvWerkinstructiesKlant.Items.Add(tviRoot)

                        ' PopulateTreeRubrieken fills the levels below tviRoot from dsTreeView for
                        ' this template row. The current user's person ID and status are passed
                        ' on.
                        PMtvRubrieken.PopulateTreeRubrieken(tvWerkinstructiesKlant, dsTreeView, dr, tviRoot, dr("SjabloonID").ToString, True, pub_GebruikerPersoonID, pub_GebruikerStatus)

                    End If
                Next

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '+++++++++++++++++++++++++++++++++++++++ Verwijderen lege elementen ++++++++++++++++++++++++++++++++++++++++++++++++++++++
                DeleteEmptyTreeViewItems()

                Try
                    ' Runs after DeleteEmptyTreeViewItems and removes top-level template roots
                    ' left without children. ToList takes a snapshot first, so items can be
                    ' removed while looping.
                    For Each Item As TreeViewItem In tvWerkinstructiesKlant.Items.Cast(Of TreeViewItem)().ToList()
                        If Not Item.HasItems AndAlso Item.Tag.ToString.Substring(0, 1) = "1" Then
                            tvWerkinstructiesKlant.Items.Remove(Item)
                        End If
                    Next
                Catch ex As Exception

                End Try

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            Catch exTVItems As Exception
                ' Reports failures while building the tree from the loaded tables; database
                ' failures from the queries above end up in the outer Catch instead.
                PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine &
                              "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine &
                              ".NET foutmelding: " & exTVItems.Message, exTVItems.Message, Me)
            End Try

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het vullen van de boomstructuur." & Environment.NewLine & Environment.NewLine &
                      ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Count is zero only when neither the responsibles node nor any template root remains, for
        ' instance after an exception in both blocks.
        If Me.tvWerkinstructiesKlant.Items.Count <> 0 Then   'Count (0 or greater)
            strSample.TrimEnd()
            strSample = strSample & "Gebruik uw rechtermuisknop voor een contextmenu."
            Me.tvWerkinstructiesKlant.ToolTip = strSample
        Else
            Me.tvWerkinstructiesKlant.ToolTip = "Geen resultaten"
        End If

    End Sub
    ''' <summary>
    ''' Removes childless nodes on the two levels below each top-level node, namely the children and
    ''' grandchildren of the roots. After every removal it calls itself to start a fresh pass from
    ''' the top. That fresh pass also catches a parent that became childless through the removal.
    ''' Any exception ends the current pass without a message.
    ''' </summary>
    Private Sub DeleteEmptyTreeViewItems()

        Dim itm As TreeViewItem
        Dim itmSub As TreeViewItem

        Try
            For Each itm In Me.tvWerkinstructiesKlant.Items
                If itm.HasItems Then
                    For Each itmSub In itm.Items
                        If Not itmSub.HasItems Then
                            ' The parent cast works here because itmSub always hangs under a
                            ' top-level TreeViewItem, not directly under the TreeView.
                            Dim par As TreeViewItem = TryCast(itmSub.Parent, TreeViewItem)
                            par.Items.Remove(itmSub)

                            DeleteEmptyTreeViewItems()
                        Else
                            Dim itmSubSub As TreeViewItem
                            For Each itmSubSub In itmSub.Items
                                If Not itmSubSub.HasItems Then
                                    Dim par As TreeViewItem = TryCast(itmSubSub.Parent, TreeViewItem)
                                    par.Items.Remove(itmSubSub)
                                    DeleteEmptyTreeViewItems()
                                End If
                            Next

                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Selects and focuses the node under the mouse on right-click. The ContextMenuOpening handler
    ''' then works on that node through SelectedItem. If no node is found under the pointer, the
    ''' resulting exception is swallowed and the selection stays as it was.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)

        Try
            If Me.tvWerkinstructiesKlant.Items.Count > 0 Then
                Dim pnt As Point = e.GetPosition(Me.tvWerkinstructiesKlant)
                Dim item As New TreeViewItem
                item = PMtvRubrieken.GetTreeViewItem(tvWerkinstructiesKlant, pnt)     'Echte TreeViewItem ophalen (EEN rijtje hoger dan item van naam, dus item.Tag=1)

                item.IsSelected = True
                Dim intTagFirstDigit = item.Tag.ToString().Substring(0, 1)

                item.Focus()


            End If
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Decides whether the context menu opens and how its items look. Setting e.Handled to True
    ''' cancels the menu when the work programme is not editable or nothing is selected. The items
    ''' are taken by position, so indices 0, 1, 2 and 4 must keep matching the order in the XAML
    ''' resource "TreeViewContextMenu".
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' Hier komt de rechtermuisknop i.p.v. de gewone reageren...
        ' Dit contextMenu wordt bij voorkeur via XAML aangeroepen...

        If priv_bWPeditableJN = False Then                                      'Opties in Contextmenu vastleggen (standaard disabled..)
            e.Handled = True
            Exit Sub
        End If

        Dim cm As ContextMenu = Me.FindResource("TreeViewContextMenu")      'Lijst aan subitems defineren: cm hier gevuld uit XAML-gegeven
        Dim miAfrondenU As MenuItem = cm.Items(0)
        Dim miAfrondenC As MenuItem = cm.Items(1)
        Dim miAfrondenA As MenuItem = cm.Items(2)
        Dim miAfrondenW As MenuItem = cm.Items(4)                           'Wachtwoord-optie
        ' The menu is a shared resource that keeps its state between openings, so every option is
        ' enabled first. The checks below then only switch options off again.
        miAfrondenU.IsEnabled = True
        miAfrondenC.IsEnabled = True
        miAfrondenA.IsEnabled = True
        miAfrondenW.IsEnabled = True


        'Tekst afhankelijk maken van het geselecteerde item
        Dim tviSelected As TreeViewItem = Me.tvWerkinstructiesKlant.SelectedItem
        If tviSelected Is Nothing Then
            e.Handled = True
            Exit Sub
        End If
        ' A tag starting with "4" gets single-instruction wording. Every other node type gets
        ' wording for all instructions below it.
        Dim firstTagDigit As String = tviSelected.Tag.ToString().Substring(0, 1)
        If firstTagDigit = "4" Then
            miAfrondenU.Header = "Uitvoering afronden voor deze instructie"
            miAfrondenC.Header = "Controle afronden voor deze instructie"
            miAfrondenA.Header = "Afwikkeling afronden voor deze instructie"
        Else
            miAfrondenU.Header = "Uitvoering afronden voor alle onderliggende instructies"
            miAfrondenC.Header = "Controle afronden voor alle onderliggende instructies"
            miAfrondenA.Header = "Afwikkeling afronden voor alle onderliggende instructies"
        End If

        'Controleren op toegekende verantwoordelijkheden per werkprogramma
        Try

            ' Status "" disables all three completion options. "UV" leaves only Uitvoering
            ' enabled, "CT" leaves Uitvoering and Controle enabled, and any other status keeps all
            ' three enabled.
            If Me.pub_GebruikerStatus = "" Then
                miAfrondenU.IsEnabled = False
                miAfrondenC.IsEnabled = False
                miAfrondenA.IsEnabled = False
            End If

            If Me.pub_GebruikerStatus = "UV" Then
                miAfrondenC.IsEnabled = False
                miAfrondenA.IsEnabled = False
            End If
            If Me.pub_GebruikerStatus = "CT" Then
                miAfrondenA.IsEnabled = False
            End If




            'Nu jaarwerkprogramma-afronding controleren:
            If Me.priv_BBlicentie = False Then     'Jaarwerkprogramma uitgeschakeld voor licentietype (is geen BB-klant)
                ' Without the BB licence, the password option is always off and no leadsheet query
                ' is run.
                miAfrondenW.IsEnabled = False

            Else

                Try

                    Dim strSQL As String
                    Dim SubRubriekCode As String
                    Dim dtLeadsheets As DataTable
                    ' The subrubric code is read from the tag from the fifth character on. A tag
                    ' shorter than four characters throws, and the Catch below then disables the
                    ' option.
                    SubRubriekCode = tviSelected.Tag.ToString().Substring(4)

                    'Leadsheet-relatieve Rubriek geselecteerd?
                    strSQL = " SELECT r.subRubriekID as LeadsheetCode" &
                                " FROM   tblGeleideAccContrRubrieken r, tblGeleideAccControle c, bb_leadsheetsubcodes bb" &
                                " WHERE (c.RelatieID =" & pub_iRelatieID & ")" &
                                " AND  (c.Jaar=" & pub_iSelectieJaar & ")" &
                                " AND    c.ID               = r.ID" &
                                " AND    bb.RubriekSjabloon = r.RubriekSjabloon " &
                                " AND    LTRIM(bb.LeadsheetCode)   = r.subRubriekID" &
                                " AND    LTRIM(bb.LeadsheetCode)   ='" & SubRubriekCode.Trim.Replace("'", "''") & "'"
                    ' Looks for a subrubric of this relation and year whose code matches a
                    ' leadsheet code of the same template in bb_leadsheetsubcodes. Leading spaces
                    ' are stripped on the database side and the code is trimmed here. Single
                    ' quotes are doubled inside the literal.
                    dtLeadsheets = New DataTable
                    _database.GetData(strSQL, dtLeadsheets)
                    ' Any matching row is enough to enable the password option; no match disables
                    ' it.
                    If dtLeadsheets.Rows.Count = 0 Then
                        miAfrondenW.IsEnabled = False     'Optie uitschakelen
                    Else
                        miAfrondenW.IsEnabled = True     'Optie inschakelen
                    End If


                Catch ex As Exception
                    miAfrondenW.IsEnabled = False     'Optie uitschakelen
                End Try

            End If

        Catch ex As Exception
            ' Any failure while checking status or licence leaves all four options disabled rather
            ' than partly enabled.
            miAfrondenU.IsEnabled = False     'Optie uitschakelen
            miAfrondenC.IsEnabled = False     'Optie uitschakelen
            miAfrondenA.IsEnabled = False     'Optie uitschakelen
            miAfrondenW.IsEnabled = False     'Optie uitschakelen
            Exit Sub
        End Try

    End Sub

End Class
