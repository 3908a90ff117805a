' The window lets a user browse a network file tree and Outlook mail folders, register a chosen
' file or email as a document, and append each new document to an overview table. File-tree clicks
' go through PMTVNetwerk, which fills nodes lazily. Selecting an existing leaf file sets the
' source path on the DocumentRegistrationViewModel bound to DocumentRegistrationView, and that
' model's Saved and DeletedFile events feed back into the overview and the tree. Mail folders are
' loaded top level first by VulOutlookFolders and expanded on click. Selecting a folder fills
' lvwMails from either an EMailTable view or a MailItem list, chosen by the reported Outlook
' version, and RegistreerMail and the mail viewer must read the selection in the same way.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.File.Registration
Imports BRANODEX.Services

Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window

    ''' <summary>
    ''' MailItem list used as lvwMails.ItemsSource when the reported Outlook version is below 11; in
    ''' that mode each list entry is itself a MailItem.
    ''' </summary>
    Private mailitems As List(Of Microsoft.Office.Interop.Outlook.MailItem)

    Private ReadOnly DatabaseHelper As BRANODEX.DataBase
    Private ReadOnly PMmisc As BRANODEX.Miscelaneous
    Private PMtvMailBox As BRANODEX.TreeViewData
    ''' <summary>
    ''' Email table bound through its DefaultView when the Outlook version is 11 or higher; its rows
    ''' carry the EntryID column that is used later to fetch the MailItem again.
    ''' </summary>
    Private PMdtMailBox As BRANODEX.EMailTable
    Private virtualPMdtOngeregistreerdeBestanden As DataTable
    ''' <summary>
    ''' Overview table: AddRecordToListView copies every one of its columns by name from a database
    ''' row, and DeleteRecordFromListView selects rows on its ID column.
    ''' </summary>
    Private PMdtOverzicht As DataTable
    Private PMTVNetwerk As BRANODEX.TreeViewData

    ''' <summary>
    ''' Shared by both tree views, so whichever tree was right-clicked last overwrites these two
    ''' fields.
    ''' </summary>
    Private RightButtonClickedAt As System.Windows.Point
    Private RightClickedItem As TreeViewItem

    ''' <summary>
    ''' Busy message form shown while mails are fetched and hidden again on both the success and the
    ''' error path.
    ''' </summary>
    Private ReadOnly frm As frmMsgBox

    ''' <summary>
    ''' AddRecordToListView joins these two parts and appends " AND ...", so the FROM part must
    ''' already end in a condition that can be extended with AND.
    ''' </summary>
    Private ReadOnly priv_strSQLSELECT As String
    Private priv_strSQLFROM As String

    ''' <summary>
    ''' Set by the scroll handler to whichever ScrollViewer inside the email tree last raised a
    ''' scroll event.
    ''' </summary>
    Private EMailScrollViewer As System.Windows.Controls.ScrollViewer

    ''' <summary>
    ''' Search state for unregistered files; optAlleDossiers_Click blanks all three.
    ''' </summary>
    Private priv_sZoekcodeOngeregistreerdeBestanden As String
    Private priv_sRootFolderOngeregistreerdeBestanden As String
    Private priv_sBedrijfsNaamOngeregistreerdeBestanden As String



#Region "File system tree"
    ''' <summary>
    ''' Lazy expansion: the item under the mouse is filled through PMTVNetwerk.FillItem only when it
    ''' is not a leaf, so a click on a file does nothing here. Exceptions are swallowed, and Finally
    ''' restores the cursor even when FillItem throws.
    ''' </summary>
    Private Sub FileSystemTreeView_PreviewMouseLeftButtonDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
        If FileSystemTreeView.Items.Count = 0 Then Exit Sub
        Try
            Dim clickedItem As TreeViewItem
            Dim currentPosition As System.Windows.Point = eventArgs.GetPosition(FileSystemTreeView)
            clickedItem = PMTVNetwerk.GetTreeViewItem(FileSystemTreeView, currentPosition)
            If Not clickedItem Is Nothing Then
                If Not PMTVNetwerk.isLeaf(clickedItem) Then
                    Me.Cursor = System.Windows.Input.Cursors.Wait
                    ' OverrideCursor makes the wait cursor show over every element, not only over
                    ' the window itself.
                    System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
                    PMTVNetwerk.FillItem(clickedItem, True)
                End If
            End If
        Catch
        Finally
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' PMTVNetwerk does the hit testing; the item it found is selected here so that the context
    ''' menu, which reads SelectedItem, acts on the node under the mouse rather than on the earlier
    ''' selection.
    ''' </summary>
    Private Sub FileSystemTreeView_PreviewMouseRightButtonDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
        If FileSystemTreeView.Items.Count = 0 Then Exit Sub
        PMTVNetwerk.RightButtonDown(eventArgs)
        If PMTVNetwerk.RightClickedItem Is Nothing = False Then
            RightClickedItem = PMTVNetwerk.RightClickedItem
            RightClickedItem.IsSelected = True
            RightButtonClickedAt = PMTVNetwerk.RightButtonClickedAt
        End If
    End Sub

    Private Sub FileSystemTreeView_ContextMenuOpening(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Controls.ContextMenuEventArgs)
        ' Marking the event handled stops the menu from opening on an empty tree.
        If FileSystemTreeView.HasItems = False Then
            eventArgs.Handled = True
            Exit Sub
        End If

        Dim SelectedItem As TreeViewItem
        Dim contextMenu As ContextMenu
        Dim menuItem As MenuItem

        SelectedItem = CType(FileSystemTreeView.SelectedItem, TreeViewItem)

        ' Assumes the open-file entry is the first item of the NetwerkContextMenu resource.
        contextMenu = CType(Me.FindResource("NetwerkContextMenu"), ContextMenu)
        menuItem = CType(contextMenu.Items(0), MenuItem)

        ' Opening is enabled for leaves only; when isLeaf throws, for example because nothing is
        ' selected, the entry is disabled.
        Try
            If PMTVNetwerk.isLeaf(SelectedItem) = False Then
                menuItem.IsEnabled = False
            Else
                menuItem.IsEnabled = True
            End If
        Catch ex As Exception
            menuItem.IsEnabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected node's file with its associated application: the Tag holds the full path,
    ''' and Start runs only when that file exists, so folder nodes do nothing. Any error, including
    ''' a missing selection, is swallowed. Disposing the Process object releases only the component,
    ''' and the launched application keeps running.
    ''' </summary>
    Private Sub mnuOpenFileNetwerk_Click(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
        Dim strFullPath As String
        Dim clickedItem As TreeViewItem
        Try
            clickedItem = CType(FileSystemTreeView.SelectedItem, TreeViewItem)
            strFullPath = clickedItem.Tag.ToString
            If File.Exists(strFullPath) Then
                Using p As New Process()
                    p.StartInfo.FileName = strFullPath
                    p.Start()
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FileSystemTreeView_MouseDoubleClick(ByVal sender As Object, ByVal eventArgs As MouseButtonEventArgs)
        ' The open action reads only the current selection, so no sender or arguments are needed.
        mnuOpenFileNetwerk_Click(Nothing, Nothing)
    End Sub

    Private Sub FileSystemTreeView_SelectedItemChanged(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)

        ' Clearing first means a folder, a missing file or a non-node selection leaves the form
        ' empty; only an existing leaf file sets SourcePath.
        DocumentRegistration.ClearCommand.Execute(Nothing)

        Dim clickedItem As TreeViewItem

        If TypeOf FileSystemTreeView.SelectedItem Is TreeViewItem Then
            clickedItem = CType(FileSystemTreeView.SelectedItem, TreeViewItem)

            If Not PMTVNetwerk.isLeaf(clickedItem) Then Exit Sub

            If Not File.Exists(clickedItem.Tag.ToString()) Then Exit Sub

            DocumentRegistration.Document.SourcePath = clickedItem.Tag.ToString()
        End If
    End Sub

#End Region


#Region "Properties"

    ''' <summary>
    ''' The getter returns Nothing when the DataContext is not this view model. The setter detaches
    ''' Saved and DeletedFile from the old model before the swap and attaches them to the new one,
    ''' so a replaced model keeps no handlers and the new one gets exactly one subscription per
    ''' event.
    ''' </summary>
    Protected Property DocumentRegistration As DocumentRegistrationViewModel
        Get
            Return TryCast(DocumentRegistrationView.DataContext, DocumentRegistrationViewModel)
        End Get
        Set(ByVal value As DocumentRegistrationViewModel)
            If TypeOf DocumentRegistrationView.DataContext Is DocumentRegistrationViewModel Then
                RemoveHandler CType(DocumentRegistrationView.DataContext, DocumentRegistrationViewModel).Saved, AddressOf DocumentRegistration_Saved
                RemoveHandler CType(DocumentRegistrationView.DataContext, DocumentRegistrationViewModel).DeletedFile, AddressOf DocumentRegistration_DeletedFile
            End If

            DocumentRegistrationView.DataContext = value

            If TypeOf DocumentRegistrationView.DataContext Is DocumentRegistrationViewModel Then
                AddHandler CType(DocumentRegistrationView.DataContext, DocumentRegistrationViewModel).Saved, AddressOf DocumentRegistration_Saved
                AddHandler CType(DocumentRegistrationView.DataContext, DocumentRegistrationViewModel).DeletedFile, AddressOf DocumentRegistration_DeletedFile
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning through the property wires the Saved and DeletedFile events. The source path is
    ''' read-only because only the file-tree selection sets it, and the register button runs the
    ''' model's SaveCommand, so saving is driven by the view model.
    ''' </summary>
    Private Sub InitializeDocumentRegistration()
        Dim context As BRANODEX.ModelRegistratie.Entities = BRANODEX.ModelRegistratie.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)
        DocumentRegistration = New DocumentRegistrationViewModel(context)
        DocumentRegistration.Document.IsSourcePathReadOnly = True
        DocumentRegistration.RecordFile.IsRequired = True
        cmdRegisterButton.Command = DocumentRegistration.SaveCommand
    End Sub

    ''' <summary>
    ''' After the model deletes a file, the tree node found by its SourcePath is removed from its
    ''' parent item, or from the TreeView itself when it is a top-level node; when no node matches,
    ''' nothing happens.
    ''' </summary>
    Private Sub DocumentRegistration_DeletedFile(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Dim item As TreeViewItem = PMTVNetwerk.GetNodeByName(DocumentRegistration.Document.SourcePath)

        If item IsNot Nothing Then
            If TypeOf item.Parent Is TreeViewItem Then
                TryCast(item.Parent, TreeViewItem).Items.Remove(item)
            ElseIf TypeOf item.Parent Is TreeView Then
                TryCast(item.Parent, TreeView).Items.Remove(item)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A saved document with an Id is reported, reloaded by that Id and appended to the overview; a
    ''' save that leaves no Id clears the form instead.
    ''' </summary>
    Private Sub DocumentRegistration_Saved(ByVal sender As Object, ByVal eventargs As EventArgs)
        If DocumentRegistration.Document.Id.HasValue Then
            PMmisc.msgBoxInfo(String.Format("Document is gegenereerd, opgeslagen en geregistreerd! Het documentnummer = '{0}'.", DocumentRegistration.Document.Id.Value), MessageBoxButton.OK, Me)
            DocumentRegistration.Document.LoadCommand.Execute(DocumentRegistration.Document.Id.Value)
            AddRecordToListView(DocumentRegistration.Document.Id.Value)
        Else
            DocumentRegistration.ClearCommand.Execute(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds one query from the SELECT and FROM parts plus the id; for id 42 it ends in "AND
    ''' tblDocs.Doc_id= 42". Each column of PMdtOverzicht is copied by name, so the query row must
    ''' contain all of them, otherwise the indexer throws, the error is swallowed and no row is
    ''' added.
    ''' </summary>
    Private Sub AddRecordToListView(ByVal DocumentID As Integer)
        Try
            Dim strSQL As String = priv_strSQLSELECT & priv_strSQLFROM & " AND tblDocs.Doc_id= " & DocumentID & ""
            Dim drNewItem As DataRow = DatabaseHelper.GetRecord(strSQL)
            Dim drMyNewRow As DataRow
            If Not drNewItem Is Nothing Then
                drMyNewRow = PMdtOverzicht.NewRow()
                For Each dcolumn As DataColumn In PMdtOverzicht.Columns
                    Dim sColname As String = dcolumn.ColumnName
                    drMyNewRow(sColname & "") = drNewItem(sColname & "")
                Next
                PMdtOverzicht.Rows.Add(drMyNewRow)
                ' AcceptChanges marks the new row unchanged so the table holds no pending
                ' additions.
                PMdtOverzicht.AcceptChanges()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Select("ID=42") returns every matching row. Delete marks each one, and AcceptChanges then
    ''' removes them from the table; an empty result changes nothing.
    ''' </summary>
    Private Sub DeleteRecordFromListView(ByVal DocumentID As Integer)
        Dim row As System.Data.DataRow
        Dim rowArray() As DataRow = PMdtOverzicht.Select("ID=" & DocumentID & "")
        Try
            For Each row In rowArray
                row.Delete()
            Next
            PMdtOverzicht.AcceptChanges()
        Catch ex As Exception
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Returns True only when the top-level folder list was obtained; a folder that fails on its
    ''' own is skipped. Each node stores its MAPIFolder as Data, and hasChildren comes from
    ''' Folders.Count, so the tree can show an expander before subfolders are loaded. On failure the
    ''' cursor is reset, an error is shown and the result stays False.
    ''' </summary>
    Private Function VulOutlookFolders() As Boolean
        VulOutlookFolders = False
        Try
            Dim mapiFolders As Microsoft.Office.Interop.Outlook.MAPIFolder() = PMmail.GetTopMailFolders()

            Dim nodedata As BRANODEX.TreeViewData.NodeData = Nothing
            ' The helper is rebuilt on every call, with no node data for the root.
            PMtvMailBox = New BRANODEX.TreeViewData(EmailTreeView, nodedata)
            For Each iMapiFolder As Microsoft.Office.Interop.Outlook.MAPIFolder In mapiFolders
                Try
                    nodedata = New BRANODEX.TreeViewData.NodeData
                    nodedata.Text = iMapiFolder.Name
                    nodedata.Data = iMapiFolder
                    Dim hasChildren As Boolean = False
                    If iMapiFolder.Folders.Count > 0 Then
                        hasChildren = True
                    End If
                    PMtvMailBox.Add(Nothing, nodedata, BRANODEX.TreeViewData.ImageStyles.PointedOrange, hasChildren, "")
                Catch ex As Exception
                    ' do nothing
                End Try
            Next iMapiFolder
            VulOutlookFolders = True
        Catch ex As Exception
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het ophalen van MS Outlook maildata! U hebt waarschijnlijk geen verbinding met MS Exchange Server." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Function

    Private Sub EmailTreeView_ScrollChanged(ByVal sender As Object, ByVal eventArgs As ScrollChangedEventArgs)
        EMailScrollViewer = TryCast(eventArgs.OriginalSource, ScrollViewer)
    End Sub

    ''' <summary>
    ''' Each click rebuilds the children of the clicked folder from PMmail.GetSubFolders. Existing
    ''' children are cleared first, so repeated clicks do not duplicate nodes. Subfolders get the
    ''' green icon and top-level folders the orange one. Errors are swallowed, and the cursor is
    ''' reset after both Try blocks.
    ''' </summary>
    Private Sub EmailTreeView_PreviewMouseLeftButtonDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
        Dim ParentNode As TreeViewItem
        Dim mapiRoot As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim mapiFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim mapiFoldersCol As IEnumerable(Of Microsoft.Office.Interop.Outlook.MAPIFolder)
        Dim nodedata As BRANODEX.TreeViewData.NodeData
        Dim strSourceName As String

        If EmailTreeView.Items.Count = 0 Then Exit Sub

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Try
            ParentNode = PMtvMailBox.GetTreeViewItem(EmailTreeView, eventArgs.GetPosition(EmailTreeView))
            ' The Tag holds the MAPIFolder that was stored as node Data when the node was added.
            mapiRoot = CType(ParentNode.Tag, Microsoft.Office.Interop.Outlook.MAPIFolder)

            If ParentNode Is Nothing Then Exit Sub

            strSourceName = ParentNode.Header.ToString
            strSourceName = ParentNode.Tag.ToString


            ' -- b. Vul sub folders
            Try
                mapiFoldersCol = PMmail.GetSubFolders(mapiRoot)
                nodedata = Nothing

                ' -- b.1.2 Delete all previous sub folders of folder already in treeview
                ParentNode.Items.Clear()

                For Each mapiFolder In mapiFoldersCol
                    nodedata = New BRANODEX.TreeViewData.NodeData
                    nodedata.Text = mapiFolder.Name
                    nodedata.Data = mapiFolder
                    Dim hasChildren As Boolean = False
                    If mapiFolder.Folders.Count > 0 Then
                        hasChildren = True
                    End If
                    PMtvMailBox.Add(ParentNode, nodedata, BRANODEX.TreeViewData.ImageStyles.PointedGreen, hasChildren, "")
                Next mapiFolder

            Catch ex As Exception
                ' do nothing
            End Try
        Catch ex As Exception
        End Try
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors the file tree's right-click handling and writes to the same shared fields.
    ''' </summary>
    Private Sub EmailTreeView_PreviewMouseRightButtonDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
        If EmailTreeView.Items.Count = 0 Then Exit Sub

        PMtvMailBox.RightButtonDown(eventArgs)
        If PMtvMailBox.RightClickedItem Is Nothing = False Then
            RightClickedItem = PMtvMailBox.RightClickedItem
            RightClickedItem.IsSelected = True
            RightButtonClickedAt = PMtvMailBox.RightButtonClickedAt
        End If
    End Sub

    ''' <summary>
    ''' Loads the mails of the selected folder into lvwMails. Version 11 or higher binds an
    ''' EMailTable from PMmail.MailData, sorted newest first on TimeStamp, through DataContext;
    ''' older versions set a MailItem list as ItemsSource. The same version test decides how a
    ''' failure clears the list. The sender and arguments are not read, so the refresh button can
    ''' call this with Nothing.
    ''' </summary>
    Private Sub EmailTreeView_SelectedItemChanged(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedPropertyChangedEventArgs(Of Object))
        If EmailTreeView.Items.Count = 0 Then Exit Sub

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim selectedTreeViewNode As TreeViewItem
        Dim EnterpriseFolder As Microsoft.Office.Interop.Outlook.MAPIFolder

        Dim strSourceName As String
        Dim strMapiFolderID As String

        Try

            selectedTreeViewNode = CType(EmailTreeView.SelectedItem, TreeViewItem)
            EnterpriseFolder = CType(selectedTreeViewNode.Tag, Microsoft.Office.Interop.Outlook.MAPIFolder)

            If selectedTreeViewNode Is Nothing Then Exit Sub

            ' -- Vul mail inhoud
            ' -- Toon message bij opstarten tabblad, want de zoekopdracht kan,
            ' -- afhankelijk van polling in netwerk, deze applicatie enkele minuten op slot zetten.
            frm.txtProcedureInfo.Text = "De applicatie zoekt e-mails in geselecteerde Outlook-folder"
            frm.txtMsg.Text = "Ophalen van post - een ogenblik geduld s.v.p."
            frm.Show()
            ' Pumping events lets the busy form paint before the possibly long fetch blocks the UI
            ' thread.
            PMmisc.DoEvents()

            strSourceName = selectedTreeViewNode.Header.ToString
            ' -- Voor MAPI verwacht PMdtMailBox de OUTLOOK entryID
            strMapiFolderID = selectedTreeViewNode.Tag.ToString

            Try
                If PMmisc.GetOfficeVersion(BRANODEX.Miscelaneous.OfficeComponents.Outlook) >= 11 Then
                    PMdtMailBox = New BRANODEX.EMailTable()
                    PMdtMailBox = PMmail.MailData(EnterpriseFolder)

                    PMdtMailBox.DefaultView.Sort = "TimeStamp DESC"
                    lvwMails.DataContext = PMdtMailBox.DefaultView
                Else
                    mailitems = PMmail.GetMailItems(EnterpriseFolder).ToList()
                    lvwMails.ItemsSource = mailitems
                End If

                PMmisc.DoEvents()

                ' Counted after pumping events so the binding has produced its items; 1 gives the
                ' singular text, while 0 or 5 give "0 emails" or "5 emails".
                Dim iMailBoxItemCount As Integer = lvwMails.Items.Count
                If iMailBoxItemCount = 1 Then
                    lblAantalMails.Text = "1 email in gekozen mailbox"
                Else
                    lblAantalMails.Text = iMailBoxItemCount.ToString & " emails in gekozen mailbox"
                End If

            Catch ex As Exception
                If PMmisc.GetOfficeVersion(BRANODEX.Miscelaneous.OfficeComponents.Outlook) >= 11 Then
                    lvwMails.DataContext = Nothing
                Else
                    lvwMails.ItemsSource = Nothing
                End If
                ' "-" shows that the count is unknown after a failed fetch.
                lblAantalMails.Text = "-"
                frm.Hide()
                PMmisc.msgBoxError("Fout bij het ophalen van e-mails uit de geselecteerde Outlook-folder!" & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        Catch ex As Exception
        End Try

        frm.Hide()
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub cmdVerversenMailBox_Click(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
        ' -- Onderdruk SelectedIndexChanged om bij vernieuwen van listview geen email
        ' -- te openen, wat minstens erg traag is.
        RemoveHandler lvwMails.SelectionChanged, AddressOf Me.lvwMails_SelectionChanged
        ' Clearing the selection while the handler is detached keeps the reload from acting on an
        ' item of the list being replaced.
        lvwMails.SelectedIndex = -1
        PMmisc.DoEvents()

        ' -- Toon message bij opstarten tabblad, want de zoekopdracht kan,
        ' -- afhankelijk van polling in netwerk, deze applicatie enkele minuten op slot zetten.
        EmailTreeView_SelectedItemChanged(Nothing, Nothing)

        ' -- Activeer terug SelectedIndexChanged
        AddHandler lvwMails.SelectionChanged, AddressOf Me.lvwMails_SelectionChanged
    End Sub

    Private Sub mnuRegistreerMail_MouseLeftButtonUp(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
    End Sub

    Private Sub mnuRegistreerMail_Click(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
        ' Registration needs a selected mail; without one the menu does nothing.
        If lvwMails.SelectedItem Is Nothing = False Then
            RegistreerMail()
        End If
    End Sub


    ''' <summary>
    ''' Called from a mouse event, it first selects the row under the pointer so registration uses
    ''' the clicked mail and not an older selection; a click on empty space exits. Called without
    ''' event arguments, it registers the current selection.
    ''' </summary>
    Private Sub icoMailRegistreren_MouseLeftButtonUp(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
        If eventArgs Is Nothing = False Then
            Dim clickedItem As ListViewItem = PMmisc.GetListViewItem(lvwMails, eventArgs.GetPosition(lvwMails))
            If clickedItem Is Nothing Then Exit Sub
            lvwMails.SelectedItem = clickedItem.DataContext
        End If
        RegistreerMail()
    End Sub

    ''' <summary>
    ''' Resolves the selected MailItem (through EntryID for version 11 or higher, directly
    ''' otherwise), works out relation and contact person from the addresses, and saves the mail to
    ''' a temporary file. It then opens frmRegistratieControl modally, prefilled for post in or post
    ''' out, and finally reports the new document id and appends it to the overview. The
    ''' registration extension is switched off for the dialog when it is enabled but not
    ''' authenticated, and switched back on afterwards, on the error path too.
    ''' </summary>
    Private Sub RegistreerMail()
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim digirecordIsEnabled As Boolean = False
        Try
            Dim email As Microsoft.Office.Interop.Outlook.MailItem
            If PMmisc.GetOfficeVersion(BRANODEX.Miscelaneous.OfficeComponents.Outlook) >= 11 Then
                Dim strEntryID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMails), "EntryID").ToString
                Dim Org As New BRANODEX.Organizer
                email = Org.GetEMailItem(strEntryID)
            Else
                email = CType(lvwMails.SelectedItem, Microsoft.Office.Interop.Outlook.MailItem)
            End If

            Dim relatiegegevens As New BRANODEX.CompositeControls.RegistratieViewModel
            Dim currentUserSmtpAddress As String = relatiegegevens.CurrentUserSmtpAddress(email)
            Dim senderSmtpAddress As String = relatiegegevens.SenderSmtpAddress(email)
            Dim recipientSmtpAddresses As List(Of String) = relatiegegevens.RecipientSmtpAddresses(email)



            ' Defaults: 0 means no relation or contact person, and IsIn True treats the mail as
            ' incoming unless the dialog says otherwise.
            Dim lngRelationId As Integer = 0
            Dim lngCPId As Integer = 0
            Dim IsIn As Boolean = True

            Dim preSelectEmailRegistratie As New BRANODEX.CompositeControls.PreSelectEmailRegistratie(currentUserSmtpAddress, senderSmtpAddress, recipientSmtpAddresses, True)

            ' Exactly one matching contact is used without asking, and a PersoonID of 0 keeps only
            ' the relation. Several matches open the chooser; cancelling it keeps the defaults. No
            ' matches, or no list, also keep the defaults.
            If Not preSelectEmailRegistratie.Contactpersonen Is Nothing AndAlso preSelectEmailRegistratie.Contactpersonen.Count = 1 Then
                lngRelationId = preSelectEmailRegistratie.Contactpersonen.First().RelatieID
                If preSelectEmailRegistratie.Contactpersonen.First().PersoonID <> 0 Then
                    lngCPId = preSelectEmailRegistratie.Contactpersonen.First().PersoonID
                End If
            ElseIf Not preSelectEmailRegistratie.Contactpersonen Is Nothing AndAlso preSelectEmailRegistratie.Contactpersonen.Count > 1 Then
                If preSelectEmailRegistratie.ShowDialog() Then
                    lngRelationId = preSelectEmailRegistratie.Contactpersoon.Relatie.ID

                    If Not preSelectEmailRegistratie.Contactpersoon.Persoon Is Nothing Then
                        lngCPId = preSelectEmailRegistratie.Contactpersoon.PersoonID
                    End If

                    IsIn = preSelectEmailRegistratie.IsPostIn

                End If
            End If


            Dim psFilename As String
            ' The temporary file path also gives the default subject: its file name without
            ' extension.
            psFilename = relatiegegevens.SaveMailToTempFile(email)

            ' Remembers the state before the dialog; the later re-enable checks compare against
            ' it.
            digirecordIsEnabled = BRANODEX.File.DigiRecord.DigiRecordAccess.IsRegistrationEnabled()

            ' Disable extension temporarily.
            If (digirecordIsEnabled AndAlso Not BRANODEX.File.DigiRecord.DigiRecordAccess.IsAuthenticated()) Then
                ConfigService.Current.UserSettings.DisableDigiRecord()
            End If


            ' BESTAND GENEREREN EN OPSLAAN IN DOSSIERMAP VAN BEPAALDE RELATIE
            Dim frmRegistratieControl As New BRANODEX.File.DocMaker.frmRegistratieControl With {
                           .pub_iDoorgegevenRelatieID = lngRelationId,
                           .pub_bIsRelationReadOnly = False,
                           .pub_iDoorgegevenCPID = lngCPId,
                           .pub_sDoorgegevenBestandspad = psFilename,
                           .pub_bNieuwBestandStaatAlInDossierJN = False,
                           .pub_sDoorgegevenOnderwerp = System.IO.Path.GetFileNameWithoutExtension(psFilename),
                           .pub_bIsSourceEmailJN = True
                       }

            ' Matches the main form's rule that a record file is required.
            frmRegistratieControl.DocumentRegistration.RecordFile.IsRequired = True

            ' Only one direction flag is set; both the incoming and the outgoing fields are filled
            ' below, whichever direction was chosen.
            If IsIn Then
                frmRegistratieControl.pub_bIsPostInJN = True
            Else
                frmRegistratieControl.pub_bIsPostUitJN = True
            End If

            frmRegistratieControl.pub_dPostInOntvangenDatum = email.ReceivedTime

            ' AFZENDER OPHALEN
            frmRegistratieControl.pub_iPostInAfzenderRelatieID = lngRelationId

            ' email adres van ontvanger
            Dim strEmailPersoneelOntvanger As String = ""

            ' Only the first recipient is used to find the receiving staff member.
            If recipientSmtpAddresses.Count > 0 AndAlso recipientSmtpAddresses(0).ToString <> "" Then
                strEmailPersoneelOntvanger = recipientSmtpAddresses(0).ToString
            End If

            ' persoon id die email ontvangen heeft
            Dim lngPersoonIDOntvanger As Integer = 0
            ' Single quotes are doubled so the address stays inside the SQL string literal. The
            ' address must equal one of the three e-mail columns.
            Dim strEmailZoekOntvanger As String = Replace(strEmailPersoneelOntvanger, "'", "''")

            Try
                ' The address must equal one of the three e-mail columns; any failure of the
                ' lookup or of the conversion to Integer leaves the id at 0.
                If strEmailZoekOntvanger <> "" Then lngPersoonIDOntvanger = CType(DatabaseHelper.GetValue("PersoonID", "tblPersoneelEigen", "[E-mailadres] = '" & strEmailZoekOntvanger & "' OR EmailPrive = '" & strEmailZoekOntvanger & "' OR EmailZakelijk = '" & strEmailZoekOntvanger & "'"), Integer)
            Catch ex As Exception
            End Try
            ' When no staff member matches, the current user's PersoonID is the receiver.
            If lngPersoonIDOntvanger <> 0 Then
                frmRegistratieControl.pub_iPostInOntvangerPersoneelID = lngPersoonIDOntvanger
            Else
                frmRegistratieControl.pub_iPostInOntvangerPersoneelID = App.PersoonID
            End If

            ' REGISTREER PERSOON IN DOCUMENTREGISTRATIE EN NOTIFICEER IN OVERZICHT
            ' ------------------------------------------
            Dim strEmailPersoonAfzender As String = ""
            ' The sender is looked up among the own staff for the outgoing sender; 0 when it is
            ' not a staff address.
            strEmailPersoonAfzender = senderSmtpAddress
            Dim strEmailZoekAfzender As String = Replace(strEmailPersoonAfzender, "'", "''")

            Dim lngPersoonID As Integer
            lngPersoonID = 0
            Try
                If strEmailZoekAfzender <> "" Then lngPersoonID = CType(DatabaseHelper.GetValue("PersoonID", "tblPersoneelEigen", "[E-mailadres] = '" & strEmailZoekAfzender & "' OR EmailPrive = '" & strEmailZoekAfzender & "' OR EmailZakelijk = '" & strEmailZoekAfzender & "'"), Integer)
            Catch ex As Exception
            End Try
            frmRegistratieControl.pub_iPostUitAfzenderPersoonID = lngPersoonID

            ' Ontvangen relatie
            frmRegistratieControl.pub_iPostUitOntvangerRelatieID = lngRelationId
            frmRegistratieControl.pub_iPostUitOntvangerCPID = lngCPId

            ' Verzenddatum van het bericht
            frmRegistratieControl.pub_dPostUitVerzendDatum = email.SentOn

            ' Modal: the code below runs only after the registration dialog closes.
            frmRegistratieControl.ShowDialog()


            ' Re-enable extension after registration.
            If (digirecordIsEnabled AndAlso Not BRANODEX.File.DigiRecord.DigiRecordAccess.IsRegistrationEnabled()) Then
                ConfigService.Current.UserSettings.EnableDigiRecord()
            End If

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            Dim intDocid As Integer = 0
            Try
                ' Read inside Try; only an id above 0 counts as a created document, and anything
                ' else, including a failed read, shows no message.
                intDocid = frmRegistratieControl.pub_iNieuweDocID
            Catch ex As Exception
            End Try
            If intDocid > 0 Then
                PMmisc.msgBoxInfo(String.Format("Document is gegenereerd, opgeslagen en geregistreerd! Het documentnummer = '{0}'.", intDocid), MessageBoxButton.OK, Me)
                AddRecordToListView(intDocid)
            End If

        Catch ex As Exception
            ' The same restoration on the error path, so an exception after disabling does not
            ' leave the extension off.
            If (digirecordIsEnabled AndAlso Not BRANODEX.File.DigiRecord.DigiRecordAccess.IsRegistrationEnabled()) Then
                ConfigService.Current.UserSettings.EnableDigiRecord()
            End If
            LoggingService.Current.Log(ex)
            ' The exception is logged and then shown with its full text.
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het aanroepen van de geselecteerde email in Outlook!", ex.ToString, Nothing)
        End Try
    End Sub

