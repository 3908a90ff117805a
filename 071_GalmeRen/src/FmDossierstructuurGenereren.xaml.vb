' Runs bulk folder actions over client dossiers and lets the user browse and edit one dossier's
' folder tree. The execute handler reads the action label from txtPopUpActieType, asks for
' confirmation, resolves a year, calls the matching year-folder or folder routine, and then
' rebuilds the tree through the client-list selection handler. The tree handlers share
' RightClickedItem and the selected TreeViewItem, whose Tag holds the folder's full disk path.
' Rename and delete keep tblDocs in step with the disk by rewriting or removing every row whose
' Pad is the folder path or lies below it, after stripping the priv_sDigDos root. Long steps set
' both Me.Cursor and Mouse.OverrideCursor to Wait and reset them afterwards.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX


Partial Public Class FolderStructureWindow
    Inherits System.Windows.Window

#Region "Genereren folder"


    ''' <summary>
    ''' Closes the preview popup, builds a warning for the chosen action label, asks the user to
    ''' confirm, and then dispatches on the same label, so the label texts here must match the ones
    ''' the popup sets.
    ''' </summary>
    Private Sub cmdUitvoeren_Click(sender As Object, e As RoutedEventArgs)

        PopupPreview.IsOpen = False
        Dim Msg As String = ""

        ' A label matched by none of these branches, such as "Jaarmappen genereren", leaves Msg
        ' empty, so the confirmation shows only the general warning that follows.
        If txtPopUpActieType.Text = "Jaarmappen aanvullen" Then

            Msg = "U staat op het punt jaarmappen aan te vullen in de door u geselecteerde relatiedossiers."

        ElseIf txtPopUpActieType.Text = "Jaarmappen verwijderen" Then

            ' A failed admin password check aborts before any confirmation. A successful one sets
            ' App.pub_bAdminPWDok, so later deletions skip the prompt while that flag stays True.
            If App.pub_bAdminPWDok = False Then
                If PMmisc.CheckAdminPWD = False Then
                    Exit Sub
                Else
                    App.pub_bAdminPWDok = True
                End If
            End If

            Msg = "U staat op het punt jaarmappen te verwijderen uit de door u geselecteerde relatiedossiers." _
            & Environment.NewLine & Environment.NewLine _
            & "Let op: hierbij worden zowel de mappenstructuren, de daarin opgeslagen bestanden als alle gekoppelde bestandsregistraties (definitief) uit de database verwijderd! U kunt deze actie achteraf niet meer ongedaan maken."

        ElseIf txtPopUpActieType.Text = "Mappen aanvullen" Then

            Msg = "U staat op het punt mappen aan te vullen in de door u geselecteerde relatiedossiers."

        ElseIf txtPopUpActieType.Text = "Mappen verwijderen" Then

            If App.pub_bAdminPWDok = False Then
                If PMmisc.CheckAdminPWD = False Then
                    Exit Sub
                Else
                    App.pub_bAdminPWDok = True
                End If
            End If

            Msg = "U staat op het punt mappen te verwijderen uit de door u geselecteerde relatiedossiers." _
            & Environment.NewLine & Environment.NewLine _
            & "Let op: hierbij worden zowel de mappenstructuren, de daarin opgeslagen bestanden als alle gekoppelde bestandsregistraties (definitief) uit de database verwijderd! U kunt deze actie achteraf niet meer ongedaan maken."

        End If

        ' Answering No returns here, before the cursor or the progress form have been touched, so
        ' nothing needs restoring.
        If PMmisc.msgBoxInfo(Msg _
                & Environment.NewLine & Environment.NewLine _
                & "Indien uw selectie een aanzienlijk aantal relatiedossiers omvat kan dit een zwaar proces zijn. Zorg ervoor, dat er géén gebruikers actief zijn in het digitaal dossier!" _
                & Environment.NewLine & Environment.NewLine _
                & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The window cursor and the application-wide Mouse.OverrideCursor are both set, and every
        ' later exit path resets the override to Nothing.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        _messageForm.txtProcedureInfo.Text = "De applicatie zoekt relatiegegevens en dossiers..."
        _messageForm.txtMsg.Text = "Bezig met verzamelen van relatiegegevens..."
        _messageForm.Show()

        ' The progress form is shown and DoEvents is called before the long work below starts.
        PMmisc.DoEvents()

        Dim JaarID As Integer = 0

        ' A new year is the highest Jaar in tblExplJaren plus one, for example 2024 gives 2025. If
        ' the lookup throws, JaarID stays 0 and the year actions stop.
        Try
            ' A new year is computed from tblExplJaren; otherwise the year comes from the Jaar
            ' column of the row selected in lvwJaarmappenLijst.
            If NewYearRadio.IsChecked Then
                JaarID = CInt(_database.GetMax("Jaar", "tblExplJaren")) + 1
            Else
                JaarID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarmappenLijst), ("Jaar"))
            End If
        Catch Ex As Exception
        End Try

        ' Only the "Jaarmappen" actions need a year. The "Mappen" actions go on with JaarID 0.
        ' This exit restores the cursor and hides the progress form because no work has run.
        If JaarID = 0 AndAlso txtPopUpActieType.Text.StartsWith("Jaarmappen") Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            _messageForm.Hide()
            Exit Sub
        End If

        ' Both labels create the year folders for JaarID. Only "Jaarmappen genereren" also
        ' registers the year and reloads the year list so the new year can be selected later.
        If txtPopUpActieType.Text = "Jaarmappen aanvullen" OrElse txtPopUpActieType.Text = "Jaarmappen genereren" Then

            CreeerJaarmappen(JaarID)

            If txtPopUpActieType.Text = "Jaarmappen genereren" Then

                InsertNieuwJaar(JaarID)

                VulBestaandeJaarmappenLijst()

            End If

        ElseIf txtPopUpActieType.Text = "Jaarmappen verwijderen" Then

            DELETEJaarmappen(JaarID)

        ElseIf txtPopUpActieType.Text = "Mappen aanvullen" Then

            CreeerMappen()

        ElseIf txtPopUpActieType.Text = "Mappen verwijderen" Then

            DELETEmappen()

        End If

        ' Calls the selection-changed handler directly. It ignores its arguments, so the dossier
        ' tree for the current client is rebuilt to show the created or removed folders.
        lvwKlanten_SelectionChanged(Nothing, Nothing)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' The completion dialog comes before _messageForm.Hide, so the progress form stays up
        ' until the user dismisses the dialog.
        PMmisc.msgBoxInfo("Procedure voltooid!", MessageBoxButton.OK, Me)

        _messageForm.Hide()

    End Sub

#End Region

#Region "Select klanten"
    ''' <summary>
    ''' Both filter controls reload the relation list with the current filter choices.
    ''' </summary>
    Private Sub chkKlanten_Click(sender As Object, e As RoutedEventArgs)
        VulRelatieLijst()
    End Sub

    Private Sub optAlleTab2_Click(sender As Object, e As RoutedEventArgs)
        VulRelatieLijst()
    End Sub

    ''' <summary>
    ''' Each change of client selection rebuilds the dossier tree for that client.
    ''' </summary>
    Private Sub lvwKlanten_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulTreeViewRelatieDossier()
    End Sub
#End Region

    ''' <summary>
    ''' Builds the dossier path as priv_sDigDos plus "\" plus the Zoekcode of the selected client.
    ''' For example, root "D:\Dossiers" and code "ABC" give "D:\Dossiers\ABC". That path is passed,
    ''' with the mouse's screen position, to the statistics routine.
    ''' </summary>
    Private Sub cmdStatistics_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim LetterCode As String = (PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), ("Zoekcode"))).ToString
        Dim sPath As String = priv_sDigDos & "\" & LetterCode
        Dim RelationID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), ("RelatieID"))

        Dim sStatistics As String = FunctiesLocal.sGetDossierStatistieken(_database, RelationID, LetterCode, sPath, Me.PointToScreen(Mouse.GetPosition(Me)))

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' An empty result is shown as a fixed "no statistics" text instead of a blank dialog.
        If sStatistics = "" Then
            sStatistics = "Geen statistieken gevonden!"
        End If

        PMmisc.msgBoxInfo(sStatistics & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)

    End Sub

