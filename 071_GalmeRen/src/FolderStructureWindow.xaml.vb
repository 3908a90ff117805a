' Rebuilds, in a second tree, the chain of folders above a node the user picks in the schema tree,
' and keeps one matching row in virtualFILEdt with the columns Hoofdmap, Jaar and Submap1 to
' Submap4. A context menu on that tree lets the user change the year, add or rename a folder
' through SchemaNweStructuurWijzigen and the confirm button, or remove a branch, and each change
' is written back into the table rows. The level digit at the start of each item's Tag is compared
' with sLaagsteLevel, which is captured when a schema node is picked, to decide which menu items
' are enabled. The run button passes the table on to MappenAnalyse in add or delete mode. The
' select buttons toggle the Uitvoeren column of _resultTable and recount through
' CheckNumberOfItemsChecked.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.File.DocMaker

Partial Public Class FolderStructureWindow
    Inherits Window

#Region "Tab3 - Mappen aanvullen/verwijderen"
    ''' <summary>
    ''' Rebuilds tvGekozenStructuur and virtualFILEdt from scratch on every selection. It reads the
    ''' chosen node and up to four ancestors, shifts the names so that the topmost one becomes the
    ''' main folder, and nests one item per level. Exactly one row is added, at whichever level the
    ''' chain runs out.
    ''' </summary>
    Private Sub tvSchemaVoorbeeld_SelectedItemChanged(sender As Object, e As RoutedPropertyChangedEventArgs(Of Object))
        virtualFILEdt.Rows.Clear()
        tvGekozenStructuur.Items.Clear()
        Dim tvi_1_gekozen_level As TreeViewItem
        Dim tvi_tmp_gekozen_level As TreeViewItem
        Dim tvi_2_gekozen_level As TreeViewItem
        Dim tvi_3_gekozen_level As TreeViewItem
        Dim tvi_4_gekozen_level As TreeViewItem
        Dim tvi_5_gekozen_level As TreeViewItem
        ' The waarde*_level variables hold headers from the selected node (6) upward to its fourth
        ' ancestor (2); the waarde*_uit variables hold the same names reordered top-down, starting
        ' at 1.
        Dim waarde6_level, waarde5_level, waarde4_level, waarde3_level, waarde2_level As String
        Dim waarde6_uit, waarde5_uit, waarde4_uit, waarde3_uit, waarde2_uit, waarde1_uit As String
        Dim dr As DataRow
        waarde6_level = "" : waarde5_level = "" : waarde4_level = "" : waarde3_level = "" : waarde2_level = ""
        waarde6_uit = "" : waarde5_uit = "" : waarde4_uit = "" : waarde3_uit = "" : waarde2_uit = "" : waarde1_uit = ""

        Try
            tvi_1_gekozen_level = CType(tvSchemaVoorbeeld.SelectedItem, TreeViewItem)
            'check for laagste level
            If tvi_1_gekozen_level Is Nothing Then Exit Sub
            ' The first Tag character is the node's level digit, which the context menu later
            ' compares against. A missing Tag throws, and the handler leaves without changing the
            ' cleared tree.
            Dim sTag As String = tvi_1_gekozen_level.Tag.ToString
            sLaagsteLevel = sTag.Substring(0, 1)
        Catch ex As Exception
            Exit Sub
        End Try

        tvi_tmp_gekozen_level = New TreeViewItem()
        'Fill up schema
        waarde6_level = tvi_1_gekozen_level.Header.ToString
        ' Each step up uses TryCast, so above the root item the parent becomes Nothing and the
        ' next Header access throws. The empty Catch stops the walk there, leaving every higher
        ' level as "", so the number of filled names tells the depth.
        Try  'Trying to get the "deeper levels"
            Dim tviParent As TreeViewItem = TryCast(tvi_1_gekozen_level.Parent, TreeViewItem)
            waarde5_level = tviParent.Header.ToString.Trim
            Dim tviGrootParent As TreeViewItem = TryCast(tviParent.Parent, TreeViewItem)
            waarde4_level = tviGrootParent.Header.ToString.Trim
            Dim tviOverGrootParent As TreeViewItem = TryCast(tviGrootParent.Parent, TreeViewItem)
            waarde3_level = tviOverGrootParent.Header.ToString.Trim
            waarde2_level = TryCast(tviOverGrootParent.Parent, TreeViewItem).Header.ToString.Trim
        Catch ex As Exception
        End Try

        ' The first non-empty name from the top becomes the main folder. For example, picking C
        ' under B under root item A fills waarde6=C, waarde5=B and waarde4=A, so the third branch
        ' gives uit1=A, uit2=B and uit3=C.
        If waarde2_level <> "" Then
            waarde1_uit = waarde2_level
            waarde2_uit = waarde3_level
            waarde3_uit = waarde4_level
            waarde4_uit = waarde5_level
            waarde5_uit = waarde6_level
        ElseIf waarde3_level <> "" Then
            waarde1_uit = waarde3_level
            waarde2_uit = waarde4_level
            waarde3_uit = waarde5_level
            waarde4_uit = waarde6_level
        ElseIf waarde4_level <> "" Then
            waarde1_uit = waarde4_level
            waarde2_uit = waarde5_level
            waarde3_uit = waarde6_level
        ElseIf waarde5_level <> "" Then
            waarde1_uit = waarde5_level
            waarde2_uit = waarde6_level
        Else
            waarde1_uit = waarde6_level
        End If

        dr = virtualFILEdt.NewRow

        ' A main folder named exactly "Jaar" gets a year: the one in cmbJaarTab3's selected row,
        ' or PMfuncties.GetJaarNumber for the current date when that is empty. The year appears in
        ' the header in parentheses and as the second path segment.
        If waarde1_uit = "Jaar" Then
            sCurrentJaar = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaarTab3), "Jaar").ToString
            If sCurrentJaar = "" Then
                sCurrentJaar = PMfuncties.GetJaarNumber(_database, Date.Now).ToString
            End If
            tvi_tmp_gekozen_level.Header = waarde1_uit & " (" & sCurrentJaar & ")"
            sHoofdPadGewijzigdeStructuur = waarde1_uit & "\" & sCurrentJaar
            dr("Jaar") = sCurrentJaar
            ' Keeps the combo showing the same year that was just written into the header and the
            ' row.
            cmbJaarTab3.SelectedValue = sCurrentJaar
        Else
            ' Without a year folder, sCurrentJaar is cleared and the Jaar column of the row is
            ' left unset.
            sCurrentJaar = "" 'Geen jaar
            tvi_tmp_gekozen_level.Header = waarde1_uit
            sHoofdPadGewijzigdeStructuur = waarde1_uit
        End If
        dr("Hoofdmap") = waarde1_uit

        ' Tags follow the form "digit - name" with levels 1 to 5; the context menu and the delete
        ' handler read only the first character.
        tvi_tmp_gekozen_level.Tag = "1 - " & waarde1_uit
        tvi_tmp_gekozen_level.IsExpanded = True
        tvi_tmp_gekozen_level.ItemStringFormat = "Folder"
        tvGekozenStructuur.Items.Add(tvi_tmp_gekozen_level)

        'Write Virtual FIL to make sure that yyyy is replaced when actually creating the folders
        If waarde2_uit = "" Then
            ' A one-level chain stores only Hoofdmap (and Jaar). Each later level repeats this
            ' early exit, so the row is added once, holding as many Submap columns as there are
            ' levels.
            virtualFILEdt.Rows.Add(dr)
            Exit Sub
        End If
        'Subniveau 1
        tvi_2_gekozen_level = New TreeViewItem With {
            .Header = waarde2_uit,
            .Tag = "2 - " & waarde2_uit
        }
        ' The path grows by one backslash-joined segment per level; for example A, B and C give
        ' "A\B\C", and a year folder starts the path with "Jaar\" plus the year.
        sHoofdPadGewijzigdeStructuur += "\" & waarde2_uit
        dr("Submap1") = waarde2_uit
        tvi_2_gekozen_level.ItemStringFormat = "Folder"
        ' Each new item is nested under the previous one, so the tree is a single chain whose
        ' depth matches the filled Submap columns.
        tvi_tmp_gekozen_level.Items.Add(tvi_2_gekozen_level)
        tvi_2_gekozen_level.IsExpanded = True


        'Subniveau 2
        If waarde3_uit = "" Then
            ' The chain ends at the second level, so the row holds Hoofdmap and Submap1.
            virtualFILEdt.Rows.Add(dr)
            Exit Sub
        End If
        tvi_3_gekozen_level = New TreeViewItem With {
            .Header = waarde3_uit,
            .Tag = "3 - " & waarde3_uit
        }
        sHoofdPadGewijzigdeStructuur += "\" & waarde3_uit
        dr("Submap2") = waarde3_uit
        tvi_3_gekozen_level.ItemStringFormat = "Folder"
        tvi_2_gekozen_level.Items.Add(tvi_3_gekozen_level)
        tvi_3_gekozen_level.IsExpanded = True

        'Subniveau 3
        If waarde4_uit = "" Then
            ' The chain ends at the third level, so the row holds Hoofdmap up to Submap2.
            virtualFILEdt.Rows.Add(dr)
            Exit Sub
        End If
        tvi_4_gekozen_level = New TreeViewItem With {
            .Header = waarde4_uit,
            .Tag = "4 - " & waarde4_uit
        }
        sHoofdPadGewijzigdeStructuur += "\" & waarde4_uit
        dr("Submap3") = waarde4_uit
        tvi_4_gekozen_level.ItemStringFormat = "Folder"
        tvi_3_gekozen_level.Items.Add(tvi_4_gekozen_level)
        tvi_4_gekozen_level.IsExpanded = True

        'Subniveau 4
        If waarde5_uit = "" Then
            ' The chain ends at the fourth level, so the row holds Hoofdmap up to Submap3.
            virtualFILEdt.Rows.Add(dr)
            Exit Sub
        End If
        tvi_5_gekozen_level = New TreeViewItem With {
            .Header = waarde5_uit,
            .Tag = "5 - " & waarde5_uit
        }
        sHoofdPadGewijzigdeStructuur += "\" & waarde5_uit
        dr("Submap4") = waarde5_uit
        tvi_5_gekozen_level.ItemStringFormat = "Folder"
        tvi_4_gekozen_level.Items.Add(tvi_5_gekozen_level)
        tvi_5_gekozen_level.IsExpanded = True

        ' All five names are present, so the row holds Hoofdmap through Submap4.
        virtualFILEdt.Rows.Add(dr)


    End Sub

