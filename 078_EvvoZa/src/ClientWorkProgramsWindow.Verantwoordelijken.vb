' Adds and removes responsible people for client work programmes and for single instructions
' within them, with the role taken from whichever of three option buttons is checked. Each path
' reads the year from cmbJaren and the RelatieID from the selected row in lvwWPklanten, then uses
' that pair to look up the tblGeleideAccControle ID, which becomes the WPID of rows in
' tblGeleideAccControleVerantwoordelijken. For instructions, the context menu's headers are set on
' opening, the add item fills cmbNieuweInstructieVerantwoordelijke with eligible staff, and a
' selection in that combo inserts the row and rebuilds the instruction's child node in
' tvWerkinstructiesKlant. Each write sets parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd when
' the edited relation matches parentFormAuditPlanRelatieIDOpenstaandWP, and then refreshes the
' matching list.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.Data

Partial Public Class ClientWorkProgramsWindow
    Inherits Window


    ''' <summary>
    ''' Runs when a person is picked for the whole work programme. The year, relation and person are
    ''' resolved first, and the role is taken from the option buttons. The write itself is left to
    ''' UitvoerenQueryVerantwoordelijkeToevoegen.
    ''' </summary>
    Private Sub cmbNieuweWPVerantwoordelijke_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Dim iKJaar As Integer = 0
        Dim iNewRelatieID As Integer
        Try
            ' If there is no client row or no year, the Catch leaves silently before the wait
            ' cursor is set, so no cursor reset is needed on that path.
            iNewRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
            ' The combo item's text is converted implicitly to Integer. Text that is not numeric
            ' throws an InvalidCastException, which the Catch below handles.
            iKJaar = CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString

        Catch ex As Exception

            Exit Sub
        End Try

        ' Mouse.OverrideCursor is given the wait cursor that was just set, so it applies across
        ' the whole application. Every later exit must set it back to Nothing.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Dim iAuditPID As Integer = 0
        Dim iPersoonID As Integer = 0
        Dim sTypeVerantwoordelijke As String = ""
        Try
            ' The year and relation select a single tblGeleideAccControle row. Its ID is the WPID
            ' that the responsibles table joins on in the queries further down.
            iAuditPID = _database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iKJaar & " AND RelatieID=" & iNewRelatieID & "")
            ' After this point the cursor has been changed, so this Catch resets both cursor
            ' settings before it leaves.
            iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweWPVerantwoordelijke), "PersoonID")
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            Exit Sub
        End Try
        ' The checks run in this order: Uitvoerder, then Controleur, then Afwikkelaar. If none of
        ' the three buttons is checked, the type keeps its initial value when it is passed on.
        If optUitvoerders.IsChecked = True Then
            sTypeVerantwoordelijke = "Uitvoerder"
        Else
            If optControleurs.IsChecked = True Then
                sTypeVerantwoordelijke = "Controleur"
            Else
                If optAfwikkelaars.IsChecked = True Then
                    sTypeVerantwoordelijke = "Afwikkelaar"
                End If
            End If
        End If

        ' The work-programme ID, the person and the role string go to the shared write helper. The
        ' instruction path below builds its INSERT inline instead.
        UitvoerenQueryVerantwoordelijkeToevoegen(iAuditPID, iPersoonID, sTypeVerantwoordelijke)

        ' Clearing the selection raises SelectionChanged again, which re-enters this handler with
        ' nothing selected. The instruction combo avoids this by detaching its handler first.
        cmbNieuweWPVerantwoordelijke.SelectedIndex = -1
        cmbNieuweWPVerantwoordelijke.IsEnabled = False

        ' Vang het meest recent gewijzigde werkprogramma op
        If iNewRelatieID = parentFormAuditPlanRelatieIDOpenstaandWP Then
            ' The flag is only set here and is never cleared, so the parent can see that its open
            ' work programme was changed.
            parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
        End If

        ' The list is rebuilt after the write so that it shows the added person.
        VulLijstGekozenVerantwoordelijken()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' This is the removal counterpart of the WP combo handler. It takes the person from the row
    ''' selected in lvwVerantwoordelijken rather than from a combo, and it resets no combo
    ''' afterwards.
    ''' </summary>
    Private Sub mnuVerantwoordelijkeVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        Dim iKJaar As Integer = 0
        Dim iNewRelatieID As Integer
        Try
            iNewRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
            iKJaar = CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString

        Catch ex As Exception

            Exit Sub
        End Try

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Dim iAuditPID As Integer = 0
        Dim iPersoonID As Integer = 0
        Dim sTypeVerantwoordelijke As String = ""
        Try
            iAuditPID = _database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iKJaar & " AND RelatieID=" & iNewRelatieID & "")
            ' If no responsible is selected in the list, reading PersoonID throws. The Catch then
            ' restores the cursor and leaves without deleting anything.
            iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerantwoordelijken), "PersoonID")
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            Exit Sub
        End Try
        If optUitvoerders.IsChecked = True Then
            sTypeVerantwoordelijke = "Uitvoerder"
        Else
            If optControleurs.IsChecked = True Then
                sTypeVerantwoordelijke = "Controleur"
            Else
                If optAfwikkelaars.IsChecked = True Then
                    sTypeVerantwoordelijke = "Afwikkelaar"
                End If
            End If
        End If

        ' The row to remove is identified by work-programme ID, person and role together, so the
        ' same person can keep other roles.
        UitvoerenQueryVerantwoordelijkeVerwijderen(iAuditPID, iPersoonID, sTypeVerantwoordelijke)

        ' Vang het meest recent gewijzigde werkprogramma op
        If iNewRelatieID = parentFormAuditPlanRelatieIDOpenstaandWP Then
            parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
        End If

        VulLijstGekozenVerantwoordelijken()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Only the instruction responsibles list is rebuilt. The work-programme level lists are not
    ''' touched.
    ''' </summary>
    Private Sub optUitvoerdersInstructie_Click(sender As Object, e As RoutedEventArgs)
        ' Als er een andere functievoorkeur wordt gekozen, dan wordt de dataset opnieuw opgebouwd op basis van deze functies
        VulLijstInstructieVerantwoordelijken()
    End Sub
    ''' <summary>
    ''' The shared context menu resource is adjusted in place each time it opens, so its wording
    ''' follows the role option that is currently checked.
    ''' </summary>
    Private Sub lvwInstructieVerantwoordelijken_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        Dim lvcContextMenu As ContextMenu = CType(FindResource("ListViewContextMenuVerantwoordelijkenInstructie"), ContextMenu)
        ' Item 0 is expected to be the add entry and item 1 the remove entry. Each of these
        ' indexes gets its header text here.
        Dim mnuItemNieuweVerantwoordelijke As MenuItem = lvcContextMenu.Items(0)
        Dim mnuItemVerantwoordelijkeVerwijderen As MenuItem = lvcContextMenu.Items(1)

        If optUitvoerdersInstructie.IsChecked = True Then
            mnuItemNieuweVerantwoordelijke.Header = "Nieuwe uitvoerder aan instructie toevoegen"
            mnuItemVerantwoordelijkeVerwijderen.Header = "Verwijder de geselecteerde uitvoerder uit de instructie"

        Else
            If optControleursInstructie.IsChecked = True Then
                mnuItemNieuweVerantwoordelijke.Header = "Nieuwe controleur aan instructie toevoegen"
                mnuItemVerantwoordelijkeVerwijderen.Header = "Verwijder de geselecteerde controleur uit de instructie"

            Else
                If optAfwikkelaarsInstructie.IsChecked = True Then
                    mnuItemNieuweVerantwoordelijke.Header = "Nieuwe afwikkelaar aan instructie toevoegen"
                    mnuItemVerantwoordelijkeVerwijderen.Header = "Verwijder de geselecteerde afwikkelaar uit de instructie"
                End If
            End If
        End If

        ' Removal is offered only when the instruction list has at least one entry.
        If lvwInstructieVerantwoordelijken.Items.Count = 0 Then
            mnuItemVerantwoordelijkeVerwijderen.IsEnabled = False
        Else
            mnuItemVerantwoordelijkeVerwijderen.IsEnabled = True
        End If

    End Sub
    ''' <summary>
    ''' Fills cmbNieuweInstructieVerantwoordelijke with staff who can still take the checked role
    ''' for the selected instruction, then opens it for a choice. The SelectionChanged handler stays
    ''' detached until Afronden, so loading and clearing the combo cannot trigger an insert.
    ''' </summary>
    Private Sub mnuInstructieVerantwoordelijkeToevoegen_Click(sender As Object, e As RoutedEventArgs)

        Dim iKJaar As Integer = 0
        Dim iNewRelatieID As Integer = 0
        Dim iInstructieID As Integer = 0

        ' Voorkom dat er reeds een event handler wordt uitgevoerd
        RemoveHandler cmbNieuweInstructieVerantwoordelijke.SelectionChanged, AddressOf Me.cmbNieuweInstructieVerantwoordelijke_SelectionChanged

        Try
            ' The instruction ID is whatever follows the first four characters of the node's Tag.
            ' For example, a child tag of "5 - 12" yields 12. If no node is selected, or the rest
            ' is not numeric, the code jumps to Afronden.
            iInstructieID = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem).Tag.ToString.Substring(4)
        Catch ex As Exception
            GoTo Afronden
        End Try
        Try
            iNewRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
            iKJaar = CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString

        Catch ex As Exception

            GoTo Afronden
        End Try

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Try

            Dim dt As DataTable = Nothing
            Dim sSQL As String = ""

            If optUitvoerdersInstructie.IsChecked = True Then
                ' Candidates are staff with role code UV and no DatumUitDienst. Anyone already
                ' assigned as Uitvoerder to this instruction for this year and relation is
                ' excluded, and the result is ordered by PersoneelsId.
                sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" &
                       " FROM tblPersoneelEigen" &
                       " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" &
                       " WHERE Verantwoordelijken.Code = 'UV'" &
                       " AND (DatumUitDienst Is Null)" &
                       " AND (tblPersoneelEigen.PersoonID) Not In" &
                       " (SELECT PersoonID" &
                       " FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                       " WHERE Jaar=" & iKJaar & " And RelatieID = " & iNewRelatieID & " AND Type='Uitvoerder' AND tblGeleideAccControleVerantwoordelijken.InstructieID=" & iInstructieID & ")" &
                       " ORDER BY tblPersoneelEigen.PersoneelsId"
            Else

                If optControleursInstructie.IsChecked = True Then
                    sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" &
                               " FROM tblPersoneelEigen" &
                               " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" &
                               " WHERE Verantwoordelijken.Code = 'CT'" &
                               " AND (DatumUitDienst Is Null)" &
                               " AND (tblPersoneelEigen.PersoonID) Not In" &
                               " (SELECT PersoonID" &
                               " FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                               " WHERE Jaar=" & iKJaar & " And RelatieID = " & iNewRelatieID & " AND Type='Controleur' AND tblGeleideAccControleVerantwoordelijken.InstructieID=" & iInstructieID & ")" &
                               " ORDER BY tblPersoneelEigen.PersoneelsId"
                Else
                    If optAfwikkelaarsInstructie.IsChecked = True Then
                        ' DISTINCT is used here because a person who holds both MV and AW would
                        ' otherwise match the join twice and appear twice in the combo.
                        sSQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" &
                               " FROM tblPersoneelEigen" &
                               " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" &
                               " WHERE (Verantwoordelijken.Code In ('MV','AW'))" &
                               " AND (DatumUitDienst Is Null)" &
                               " AND (tblPersoneelEigen.PersoonID) Not In" &
                               " (SELECT PersoonID" &
                               " FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                               " WHERE Jaar=" & iKJaar & " And RelatieID = " & iNewRelatieID & " AND Type='Afwikkelaar' AND tblGeleideAccControleVerantwoordelijken.InstructieID=" & iInstructieID & ")" &
                               " ORDER BY tblPersoneelEigen.PersoneelsId"
                    End If
                End If
            End If

            dt = New DataTable
            ' GetData fills the new table. If no option is checked, the query text stays as
            ' initialised.
            _database.GetData(sSQL, dt)

            ' Set the DataContext of the ComboBox to the DataTable
            cmbNieuweInstructieVerantwoordelijke.DataContext = dt

            ' DataColumn.ToString returns the column name, so SelectedValuePath becomes
            ' "PersoonID".
            cmbNieuweInstructieVerantwoordelijke.SelectedValuePath = dt.Columns("PersoonID").ToString
            cmbNieuweInstructieVerantwoordelijke.IsEnabled = True
            cmbNieuweInstructieVerantwoordelijke.SelectedIndex = -1
            cmbNieuweInstructieVerantwoordelijke.Focus()
            ' Opening the drop-down right away lets the user pick at once. That pick raises
            ' SelectionChanged after Afronden has reattached the handler.
            cmbNieuweInstructieVerantwoordelijke.IsDropDownOpen = True

        Catch ex As Exception
            ' The cursor is reset before the message box is shown, so the dialog does not appear
            ' under the wait override.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError(
                "Fout bij het ophalen van instructieverantwoordelijken." & Environment.NewLine & Environment.NewLine &
                "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine &
                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

' Both GoTo jumps, the Catch and normal completion all reach this label, so the handler detached
' at the start is added back on each path.
Afronden:
        ' Voer weer dezelfde event handler uit
        AddHandler cmbNieuweInstructieVerantwoordelijke.SelectionChanged, AddressOf Me.cmbNieuweInstructieVerantwoordelijke_SelectionChanged

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' The combo is cleared and disabled when the pointer leaves it. The handler is detached around
    ''' the reset so that SelectedIndex = -1 does not run the insert.
    ''' </summary>
    Private Sub cmbNieuweInstructieVerantwoordelijke_MouseLeave(sender As Object, e As MouseEventArgs)

        RemoveHandler cmbNieuweInstructieVerantwoordelijke.SelectionChanged, AddressOf Me.cmbNieuweInstructieVerantwoordelijke_SelectionChanged
        cmbNieuweInstructieVerantwoordelijke.SelectedIndex = -1
        cmbNieuweInstructieVerantwoordelijke.IsEnabled = False
        AddHandler cmbNieuweInstructieVerantwoordelijke.SelectionChanged, AddressOf Me.cmbNieuweInstructieVerantwoordelijke_SelectionChanged

    End Sub
    ''' <summary>
    ''' A new responsible is stored for the selected instruction, and that instruction's child node
    ''' in the tree is rebuilt. Any failure after the wait cursor is set is reported by the outer
    ''' Catch, and the cursor is reset at the end.
    ''' </summary>
    Private Sub cmbNieuweInstructieVerantwoordelijke_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Dim iKJaar As Integer = 0
        Dim iNewRelatieID As Integer = 0
        Dim sSql As String = ""
        Dim iInstructieID As Integer = 0

        Try

            ' Unlike the other handlers, a failure while reading the node, relation or year here
            ' is reported by the outer Catch with a message rather than a silent exit.
            Dim geselecteerdItem As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            iInstructieID = geselecteerdItem.Tag.ToString.Substring(4)

            iNewRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
            iKJaar = CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor

            Dim iAuditPID As Integer = 0
            Dim iPersoonID As Integer = 0
            Try
                ' If the combo has no selected row, this inner Catch restores the cursor and
                ' returns before anything is inserted.
                iAuditPID = _database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iKJaar & " AND RelatieID=" & iNewRelatieID & "")
                iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweInstructieVerantwoordelijke), "PersoonID")
            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            End Try

            ' Only one INSERT runs, chosen by the checked instruction role. The WPID, InstructieID
            ' and PersoonID values come from the lookups above.
            If optUitvoerdersInstructie.IsChecked = True Then
                sSql = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, InstructieID, PersoonID, Type)" &
                                   " VALUES (" & iAuditPID & ", " & iInstructieID & ", " & iPersoonID & ", 'Uitvoerder')"
                _database.ExecSQL(sSql)
            Else
                If optControleursInstructie.IsChecked = True Then
                    sSql = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, InstructieID, PersoonID, Type)" &
                                       " VALUES (" & iAuditPID & ", " & iInstructieID & ", " & iPersoonID & ", 'Controleur')"
                    _database.ExecSQL(sSql)
                Else
                    If optAfwikkelaarsInstructie.IsChecked = True Then
                        sSql = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, InstructieID, PersoonID, Type)" &
                                           " VALUES (" & iAuditPID & ", " & iInstructieID & ", " & iPersoonID & ", 'Afwikkelaar')"
                        _database.ExecSQL(sSql)
                    End If
                End If
            End If
            ' A database error reported after the insert is turned into an exception, so the outer
            ' Catch shows the error text and the tree is not rebuilt.
            If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

            ' Ophalen waarden wanneer een verantwoordelijke wordt toegevoegd

            sSql = " SELECT tblGeleideAccControle.ID, VerantwoordelijkheidsID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                    " FROM ((tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                    " LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                    " WHERE Jaar=" & iKJaar &
                    " AND RelatieID=" & iNewRelatieID &
                    " AND tblGeleideAccControleVerantwoordelijken.InstructieID=" & iInstructieID & ""

            Dim dt As DataTable
            dt = New DataTable
            Dim sList As String = ""

            _database.GetData(sSql, dt)
            ' Sorting by type in descending order gives Uitvoerder, then Controleur, then
            ' Afwikkelaar (U > C > A), so the node text always lists roles in that order. Rows
            ' with any other type add no line.
            For Each row As DataRow In dt.Select("", "Verantwoordelijkheid DESC")

                If row("Verantwoordelijkheid").ToString = "Uitvoerder" Then
                    sList &= "- Specifieke uitvoerder deze instructie: " & row("PersoneelsId").ToString & Environment.NewLine
                End If
                If row("Verantwoordelijkheid").ToString = "Controleur" Then
                    sList &= "- Specifieke controleur deze instructie: " & row("PersoneelsId").ToString & Environment.NewLine
                End If
                If row("Verantwoordelijkheid").ToString = "Afwikkelaar" Then
                    sList &= "- Specifieke afwikkelaar deze instructie: " & row("PersoneelsId").ToString & Environment.NewLine
                End If
            Next

            ' For instruction 12 the tag is "5 - 12". Its four-character prefix matches the
            ' Substring(4) used when a node's Tag is read.
            Dim strTag As String = "5 - " & iInstructieID.ToString
            Dim treeviewItemChild As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, strTag, True)
            ' The header is built from every responsible of the instruction, not only the one just
            ' added. TrimEnd removes the last NewLine, and with no matching rows the header is
            ' left empty.
            If treeviewItemChild Is Nothing Then
                'Clicked item has no children, create one and attach it to the selected parent item
                Dim childNode As New TreeViewItem()
                childNode.Header = sList.TrimEnd
                childNode.Tag = strTag

                Dim TreeViewItemStyle As Style = CType(tvWerkinstructiesKlant.FindResource("PMTreeViewItemRubrieken_VerantwoordelijkeStyle"), Style)
                childNode.Style = TreeViewItemStyle

                geselecteerdItem.Items.Add(childNode)
                geselecteerdItem.IsExpanded = True
            Else
                treeviewItemChild.Header = sList.TrimEnd
            End If

            ' The combo is cleared while its handler is still attached. The re-entry that follows
            ' finds no selected row and returns at the inner Catch.
            cmbNieuweInstructieVerantwoordelijke.SelectedIndex = -1
            cmbNieuweInstructieVerantwoordelijke.IsEnabled = False

            ' Vang het meest recent gewijzigde werkprogramma op
            If iNewRelatieID = parentFormAuditPlanRelatieIDOpenstaandWP Then
                parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
            End If

            ' The list is refreshed after the tree, so both show the new responsible.
            VulLijstInstructieVerantwoordelijken()


        Catch ex As Exception
            ' Failures from any step (reading the selection, the insert, the DbError check or the
            ' tree update) end up here after the cursor is reset.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError(
                "Fout bij het toevoegen van een instructieverantwoordelijke." & Environment.NewLine & Environment.NewLine &
                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' This reset runs after both a successful run and a handled error. Only the early return
        ' from the inner Catch skips it, and that path resets the cursor itself.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub


End Class