#Region "Treeview"
    ''' <summary>
    ''' Stores the item under the pointer in RightClickedItem and selects and focuses it. The
    ''' context menu handler, which reads SelectedItem, and OpenInViewer_Click then act on the item
    ''' that was right-clicked. Any failure in finding the item is swallowed.
    ''' </summary>
    Private Sub tvOpslagLocatie_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim point As Point = e.GetPosition(Me.tvOpslagLocatie)

            RightClickedItem = PMTVDossier.GetTreeViewItem(Me.tvOpslagLocatie, point)

            RightClickedItem.IsSelected = True
            RightClickedItem.Focus()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs as a preview event, before the TreeView handles the click. Folder nodes are filled
    ''' through FillItem(item, True) when clicked. The cursor is reset on every path, including
    ''' after a swallowed error.
    ''' </summary>
    Private Sub tvOpslagLocatie_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        If Me.tvOpslagLocatie.Items.Count = 0 Then Exit Sub

        Try
            Dim item As TreeViewItem = PMTVDossier.GetTreeViewItem(Me.tvOpslagLocatie, e.GetPosition(Me.tvOpslagLocatie))

            If item Is Nothing Then
                Exit Sub
            End If

            If PMTVDossier.isLeaf(item) Then
            Else

                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor

                PMTVDossier.FillItem(item, True)
            End If

        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Enables the context menu items by node kind. The menu in the "TreeViewContextMenuSchemas"
    ''' resource must keep the add, delete, open and delete-in-app items at indexes 0, 2, 4 and 6.
    ''' </summary>
    Private Sub tvOpslagLocatie_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        If Me.tvOpslagLocatie.Items.Count = 0 Then
            e.Handled = True
        End If

        Dim tvItem As TreeViewItem
        tvItem = CType(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)

        Dim ctxMenuMain As ContextMenu = CType(Me.FindResource("TreeViewContextMenuSchemas"), ContextMenu)
        Dim itemTTToevoegen As MenuItem = CType(ctxMenuMain.Items.Item(0), MenuItem)
        Dim itemTTVerwijderen As MenuItem = CType(ctxMenuMain.Items.Item(2), MenuItem)
        Dim itemTTOpen As MenuItem = CType(ctxMenuMain.Items.Item(4), MenuItem)
        Dim itemTTVerwijderenAPP As MenuItem = CType(ctxMenuMain.Items.Item(6), MenuItem)

        itemTTVerwijderenAPP.IsEnabled = True

        Dim ItemText As String = ""

        Try
            ' For a leaf (file) node, add, delete and open are disabled, and itemTTVerwijderenAPP
            ' stays enabled.
            If PMTVDossier.isLeaf(tvItem) Then
                itemTTToevoegen.IsEnabled = False
                itemTTVerwijderen.IsEnabled = False
                itemTTOpen.IsEnabled = False
            Else

                ItemText = tvItem.Header.ToString
                Dim ItemTag As String = tvItem.Tag.ToString

                Dim zc As String = (PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), ("Zoekcode"))).ToString

                ' The root node's header equals the client's Zoekcode, and no folder changes are
                ' allowed on it.
                If ItemText = zc Then
                    itemTTToevoegen.IsEnabled = False
                    itemTTVerwijderen.IsEnabled = False
                    itemTTOpen.IsEnabled = False
                ElseIf ItemText = "Algemene correspondentie" _
                        Or ItemText = "Permanent" _
                        Or ItemText = "Post inkomend" _
                        Or ItemText = "Post uitgaand" Then

                    itemTTToevoegen.IsEnabled = True
                    itemTTVerwijderen.IsEnabled = False
                    itemTTOpen.IsEnabled = False

                ElseIf ItemText = "Jaar" Then
                    itemTTToevoegen.IsEnabled = False
                    itemTTVerwijderen.IsEnabled = False
                    itemTTOpen.IsEnabled = False
                ElseIf ItemText.StartsWith("19") Or ItemText.StartsWith("20") Then
                    itemTTToevoegen.IsEnabled = True
                    itemTTVerwijderen.IsEnabled = False
                    itemTTOpen.IsEnabled = True
                ElseIf ItemText = "Belastingen" Then
                    itemTTToevoegen.IsEnabled = True
                    itemTTVerwijderen.IsEnabled = False
                    itemTTOpen.IsEnabled = True
                Else
                    itemTTToevoegen.IsEnabled = True
                    itemTTVerwijderen.IsEnabled = True
                    itemTTOpen.IsEnabled = True
                End If
            End If
        Catch ex As Exception
            ' If the exception occurs before ItemText was read, for example when no item is
            ' selected, all four items are disabled. Otherwise the states set earlier stay as they
            ' are.
            If ItemText = "" Then
                itemTTToevoegen.IsEnabled = False
                itemTTVerwijderen.IsEnabled = False
                itemTTOpen.IsEnabled = False
                itemTTVerwijderenAPP.IsEnabled = False
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Opens the relation info dialog modally for the selected client's RelatieID. Errors, for
    ''' example with no selection, are swallowed.
    ''' </summary>
    Private Sub mnuKlantenInfo_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), ("RelatieID"))

            Dim Frm As New BRANODEX.frmRelatieInfo With {
                .pub_iRelatieID = iID
            }

            Frm.ShowDialog()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The add item passes True and the change item passes False to SchemaFolderWijzigen.
    ''' </summary>
    Private Sub mnuItemToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Me.SchemaFolderWijzigen(True)
    End Sub
    Private Sub mnuItemWijzigen_Click(sender As Object, e As RoutedEventArgs)
        Me.SchemaFolderWijzigen(False)
    End Sub

    ''' <summary>
    ''' Confirms the folder popup. With txtMapType "Naam map wijzigen" it renames the selected
    ''' folder; with any other non-empty type it creates a subfolder. The name must pass the ASCII
    ''' check first.
    ''' </summary>
    Private Sub cmdBevestigenFolderWijzigen_Click(sender As Object, e As RoutedEventArgs)

        If txtMapType.Text.Trim = "" Then Exit Sub

        If ClsDocmanagement.Dossier_ASCIIfout(txtMapNaam.Text) Then

            ' StaysOpen is held True while the dialog has focus so the popup is not closed by the
            ' outside click, and it is set back to False afterwards.
            PopupFoldersWijzigen.StaysOpen = True

            PMmisc.msgBoxError("Uw invoer voldoet niet aan de z.g. ASCII-norm! Gebruik geen speciale tekens, behalve evt. liggende streepjes ( - ) of underscores ( _ )." & Environment.NewLine & Environment.NewLine _
                               & "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)

            txtMapNaam.Focus()
            txtMapNaam.SelectAll()

            PopupFoldersWijzigen.StaysOpen = False
            Exit Sub

        End If

        If txtMapType.Text = "Naam map wijzigen" Then

            Dim tvItem As TreeViewItem
            tvItem = CType(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)

            Dim IST As String = tvItem.Header.ToString.Trim
            Dim VNM As String = txtMapNaam.Text.Trim

            ' Headers and input are trimmed before comparing, so "Post " against "Post" also
            ' counts as unchanged.
            If IST = VNM Then

                PopupFoldersWijzigen.StaysOpen = True
                PMmisc.msgBoxInfo("U hebt de mapnaam niet gewijzigd!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                txtMapNaam.Focus()
                txtMapNaam.SelectAll()
                PopupFoldersWijzigen.StaysOpen = False
                Exit Sub
            End If

            Dim sOldFullpath As String = tvItem.Tag.ToString
            ' Only the last path segment changes. For example, Tag "X\ABC\Oud" renamed to "Nieuw"
            ' becomes "X\ABC\Nieuw". If Directory.Move throws (target exists, folder in use, no
            ' rights), control jumps to the catch and tblDocs is left untouched.
            Dim sNewFullpath As String = System.IO.Path.GetDirectoryName(sOldFullpath) & "\" & VNM

            Try
                System.IO.Directory.Move(sOldFullpath, sNewFullpath)

                ' The tree node takes the new header and path only once the new directory is
                ' confirmed on disk.
                If System.IO.Directory.Exists(sNewFullpath) Then
                    tvItem.Header = VNM
                    tvItem.Tag = sNewFullpath
                End If

                'Header en Tag zijn gewijzigd, nu ook aanpassen in tblDocs
                Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), ("RelatieID"))

                ' tblDocs stores paths without the priv_sDigDos root, so both paths are stripped
                ' the same way before they are used in the query and in the replacement below.
                If sOldFullpath.Contains(priv_sDigDos) Then 'Relatiepad bestandsdossier is nu nog afhankelijk van een variabele: priv_sDigDos
                    sOldFullpath = PMmisc.SStripFilePath(sOldFullpath)
                    sNewFullpath = PMmisc.SStripFilePath(sNewFullpath)
                End If

                ' Matches the folder itself and everything below it, through Pad equal to the path
                ' or LIKE path\%. Single quotes are doubled so the path stays inside the SQL
                ' literal.
                Dim CheckSQL As String = " SELECT * FROM tblDocs WHERE Rel_id=" & RelID _
                    & " AND (Pad = '" & sOldFullpath.Replace("'", "''") & "' OR Pad Like '" & sOldFullpath.Replace("'", "''") & "\%')"

                Dim CheckTable As New DataTable

                _database.GetData(CheckSQL, CheckTable)

                'Nu de te wijzigen locatie bekend is, bepalen of er bij die locatie al een bestand geregistreerd is
                Dim dr() As DataRow = CheckTable.Select

                For Each row As DataRow In dr

                    Dim CrWc As New Hashtable
                    CrWc.Add("Doc_id", CInt(row.Item("Doc_id")))

                    Dim HT As New Hashtable
                    ' Rewrites the stored Pad by text replacement. For example, "ABC\Oud\2024"
                    ' with old "ABC\Oud" and new "ABC\Nieuw" becomes "ABC\Nieuw\2024". Each row is
                    ' updated by its own Doc_id.
                    Dim sNewPath As String = row.Item("Pad").ToString.Replace(sOldFullpath, sNewFullpath)
                    HT.Add("Pad", sNewPath)
                    _database.UpdateRecords("tblDocs", HT, CrWc)

                    If _database.ErrorCount > 0 Then
                        _database.GetErrorText(1)
                    End If
                Next

            Catch ex As Exception

                PMmisc.msgBoxError("Naamswijziging bestand is geweigerd door Windows! Mogelijk is iemand aan het werk in het betreffende dossier." &
                                 Environment.NewLine & Environment.NewLine &
                                 "Uw wijziging(en) worden niet opgeslagen. Probeert u het later evt. opnieuw." &
                                 Environment.NewLine & Environment.NewLine &
                                 ".NET foutmelding: " & ex.Message, ex.Message, Nothing)

            End Try

        Else
