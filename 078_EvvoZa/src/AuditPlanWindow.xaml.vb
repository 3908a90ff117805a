Imports System.IO
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Controls
Imports BRANODEX.File.DocMaker
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.Configuration
Imports SortableWPFGridView

Partial Public Class AuditPlanWindow
    Inherits Window

#Region "Private and public member declarations"
    Private Shadows ReadOnly _database As DataBase
    Private Shadows ReadOnly PMdb2 As DataBase

#End Region

#Region "Documentatie toevoegen en onderhouden"

    Private Sub mnuSjabloonBestandToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8
        Dim tmpSelectedTreeViewItem As TreeViewItem = tvWerkinstructiesKlant.SelectedItem
        ' These parent lookups run before the Tag check, so the selected node must sit at least
        ' two levels deep in the tree.
        Dim tmpTreeViewItemLS = TryCast(tmpSelectedTreeViewItem.Parent, TreeViewItem)
        Dim tmpTreeViewItemRubriek As TreeViewItem = TryCast(tmpTreeViewItemLS.Parent, TreeViewItem)
        ' Only nodes whose Tag starts with "3" are handled. The subrubric code is the Tag from its
        ' fifth character on, and the rubric code is the header of the grandparent node.
        If tmpSelectedTreeViewItem.Tag.ToString().Substring(0, 1) = "3" Then
            Dim sSubRubriekCode As String = tmpSelectedTreeViewItem.Tag.ToString.Substring(4)
            Dim sRubriekCode As String = tmpTreeViewItemRubriek.Header.ToString

            'Nieuw sjabloon genereren op basis van keuze
            Dim GenereerDocument As New frmSjabloonKiezer() With {
                .doc_iRelatieID = pub_iRelatieID,
                .doc_sZoekcode = pub_sZoekCode,
                .doc_sSoortRelatie = "Klant",
                .doc_sJaarCode = pub_iSelectieJaar.ToString
            }
            Dim sHeader As String = pub_sBedrijfsNaam
            If pub_sKlantNr <> "" Then
                sHeader &= " - " & pub_sKlantNr
            End If
            GenereerDocument.doc_sHeader = "Documentgenerator t.b.v. " & sHeader
            GenereerDocument.ShowDialog()

            ' A value of 0 means no document was generated, and nothing is registered.
            Dim iGenereerDocID As Integer = GenereerDocument.doc_iNieuweDocID
            If iGenereerDocID <> 0 Then
                'Registreren in financieel dossier lijst met geleverd sjabloon
                If PMDossier.Registreren_in_bb_leadsheet_documents(_database, iGenereerDocID, pub_iRelatieID, sSubRubriekCode, sRubriekCode, pub_iSelectieJaar) = True Then
                    'Vul de lijst met alle documenten uit het PM
                    If chkAlleDocumentatieWP.IsChecked = False Then
                        ' When the whole-work-program box is checked, empty codes are passed
                        ' instead of the selected subrubric.
                        Vul_lvwDocs(sSubRubriekCode, sRubriekCode)
                    Else
                        Vul_lvwDocs("", "")
                    End If
                    'bestand dat toegevoegd is wordt geselecteerd in listview en erin gescrold
                    If lvwDocumentatie.Items.Count > 0 Then
                        ' Scrolling uses the SelectedIndex that SelectDataRowInListView has just
                        ' set on the refreshed list.
                        PMmisc.SelectDataRowInListView(lvwDocumentatie, "ID", iGenereerDocID.ToString())
                        lvwDocumentatie.ScrollIntoView(lvwDocumentatie.Items(lvwDocumentatie.SelectedIndex))
                    End If
                End If
            End If
        End If
        Me.Opacity = 1
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub NieuwBestandToevoegen(sBestandsPad As String)
        If CheckDossier() = False Then
            Exit Sub
        End If

        Dim tmpSelectedTreeViewItem As TreeViewItem = tvWerkinstructiesKlant.SelectedItem
        Dim tmpTreeViewItemLS = TryCast(tmpSelectedTreeViewItem.Parent, TreeViewItem)
        Dim tmpTreeViewItemRubriek As TreeViewItem = TryCast(tmpTreeViewItemLS.Parent, TreeViewItem)
        If tmpSelectedTreeViewItem.Tag.ToString().Substring(0, 1) = "3" Then
            Dim sSubRubriekCode As String = tmpSelectedTreeViewItem.Tag.ToString.Substring(4)
            Dim sRubriekCode As String = tmpTreeViewItemRubriek.Header.ToString
            Dim iDocID As Integer = 0
            Dim sSelectedFilePath As String = ""
            If optNieuw.IsChecked = True Then
