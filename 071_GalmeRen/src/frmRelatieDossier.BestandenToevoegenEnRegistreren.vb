' Adds files from disk to a relation's dossier, registers them (optionally in DigiRecord), edits
' or closes existing registrations, and opens batch or folder windows for the item right-clicked
' in the dossier tree. The add handlers call BestandToevoegen, which copies the chosen file into
' the folder selected in tvOpslagLocatie. It then either hands off to BestandRegistreren or
' reloads the tree itself, and both paths finish in SelecteerBestandInTV. Shared form state ties
' these together: priv_RightClickedItem supplies paths, priv_PMdtCorrecteRegistraties holds the
' registration rows shown in lvwRegistratiesCorrect, and priv_strSQLSELECT/priv_strSQLFROM give
' the query used to refresh those rows. Around each modal registration dialog the DigiRecord user
' setting may be switched off and is switched back on afterwards.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports PM.Classes
Imports PM.Classes.Base
Imports PM.Classes.Enums
Imports PM.Classes.Misc
Imports PM.Classes.TreeView
Imports PM.Classes.Validation
Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration
Imports BRANODEX.Controls.Controls
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.File.DocMaker
Imports BRANODEX.Services

Partial Public Class frmRelatieDossier
    Inherits Window

#Region " Property construct: 'Publieke eigenschappen' "

    ''' <summary>
    ''' Finds the dossier tree node for a file and selects it, with up to three lookups. First the
    ''' exact file key, then the same key after expanding this relation's digital-dossier branch,
    ''' then the node of the containing folder. If the tblDocs registration is found, the tooltip is
    ''' replaced with its metadata. The chosen key is kept in priv_sVoorgaandItem so the next call
    ''' can collapse the previously selected branch when boolCloseToTopYN is True.
    ''' </summary>
    Public Sub SelecteerBestandInTV(ByVal sBestandsPad As String, ByVal sBestandsNaam As String, ByVal boolCloseToTopYN As Boolean)
        Try
            Dim sDocumentpadMetNaam As String
            Dim bestand As TreeViewItem
            ' An empty previous key means nothing was selected before, so there is nothing to
            ' collapse.
            If priv_sVoorgaandItem <> "" Then
                If boolCloseToTopYN Then
                    Dim nodeVoorgaandItem As TreeViewItem = priv_PMTVDossier.GetNodeByName(priv_sVoorgaandItem)
                    PMtvBuilder.CloseToTop(nodeVoorgaandItem)
                End If
            End If
            ' Paths outside the digital-dossier root go through PMmisc.SCreateFullFilePath, while
            ' paths already under that root are joined directly. The result is the key passed to
            ' GetNodeByName.
            If Not sBestandsPad.Contains(priv_sDigDos) Then
                sDocumentpadMetNaam = PMmisc.SCreateFullFilePath(sBestandsPad, sBestandsNaam)
            Else
                sDocumentpadMetNaam = IO.Path.Combine(sBestandsPad, sBestandsNaam)
            End If
            bestand = priv_PMTVDossier.GetNodeByName(sDocumentpadMetNaam)
            If bestand Is Nothing Then
                ' The file may sit in a branch that is not expanded yet. CloseToTop is applied to
                ' the relation's digital-dossier node (root plus search code) before the lookup is
                ' retried.
                Dim sZoekPadDigiDos As String = IO.Path.Combine(priv_sDigDos, priv_sZoekCode)
                Dim nodeDigiDos As TreeViewItem = priv_PMTVDossier.GetNodeByName(sZoekPadDigiDos)
                PMtvBuilder.CloseToTop(nodeDigiDos)
                bestand = priv_PMTVDossier.GetNodeByName(sDocumentpadMetNaam)
            End If
            ' As a last resort the folder node is selected, so the user still lands near the file
            ' even if its own node is absent.
            If bestand Is Nothing Then
                Dim sMapPad As String = PMmisc.SCreateFullDirectoryPath(sBestandsPad)
                Dim Map As TreeViewItem = priv_PMTVDossier.GetNodeByName(sMapPad)
                bestand = Map
            End If
            If bestand IsNot Nothing Then

                Dim strSQL As String
                ' The registration is matched on the raw Pad and Naam arguments, with single
                ' quotes doubled so names like O'Brien stay inside the SQL literals.
                strSQL = String.Format(
                    "SELECT Doc_id, Ref, Tref, Ond, Opm, DatumImport, Jaarcode, DigiRecordDocumentID, PersoneelsID " &
                    "FROM tblDocs LEFT JOIN tblPersoneelEigen ON tblDocs.Registrant = tblPersoneelEigen.PersoonID " &
                    "WHERE Pad = '{0}' AND Naam = '{1}'", Replace(sBestandsPad, "'", "''"), Replace(sBestandsNaam, "'", "''"))
                Dim Regelinfo As DataRow
                Regelinfo = PMdb.GetRecord(strSQL)
                Dim sToolTip As String = ""
                ' Only registered files get a tooltip here; with no matching row the node keeps
                ' whatever tooltip it already had.
                If Regelinfo IsNot Nothing Then
                    ' A filled DigiRecordDocumentID puts an extra "DIGIRECORD-bestand" header line
                    ' above the metadata.
                    If Regelinfo("DigiRecordDocumentID") IsNot DBNull.Value Then
                        sToolTip = "DIGIRECORD-bestand" & Environment.NewLine
                    End If
                    ' Field(Of String) gives Nothing for database nulls, so empty text fields show
                    ' as just their label.
                    sToolTip &= String.Format("Onderwerp: {0}{1}", Regelinfo.Field(Of String)("Ond"), Environment.NewLine) &
                                String.Format("Referentie: {0}{1}", Regelinfo.Field(Of String)("Ref"), Environment.NewLine) &
                                String.Format("Documentnummer: {0}{1}", Regelinfo.Field(Of Integer)("Doc_id"), Environment.NewLine) &
                                String.Format("Trefwoorden: {0}{1}", Regelinfo.Field(Of String)("Tref"), Environment.NewLine) &
                                String.Format("Registrant: {0}{1}", Regelinfo.Field(Of String)("PersoneelsID"), Environment.NewLine) &
                                String.Format("Importdatum: {0}{1}", Regelinfo.Field(Of Date)("DatumImport"), Environment.NewLine) &
                                String.Format("Jaarcode: {0}{1}", Regelinfo.Field(Of String)("Jaarcode"), Environment.NewLine) &
                                String.Format("Opmerking: {0}", Regelinfo.Field(Of String)("Opm"))
                    bestand.ToolTip = sToolTip
                End If

                ' Stored only when a node was found, so a failed lookup leaves the previous
                ' selection as the one to collapse next time.
                priv_sVoorgaandItem = sDocumentpadMetNaam

                bestand.IsSelected = True
                ' BringIntoView scrolls the tree so the selected node is visible.
                bestand.BringIntoView()

            End If
        Catch ex As Exception
            Dim Bericht = ex.Message
            LoggingService.Current.Log(ex)

            ' The user sees a short Dutch message, with the full exception text passed as detail;
            ' the exception is logged first.
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een technische fout opgetreden bij de selectie in de bestanden-treeview.", ex.ToString, Nothing)
        End Try
    End Sub

#End Region

#Region " Bestandsmanagement "

    ''' <summary>
    ''' Opens a non-modal FolderFilesWindow for the right-clicked folder, passing this form, the
    ''' relation ID and the search code. The root folder is the parent directory of the item's Tag
    ''' joined with the item's header. For example, Tag "D:\Dossiers\R1\Brieven" with header
    ''' "Brieven" gives "D:\Dossiers\R1" &amp; "\" &amp; "Brieven".
    ''' </summary>
    Private Sub AlleBestandenInMap_Click(sender As Object, e As RoutedEventArgs)

        ' Mouse.OverrideCursor applies the wait cursor application-wide while the new window is
        ' built and shown.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim NewFrm As New FolderFilesWindow
        NewFrm.parentFormMB = Me

        NewFrm.pub_MB_iRelatieID = pub_iRelatieID
        NewFrm.pub_MB_sZoekCode = priv_sZoekCode

        Dim sFolder As String = priv_RightClickedItem.Header.ToString
        Dim sMap As String
        sMap = System.IO.Path.GetDirectoryName(priv_RightClickedItem.Tag.ToString)

        NewFrm.pub_MB_sRootfolder = sMap & "\" & sFolder

        Me.ShowInTaskbar = True
        NewFrm.ShowInTaskbar = True
        NewFrm.Show()
        NewFrm.BringIntoView()
        ' DoEvents lets the new window render before the normal cursor is restored below.
        PMmisc.DoEvents()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' The first flag asks for registration after copying and the second for DigiRecord storage. So
    ''' (True, False) registers normally, (False, False) only copies, and (True, True) registers
    ''' into DigiRecord.
    ''' </summary>
    Private Sub BestandToevoegenMetReg_Click(sender As Object, e As RoutedEventArgs)
        BestandToevoegen(True, False)
    End Sub

    Private Sub BestandToevoegenZonderReg_Click(sender As Object, e As RoutedEventArgs)
        BestandToevoegen(False, False)
    End Sub

    Private Sub BestandToevoegenInDigiRecord_Click(sender As Object, e As RoutedEventArgs)
        BestandToevoegen(True, True)
    End Sub

    ''' <summary>
    ''' Registers a file that is already in the dossier; the path comes from the right-clicked tree
    ''' item because no path is passed.
    ''' </summary>
    Private Sub OngeregistreerdFileBestandRegistreren_Click(sender As Object, eventArgs As RoutedEventArgs)
        BestandRegistreren(False)
    End Sub
    Private Sub OngeregistreerdBestandRegistrerenNaarDR_Click(sender As Object, e As RoutedEventArgs)
        BestandRegistreren(True)
    End Sub
    ''' <summary>
    ''' Copies a user-picked file into the folder selected in tvOpslagLocatie and optionally deletes
    ''' the original. It then registers the copy or simply refreshes and selects it. A name clash
    ''' never overwrites the existing file: after the user agrees, the copy gets a date-time suffix.
    ''' An invalid name, a failed copy or a copy that cannot be found afterwards stops the method
    ''' before any registration.
    ''' </summary>
    Private Sub BestandToevoegen(ByVal bRegistrerenJN As Boolean, ByVal bOpslaanInDR As Boolean)
        Dim sBestand As String = ""
        Dim sDoel As String

        Dim Openfile As New Microsoft.Win32.OpenFileDialog()

        Openfile.Filter = "All files|*.*"

        ' The dialog result is not checked; a cancelled dialog leaves FileName empty, which the
        ' test below treats as "nothing chosen".
        Openfile.ShowDialog()

        sBestand = Openfile.FileName

        If sBestand <> "" Then

            Dim sBestandsNaam As String
            sBestandsNaam = IO.Path.GetFileName(sBestand)
            ' Requires a TreeViewItem to be selected in tvOpslagLocatie; its Tag holds the
            ' destination folder path.
            sDoel = (CType(tvOpslagLocatie.SelectedItem, TreeViewItem)).Tag.ToString

            Dim datCreationDate As DateTime
            Dim datLastChangeDate As DateTime

            Try
                datCreationDate = System.IO.File.GetCreationTime(sBestand)
            Catch
                datCreationDate = DateTime.Now
            End Try

            Try
                datLastChangeDate = System.IO.File.GetLastWriteTime(sBestand)
            Catch
                datLastChangeDate = DateTime.Now
            End Try

            ' A name whose base part is empty is rejected just like one flagged by
            ' Dossier_ASCIIfout. For example, ".config" has an empty name without extension.
            If IO.Path.GetFileNameWithoutExtension(sBestandsNaam) = "" Or ClsDocmanagement.Dossier_ASCIIfout(IO.Path.GetFileNameWithoutExtension(sBestandsNaam)) Then
                PMmisc.msgBoxError("De naam van het te importeren bestand voldoet niet aan de zg. 'ASCII'-norm!" & Environment.NewLine & Environment.NewLine & "Gebruik alleen reguliere karakters en geen speciale tekens in bestandsnamen. Dus bijv. geen ampersands (&), apostrophes ('), hekjes (#), tildes (~), apestaartjes (@) of procenttekens (%). Wijzig eerst de bestandsnaam en probeert u het daarna opnieuw...", "", Me)
            Else

                ' On a clash the new name gets "_" plus the current short date and short time,
                ' with colons removed and slashes turned into dashes. The exact text depends on
                ' the culture's date and time formats.
                If System.IO.File.Exists(sDoel & "\" & sBestandsNaam) Then
                    Dim YesNo As Forms.DialogResult
                    YesNo = PMmisc.msgBoxInfo("Een bestand met dezelfde naam bestaat reeds op de opgegeven opslaglocatie!" & Environment.NewLine & Environment.NewLine & "Bij opslag krijgt de naam van het bestand dat u thans wilt opslaan de toevoeging van de huidige datum en tijd, zodat het oorspronkelijke bestand ongemoeid blijft (er wordt dus niets overschreven)." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?", MessageBoxButton.YesNo, Me)
                    If YesNo = Forms.DialogResult.Yes Then
                        Dim sExt As String = IO.Path.GetExtension(sBestandsNaam)
                        Dim dExtLength As Integer = sExt.Length
                        Dim dNameLength As Integer = sBestandsNaam.Length
                        ' Strips the extension by length: "brief.docx" (10 chars) minus ".docx" (5
                        ' chars) gives Substring(0, 5) = "brief".
                        Dim sNameOnly As String = sBestandsNaam.Substring(0, dNameLength - dExtLength)
                        Dim sDateStamp As String = DateTime.Now.ToShortDateString & "_" & DateTime.Now.ToShortTimeString
                        sDateStamp = sDateStamp.Replace(":", "")
                        sDateStamp = sDateStamp.Replace("/", "-")
                        sDateStamp = sDateStamp.Replace("\", "-")
                        sBestandsNaam = sNameOnly & "_" & sDateStamp & sExt
                    Else
                        Exit Sub
                    End If
                End If

                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor

                Try
                    ' Any copy failure restores the normal cursor, shows the .NET message and ends
                    ' the method, so nothing gets registered.
                    Dim sDestFileName As String = IO.Path.Combine(sDoel, sBestandsNaam)
                    ' Overwrite is disabled, so a file already at the destination name is never replaced.
                    System.IO.File.Copy(sBestand, sDestFileName, False)
                Catch ex As Exception
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("Fout bij het kopiëren van het geselecteerde bestand." & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                    Exit Sub
                End Try

                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing


                ' The copy is checked again on disk before the user is asked about deleting the
                ' original; if it is missing, the original is left alone.
                If Not System.IO.File.Exists(IO.Path.Combine(sDoel, sBestandsNaam)) Then
                    PMmisc.msgBoxInfo("Fout bij plakken: het geselecteerde bestand is niet op de aangegeven locatie aangetroffen. Hebt u wel voldoende rechten voor de plaklocatie?", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
                ' The original is deleted only on an explicit No. A failed delete is reported, but
                ' the flow still continues to registration because the copy already exists.
                Dim YesNoOrig = PMmisc.msgBoxInfo(String.Format("Het bestand is gekopieerd naar de aangewezen locatie.{0}{1}Wilt u het oorspronkelijke bestand bewaren?", Environment.NewLine, Environment.NewLine), MessageBoxButton.YesNo, Me)
                If YesNoOrig = Forms.DialogResult.No Then
                    Try
                        System.IO.File.Delete(sBestand)
                    Catch ex As Exception
                        PMmisc.msgBoxError($"Fout bij het verwijderen van het oorspronkelijke bestand.{Environment.NewLine}{Environment.NewLine}Het bestand is niet verwijderd.{Environment.NewLine}{Environment.NewLine}.NET foutmelding: {ex.Message}", ex.Message, Me)
                    End Try
                End If

                ' The registration path reloads and selects the tree itself in BestandRegistreren;
                ' only the unregistered path does that here.
                If bRegistrerenJN Then
                    If bOpslaanInDR Then
                        BestandRegistreren(True, IO.Path.Combine(sDoel, sBestandsNaam))
                    Else
                        BestandRegistreren(False, IO.Path.Combine(sDoel, sBestandsNaam))
                    End If
                Else
                    VulTVDossier()
                    SelecteerBestandInTV(sDoel, sBestandsNaam, True)
                End If

            End If


            ' Restores the cursor after a rejected name as well; the early Exit Sub paths handle
            ' their own cursor or never set the wait cursor.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If


    End Sub
    ''' <summary>
    ''' Opens frmRegistratieControl modally to register a file already in the dossier. The path
    ''' comes from SFilePath or else the right-clicked tree item. Files belonging to a DocMaker
    ''' batch are refused. If a document ID comes back, a matching row is added to
    ''' priv_PMdtCorrecteRegistraties. The tree is reloaded and the file selected whether or not
    ''' registration took place.
    ''' </summary>
    Private Sub BestandRegistreren(ByVal bOpslaanInDR As Boolean, Optional SFilePath As String = "")

        Dim strFileName As String = ""
        Dim sBestand As String = ""

        If Not String.IsNullOrEmpty(SFilePath) Then
            sBestand = SFilePath
        ElseIf priv_RightClickedItem IsNot Nothing AndAlso priv_RightClickedItem.Tag IsNot Nothing Then
            sBestand = priv_RightClickedItem.Tag.ToString()
        End If


        If sBestand = "" Then
            PMmisc.msgBoxInfo("Er is iets fout gegaan bij het doorgeven van het bestandspad. Probeert u het opnieuw. Mocht het probleem zich blijven voordoen, schakel dan hulp in.", MessageBoxButton.OK, Me)
            Exit Sub
        Else
            Dim strFilePath As String = System.IO.Path.GetDirectoryName(sBestand)
            ' The stripped folder path is what tblDocMakerBatchDocs is matched on, and it is also
            ' stored as DocumentPad in the new list row.
            Dim strMapnaam As String = PMmisc.SStripFilePath(strFilePath)
            strFileName = System.IO.Path.GetFileName(sBestand)

            Dim sSQL As String
            Dim dBatchDocCount As Integer
            sSQL = "Bestandsnaam='" & Replace(strFileName, "'", "''") & "' AND Bestandspad='" & Replace(strMapnaam, "'", "''") & "'"
            dBatchDocCount = PMdb.GetCount("tblDocMakerBatchDocs", sSQL)
            ' Any matching batch row blocks registration here; the message points the user to
            ' batch management instead.
            If dBatchDocCount > 0 Then
                PMmisc.msgBoxInfo("Dit bestand maakt deel uit van een documentenbatch." & Environment.NewLine & Environment.NewLine &
                                  "U kunt dit alleen registreren via batchbeheer!" & Environment.NewLine & Environment.NewLine &
                                  "Klik daarvoor met uw rechtermuisknop op het bestand en selecteer 'Bekijk bestand in batchbeheer'.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' The setting is read before it may be switched off, so the restore below runs only if
            ' DigiRecord was on before this method.
            Dim IsDigiRecordEnabledFromSettingYN As Boolean = ConfigService.Current.UserSettings.IsDigiRecordEnabled

            ' For plain registration DigiRecord is switched off for the length of the dialog, so
            ' the form does not offer DigiRecord storage.
            If Not bOpslaanInDR Then
                ConfigService.Current.UserSettings.DisableDigiRecord()
            End If

            Dim NewFrm As New frmRegistratieControl

            NewFrm.pub_iDoorgegevenRelatieID = pub_iRelatieID
            NewFrm.pub_sDoorgegevenBestandspad = sBestand

            ' Tells the form the file is already in the dossier; only RecordFile is always
            ' required, and DigiRecord only when bOpslaanInDR is set.
            NewFrm.pub_bNieuwBestandStaatAlInDossierJN = True

            NewFrm.DocumentRegistration.RecordFile.IsRequired = True
            If bOpslaanInDR Then
                NewFrm.DocumentRegistration.DigiRecord.IsRequired = True
            End If

            NewFrm.ShowDialog()

            ' Switches DigiRecord back on only if it was on beforehand and is now off, which
            ' covers both the disabling above and anything the dialog changed.
            If IsDigiRecordEnabledFromSettingYN AndAlso Not ConfigService.Current.UserSettings.IsDigiRecordEnabled Then
                ConfigService.Current.UserSettings.EnableDigiRecord()
            End If

            ' A document ID of zero or less means the dialog registered nothing, so the list is
            ' left as it was.
            Dim iDocID As Integer = NewFrm.pub_iNieuweDocID
            If iDocID > 0 Then
                ' Any 'Nee' literal in the shared SELECT text becomes 'Ja' for this query, so the
                ' new row reads back with 'Ja' where the list query would give 'Nee'.
                Dim strSQLSELECT As String = priv_strSQLSELECT.Replace("'Nee'", "'Ja'")
                Dim strWHEREID As String = " WHERE tblDocs.Doc_id=" & CStr(iDocID) & ""
                Dim strSQL As String = strSQLSELECT & priv_strSQLFROM & strWHEREID
                Dim Reader As Odbc.OdbcDataReader
                Reader = PMdb.GetReader(strSQL)
                Do While Reader.Read
                    Dim NewRow As DataRow = priv_PMdtCorrecteRegistraties.NewRow

                    ' The registered document name from the database replaces strFileName; it is
                    ' reused in the row and later in SelecteerBestandInTV.
                    strFileName = Reader("DocumentNaam").ToString

                    NewRow("Doc_id") = Reader("Doc_id")
                    If bOpslaanInDR Then
                        ' "DR" marks a row as stored in DigiRecord; otherwise the row is marked as
                        ' found in the dossier.
                        NewRow("BestandGevondenInDossier") = "DR"
                        NewRow("PadGevondenInDossier") = "DR"
                    Else
                        NewRow("BestandGevondenInDossier") = "ja"
                        NewRow("PadGevondenInDossier") = "Ja"
                    End If
                    NewRow("Registrant") = Reader("Registrant")
                    NewRow("RegistrantPersoneelsID") = Reader("RegistrantPersoneelsID")
                    NewRow("DocumentDatum") = Reader("DocumentDatum")
                    NewRow("Datum") = Reader("Datum")
                    NewRow("Type") = Reader("Type")
                    NewRow("DocumentReferentie") = Reader("DocumentReferentie")
                    NewRow("DocumentOnderwerp") = Reader("DocumentOnderwerp")
                    NewRow("DocumentTrefwoorden") = Reader("DocumentTrefwoorden")
                    NewRow("DocumentOmschrijving") = Reader("DocumentOmschrijving")
                    NewRow("DocumentPad") = strMapnaam
                    NewRow("DocumentNaam") = strFileName
                    NewRow("Postnr") = Reader("Postnr")
                    NewRow("AfgehandeldJN") = Reader("AfgehandeldJN")

                    priv_PMdtCorrecteRegistraties.Rows.Add(NewRow)
                Loop
                Reader.Close()
                ' AcceptChanges commits the added rows so the table does not keep them as pending
                ' additions.
                priv_PMdtCorrecteRegistraties.AcceptChanges()
            End If

            VulTVDossier()
            ' strFilePath is the full directory of the file, not the stripped form used for the
            ' batch check.
            SelecteerBestandInTV(strFilePath, strFileName, True)
        End If

    End Sub
    ''' <summary>
    ''' Returns the right-clicked item's Tag as a path only if it names an existing file. It returns
    ''' Nothing when there is no item or Tag, or when the path is a folder or missing, since
    ''' File.Exists is False for directories. A Tag that is not a String makes DirectCast throw.
    ''' </summary>
    Private Function GetDossierSelectedFilePath() As String
        Dim sResultaat As String
        If priv_RightClickedItem?.Tag Is Nothing Then
            sResultaat = Nothing
        Else
            Dim sPad As String = DirectCast(priv_RightClickedItem.Tag, String)
            If Not System.IO.File.Exists(sPad) Then
                sResultaat = Nothing
            Else
                sResultaat = sPad
            End If
        End If
        Return sResultaat
    End Function
    ''' <summary>
    ''' Reuses the metadata handler; it ignores its sender and event arguments, so passing Nothing
    ''' is enough.
    ''' </summary>
    Private Sub imgRegistratieControlOpenen_MouseLeftButtonUp(sender As Object, eventArgs As MouseButtonEventArgs)
        MetaGegevensWijzigen_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Opens frmRegistratieControl modally for the registration selected in lvwRegistratiesCorrect.
    ''' Afterwards it refreshes the parent tree node and, if the form reports a change, copies the
    ''' re-read record into the in-memory row. It then reselects that row. Without a selection the
    ''' conversion fails silently and iDocID stays 0, so nothing happens.
    ''' </summary>
    Private Sub MetaGegevensWijzigen_Click(sender As Object, eventArgs As RoutedEventArgs)

        Dim iDocID As Integer = 0
        Try
            iDocID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id"))
        Catch ex As Exception

        End Try

        Dim iDRdocmentID As Guid?
        If iDocID <> 0 Then
            Try
                iDRdocmentID = CType(PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & CStr(iDocID) & ""), Guid)
            Catch ex As Exception

            End Try


            Dim IsDigiRecordRegistrationEnabled = DigiRecordAccess.IsRegistrationEnabled

            ' DigiRecord is switched off for the dialog when registration is enabled but the
            ' session is not authenticated.
            If IsDigiRecordRegistrationEnabled AndAlso Not DigiRecordAccess.IsAuthenticated() Then
                ConfigService.Current.UserSettings.DisableDigiRecord()
            End If

            Dim NewFrm As New frmRegistratieControl
            NewFrm.pub_iDoorgegevenDocID = iDocID

            NewFrm.ShowDialog()

            ' Restores the setting only when it was enabled before and is now disabled, whether
            ' that came from the step above or from the dialog.
            If IsDigiRecordRegistrationEnabled AndAlso Not DigiRecordAccess.IsRegistrationEnabled Then
                ConfigService.Current.UserSettings.EnableDigiRecord()
            End If

            ' Refills the parent of the selected storage node only when both are TreeViewItems, so
            ' the tree picks up any file changes made in the dialog.
            If TypeOf tvOpslagLocatie.SelectedItem Is TreeViewItem AndAlso TypeOf (TryCast(tvOpslagLocatie.SelectedItem, TreeViewItem)).Parent Is TreeViewItem Then
                priv_PMTVDossier.FillItem(CType(((CType(tvOpslagLocatie.SelectedItem, TreeViewItem)).Parent), TreeViewItem), True)
            End If

            If NewFrm.pub_bIsChanged Then
                Dim strSQLWHERE As String
                strSQLWHERE = " WHERE tblDocs.Doc_id= " & CStr(iDocID) & ""

                Dim strSQL As String = priv_strSQLSELECT & priv_strSQLFROM & strSQLWHERE
                Dim Regelinfo As DataRow
                Regelinfo = PMdb.GetRecord(strSQL)

                If Regelinfo IsNot Nothing Then
                    ' Every column except the two "found" markers is copied by name from the
                    ' re-read record, so the query must return a column for each of them. The
                    ' markers keep their in-memory values unless the record now has a DigiRecord
                    ' ID, which turns them into "DR".
                    Dim arr_Drows() As DataRow = priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocID & "'")
                    For Each existingrow In arr_Drows
                        For Each column As DataColumn In priv_PMdtCorrecteRegistraties.Columns
                            Select Case column.ColumnName
                                Case "BestandGevondenInDossier", "PadGevondenInDossier"
                                Case Else
                                    existingrow(column.ColumnName & "") = Regelinfo(column.ColumnName & "")
                            End Select
                        Next
                        If Regelinfo("DigiRecordDocumentID") IsNot DBNull.Value Then
                            existingrow("BestandGevondenInDossier") = "DR"
                            existingrow("PadGevondenInDossier") = "DR"
                        End If
                    Next

                    ' AcceptChanges commits the edits so the rows are no longer flagged as
                    ' modified.
                    priv_PMdtCorrecteRegistraties.AcceptChanges()

                End If
            End If

            ' Reselecting and scrolling are best-effort; a missing row or selection index is
            ' ignored.
            Try
                If lvwRegistratiesCorrect.Items.Count > 0 Then
                    PMmisc.SelectDataRowInListView(lvwRegistratiesCorrect, "Doc_id", iDocID.ToString)
                    lvwRegistratiesCorrect.ScrollIntoView(lvwRegistratiesCorrect.Items(lvwRegistratiesCorrect.SelectedIndex))
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Marks the mail record linked to the selected registration as handled. Type "in" (any case)
    ''' sets Voldaan=1 in tblPostInkomend, and any other type sets [Check]=1 in tblPostUitgaand.
    ''' When PMdb reports no errors, the list row is refreshed from the database and reselected. All
    ''' exceptions, including having no selection, are swallowed.
    ''' </summary>
    Private Sub mnuAfhandelen_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iDocID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id"))
            Dim sDocSoort As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Type").ToString
            Dim sSQLUpdateCheck As String = ""

            If sDocSoort.ToLower = "in" Then
                sSQLUpdateCheck = " UPDATE tblPostInkomend" &
                                  " SET Voldaan=1" &
                                  " WHERE GekoppeldeDocID=" & CStr(iDocID) & ""
            Else
                sSQLUpdateCheck = " UPDATE tblPostUitgaand" &
                                  " SET [Check]=1" &
                                  " WHERE GekoppeldeDocID=" & CStr(iDocID) & ""
            End If
            PMdb.ExecSQL(sSQLUpdateCheck)
            ' The list is refreshed only when PMdb.ErrorCount is 0 after the update.
            If PMdb.ErrorCount = 0 Then

                Dim strSQLWHERE As String
                strSQLWHERE = " WHERE tblDocs.Doc_id= " & CStr(iDocID) & ""

                Dim strSQL As String = priv_strSQLSELECT & priv_strSQLFROM & strSQLWHERE
                Dim Regelinfo As DataRow
                Regelinfo = PMdb.GetRecord(strSQL)

                If Regelinfo IsNot Nothing Then
                    ' Same column copy as in MetaGegevensWijzigen_Click, minus the DigiRecord
                    ' marker update, because handling a document does not change where it is
                    ' stored.
                    Dim arr_Drows() As DataRow = priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocID & "'")
                    For Each existingrow In arr_Drows
                        For Each column As DataColumn In priv_PMdtCorrecteRegistraties.Columns
                            Select Case column.ColumnName
                                Case "BestandGevondenInDossier", "PadGevondenInDossier"
                                Case Else
                                    existingrow(column.ColumnName & "") = Regelinfo(column.ColumnName & "")
                            End Select
                        Next
                    Next

                    priv_PMdtCorrecteRegistraties.AcceptChanges()

                End If

                Try
                    PMmisc.SelectDataRowInListView(lvwRegistratiesCorrect, "Doc_id", iDocID.ToString)
                    lvwRegistratiesCorrect.ScrollIntoView(lvwRegistratiesCorrect.Items(lvwRegistratiesCorrect.SelectedIndex))
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try

        ' Runs on every path, including swallowed errors, so the cursor always ends up normal.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Opens a non-modal frmBatchBeheer for the batch document behind the right-clicked file. It
    ''' looks up the batch and document IDs in tblDocMakerBatchDocs by name and folder, then the
    ''' registrant and handled date in tblDocMakerBatchBeheer. Any failed lookup or conversion is
    ''' swallowed, so no window opens.
    ''' </summary>
    Private Sub mnuBatchbeheer_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim sBestandsNaam As String = priv_RightClickedItem.Header.ToString
            Dim sFilePath As String = IO.Path.GetDirectoryName(priv_RightClickedItem.Tag.ToString)
            ' The folder is stripped only for paths under the digital-dossier root, which matches
            ' how BestandRegistreren looks up batch rows.
            If sFilePath.Contains(priv_sDigDos) Then
                sFilePath = PMmisc.SStripFilePath(sFilePath)
            End If

            Dim dBatchID As Integer = CInt(PMdb.GetValue("BatchID", "tblDocMakerBatchDocs", "Bestandsnaam='" & Replace(sBestandsNaam, "'", "''") & "' AND Bestandspad='" & Replace(sFilePath, "'", "''") & "'"))
            Dim dRegistrantID As Integer = CInt(PMdb.GetValue("RegistrantID", "tblDocMakerBatchBeheer", "ID=" & CStr(dBatchID) & ""))
            Dim bBatchAfgehandeld As Boolean = False
            Dim sAfgehandeldDatum As String = PMdb.GetValue("Afgehandelddatum", "tblDocMakerBatchBeheer", "ID=" & CStr(dBatchID) & "").ToString
            ' The batch counts as handled as soon as its handled date has any text; an empty text
            ' means still open.
            If sAfgehandeldDatum <> "" Then
                bBatchAfgehandeld = True
            End If
            Dim sBestandID As Integer = CInt(PMdb.GetValue("ID", "tblDocMakerBatchDocs", "Bestandsnaam='" & Replace(sBestandsNaam, "'", "''") & "' AND Bestandspad='" & Replace(sFilePath, "'", "''") & "'"))

            Dim NewFrm As New frmBatchBeheer
            NewFrm.pub_iRegistrantID = dRegistrantID
            NewFrm.pub_iBatchID = dBatchID
            NewFrm.pub_boolAfgehandeld = bBatchAfgehandeld
            NewFrm.pub_iBatchDocumentID = sBestandID
            NewFrm.Show()
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
