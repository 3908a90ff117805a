' Manages the documentation popup of the company car window, the window's save, undo and cancel
' buttons, and the amounts computed for the selected row of dgPeriodes.
' PopupToewijzingDocumentatie serves two modes, chosen by pub_bNieuwDocument: False when the edit
' icon or a double-click opens it, True when the new-document area does. cmdZoekBestand_Click and
' cmdBevestigenBestandsregistratie_Click read that flag to decide whether fields come from the
' selected lvwDocumentatie row and whether tblDocsPersoneel gets an insert or an update.
' Confirming copies the file below pub_sPersDosPad, stores the path relative to that root, and
' reloads the list. BerekenBijtellingsBedragPerPeriode writes the effective amount that
' BerekenBijtellingsBedragPerMnd then reads.
Imports ObviTra.FunctiesLocal
Imports BRANODEX.Services
Imports BRANODEX.Services.Adapters
Imports PM.Entities
Imports PM.Reports.Reports
Imports BRANODEX.Configuration

Partial Public Class CompanyCarWindow
    Inherits Window

    ''' <summary>
    ''' Opens the popup in edit mode for a documentation row, and is also called from
    ''' lvwDocumentatie_MouseDoubleClick. Setting pub_bNieuwDocument to False makes the later
    ''' confirmation update the existing record instead of inserting one.
    ''' </summary>
    Private Sub imgEditToewijzing_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        If pub_sPersDosPad = "" Then
            PMmisc.msgBoxInfo("Er is geen pad opgegeven voor het personeelsdossier!" & Environment.NewLine & Environment.NewLine &
                       "De procedure is afgebroken.", MessageBoxButton.OK, Me)
            Exit Sub
        End If
        ' The popup is opened only after this call. If selecting changes the ListView selection,
        ' lvwDocumentatie_SelectionChanged closes the popup, so opening it first would undo
        ' itself. Every field below is read from the selected row.
        SelectRegel(sender)
        PopupToewijzingDocumentatie.Placement = Primitives.PlacementMode.Mouse
        PopupToewijzingDocumentatie.IsOpen = True
        PopupToewijzingDocumentatie.StaysOpen = True
        ' Clears hyperlink inlines left from an earlier opening; without this the new path would
        ' be appended to the old one.
        CleanPopUpFields()
        pub_bNieuwDocument = False
        Try
            'Ophalen geselecteerde regel
            Dim sBestandsPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "BestandsPad").ToString()
            Dim sBestandsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "BestandsNaam").ToString()
            ' BestandsPad is stored relative to the root with a leading backslash, so root + "\12
            ' - 345\ID-Bescheiden in PDF" + "\" + "scan.pdf" rebuilds the full file location.
            Dim sBestandsPadTotaal As String = pub_sPersDosPad & sBestandsPad & "\" & sBestandsNaam
            txtBestandsPad.Inlines.AddRange(ConvertToHyperlinkedText(sBestandsPadTotaal))
            ' When the path does not fit the pattern in ConvertToHyperlinkedText, no inlines are
            ' added and the plain path is shown instead. The confirmation relies on this text
            ' being non-empty and uses it as the copy source.
            If txtBestandsPad.Text = "" Then txtBestandsPad.Text = sBestandsPadTotaal
            txtToewijzingDetailsTitel.Text = "Bestandsregistratie bewerken"
            Dim dDatumRegistratie As Date = CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "DatumRegistratie"))
            dpDatumPopUp.SelectedDate = dDatumRegistratie
            Dim sOnderwerp As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Onderwerp").ToString()
            txtOmschrijvingPopUp.Text = sOnderwerp
            ' The person list is filled before its value is set, and periods are loaded only after
            ' the person is selected. Any failure, such as a DBNull in DossierVan breaking CInt,
            ' is swallowed and leaves the remaining fields empty while the popup stays open.
            GetPersoneelGekoppeldAanPeriodes()
            Dim iDossierVan As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "DossierVan"))
            cmbPersoneelPopUp.SelectedValue = iDossierVan
            GetPeriodes()
            Dim iPeriode As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "Periode"))
            cmbPeriodePopUp.SelectedValue = iPeriode
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lvwDocumentatie_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        ' Closing on every selection change keeps the popup from showing data of a row that is no
        ' longer selected.
        PopupToewijzingDocumentatie.IsOpen = False
    End Sub

    Private Sub lvwDocumentatie_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        If lvwDocumentatie.Items.Count = 0 Then Exit Sub
        ' Walks up the visual tree from the clicked element. A double-click on the header,
        ' scrollbar or empty area reaches the root without finding a ListViewItem and is ignored.
        Dim dep = TryCast(e.OriginalSource, DependencyObject)
        If dep IsNot Nothing Then
            Dim p = dep
            While p IsNot Nothing AndAlso Not (TypeOf p Is ListViewItem)
                p = VisualTreeHelper.GetParent(p)
            End While
            If p IsNot Nothing Then
                imgEditToewijzing_MouseLeftButtonUp(sender, e)
                Exit Sub
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts registration of a new document, but only when the vehicle has no pending work. Any
    ''' PMdtgegevens row whose TempID is not "0" is treated as an unsaved new vehicle, and an
    ''' enabled cmdOpslaan is treated as unsaved edits.
    ''' </summary>
    Private Sub grdNieuwDocument_MouseLeftButtonUp_1(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        If pub_sPersDosPad = "" Then
            PMmisc.msgBoxInfo("Er is geen pad opgegeven voor het personeelsdossier!" & Environment.NewLine & Environment.NewLine &
                       "De procedure is afgebroken.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        For Each iRow As DataRow In PMdtgegevens.Rows
            If iRow("TempID").ToString() <> "0" Then
                PMmisc.msgBoxInfo("Er is een nieuwe voertuigregistratie aangelegd. Sla deze eerst op of klik op 'Herstellen' om ongedaan te maken s.v.p.", MessageBoxButton.OK, Me)
                PopupToewijzingDocumentatie.IsOpen = False
                Exit Sub
            End If
        Next

        ' The enabled state of cmdOpslaan acts as the dirty flag here; cmdHerstellen switches it
        ' off again.
        If cmdOpslaan.IsEnabled = True Then
            PMmisc.msgBoxInfo("Er zijn wijzigingen aangebracht! Sla deze eerst op of klik op 'Herstellen' om wijzigingen ongedaan te maken s.v.p.", MessageBoxButton.OK, Me)
            PopupToewijzingDocumentatie.IsOpen = False
            Exit Sub
        End If
        pub_bNieuwDocument = True
        ' Nothing is passed as event arguments because cmdZoekBestand_Click does not use them.
        cmdZoekBestand_Click(sender, Nothing)
    End Sub

    Private Sub grdVerwijderenDocument_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            ' Only the database record is removed; the file that was copied into the dossier
            ' folder at registration is left alone. With no selected row the exception is
            ' swallowed and nothing happens.
            Dim idtID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID"))
            If idtID <> "0" Then
                Dim antwoord As Windows.Forms.DialogResult = PMmisc.msgBoxInfo("Weet u heel zeker, dat u deze documentregistratie wilt verwijderen?", MessageBoxButton.YesNo, Me)
                If antwoord = Windows.Forms.DialogResult.No Then Exit Sub
                Dim sSQL As String

                sSQL = "DELETE FROM tblDocsPersoneel WHERE ID=" & idtID & ""

                _database.ExecSQL(sSQL)
                ' Reloads the list so the deleted row disappears.
                GetDocumentatieLijst()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdZoekBestand_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim ofdBestand As New Microsoft.Win32.OpenFileDialog With {.Filter = "Files|*.pdf;*.gif;*.pdf;*.bmp;*.jpg;*.png;*.doc;*.docx;*.txt;*.csv;*.ini;*.xls;*.xlsx;*.xml;*.ppt;*.pptx;*.ico;*.wma;*.mp3;*.flac"}
        ' A cancelled dialog leaves FileName empty, so the method returns before the popup is
        ' opened.
        ofdBestand.ShowDialog()
        Dim sGekozenBestand = ofdBestand.FileName

        If sGekozenBestand = "" Then Exit Sub

        PopupToewijzingDocumentatie.Placement = Primitives.PlacementMode.Mouse
        PopupToewijzingDocumentatie.IsOpen = True
        PopupToewijzingDocumentatie.StaysOpen = True

        ' Both combos are filled before any value is selected in them.
        GetPersoneelGekoppeldAanPeriodes()
        GetPeriodes()

        ' New mode starts from empty fields and today's date. Edit mode keeps the description and
        ' date already shown, reselects the person from the row, and replaces only the file path.
        If pub_bNieuwDocument = True Then
            CleanPopUpFields()
            txtToewijzingDetailsTitel.Text = "Nieuw bestand"
            dpDatumPopUp.SelectedDate = Date.Now
        Else
            Dim iDossierVan As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "DossierVan"))
            cmbPersoneelPopUp.SelectedValue = iDossierVan
            ' In new mode CleanPopUpFields has already cleared the path, so only edit mode clears
            ' it here.
            txtBestandsPad.Inlines.Clear()
        End If

        txtBestandsPad.Inlines.AddRange(ConvertToHyperlinkedText(sGekozenBestand))
        If txtBestandsPad.Text = "" Then txtBestandsPad.Text = sGekozenBestand
        txtOmschrijvingPopUp.Focus()
    End Sub

    Private Function ConvertToHyperlinkedText(ByVal GetText As String) As Documents.Inline()
        ' The pattern is anchored at both ends, so the whole text must be a single path and at
        ' most one hyperlink results. The path must start with a drive letter and colon or with a
        ' backslash, and each segment may hold only a-z, digits, underscore, hyphen, dot and
        ' whitespace. "C:\Docs\scan 1.pdf" matches, while a name containing "(1)" or "ë" gives no
        ' match.
        Dim myRegex As New System.Text.RegularExpressions.Regex("^(?:[\w]\:|\\)(\\[a-z_\-\s0-9\.]+)+\.(gif|pdf|bmp|jpg|png|doc|docx|txt|csv|ini|xls|xlsx|xml|ppt|pptx|ico|wma|mp3|flac)$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim myParagraph As New Documents.Paragraph()
        For Each myMatch In myRegex.Matches(GetText)
            Dim linkText As String = CType(myMatch, System.Text.RegularExpressions.Match).Value
            Dim myHyperlink As New Documents.Hyperlink()
            ' A local path turned into a Uri becomes a file URI, which the RequestNavigate handler
            ' receives.
            myHyperlink = New Documents.Hyperlink() With {.NavigateUri = New Uri(linkText)}
            myHyperlink.Inlines.Add(linkText)
            AddHandler myHyperlink.RequestNavigate, AddressOf Hyperlink_RequestNavigate
            myParagraph.Inlines.Add(myHyperlink)
        Next myMatch

        ' Zero matches gives a zero-length array, so the caller's AddRange adds nothing and its
        ' empty-text fallback applies.
        Dim myInlines(myParagraph.Inlines.Count - 1) As Documents.Inline
        myParagraph.Inlines.CopyTo(myInlines, 0)
        Return myInlines

    End Function

    Private Sub Hyperlink_RequestNavigate(sender As Object, e As Navigation.RequestNavigateEventArgs)
        ' Hands the URI text of the clicked link to Process.Start.
        Process.Start(e.Uri.ToString())
    End Sub

    ''' <summary>
    ''' Resets the popup fields but leaves cmbPeriodePopUp and the title alone; callers set the
    ''' title themselves.
    ''' </summary>
    Private Sub CleanPopUpFields()
        txtBestandsPad.Inlines.Clear()
        txtBestandsPad.Text = ""
        txtOmschrijvingPopUp.Text = ""
        dpDatumPopUp.SelectedDate = Nothing
        cmbPersoneelPopUp.Text = ""
    End Sub

    Private Sub PopupToewijzingDocumentatie_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
    End Sub

    Private Sub PopupToewijzingDocumentatie_Opened(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub cmdBevestigenBestandsregistratie_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Validation runs while the popup is still open, so a missing file, description or date
        ' leaves it open for correction.
        If txtBestandsPad.Text = "" Then
            PMmisc.msgBoxInfo("Er is geen bestand ingevuld. Doe dit alsnog s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If
        If txtOmschrijvingPopUp.Text = "" Then
            PMmisc.msgBoxInfo("Er is geen omschrijving ingevuld. Doe dit alsnog s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If
        If dpDatumPopUp.SelectedDate.HasValue = False Then
            PMmisc.msgBoxInfo("Er is geen datum ingevuld. Doe dit alsnog s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If
        Dim sDossierPersoneel As String = pub_sPersDosPad
        ' Closed only after validation has passed.
        PopupToewijzingDocumentatie.IsOpen = False
        Dim iPersoneelID As Integer = 0
        Dim sPersoneelsDossier As String = ""
        Dim iBestandsID As Integer = 0
        ' The file keeps its original name in the dossier unless a clash forces a suffix below.
        Dim sGekozenBestand As String = IO.Path.GetFileName(txtBestandsPad.Text)
        Dim sGekozenBestandPadLegeMap As String = ""
        Dim iPeriodeID As Integer = 0

        Try
            ' If no person or period is selected, the swallowed exceptions leave the ids at 0. A
            ' person id of 0 routes the file to the shared "0 - Bedrijfsmiddelenmap" folder.
            iPersoneelID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneelPopUp), "PersoonID"))
            sPersoneelsDossier = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneelPopUp), "PersoneelsId").ToString()
        Catch ex As Exception
        End Try

        Try
            iPeriodeID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPeriodePopUp), "Periode"))
        Catch ex As Exception
        End Try

        If sGekozenBestand <> "" Then
            If iPersoneelID <> 0 Then
                ' For person 12 with PersoneelsId "345" the target becomes root + "\12 -
                ' 345\ID-Bescheiden in PDF", and only the part after the root is stored.
                ' MaakDossier is given the person folder under
                ' ConfigService.Current.PersoneelsDossier, so the check before copying verifies
                ' that the full target exists.
                sDossierPersoneel = sDossierPersoneel & "\" & iPersoneelID.ToString() & " - " & sPersoneelsDossier & "\ID-Bescheiden in PDF"
                sGekozenBestandPadLegeMap = "\" & iPersoneelID.ToString() & " - " & sPersoneelsDossier & "\ID-Bescheiden in PDF"
                If IO.Directory.Exists(sDossierPersoneel) = False Then FunctiesLocal.MaakDossier(ConfigService.Current.PersoneelsDossier & "\" & iPersoneelID.ToString() & " - " & sPersoneelsDossier)
            Else
                sDossierPersoneel += "\0 - Bedrijfsmiddelenmap\ID-Bescheiden in PDF"
                sGekozenBestandPadLegeMap = "\0 - Bedrijfsmiddelenmap\ID-Bescheiden in PDF"
                If IO.Directory.Exists(sDossierPersoneel) = False Then FunctiesLocal.MaakDossier(ConfigService.Current.PersoneelsDossier & "\0 - Bedrijfsmiddelenmap")
            End If

            ' In edit mode no copy is made when the rebuilt target equals the stored location, for
            ' example when only the description or date changed. A different file or a different
            ' person causes a copy, and the old file is left where it was.
            Dim bNieuwPad As Boolean = True

            If pub_bNieuwDocument = False Then
                Dim sGekozenBestandPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "BestandsPad").ToString()
                Dim sGekozenBestandNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "BestandsNaam").ToString()
                If pub_sPersDosPad & sGekozenBestandPad & "\" & sGekozenBestandNaam = sDossierPersoneel & "\" & sGekozenBestand Then bNieuwPad = False
            End If

            If bNieuwPad = True Then
                ' A dossier folder that MaakDossier could not make has already been reported.
                If IO.Directory.Exists(sDossierPersoneel) = False Then Exit Sub
                If IO.File.Exists(sDossierPersoneel & "\" & sGekozenBestand) = True Then
                    ' "scan.pdf" has the extension ".pdf" of length 4, which leaves "scan" as the
                    ' base name. The suffix is the current culture's short date and time, with
                    ' colons removed and slashes turned into hyphens so the result is valid in a
                    ' file name.
                    Dim sExtension As String = IO.Path.GetExtension(sGekozenBestand)
                    Dim ilen As Integer = sExtension.Length
                    Dim sBestandsNaamZonderExtention As String = sGekozenBestand.Substring(0, sGekozenBestand.Length - ilen)
                    Dim sToeTeVoegen As String = Date.Now.ToShortDateString & "_" & Date.Now.ToShortTimeString
                    sToeTeVoegen = sToeTeVoegen.Replace(":", "").Replace("/", "-").Replace("\", "-")
                    sGekozenBestand = sBestandsNaamZonderExtention & "_" & sToeTeVoegen & sExtension
                End If

                Try
                    ' File.Copy without overwrite raises IOException when the target already
                    ' exists. That case shows the message below, and no record is written.
                    IO.File.Copy(txtBestandsPad.Text, sDossierPersoneel & "\" & sGekozenBestand)
                Catch ex As IO.IOException
                    PMmisc.msgBoxError("Het geselecteerde bestand is reeds op deze locatie aangetroffen!" & Environment.NewLine & Environment.NewLine &
                            "De procedure is afgebroken.", "", Nothing)
                    Exit Sub
                Catch ex As Exception
                    PMmisc.msgBoxError("Fout bij het kopiëren van het geselecteerde bestand." & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken." _
                                             & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    Exit Sub
                End Try
            End If
            'Toevoegen aan de PM database
            Dim htbFields As Hashtable
            htbFields = New Hashtable
            ' The insert stores the relative folder, the final file name, the registrant and the
            ' vehicle. DossierVan and Periode are left out of the field set when their id is 0.
            If pub_bNieuwDocument = True Then
                htbFields.Add("BestandsPad", sGekozenBestandPadLegeMap)
                htbFields.Add("BestandsNaam", sGekozenBestand)
                htbFields.Add("Onderwerp", txtOmschrijvingPopUp.Text)
                If iPersoneelID <> 0 Then htbFields.Add("DossierVan", iPersoneelID)
                If iPeriodeID <> 0 Then htbFields.Add("Periode", iPeriodeID)
                htbFields.Add("Registrant", App.PersoonID)
                htbFields.Add("DatumRegistratie", dpDatumPopUp.SelectedDate.Value)
                htbFields.Add("VoertuigID", CInt(_vehicleId))
                iBestandsID = _database.InsertRecord("tblDocsPersoneel", htbFields)

            Else
                ' The update is keyed on the selected row's ID and leaves Registrant and
                ' VoertuigID as they were. A failure is reported with the text that
                ' GetErrorText(1) returns.
                iBestandsID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID"))
                Dim htSelectCriteria As New Hashtable
                htSelectCriteria.Add("ID", iBestandsID)
                htbFields.Add("BestandsPad", sGekozenBestandPadLegeMap)
                htbFields.Add("BestandsNaam", sGekozenBestand)
                htbFields.Add("DatumRegistratie", dpDatumPopUp.SelectedDate.Value)
                htbFields.Add("Onderwerp", txtOmschrijvingPopUp.Text)
                If iPersoneelID <> 0 Then htbFields.Add("DossierVan", iPersoneelID)
                If iPeriodeID <> 0 Then htbFields.Add("Periode", iPeriodeID)
                _database.UpdateRecords("tblDocsPersoneel", htbFields, htSelectCriteria)
                If _database.ErrorCount > 0 Then
                    Dim SQLerror As String = _database.GetErrorText(1)
                    PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." _
                                & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & SQLerror, "", Me)
                End If
            End If
            ' Reloaded in both modes so the list shows the stored name, including any timestamp
            ' suffix.
            GetDocumentatieLijst()
        End If
    End Sub

    Private Sub cmdPopUpSluiten_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        PopupToewijzingDocumentatie.IsOpen = False
    End Sub

    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' The window closes right after OpslaanInDB_Voertuigen returns.
        OpslaanInDB_Voertuigen()
        Me.Close()
    End Sub

    Private Sub cmdOpslaan_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        OpslaanInDB_Voertuigen()
        Try
            ' Reselects the saved vehicle by _vehicleId. If it is not found, SelectedIndex is -1
            ' and Items.Item throws, so the first row is selected instead.
            PMmisc.SelectDataRowInListView(lvwWagenpark, "ID", _vehicleId)
            lvwWagenpark.ScrollIntoView(lvwWagenpark.Items.Item(lvwWagenpark.SelectedIndex))
        Catch ex As Exception
            lvwWagenpark.SelectedIndex = 0
        End Try
    End Sub

    Private Sub cmdHerstellen_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' The tab index is saved before GetAutoRecord reloads the record, so the user can return
        ' to the same tab.
        Dim idtTabHerstellen As Integer = 0
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' RejectChanges returns each row to its last accepted state and drops rows added since
        ' then. The period figures are reset only when a period table exists.
        PMdtgegevens.RejectChanges()  'Wijzigingen ongedaan maken!
        If Not PMdtPeriodegegevens Is Nothing Then
            PMdtPeriodegegevens.RejectChanges()  'Wijzigingen ongedaan maken!

            pub_iBijtellingsbedragBerijder = Nothing
            pub_iBijtellingsBTW = Nothing
        End If

        idtTabHerstellen = tabCtrl.SelectedIndex
        GetAutoRecord()
        pub_sTempID = ""
        ' An empty _vehicleId after the reload means nothing is shown, so the first vehicle is
        ' selected.
        If _vehicleId = "" Then lvwWagenpark.SelectedIndex = 0

        ' Tab 1 or 2 is restored only if the reloaded record still shows it; a collapsed lease or
        ' ownership tab falls back to tab 0.
        If tabLease.Visibility = Visibility.Collapsed AndAlso idtTabHerstellen = 1 Then
            tabCtrl.SelectedIndex = 0
        ElseIf tabEigendom.Visibility = Visibility.Collapsed AndAlso idtTabHerstellen = 2 Then
            tabCtrl.SelectedIndex = 0
        Else
            tabCtrl.SelectedIndex = idtTabHerstellen
        End If

        ' All four buttons are disabled because no pending changes remain.
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub cmdAnnuleren_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Discards pending changes in both tables before closing, so nothing unsaved remains in
        ' them.
        PMdtgegevens.RejectChanges()  'Wijzigingen ongedaan maken!
        If Not PMdtPeriodegegevens Is Nothing Then PMdtPeriodegegevens.RejectChanges()  'Wijzigingen ongedaan maken!
        Me.Close()
    End Sub


    Private Sub CleanAutoRecord()
        ' Row_Changed is detached from PMdtgegevens, so later row changes no longer reach it until
        ' it is attached again elsewhere.
        RemoveHandler PMdtgegevens.RowChanged, AddressOf Row_Changed
        PopupToewijzingDocumentatie.IsOpen = False
        txtBerekeningMaandkostenLease.Text = ""
        grdVerwijderen.Opacity = 0.5
        grdVerwijderen.IsEnabled = False
        expRapportages.IsEnabled = False
        tabCtrl.Visibility = Visibility.Hidden
        grdAllowEdit.Visibility = Visibility.Hidden
        grdImage.DataContext = Nothing
        grdVast.DataContext = Nothing
        grdLease.DataContext = Nothing
        grdEigendom.DataContext = Nothing
        lvwDocumentatie.DataContext = Nothing
        chkLease.IsChecked = False
        chkEigen.IsChecked = False
        ' Turning off hit testing makes these controls ignore the mouse without greying them out.
        chkLease.IsHitTestVisible = False
        chkEigen.IsHitTestVisible = False
        dpIngangsdatumLease.IsHitTestVisible = False
        dpEinddatumLease.IsHitTestVisible = False
        dpBegindatumEigendom.IsHitTestVisible = False
        dpEinddatumEigendom.IsHitTestVisible = False
        txtIngebruik_voor.Visibility = Visibility.Hidden
        txtIngebruik_Berekening.Visibility = Visibility.Hidden
        txtIngebruik_achter.Visibility = Visibility.Hidden
        tabCtrl.SelectedIndex = 0
        ' The period and documentation tabs are collapsed, and tab 0 was selected first so a
        ' hidden tab never stays selected.
        tabPeriode.Visibility = Visibility.Collapsed
        tabDocumentatie.Visibility = Visibility.Collapsed
        txtMerk.Focus()
    End Sub


    Private Sub BerekenBijtellingsBedragPerPeriode()

        Try
            Dim iRow = TryCast(dgPeriodes.SelectedItem, DataRowView)

            ' An empty percentage is stored as 0 so the decimal conversion below cannot fail on
            ' DBNull.
            If iRow("Bijtellingspercentage") Is DBNull.Value Then iRow("Bijtellingspercentage") = 0   'Wordt nooit leeg verwacht
            ' When BijtellingJN is false both amounts become 0 and the method returns before
            ' BerekenBijtellingsBedragPerMnd, so the monthly columns keep their earlier values.
            If CBool(iRow("BijtellingJN")) = False Then
                iRow("BijtellingsBedragBerijder") = 0
                iRow("BijtellingsBedragBerijderEffectief") = 0
                Exit Sub
            End If
            Dim idblTimeSpan As TimeSpan
            idblTimeSpan = CDate(iRow("Einddatum")) - CDate(iRow("Begindatum"))
            ' The count includes both ends: an end 30 days after the start gives 31 days. It is
            ' capped at 365, so a leap year or a multi-year period counts as one plain year.
            Dim iAantalDagen As Integer = CInt(idblTimeSpan.TotalDays + 1)
            If iAantalDagen > 365 Then iAantalDagen = 365

            ' txtConsumentenprijs is parsed with the current culture. Non-numeric text throws
            ' before anything is written, and the catch leaves the row unchanged.
            Dim iBedrag As Decimal = GetBijtellingsbedrag(CDec(iRow("Bijtellingspercentage")), CDec(txtConsumentenprijs.Text), iAantalDagen)

            Dim iBijdrage As Decimal = 0
            iRow("BijtellingsBedragBerijder") = iBedrag
            If iRow("EigenBijdrageBerijder") IsNot DBNull.Value Then
                iBijdrage = CDec(iRow("EigenBijdrageBerijder"))
                ' A gross amount of 747.40 with a contribution of 100 gives an effective 647.40.
                iRow("BijtellingsBedragBerijderEffectief") = iBedrag - iBijdrage
            Else
                iRow("BijtellingsBedragBerijderEffectief") = iBedrag
            End If

            ' pub_iBijtellingsBTW receives the gross amount, before the contribution is
            ' subtracted.
            pub_iBijtellingsBTW = iBedrag

            BerekenBijtellingsBedragPerMnd()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads BijtellingsBedragBerijderEffectief from the row, so it must run after that column is
    ''' filled. A DBNull there throws, and nothing is written.
    ''' </summary>
    Private Sub BerekenBijtellingsBedragPerMnd()

        Try
            Dim iRow = TryCast(dgPeriodes.SelectedItem, DataRowView)
            Dim idblTimeSpan As TimeSpan
            idblTimeSpan = CDate(iRow("Einddatum")) - CDate(iRow("Begindatum"))
            Dim iAantalDagen As Integer = CInt(idblTimeSpan.TotalDays + 1)
            If iAantalDagen > 365 Then iAantalDagen = 365
            Dim iBedrag As Decimal = CDec(iRow("BijtellingsBedragBerijderEffectief"))
            Dim iEigenBijdrage As Decimal = 0
            If iRow("EigenBijdrageBerijder") IsNot DBNull.Value Then iEigenBijdrage = CDec(iRow("EigenBijdrageBerijder"))

            Dim iEigenBijdrageMaand As Decimal = 0
            Dim iBedragMaand As Decimal = 0

            If iEigenBijdrage <> 0 Then
                iEigenBijdrageMaand = (((iEigenBijdrage / iAantalDagen) * 365) / 12)
            End If
            iRow("EigenBijdrageBerijderMnd") = iEigenBijdrageMaand
            ' The period amount is scaled to a year and then divided by 12, without rounding.
            ' 647.40 over 31 days gives 647.40 / 31 * 365 / 12 ≈ 635.22. For a 365-day period this
            ' is simply the amount divided by 12.
            iBedragMaand = (((iBedrag / iAantalDagen) * 365) / 12)
            iRow("BijtellingsBedragBerijderEffectiefMnd") = iBedragMaand
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The day rate is percentage × price/100 / 365. 22% of 40000 is 8800 a year, 24.1096 a day,
    ''' and 747.40 for 31 days.
    ''' </summary>
    Private Function GetBijtellingsbedrag(ByVal iBijtellingspercentage As Decimal, ByVal iConsumentenprijs As Decimal, ByVal iAantalDagen As Integer) As Decimal
        Dim iBedrag As Decimal = ((iBijtellingspercentage * (iConsumentenprijs / 100)) / 365) * iAantalDagen     'Volgens nieuwe regels; berekenen per dag!
        ' Math.Round on a Decimal with two digits rounds a midpoint to the even neighbour.
        Return Math.Round(iBedrag, 2)
    End Function

End Class