#Region "List of mails in focus folder"
    Private Sub lvwMails_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Walks up from the clicked element through its visual parents; the mail opens only when a
    ''' ListViewItem is among them, so double-clicks on headers or empty space are ignored.
    ''' </summary>
    Private Sub lvwMails_MouseDoubleClick(ByVal sender As Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
        If lvwMails.Items.Count <> 0 Then
            Dim child As DependencyObject = TryCast(eventArgs.OriginalSource, DependencyObject)

            'Walk up the tree to find the parent ListViewItem
            While child IsNot Nothing
                Dim listViewItem As ListViewItem = TryCast(child, ListViewItem)
                If listViewItem IsNot Nothing Then
                    mnuOpenMailInViewer_Click(Nothing, Nothing)
                    Exit While
                End If
                child = VisualTreeHelper.GetParent(child)
            End While
        End If
    End Sub

    Private Sub lvwMails_ContextMenuOpening(ByVal sender As Object, ByVal eventArgs As System.Windows.Controls.ContextMenuEventArgs)
        ' Marking the event handled stops the context menu from opening on an empty list.
        If lvwMails.HasItems = False Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Uses the same version-dependent lookup as RegistreerMail, then Display opens the mail in
    ''' Outlook's own window; errors are swallowed.
    ''' </summary>
    Private Sub mnuOpenMailInViewer_Click(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
        Try
            ' -- Zonder selectie geen email openen
            If lvwMails.SelectedItem Is Nothing Then Exit Sub

            Dim email As Microsoft.Office.Interop.Outlook.MailItem

            If PMmisc.GetOfficeVersion(BRANODEX.Miscelaneous.OfficeComponents.Outlook) >= 11 Then
                Dim strEntryID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMails), "EntryID").ToString
                Dim Org As New BRANODEX.Organizer
                email = Org.GetEMailItem(strEntryID)
            Else
                email = CType(lvwMails.SelectedItem, Microsoft.Office.Interop.Outlook.MailItem)
            End If
            email.Display()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Toggles"

    ''' <summary>
    ''' All-dossiers mode blanks the search code, company name and root folder, disables the
    ''' relation picker, enables the search button, and empties both the table and the list before
    ''' recounting.
    ''' </summary>
    Private Sub optAlleDossiers_Click(ByVal sender As Object, ByVal eventArgs As RoutedEventArgs)
        priv_sZoekcodeOngeregistreerdeBestanden = ""
        priv_sBedrijfsNaamOngeregistreerdeBestanden = ""
        priv_sRootFolderOngeregistreerdeBestanden = ""

        cmdZoekRelatieKoppelenAanTab4.IsEnabled = False

        cmdZoekenTab4OngeregistreerdeBestanden.IsEnabled = True

        txtAantalOngeregistreerdeBestanden.Text = "-"

        virtualPMdtOngeregistreerdeBestanden.Clear()
        lvwOngeregistreerdeBestanden.DataContext = Nothing
        Me.CountSelectedRecords()
    End Sub

    ''' <summary>
    ''' Single-dossier mode reverses which buttons are enabled and empties the results, but unlike
    ''' the all-dossiers toggle it keeps the earlier search state.
    ''' </summary>
    Private Sub optEnkelDossier_Click(ByVal sender As Object, ByVal eventArgs As RoutedEventArgs)
        cmdZoekRelatieKoppelenAanTab4.IsEnabled = True

        cmdZoekenTab4OngeregistreerdeBestanden.IsEnabled = False

        txtAantalOngeregistreerdeBestanden.Text = "-"

        virtualPMdtOngeregistreerdeBestanden.Clear()
        lvwOngeregistreerdeBestanden.DataContext = Nothing
        Me.CountSelectedRecords()
    End Sub


#End Region

End Class
