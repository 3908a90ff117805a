' Manages the storage-location tree of the relation dossier window and keeps it in step with the
' list of registrations. It can search the dossier folders for a file whose registration points to
' the wrong place, reload the dossier, and enable context-menu items for the clicked node. It also
' mirrors tree selection into the list. The field priv_sGevondenPad carries the search result
' through the recursion. The window priv_frm shows progress during long work. Selection handlers
' are detached while code sets a selection, so the tree and the list do not keep triggering each
' other.
Imports System.ComponentModel
Imports System.IO
Imports System.Web
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports Microsoft.Win32
Imports GalmeRen.ApplicationSpecificSettings
Imports BRANODEX
Imports BRANODEX.SystemConfig
Imports System
Imports System.Data
Imports System.Net.Mail
Imports System.Windows.Interop
Imports System.Windows.Shapes
Imports BRANODEX.TreeViewData
Imports BRANODEX.CommonControls.DossierControls
Imports BRANODEX.Services
Imports SortableWPFGridView


Partial Public Class frmRelatieDossier
    Inherits Window
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' Takes the name and stored folder of the selected registration and searches the whole root
    ''' folder for a file with that name. A match with no registration of its own can be adopted by
    ''' updating this registration's Pad. A match already registered under another Doc_id only gets
    ''' advice. When nothing is found, the message depends on whether the stored folder still
    ''' exists.
    ''' </summary>
    Private Sub mnuZoekFile_Click(sender As Object, e As RoutedEventArgs)
        Dim sCorrectFileName As String = Me.PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromListView(Me.lvwRegistratiesCorrect), "DocumentNaam").ToString
        Dim sOrigFilePath As String = Me.PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromListView(Me.lvwRegistratiesCorrect), "DocumentPad").ToString

        Me.priv_frm.txtProcedureInfo.Text = "De applicatie zoekt naar bestand"
        Me.priv_frm.txtMsg.Text = "Bezig met zoeken..."
        ' Mouse.GetPosition is relative to this window, so PointToScreen converts it to screen
        ' coordinates. The progress window then opens at the pointer.
        Dim oPoint As System.Windows.Point = PointToScreen(System.Windows.Input.Mouse.GetPosition(Me))
        Me.priv_frm.Left = oPoint.X
        Me.priv_frm.Top = oPoint.Y
        Me.priv_frm.Show()
        UpdateLayout()

        ' Lets the progress window render before the blocking recursive search starts.
        Me.PMmisc.DoEvents()

        ' The reset is required because ZoekGeregistreerdBestandsPad returns this field both on
        ' completion and on access errors. A value left over from an earlier search would
        ' otherwise be reported as a new match.
        Me.priv_sGevondenPad = ""
        Me.priv_sGevondenPad = ZoekGeregistreerdBestandsPad(Me.priv_sRootFolder, sCorrectFileName)
        Me.priv_frm.Hide()

        If Not Me.priv_sGevondenPad = "" Then
            Dim sCorrectFilePath As String = Me.priv_sGevondenPad

            ' Paths under priv_sDigDos are kept in the stripped form that SStripFilePath produces.
            ' The same conversion is applied here so the lookup and the update use the form the
            ' database holds.
            If sCorrectFilePath.Contains(Me.priv_sDigDos) Then
                sCorrectFilePath = PMmisc.SStripFilePath(Me.priv_sGevondenPad)
            End If

            Dim iDocID As Integer = 0
            Try
                ' Checks whether the found file already has its own tblDocs row. Single quotes are
                ' doubled to keep the SQL literals intact. Any failure leaves iDocID at 0, which
                ' is treated as not registered.
                iDocID = Me.PMdb.GetValue("Doc_id", "tblDocs", "Naam='" & Replace(sCorrectFileName, "'", "''") & "' AND Pad='" & Replace(sCorrectFilePath, "'", "''") & "'")
            Catch ex As Exception
            End Try

            If iDocID = 0 Then
                Dim drAntwoord As Windows.Forms.DialogResult
                drAntwoord = Me.PMmisc.msgBoxInfo("Een bestand met dezelfde naam is gevonden op locatie '" & Me.priv_sGevondenPad & "'." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "Dit bestand heeft (nog) géén eigen registratie in de database, dus wellicht hoorden registratie en bestand ooit bij elkaar (en is het - al dan niet per ongeluk - verplaatst)." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "Wilt u de huidige registratie aanpassen aan de alternatieve locatie?", MessageBoxButton.YesNo, Me)
                ' Leaving here skips the cursor reset below, but the wait cursor has not been set
                ' yet at this point.
                If drAntwoord = Windows.Forms.DialogResult.No Then Exit Sub

                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                Try
                    ' iDocID is reused to hold the Doc_id of the selected registration, which is
                    ' the row being corrected.
                    iDocID = PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromListView(Me.lvwRegistratiesCorrect), "Doc_id")
                Catch ex As Exception
                End Try
                If Not iDocID = 0 Then
                    Dim recValues As New Hashtable From {
                        {"Doc_id", iDocID}
                    }
                    Dim dataValues As New Hashtable From {
                        {"Pad", sCorrectFilePath}
                    }

                    ' Sets Pad to the found folder on the tblDocs row whose Doc_id matches
                    ' recValues.
                    PMdb.UpdateRecords("tblDocs", dataValues, recValues)

                    ' The in-memory tables are patched as well, so the list shows the new path and
                    ' the found status without a reload. The filtered table is patched inside a
                    ' Try, so a failure there does not stop the rest.
                    Dim aDR() As DataRow = priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocID & "'")
                    For Each dr In aDR
                        dr("DocumentPad") = sCorrectFilePath
                        dr("BestandGevondenInDossier") = "Ja"
                    Next

                    Try
                        Dim aDRgefilterd() As DataRow = priv_PMdtGefilterd.Select("Doc_id='" & iDocID & "'")
                        For Each dr In aDRgefilterd
                            dr("DocumentPad") = sCorrectFilePath
                            dr("BestandGevondenInDossier") = "Ja"
                        Next
                    Catch ex As Exception
                    End Try

                    ' Detached so that selecting the file in the tree does not run the
                    ' tree-to-list sync while the tables are being updated. The Finally
                    ' re-attaches the handler even if selecting fails.
                    RemoveHandler Me.tvOpslagLocatie.SelectedItemChanged, AddressOf tvOpslagLocatie_SelectedItemChanged
                    Try
                        SelecteerBestandInTV(sCorrectFilePath, sCorrectFileName, True)
                    Finally
                        AddHandler Me.tvOpslagLocatie.SelectedItemChanged, AddressOf tvOpslagLocatie_SelectedItemChanged
                    End Try
                End If

            Else
                Me.PMmisc.msgBoxInfo("Een bestand met dezelfde naam is gevonden op locatie '" & Me.priv_sGevondenPad & "'." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "Dit bestand heeft echter reeds een eigen registratie in de database onder documentnummer '" & iDocID.ToString & "'." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "Het heeft weinig zin om hetzelfde bestand twee keer te registreren. Controleer evt. de metagegevens van beide registraties." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "U wordt geadviseerd om deze verdwaalde registratie te verwijderen.", MessageBoxButton.OK, Me)

            End If

        Else
            ' DocumentPad is a folder, so this only tells whether the old location is still
            ' reachable. It chooses between the two advice messages.
            If Directory.Exists(sOrigFilePath) Then
                Me.PMmisc.msgBoxInfo("Een bestand met dezelfde naam is NIET gevonden in dit dossier; mogelijk heeft iemand het ooit verwijderd, hernoemd of verplaatst." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "U kunt deze verdwaalde registratie wellicht beter verwijderen.", MessageBoxButton.OK, Me)
            Else
                Me.PMmisc.msgBoxInfo("Een bestand met dezelfde naam is NIET gevonden in dit dossier." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "Aangezien het huidig opgeslagen pad ook niet bestaat (of in ieder geval niet toegankelijk is), betreft het hier waarschijnlijk een oude, niet meer valide registratie." & Environment.NewLine & _
                                          Environment.NewLine & _
                                          "U kunt deze verdwaalde registratie wellicht beter verwijderen.", MessageBoxButton.OK, Me)
            End If
        End If

        ' Reached on every path except the early No answer, so the wait cursor set for the update
        ' is always cleared.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Depth-first walk of Src. Folders are recursed into, and files are compared by name with
    ''' sFileName. A match is written to priv_sGevondenPad as its containing folder, and the return
    ''' value of each recursive call is ignored. Exit For only ends the current level, so parent
    ''' levels keep scanning and a later match overwrites the field. The last match in traversal
    ''' order therefore wins.
    ''' </summary>
    Private Function ZoekGeregistreerdBestandsPad(ByVal Src As String, ByVal sFileName As String) As String
        Dim TargetMap As String

        Dim Bestanden() As String
        Try
            ' A folder that cannot be read is skipped by returning the current result, and the
            ' caller carries on with its next entry.
            Bestanden = IO.Directory.GetFileSystemEntries(Src)
        Catch ex As UnauthorizedAccessException
            Return Me.priv_sGevondenPad
        Catch ex As IOException
            Return Me.priv_sGevondenPad
        End Try
        For Each Bestand As String In Bestanden
            If IO.Directory.Exists(Bestand) Then
                ' Directory
                Me.priv_frm.txtMsg.Text = "Bezig met doorzoeken van map: " & Bestand & "..."
                ' Pumps the message queue for every folder so the progress text updates during
                ' long scans.
                Me.PMmisc.DoEvents()
                ZoekGeregistreerdBestandsPad(Bestand, sFileName)

            Else
                ' File
                TargetMap = IO.Path.GetDirectoryName(Bestand)
                Dim sGevondenBestand As String = IO.Path.GetFileName(Bestand)
                If sGevondenBestand = sFileName Then
                    Me.priv_sGevondenPad = TargetMap
                    Exit For
                End If
            End If
        Next

        Return Me.priv_sGevondenPad
    End Function

    ''' <summary>
    ''' Shows the progress window, reloads and re-analyses the whole dossier through LoadDossier,
    ''' then hides it. DoEvents first lets the window draw.
    ''' </summary>
    Private Sub cmdVerversen_Click(sender As Object, e As RoutedEventArgs)
        Me.priv_frm.txtProcedureInfo.Text = "De applicatie ververst de inhoud van dit venster"
        Me.priv_frm.txtMsg.Text = "Bezig met opnieuw ophalen en analyseren van het volledige dossier..."
        Me.priv_frm.Show()
        Me.PMmisc.DoEvents()
        Me.LoadDossier()
        Me.priv_frm.Hide()
    End Sub

    ''' <summary>
    ''' Setting Handled cancels the menu when the click was not on a TreeViewItem. Otherwise each
    ''' named item is enabled by whether the node is a leaf (a file) and by fields of the selected
    ''' list row. When no row is selected, the If defaults apply: "Ja" for BestandGevondenInDossier,
    ''' 0 for Doc_id. For example, a leaf with no selected row gets Mailverzenden enabled, because
    ''' "Ja" is not "DR", but OpenDigiRecord disabled.
    ''' </summary>
    Private Sub tvOpslagLocatie_ContextMenuOpening(ByVal sender As Object, ByVal eventArgs As ContextMenuEventArgs)
        If Not TypeOf eventArgs.Source Is TreeViewItem Then
            eventArgs.Handled = True
            Return
        End If

        Dim tree As TreeView = DirectCast(sender, TreeView)
        Dim item As TreeViewItem = DirectCast(eventArgs.Source, TreeViewItem)
        Dim header As String = TryCast(item.Header, String)
        Dim isLeaf As Boolean = Me.priv_PMTVDossier.isLeaf(item)

        For Each mnuItem As MenuItem In tree.ContextMenu.Items.OfType(Of MenuItem)()
            Select Case mnuItem.Name
                Case "AlleBestandenInMap"
                    ' Folder nodes whose header equals priv_sZoekCode, "Jaar" or "Permanent"
                    ' cannot list all files.
                    mnuItem.IsEnabled = Not isLeaf AndAlso Not header = Me.priv_sZoekCode AndAlso Not header = "Jaar" AndAlso Not header = "Permanent"
                Case "BestandToevoegenMetReg"
                    mnuItem.IsEnabled = Not isLeaf
                Case "BestandToevoegenZonderReg"
                    mnuItem.IsEnabled = Not isLeaf
                Case "BestandToevoegenInDigiRecord"
                    mnuItem.IsEnabled = Not isLeaf AndAlso Me.IsDigiRecordAuthenticated
                Case "MailToevoegen"
                    mnuItem.IsEnabled = False
                Case "Mailverzenden"
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") <> "DR"
                Case "OpenInViewer"
                    mnuItem.IsEnabled = isLeaf
                Case "OpenDigiRecord"
                    ' Rows marked "DR" are the only ones OpenDigiRecord accepts, and several file
                    ' actions further down exclude them.
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") = "DR" AndAlso Me.IsDigiRecordAuthenticated
                Case "OngeregistreerdBestandRegistreren"
                    ' A Doc_id of 0, or no selected row, means the file has no registration yet.
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of Integer)("Doc_id", 0), 0) = 0
                Case "OngeregistreerdBestandRegistrerenNaarDR"
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of Integer)("Doc_id", 0), 0) = 0 AndAlso Me.IsDigiRecordAuthenticated
                Case "GeregistreerdBestandOverzettenNaarDR"
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of Integer)("Doc_id", 0), 0) > 0 AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") = "Ja" AndAlso Me.IsDigiRecordAuthenticated
                Case "RenameFile"
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") <> "DR"
                Case "ConvertFile"
                    mnuItem.IsEnabled = isLeaf AndAlso IO.Path.GetExtension(header).ToLower() = ".docx" AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") <> "DR"
                Case "MetaGegevensWijzigen"
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of Integer)("Doc_id", 0), 0) > 0
                Case "mnuAfhandelen"
                    ' Needs a registered row whose Type is not "-" and whose AfgehandeldJN is
                    ' False. A missing row yields "-" and False, so the item stays disabled.
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of Integer)("Doc_id", 0), 0) > 0 AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("Type", CType(Nothing, String)), "-") <> "-" AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of Boolean)("AfgehandeldJN", False), False) = False
                Case "mnuBatchbeheer"
                    ' This uses the node the menu is opening on.
                    Dim sObjectName As String = item.Header.ToString
                    ' Tag holds the full path of the node. Its folder, stripped like stored paths,
                    ' and the header are matched against tblDocMakerBatchDocs. This query runs
                    ' each time the menu opens on any node.
                    Dim sObjectPath As String = IO.Path.GetDirectoryName(item.Tag.ToString)
                    If sObjectPath.Contains(Me.priv_sDigDos) Then
                        sObjectPath = PMmisc.SStripFilePath(sObjectPath)
                    End If
                    Dim iCount As Integer = PMdb.GetCount("tblDocMakerBatchDocs", "Bestandsnaam='" & Replace(sObjectName, "'", "''") & "' AND Bestandspad='" & Replace(sObjectPath, "'", "''") & "'")

                    mnuItem.IsEnabled = isLeaf AndAlso iCount > 0
                Case "CopyFile"
                    mnuItem.IsEnabled = isLeaf AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") <> "DR"
                Case "CutFile"
                    mnuItem.IsEnabled = isLeaf
                Case "PasteFile"
                    mnuItem.IsEnabled = Me.priv_PMTVDossier.HasClipBoardItems()
                Case "DeleteFile"
                    ' Deleting needs beheerder rights and a file that is not directly under a
                    ' "Belastingen" node and not a "DR" row.
                    mnuItem.IsEnabled = Me.bBeheerder AndAlso isLeaf AndAlso (TryCast(TryCast(item.Parent, TreeViewItem)?.Header, String) <> "Belastingen") AndAlso If(Me.lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)), "Ja") <> "DR"
            End Select
        Next

        ' Kept so the menu handlers act on the node the menu opened on.
        Me.priv_RightClickedItem = item
    End Sub

    ''' <summary>
    ''' Runs before the tree handles the click. A folder node under the pointer has its children
    ''' filled through FillItem before it expands. Errors are swallowed, and the Finally always
    ''' restores the cursor.
    ''' </summary>
    Private Sub tvOpslagLocatie_PreviewMouseLeftButtonDown(sender As Object, eventArgs As MouseButtonEventArgs)
        Dim oTree As TreeView = DirectCast(sender, TreeView)
        If oTree.Items.Count = 0 Then Exit Sub

        Try
            Dim myItem As TreeViewItem = Me.priv_PMTVDossier.GetTreeViewItem(oTree, eventArgs.GetPosition(oTree))
            If myItem Is Nothing Then Exit Sub
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            If Not Me.priv_PMTVDossier.isLeaf(myItem) Then
                Me.priv_PMTVDossier.FillItem(myItem, True)
            End If
        Catch
        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The right-clicked node is found by priv_PMTVDossier and then selected. Selecting it raises
    ''' SelectedItemChanged, which moves the list to that file's registration before the context
    ''' menu reads the selected row.
    ''' </summary>
    Private Sub tvOpslagLocatie_PreviewMouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        If Me.tvOpslagLocatie.Items.Count = 0 Then Exit Sub

        Me.priv_PMTVDossier.RightButtonDown(e)
        If Not Me.priv_PMTVDossier.RightClickedItem Is Nothing Then
            Me.priv_RightClickedItem = Me.priv_PMTVDossier.RightClickedItem
            Me.priv_RightClickedItem.IsSelected = True
            Me.priv_RightButtonClickedAt = Me.priv_PMTVDossier.RightButtonClickedAt
        End If
    End Sub

    ''' <summary>
    ''' Maps the node's Tag to a folder and a file name, finds the matching registration in
    ''' priv_PMdtCorrecteRegistraties and selects it in the list. If several rows match, the last
    ''' one's Doc_id is used. With no match, the list selection is cleared.
    ''' </summary>
    Private Sub tvOpslagLocatie_SelectedItemChanged(ByVal sender As Object, ByVal e As RoutedPropertyChangedEventArgs(Of Object))
        Try
            Dim item As TreeViewItem = DirectCast(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)
            If item Is Nothing Then Return

            item.IsSelected = True
            Dim sSelheader As String = item.Tag.ToString
            ' Quotes are doubled for the DataTable.Select filter before stripping, so the stripped
            ' path keeps the escaping.
            Dim sCurrFilePath As String = IO.Path.GetDirectoryName(sSelheader).Replace("'", "''")
            If sCurrFilePath.Contains(Me.priv_sDigDos) Then
                sCurrFilePath = PMmisc.SStripFilePath(sCurrFilePath)
            End If
            Dim sCurrFileName As String = IO.Path.GetFileName(sSelheader).Replace("'", "''")

            ' Leaves before the handler is detached, so this early exit cannot leave the list
            ' without its SelectionChanged handler.
            If Not Me.lvwRegistratiesCorrect.Items.Count > 0 Then Exit Sub

            ' Detached so that selecting the row from code does not run the list's own selection
            ' handler back into the tree.
            RemoveHandler Me.lvwRegistratiesCorrect.SelectionChanged, AddressOf lvwRegistratiesCorrect_SelectionChanged

            Dim iDocID As Integer = 0

            Dim aDR() As DataRow = Me.priv_PMdtCorrecteRegistraties.Select("DocumentNaam='" & sCurrFileName & "' AND DocumentPad='" & sCurrFilePath & "'")

            For Each dr In aDR
                iDocID = dr.Item("Doc_id")
            Next
            If Not iDocID = 0 Then
                Try
                    Me.PMmisc.SelectDataRowInListView(Me.lvwRegistratiesCorrect, "Doc_id", CStr(iDocID))
                    ' If the row could not be selected, this step fails and the Catch re-attaches
                    ' the handler before leaving.
                    Me.lvwRegistratiesCorrect.ScrollIntoView(Me.lvwRegistratiesCorrect.Items(Me.lvwRegistratiesCorrect.SelectedIndex))
                Catch ex As Exception
                    AddHandler Me.lvwRegistratiesCorrect.SelectionChanged, AddressOf lvwRegistratiesCorrect_SelectionChanged
                    Exit Sub
                End Try
            Else
                ' No Item selected in ListView
                Me.lvwRegistratiesCorrect.SelectedIndex = -1
            End If

            AddHandler Me.lvwRegistratiesCorrect.SelectionChanged, AddressOf lvwRegistratiesCorrect_SelectionChanged
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A double-click opens the selected file only when the selected node is a leaf. Any error is
    ''' ignored.
    ''' </summary>
    Private Sub tvOpslagLocatie_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim item As TreeViewItem = DirectCast(Me.tvOpslagLocatie.SelectedItem, TreeViewItem)
            If Me.priv_PMTVDossier.isLeaf(item) Then
                Me.SelectFileAndOpen()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