' The jump from the dossier branch comes back here with sSelectedFilePath set, so a picked but
' unregistered file opens in the registration screen marked as already in the dossier.
REGISTRATIONSCREEN:
                'new file is added or registered file is edited
                'check if digi record screen must be shown and if this is not the case, then this screen hase to be disabled
                Dim digiRecordToolEnabled = DigiRecordAccess.IsRegistrationEnabled
                If digiRecordToolEnabled Then
                    If Not DigiRecordAccess.IsAuthenticated Then
                        ConfigService.Current.UserSettings.DisableDigiRecord()
                    End If
                End If
                Dim RegistratieScherm As New frmRegistratieControl()
                If sSelectedFilePath <> "" Then
                    RegistratieScherm.pub_bNieuwBestandStaatAlInDossierJN = True
                    RegistratieScherm.pub_sDoorgegevenBestandspad = sSelectedFilePath
                End If

                RegistratieScherm.pub_iDoorgegevenRelatieID = pub_iRelatieID
                RegistratieScherm.pub_iDoorgegevenJaar = pub_iSelectieJaar
                ' A path passed in by the caller is applied after sSelectedFilePath, so it wins
                ' when both are set. An empty path leaves the source path editable.
                If sBestandsPad <> "" Then
                    RegistratieScherm.pub_sDoorgegevenBestandspad = sBestandsPad
                    RegistratieScherm.pub_bNieuwBestandStaatAlInDossierJN = True
                Else
                    RegistratieScherm.pub_bIsSourcePathReadOnly = False
                End If

                RegistratieScherm.Owner = Me
                RegistratieScherm.ShowDialog()
                If digiRecordToolEnabled Then
                    If Not DigiRecordAccess.IsRegistrationEnabled Then
                        ConfigService.Current.UserSettings.EnableDigiRecord()
                    End If
                End If
                'Nieuw bestand moet na de redigering opnieuw beschikbaar worden gemaakt in de lijst met bestanden (daarom beweging omzetten record objecten)
                iDocID = RegistratieScherm.pub_iNieuweDocID

            Else
                'Zoek een bestaand bestand op (schijf)
                ' Informeren welke vakgebied onderdeel is.
                Dim sdirectory As String = ConfigService.Current.DigitaalDossier + "\" + pub_sZoekCode

                If Not Directory.Exists(sdirectory) Then
                    PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!", MessageBoxButton.OK, Nothing)
                    Exit Sub
                End If

                Dim DossierScherm As New frmDossierview()
                ' The dialog header uses the company name read from tblNAW, not pub_sBedrijfsNaam.
                Dim sHdrDoss As String = Convert.ToString(_database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & ""))
                DossierScherm.pub_sDialogHeader = "Dossier van " & sHdrDoss
                DossierScherm.pub_sDoorgegevenZoekcode = pub_sZoekCode
                DossierScherm.pub_bBestandstoevoegingJN = True

                ' Browsing starts in the year folder, which is
                ' <DigitaalDossier>\<zoekcode>\Jaar\<selected year>. The existence check above
                ' covers only the zoekcode folder.
                DossierScherm.pub_sDoorgegevenBestandspad = sdirectory & "\Jaar\" & pub_iSelectieJaar.ToString
                DossierScherm.ShowDialog()

                ' A nonzero DocID means the picked file is already registered. Otherwise only a
                ' path with an extension counts as a file, and a folder or an empty choice ends
                ' the method without action.
                If DossierScherm.pub_iDocID <> 0 Then
                    iDocID = DossierScherm.pub_iDocID
                Else
                    'extension is leeg bij foldernamen,daarom hier niet controleren op lege directory
                    If DossierScherm.pub_sDoorgegevenBestandspad <> "" Then
                        'veroorzaakte foutmelding bij dubbelklikken op bestand
                        If System.IO.Path.GetExtension(DossierScherm.pub_sDoorgegevenBestandspad) <> "" Then
                            sSelectedFilePath = DossierScherm.pub_sDoorgegevenBestandspad
                            GoTo REGISTRATIONSCREEN
                        End If
                    End If
                End If
            End If
            ' A document may be linked only once per company and year. The check runs on PMdb2,
            ' and the reader is closed on both branches before returning or registering.
            If iDocID <> 0 Then
                'Dossier bestand is login directory geplaatst binnen jaar!!
                'Controle bestand reeds opgenomen?!
                Dim sSQLJaren = " SELECT Year FROM bb_leadsheet_documents WHERE  CompanyID = " & pub_iRelatieID &
                    " AND doc_id=" & iDocID &
                    " AND Year=" & pub_iSelectieJaar &
                    " GROUP BY Year ORDER BY Year"
                Dim readerJaar As OdbcDataReader = PMdb2.GetReader(sSQLJaren)

                If readerJaar.HasRows Then
                    ' The first row found is enough: the user is warned and the method exits.
                    While readerJaar.Read()
                        PMmisc.msgBoxInfo("Dit bestand is reeds geregistreerd binnen het werkprogramma van dit jaar! U kunt bestanden slechts eenmaal toevoegen aan hetzelfde werkprogramma.", MessageBoxButton.OK, Me)
                        readerJaar.Close()
                        Exit Sub
                    End While
                Else
                    readerJaar.Close()

                    If PMDossier.Registreren_in_bb_leadsheet_documents(_database, iDocID, pub_iRelatieID, sSubRubriekCode, sRubriekCode, pub_iSelectieJaar) Then
                        If chkAlleDocumentatieWP.IsChecked = False Then
                            Vul_lvwDocs(sSubRubriekCode, sRubriekCode)
                        Else
                            Vul_lvwDocs("", "")
                        End If

                        If lvwDocumentatie.Items.Count > 0 Then
                            PMmisc.SelectDataRowInListView(lvwDocumentatie, "ID", iDocID.ToString())
                            lvwDocumentatie.ScrollIntoView(lvwDocumentatie.Items(lvwDocumentatie.SelectedIndex))
                        End If

                        Me.Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxInfo("Bestand toegevoegd aan werkprogramma.", MessageBoxButton.OK, Nothing)
                    End If
                End If


                'Als er een document in een schonelijst wordt opgezocht het kan gebeuren dat dit document ook in een financieel dossier mapje staat
                ' Je kan dan een document meermalen aan je werkprogramma hangen dat is onjuist.


            End If
        End If

    End Sub

    Private Sub lvwDocumentatie_ContextMenuOpening(
            sender As Object,
            e As ContextMenuEventArgs
        )
        ' In a work program that is not editable, the context menu does not open at all.
        If Not priv_bWPeditableJN Then
            e.Handled = True
            Exit Sub
        End If

        Dim sRegistratieType As String = PMmisc.GetValueFromSelectedRow(
                PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie),
                "RegistratieType").ToString()
        ' An ID of 0 means no row is selected, and every document-specific item is then disabled.
        Dim iDocumentID As Integer = PMmisc.GetValueFromSelectedRow(
                PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie),
                "ID",
                0)

        ' Every case sets the item to enabled first and then disables it, so the state from an
        ' earlier opening never carries over.
        Dim menu As ContextMenu = FindResource("DocumentenContextMenu")
        For Each mnu As MenuItem In menu.Items.OfType(Of MenuItem)()
            Select Case mnu.Name

                Case "mnuSjabloonBestandToevoegen"
                    mnu.IsEnabled = True
                    ' Generating from a template needs a configured DocMaker template location.
                    If App.DocMakerSjabloonLocatie = "" Then
                        mnu.IsEnabled = False
                    End If

                Case "mnuMetagegevensBewerken"
                    mnu.IsEnabled = True
                    If iDocumentID = 0 Then
                        mnu.IsEnabled = False
                    End If

                Case "mnuKoppelenAanAndereSubrubriek"
                    mnu.IsEnabled = True
                    If iDocumentID = 0 Then
                        mnu.IsEnabled = False
                    End If

                Case "mnuOpenInViewer"
                    mnu.IsEnabled = True
                    If iDocumentID <> 0 Then
                        ' A DigiRecord document ("DR") can be viewed only by an authenticated
                        ' user. Other documents open by file path.
                        If sRegistratieType = "DR" Then
                            If Not IsDigiRecordAuthenticated Then
                                mnu.IsEnabled = False
                            End If
                        End If
                    Else
                        mnu.IsEnabled = False
                    End If

                Case "mnuOpenDigiRecord"
                    mnu.IsEnabled = True
                    If iDocumentID <> 0 Then
                        ' The DigiRecord page exists only for "DR" documents.
                        If sRegistratieType = "DR" Then
                            If Not IsDigiRecordAuthenticated Then
                                mnu.IsEnabled = False
                            End If
                        Else
                            mnu.IsEnabled = False
                        End If
                    Else
                        mnu.IsEnabled = False
                    End If

                Case "mnuDeleteFile"
                    mnu.IsEnabled = True
                    If iDocumentID <> 0 Then
                        'Nog een extra check op mutatieberechtiging
                        'Zijn er bedragen geboekt?
                        'Dan is het wijzigingsniveu wel of niet bepaald?
                        'U heeft niet het gewenste wijzigs-. of toevoegingsniveau.
                        'Deze schijf wel of niet veralgemenen maar op relatie?
                        'Wat is volgende mutatieniveau ivm drill-down mogelijkheid?
                        If pub_GebruikerStatus = "CT" Or pub_GebruikerStatus = "UV" Or pub_GebruikerStatus = "" Then
                            mnu.IsEnabled = False
                        End If
                    Else
                        mnu.IsEnabled = False
                    End If

            End Select
        Next

    End Sub

    Private Sub lvwDocumentatie_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' The handler ignores sender and e, so passing Nothing is harmless.
        mnuOpenInViewer_Click(Nothing, Nothing)
    End Sub
    Private Sub mnuOpenInViewer_Click(
            sender As Object,
            e As RoutedEventArgs
        )
        If lvwDocumentatie.Items.Count <= 0 Then
            Exit Sub
        End If

        'Regie in 1 form + change how information is retrieved of this function
        'Native OpenDigiRecordFile(Guid?) function gebruiken als dit een hardlink is naar een digirecord bestand!
        'Digi record submenu dus laten wegvallen!
        Dim iDocumentID As Integer = 0
        Try
            ' If reading the ID fails, it stays 0, and the path branch below is used.
            iDocumentID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID")
        Catch ex As Exception
            'geen actie
        End Try

        Dim DdocumentGuid As Guid? = Nothing
        Try
            ' When there is no DigiRecord Guid, the failed cast leaves the Guid Nothing, and the
            ' document is opened from Bestandspad and Bestandsnaam instead.
            DdocumentGuid = CType(_database.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocumentID & ""), Guid)
        Catch ex As Exception
            'geen actie
        End Try

        If iDocumentID <> 0 AndAlso DdocumentGuid IsNot Nothing Then
            ClsDocmanagement.OpenDigiRecordFile(DdocumentGuid.Value)
        Else
            Dim sBestandspad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Bestandspad").ToString()
            Dim sBestandsnaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Bestandsnaam").ToString()
            ClsDocmanagement.OpenBestand(sBestandspad, sBestandsnaam)
        End If
    End Sub

    Private Sub mnuOpenDigiRecord_Click(sender As Object, e As RoutedEventArgs)
        'Regie in 1 form + change how information is retrieved of this function
        'Native OpenDigiRecordFile(Guid?) function gebruiken als dit een hardlink is naar een digirecord bestand!
        'Digi record submenu dus laten wegvallen!
        Dim iDocumentID As Integer = 0
        Try
            iDocumentID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID")
        Catch ex As Exception
            'geen actie
        End Try

        Dim DdocumentGuid As Guid? = Nothing
        Try
            ' Only documents with both an ID and a DigiRecord Guid open a page. Otherwise nothing
            ' happens.
            DdocumentGuid = CType(_database.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocumentID & ""), Guid)
        Catch ex As Exception
            'geen actie
        End Try

        If iDocumentID <> 0 AndAlso DdocumentGuid IsNot Nothing Then
            ClsDocmanagement.OpenDigiRecordPage(DdocumentGuid.Value)
        End If
    End Sub

    Private Sub mnuDeleteFile_Click(sender As Object, e As RoutedEventArgs)
        'Verwijdering uitvoeren verzorgt in de popup'
        PopupBestandVerwijderen.Placement = PlacementMode.Mouse
        ' The popup closes on a click outside it. The actual deletion runs from its confirm
        ' button.
        PopupBestandVerwijderen.IsOpen = True
        PopupBestandVerwijderen.StaysOpen = False

        Dim iDocumentID As Integer = 0
        Try
            iDocumentID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID")
        Catch ex As Exception
            'geen actie
        End Try

        'Als het een digi record bestand betreft dan mag de gehele registratie niet worden verwijderd vanwege bezwaar 'beïnvloeding' bij keuring
        Dim DdocumentGuid As Guid? = Nothing
        Try
            DdocumentGuid = CType(_database.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocumentID & ""), Guid)
        Catch ex As Exception
            'geen actie
        End Try
        ' DigiRecord documents may only lose their work-program link. A missing or non-Guid value
        ' makes the cast fail, which leaves the Guid Nothing and allows full deletion.
        If DdocumentGuid IsNot Nothing Then
            optBestandGeheelVerwijderen.IsEnabled = False
        Else
            optBestandGeheelVerwijderen.IsEnabled = True
        End If
    End Sub


    Private Sub cmdBevestigenVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iDocumentID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID")

            Dim sFilePath As String = ""
            If optBestandBeperktVerwijderen.IsChecked = True Then
                ' This removes every bb_leadsheet_documents row for the document, in all years and
                ' subrubrics, and not only the link in the current subrubric. The file and its
                ' registration stay in place.
                Dim sSQLdelete As String = " DELETE FROM bb_leadsheet_documents WHERE Doc_id=" & iDocumentID & ""
                _database.ExecSQL(sSQLdelete)
            Else
                'Geheel bestand maar ook de registratie in alle dossiers wissen
                If ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(iDocumentID, _database) = True Then
                    Dim BestandsPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Bestandspad").ToString()
                    Dim BestandsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Bestandsnaam").ToString()

                    ' sFilePath stays empty after a restricted delete, so the tree-node removal
                    ' below finds nothing, and that failure is swallowed.
                    sFilePath = BestandsPad & "\" & BestandsNaam
                    If System.IO.File.Exists(sFilePath) Then
                        System.IO.File.Delete(sFilePath)
                        System.Threading.Thread.Sleep(400)
                    End If
                End If

            End If
            'Check the integrity after the delete
            'Kijk of het geselecteerde bestand wel of niet in het dossier is opgenomen om verwijderen uitvoeren te kunnen
            If chkLocatieDoc.IsChecked = True And tvDocs.HasItems Then
                'Als de bestanden locatie wel aangevinkt is dan ook de TreeviewItem weghalen die gewist is maar in de treeviewboom staat ingevuld
                Try
                    Dim selectedNode As TreeViewItem = PMTVTab.GetNodeByName(sFilePath)
                    TryCast(selectedNode.Parent, TreeViewItem).Items.Remove(selectedNode)
                Catch ex As Exception
                    'geen actie
                End Try
            End If
            If chkAlleDocumentatieWP.IsChecked = False Then
                'Vul de lijst met alle documenten uit het PM
                Dim tmpSelectedTreeViewItem As TreeViewItem = tvWerkinstructiesKlant.SelectedItem
                Dim sSubRubriekCode As String = ""
                Dim sRubriekCode As String = ""
                ' Refreshing the filtered list assumes the selected tree node is still a subrubric
                ' node with a grandparent rubric node.
                sSubRubriekCode = tmpSelectedTreeViewItem.Tag.ToString.Substring(4)
                sRubriekCode = TryCast(TryCast(tmpSelectedTreeViewItem.Parent, TreeViewItem).Parent, TreeViewItem).Header.ToString
                Vul_lvwDocs(sSubRubriekCode, sRubriekCode)
            Else
                Vul_lvwDocs("", "")
            End If

        Catch ex As Exception
            'Boodschap is om te controleren of bestand nog niet geopend is bij het verwijderen.
            ' Het verwijderen zet een bestand in een langere queue: soms lukt het verwijderen pas nadat er enkele seconden zijn verstreken
            Throw
        Finally
            ' The popup is closed and the cursor reset even when the delete throws. The exception
            ' itself is rethrown.
            PopupBestandVerwijderen.IsOpen = False
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    Private Sub mnuMetagegevensBewerken_Click(sender As Object, e As RoutedEventArgs)
        Dim sSubRubriekCode As String = ""
        Dim sRubriekCode As String = ""
        Dim tmpSelectedTreeViewItem As TreeViewItem = tvWerkinstructiesKlant.SelectedItem
        Dim tmpTreeViewItemLS = TryCast(tmpSelectedTreeViewItem.Parent, TreeViewItem)
        Dim tmpTreeViewItemRubriek As TreeViewItem = TryCast(tmpTreeViewItemLS.Parent, TreeViewItem)
        If tmpSelectedTreeViewItem.Tag.ToString().Substring(0, 1) = "3" Then
            sSubRubriekCode = tmpSelectedTreeViewItem.Tag.ToString.Substring(4)
            sRubriekCode = tmpTreeViewItemRubriek.Header.ToString

            'Geeft de mogelijkheid tot het bewerken van de metagegevens
            Dim iDocumentID As Integer = 0
            Try
                ' A failed read leaves the ID at 0, and no dialog is shown.
                iDocumentID = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID"))
            Catch ex As Exception
                'geen actie
            End Try

            If iDocumentID <> 0 Then
                ' This follows the same rule as registering a new file: the setting is switched
                ' off only for the length of this dialog and restored afterwards.
                Dim digiRecordToolEnabled = DigiRecordAccess.IsRegistrationEnabled
                If digiRecordToolEnabled Then
                    If Not DigiRecordAccess.IsAuthenticated Then
                        ConfigService.Current.UserSettings.DisableDigiRecord()
                    End If
                End If
                ' The same registration form edits an existing document when a DocID is passed
                ' instead of a path.
                Dim frmMetagegevens As New frmRegistratieControl() With {.Title = "Geregistreerd bestand: metagegevens inzien/bijwerken", .pub_iDoorgegevenDocID = iDocumentID, .Owner = (Me)}
                frmMetagegevens.ShowDialog()
                If digiRecordToolEnabled Then
                    If Not DigiRecordAccess.IsRegistrationEnabled Then
                        ConfigService.Current.UserSettings.EnableDigiRecord()
                    End If
                End If
                'Vul de lijst met alle documenten uit het PM
                If chkAlleDocumentatieWP.IsChecked = False Then
                    Vul_lvwDocs(sSubRubriekCode, sRubriekCode)
                Else
                    Vul_lvwDocs("", "")
                End If
                'bestand dat toegevoegd is wordt geselecteerd in listview en erin gescrold
                If lvwDocumentatie.Items.Count > 0 Then
                    PMmisc.SelectDataRowInListView(lvwDocumentatie, "ID", iDocumentID.ToString())
                    lvwDocumentatie.ScrollIntoView(lvwDocumentatie.Items(lvwDocumentatie.SelectedIndex))
                End If

            End If

        End If

    End Sub

    Private Sub mnuKoppelenAanAndereSubrubriek_Click(sender As Object, e As RoutedEventArgs)
        ' Documents without a LeadSheetCode cannot be moved, and the menu click then does nothing.
        Dim sLeadsheetCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "LeadSheetCode").ToString()
        If sLeadsheetCode <> "" Then
            ' This takes the distinct subrubrics from the default view of virtualPMdt, so any
            ' filter active in the work program also limits the targets offered.
            Dim DtAllRecords = virtualPMdt.DefaultView.ToTable(True, "SubRubriekID", "RubriekOmschrijving", "RubriekSjabloon")
            Dim DrVerwijderHuidigeSubrubriek As DataRow()
            ' The rows of the table made by ToTable are all newly added, so Delete removes them
            ' outright and Rows.Count drops. For example, 5 distinct subrubrics minus the current
            ' one leaves 4 choices, and a work program with only the current subrubric leaves 0.
            DrVerwijderHuidigeSubrubriek = DtAllRecords.Select("SubRubriekID='" & sLeadsheetCode.Replace("'", "''") & "'")

            For idr = 0 To DrVerwijderHuidigeSubrubriek.Length - 1
                DrVerwijderHuidigeSubrubriek(idr).Delete()
            Next
            DtAllRecords.DefaultView.Sort = "SubRubriekID"
            'Case als er geen andere subrubrieken zijn (geen sjablonen in hetzelfde niveau) geef dan melding en sluit popupscherm af
            If DtAllRecords.Rows.Count = 0 Then
                PMmisc.msgBoxError("Er zijn geen andere subrubrieken beschikbaar in het huidige werkprogramma of vanwege het geselecteerde filter in het werkprogramma.", "", Me)
                Exit Sub
            End If
            cmbSubrubrieken.DataContext = DtAllRecords.DefaultView
            cmbSubrubrieken.SelectedValuePath = DtAllRecords.Columns("SubRubriekID").ToString
            ' The first other subrubric is preselected. The popup opens at the mouse and closes on
            ' an outside click.
            cmbSubrubrieken.SelectedIndex = 0
            PopupBestandKoppelenAanAndereSubrubriek.Placement = PlacementMode.Mouse
            PopupBestandKoppelenAanAndereSubrubriek.IsOpen = True
            PopupBestandKoppelenAanAndereSubrubriek.StaysOpen = False
        End If

    End Sub
#End Region

End Class