#Region "Wijzigen in de folders aan de rechterkant beheren"

    'standaard menu-functionaliteit
    Private Sub tvGekozenStructuur_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Selects the item under the pointer before the menu opens, because ContextMenuOpening and
        ' every menu handler act on SelectedItem. Any failure in the lookup or selection is
        ' swallowed, leaving the previous selection.
        Try
            Dim curPosition As Point = e.GetPosition(tvGekozenStructuur) ' Get mouse position
            ' The new item is replaced at once by the lookup result.
            Dim tviClickItem As New TreeViewItem
            tviClickItem = PMTVDossier.GetTreeViewItem(tvGekozenStructuur, curPosition)


            tviClickItem.IsSelected = True ' select treeviewitem at mouse position
            tviClickItem.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tvGekozenStructuur_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' With an empty tree the menu is suppressed, but the method still runs on. With no
        ' selection, the Tag access in the Try throws, and the Catch disables all four items.
        If tvGekozenStructuur.Items.Count = 0 Then
            e.Handled = True
        End If
        Dim tvi_gekozen_level As TreeViewItem = CType(tvGekozenStructuur.SelectedItem, TreeViewItem)

        ' The items are taken by position 0, 2, 4 and 6 in the resource, so reordering the menu
        ' changes which item each variable controls.
        Dim cntxtMnu As ContextMenu = CType(FindResource("TreeViewContextMenu_tvGekozenStructuur"), ContextMenu)
        Dim mnuItemToevoegenAnderJaar As MenuItem = CType(cntxtMnu.Items(0), MenuItem)
        Dim mnuItemToevoegenAanGekozenStructuur As MenuItem = CType(cntxtMnu.Items(2), MenuItem)
        Dim mnuItemWijzigenVanGekozenStructuur As MenuItem = CType(cntxtMnu.Items(4), MenuItem)
        Dim mnuItemVerwijderenUitGekozenStructuur As MenuItem = CType(cntxtMnu.Items(6), MenuItem)

        ' Every item is reset to visible and enabled on each opening, so states from the previous
        ' opening do not carry over.
        mnuItemToevoegenAanGekozenStructuur.Visibility = Visibility.Visible
        mnuItemWijzigenVanGekozenStructuur.Visibility = Visibility.Visible
        mnuItemVerwijderenUitGekozenStructuur.Visibility = Visibility.Visible

        mnuItemToevoegenAnderJaar.IsEnabled = True
        mnuItemToevoegenAanGekozenStructuur.IsEnabled = True
        mnuItemWijzigenVanGekozenStructuur.IsEnabled = True
        mnuItemVerwijderenUitGekozenStructuur.IsEnabled = True
        Dim waardeTmp As String = ""
        Try
            Dim sAangeklikteLevel As String = tvi_gekozen_level.Tag.ToString.Substring(0, 1)
            ' The length check keeps Substring(0, 4) from throwing. A year header such as "Jaar
            ' (…)" passes and enables the year item, while a bare "Jaar" of four characters leaves
            ' waardeTmp empty and disables it.
            If tvi_gekozen_level.Header.ToString.Length > 4 Then
                waardeTmp = tvi_gekozen_level.Header.ToString.Substring(0, 4)
            End If

            If waardeTmp = "Jaar" Then
                mnuItemToevoegenAnderJaar.IsEnabled = True
            Else
                mnuItemToevoegenAnderJaar.IsEnabled = False
            End If
            ' In add mode, the clicked item's level is compared with sLaagsteLevel. For example,
            ' with sLaagsteLevel "3", clicking level 2 disables add, rename and remove; clicking
            ' level 3 allows only add; clicking level 4 allows all three. Level 5 can never take a
            ' child.
            If optStructuurDelete.IsChecked = False Then ' Structuur aanvullen
                ' A Tag starting with "X" suppresses the menu. CInt("X") on the next line then
                ' throws, so the Catch disables every item.
                If sAangeklikteLevel = "X" Then e.Handled = True
                'If level hoger is dan laagste level laatste map -> niet toevoegen
                If CInt(sLaagsteLevel) > CInt(sAangeklikteLevel) Then ' Hierdoor is alles vanaf hoofdmap toe te voegen.
                    mnuItemToevoegenAanGekozenStructuur.IsEnabled = False
                    mnuItemWijzigenVanGekozenStructuur.IsEnabled = False
                    mnuItemVerwijderenUitGekozenStructuur.IsEnabled = False
                End If
                If CInt(sLaagsteLevel) = CInt(sAangeklikteLevel) Then  'Aangeklikte level is hetzelfde als het niveau van de laagste map-'t feitelijke niveau
                    'Wel toestaan toevoegen van nieuwe map-verder naar beneden
                    mnuItemWijzigenVanGekozenStructuur.IsEnabled = False
                    mnuItemVerwijderenUitGekozenStructuur.IsEnabled = False
                End If
                If sAangeklikteLevel = "5" Then
                    mnuItemToevoegenAanGekozenStructuur.IsEnabled = False
                End If
            Else
                ' In delete mode only the year item stays visible; the three editing items are
                ' hidden.
                mnuItemToevoegenAanGekozenStructuur.Visibility = Visibility.Collapsed
                mnuItemWijzigenVanGekozenStructuur.Visibility = Visibility.Collapsed
                mnuItemVerwijderenUitGekozenStructuur.Visibility = Visibility.Collapsed
            End If
        Catch ex As Exception
            ' Any failure reading the Tag or Header, or converting a level digit, leaves every
            ' item disabled.
            mnuItemToevoegenAnderJaar.IsEnabled = False
            mnuItemToevoegenAanGekozenStructuur.IsEnabled = False
            mnuItemWijzigenVanGekozenStructuur.IsEnabled = False
            mnuItemVerwijderenUitGekozenStructuur.IsEnabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Opens the popup at the pointer and drops down the year combo; the change itself is applied
    ''' in cmbJaarTab3_SelectionChanged once a year is picked. Setting StaysOpen to False lets a
    ''' click outside close the popup.
    ''' </summary>
    Private Sub mnuItemToevoegenAnderJaarAanGekozenStructuur_Click(sender As Object, e As RoutedEventArgs)
        'First get the new value
        'Second from menu item change the jaar to the new value - everywhere
        PopupJaarWijzigen.Placement = PlacementMode.Mouse
        PopupJaarWijzigen.IsOpen = True
        PopupJaarWijzigen.StaysOpen = False
        cmbJaarTab3.IsDropDownOpen = True
    End Sub

    ''' <summary>
    ''' Stores the picked year in sCurrentJaar, relabels the item currently selected in
    ''' tvGekozenStructuur as "Jaar (year)", and writes the year into every row's Jaar column.
    ''' Through the menu, that item is a year folder, since only then is the year item enabled.
    ''' Failures are swallowed.
    ''' </summary>
    Private Sub cmbJaarTab3_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim parentTvI As TreeViewItem
            Dim nweJaar As String
            Dim dr As DataRow
            'first select the jaar folder.  
            parentTvI = CType(tvGekozenStructuur.SelectedItem, TreeViewItem)
            nweJaar = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaarTab3), "Jaar").ToString
            sCurrentJaar = nweJaar
            'Do not perform if there is no parentTvI - meaning no folders have been added to the structure.
            If parentTvI Is Nothing Then
                Exit Sub
            End If
            parentTvI.Header = "Jaar" & " (" & nweJaar & ")"

            'Now adjust the levels
            For Each dr In virtualFILEdt.Rows
                dr("Jaar") = nweJaar
            Next

            ' Commits the edited rows so they carry no pending changes.
            virtualFILEdt.AcceptChanges()
            PopupJaarWijzigen.IsOpen = False


        Catch ex As Exception
        End Try
    End Sub

    'menu-functionaliteit eigen toevoegingen
    Private Sub mnuItemToevoegenAanGekozenStructuur_Click(sender As Object, e As RoutedEventArgs)
        ' True asks SchemaNweStructuurWijzigen for a new folder under the selected item.
        SchemaNweStructuurWijzigen(True)
    End Sub

    Private Sub mnuItemWijzigenVanGekozenStructuur_Click(sender As Object, e As RoutedEventArgs)
        ' False asks SchemaNweStructuurWijzigen to rename the selected item.
        SchemaNweStructuurWijzigen(False)
    End Sub

    ''' <summary>
    ''' Does nothing while txtMapTypeTab3 is blank. When ClsDocmanagement.Dossier_ASCIIfout returns
    ''' False for the name, the text "Naam map wijzigen" routes to EigenMapWijzigenOpslaan and any
    ''' other text routes to EigenMapNieuwOpslaan. Otherwise an error is shown and the name box is
    ''' refocused.
    ''' </summary>
    Private Sub cmdBevestigenMapWijzigenTab3_Click(sender As Object, e As RoutedEventArgs)
        If txtMapTypeTab3.Text.Trim = "" Then
            Exit Sub
        End If
        If ClsDocmanagement.Dossier_ASCIIfout(txtMapNaamTab3.Text) = False Then
            If txtMapTypeTab3.Text = "Naam map wijzigen" Then
                EigenMapWijzigenOpslaan()
            Else
                EigenMapNieuwOpslaan()
            End If
        Else
            ' StaysOpen is raised while the error message is shown so the popup keeps its entry,
            ' then lowered again once focus is back on the name box.
            PopupMappenNweStructuurWijzigen.StaysOpen = True
            PMmisc.msgBoxError("Uw invoer voldoet niet aan de z.g. ASCII-norm! Gebruik geen speciale tekens, behalve evt. liggende streepjes ( - ) of underscores ( _ )." & Environment.NewLine & Environment.NewLine &
                                "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)
            txtMapNaamTab3.Focus()
            txtMapNaamTab3.SelectAll()
            PopupMappenNweStructuurWijzigen.StaysOpen = False

        End If
    End Sub

    ''' <summary>
    ''' Removes the selected folder and everything below it. It collects the headers of the item's
    ''' ancestors, clears the matching column and all deeper columns in the rows on that path,
    ''' merges the rows that now end at the parent into one, and finally drops the item from the
    ''' tree.
    ''' </summary>
    Private Sub mnuItemVerwijderenUitGekozenStructuur_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim parentTvI, tviAangeklikteMap As TreeViewItem
            Dim AangeklikteMap, DeelStructuurH, DeelStructuur1, DeelStructuur2, DeelStructuur3, structureLevel As String
            Dim filterString As String
            Dim dr() As DataRow
            DeelStructuurH = "" : DeelStructuur1 = "" : DeelStructuur2 = "" : DeelStructuur3 = ""
            filterString = ""
            tviAangeklikteMap = CType(tvGekozenStructuur.SelectedItem, TreeViewItem)
            ' If the selection is missing or has no Tag, the exception is swallowed and neither
            ' the tree nor the table changes.
            parentTvI = TryCast(tviAangeklikteMap.Parent, TreeViewItem)
            AangeklikteMap = tviAangeklikteMap.Header.ToString.Trim
            structureLevel = tviAangeklikteMap.Tag.ToString.Substring(0, 1)
            If structureLevel = "2" Then 'Een set van submap 1 mag verwijderd worden.
                DeelStructuurH = TryCast(tviAangeklikteMap.Parent, TreeViewItem).Header.ToString.Trim
                ' A year folder's header carries a "(year)" suffix, while its rows store plain
                ' "Jaar" in Hoofdmap, so the prefix is reduced to match the filter.
                If DeelStructuurH.StartsWith("Jaar", StringComparison.Ordinal) Then
                    DeelStructuurH = "Jaar"
                End If
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & AangeklikteMap & "'"
                dr = virtualFILEdt.Select(filterString)
                ' For example, rows A/B/C and A/B/D with B removed at level 2 both get empty
                ' Submap1 to Submap4. The filter below then finds two rows A with nothing beneath,
                ' and the duplicate removal keeps one.
                If dr.Count <> 0 Then   'Set filledValue to ""
                    For Each row As DataRow In dr
                        row("Submap1") = ""
                        row("Submap2") = ""
                        row("Submap3") = ""
                        row("Submap4") = ""
                    Next
                    virtualFILEdt.AcceptChanges()
                End If
                ' The second filter finds rows ending at the parent. It also matches Null, because
                ' rows added before a level was reached never had that column set.
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND (Submap1='' OR Submap1 Is Null)"

            ElseIf structureLevel = "3" Then
                Dim tmpTvI As TreeViewItem = TryCast(tviAangeklikteMap.Parent, TreeViewItem)
                DeelStructuur1 = tmpTvI.Header.ToString.Trim
                DeelStructuurH = TryCast(tmpTvI.Parent, TreeViewItem).Header.ToString.Trim
                If DeelStructuurH.StartsWith("Jaar", StringComparison.Ordinal) Then
                    DeelStructuurH = "Jaar"
                End If
                ' At level 3 the filter pins Hoofdmap and Submap1 from the two ancestors and
                ' matches the clicked name in Submap2.
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & DeelStructuur1 & "' AND Submap2='" & AangeklikteMap & "'"
                dr = virtualFILEdt.Select(filterString)
                If dr.Count <> 0 Then   'Set filledValue to "" for Submap2-4
                    For Each row As DataRow In dr
                        row("Submap2") = ""
                        row("Submap3") = ""
                        row("Submap4") = ""
                    Next
                    virtualFILEdt.AcceptChanges()
                End If
                ' Matches the rows that now end at Submap1 under the same main folder.
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & DeelStructuur1 & "' AND (Submap2='' OR Submap2 Is Null)"


            ElseIf structureLevel = "4" Then
                Dim tmpTvI As TreeViewItem = TryCast(tviAangeklikteMap.Parent, TreeViewItem)
                DeelStructuur2 = tmpTvI.Header.ToString.Trim
                tmpTvI = TryCast(tmpTvI.Parent, TreeViewItem)
                DeelStructuur1 = tmpTvI.Header.ToString.Trim
                DeelStructuurH = TryCast(tmpTvI.Parent, TreeViewItem).Header.ToString.Trim
                If DeelStructuurH.StartsWith("Jaar", StringComparison.Ordinal) Then
                    DeelStructuurH = "Jaar"
                End If
                ' At level 4 the three ancestors fix Hoofdmap, Submap1 and Submap2, and the
                ' clicked name is matched in Submap3.
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & DeelStructuur1 & "' AND Submap2='" & DeelStructuur2 & "' AND Submap3='" & AangeklikteMap & "'"
                dr = virtualFILEdt.Select(filterString)
                If dr.Count <> 0 Then   'Set filledValue to "" for Submap3-4
                    For Each row As DataRow In dr
                        row("Submap3") = ""
                        row("Submap4") = ""
                    Next
                    virtualFILEdt.AcceptChanges()
                End If
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & DeelStructuur1 & "' AND Submap2='" & DeelStructuur2 & "' AND (Submap3='' OR Submap3 Is Null)"

            ElseIf structureLevel = "5" Then
                Dim tmpTvI As TreeViewItem = TryCast(tviAangeklikteMap.Parent, TreeViewItem)
                DeelStructuur3 = tmpTvI.Header.ToString.Trim
                tmpTvI = TryCast(tmpTvI.Parent, TreeViewItem)
                DeelStructuur2 = tmpTvI.Header.ToString.Trim
                tmpTvI = TryCast(tmpTvI.Parent, TreeViewItem)
                DeelStructuur1 = tmpTvI.Header.ToString.Trim
                DeelStructuurH = TryCast(tmpTvI.Parent, TreeViewItem).Header.ToString.Trim
                If DeelStructuurH.StartsWith("Jaar", StringComparison.Ordinal) Then
                    DeelStructuurH = "Jaar"
                End If
                ' At level 5 all four ancestors fix the path, and only Submap4 is cleared.
                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & DeelStructuur1 & "' AND Submap2='" & DeelStructuur2 & "' AND Submap3='" & DeelStructuur3 & "' AND Submap4='" & AangeklikteMap & "'"
                dr = virtualFILEdt.Select(filterString)
                If dr.Count <> 0 Then   'Set filledValue to "" for Submap4
                    For Each row As DataRow In dr
                        row("Submap4") = ""
                    Next
                    virtualFILEdt.AcceptChanges()
                End If

                filterString = " Hoofdmap='" & DeelStructuurH & "' AND Submap1='" & DeelStructuur1 & "' AND Submap2='" & DeelStructuur2 & "' AND Submap3='" & DeelStructuur3 & "' AND (Submap4='' OR Submap4 Is Null)"

            End If
            'Search for the row
            dr = virtualFILEdt.Select(filterString)
            ' Keeps the first row that was found and deletes the others; AcceptChanges then
            ' removes the deleted rows from the table. With one match, or none, nothing is
            ' deleted.
            If dr.Count > 1 Then
                Dim i As Integer = 0
                'Now delete all of the found ambiguous rows except for one
                For Each row As DataRow In dr
                    i += 1
                    If i > 1 Then
                        row.Delete()
                    End If
                Next
                virtualFILEdt.AcceptChanges()

            End If
            ' The tree item is removed last. If anything earlier throws, the Catch swallows it and
            ' the item stays visible.
            parentTvI.Items.Remove(tviAangeklikteMap)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' "All schemas" clears and disables the schema combo; otherwise the combo is re-enabled and
    ''' its first entry is selected.
    ''' </summary>
    Private Sub optAlleSchemasTab3_Click(sender As Object, e As RoutedEventArgs)
        If optAlleSchemasTab3.IsChecked = True Then
            cmbSchemasTab3_2.SelectedIndex = -1
            cmbSchemasTab3_2.IsEnabled = False
        Else
            cmbSchemasTab3_2.IsEnabled = True
            cmbSchemasTab3_2.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' The add option sends "aanvullen" to MappenAnalyse; any other state sends "verwijderen".
    ''' </summary>
    Private Sub cmdUitvoerenGewijzigdeStructuur_Click(sender As Object, e As RoutedEventArgs)
        If optStructuurAdd.IsChecked = True Then
            MappenAnalyse("aanvullen")
        Else
            MappenAnalyse("verwijderen")
        End If
    End Sub

