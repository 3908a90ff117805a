' Links documentation entries of an audit work program to files in a client's digital dossier, as
' part of a WPF window. The dossier tree tvDocs is filled through a shared PMTVTab instance, which
' is created in Vul_tvDocs after CheckDossier has made sure that the database structures and the
' client and year folders exist. Selection is kept in step across three controls: a row in
' lvwDocumentatie selects the matching leadsheet node in tvWerkinstructiesKlant and then the
' matching file in tvDocs. The context-menu handlers take the selected tvDocs file and look it up
' in tblDocs by path and name. They then register it for the selected leadsheet and year, show its
' metadata dialog, or open it. The client and year come from pub_sZoekCode, pub_iRelatieID and
' pub_iSelectieJaar, and priv_sDigDos is the dossier root that file paths are expanded from or
' stripped to.
Imports System.Data.Odbc
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Configuration
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.File.DocMaker

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Reads the rubric template and leadsheet code from the selected documentation row, then
    ''' searches the rubric node's leadsheet categories and their leadsheets for a node whose tag
    ''' matches. When it finds one, it selects and reveals that node. Whatever the outcome, it ends
    ''' by selecting the corresponding file in the dossier tree.
    ''' </summary>
    Private Sub lvwDocumentatie_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim sRubriekSjabloon As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "RubriekSjabloon").ToString
            Dim sLeadsheet As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "LeadSheetCode").ToString
            ' The tag format is "3 - " plus the leadsheet code, so code "A1" gives "3 - A1".
            ' mnuDossierBestandToevoegen_Click relies on this format: it checks the leading "3"
            ' and takes Substring(4) to recover "A1".
            Dim sNewTag As String = "3 - " & sLeadsheet

            'deselect current item in tvWerkinstructiesKlant
            RemoveHandler tvWerkinstructiesKlant.SelectedItemChanged, AddressOf tvWerkinstructiesKlant_SelectedItemChanged
            ' The selection-changed handler was detached just before this, so setting IsSelected
            ' below does not run tvWerkinstructiesKlant_SelectedItemChanged.
            Dim selectedTvi As TreeViewItem = tvWerkinstructiesKlant.SelectedItem
            If selectedTvi IsNot Nothing Then
                ' A search is only done when some node is selected and it is not already the
                ' target. With nothing selected in the tree, the tree stays as it is.
                If selectedTvi.Tag.ToString <> sNewTag Then

                    ' If no rubric node is found, iterating its Items throws, and the Catch
                    ' suppresses the exception. Only two levels below the rubric are searched:
                    ' category, then leadsheet.
                    Dim tviRubriek As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, sRubriekSjabloon.ToLower, False)

                    For Each tviLeadsheetCat As TreeViewItem In tviRubriek.Items
                        For Each tviLeadsheet As TreeViewItem In tviLeadsheetCat.Items
                            If tviLeadsheet.Tag.ToString = sNewTag Then
                                tviLeadsheet.IsSelected = True
                                tviLeadsheet.BringIntoView()
                                ' Exit Try still runs the Finally block, so the handler is
                                ' reattached on this path as well.
                                Exit Try
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            'onderdrukken
        Finally
            ' Reattaching in Finally guarantees the handler comes back on every path, including
            ' exceptions.
            AddHandler tvWerkinstructiesKlant.SelectedItemChanged, AddressOf tvWerkinstructiesKlant_SelectedItemChanged
        End Try

        'vervolgens toon het bijbehorende dossierbestand in tvDocs
        SelecteerBestandInDossier()
    End Sub

    ''' <summary>
    ''' This checkbox and chkLocatieDoc are mutually exclusive: checking one unchecks the other.
    ''' Either click first clears the tree, so unchecking leaves tvDocs empty. The tree is only
    ''' refilled when CheckDossier succeeds.
    ''' </summary>
    Private Sub chkLocatieDocTotaal_Click(sender As Object, e As RoutedEventArgs)
        tvDocs.Items.Clear()
        If chkLocatieDocTotaal.IsChecked Then
            chkLocatieDoc.IsChecked = False
            If CheckDossier() Then
                Vul_tvDocs("Totaal")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as chkLocatieDocTotaal_Click, but passes "Jaar" instead of "Totaal".
    ''' </summary>
    Private Sub chkLocatieDoc_Click(sender As Object, e As RoutedEventArgs)
        tvDocs.Items.Clear()
        If chkLocatieDoc.IsChecked Then
            chkLocatieDocTotaal.IsChecked = False
            If CheckDossier() Then
                Vul_tvDocs("Jaar")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the dossier can be shown, in three steps. First the database structures: it
    ''' updates them when tblExplFoldersParent is missing or fewer than two dossier schemas exist.
    ''' Then the client folder priv_sDigDos\zoekcode. Then the year folder under its Jaar subfolder.
    ''' For each missing folder the user is asked whether to create it. Answering No, or a failed
    ''' creation, unchecks both location boxes and returns False.
    ''' </summary>
    Private Function CheckDossier() As Boolean
        'Maak eventueel technisch dossier aan of breid uit
        If Not _database.TableExists("tblExplFoldersParent") Then
            PMDossier.DataBaseBijwerken(_database)
        ElseIf PMDossier.CountDossierSchemas(_database) < 2 Then
            PMDossier.DataBaseBijwerken(_database)
        End If

        ' For example, root "D:\Dossiers" and zoekcode "KLANT1" give "D:\Dossiers\KLANT1".
        If Not Directory.Exists(priv_sDigDos & "\" & pub_sZoekCode) Then
            Dim sMsg As String
            sMsg = "Op de naam (zoekcode) van deze klant is geen digitaal dossier aangetroffen!" & Environment.NewLine & Environment.NewLine &
                    "De applicatie kan het dossier voor u aanmaken als u wilt. Dit kan enige tijd duren." & Environment.NewLine & Environment.NewLine &
                    "Wilt u het dossier nú laten genereren?"

            If PMmisc.msgBoxInfo(sMsg, System.Windows.MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
                chkLocatieDoc.IsChecked = False
                chkLocatieDocTotaal.IsChecked = False
                Return False
            Else
                'geeft hier een dossier
                If Not PMDossier.MaakDossier(_database, priv_sDigDos, pub_sZoekCode, _database.GetValue("DossierSchemaNr", "tblNAW", "Zoekcode='" & Replace(pub_sZoekCode, "'", "''") & "'"), -1) Then
                    chkLocatieDoc.IsChecked = False
                    chkLocatieDocTotaal.IsChecked = False
                    Return False
                End If
            End If
        End If
        ' This check runs even after the client dossier was just created, so the year folder is
        ' verified separately.
        If Not Directory.Exists(priv_sDigDos & "\" & pub_sZoekCode & "\Jaar\" & pub_iSelectieJaar.ToString) Then
            Dim sMessage As String
            sMessage = "In het dossier van deze klant is geen jaarmap " & pub_iSelectieJaar.ToString & " aangetroffen!" & Environment.NewLine & Environment.NewLine &
                        "Zonder deze jaarmap (en onderliggende submappen) kunt u géén documentatie registreren " &
                        "(de bestanden dienen in de betreffende jaarmap te worden opgeslagen). De applicatie " &
                        "kan het dossier voor u aanmaken als u wilt. Dit kan enige tijd duren." & Environment.NewLine & Environment.NewLine &
                        "Wilt u de betreffende jaarmap nú laten genereren?"

            If PMmisc.msgBoxInfo(sMessage, System.Windows.MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
                chkLocatieDoc.IsChecked = False
                chkLocatieDocTotaal.IsChecked = False
                Return False
            Else
                'geeft hier een dossier
                If Not PMDossier.MaakDossier(_database, priv_sDigDos, pub_sZoekCode, _database.GetValue("DossierSchemaNr", "tblNAW", "Zoekcode='" & Replace(pub_sZoekCode, "'", "''") & "'"), pub_iSelectieJaar) Then
                    chkLocatieDoc.IsChecked = False
                    chkLocatieDocTotaal.IsChecked = False
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fetches the login name and password of the current person (App.PersoonID) from
    ''' tblPersoneelEigen. With these and the configured ODBC connection string it builds a new
    ''' PMTVTab bound to tvDocs. It then fills the tree for this client, expands the first item, and
    ''' selects the file of the current documentation row.
    ''' </summary>
    Private Sub Vul_tvDocs(sRoot As String)
        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            Dim sInlognaam As String, sPW As String
            sInlognaam = (_database.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID =" & App.PersoonID & "")).ToString
            sPW = (_database.GetValue("password", "tblPersoneelEigen", "PersoonID =" & App.PersoonID & "")).ToString

            Dim RecCred = New BRANODEX.TreeViewData.PMRecordCredentials
            RecCred.connection = ConfigService.Current.OdbcConnectionString
            RecCred.username = sInlognaam
            RecCred.password = sPW

            ' A new instance replaces the previous one on every fill, and all later tvDocs
            ' handlers use PMTVTab.
            PMTVTab = New BRANODEX.TreeViewData(tvDocs, RecCred)
            PMTVTab.bAlleenActieveKlanten = False
            PMTVTab.AantalDagenTerug = 0
            PMTVTab.ShowUnregisteredDocs = True
            PMTVTab.FillItem(pub_sZoekCode)
            ' If the fill produced no items, Item(0) throws and the exception is suppressed. The
            ' cursor is still reset afterwards because the reset lies outside the Try.
            PMTVTab.ExpandItem(tvDocs.Items.Item(0))

            SelecteerBestandInDossier()

        Catch ex As Exception
            'onderdrukken
        End Try

        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub


    ''' <summary>
    ''' Loads the children of a clicked non-leaf node on demand, with a wait cursor while the fill
    ''' runs. Leaf clicks only reset the cursor.
    ''' </summary>
    Private Sub tvDocs_PreviewMouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs)
        If tvDocs.Items.Count = 0 Then
            Exit Sub
        End If

        Try
            ' Resolves the node under the mouse position. Clicks on empty space return Nothing and
            ' are ignored.
            Dim TvSrc As System.Windows.Controls.TreeViewItem = PMTVTab.GetTreeViewItem(tvDocs, e.GetPosition(tvDocs))
            If TvSrc Is Nothing Then
                Exit Sub
            End If
            If Not PMTVTab.isLeaf(TvSrc) Then
                Me.Cursor = Input.Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                PMTVTab.FillItem(TvSrc, True)
            End If
        Catch ex As Exception
            'onderdrukken
        End Try
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Selects the node under the right-click, so the context menu and the menu handlers that read
    ''' tvDocs.SelectedItem act on that node. If there is no node at that point, the exception is
    ''' suppressed.
    ''' </summary>
    Private Sub tvDocs_MouseRightButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        Try

            Dim p As Point = e.GetPosition(tvDocs)
            Dim tvItem As New TreeViewItem
            tvItem = PMtvRubrieken.GetTreeViewItem(tvDocs, p)
            tvItem.IsSelected = True


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Cancels the context menu when the tree is empty or priv_bWPeditableJN is False. Otherwise it
    ''' enables menu positions 0, 1 and 3 only for a leaf (file) node. Position 2 is left as it is.
    ''' </summary>
    Private Sub tvDocs_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)

        If Not tvDocs.HasItems Then
            e.Handled = True
            Exit Sub
        ElseIf priv_bWPeditableJN = False Then
            e.Handled = True
            Exit Sub
        End If

        Dim tvi As TreeViewItem = CType(tvDocs.SelectedItem, TreeViewItem)
        ' The items are addressed by position, so the order of items in the DossierContextMenu
        ' resource must stay as is.
        Dim ctxmnu As System.Windows.Controls.ContextMenu = CType(Me.FindResource("DossierContextMenu"), System.Windows.Controls.ContextMenu)

        Dim mnu_BestOpenInViewer As System.Windows.Controls.MenuItem = CType(ctxmnu.Items(0), System.Windows.Controls.MenuItem)

        Dim mnuBestRegistrerenStandalone As System.Windows.Controls.MenuItem = CType(ctxmnu.Items(1), System.Windows.Controls.MenuItem)
        Dim mnu_Metagegevens As System.Windows.Controls.MenuItem = CType(ctxmnu.Items(3), System.Windows.Controls.MenuItem)

        Try

            If Not PMTVTab.isLeaf(tvi) Then
                mnu_BestOpenInViewer.IsEnabled = False
                mnuBestRegistrerenStandalone.IsEnabled = False
                mnu_Metagegevens.IsEnabled = False
            Else
                mnu_BestOpenInViewer.IsEnabled = True
                mnuBestRegistrerenStandalone.IsEnabled = True
                mnu_Metagegevens.IsEnabled = True
            End If
        Catch ex As Exception
            mnu_BestOpenInViewer.IsEnabled = False
            mnuBestRegistrerenStandalone.IsEnabled = False
            mnu_Metagegevens.IsEnabled = False
        End Try


    End Sub

    ''' <summary>
    ''' Double-click reuses the open handler; that handler ignores its sender and event arguments.
    ''' </summary>
    Private Sub tvDocs_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        mnuOpenDossierInViewer_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Registers the selected dossier file for the selected leadsheet in the current year. If the
    ''' file is already in tblDocs, it is added to bb_leadsheet_documents unless it is already
    ''' registered there for this company and year. A file that is not in tblDocs goes to the
    ''' new-file registration instead.
    ''' </summary>
    Private Sub mnuDossierBestandToevoegen_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim tvItemRubriekRow As TreeViewItem
            tvItemRubriekRow = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)

            ' Only leadsheet nodes, whose tags start with "3", accept a file; any other selected
            ' node ends the handler silently.
            If tvItemRubriekRow.Tag.ToString().Substring(0, 1) <> "3" Then
                Exit Sub
            End If

            'tag van selected tvItem
            Dim sTagValueOfSelectedItem As String
            sTagValueOfSelectedItem = tvItemRubriekRow.Tag.ToString().Substring(4)

            Dim sRubriekSjabloonCode As String
            ' The rubric template code is the header of the leadsheet node's grandparent:
            ' leadsheet, then category, then rubric.
            sRubriekSjabloonCode = TryCast(TryCast(tvItemRubriekRow.Parent, TreeViewItem).Parent, TreeViewItem).Header.ToString

            ' bij het klikken op de button is de SelectedItem van DocsTviewbeter bekend 
            Dim currentselecteditem_Dossier As TreeViewItem
            currentselecteditem_Dossier = CType(tvDocs.SelectedItem, TreeViewItem)

            Dim sFullBestandspadwithfile As String = currentselecteditem_Dossier.Tag.ToString

            Dim sBestand As String = Path.GetFileName(sFullBestandspadwithfile)
            Dim sLocatie As String = Path.GetDirectoryName(sFullBestandspadwithfile)

            'strip verkort pad uit bestandslocatie
            If Not sLocatie.Contains(priv_sDigDos) Then
                sFullBestandspadwithfile = PMmisc.SCreateFullFilePath(sLocatie, sBestand)
            End If
            If sLocatie.Contains(priv_sDigDos) Then
                sLocatie = PMmisc.SStripFilePath(sLocatie)
            End If

            ' 0 means "not found in tblDocs".
            Dim iDocID As Integer = 0

            If Not IO.File.Exists(sFullBestandspadwithfile) Then
                PMmisc.msgBoxInfo("Bestand is niet gevonden; mogelijk heeft iemand anders het verwijderd of verplaatst.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            Dim sSQL As String
            Dim rec As OdbcDataReader

            sSQL = " SELECT * FROM tblDocs WHERE Pad='" & sLocatie.Replace("'", "''") & "' AND Naam='" & sBestand.Replace("'", "''") & "'"

            rec = PMdb2.GetReader(sSQL)

            If (rec.HasRows) Then
                ' If several rows match, the Doc_id of the last row read is kept.
                While rec.Read
                    iDocID = rec("Doc_id")
                End While
            End If
            rec.Close()

            If iDocID <> 0 Then ' check in bb_leadsheet_documents
                sSQL = " SELECT Year FROM bb_leadsheet_documents WHERE  CompanyID = " & pub_iRelatieID
                sSQL = sSQL & " AND doc_id=" & iDocID
                sSQL = sSQL & " AND Year=" & pub_iSelectieJaar
                ' With Year fixed in the WHERE clause, the grouping yields at most one row.
                sSQL = sSQL & " GROUP BY Year ORDER BY Year"

                rec = PMdb2.GetReader(sSQL)

                If (rec.HasRows) Then
                    ' bestand al geregistreerd
                    While rec.Read
                        ' The loop body leaves the Try on the first row, so the message appears
                        ' once.
                        PMmisc.msgBoxInfo("Dit bestand is reeds geregistreerd binnen het werkprogramma van dit jaar! U kunt bestanden slechts eenmaal toevoegen aan hetzelfde werkprogramma.", MessageBoxButton.OK, Me)
                        rec.Close()
                        Exit Try
                    End While
                Else ' Voeg nieuwe inschrijving in bb_leadsheet
                    rec.Close()
                    ' If registration fails, nothing is refreshed; the cursor is reset after the
                    ' Try.
                    If Not PMDossier.Registreren_in_bb_leadsheet_documents(_database, iDocID, pub_iRelatieID, sTagValueOfSelectedItem, sRubriekSjabloonCode, pub_iSelectieJaar) Then
                        Exit Try
                    End If

                    ' The refresh scope follows chkAlleDocumentatieWP: only the current leadsheet
                    ' within its rubric, or all documentation. After the refresh, the new document
                    ' is selected by its ID.
                    If Not chkAlleDocumentatieWP.IsChecked Then
                        Vul_lvwDocs(sTagValueOfSelectedItem, sRubriekSjabloonCode)  'Vul listview opnieuw met documentatie binnen geselecteerde rubriek
                    Else
                        Vul_lvwDocs("", "") 'vul listview opnieuw met alle documentatie
                    End If
                    If lvwDocumentatie.Items.Count > 0 Then
                        PMmisc.SelectDataRowInListView(lvwDocumentatie, "ID", iDocID.ToString)
                        lvwDocumentatie.ScrollIntoView(lvwDocumentatie.Items(lvwDocumentatie.SelectedIndex))
                    End If
                    ' The wait cursor is cleared before the message box is shown.
                    Me.Cursor = Input.Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxInfo("Bestand toegevoegd aan werkprogramma.", MessageBoxButton.OK, Nothing)
                End If

            End If  ' Einde if iDocID <>0  'check if bestand al is geregistreerd

            ' Reached when the file exists but has no tblDocs record. Selecting optNieuw puts the
            ' form in new-registration mode before the full path is handed to
            ' NieuwBestandToevoegen.
            If iDocID = 0 Then 'indien het bestand niet gevonden is toon het formulier registratie bestand
                Try

                    optNieuw.IsChecked = True
                    Call NieuwBestandToevoegen(sFullBestandspadwithfile)

                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            ' Any unexpected error in the steps above is reported with the exception message.
            PMmisc.msgBoxError("Er is een fout opgetreden!" & Environment.NewLine & Environment.NewLine & _
                               "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, "", Me)
        End Try
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    ''' <summary>
    ''' Opens the registration dialog for the selected dossier file when the file is in tblDocs.
    ''' Afterwards it refreshes the documentation list and reselects that document. Unregistered
    ''' files only get a message.
    ''' </summary>
    Private Sub mnuMetagegevens_Click(sender As Object, e As RoutedEventArgs)
        ' bij het klikken op de button is de SelectedItem van DocsTviewbeter bekend 
        Dim currentselecteditem_Dossier As TreeViewItem
        currentselecteditem_Dossier = CType(tvDocs.SelectedItem, TreeViewItem)

        Dim sFullBestandspadwithfile As String = currentselecteditem_Dossier.Tag.ToString

        Dim sBestand As String = Path.GetFileName(sFullBestandspadwithfile)
        Dim sLocatie As String = Path.GetDirectoryName(sFullBestandspadwithfile)

        'strip verkort pad uit bestandslocatie
        If sLocatie.Contains(priv_sDigDos) Then
            sLocatie = PMmisc.SStripFilePath(sLocatie)
        End If

        Dim iDocID As Integer = 0

        Dim sSQL As String
        Dim rec As OdbcDataReader

        sSQL = " SELECT * FROM tblDocs LEFT JOIN tblPersoneelEigen ON tblDocs.Registrant = tblPersoneelEigen.PersoonID" &
                " WHERE Pad='" & sLocatie.Replace("'", "''") & "' AND Naam='" & sBestand.Replace("'", "''") & "'"
        rec = PMdb2.GetReader(sSQL)

        If (rec.HasRows) Then
            While rec.Read
                iDocID = rec("Doc_id")
            End While
        End If
        rec.Close()
        If iDocID <> 0 Then
            'toon metagegevens
            'get  Digirecord id
            Dim DigiRecordId As Nullable(Of Guid) = Nothing
            Try

                ' A value that cannot be converted to a Guid throws. The exception is suppressed
                ' and the id stays empty, which is then treated as a document without a DigiRecord
                ' record.
                DigiRecordId = _database.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocID & "")

            Catch ex As Exception

            End Try

            ' The local file only has to exist when there is no DigiRecord id; a DigiRecord-backed
            ' document opens the dialog even without a local file.
            If Not DigiRecordId.HasValue AndAlso Not File.Exists(PMmisc.SCreateFullFilePath(sLocatie, sBestand)) Then
                PMmisc.msgBoxInfo("Bestand is niet gevonden; mogelijk heeft iemand anders het verwijderd of verplaatst.", MessageBoxButton.OK, Me)
                Exit Sub
            End If
            ' Disable DigiRecord temp to access the ClsDocMaker module
            Dim bIsEnabled As Boolean = DigiRecordAccess.IsRegistrationEnabled()
            ' DigiRecord is switched off only when registration is enabled but the user is not
            ' authenticated.
            If (bIsEnabled) Then
                If (Not DigiRecordAccess.IsAuthenticated()) Then
                    ConfigService.Current.UserSettings.DisableDigiRecord()
                End If
            End If
            'Load registration window
            Dim frmDetailscherm As New BRANODEX.File.DocMaker.frmRegistratieControl With {
                    .Title = "Geregistreerd bestand: metagegevens inzien/bijwerken",
                    .pub_iDoorgegevenDocID = iDocID,
                    .Owner = Me}

            Call frmDetailscherm.ShowDialog()
            ' Enable DigiRecord after user changes
            If (bIsEnabled) Then
                If (Not DigiRecordAccess.IsRegistrationEnabled) Then
                    ConfigService.Current.UserSettings.EnableDigiRecord()
                End If
            End If

            ' Refresh documents listview
            If Not chkAlleDocumentatieWP.IsChecked Then
                'Vul listview opnieuw met documentatie onder actuele rubriek
                Dim sTagValueOfSelectedItem As String = ""
                Dim sRubriekSjabloonCode As String = ""
                Dim tvItemTopic As TreeViewItem
                tvItemTopic = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
                Dim tvItemCategory As TreeViewItem = TryCast(TryCast(tvItemTopic.Parent, TreeViewItem).Parent, TreeViewItem)
                sTagValueOfSelectedItem = tvItemTopic.Tag.ToString.Substring(0, 1)
                ' Substring(4) turns a tag such as "3 - A1" into the leadsheet code "A1". The
                ' rubric code is taken from the grandparent node's header.
                sTagValueOfSelectedItem = tvItemTopic.Tag.ToString.Substring(4)
                sRubriekSjabloonCode = tvItemCategory.Header.ToString
                Vul_lvwDocs(sTagValueOfSelectedItem, sRubriekSjabloonCode)  'Vul listview opnieuw met documentatie binnen geselecteerde rubriek
            Else
                Vul_lvwDocs("", "") 'vul listview opnieuw met alle documentatie
            End If


            If lvwDocumentatie.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwDocumentatie, "ID", iDocID.ToString)
                lvwDocumentatie.ScrollIntoView(lvwDocumentatie.Items(lvwDocumentatie.SelectedIndex))
            End If
        Else
            ' The wait cursor is cleared before the message box is shown.
            Me.Cursor = Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Dit bestand is niet geregistreerd." & Environment.NewLine & Environment.NewLine & _
                              "Metagegevens kunnen niet worden getoond.", MessageBoxButton.OK, Nothing)
        End If
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Opens a selected leaf file. A document that has a DigiRecord id is opened through
    ''' DigiRecord; otherwise the local file is opened if it still exists. Non-leaf nodes are
    ''' ignored, and all errors are suppressed.
    ''' </summary>
    Private Sub mnuOpenDossierInViewer_Click(sender As Object, e As RoutedEventArgs)

        Try
            Dim tvItemDossierRow As TreeViewItem
            tvItemDossierRow = CType(tvDocs.SelectedItem, TreeViewItem)
            If PMTVTab.isLeaf(tvItemDossierRow) = False Then
                Exit Sub
            Else

                Dim sFullBestandspadwithfile As String = tvItemDossierRow.Tag.ToString
                Dim sBestand As String = Path.GetFileName(sFullBestandspadwithfile)
                Dim sLocatie As String = Path.GetDirectoryName(sFullBestandspadwithfile)

                'strip verkort pad uit bestandslocatie
                If Not sLocatie.Contains(priv_sDigDos) Then
                    sFullBestandspadwithfile = PMmisc.SCreateFullFilePath(sLocatie, sBestand)
                End If
                If sLocatie.Contains(priv_sDigDos) Then
                    sLocatie = PMmisc.SStripFilePath(sLocatie)
                End If


                Dim iDocID As Integer = 0

                Dim sSQL As String
                Dim rec As OdbcDataReader

                sSQL = " SELECT * FROM tblDocs WHERE Pad='" & sLocatie.Replace("'", "''") & "' AND Naam='" & sBestand.Replace("'", "''") & "'"
                rec = PMdb2.GetReader(sSQL)

                If (rec.HasRows) Then
                    While rec.Read
                        iDocID = rec("Doc_id")
                    End While
                End If
                rec.Close()

                ' An unregistered file that is also missing from disk only produces the not-found
                ' message.
                If iDocID = 0 AndAlso Not IO.File.Exists(sFullBestandspadwithfile) Then
                    PMmisc.msgBoxInfo("Bestand is niet gevonden; mogelijk heeft iemand anders het verwijderd of verplaatst.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If

                If iDocID <> 0 Then
                    'get  Digirecord id and open document in DigiRecord
                    Dim DigiRecordId As Nullable(Of Guid) = Nothing
                    Try

                        DigiRecordId = _database.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocID & "")

                    Catch ex As Exception

                    End Try

                    If iDocID <> 0 AndAlso DigiRecordId.HasValue Then
                        ClsDocmanagement.OpenDigiRecordFile(DigiRecordId)
                    Else
                        ' Without a DigiRecord id, the file must still be on disk before it is
                        ' opened.
                        If Not IO.File.Exists(sFullBestandspadwithfile) Then
                            PMmisc.msgBoxInfo("Bestand is niet gevonden; mogelijk heeft iemand anders het verwijderd of verplaatst.", MessageBoxButton.OK, Me)
                            Exit Sub
                        End If

                        ClsDocmanagement.OpenBestand(sFullBestandspadwithfile)

                    End If
                End If

            End If

        Catch ex As Exception
            'fout weggewerkt
        End Try

    End Sub

    ''' <summary>
    ''' Selects, in tvDocs, the file of the current documentation row. This only happens when the
    ''' tree has items and one of the location checkboxes is checked. It rebuilds the full path from
    ''' the row's Bestandspad and Bestandsnaam, refills the file's parent node and then selects and
    ''' reveals the file node. A missing row or node throws, and the exception is suppressed.
    ''' </summary>
    Private Sub SelecteerBestandInDossier()
        If tvDocs.HasItems AndAlso (chkLocatieDoc.IsChecked OrElse chkLocatieDocTotaal.IsChecked) Then
            Dim tvi As TreeViewItem

            Dim sFullBestandspadwithfile As String
            Try
                sFullBestandspadwithfile = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Bestandspad").ToString

                Dim sBestand As String
                sBestand = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Bestandsnaam").ToString

                ' For example, Bestandspad "D:\Dossiers\KLANT1\Jaar" and Bestandsnaam "a.pdf" give
                ' "D:\Dossiers\KLANT1\Jaar\a.pdf". A path without the dossier root is rebuilt with
                ' SCreateFullFilePath instead.
                Dim sFullLocatie As String = sFullBestandspadwithfile & "\" & sBestand

                If Not sFullLocatie.Contains(priv_sDigDos) Then
                    sFullLocatie = PMmisc.SCreateFullFilePath(sFullBestandspadwithfile, sBestand)
                End If
                If sFullBestandspadwithfile = "" OrElse sBestand = "" Then
                    Exit Sub
                Else
                    ' The parent is refilled first and the node is looked up again, so the node
                    ' that gets selected is the one present after the refill.
                    tvi = TryCast(PMTVTab.GetNodeByName(sFullLocatie).Parent, TreeViewItem)
                    PMTVTab.FillItem(tvi, True)

                    tvi = PMTVTab.GetNodeByName(sFullLocatie)
                    tvi.IsSelected = True
                    tvi.BringIntoView()

                End If
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' The popup opens at the mouse pointer, and StaysOpen False lets a click outside it close the
    ''' popup.
    ''' </summary>
    Private Sub mnuBestandToevoegen_Click(sender As Object, e As RoutedEventArgs)
        PopupBestandToevoegen.Placement = Primitives.PlacementMode.Mouse
        PopupBestandToevoegen.IsOpen = True
        PopupBestandToevoegen.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Starts a new-file registration with no preset path, unlike the dossier-menu path, which
    ''' passes the selected file.
    ''' </summary>
    Private Sub cmdBestandRegistreren_Click(sender As Object, e As RoutedEventArgs)
        NieuwBestandToevoegen("")
    End Sub

End Class
