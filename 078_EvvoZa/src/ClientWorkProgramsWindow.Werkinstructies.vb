' Manages the client's work-instruction tree in the work-programs window. It edits and deletes
' instructions and rubric levels, and removes people assigned to an instruction as Uitvoerder,
' Controleur or Afwikkelaar. Each tree item carries a Tag: its first character gives the level,
' and from the fifth character on it holds an ID, as in "4 - 57". A right-click first selects the
' item under the pointer, so the context-menu handler and the menu handlers all work from
' tvWerkinstructiesKlant.SelectedItem. The handlers take the client from the selected row of
' lvwWPklanten and mostly the year from cmbJaren, then change tblGeleideAccContrRubrieken and
' tblGeleideAccControleVerantwoordelijken and refresh the tree. They set
' parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd when the client is the one open in the
' parent form.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Partial Public Class ClientWorkProgramsWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Removes one person's assignment from the selected instruction and redraws that instruction's
    ''' responsibility line in the tree. The person comes from the selected row of
    ''' lvwInstructieVerantwoordelijken, and the type from whichever option button in the
    ''' responsibilities popup is checked.
    ''' </summary>
    Private Sub mnuInstructieVerantwoordelijkeVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim selectedJaarInstructieVerantwoordelijk As Integer = 0
        Dim RelatieIDsVerantwoordelijke As Integer = 0
        Dim sqlStringToExecute As String = ""
        Dim InstructieIDVerantwoordelijke As Integer = 0

        Try
            Dim tviVerantwoordelijke As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            ' The first four characters of the Tag are the level prefix, so a Tag of "4 - 123"
            ' gives 123. A shorter or non-numeric tag throws and ends in the outer catch.
            InstructieIDVerantwoordelijke = CType(tviVerantwoordelijke.Tag.ToString.Substring(4), Integer)

            RelatieIDsVerantwoordelijke = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")

            ' The year is the text of the ComboBoxItem chosen in cmbJaren. No selection, or
            ' non-numeric text, throws into the outer catch before the cursor is changed.
            selectedJaarInstructieVerantwoordelijk = CInt(CType(CType(cmbJaren, Selector).SelectedItem, ComboBoxItem).Content.ToString)

            Me.Cursor = Cursors.Wait
            System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

            Dim WPID As Integer = 0
            Dim PersoonIDVerantwoordelijk As Integer = 0

            ' If the work program or the selected person cannot be resolved, the handler restores
            ' the cursor and stops quietly: nothing is deleted and no message is shown.
            Try
                'haal WPID van geselecteerde rij op
                WPID = CType(_database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & selectedJaarInstructieVerantwoordelijk & " AND RelatieID=" & RelatieIDsVerantwoordelijke & ""), Integer)
                ' WPID, the instruction, the type and PersoonID together narrow the delete below
                ' to that one assignment.
                PersoonIDVerantwoordelijk = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwInstructieVerantwoordelijken), "PersoonID"))

            Catch ex As Exception

                Me.Cursor = Cursors.Arrow
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                Exit Sub

            End Try

            ' The three branches differ only in the Type literal. If none of the options is
            ' checked, nothing is deleted, but the tree line and the list are still rebuilt below.
            If optUitvoerdersInstructie.IsChecked = True Then
                sqlStringToExecute = " DELETE FROM tblGeleideAccControleVerantwoordelijken" &
                            " WHERE WPID=" & WPID &
                            " AND InstructieID=" & InstructieIDVerantwoordelijke &
                            " AND Type='Uitvoerder'" &
                            " AND PersoonID=" & PersoonIDVerantwoordelijk & ""

                _database.ExecSQL(sqlStringToExecute)

            Else
                If optControleursInstructie.IsChecked = True Then
                    sqlStringToExecute = " DELETE FROM tblGeleideAccControleVerantwoordelijken" &
                            " WHERE WPID=" & WPID &
                            " AND InstructieID=" & InstructieIDVerantwoordelijke &
                            " AND Type='Controleur'" &
                            " AND PersoonID=" & PersoonIDVerantwoordelijk & ""

                    _database.ExecSQL(sqlStringToExecute)

                Else
                    If optAfwikkelaarsInstructie.IsChecked = True Then
                        sqlStringToExecute = " DELETE FROM tblGeleideAccControleVerantwoordelijken" &
                                    " WHERE WPID=" & WPID &
                                    " AND InstructieID=" & InstructieIDVerantwoordelijke &
                                    " AND Type='Afwikkelaar'" &
                                    " AND PersoonID=" & PersoonIDVerantwoordelijk & ""

                        _database.ExecSQL(sqlStringToExecute)

                    End If

                End If

            End If

            'rebuild treeviewitem desbetreffende verantwoordelijkheid
            sqlStringToExecute = " SELECT tblGeleideAccControle.ID, VerantwoordelijkheidsID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                        " FROM ((tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                        " LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                        " WHERE Jaar=" & selectedJaarInstructieVerantwoordelijk &
                        " AND RelatieID=" & RelatieIDsVerantwoordelijke &
                        " AND tblGeleideAccControleVerantwoordelijken.InstructieID=" & InstructieIDVerantwoordelijke & ""

            ' The query above reads every remaining assignment for this instruction in the
            ' client's work program for the year. The LEFT JOIN to tblPersoneelEigen supplies the
            ' PersoneelsId shown in the tree.
            Dim tblInstructieVerantwoordelijken As New DataTable
            Dim resultOfExecView As String = ""

            _database.GetData(sqlStringToExecute, tblInstructieVerantwoordelijken)

            'toon records (weer)
            For Each rowInstructieVerantwoordelijke As DataRow In tblInstructieVerantwoordelijken.Select("", "Verantwoordelijkheid DESC")

                ' Sorting Verantwoordelijkheid descending puts Uitvoerder lines first, then
                ' Controleur, then Afwikkelaar. Rows with any other Type add nothing to the text.
                If rowInstructieVerantwoordelijke.Item("Verantwoordelijkheid").ToString = "Uitvoerder" Then
                    resultOfExecView += "- Specifieke uitvoerder deze instructie: " & rowInstructieVerantwoordelijke.Item("PersoneelsId").ToString & Environment.NewLine
                End If
                If rowInstructieVerantwoordelijke.Item("Verantwoordelijkheid").ToString = "Controleur" Then
                    resultOfExecView += "- Specifieke controleur deze instructie: " & rowInstructieVerantwoordelijke.Item("PersoneelsId").ToString & Environment.NewLine
                End If
                If rowInstructieVerantwoordelijke.Item("Verantwoordelijkheid").ToString = "Afwikkelaar" Then
                    resultOfExecView += "- Specifieke afwikkelaar deze instructie: " & rowInstructieVerantwoordelijke.Item("PersoneelsId").ToString & Environment.NewLine
                End If

            Next

            Dim tviInstructie As TreeViewItem
            ' The responsibility line of an instruction is the tree item tagged "5 - " plus the
            ' instruction ID, e.g. "5 - 123".
            Dim tviInstructieTag = "5 - " & InstructieIDVerantwoordelijke.ToString
            tviInstructie = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, tviInstructieTag, True)

            ' With no assignments left, that line is removed from the selected item's children;
            ' otherwise its header becomes the rebuilt text without the trailing line break. If no
            ' such item was found, setting the header throws and the error message is shown.
            If resultOfExecView = "" Then
                tviVerantwoordelijke.Items.Remove(tviInstructie)
            Else
                tviInstructie.Header = resultOfExecView.TrimEnd
            End If

            ' The list is refilled only after the delete and the tree update, so it is built from
            ' the changed data.
            Call VulLijstInstructieVerantwoordelijken()

            ' The parent audit-plan form is flagged only when the changed client is the one whose
            ' open work program it holds; the save and delete handlers below use the same test.
            If RelatieIDsVerantwoordelijke = parentFormAuditPlanRelatieIDOpenstaandWP Then
                Me.parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
            End If

        Catch rse As Exception
            ' The override cursor is cleared before the message box so the box does not appear
            ' under the wait cursor; Me.Cursor is reset after the Try.
            System.Windows.Input.Mouse.OverrideCursor = Nothing
            Call PMmisc.msgBoxError("Het verwijderen van de verantwoordelijkheid is niet (volledig) gelukt:" & Environment.NewLine & Environment.NewLine & rse.Message, "", Me)
        End Try

        ' This is reached after success and after any caught exception, so the wait cursor set
        ' above is cleared on those paths too.
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Opens the responsibilities popup at the mouse pointer; StaysOpen False lets it close when
    ''' the user clicks outside it.
    ''' </summary>
    Private Sub mnuInstructieVerantwoordelijken_Click(sender As Object, e As RoutedEventArgs)
        PopupInstructieVerantwoordelijkeWijzigen.Placement = Primitives.PlacementMode.MousePoint
        PopupInstructieVerantwoordelijkeWijzigen.IsOpen = True
        PopupInstructieVerantwoordelijkeWijzigen.StaysOpen = False

        ' Each opening resets the type to Uitvoerder before the list is filled.
        optUitvoerdersInstructie.IsChecked = True

        Call VulLijstInstructieVerantwoordelijken()

    End Sub

    ''' <summary>
    ''' WPF does not select a TreeViewItem on right-click, so the item under the pointer is selected
    ''' and focused here. The context-menu and menu handlers depend on SelectedItem being that item.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            'Identify the location of the Right click
            Dim point As Windows.Point = e.GetPosition(tvWerkinstructiesKlant)
            'Identify the object at the point where the Right click happened.
            Dim targetRubriek As New TreeViewItem
            targetRubriek = PMtvRubrieken.GetTreeViewItem(tvWerkinstructiesKlant, point)

            ' When no item is found under the pointer, the current selection is kept. Any
            ' exception here is ignored.
            If targetRubriek IsNot Nothing Then
                targetRubriek.IsSelected = True
                Dim SoortRubriek As String = targetRubriek.Tag.ToString.Substring(0, 1)
                targetRubriek.Focus()
            End If

        Catch rse As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Decides which entries of the shared TreeViewContextMenuInstructies resource are enabled,
    ''' based on the level of the selected item.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        Dim tviRubriek As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)

        Dim TreeViewContextMenuInstructies As ContextMenu = CType(Me.FindResource("TreeViewContextMenuInstructies"), System.Windows.Controls.ContextMenu)

        ' Menu entries are taken by position (0, 2, 3 and 5), so reordering the menu in the
        ' resource changes which entries this code switches.
        Dim VerantwoordelijkenInstructiesInstructie As MenuItem = CType(TreeViewContextMenuInstructies.Items(0), MenuItem)
        Dim InstructieBewerken As MenuItem = CType(TreeViewContextMenuInstructies.Items(2), MenuItem)
        Dim InstructieVerwijderen As MenuItem = CType(TreeViewContextMenuInstructies.Items(3), MenuItem)
        Dim VerantwoordelijkheidVerwijderen As MenuItem = CType(TreeViewContextMenuInstructies.Items(5), MenuItem)

        Dim tviSoort As String = ""

        If Not tviRubriek Is Nothing Then
            tviSoort = tviRubriek.Tag.ToString.Substring(0, 1)
        End If

        ' Removing a responsibility stays enabled at every level, and the entry at position 0 is
        ' not changed here.
        VerantwoordelijkheidVerwijderen.IsEnabled = True

        ' Edit and delete are enabled only for level "4". With no selection the level is "", so
        ' both are disabled.
        If tviSoort <> "4" Then
            InstructieBewerken.IsEnabled = False
            InstructieVerwijderen.IsEnabled = False
            Exit Sub
        Else
            InstructieBewerken.IsEnabled = True
            InstructieVerwijderen.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Fills and opens PopupInstructieWijzigen for the selected instruction, using the stored row
    ''' rather than the tree header.
    ''' </summary>
    Private Sub mnuInstructieBewerken_Click(sender As Object, e As RoutedEventArgs)
        ' Every exception is swallowed by the empty catch, so a failure before the popup opens
        ' leaves it closed and shows no message.
        Try
            Dim SelectedTreeViewItem As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            Dim tviRubriekHeader = SelectedTreeViewItem.Header.ToString
            Dim tviRubriekTag As String = SelectedTreeViewItem.Tag.ToString
            Dim tviInstructieRubriekIDRubr As Integer = 0
            Dim InstructieOmschrijving As String = ""
            Dim InstructieID As String = ""

            ' IDRubr comes from the tag, e.g. "4 - 57" gives 57; both fields below are read by
            ' that key.
            tviInstructieRubriekIDRubr = CInt(tviRubriekTag.Substring(4))

            InstructieID = _database.GetValue("SubSubRubriekID", "tblGeleideAccContrRubrieken", "IDRubr=" & tviInstructieRubriekIDRubr & "").ToString
            InstructieOmschrijving = _database.GetValue("Instructie", "tblGeleideAccContrRubrieken", "IDRubr=" & tviInstructieRubriekIDRubr & "").ToString

            ' txtInstructieID holds the instruction's SubSubRubriekID, and the save handler reads
            ' it back from this box.
            txtInstructieID.Text = InstructieID
            Dim selectedJaarInstructieBewerken As Integer = 0
            Dim RelatieIDsInstructieBewerken As Integer = 0
            Dim sqlStringToExecute As String = ""

            ' Without a selected client row or year, the handler exits silently and the popup is
            ' not opened.
            Try
                RelatieIDsInstructieBewerken = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
                selectedJaarInstructieBewerken = CInt(CType(CType(cmbJaren, Selector).SelectedItem, ComboBoxItem).Content.ToString)

            Catch ex As Exception

                Exit Sub

            End Try

            ' The parent item's tag, from its fifth character on, is used as the leadsheet code.
            ' If the parent is not a TreeViewItem, this throws and nothing opens.
            Dim LeadsheetCode = TryCast(SelectedTreeViewItem.Parent, TreeViewItem)
            Dim LeadsheetCodeTag = LeadsheetCode.Tag.ToString.Substring(4)

            ' Finds rows of this client's work program for the year whose subRubriekID equals a
            ' leadsheet code of bb_leadsheetsubcodes with the same RubriekSjabloon. The codes are
            ' compared after LTRIM, and single quotes are doubled for the literal.
            Dim strSQL As String = " SELECT r.subRubriekID as LeadsheetCode" &
            " FROM   tblGeleideAccContrRubrieken r," &
                    " tblGeleideAccControle c," &
                    " bb_leadsheetsubcodes bb" &
                    " WHERE (c.RelatieID =" & RelatieIDsInstructieBewerken & ")" &
            " AND  (c.Jaar=" & selectedJaarInstructieBewerken & ")" &
            " AND    c.ID               = r.ID" &
            " AND    bb.RubriekSjabloon = r.RubriekSjabloon " &
            " AND     LTRIM(bb.LeadsheetCode)   = r.subRubriekID" &
            " AND     LTRIM(bb.LeadsheetCode)   ='" & LeadsheetCodeTag.Trim.Replace("'", "''") & "'"

            Dim dtRubriekInstructieGegevensOverdracht As New DataTable
            _database.GetData(strSQL, dtRubriekInstructieGegevensOverdracht)

            ' Under such a leadsheet code the ID box is disabled, so only the description can
            ' change; otherwise both fields are editable.
            If dtRubriekInstructieGegevensOverdracht.Rows.Count = 0 Then
                txtInstructieID.IsEnabled = True
            Else
                txtInstructieID.IsEnabled = False
            End If

            txtInstructieOmschrijving.Text = InstructieOmschrijving

            PopupInstructieWijzigen.Placement = Primitives.PlacementMode.Mouse

            PopupInstructieWijzigen.IsOpen = True
            PopupInstructieWijzigen.StaysOpen = False

            ' Focus goes to the first editable box with its text selected, so typing replaces it.
            If txtInstructieID.IsEnabled = True Then
                txtInstructieID.Focus()
                txtInstructieID.SelectAll()
            Else
                txtInstructieOmschrijving.Focus()
                txtInstructieOmschrijving.SelectAll()
            End If


        Catch rse As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the popup's ID and description to the instruction's row in
    ''' tblGeleideAccContrRubrieken. The tree is updated first and put back if the save fails.
    ''' </summary>
    Private Sub cmdInstructieWijzigingToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        Try
            Dim SelectedTviInstructie As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            Dim tviInstructieHeader = SelectedTviInstructie.Header.ToString
            Dim tviInstructieTag As String = SelectedTviInstructie.Tag.ToString

            Dim tviInstructieSoort As String = tviInstructieTag.Substring(0, 1)

            ' Both values pass through FunctiesLocal.AP_ASCIIconversie. The description gets False
            ' as the second argument only for level "4" items and True for all others.
            Dim InstructieOmschrijvingOverdracht As String = FunctiesLocal.AP_ASCIIconversie(txtInstructieID.Text, True)
            Dim InstructieTekstOverdracht As String = ""

            If tviInstructieSoort = "4" Then
                InstructieTekstOverdracht = FunctiesLocal.AP_ASCIIconversie(txtInstructieOmschrijving.Text, False)
            Else
                InstructieTekstOverdracht = FunctiesLocal.AP_ASCIIconversie(txtInstructieOmschrijving.Text, True)
            End If

            Dim tviInstructieRubriekIDRubr As Integer = 0

            ' An empty value after conversion aborts with a message. Exit Try skips closing the
            ' popup so the user can correct the input, and the cursor is still reset at the end.
            If (InstructieOmschrijvingOverdracht = "") Or (InstructieTekstOverdracht = "") Then
                Call PMmisc.msgBoxError("U dient zowel een ID-aanduiding als een omschrijving in te voeren!" & Environment.NewLine & Environment.NewLine &
                                        "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)

                Exit Try

            End If

            tviInstructieRubriekIDRubr = CType(tviInstructieTag.Substring(4), Integer)
            ' The stored values are read before anything changes; the Instructie value is what the
            ' catch below puts back on the detail item if the update fails.
            Dim sSubRubriekID = _database.GetValue("SubRubriekID", "tblGeleideAccContrRubrieken", "IDRubr=" & tviInstructieRubriekIDRubr & "").ToString
            Dim sSubRubriekOmschrijving = _database.GetValue("SubRubriekOmschrijving", "tblGeleideAccContrRubrieken", "IDRubr=" & tviInstructieRubriekIDRubr & "").ToString
            Dim InstructieIDaanduiding = _database.GetValue("SubSubRubriekID", "tblGeleideAccContrRubrieken", "IDRubr=" & tviInstructieRubriekIDRubr & "").ToString
            Dim InstructieOmschrijvingAanduiding = _database.GetValue("Instructie", "tblGeleideAccContrRubrieken", "IDRubr=" & tviInstructieRubriekIDRubr & "").ToString

            Try
                Dim sqlStringToExecute As String
                ' A row with empty SubRubriekID and SubRubriekOmschrijving shows "ID - text" in
                ' one header. Otherwise the item shows only the ID, and the text goes to its
                ' detail child tagged "4 - " plus IDRubr plus "-2" (e.g. "4 - 57-2"), with a
                ' tooltip built by PMfuncties.SplitToolTip.
                If (sSubRubriekID = "") And (sSubRubriekOmschrijving = "") Then

                    SelectedTviInstructie.Header = InstructieOmschrijvingOverdracht & " - " & InstructieTekstOverdracht.Trim

                Else
                    SelectedTviInstructie.Header = InstructieOmschrijvingOverdracht
                    Dim tviLeadsheetCodeDetail As String = "4 - " & tviInstructieRubriekIDRubr.ToString & "-2"

                    ' If the detail item is not found, setting its header throws, and the catch
                    ' restores the headers.
                    Dim tviLeadsheetCodeDetailRubriek As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, tviLeadsheetCodeDetail, True)
                    tviLeadsheetCodeDetailRubriek.Header = InstructieTekstOverdracht

                    tviLeadsheetCodeDetailRubriek.ToolTip = PMfuncties.SplitToolTip(InstructieTekstOverdracht)

                End If

                ' Single quotes are doubled so the values stay inside the SQL literals, e.g. it's
                ' becomes it''s.
                sqlStringToExecute = " UPDATE tblGeleideAccContrRubrieken SET SubSubRubriekID='" & InstructieOmschrijvingOverdracht.Replace("'", "''") &
                            "', Instructie='" & InstructieTekstOverdracht.Trim.Replace("'", "''") &
                            "' WHERE IDRubr=" & tviInstructieRubriekIDRubr & ""

                _database.ExecSQL(sqlStringToExecute)
                ' Database errors are read through DbError and raised as an exception, so the
                ' catch rolls back the tree changes made above.
                If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                Dim RelatieIDsInstructieIntern As Integer = 0

                ' If the client row cannot be read, the handler restores the cursor and leaves.
                ' The update is already saved, but the popup stays open and the parent form is not
                ' flagged.
                Try
                    RelatieIDsInstructieIntern = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")

                Catch ex As Exception

                    Me.Cursor = Cursors.Arrow
                    System.Windows.Input.Mouse.OverrideCursor = Nothing
                    Exit Sub

                End Try

                If RelatieIDsInstructieIntern = parentFormAuditPlanRelatieIDOpenstaandWP Then
                    Me.parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                End If

            Catch rse As Exception
                ' Puts back the item's old header, and the detail item's text and tooltip from the
                ' value read before the update. After the message, the exception is rethrown so
                ' the outer catch skips closing the popup.
                SelectedTviInstructie.Header = tviInstructieHeader
                Dim tviDetailHerstel As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, "4 - " & tviInstructieRubriekIDRubr.ToString & "-2", True)
                If tviDetailHerstel IsNot Nothing Then
                    tviDetailHerstel.Header = InstructieOmschrijvingAanduiding
                    tviDetailHerstel.ToolTip = PMfuncties.SplitToolTip(InstructieOmschrijvingAanduiding)
                End If
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                Call PMmisc.msgBoxError("Uw wijziging(en) zijn niet opgeslagen:" & Environment.NewLine & Environment.NewLine & rse.Message, "", Me)
                Throw
            End Try

            ' The popup is closed only when validation and the save passed.
            PopupInstructieWijzigen.IsOpen = False
        Catch rse As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' After a Yes/No warning, deletes the selected tree level and everything stored under it for
    ''' the client's work program, then reloads the whole tree.
    ''' </summary>
    Private Sub mnuInstructieVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        ' Any answer other than No counts as confirmation; the result of PMmisc.msgBoxInfo is
        ' compared with System.Windows.Forms.DialogResult.No.
        If PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt deze instructie(laag) te verwijderen!" & Environment.NewLine & Environment.NewLine &
            "Houdt u er rekening mee, dat hiermee tevens alle eventueel vastgelegde controlewerkzaamheden, aantekeningen, etc " &
            "worden verwijderd. U kunt bovendien de koppeling met gegevens in TordeLix beschadigen! Verwijder alleen instructies " &
            "als u heel zeker van uw zaak bent, want u kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine &
            "Weet u zeker dat u door wilt gaan?", Windows.MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then

            Me.Cursor = Cursors.Wait
            System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

            Dim selectedJaarInstructieVerwijderen As Integer = 0
            Dim RelatieIDsInstructieVerwijderen As Integer = 0

            ' Without a client or year, the cursor is restored and the handler stops before any
            ' delete.
            Try
                RelatieIDsInstructieVerwijderen = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID")
                selectedJaarInstructieVerwijderen = CInt(CType(CType(cmbJaren, Selector).SelectedItem, ComboBoxItem).Content.ToString)

            Catch ex As Exception

                Me.Cursor = Cursors.Arrow
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                Exit Sub

            End Try

            Try
                Dim SelectedInstructieOrSubInstructieTreeViewItem As TreeViewItem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
                Dim tviInstructieOrSubInstructieHeader = SelectedInstructieOrSubInstructieTreeViewItem.Header.ToString
                Dim tviInstructieOrSubInstructieTag As String = SelectedInstructieOrSubInstructieTreeViewItem.Tag.ToString

                Dim tviInstructieOrSubInstructieSoort As String = tviInstructieOrSubInstructieTag.Substring(0, 1)

                ' The value from getSjabloonID is used as RubriekSjabloon for levels 3 and 2;
                ' level 1 replaces it with the item's header.
                Dim LeadsheetCode As String = getSjabloonID(SelectedInstructieOrSubInstructieTreeViewItem)

                ' Level 4 deletes the single rubric row by IDRubr, then its assignment rows by
                ' InstructieID alone, with no WPID condition.
                If tviInstructieOrSubInstructieSoort = "4" Then

                    Dim tviInstructieRubriekIDRubr As Integer = 0

                    tviInstructieRubriekIDRubr = CType(tviInstructieOrSubInstructieTag.Substring(4), Integer)

                    Dim sqlString1 As String = " DELETE FROM tblGeleideAccContrRubrieken WHERE IDRubr=" & tviInstructieRubriekIDRubr & ""
                    _database.ExecSQL(sqlString1)
                    ' Each statement is checked with DbError; the first failure throws, and the
                    ' statements after it are not run.
                    If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                    sqlString1 = " DELETE FROM tblGeleideAccControleVerantwoordelijken WHERE InstructieID=" & tviInstructieRubriekIDRubr & ""
                    _database.ExecSQL(sqlString1)
                    If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))


                ElseIf tviInstructieOrSubInstructieSoort = "3" Then

                    ' For level 3, the main rubric's ID and description are read from the parent
                    ' item in the tree.
                    Dim tviVeldRubriek As TreeViewItem = TryCast(SelectedInstructieOrSubInstructieTreeViewItem.Parent, TreeViewItem)

                    Dim HoofdRubriekID As String = tviVeldRubriek.Tag.ToString.Substring(4)
                    Dim HoofdRubriekOmschrijving As String = tviVeldRubriek.Header.ToString

                    ' The description keeps what follows the first "-" and one more character: "12
                    ' - Stock" gives IndexOf 3 and Substring(5), "Stock". Without a "-" it becomes
                    ' "", and with an empty ID the whole header is kept.
                    If HoofdRubriekID <> "" Then
                        Dim SubStringLength As Integer = 0

                        Try
                            SubStringLength = HoofdRubriekOmschrijving.IndexOf("-")
                            If SubStringLength >= 0 Then
                                HoofdRubriekOmschrijving = HoofdRubriekOmschrijving.Substring(SubStringLength + 2)
                            Else
                                HoofdRubriekOmschrijving = ""
                            End If

                        Catch ex As Exception
                            HoofdRubriekOmschrijving = ""
                        End Try

                    End If

                    Dim SubRubriekID As String = tviInstructieOrSubInstructieTag.Substring(4)
                    Dim SubRubriekOmschrijving As String = tviInstructieOrSubInstructieHeader
                    Dim SubSubStringLength As Integer = 0

                    Try
                        ' The sub rubric description is the header text after the first "(" minus
                        ' its last character: "110 (Buildings)" gives IndexOf 4, then
                        ' "Buildings)", then "Buildings". A header ending in "(" leaves "", so
                        ' Substring(0, -1) throws and the catch sets "". No "(" also gives "".
                        SubSubStringLength = SubRubriekOmschrijving.IndexOf("(")
                        If SubSubStringLength >= 0 Then
                            SubRubriekOmschrijving = SubRubriekOmschrijving.Substring(SubSubStringLength + 1)
                            Dim LEngthSubRubriekOmschrijving = SubRubriekOmschrijving.Length
                            SubRubriekOmschrijving = SubRubriekOmschrijving.Substring(0, LEngthSubRubriekOmschrijving - 1)
                        Else
                            SubRubriekOmschrijving = ""
                        End If

                    Catch ex As Exception
                        SubRubriekOmschrijving = ""
                    End Try

                    ' WPID limits the deletes to the client's work program for the chosen year.
                    Dim WPID As Integer = CType(_database.GetValue("ID", "tblGeleideAccControle", "RelatieID=" & RelatieIDsInstructieVerwijderen & " AND Jaar=" & selectedJaarInstructieVerwijderen & ""), Integer)

                    ' The text criteria must equal the stored columns exactly. If a header does
                    ' not parse back to the stored description, no rows match and nothing is
                    ' deleted.
                    Dim sqlStringToExecute As String = " SELECT * FROM tblGeleideAccContrRubrieken" &
                    " WHERE RubriekSjabloon='" & LeadsheetCode.Replace("'", "''") & "'" &
                    " AND HoofdRubriekId='" & HoofdRubriekID.Replace("'", "''") & "'" &
                    " AND HoofdRubriekOmschrijving='" & HoofdRubriekOmschrijving.Replace("'", "''") & "'" &
                    " AND SubRubriekId='" & SubRubriekID.Replace("'", "''") & "'" &
                    " AND SubRubriekOmschrijving='" & SubRubriekOmschrijving.Replace("'", "''") & "'" &
                    " AND ID=" & WPID & ""

                    Dim tblRubriekInstructieGegevensOverdracht As New DataTable
                    _database.GetData(sqlStringToExecute, tblRubriekInstructieGegevensOverdracht)

                    ' Assignments are deleted first, per IDRubr, because those IDs are read from
                    ' the rubric rows that the next statement removes.
                    For Each rowRubriekInstructieGegevensOverdracht As DataRow In tblRubriekInstructieGegevensOverdracht.Rows
                        Dim IDRubr As Integer = rowRubriekInstructieGegevensOverdracht("IDRubr")

                        sqlStringToExecute = " DELETE FROM tblGeleideAccControleVerantwoordelijken" &
                        " WHERE WPID=" & WPID &
                        " AND InstructieID=" & IDRubr & ""

                        _database.ExecSQL(sqlStringToExecute)
                        If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                    Next

                    ' Uses the same criteria as the select above, so it removes the rubric rows
                    ' whose assignments were just deleted.
                    sqlStringToExecute = " DELETE FROM tblGeleideAccContrRubrieken" &
                        " WHERE RubriekSjabloon='" & LeadsheetCode.Replace("'", "''") & "'" &
                        " AND HoofdRubriekId='" & HoofdRubriekID.Replace("'", "''") & "'" &
                        " AND HoofdRubriekOmschrijving='" & HoofdRubriekOmschrijving.Replace("'", "''") & "'" &
                        " AND SubRubriekId='" & SubRubriekID.Replace("'", "''") & "'" &
                        " AND SubRubriekOmschrijving='" & SubRubriekOmschrijving.Replace("'", "''") & "'" &
                        " AND ID=" & WPID & ""

                    _database.ExecSQL(sqlStringToExecute)
                    If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                ElseIf tviInstructieOrSubInstructieSoort = "2" Then

                    ' Level 2 takes the main rubric from its own tag and header and matches
                    ' without the sub rubric columns, so every row under that main rubric in the
                    ' work program qualifies.
                    Dim HoofdRubriekID As String = tviInstructieOrSubInstructieTag.Substring(4)
                    Dim HoofdRubriekOmschrijving As String = tviInstructieOrSubInstructieHeader

                    If HoofdRubriekID <> "" Then
                        Dim SubStringLength As Integer = 0

                        Try
                            SubStringLength = HoofdRubriekOmschrijving.IndexOf("-")
                            If SubStringLength >= 0 Then
                                HoofdRubriekOmschrijving = HoofdRubriekOmschrijving.Substring(SubStringLength + 2)
                            Else
                                HoofdRubriekOmschrijving = ""
                            End If

                        Catch ex As Exception
                            HoofdRubriekOmschrijving = ""
                        End Try

                    End If

                    Dim WPID = CType(_database.GetValue("ID", "tblGeleideAccControle", "RelatieID=" & RelatieIDsInstructieVerwijderen & " AND Jaar=" & selectedJaarInstructieVerwijderen & ""), Integer)

                    Dim sqlStringToExecute As String = " SELECT * FROM tblGeleideAccContrRubrieken" &
                        " WHERE RubriekSjabloon='" & LeadsheetCode.Replace("'", "''") & "'" &
                        " AND HoofdRubriekId='" & HoofdRubriekID.Replace("'", "''") & "'" &
                        " AND HoofdRubriekOmschrijving='" & HoofdRubriekOmschrijving.Replace("'", "''") & "'" &
                        " AND ID=" & WPID & ""

                    Dim tblHoofdRubriekInstructieGegevensOverdracht As New DataTable
                    _database.GetData(sqlStringToExecute, tblHoofdRubriekInstructieGegevensOverdracht)

                    ' Same order as for level 3: assignments per IDRubr first, then the rubric
                    ' rows.
                    For Each rowHoofdRubriekInstructieGegevensOverdracht As DataRow In tblHoofdRubriekInstructieGegevensOverdracht.Rows
                        Dim IDRubr As Long = rowHoofdRubriekInstructieGegevensOverdracht("IDRubr")

                        sqlStringToExecute = " DELETE FROM tblGeleideAccControleVerantwoordelijken" &
                        " WHERE WPID=" & WPID &
                        " AND InstructieID=" & IDRubr & ""

                        _database.ExecSQL(sqlStringToExecute)
                        If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                    Next

                    sqlStringToExecute = " DELETE FROM tblGeleideAccContrRubrieken" &
                        " WHERE RubriekSjabloon='" & LeadsheetCode.Replace("'", "''") & "'" &
                        " AND HoofdRubriekId='" & HoofdRubriekID.Replace("'", "''") & "'" &
                        " AND HoofdRubriekOmschrijving='" & HoofdRubriekOmschrijving.Replace("'", "''") & "'" &
                        " AND ID=" & WPID & ""

                    _database.ExecSQL(sqlStringToExecute)
                    If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                ElseIf tviInstructieOrSubInstructieSoort = "1" Then

                    ' At level 1 the item's header text becomes RubriekSjabloon, replacing the
                    ' value from getSjabloonID, and every rubric row of that template in the work
                    ' program is removed.
                    LeadsheetCode = tviInstructieOrSubInstructieHeader

                    Dim WPID As Integer = CType(_database.GetValue("ID", "tblGeleideAccControle", "RelatieID=" & RelatieIDsInstructieVerwijderen & " AND Jaar=" & selectedJaarInstructieVerwijderen & ""), Integer)

                    Dim sqlStringToExecute As String = " SELECT * FROM tblGeleideAccContrRubrieken" &
                        " WHERE RubriekSjabloon='" & LeadsheetCode.Replace("'", "''") & "'" &
                        " AND ID=" & WPID & ""

                    Dim tblSjabloonInstructieGegevensOverdracht As New DataTable
                    _database.GetData(sqlStringToExecute, tblSjabloonInstructieGegevensOverdracht)

                    For Each rowSjabloonInstructieGegevensOverdracht As DataRow In tblSjabloonInstructieGegevensOverdracht.Rows
                        Dim IDRubr As Long = rowSjabloonInstructieGegevensOverdracht("IDRubr")

                        sqlStringToExecute = " DELETE FROM tblGeleideAccControleVerantwoordelijken" &
                        " WHERE WPID=" & WPID &
                        " AND InstructieID=" & IDRubr & ""

                        _database.ExecSQL(sqlStringToExecute)
                        If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                    Next

                    sqlStringToExecute = " DELETE FROM tblGeleideAccContrRubrieken" &
                        " WHERE RubriekSjabloon='" & LeadsheetCode.Replace("'", "''") & "'" &
                        " AND ID=" & WPID & ""

                    _database.ExecSQL(sqlStringToExecute)
                    If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                End If

                ' The whole tree is rebuilt rather than one item removed, because a delete can
                ' remove several levels at once.
                Call Vul_tvWerkinstructiesKlant()

                If RelatieIDsInstructieVerwijderen = parentFormAuditPlanRelatieIDOpenstaandWP Then
                    Me.parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                End If

            Catch rse As Exception
                ' Statements that ran before the failure are not undone here. So after the
                ' message, the tree is reloaded (errors in doing so are ignored) and the parent
                ' form is flagged just as on success.
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                Call PMmisc.msgBoxError("Het verwijderen is niet (volledig) gelukt:" & Environment.NewLine & Environment.NewLine & rse.Message, "", Me)
                Try
                    Call Vul_tvWerkinstructiesKlant()
                Catch ex As Exception
                End Try
                If RelatieIDsInstructieVerwijderen = parentFormAuditPlanRelatieIDOpenstaandWP Then
                    Me.parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                End If
            End Try

            ' The cursor reset sits inside the If, because the cursor is only changed after the
            ' user confirms.
            Me.Cursor = Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

        End If

    End Sub

End Class
