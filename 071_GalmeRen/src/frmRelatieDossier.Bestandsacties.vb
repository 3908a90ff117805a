' Runs the file actions in the context menu of the relation dossier window: mailing a file through
' Outlook, opening it in the viewer or in DigiRecord, copy, cut and paste, renaming, converting
' Word to PDF, and deleting. Most handlers act on priv_RightClickedItem, whose Tag holds the file
' or folder path and whose Header holds the file name. A path that does not contain priv_sDigDos
' is treated as relative and is resolved first. The Doc_id of the row selected in
' lvwRegistratiesCorrect links a file to its registration, and each change is mirrored in
' priv_PMdtCorrecteRegistraties and, where present, priv_PMdtGefilterd. CopyFile_Click or
' CutFile_Click must run before PasteFile_Click, because they store the name, source folder, cut
' flag and Doc_id that the paste reads.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.IO
Imports System.Windows.Threading
Imports Microsoft
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports BRANODEX.File.DocMaker
Imports SortableWPFGridView
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports BRANODEX

Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window

    ''' <summary>
    ''' Builds an Outlook draft addressed to the current relation, with the right-clicked file
    ''' attached, and shows it to the user without sending it.
    ''' </summary>
    Private Sub Mailverzenden_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim EMailTo As String
            ' The address comes from the tblNAW row of pub_iRelatieID, so every mail from this
            ' window goes to the dossier's relation.
            EMailTo = PMdb.GetValue("[E-Mail]", "tblNAW", $"RelatieID={pub_iRelatieID}").ToString

            Dim objOutlook As New Outlook.Application
            Dim objEMail As Outlook.MailItem = New Organizer().NewEmail(False)

            ' An empty address leaves the To field blank so the user can fill it in on the
            ' displayed draft.
            If EMailTo <> "" Then
                objEMail.To = EMailTo
            End If

            ' A relative Tag such as "Brieven\a.docx" becomes priv_sDigDos & "\Brieven\a.docx"; a
            ' Tag that already contains priv_sDigDos is used unchanged.
            Dim sname As String = priv_RightClickedItem.Tag.ToString

            If Not sname.Contains(priv_sDigDos) Then
                sname = $"{priv_sDigDos}\{sname}"
            End If

            ' The attachment's display name is only the file-name part of the Tag, so the folder
            ' path does not appear in the mail.
            objEMail.Attachments.Add(sname, 1, , IO.Path.GetFileName(priv_RightClickedItem.Tag.ToString))

            ' Display opens the draft for editing, so the user decides whether it is sent.
            objEMail.Display

        Catch ex As Exception
            ' Any failure along the way ends here with a single error box, including a failed
            ' address lookup, Outlook creation or attachment.
            PMmisc.msgBoxError($"Er is een fout opgetreden bij het genereren van het E-mail bericht!{Environment.NewLine}{Environment.NewLine}.NET foutmelding: {ex.Message}", ex.Message, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Clicking the open icon and choosing the viewer menu item both lead to the same open logic.
    ''' </summary>
    Private Sub imgBestandOpenen_MouseLeftButtonUp(sender As Object, eventArgs As MouseButtonEventArgs)

        SelectFileAndOpen()

    End Sub

    Private Sub OpenInViewer_Click(sender As Object, e As RoutedEventArgs)

        SelectFileAndOpen()

    End Sub

    ''' <summary>
    ''' Prefers the DigiRecord copy of the selected registration and falls back to opening the file
    ''' selected in the storage tree.
    ''' </summary>
    Private Sub SelectFileAndOpen()

        ' With no selected row, or no Doc_id, the lookup throws, the exception is swallowed and
        ' DocID stays 0.
        Dim DocID = 0

        Try
            DocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
        Catch ex As Exception

        End Try

        ' Starts as an empty nullable Guid, so a failed or empty database lookup leaves HasValue
        ' False and leads to the tree fallback.
        Dim fGuid = New Guid?

        Try
            fGuid = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & CStr(DocID))
        Catch ex As Exception

        End Try

        ' Both conditions must hold; a Doc_id without a DigiRecordDocumentID still falls through
        ' to the tree.
        If DocID <> 0 AndAlso fGuid.HasValue Then
            ClsDocmanagement.OpenDigiRecordFile(fGuid)
            ' Leaving here keeps the tree item from being opened as well.
            Exit Sub
        End If

        ' TypeOf is False for Nothing, so an empty tree selection opens nothing.
        If TypeOf tvOpslagLocatie.SelectedItem Is TreeViewItem Then

            ClsDocmanagement.OpenBestand(CType(tvOpslagLocatie.SelectedItem, TreeViewItem), priv_PMTVDossier)

        End If

    End Sub

    ''' <summary>
    ''' Uses the same Doc_id and Guid lookup as SelectFileAndOpen, but opens the DigiRecord page and
    ''' has no tree fallback, so a file without a DigiRecord ID does nothing.
    ''' </summary>
    Private Sub OpenDigiRecord_Click(sender As Object, e As RoutedEventArgs)

        Dim DocID = 0

        Try
            DocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
        Catch ex As Exception

        End Try

        Dim fGuid = New Guid?

        Try
            fGuid = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & CStr(DocID))
        Catch ex As Exception

        End Try

        If DocID <> 0 AndAlso fGuid.HasValue Then
            ClsDocmanagement.OpenDigiRecordPage(fGuid)
        End If

    End Sub

    ''' <summary>
    ''' Puts the file on the clipboard and records the paste state that PasteFile_Click reads.
    ''' </summary>
    Private Sub CopyFile_Click(sender As Object, e As RoutedEventArgs)

        priv_PMTVDossier.CopyToClipBoard()

        priv_sPasteFileName = priv_RightClickedItem.Header.ToString 'in PasteFile_Click: String that holds the filename to paste
        ' Only a copy stores the source folder; the copy branch of PasteFile_Click uses it to
        ' reselect the original.
        priv_sOldPathName = Path.GetDirectoryName(priv_RightClickedItem.Tag.ToString)
        ' False sends PasteFile_Click into the copy branch, which loads registrations instead of
        ' moving one.
        priv_blCutFile = False

        ' Reset first so that a failed lookup cannot leave the Doc_id of an earlier copy or cut
        ' behind.
        priv_iPasteDocID = 0
        Try
            priv_iPasteDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Like CopyFile_Click, but sets the cut flag so the paste moves the registration, and does not
    ''' update priv_sOldPathName.
    ''' </summary>
    Private Sub CutFile_Click(sender As Object, e As RoutedEventArgs)

        priv_PMTVDossier.CutToClipboard()
        priv_sPasteFileName = priv_RightClickedItem.Header.ToString 'in PasteFile_Click: String that holds the filename to paste
        priv_blCutFile = True

        priv_iPasteDocID = 0
        Try
            priv_iPasteDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Pastes the clipboard file into the right-clicked folder, then brings the registrations in
    ''' line: a cut rewrites the Pad of the moved registration, and a copy adds the registrations
    ''' found at the new location.
    ''' </summary>
    Private Sub PasteFile_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' srelpath is the target folder's Tag as shown in the tree; sDir is the form produced
            ' by SStripFilePath, which is what tblDocs.Pad and the DocumentPad column receive.
            Dim srelpath As String = priv_RightClickedItem.Tag.ToString
            Dim sDir As String = PMmisc.SStripFilePath(priv_RightClickedItem.Tag.ToString)

            ' check if file performed for paste already exists on target location:

            Dim srelpathAndFileName As String = Path.Combine(priv_RightClickedItem.Tag.ToString, priv_sPasteFileName)
            ' Same relative-to-full resolution as elsewhere, applied to target folder plus pasted
            ' name.
            If Not srelpathAndFileName.Contains(priv_sDigDos) Then
                srelpathAndFileName = PMmisc.SCreateFullFilePath(priv_RightClickedItem.Tag.ToString, priv_sPasteFileName)
            End If
            ' Checked before pasting so an existing file at the target is never overwritten.
            If IO.File.Exists(srelpathAndFileName) Then
                PMmisc.msgBoxInfo("Een bestand met dezelfde naam bestaat reeds op de plaklocatie!", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' The wait cursor is reset both in the Catch and after the Try block; the early exit
            ' above runs before it is set.
            With Me
                .Cursor = Cursors.Wait
                Mouse.OverrideCursor = .Cursor
            End With

            priv_PMTVDossier.PasteFromClipBoard()

            If priv_blCutFile Then

                '--------------------------------------------------

                If priv_iPasteDocID <> 0 Then
                    Dim stmSQL As String
                    Dim drow As DataRow
                    ' The filter quotes Doc_id as a string, for example Doc_id='42'; the DataTable
                    ' filter converts it to compare with the column.
                    For Each drow In priv_PMdtCorrecteRegistraties.Select("Doc_id='" & priv_iPasteDocID & "'")
                        drow.Item("DocumentPad") = srelpath
                    Next
                    priv_PMdtCorrecteRegistraties.AcceptChanges()

                    ' After both loops the row holds sDir, the same value written to tblDocs.Pad
                    ' below.
                    For Each drow In priv_PMdtCorrecteRegistraties.Select("Doc_id='" & priv_iPasteDocID & "'")
                        drow.Item("DocumentPad") = sDir
                    Next
                    priv_PMdtCorrecteRegistraties.AcceptChanges()

                    ' Single quotes are doubled for the SQL literal, so a folder "O'Brien" is
                    ' stored as 'O''Brien'; Doc_id is numeric and goes in unquoted.
                    stmSQL = "UPDATE tblDocs SET Pad = '" & sDir.Replace("'", "''") & "' WHERE Doc_id=" & priv_iPasteDocID
                    PMdb.ExecSQL(stmSQL)

                    ' The tree is rebuilt before the moved registration is selected again in the
                    ' list.
                    VulTVDossier()

                    Try
                        ' Selection and scrolling run only when the list has rows; any failure
                        ' here is ignored because the move itself has already succeeded.
                        If lvwRegistratiesCorrect.Items.Count > 0 Then
                            PMmisc.SelectDataRowInListView(lvwRegistratiesCorrect, "Doc_id", priv_iPasteDocID.ToString)
                            lvwRegistratiesCorrect.ScrollIntoView(lvwRegistratiesCorrect.Items(lvwRegistratiesCorrect.SelectedIndex))
                        End If
                    Catch
                    End Try
                Else
                    ' A file without a registration only needs the tree refreshed and the file
                    ' selected at its new place.
                    VulTVDossier()
                    SelecteerBestandInTV(srelpath, priv_sPasteFileName, True)
                End If
                '--------------------------------------------------

            Else
                ' als het een CopyPaste Action betreft:
                If priv_iPasteDocID <> 0 Then
                    ' Copy with a registration: the registrations already in tblDocs for this
                    ' relation at the target folder under the pasted name are read and appended to
                    ' the in-memory table.
                    Dim strSQLFROM As String
                    Dim strSQLWHERE As String
                    Dim rowCopyRegistration As DataRow
                    Dim strSQL As String
                    Dim dtr As OdbcDataReader

                    ' Every 'Nee' literal in the shared SELECT text becomes 'Ja'; the full query
                    ' is that SELECT, then the shared priv_strSQLFROM, then the WHERE built here.
                    strSQLFROM = priv_strSQLSELECT.Replace("'Nee'", "'Ja'")
                    strSQLWHERE = " WHERE tblDocs.Rel_id=" & pub_iRelatieID & " AND Pad='" & sDir.Replace("'", "''") & "' AND Naam='" & priv_sPasteFileName.Replace("'", "''") & "'"
                    strSQL = strSQLFROM & priv_strSQLFROM & strSQLWHERE

                    dtr = PMdb.GetReader(strSQL)
                    While dtr.Read
                        ' Each row copies the reader's fields, but takes path and name from the
                        ' paste target and sets both found flags directly.
                        rowCopyRegistration = priv_PMdtCorrecteRegistraties.NewRow
                        rowCopyRegistration.Item("Doc_id") = dtr.Item("Doc_id")
                        rowCopyRegistration.Item("BestandGevondenInDossier") = "ja"
                        rowCopyRegistration.Item("PadGevondenInDossier") = "Ja"
                        rowCopyRegistration.Item("Registrant") = dtr.Item("Registrant")
                        rowCopyRegistration.Item("RegistrantPersoneelsID") = dtr.Item("RegistrantPersoneelsID")
                        rowCopyRegistration.Item("DocumentDatum") = dtr.Item("DocumentDatum")
                        rowCopyRegistration.Item("Datum") = dtr.Item("Datum")
                        rowCopyRegistration.Item("Type") = dtr.Item("Type")
                        rowCopyRegistration.Item("DocumentReferentie") = dtr.Item("DocumentReferentie")
                        rowCopyRegistration.Item("DocumentOnderwerp") = dtr.Item("DocumentOnderwerp")
                        rowCopyRegistration.Item("DocumentTrefwoorden") = dtr.Item("DocumentTrefwoorden")
                        rowCopyRegistration.Item("DocumentOmschrijving") = dtr.Item("DocumentOmschrijving")
                        rowCopyRegistration.Item("DocumentPad") = sDir
                        rowCopyRegistration.Item("DocumentNaam") = priv_sPasteFileName
                        rowCopyRegistration.Item("Postnr") = dtr.Item("Postnr")
                        rowCopyRegistration.Item("AfgehandeldJN") = dtr.Item("AfgehandeldJN")

                        priv_PMdtCorrecteRegistraties.Rows.Add(rowCopyRegistration)
                    End While
                    ' The reader is closed before AcceptChanges so the connection is not left with
                    ' an open reader.
                    dtr.Close()
                    priv_PMdtCorrecteRegistraties.AcceptChanges()

                End If

                VulTVDossier()
                ' The source is selected first and the target last, so the pasted copy ends up as
                ' the visible selection.
                SelecteerBestandInTV(priv_sOldPathName, priv_sPasteFileName, False)
                SelecteerBestandInTV(srelpath, priv_sPasteFileName, False)
            End If
        Catch ex As Exception

            ' Resets the cursor before the error box so the dialog does not show a wait cursor.
            With Me
                .Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
            End With

            PMmisc.msgBoxError($"Windows genereert een onbeschreven fout bij het plakken van het bestand naar de doelmap. Indien het bestand niet reeds bestaat en dit vaker voorkomt, neemt u dan contact op met de PM Helpdesk.{Environment.NewLine}{Environment.NewLine}.NET foutmelding: {ex.Message}", ex.Message, Nothing)
        End Try

        With Me
            .Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Opens the rename popup at the mouse with the current name preselected; the new name is
    ''' confirmed in cmdBevestigenBestandsNaam_Click.
    ''' </summary>
    Private Sub RenameFile_Click(sender As Object, e As RoutedEventArgs)

        Dim FullPathOriginalFileName As String
        FullPathOriginalFileName = priv_RightClickedItem.Header.ToString

        txtBestandsNaam.Text = FullPathOriginalFileName
        PopupBestandsNaamWijzigen.Placement = PlacementMode.Mouse

        PopupBestandsNaamWijzigen.IsOpen = True
        ' StaysOpen False lets a click outside the popup cancel the rename.
        PopupBestandsNaamWijzigen.StaysOpen = False
        txtBestandsNaam.Focus()
        txtBestandsNaam.SelectAll()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Checks the typed name, renames the file, then updates DocumentNaam in both tables. Every
    ''' rejection jumps to Leave, which leaves the popup open for another try.
    ''' </summary>
    Private Sub cmdBevestigenBestandsNaam_Click(sender As Object, e As RoutedEventArgs)

        If txtBestandsNaam.Text.Trim = "" Then
            Exit Sub
        End If

        Dim iDocID As Integer = 0
        Try
            iDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
        Catch ex As Exception

        End Try

        Dim sFullPathOriginalFileName = priv_RightClickedItem.Header.ToString()
        Dim sRelativeDirectoryPath = Path.GetDirectoryName(priv_RightClickedItem.Tag.ToString)
        Dim sNewFileName = txtBestandsNaam.Text

        ' The comparison ignores case, so "Brief.docx" to "brief.DOCX" counts as unchanged and
        ' nothing is renamed.
        If sFullPathOriginalFileName.ToLower = sNewFileName.ToLower Then
            PMmisc.msgBoxInfo($"De nieuwe bestandsnaam is gelijk aan de oude!{Environment.NewLine}{Environment.NewLine}Er wordt geen wijziging doorgevoerd.", MessageBoxButton.YesNo, Me)
            Exit Sub
        End If

        Dim sFileExtension = Path.GetExtension(sFullPathOriginalFileName)
        Dim sNewFileExtension = Path.GetExtension(sNewFileName)

        ' An omitted extension is taken from the old name: "Brief.docx" renamed to "Antwoord"
        ' becomes "Antwoord.docx".
        If sNewFileExtension = "" Then
            sNewFileExtension = sFileExtension
        End If

        ' Keeps the popup open while message boxes take focus; Leave restores False.
        PopupBestandsNaamWijzigen.StaysOpen = True

        ' The case-insensitive match accepts ".PDF" for ".pdf", and the final name keeps the case
        ' the user typed.
        If Not String.Equals(sNewFileExtension, sFileExtension, StringComparison.OrdinalIgnoreCase) Then

            PMmisc.msgBoxError($"Wijzig nooit de extensie van een bestand; dit kan het onherstelbaar beschadigen of het wordt onherkenbaar voor Windows!{Environment.NewLine}{Environment.NewLine}Voer dezelfde extensie-waarde in of laat deze leeg. Probeert u het opnieuw...", "", Me)
            GoTo Leave

        End If

        ' A name that is only an extension, such as ".docx", gives an empty base name and is
        ' rejected by the ASCII check below.
        Dim sFilenameWithoutExtension = Path.GetFileNameWithoutExtension(sFullPathOriginalFileName)
        Dim sNewFilenameWithoutExtension = Path.GetFileNameWithoutExtension(sNewFileName)

        ' Check for illegal characters (should be ASCII):

        If sNewFilenameWithoutExtension = "" Or ClsDocmanagement.Dossier_ASCIIfout(sNewFilenameWithoutExtension) Then

            PMmisc.msgBoxError($"Uw nieuwe bestandsnaam voldoet niet aan de zg. 'ASCII'-norm!{Environment.NewLine}{Environment.NewLine}" _
                            & "Gebruik alleen reguliere karakters en geen speciale tekens in bestandsnamen. Dus bijv. geen ampersands (&), apostrophes ('), hekjes (#), tildes (~), apestaartjes (@) of procenttekens (%)." _
                            & " Wijzig eerst de bestandsnaam en probeert u het daarna opnieuw...", "", Me)

            GoTo Leave

        End If

        ' Check for duplicates:
        Dim sRelativeTargetDirPath As String = sRelativeDirectoryPath

        ' The folder is resolved the same way as in PasteFile_Click before the duplicate check.
        If Not sRelativeDirectoryPath.Contains(priv_sDigDos) Then
            sRelativeTargetDirPath = PMmisc.SCreateFullDirectoryPath(sRelativeDirectoryPath)
        End If

        ' Base name and extension are checked together, so only an exact target name counts as a
        ' duplicate.
        If IO.File.Exists(Path.Combine(sRelativeTargetDirPath, sNewFilenameWithoutExtension & sNewFileExtension)) Then

            PMmisc.msgBoxInfo($"Een bestand met dezelfde naam bestaat reeds op de opgegeven opslaglocatie!{Environment.NewLine}{Environment.NewLine}Probeert u het opnieuw.", MessageBoxButton.OK, Me)
            GoTo Leave

        End If

        Try
            ' If Windows refuses, for example because the file is open, nothing else changes, so
            ' the tables still match the file on disk.
            priv_PMTVDossier.Rename(priv_RightClickedItem, sNewFilenameWithoutExtension & sNewFileExtension, True)
        Catch ex As Exception
            PMmisc.msgBoxError($"Naamswijziging bestand is geweigerd door Windows! Mogelijk is iemand aan het werk in het betreffende bestand.{Environment.NewLine}{Environment.NewLine}Uw wijziging wordt niet opgeslagen. Probeert u het later evt. opnieuw.{Environment.NewLine}{Environment.NewLine}.NET foutmelding: {ex.Message}", ex.Message, Nothing)
            GoTo Leave
        End Try

        ' Failures while updating the tables are ignored; the rename on disk has already
        ' succeeded.
        Try
            If iDocID <> 0 Then

                Dim drow As DataRow
                For Each drow In priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocID & "'")
                    drow.Item("DocumentNaam") = sNewFilenameWithoutExtension & sNewFileExtension
                Next
                priv_PMdtCorrecteRegistraties.AcceptChanges()

                Try

                    Dim drowGef As DataRow
                    ' The filtered table exists only after filtering, so it is updated only when
                    ' present.
                    If priv_PMdtGefilterd IsNot Nothing Then
                        For Each drowGef In priv_PMdtGefilterd.Select("Doc_id='" & iDocID & "'")
                            drowGef.Item("DocumentNaam") = sNewFilenameWithoutExtension & sNewFileExtension
                        Next
                        priv_PMdtGefilterd.AcceptChanges()

                    End If

                Catch
                End Try

            End If

            ' Reselects the renamed file in the tree under its new name.
            SelecteerBestandInTV(sRelativeDirectoryPath, sNewFilenameWithoutExtension & sNewFileExtension, True)

        Catch
        End Try

        ' Only a successful rename closes the popup; jumps to Leave skip this line.
        PopupBestandsNaamWijzigen.IsOpen = False

Leave:

        PopupBestandsNaamWijzigen.StaysOpen = False

    End Sub

    ''' <summary>
    ''' Converts the right-clicked Word file to PDF behind a progress window, points the tree item
    ''' at the PDF's file name, and updates DocumentNaam in both tables.
    ''' </summary>
    Private Sub ConvertFile_Click(sender As Object, e As RoutedEventArgs)

        ' WORD to PDF

        Dim iDocID As Integer = 0
        Try
            iDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
        Catch ex As Exception

        End Try

        Dim frmInfo As New frmMsgBox()
        frmInfo.txtProcedureInfo.Text = "Word naar PDF"
        frmInfo.txtMsg.Text = "bezig met converteren. Een ogenblik geduld svp..."

        frmInfo.Show()
        ' DoEvents lets the progress window paint before the blocking conversion starts.
        PMmisc.DoEvents()

        Dim sFullPathOriginalFileName As String = priv_RightClickedItem.Header.ToString()
        Dim sRelativeDirectoryPath As String = Path.GetDirectoryName(priv_RightClickedItem.Tag.ToString)

        Dim sRelativePathAndFileName As String = priv_RightClickedItem.Tag.ToString

        If Not sRelativePathAndFileName.Contains(priv_sDigDos) Then
            sRelativePathAndFileName = PMmisc.SCreateFullFilePath(sRelativeDirectoryPath, sFullPathOriginalFileName)
        End If

        ' Convert Word file to PDF

        Dim sNewFullPathFileName As String

        ' A non-empty result is treated as the path of the produced file; only its file-name part
        ' is used.
        sNewFullPathFileName = ClsPMDocMaker.ConvertWordToPDF(sRelativePathAndFileName)

        If sNewFullPathFileName <> "" Then
            ' File exist and is converted. Now rename it on disk:
            Dim sNewFileName As String = Path.GetFileName(sNewFullPathFileName)
            Try
                priv_PMTVDossier.Rename(priv_RightClickedItem, sNewFileName, True)
            Catch ex As Exception
                ' The progress window is hidden before the error box and closed before the early
                ' exit, because the shared Close at the end is skipped.
                frmInfo.Hide()
                PMmisc.msgBoxError($"Naamswijziging bestand is geweigerd door Windows! Mogelijk is iemand aan het werk in het betreffende bestand.{Environment.NewLine}{Environment.NewLine}Uw wijziging wordt niet opgeslagen. Probeert u het later evt. opnieuw.{Environment.NewLine}{Environment.NewLine}.NET foutmelding: {ex.Message}", ex.Message, Nothing)
                frmInfo.Close()
                Exit Sub
            End Try

            Try

                If iDocID <> 0 Then

                    Dim drow As DataRow
                    ' Same Doc_id update as in the rename confirmation, with the PDF's name.
                    For Each drow In priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocID & "'")
                        drow.Item("DocumentNaam") = sNewFileName
                    Next

                    priv_PMdtCorrecteRegistraties.AcceptChanges()

                    Try

                        Dim drowGef As DataRow

                        If priv_PMdtGefilterd IsNot Nothing Then
                            For Each drowGef In priv_PMdtGefilterd.Select("Doc_id='" & iDocID & "'")
                                drowGef.Item("DocumentNaam") = sNewFileName
                            Next
                            priv_PMdtGefilterd.AcceptChanges()
                        End If

                    Catch
                        ' not critical
                    End Try

                End If

                ' The tree selection and the progress text change only if the table updates did
                ' not throw.
                SelecteerBestandInTV(sRelativeDirectoryPath, sNewFileName, True)
                frmInfo.txtMsg.Text = "Geconverteerd!"
                PMmisc.DoEvents()

            Catch
                ' non critical; no action
            End Try

        Else
            ' Probably file not found or File is opened and locked by another user.

            frmInfo.Hide()

            ' An empty conversion result is always reported as a file that cannot be found.
            PMmisc.msgBoxError("Bestand kan niet worden gevonden." & Environment.NewLine, "", Nothing)

        End If

        ' Closes the progress window on both the success and the failure path.
        frmInfo.Close()

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected file from disk, removes its tree node, deletes its
    ''' registration through ClsDocmanagement, and drops the matching rows from both tables.
    ''' </summary>
    Private Sub DeleteFile_Click(sender As Object, e As RoutedEventArgs)


        Dim smsg As String
        smsg = "U wilt het geselecteerde bestand verwijderen." & vbCrLf & _
                    vbCrLf & _
                    "Let op: hierbij worden tevens alle evt. bestandsregistraties uit de database (definitief) verwijderd!" & vbCrLf & vbCrLf & "U kunt deze handeling achteraf " & _
                    "niet meer ongedaan maken." & vbCrLf & vbCrLf & "Weet u zeker, dat u wilt doorgaan?"

        ' Any answer other than No continues with the deletion.
        If PMmisc.msgBoxInfo(smsg, MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        With Me
            .Cursor = Cursors.Wait
            Mouse.OverrideCursor = .Cursor
        End With

        ' Acts on the tree selection rather than on priv_RightClickedItem.
        Dim tvItem As TreeViewItem
        tvItem = CType(tvOpslagLocatie.SelectedItem, TreeViewItem)

        Dim tvTag As String
        tvTag = tvItem.Tag.ToString

        ' Same relative-to-full resolution, built from the Tag's folder and file name.
        If Not tvTag.Contains(priv_sDigDos) Then
            Dim sDirName As String = Path.GetDirectoryName(tvItem.Tag.ToString)
            Dim sFileName As String = Path.GetFileName(tvItem.Tag.ToString)
            tvTag = PMmisc.SCreateFullFilePath(sDirName, sFileName)
        End If

        Dim iDocID As Integer = 0

        ' File.Delete raises no error for a missing file, so the node and registration are removed
        ' anyway; a real failure stops the method before anything else changes.
        Try
            IO.File.Delete(tvTag)
        Catch ex As Exception

            With Me
                .Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
            End With

            PMmisc.msgBoxError("Er is een fout opgetreden bij het verwijderen van het bestand!" _
                & Environment.NewLine & Environment.NewLine _
                & "Mogelijk is het bestand geopend; hierdoor blokkeert Windows alle rechten op de bronlocatie." & Environment.NewLine & Environment.NewLine _
                    & "Het kan ook zijn, dat u via uw Windows-account geen rechten heeft om bestanden te verwijderen. Neem contact op met uw systeembeheerder.", "", Me)
            Exit Sub
        End Try

        Try
            ' Als het verwijderen van het bestand lukt, dan ook uit treeview verwijderen:

            RemoveHandler tvOpslagLocatie.SelectedItemChanged, AddressOf tvOpslagLocatie_SelectedItemChanged

            ' The handler is detached while the node is removed, so
            ' tvOpslagLocatie_SelectedItemChanged does not run for the disappearing selection.
            TryCast(tvItem.Parent, TreeViewItem).Items.Remove(tvItem)

            AddHandler tvOpslagLocatie.SelectedItemChanged, AddressOf tvOpslagLocatie_SelectedItemChanged

            ' En uit database:
            iDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")

            ' An exception anywhere in this block goes to the empty Catch, which skips the
            ' remaining steps without a message even though the file and node are already gone.
            If ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(iDocID, PMdb) Then

                ' wis zoekstring
                txtZoekTekst.Text = ""
                txtZoekTekst.Text = ""

                ' verwijder registratie uit corrected table
                Dim drow As DataRow
                ' The counter drops once per matching row, so two rows with the same Doc_id lower
                ' it by 2; AcceptChanges then removes the deleted rows from the table.
                For Each drow In priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocID & "'")
                    drow.Delete()
                    priv_iAantalGeregistreerdeBestanden -= 1
                    txtAantalGeregistreerdeBestanden.Text = "Aantal geregistreerde bestanden: " & priv_iAantalGeregistreerdeBestanden.ToString
                Next

                priv_PMdtCorrecteRegistraties.AcceptChanges()

                ' verwijder registratie uit filtered table
                Try
                    Dim drowGef As DataRow
                    ' priv_PMdtGefilterd can be Nothing; the exception that Select then throws is
                    ' swallowed.
                    For Each drowGef In priv_PMdtGefilterd.Select("Doc_id='" & iDocID & "'")
                        drowGef.Delete()
                    Next
                    priv_PMdtGefilterd.AcceptChanges()
                Catch
                End Try

                ' Confirms only when the database delete reported success.
                PMmisc.msgBoxInfo("Registratie verwijderd.", MessageBoxButton.OK, Me)
            End If

        Catch
            ' no real action
        End Try

        ' Restores the normal cursor after both a completed and a partly failed cleanup.
        With Me
            .Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End With


    End Sub

End Class