#End Region

#Region "Buiten tabcontrol om statussen algemeen instellen voor alle tabbladen (lijsten) via onderstaande drie knoppen."

    'Alle boxjes aanvinken van wat voldoende doorzoekbaar is 
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        ' Ticks only rows whose PadBevatBestandenJN reads "Nee". If reading that column fails, the
        ' Catch ticks every row instead.
        Try
            For Each dr As DataRow In _resultTable.Rows
                If dr("PadBevatBestandenJN").ToString = "Nee" Then
                    dr("Uitvoeren") = True
                End If
            Next
        Catch ex As Exception
            For Each dr As DataRow In _resultTable.Rows
                dr("Uitvoeren") = True
            Next
        End Try

        ' Recounts after the change so the totals match the new Uitvoeren values.
        CheckNumberOfItemsChecked()
    End Sub

    'Alle boxjes uitvinken
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Select() without a filter returns every row as an array, so each row is unticked.
            For Each dr As DataRow In _resultTable.Select()
                dr("Uitvoeren") = False
            Next
        Catch ex As Exception
        End Try
        CheckNumberOfItemsChecked()
    End Sub

    ''' <summary>
    ''' Walks up the visual tree from the clicked checkbox to its ListViewItem, then on to the
    ''' ListView, and selects that row's data item so the click also selects the row. If no such
    ''' ancestor exists, the exception is swallowed, and the count is still refreshed.
    ''' </summary>
    Private Sub chk1_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim depobj As DependencyObject = CType(sender, DependencyObject)
            While depobj IsNot Nothing AndAlso Not (TypeOf depobj Is ListViewItem)
                depobj = VisualTreeHelper.GetParent(depobj)
            End While


            Dim item As ListViewItem = CType(depobj, ListViewItem)

            While depobj IsNot Nothing AndAlso Not (TypeOf depobj Is ListView)
                depobj = VisualTreeHelper.GetParent(depobj)
            End While

            CType(depobj, ListView).SelectedItem = item.Content
        Catch ex As Exception
        End Try
        CheckNumberOfItemsChecked()
    End Sub


#End Region

    'Taakbalkhelp
    Private Sub frmHelp(sender As Object, eventArgs As RoutedEventArgs)
        Call PMmisc.PM_ShowHelp("https://help.example/record/file/handleiding-file/starten-met-file/onderhoud-bestaande-relatiedossiers")
    End Sub

    'ESC
    Private Sub frmClose(sender As Object, eventArgs As RoutedEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the parent dossier form is still loaded, it is shown in the taskbar again at full
    ''' opacity. _messageForm is closed after the Try, so this happens even when restoring the
    ''' parent fails.
    ''' </summary>
    Private Sub frmOnderhoud_Closing(sender As Object, e As CancelEventArgs)
        Try
            If parentFormRelatieDossier.IsLoaded Then
                'Ga terug naar the Relatie-dossiersformulier tonen
                parentFormRelatieDossier.ShowInTaskbar = True
                parentFormRelatieDossier.Opacity = 1.0
            End If
        Catch ex As Exception
        End Try
        _messageForm.Close()
    End Sub
End Class
