' Keeps an in-memory folder table, virtualFILEdt, in step with a WPF tree of folders while the
' user renames a folder or adds a subfolder from a popup. Each tree item's Tag starts with a
' one-digit level, 1 for a main folder down to 5. The methods rebuild a folder's path by walking
' Parent links up to level 1 and match that path against the Hoofdmap and Submap1 to Submap4
' columns. Main folders whose header starts with "Jaar" map to Hoofdmap "Jaar", and when a folder
' is added the year goes in the Jaar column. Each change checks for a sibling with the same name,
' then rewrites or adds rows, then updates the tree and closes the popup.
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Partial Public Class FolderStructureWindow
    Inherits Global.System.Windows.Window


#Region ">>>>>  Aanleg van een inhoudstafel  <<<<<"

    ''' <summary>
    ''' Renames the selected tree folder to the text in txtMapNaamTab3 and rewrites the matching
    ''' table column for every row under the old path. It rejects the change when the name is
    ''' unchanged or when a sibling at the same level already has it.
    ''' </summary>
    Private Sub EigenMapWijzigenOpslaan()
        '>>> de aangeklikte mapnaam al dan niet wijzigen
        Dim hetGekozenNode As TreeViewItem = tvGekozenStructuur.SelectedItem
        ' Both names are trimmed, so a change that only adds or removes surrounding spaces counts
        ' as no change.
        Dim oudeMapNaam As String = hetGekozenNode.Header.ToString.Trim
        Dim nieuweMapNaam As String = txtMapNaamTab3.Text.Trim
        ' Only the first character of the Tag is read, so the level must be one digit; the Tag is
        ' rebuilt in that form at the end of this method.
        Dim hoeveesteNiveau As String = hetGekozenNode.Tag.ToString.Substring(0, 1)

        ' When the name is unchanged, the user is told, the text is selected for retyping, and the
        ' method leaves without touching the table or the tree.
        If oudeMapNaam = nieuweMapNaam Then
            ' StaysOpen is set to True while the message box has focus so the popup does not close
            ' when focus moves away from it, and it is set back to False afterwards.
            Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
            PMmisc.msgBoxInfo("U hebt de mapnaam niet gewijzigd!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
            txtMapNaamTab3.Focus()
            txtMapNaamTab3.SelectAll()
            Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
            Exit Sub
        End If

        Dim sqlString As String, HoofdMapnaam As String, Submap1 As String, Submap2 As String, Submap3 As String
        ' Levels 2 to 5 map to Submap1 to Submap4. A level-1 node matches no case here, so only
        ' its header and tag are changed below and the table keeps the old main-folder name.
        Select Case hoeveesteNiveau
            Case "2"
                '>>> dit is een submap van het eerste niveau
                '>>> --------------------------------------
                HoofdMapnaam = TryCast(hetGekozenNode.Parent, TreeViewItem).Header.ToString.Trim
                ' Year folders are stored under the single main folder key "Jaar", with the year
                ' in its own column. A header shorter than four characters is not a year folder.
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    HoofdMapnaam = "Jaar"
                End If
                ' Duplicate check: any row with the same parent path that already uses the new
                ' name at this level ends the method after a message.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' This filter fixes only Hoofdmap and Submap1, so rows of deeper subfolders under
                ' the old folder match as well, and the whole subtree moves to the new name.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(oudeMapNaam) & "'"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap1") = nieuweMapNaam
                    Next
                    ' AcceptChanges marks the edited rows Unchanged, so they no longer show up as
                    ' modified in the table's row states.
                    virtualFILEdt.AcceptChanges()
                End If
            Case "3"
                '>>> dit is een submap van het tweede niveau
                '>>> --------------------------------------
                Dim zNiveau_1_Parent As TreeViewItem = TryCast(hetGekozenNode.Parent, TreeViewItem)
                Submap1 = zNiveau_1_Parent.Header.ToString.Trim
                ' A level-3 node has two tree ancestors, and the outer one is the main folder.
                ' Each step up casts Parent to TreeViewItem.
                HoofdMapnaam = TryCast(zNiveau_1_Parent.Parent, TreeViewItem).Header.ToString.Trim
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    HoofdMapnaam = "Jaar"
                End If
                ' Same duplicate rule one level deeper: the parent path is Hoofdmap plus Submap1,
                ' and the new name is tested in Submap2.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(oudeMapNaam) & "'"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap2") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                End If
            Case "4"
                '>>> dit is een submap van het derde niveau
                '>>> --------------------------------------
                Dim zNiveau_2_Parent As TreeViewItem = TryCast(hetGekozenNode.Parent, TreeViewItem)
                ' For a level-4 node the path is read upward from the direct parent (Submap2) to
                ' the main folder (Hoofdmap), three ancestors in all.
                Submap2 = zNiveau_2_Parent.Header.ToString.Trim
                Dim zNiveau_1_Parent As TreeViewItem = TryCast(zNiveau_2_Parent.Parent, TreeViewItem)
                Submap1 = zNiveau_1_Parent.Header.ToString.Trim
                HoofdMapnaam = TryCast(zNiveau_1_Parent.Parent, TreeViewItem).Header.ToString.Trim
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    HoofdMapnaam = "Jaar"
                End If
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(Submap2) & "' AND Submap3='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' Every row whose first three path columns equal the old path gets its Submap3
                ' replaced, which includes rows that also carry a Submap4.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(Submap2) & "' AND Submap3='" & FilterWaarde(oudeMapNaam) & "'"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap3") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                End If
            Case "5"
                '>>> dit is een submap van het vierde niveau
                '>>> --------------------------------------
                Dim zNiveau_3_Parent As TreeViewItem = TryCast(hetGekozenNode.Parent, TreeViewItem)
                ' Level 5 is the deepest level handled: four ancestors give Submap3, Submap2,
                ' Submap1 and the main folder, in that order.
                Submap3 = zNiveau_3_Parent.Header.ToString.Trim
                Dim zNiveau_2_Parent As TreeViewItem = TryCast(zNiveau_3_Parent.Parent, TreeViewItem)
                Submap2 = zNiveau_2_Parent.Header.ToString.Trim
                Dim zNiveau_1_Parent As TreeViewItem = TryCast(zNiveau_2_Parent.Parent, TreeViewItem)
                Submap1 = zNiveau_1_Parent.Header.ToString.Trim
                HoofdMapnaam = TryCast(zNiveau_1_Parent.Parent, TreeViewItem).Header.ToString.Trim
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    HoofdMapnaam = "Jaar"
                End If
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(Submap2) & "' AND Submap3='" & FilterWaarde(Submap3) & "' AND Submap4='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' Only Submap4 is rewritten here, because no column lies below it.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(Submap2) & "' AND Submap3='" & FilterWaarde(Submap3) & "' AND Submap4='" & FilterWaarde(oudeMapNaam) & "'"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap4") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                End If
        End Select
        '>>> dit was een gewoon item
        '>>> ======================
        hetGekozenNode.Header = nieuweMapNaam
        ' The Tag keeps the original level digit first and then " - " and the new name, which is
        ' the shape this class reads back with Substring(0, 1).
        hetGekozenNode.Tag = hoeveesteNiveau + " - " + nieuweMapNaam
        '>>> Sluit de POPUP
        '>>> ===========================================
        PopupMappenNweStructuurWijzigen.IsOpen = False
    End Sub

    ''' <summary>
    ''' Adds a child folder, named by txtMapNaamTab3, under the selected tree folder. In the table
    ''' it either fills an empty slot at the new level in the parent's rows or adds one new row that
    ''' holds the full path.
    ''' </summary>
    Private Sub EigenMapNieuwOpslaan()
        '>>> de aangeklikte mapnaam wordt een nieuwe submap
        '>>> ===============================================
        Dim hetGekozenNode As TreeViewItem = tvGekozenStructuur.SelectedItem
        Dim nieuweParentMapNaam As String = hetGekozenNode.Header.ToString
        ' The level of the selected node; the new child is placed one level deeper, so a node at
        ' level 2 gets children at level 3.
        Dim hoeveesteNiveau As String = hetGekozenNode.Tag.ToString.Substring(0, 1)
        ' CInt of the single digit gives the child's level number, which is stored in the new
        ' item's Tag.
        Dim intHoeveesteNiveau As Integer = CInt(hoeveesteNiveau) + 1
        Dim nieuweMapNaam As String = txtMapNaamTab3.Text.Trim
        Dim jaartal As String = ""

        Dim sqlString As String, HoofdMapnaam As String, Submap1 As String, Submap2 As String, Submap3 As String
        ' Levels 1 to 4 are handled, and the child's name goes in Submap1 to Submap4. A selected
        ' node at level 5 matches no case, so no row is written, but the tree item below is still
        ' added.
        Select Case hoeveesteNiveau
            Case "1"
                '>>> dit is een submap van de parent
                '>>> ------------------------------
                HoofdMapnaam = nieuweParentMapNaam
                ' For a year main folder, the four characters from index 6 of the header are taken
                ' as the year, and the row key becomes "Jaar". The header must be at least ten
                ' characters long for this Substring call.
                If nieuweParentMapNaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    HoofdMapnaam = "Jaar"
                    jaartal = nieuweParentMapNaam.Substring(6, 4)
                End If
                ' Duplicate check on the new name among Submap1 values under the same main folder.
                ' The year is not part of this filter.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' Rows of this main folder with no Submap1 yet are treated as free slots. For a
                ' year folder, the filter is narrowed to that year so other years' rows are not
                ' claimed.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND (Submap1='' OR Submap1 IS NULL)"
                If jaartal <> "" Then sqlString &= " AND Jaar='" & FilterWaarde(jaartal) & "'"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                ' When free rows exist, they all take the new name, so whatever those rows
                ' describe now sits inside the new subfolder.
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap1") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                Else
                    ' With no free slot, one new row records the new folder path. AcceptChanges is
                    ' not called here, so the row keeps state Added.
                    Dim DR As DataRow = virtualFILEdt.NewRow
                    DR.Item("Hoofdmap") = HoofdMapnaam
                    If jaartal <> "" Then DR.Item("Jaar") = jaartal
                    DR.Item("Submap1") = nieuweMapNaam
                    virtualFILEdt.Rows.Add(DR)
                End If
            Case "2"
                '>>> dit is een submap van de parent
                '>>> ------------------------------
                Submap1 = nieuweParentMapNaam
                ' The selected node is a Submap1 folder, and its direct parent's header gives the
                ' main folder.
                HoofdMapnaam = TryCast(hetGekozenNode.Parent, TreeViewItem).Header.ToString.Trim
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    ' When the header is too short for the four characters at index 6, Substring
                    ' throws and the current year is used instead.
                    Try
                        jaartal = HoofdMapnaam.Substring(6, 4)
                    Catch ex As Exception
                        jaartal = DateTime.Now.Year.ToString
                    End Try

                    HoofdMapnaam = "Jaar"
                End If
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' Free slots here are rows with the same main folder and Submap1 but an empty or
                ' null Submap2. Unlike level 1, no year is added to this filter.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND (Submap1='" & FilterWaarde(Submap1) & "') AND (Submap2='' OR Submap2 IS NULL)"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap2") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                Else
                    ' The new row copies the whole path down to the new folder, and the year when
                    ' the main folder is a year folder.
                    Dim DR As DataRow = virtualFILEdt.NewRow
                    DR.Item("Hoofdmap") = HoofdMapnaam
                    If jaartal <> "" Then DR.Item("Jaar") = jaartal
                    DR.Item("Submap1") = Submap1
                    DR.Item("Submap2") = nieuweMapNaam
                    virtualFILEdt.Rows.Add(DR)
                End If

            Case "3"
                '>>> dit is een submap van de parent
                '>>> ------------------------------
                Submap2 = nieuweParentMapNaam
                ' The selected node is a Submap2 folder, and two steps up reach the main folder.
                Dim zNiveau_1_Parent As TreeViewItem = TryCast(hetGekozenNode.Parent, TreeViewItem)
                Submap1 = zNiveau_1_Parent.Header.ToString.Trim
                HoofdMapnaam = TryCast(zNiveau_1_Parent.Parent, TreeViewItem).Header.ToString.Trim
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    ' Same year extraction as above but without the fallback, so a short "Jaar"
                    ' header raises an exception here.
                    jaartal = HoofdMapnaam.Substring(6, 4)
                    HoofdMapnaam = "Jaar"
                End If
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(Submap2) & "' AND Submap3='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' Free slots are rows with the full Submap1 and Submap2 path and an empty or null
                ' Submap3. They take the new name; if none exist, a row is added.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND (Submap1='" & FilterWaarde(Submap1) & "') AND (Submap2='" & FilterWaarde(Submap2) & "') AND (Submap3='' OR Submap3 IS NULL)"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap3") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                Else
                    Dim DR As DataRow = virtualFILEdt.NewRow
                    DR.Item("Hoofdmap") = HoofdMapnaam
                    If jaartal <> "" Then DR.Item("Jaar") = jaartal
                    DR.Item("Submap1") = Submap1
                    DR.Item("Submap2") = Submap2
                    DR.Item("Submap3") = nieuweMapNaam
                    virtualFILEdt.Rows.Add(DR)
                End If
            Case "4"
                '>>> dit is een submap van de parent
                '>>> ------------------------------
                Submap3 = nieuweParentMapNaam
                ' The selected node is a Submap3 folder, and three steps up reach the main folder.
                Dim zNiveau_2_Parent As TreeViewItem = TryCast(hetGekozenNode.Parent, TreeViewItem)
                Submap2 = zNiveau_2_Parent.Header.ToString.Trim
                Dim zNiveau_1_Parent As TreeViewItem = TryCast(zNiveau_2_Parent.Parent, TreeViewItem)
                Submap1 = zNiveau_1_Parent.Header.ToString.Trim
                HoofdMapnaam = TryCast(zNiveau_1_Parent.Parent, TreeViewItem).Header.ToString.Trim
                If HoofdMapnaam.StartsWith("Jaar", System.StringComparison.Ordinal) Then
                    jaartal = HoofdMapnaam.Substring(6, 4)
                    HoofdMapnaam = "Jaar"
                End If
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND Submap1='" & FilterWaarde(Submap1) & "' AND Submap2='" & FilterWaarde(Submap2) & "' AND Submap3='" & FilterWaarde(Submap3) & "' AND Submap4='" & FilterWaarde(nieuweMapNaam) & "'"
                Dim Rijen() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen.Count <> 0 Then
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" + Environment.NewLine + Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaamTab3.Focus()
                    txtMapNaamTab3.SelectAll()
                    Me.PopupMappenNweStructuurWijzigen.StaysOpen = False
                    Exit Sub
                End If
                ' At the deepest level, free slots are rows with the full three-level path and an
                ' empty or null Submap4.
                sqlString = " Hoofdmap='" & FilterWaarde(HoofdMapnaam) & "' AND (Submap1='" & FilterWaarde(Submap1) & "') AND (Submap2='" & FilterWaarde(Submap2) & "') AND (Submap3='" & FilterWaarde(Submap3) & "') AND (Submap4='' OR Submap4 IS NULL)"
                Dim Rijen2() As DataRow = Me.virtualFILEdt.Select(sqlString)
                If Rijen2.Count <> 0 Then
                    For Each DR As DataRow In Rijen2
                        DR.Item("Submap4") = nieuweMapNaam
                    Next
                    virtualFILEdt.AcceptChanges()
                Else
                    Dim DR As DataRow = virtualFILEdt.NewRow
                    DR.Item("Hoofdmap") = HoofdMapnaam
                    If jaartal <> "" Then DR.Item("Jaar") = jaartal
                    DR.Item("Submap1") = Submap1
                    DR.Item("Submap2") = Submap2
                    DR.Item("Submap3") = Submap3
                    DR.Item("Submap4") = nieuweMapNaam
                    virtualFILEdt.Rows.Add(DR)
                End If
        End Select
        '>>> dit was een gewoon item
        '>>> ======================
        Dim nieuwItem As New TreeViewItem With
            {.Header = nieuweMapNaam,
             .Tag = intHoeveesteNiveau.ToString + " - " + nieuweMapNaam,
             .ItemStringFormat = "Folder"}

        ' The parent is expanded so the new child is visible, then the child is selected and
        ' scrolled into view.
        hetGekozenNode.Items.Add(nieuwItem)
        hetGekozenNode.IsExpanded = True

        nieuwItem.IsSelected = True
        nieuwItem.BringIntoView()
        '>>> Sluit de POPUP
        '>>> ===========================================
        PopupMappenNweStructuurWijzigen.IsOpen = False
    End Sub

    ''' <summary>
    ''' Returns the header text of the first top-level item of the given TreeView whose Tag is a
    ''' String, or Nothing when no item has a String tag or the tree is empty.
    ''' </summary>
    Private Function SjonnieFindHoofdmapNode(searchNode As TreeView) As String

        ' The loop variable is typed TreeViewItem, so every top-level item must be a TreeViewItem;
        ' another item type fails the implicit cast.
        For Each kn As TreeViewItem In searchNode.Items
            If TypeOf kn.Tag Is String Then
                Return kn.Header.ToString
            End If
        Next
        Return Nothing
    End Function

    '>>> enkele aanhalingstekens verdubbelen voor gebruik in een filter
    Private Shared Function FilterWaarde(waarde As String) As String
        ' Nothing passes through unchanged. Otherwise each quote is doubled, so it's becomes it''s
        ' and DataTable.Select reads it as a single quote inside the literal instead of the end of
        ' the string.
        If waarde Is Nothing Then Return Nothing
        Return waarde.Replace("'", "''")
    End Function

#End Region


End Class