#Region "Mapnaam toevoegen"
            ' Creates the subfolder under the selected node's Tag path. If it already exists, it
            ' is reused without error, but a tree node is still added.
            Try
                Dim nodeSource As TreeViewItem
                nodeSource = CType(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)
                Dim NieuweMapNaam As String = txtMapNaam.Text.Trim
                Dim basePath As String = nodeSource.Tag.ToString

                If Not System.IO.Directory.Exists(basePath & "\" & NieuweMapNaam) Then
                    System.IO.Directory.CreateDirectory(basePath & "\" & NieuweMapNaam)
                End If

                ' The new node follows the tree's convention of a full path in Tag and is then
                ' expanded, selected and scrolled into view.
                Dim NodeDestination As New TreeViewItem
                NodeDestination.Header = NieuweMapNaam
                NodeDestination.Tag = basePath & "\" & NieuweMapNaam
                NodeDestination.ItemStringFormat = "Folder"

                nodeSource.Items.Add(NodeDestination)
                nodeSource.IsExpanded = True
                NodeDestination.IsSelected = True
                NodeDestination.BringIntoView()

            Catch Ex As Exception
                PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van de nieuwe map!" & Environment.NewLine & Environment.NewLine &
                                   "Mogelijk heeft u via uw Windows-account geen rechten om mappen te genereren of te benaderen. " &
                                   "Neem contact op met uw systeembeheerder of kies een andere locatie." & Environment.NewLine & Environment.NewLine &
                                   ".NET foutmelding: " & Ex.Message, Ex.Message, Me)
                ' On a create failure the handler returns before the popup is closed, so the user
                ' can correct the name and retry.
                Exit Sub
            End Try
#End Region
        End If

        ' Reached after a successful add and after any rename attempt, including one that failed
        ' inside its catch.
        PopupFoldersWijzigen.IsOpen = False

    End Sub

    ''' <summary>
    ''' Deletes the selected folder. The directory tree is removed from disk first. Only then are
    ''' the tblDocs registrations at or below the stripped path removed one by one, and finally the
    ''' node is detached. If the disk delete throws, the database and the tree stay unchanged.
    ''' </summary>
    Private Sub mnuItemVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        If PMmisc.msgBoxInfo("U wilt de geselecteerde map verwijderen." & Environment.NewLine & Environment.NewLine _
            & "Let op: hierbij worden zowel de mappenstructuren, de daarin opgeslagen bestanden als alle gekoppelde bestandsregistraties uit de database (definitief) verwijderd!" _
            & Environment.NewLine & Environment.NewLine _
            & "U kunt deze handeling achteraf niet meer ongedaan maken." _
            & Environment.NewLine & Environment.NewLine _
            & "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            Dim nodeSource As TreeViewItem
            nodeSource = CType(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)

            Dim XPath As String = nodeSource.Tag.ToString

            System.IO.Directory.Delete(XPath, True)

            If XPath.Contains(priv_sDigDos) Then XPath = PMmisc.SStripFilePath(XPath)

            Dim Rel_id As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), ("RelatieID"))

            Dim CheckSQL As String = " SELECT * FROM tblDocs WHERE Rel_id=" & Rel_id _
                    & " AND (Pad = '" & XPath.Replace("'", "''") & "' OR Pad Like '" & XPath.Replace("'", "''") & "\%')"

            Dim CheckTable As New DataTable

            _database.GetData(CheckSQL, CheckTable)

            Dim DRList() As DataRow = CheckTable.Select

            For Each row As DataRow In DRList
                Dim Doc_id As Integer = CInt(row.Item("Doc_id"))
                ' Each registration is removed through the shared single-registration routine
                ' rather than one bulk DELETE.
                ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(Doc_id, _database)
            Next

            ' The node is detached from its parent TreeViewItem, so the tree reflects the deletion
            ' without a full rebuild.
            Dim parentItem As System.Windows.Controls.TreeViewItem = TryCast(nodeSource.Parent, System.Windows.Controls.TreeViewItem)
            parentItem.Items.Remove(nodeSource)

        Catch ex As Exception

            ' The cursor is reset before the error dialog so the pointer is normal while the
            ' message is shown. It is reset again after the Try.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxError("Er is een fout opgetreden bij het verwijderen van de map!" & Environment.NewLine & Environment.NewLine _
                               & "De oorzaak is wellicht een geopend bestand; hierdoor blokkeert Windows alle rechten op de bronlocatie." & Environment.NewLine & Environment.NewLine _
                               & "Het kan ook zijn, dat u via uw Windows-account geen rechten heeft om mappen te verwijderen. Neem contact op met uw systeembeheerder.", "", Me)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' A double-click opens only leaf (file) nodes; folders are ignored here.
    ''' </summary>
    Private Sub tvOpslagLocatie_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        Dim tvItem As TreeViewItem = CType(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)

        If PMTVDossier.isLeaf(tvItem) Then
            ClsDocmanagement.OpenBestand(tvItem, PMTVDossier)
        End If

    End Sub

    ''' <summary>
    ''' Opens the item stored by the right-click handler, which may differ from the current
    ''' selection if the selection changed since.
    ''' </summary>
    Private Sub OpenInViewer_Click(sender As Object, e As RoutedEventArgs)
        ClsDocmanagement.OpenBestand(RightClickedItem, PMTVDossier)
    End Sub
#End Region

#Region "Popup mappenstructuur toevoegen"
    ''' <summary>
    ''' Re-runs the schema preview's selection handler with empty arguments, then sets the
    ''' instruction texts for add mode or delete mode.
    ''' </summary>
    Private Sub optStructuurAdd_Click(sender As Object, e As RoutedEventArgs)
        Me.tvSchemaVoorbeeld_SelectedItemChanged(Nothing, Nothing)
        If optStructuurAdd.IsChecked Then
            txtInstructieInfo_tvSchemaVoorbeeld.Text = "Selecteer een bestaand pad uit een van de dossierschema's:"
            txtInstructieInfo_tvGekozenStructuur.Text = "Vul het links geselecteerde pad aan met uw eigen mappenstructuur (gebruik uw rechtermuisknop)"
        Else
            txtInstructieInfo_tvSchemaVoorbeeld.Text = "Selecteer het te verwijderen pad uit een van de dossierschema's:"
            txtInstructieInfo_tvGekozenStructuur.Text = "Te verwijderen pad (gebruik uw rechtermuisknop om het jaar te wijzigen)"
        End If
    End Sub

        ''' <summary>
        ''' Loads the folder template of the selected DossierSchemaID from
        ''' tblExplFoldersDossierSchemas into tvSchemaVoorbeeld. Exceptions, such as no selected
        ''' schema, are swallowed.
        ''' </summary>
        Private Sub cmbSchemasTab3_1_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            Try
                Dim IDSchema As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemasTab3_1), "DossierSchemaID")
                PMtvBuilder.VulTVDossierSjabloon(_database, "tblExplFoldersDossierSchemas", tvSchemaVoorbeeld, IDSchema)
            Catch ex As Exception
            End Try
        End Sub
#End Region

End Class
