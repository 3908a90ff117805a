' Handles the context-menu and popup actions of a window whose tree tvRubrieken shows four levels:
' schema, rubriek, subrubriek and instruction. Each handler reads the selected TreeViewItem and
' takes the level from the first character of its Tag and the key value from the Tag text after
' the fourth character. Where it needs a description, it parses it out of the Header text. Edit
' and add fill the same popup and record in pub_bNieuw which save routine the popup's button later
' calls. Delete removes tblRubrieken rows, and for instructions also tblWerkprogramma rows, before
' removing tree items; the transfer handlers insert instruction IDs with the Code of the template
' chosen in cmbWerkprogramma into tblWerkprogramma and then refresh the instruction tree.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class RubriekenBeheerWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Selects the item under the right mouse button, because every menu handler below works on
    ''' tvRubrieken.SelectedItem rather than on the clicked point. For an instruction it also
    ''' selects and scrolls to the entry with the same header in tvInstructies.
    ''' </summary>
    Private Sub tvRubrieken_MouseRightButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Try

            ' The position is taken relative to tvRubrieken, the same tree that GetTreeViewItem
            ' searches.
            Dim p As Point = e.GetPosition(tvRubrieken)

            Dim tvItem As New TreeViewItem
            ' If no item is returned, setting IsSelected on the next line throws and control
            ' passes to the Catch.
            tvItem = PMtvRubrieken.GetTreeViewItem(tvRubrieken, p)
            tvItem.IsSelected = True

            ' The first Tag character is the level, so a Tag starting with "4" marks an
            ' instruction.
            Dim strRubriek As String = tvItem.Tag.ToString.Substring(0, 1)
            If strRubriek = "4" Then
                Dim sRubriekItem As String = tvItem.Header.ToString
                ' The matching entry in tvInstructies is found by header text only, not by ID.
                Dim tvItem0 As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvInstructies, sRubriekItem, False)
                tvItem0.IsSelected = True
                tvItem0.BringIntoView()
            End If
            tvItem.Focus()

        Catch ex As Exception
            ' On any failure the entry selected in tvInstructies is collapsed and deselected;
            ' errors in this cleanup, such as nothing being selected there, are ignored.
            Try
                Dim tvItem As TreeViewItem = CType(tvInstructies.SelectedItem, TreeViewItem)
                tvItem.IsExpanded = False
                tvItem.IsSelected = False
            Catch ex1 As Exception
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Fills the shared popup with the current values of the selected level and opens it in edit
    ''' mode; labels and whether the description box is enabled depend on the level. Any exception,
    ''' for example when nothing is selected, is swallowed before the popup opens.
    ''' </summary>
    Private Sub mnuItemWijzigen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Try

            Dim tvItem As TreeViewItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
            Dim strItem As String = tvItem.Header.ToString
            Dim strTag As String = tvItem.Tag.ToString
            Dim strRubriek As String = strTag.Substring(0, 1)
            Dim lngInstructieID As Long = 0
            Dim strID As String = ""
            Dim strItemOmschr As String = ""
            Dim strIDOmschr As String = ""
            Dim strOmschr As String = ""


            If strRubriek = "4" Then

                ' Instruction Tags carry the tblRubrieken row ID, converted implicitly to Long, so
                ' the shown ID and description are read from the database instead of being parsed
                ' from the header.
                lngInstructieID = strTag.Substring(4)
                strID = "ID instructie (SubSubRubriekID)"
                ' Because the ID is a Long, the "ID=" filter is always a plain number.
                strItemOmschr = PMdb.GetValue("SubSubRubriekID", "tblRubrieken", "ID=" & lngInstructieID).ToString
                strIDOmschr = "Omschrijving instructie (Subsubrubriek)"
                strOmschr = PMdb.GetValue("SubSubOmschrijving", "tblRubrieken", "ID=" & lngInstructieID).ToString
                txtTab1Omschrijving.IsEnabled = True

            ElseIf strRubriek = "3" Then

                strID = "ID subrubriek"
                ' For a subrubriek the Tag suffix is the subrubriek ID itself.
                strItemOmschr = strTag.Substring(4)
                strIDOmschr = "Omschrijving subrubriek"
                ' With an ID, the description is the text in parentheses: for "A (Kas)" the text
                ' after "(" is "Kas)" and dropping its last character gives "Kas". A header ending
                ' right after "(" leaves an empty remainder, so Substring(0, -1) throws and the
                ' description becomes empty. Without an ID, the whole header is the description.
                If (strItemOmschr <> "") Then
                    Try
                        Dim intArrayLoc1 As Integer = strItem.IndexOf("(")
                        If intArrayLoc1 >= 0 Then
                            strOmschr = strItem.Substring(intArrayLoc1 + 1)
                            Dim intLimit As Integer = strOmschr.Length
                            strOmschr = strOmschr.Substring(0, intLimit - 1)
                            ' If the remainder still contains "(", only the text after it is kept.
                            intArrayLoc1 = strOmschr.IndexOf("(")
                            If intArrayLoc1 >= 0 Then
                                strOmschr = strOmschr.Substring(intArrayLoc1 + 1)
                            End If
                        Else
                            strOmschr = ""
                        End If
                    Catch ex As Exception
                        strOmschr = ""
                    End Try
                Else
                    strOmschr = strItem
                End If
                txtTab1Omschrijving.IsEnabled = True

            ElseIf strRubriek = "2" Then

                strID = "RubriekID"
                strItemOmschr = strTag.Substring(4)
                strIDOmschr = "Rubriekomschrijving"
                ' Rubriek headers are read as "ID - description": in "10 - Kas" the dash is at
                ' index 3 and Substring(5) gives "Kas", skipping the dash and the one character
                ' after it. Without a dash IndexOf returns -1, so the header from its second
                ' character on is used.
                If (strItemOmschr <> "") Then
                    Try
                        Dim intArrayLoc1 As Integer = strItem.IndexOf("-")
                        strOmschr = strItem.Substring(intArrayLoc1 + 2)
                    Catch ex As Exception
                        strOmschr = ""
                    End Try
                Else
                    strOmschr = strItem
                End If
                txtTab1Omschrijving.IsEnabled = True

            ElseIf strRubriek = "1" Then

                ' At schema level the header is the schema name and the only editable value, so
                ' the description box is disabled and left empty.
                strID = "Naam rubriekenschema"
                strItemOmschr = strItem
                strIDOmschr = ""
                strOmschr = ""
                txtTab1Omschrijving.IsEnabled = False

            End If

            txtTab1LabelID.Text = strID
            txtTab1ID.Text = strItemOmschr
            txtTab1LabelOmschrijving.Text = strIDOmschr
            txtTab1Omschrijving.Text = strOmschr

            ' PlacementMode.Mouse opens the popup at the pointer; with StaysOpen False a click
            ' outside it closes it.
            PopupTab1Wijzigen.Placement = Primitives.PlacementMode.Mouse
            PopupTab1Wijzigen.IsOpen = True
            PopupTab1Wijzigen.StaysOpen = False

            ' False makes cmdTab1WijzigingToevoegen_Click call ItemWijzigenOpslaan.
            pub_bNieuw = False

            ' Focusing the ID box and selecting its text lets typing replace the old value at
            ' once.
            txtTab1ID.Focus()
            txtTab1ID.SelectAll()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the same popup empty, to add a child one level below the selected item, and switches
    ''' it to add mode. Exceptions, such as no selection, are swallowed and the popup stays closed.
    ''' </summary>
    Private Sub mnuItemToevoegen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Try

            Dim tvItem As TreeViewItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
            ' The parent is expanded so its children are shown.
            tvItem.IsExpanded = True
            Dim strItem As String = tvItem.Header.ToString
            Dim strTag As String = tvItem.Tag.ToString
            Dim strMsg As String = ""
            Dim strMsgOmschr As String = ""

            txtTab1ID.Text = ""
            txtTab1Omschrijving.Text = ""

            ' The new level is the parent's level plus one: a Tag starting with "2" gives 3 and
            ' the subrubriek labels. Under an instruction this gives 5, no branch matches and both
            ' labels become empty strings; a non-digit first character makes CInt throw.
            Dim iIndent As Integer = CInt(strTag.Substring(0, 1)) + 1

            If iIndent = 4 Then

                strMsg = "ID instructie (SubsubrubriekID)"
                strMsgOmschr = "Omschrijving instructie (Subsubrubriek)"
                txtTab1Omschrijving.IsEnabled = True

            ElseIf iIndent = 3 Then

                strMsg = "ID subrubriek"
                strMsgOmschr = "Omschrijving subrubriek"
                txtTab1Omschrijving.IsEnabled = True

            ElseIf iIndent = 2 Then

                strMsg = "RubriekID"
                strMsgOmschr = "Rubriekomschrijving"
                txtTab1Omschrijving.IsEnabled = True

            End If

            txtTab1LabelID.Text = strMsg
            txtTab1LabelOmschrijving.Text = strMsgOmschr

            PopupTab1Wijzigen.Placement = Primitives.PlacementMode.Mouse
            PopupTab1Wijzigen.IsOpen = True
            PopupTab1Wijzigen.StaysOpen = False

            ' True makes cmdTab1WijzigingToevoegen_Click call ItemNieuwOpslaan.
            pub_bNieuw = True

            txtTab1ID.Focus()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected level and everything stored under it from
    ''' tblRubrieken and removes the item from the trees. Any answer other than No goes ahead. The
    ''' wait cursor is set through Mouse.OverrideCursor, which applies to the whole application, so
    ''' it is reset on both the error path and the normal path.
    ''' </summary>
    Private Sub mnuItemVerwijderen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        If PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt een niveau te verwijderen!" & Environment.NewLine & Environment.NewLine _
                    & "Houdt u er rekening mee, dat hiermee tevens alle eventueel onderliggende niveau's worden verwijderd. " _
                    & "Bovendien: indien onderliggende instructies zijn opgenomen in een werkprogramma-sjabloon, zullen deze ook daar worden verwijderd. " _
                    & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine _
                    & "Weet u zeker dat u het niveau wilt verwijderen?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Try

                Dim tvItem As TreeViewItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
                Dim strItem As String = tvItem.Header.ToString
                Dim strTag As String = tvItem.Tag.ToString()
                Dim strRubriek As String = strTag.Substring(0, 1)
                Dim lngInstructieID As Long = 0
                Dim strID As String = ""
                Dim strIDOmschr As String = ""

                ' The key values are derived as in the edit handler, but here they become WHERE
                ' filters, so the parsed text must equal the stored text exactly.
                If strRubriek = "4" Then

                    lngInstructieID = strTag.Substring(4)
                    strID = PMdb.GetValue("SubSubRubriekID", "tblRubrieken", "ID=" & lngInstructieID).ToString
                    strIDOmschr = PMdb.GetValue("SubSubOmschrijving", "tblRubrieken", "ID=" & lngInstructieID).ToString

                ElseIf strRubriek = "3" Then

                    strID = strTag.Substring(4)
                    If (strID <> "") Then
                        Try
                            Dim intArrayLoc1 As Integer = strItem.IndexOf("(")
                            If intArrayLoc1 >= 0 Then
                                strIDOmschr = strItem.Substring(intArrayLoc1 + 1)
                                Dim intLimit As Integer = strIDOmschr.Length
                                strIDOmschr = strIDOmschr.Substring(0, intLimit - 1)
                                intArrayLoc1 = strIDOmschr.IndexOf("(")
                                If intArrayLoc1 >= 0 Then
                                    strIDOmschr = strIDOmschr.Substring(intArrayLoc1 + 1)
                                End If
                            Else
                                strIDOmschr = ""
                            End If
                        Catch ex As Exception
                            strIDOmschr = ""
                        End Try
                    Else
                        strIDOmschr = strItem
                    End If

                ElseIf strRubriek = "2" Then

                    strID = strTag.Substring(4)
                    If (strID <> "") Then
                        Try
                            Dim intArrayLoc1 As Integer = strItem.IndexOf("-")
                            ' Unlike the edit handler, a header without a dash gives an empty
                            ' description here.
                            If intArrayLoc1 >= 0 Then
                                strIDOmschr = strItem.Substring(intArrayLoc1 + 2)
                            Else
                                strIDOmschr = ""
                            End If
                        Catch ex As Exception
                            strIDOmschr = ""
                        End Try
                    Else
                        strIDOmschr = strItem
                    End If

                ElseIf strRubriek = "1" Then

                    ' For a schema the header is the RubriekSjabloon value shared by all its rows.
                    strID = strItem

                End If

                '-------------------------------------------------------------------------
                'EERST ITEMS VERWIJDEREN UIT TREEVIEW
                'ALLEEN DE ITEM ZELF TENZIJ RUBRIEK = 1!
                '-------------------------------------------------------------------------

                If strRubriek = "4" Then

                    'Verwijder de werkinstructie uit de tblRubrieken
                    Dim strSQL As String = " DELETE FROM tblRubrieken WHERE ID=" & lngInstructieID & ""
                    ' Each statement is checked on its own; the first error text is thrown to the
                    ' Catch, so statements after a failing one never run while earlier deletes
                    ' stay in effect.
                    PMdb.ExecSQL(strSQL)
                    If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

                    'Verwijder de werkinstructie uit de tblWerkprogramma
                    strSQL = " DELETE FROM tblWerkprogramma WHERE Rubriek='" & lngInstructieID.ToString & "'"
                    PMdb.ExecSQL(strSQL)
                    If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

                    'Schrap item uit treeview
                    ' The tree item is removed only after the database rows, so a failed delete,
                    ' reported by the Catch below, leaves it in place.
                    Dim tvItemParent As TreeViewItem = TryCast(tvItem.Parent, TreeViewItem)
                    tvItemParent.Items.Remove(tvItem)

                    'Schrap item uit tvInstructies
                    Dim sRubriekItem As String = tvItem.Header.ToString
                    ' The tvInstructies entry is found by header text, as in the right-click
                    ' handler.
                    Dim tvItem0 As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvInstructies, sRubriekItem, False)
                    ' Only an entry found directly in the Items collection of tvInstructies is
                    ' removed by its index.
                    If tvItem0 IsNot Nothing Then tvInstructies.Items.RemoveAt(tvInstructies.Items.IndexOf(tvItem0))

                End If

                If strRubriek = "3" Then

                    ' The result of getSjabloonID filters RubriekSjabloon, so rows of other
                    ' schemas with the same IDs and descriptions are not touched.
                    Dim strSjabloonID As String = getSjabloonID(tvItem)
                    ' The parent item's Tag suffix is the RubriekID of the enclosing rubriek.
                    Dim strParentRubriekID As String = TryCast(tvItem.Parent, TreeViewItem).Tag.ToString.Substring(4)
                    '
                    ' NB : NbRecordsAffected werkt helaas niet; niet voor de Odbc-Access-driver, niet voor de OleDB-driver.
                    '       Vandaar, dat de query-constructie rekening houdt met het feit dat ik dan twee verschillende SQL statements moet gebruiken.
                    '
                    'Eerst alle items verwijderen uit de werkinstruties-treeview
                    Dim nvSQL As String = ""
                    ' Rows are read before anything is deleted, because the IDs of the underlying
                    ' instructions can no longer be found once the tblRubrieken rows are gone. The
                    ' match uses the subrubriek ID, the parent RubriekID, the trimmed description
                    ' and the schema, so the description parsed from the header must equal the
                    ' stored value.
                    nvSQL = " SELECT ID FROM tblRubrieken WHERE SubRubriekID='" & strID.Replace("'", "''") & "' AND RubriekID='" & strParentRubriekID.Replace("'", "''") & "' AND SubRubriekOmschrijving='" & strIDOmschr.Trim.Replace("'", "''") & "' AND RubriekSjabloon='" & strSjabloonID.Trim.Replace("'", "''") & "'"
                    ' VerwijderItemsUit_tvInstructies receives the SELECT text, run while the rows
                    ' still exist.
                    VerwijderItemsUit_tvInstructies(nvSQL)

                    'dan pas de echte delete uit alle databases
                    nvSQL = " DELETE FROM tblRubrieken WHERE SubRubriekID='" & strID.Replace("'", "''") & "' AND RubriekID='" & strParentRubriekID.Replace("'", "''") & "' AND SubRubriekOmschrijving='" & strIDOmschr.Trim.Replace("'", "''") & "' AND RubriekSjabloon='" & strSjabloonID.Trim.Replace("'", "''") & "'"
                    ' Single quotes in the values are doubled so they stay inside the SQL string
                    ' literals.
                    PMdb.ExecSQL(nvSQL)
                    If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                    'Schrap item uit treeview
                    Dim tvItemParent As TreeViewItem = TryCast(tvItem.Parent, TreeViewItem)
                    tvItemParent.Items.Remove(tvItem)

                ElseIf strRubriek = "2" Then

                    ' A rubriek is matched on its RubriekID, description and schema, which covers
                    ' all its subrubriek and instruction rows.
                    Dim strSjabloonID As String = getSjabloonID(tvItem)

                    ' NB : NbRecordsAffected werkt helaas niet; niet voor de Odbc-Access-driver, niet voor de OleDB-driver.
                    'Vandaar, dat de query-constructie rekening houdt met het feit dat ik dan twee verschillende SQL statements moet gebruiken.
                    '
                    'Eerst alle items verwijderen uit de werkinstruties-treeview
                    Dim nvSQL As String = ""
                    nvSQL = " SELECT ID FROM tblRubrieken WHERE RubriekID='" & strID.Replace("'", "''") & "' AND RubriekOmschrijving='" & strIDOmschr.Trim.Replace("'", "''") & "' AND RubriekSjabloon='" & strSjabloonID.Trim.Replace("'", "''") & "'"
                    VerwijderItemsUit_tvInstructies(nvSQL)

                    'dan pas de echte delete uit alle databases
                    nvSQL = " DELETE FROM tblRubrieken WHERE RubriekID='" & strID.Replace("'", "''") & "' AND RubriekOmschrijving='" & strIDOmschr.Trim.Replace("'", "''") & "' AND RubriekSjabloon='" & strSjabloonID.Trim.Replace("'", "''") & "'"
                    PMdb.ExecSQL(nvSQL)
                    If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                    'Schrap item uit treeview
                    Dim tvItemParent As TreeViewItem = TryCast(tvItem.Parent, TreeViewItem)
                    tvItemParent.Items.Remove(tvItem)


                ElseIf strRubriek = "1" Then

                    'Deze constructie verwijdert ook tevens de subtreeviews
                    Dim nvSQL As String = ""
                    ' At schema level every row carrying this schema name is selected and then
                    ' deleted.
                    nvSQL = " SELECT ID FROM tblRubrieken WHERE RubriekSjabloon='" & strID.Replace("'", "''") & "'"
                    VerwijderItemsUit_tvInstructies(nvSQL)


                    nvSQL = " DELETE FROM tblRubrieken WHERE RubriekSjabloon='" & strID.Replace("'", "''") & "'"
                    PMdb.ExecSQL(nvSQL)
                    If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

                    'Deze constructie verwijdert ook tevens de subtreeviews
                    'Schrap item uit treeview
                    tvRubrieken.Items.RemoveAt(tvRubrieken.Items.IndexOf(tvItem))

                    'En nu de treeviews en comboboxen aanpassen
                    VulComboRubriekenschemaas()
                    ' After the combos are refilled, the selection handler is attached and then
                    ' called directly with Nothing arguments to rebuild the dependent views, so it
                    ' must not rely on sender or e.
                    AddHandler cmbRubriekenschema.SelectionChanged, AddressOf cmbRubriekenschema_SelectionChanged
                    VulComboExportSjablonen()
                    cmbRubriekenschema_SelectionChanged(Nothing, Nothing)

                End If

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het verwijderen van het niveau." & Environment.NewLine & Environment.NewLine _
                & "Probeert u het opnieuw. Indien de fout zich blijft voordoen, neemt u dan contact op met de PM Helpdesk." & Environment.NewLine & Environment.NewLine _
                & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try

            ' Reached after success as well as after a caught error.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Adds the selected instruction to the chosen template. Do_tvSingleItemNaarSjabloon rethrows
    ''' its errors, for example a missing selection or a non-numeric Tag suffix, so they are
    ''' reported here.
    ''' </summary>
    Private Sub mnuItemNaarWerkprogramma_Click(sender As Object, e As RoutedEventArgs)

        Dim tvItem As TreeViewItem = Nothing
        Try
            tvItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
            Do_tvSingleItemNaarSjabloon(tvItem)
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het overzetten (treeviewitem null error)." & Environment.NewLine & Environment.NewLine _
            & "Probeert u het opnieuw. Indien de fout zich blijft voordoen, neemt u dan contact op met de PM Helpdesk." & Environment.NewLine & Environment.NewLine _
            & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Do_tvNiveauNaarSjabloon has no Catch of its own and can fail after setting the wait cursor,
    ''' so the cursor is reset here before the error message.
    ''' </summary>
    Private Sub mnuNiveauNaarWerkprogramma_Click(sender As Object, e As RoutedEventArgs)

        Dim tvItem As TreeViewItem = Nothing
        Try
            tvItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
            Do_tvNiveauNaarSjabloon(tvItem)
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het overzetten (treeviewitem null error)." & Environment.NewLine & Environment.NewLine _
            & "Probeert u het opnieuw. Indien de fout zich blijft voordoen, neemt u dan contact op met de PM Helpdesk." & Environment.NewLine & Environment.NewLine _
            & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Do_tvHeleSchemaNaarSjabloon handles errors after it sets the cursor, so this Catch only sees
    ''' earlier failures, such as no item being selected.
    ''' </summary>
    Private Sub mnuSchemaNaarWerkprogramma_Click(sender As Object, e As RoutedEventArgs)

        Dim tvItem As TreeViewItem = Nothing
        Try
            tvItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
            Do_tvHeleSchemaNaarSjabloon(tvItem)
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het overzetten van het schema (treeviewitem null error)." & Environment.NewLine & Environment.NewLine _
            & "Probeert u het opnieuw. Indien de fout zich blijft voordoen, neemt u dan contact op met de PM Helpdesk." & Environment.NewLine & Environment.NewLine _
            & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Copies every instruction of a schema to the template selected in cmbWerkprogramma. The
    ''' header is the schema name and selects all rows by RubriekSjabloon.
    ''' </summary>
    Private Sub Do_tvHeleSchemaNaarSjabloon(ByVal tvItem As TreeViewItem)

        Dim strItem As String = tvItem.Header.ToString
        Dim strSQL As String = ""
        Dim strSjabloonIDVariante1 As String = strItem
        strSQL = " Select * FROM tblRubrieken WHERE RubriekSjabloon='" & strSjabloonIDVariante1.Replace("'", "''") & "'"

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim lngNieuwToegevoegd As Integer = 0
        Dim lngOudPreexist As Integer = 0
        Dim lngID As Long
        Dim strCode As String = ""

        Try

            ' Code of the template row selected in cmbWerkprogramma; a failure here goes to the
            ' Catch below.
            strCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString

            ' Rows are read through PMdb2 while the inserts go through PMdb, so the reader stays
            ' open during the writes.
            Dim odbcRd As Odbc.OdbcDataReader = PMdb2.GetReader(strSQL)

            If odbcRd.HasRows Then
                Do While (odbcRd.Read)
                    Try
                        Dim strSubSubRubriekID As String = odbcRd.Item("SubSubRubriekID").ToString
                        ' Only rows with a SubSubRubriekID, the instruction rows, are inserted;
                        ' rows describing a rubriek or subrubriek are skipped.
                        If strSubSubRubriekID <> "" Then
                            lngID = CLng(odbcRd.Item("ID"))
                            strSQL = " INSERT INTO tblWerkprogramma (Rubriek, Code) VALUES ('" & lngID.ToString & "', '" & strCode.Trim.Replace("'", "''") & "')"
                            PMdb.ExecSQL(strSQL)
                            ' A failed insert is counted as an instruction already in the
                            ' template: 5 instruction rows of which 2 exist give 3 added and 2
                            ' found. An exception for a row is swallowed and counted in neither
                            ' total.
                            If PMdb.ErrorCount > 0 Then
                                lngOudPreexist = lngOudPreexist + 1
                            Else
                                lngNieuwToegevoegd = lngNieuwToegevoegd + 1
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                Loop
            End If

            odbcRd.Close()

            ' The template's instruction tree is rebuilt so the new rows appear.
            VulTreeWerkprogrammaEnkelInstructies()

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' The summary is only shown when at least one insert was attempted; a schema without
            ' instruction rows gives no message.
            If lngNieuwToegevoegd <> 0 Or lngOudPreexist <> 0 Then
                PMmisc.msgBoxInfo("Er is/zijn " & lngNieuwToegevoegd & " werkinstructie(s) toegevoegd aan het werkprogrammasjabloon '" & strCode & "'." & Environment.NewLine & Environment.NewLine _
                                  & "Er is/zijn " & lngOudPreexist & " werkinstructie(s) aangetroffen die reeds in het werkprogrammasjabloon voorkwamen.",
                                  MessageBoxButton.OK, Me)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het overzetten van het schema (ophalen instructies -SQL- error)." & Environment.NewLine & Environment.NewLine _
            & "Probeert u het opnieuw. Indien de fout zich blijft voordoen, neemt u dan contact op met de PM Helpdesk." & Environment.NewLine & Environment.NewLine _
            & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Copies all instructions under a rubriek or subrubriek to the template selected in
    ''' cmbWerkprogramma. Key values come from Tag and Header as in the delete handler; a level with
    ''' an empty ID, or a subrubriek whose parent has none, is refused with a message because its
    ''' rows could not be matched.
    ''' </summary>
    Private Sub Do_tvNiveauNaarSjabloon(ByVal tvItem As TreeViewItem)

        Dim strItem As String = tvItem.Header.ToString
        Dim strTag As String = tvItem.Tag.ToString
        Dim strRubriek As String = strTag.Substring(0, 1)
        Dim strSQL As String = ""
        Dim strSjabloonID As String = getSjabloonID(tvItem)
        Dim strRubriekID As String = ""
        Dim strRubriekOmschr As String = ""
        Dim strSubRubriekID As String = ""
        Dim strSubRubriekOmschr As String = ""
        Dim strCode As String = ""
        ' Cleared at the start of every level transfer.
        pub_sVoorgaandItem = ""

        If strRubriek = "2" Then

            strRubriekID = strTag.Substring(4)
            If strRubriekID = "" Then
                'Dit niveau is onaantastbaar - geen Rubriek-ID - alle onderliggende instructies moeten eerst aan een instructie-id worden toegekend
                'Of, de gebruiker kan voor elk van deze instructies de rechtermuisklik activeren en ze separaat volgen
                PMmisc.msgBoxInfo("Het gekozen niveau bevat geen RubriekID!" & Environment.NewLine & Environment.NewLine _
                   & "Zorg ervoor, dat ofwel een RubriekID wordt toegekend, of voeg alle onderliggende werkinstructies separaat aan het werkprogrammasjabloon toe. Uw opdracht wordt niet uitgevoerd.", MessageBoxButton.OK, Me)
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                ' These early exits reset the cursor even though the wait cursor has not been set
                ' yet.
                Exit Sub
            Else
                Try
                    Dim intArrayLoc1 As Integer = strItem.IndexOf("-")
                    ' Same "ID - description" parsing as the edit handler, including the
                    ' second-character fallback without a dash.
                    strRubriekOmschr = strItem.Substring(intArrayLoc1 + 2)
                Catch ex As Exception
                    strRubriekOmschr = ""
                End Try
                strSQL = " Select * FROM tblRubrieken WHERE RubriekSjabloon='" & strSjabloonID.Replace("'", "''") & "' AND RubriekID='" & strRubriekID.Replace("'", "''") & "' AND RubriekOmschrijving='" & strRubriekOmschr.Trim.Replace("'", "''") & "'"
            End If

        ElseIf strRubriek = "3" Then

            strSubRubriekID = strTag.Substring(4)
            If strSubRubriekID = "" Then
                'Dit niveau is onaantastbaar - geen Rubriek-ID - alle onderliggende instructies moeten eerst aan een instructie-id worden toegekend
                'Of, de gebruiker kan voor elk van deze instructies de rechtermuisklik activeren en ze separaat volgen
                PMmisc.msgBoxInfo("Het gekozen niveau bevat geen subrubriek!" & Environment.NewLine & Environment.NewLine _
                   & "Zorg ervoor, dat ofwel een subrubriek wordt toegekend, of voeg alle onderliggende werkinstructies separaat aan het werkprogrammasjabloon toe. Uw opdracht wordt niet uitgevoerd.", MessageBoxButton.OK, Me)
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            Else
                Try
                    Dim intArrayLoc1 As Integer = strItem.IndexOf("(")
                    If intArrayLoc1 >= 0 Then
                        strSubRubriekOmschr = strItem.Substring(intArrayLoc1 + 1)
                        Dim intLimit As Integer = strSubRubriekOmschr.Length
                        strSubRubriekOmschr = strSubRubriekOmschr.Substring(0, intLimit - 1)
                        intArrayLoc1 = strSubRubriekOmschr.IndexOf("(")
                        If intArrayLoc1 >= 0 Then
                            strSubRubriekOmschr = strSubRubriekOmschr.Substring(intArrayLoc1 + 1)
                        End If
                    Else
                        strSubRubriekOmschr = ""
                    End If
                Catch ex As Exception
                    strSubRubriekOmschr = ""
                End Try

                ' A subrubriek also needs the parent's RubriekID, since the query filters on it.
                strRubriekID = TryCast(tvItem.Parent, TreeViewItem).Tag.ToString.Substring(4)
                If strRubriekID = "" Then
                    'Dit niveau is onaantastbaar - geen Rubriek-ID - alle onderliggende instructies moeten eerst aan een instructie-id worden toegekend
                    'Of, de gebruiker kan voor elk van deze instructies de rechtermuisklik activeren en ze separaat volgen
                    PMmisc.msgBoxInfo("Het gekozen niveau bevat geen bovenliggende RubriekID!" & Environment.NewLine & Environment.NewLine _
                       & "Zorg ervoor, dat ofwel een RubriekID wordt toegekend, of voeg alle onderliggende werkinstructies separaat aan het werkprogrammasjabloon toe. Uw opdracht wordt niet uitgevoerd.", MessageBoxButton.OK, Me)
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    Exit Sub
                End If
                strSQL = " Select * FROM tblRubrieken WHERE RubriekSjabloon='" & strSjabloonID.Replace("'", "''") & "' AND RubriekID='" & strRubriekID.Replace("'", "''") & "' AND SubRubriekID='" & strSubRubriekID.Replace("'", "''") & "' AND SubRubriekOmschrijving='" & strSubRubriekOmschr.Trim.Replace("'", "''") & "'"
            End If

        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' From here on nothing in this method catches errors; they go to
        ' mnuNiveauNaarWerkprogramma_Click, which resets the cursor.
        strCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString

        Dim lngNieuwToegevoegd As Integer = 0
        Dim lngOudPreexist As Integer = 0
        Dim lngID As Long

        ' For a level other than 2 or 3 no query has been built and strSQL is still empty.
        Dim odbcRd As Odbc.OdbcDataReader = PMdb2.GetReader(strSQL)

        If odbcRd.HasRows Then
            Do While (odbcRd.Read)
                Try
                    Dim strSubSubRubriekID As String = odbcRd.Item("SubSubRubriekID").ToString
                    If strSubSubRubriekID <> "" Then
                        lngID = CLng(odbcRd.Item("ID"))
                        strSQL = " INSERT INTO tblWerkprogramma (Rubriek, Code) VALUES ('" & lngID.ToString & "', '" & strCode.Trim.Replace("'", "''") & "')"
                        PMdb.ExecSQL(strSQL)
                        ' Same counting as for a whole schema: a failed insert counts as already
                        ' present.
                        If PMdb.ErrorCount > 0 Then
                            lngOudPreexist = lngOudPreexist + 1
                        Else
                            lngNieuwToegevoegd = lngNieuwToegevoegd + 1
                        End If
                    End If
                Catch ex As Exception

                End Try

            Loop
        End If

        odbcRd.Close()

        VulTreeWerkprogrammaEnkelInstructies()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        If lngNieuwToegevoegd <> 0 Or lngOudPreexist <> 0 Then
            PMmisc.msgBoxInfo("Er is/zijn " & lngNieuwToegevoegd & " werkinstructie(s) toegevoegd aan het werkprogrammasjabloon '" & strCode & "'." & Environment.NewLine & Environment.NewLine _
                                  & "Er is/zijn " & lngOudPreexist & " werkinstructie(s) aangetroffen die reeds in het werkprogrammasjabloon voorkwamen.",
                                  MessageBoxButton.OK, Me)
        End If

    End Sub

    ''' <summary>
    ''' Adds one instruction, whose tblRubrieken ID is the Tag suffix, to the template selected in
    ''' cmbWerkprogramma.
    ''' </summary>
    Private Sub Do_tvSingleItemNaarSjabloon(ByVal tvItem As TreeViewItem)

        Dim strItem As String = tvItem.Header.ToString
        Dim strTag As String = tvItem.Tag.ToString
        Try

            ' The Tag suffix is converted to Long implicitly, so a Tag without a numeric ID throws
            ' and the error goes to the caller's error message.
            Dim lngInstructieID As Long = strTag.Substring(4)
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Dim strCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString

            Dim strSQL As String = " INSERT INTO tblWerkprogramma (Rubriek, Code) VALUES ('" & lngInstructieID.ToString & "', '" & strCode.Trim.Replace("'", "''") & "')"
            PMdb.ExecSQL(strSQL)

            ' Any insert error is treated as the instruction already being in the template; the
            ' method stops without refreshing the tree.
            If PMdb.ErrorCount > 0 Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("Deze instructie komt reeds voor in het hiernaast geselecteerde werkprogrammasjabloon." & Environment.NewLine & Environment.NewLine, System.Windows.MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' After the refresh the new entry is found by header text and selected so it is
            ' visible.
            VulTreeWerkprogrammaEnkelInstructies()
            Dim tvItem0 As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvInstructies, strItem, False)
            If tvItem0 IsNot Nothing Then
                tvItem0.IsSelected = True
                tvItem0.BringIntoView()
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            ' The cursor is reset before the exception is rethrown to the caller's error message.
            Throw
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' pub_bNieuw is set by the handler that opened the popup: False from the edit handler, True
    ''' from the add handler.
    ''' </summary>
    Private Sub cmdTab1WijzigingToevoegen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If pub_bNieuw = False Then
            ItemWijzigenOpslaan()
        Else
            ItemNieuwOpslaan()
        End If
    End Sub

End Class
