' Shows one person's children in a grid, lets the user add, remove and edit them, and writes the
' changes to tblKinderen. The children are loaded into a DataTable that the grid edits through its
' sorted DefaultView. The table's pending row states decide what the save routine updates, inserts
' or deletes, and whether the save and cancel buttons are enabled. After a save, the person's
' child count in tblPersoneelEigen is refreshed. Closing the window checks for real changes first
' and can offer to save them, and an unsaved failure keeps the window open.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Configuration

Partial Public Class ChildCardWindow
    Inherits Window

    ''' <summary>
    ''' Database access shared by loading and saving; its ErrorCount is checked after each write to
    ''' detect a failure.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private PMmisc As New Miscelaneous
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing
    ''' <summary>
    ''' Person whose children are loaded, inserted and counted; it must hold the right ID before the
    ''' content renders, because loading starts then.
    ''' </summary>
    Public pub_iPersoonID As Integer = 0
    ''' <summary>
    ''' Working copy of the children; its row states (Added, Modified, Deleted) are the only record
    ''' of what still has to be written.
    ''' </summary>
    Private PMdtKinderen As DataTable
    ''' <summary>
    ''' ID of the row last chosen for removal; 0 means the row has never been stored in the
    ''' database.
    ''' </summary>
    Private pub_iKindID As Integer = 0

    Public Sub New()
        '
        InitializeComponent()
        ' The connection comes from the current configuration when the window is built, so it
        ' exists before any load or save runs.
        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        '
    End Sub
    ''' <summary>
    ''' Loading waits until the window has rendered and the cursor has been reset, so the user sees
    ''' the window before the query runs.
    ''' </summary>
    Private Sub frmKinderen_ContentRendered(sender As Object, e As EventArgs)
        '
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        '
        '   Laat DB-gegevens zien
        '
        GetKindGegevens()
        '
    End Sub
    ''' <summary>
    ''' Rebuilds the table from the database and rebinds the grid, discarding any unsaved edits.
    ''' </summary>
    Private Sub GetKindGegevens()
        '
        Dim strQuery As String =
        " SELECT 0 AS ID, 0 AS PersoonID, 'False' AS GeslachtKind, '' AS RoepnaamKind, 0 AS VoorvoegselKindID, " &
        "'' AS VoorlettersKind, '' AS TussenvoegselsKind, '' AS AchternaamKind, 0 AS AchtervoegselKindID, " &
        "'' AS BSNKind, 'X' AS TempID, NULL AS GeboortedatumKind, NULL AS DatumOverlijdenKind " &
        "UNION SELECT " &
        "ID, PersoonID, GeslachtKind, RoepnaamKind, VoorvoegselKindID, VoorlettersKind, TussenvoegselsKind, AchternaamKind, " &
        "AchtervoegselKindID, BSNKind, '-' AS TempID, GeboortedatumKind, DatumOverlijdenKind " &
        "FROM tblKinderen WHERE persoonID=" & pub_iPersoonID &
        " ORDER BY GeboortedatumKind DESC"
        '
        PMdtKinderen = New DataTable
        ' The first SELECT of the UNION adds one literal row whose TempID is "X"; every real row
        ' carries "-". The literal row is removed again below.
        PMdb.GetData(strQuery, PMdtKinderen)
        '
        PMdtKinderen.DefaultView.Sort = "GeboortedatumKind DESC"
        ' The grid binds to the sorted view, not the table, so the newest birth date shows first.
        dgKinderen.DataContext = PMdtKinderen.DefaultView
        '
        For Each row As DataRow In PMdtKinderen.Rows
            ' Only the placeholder carries TempID "X". Database rows carry "-" and new rows carry
            ' a generated unique key.
            If row.Item("TempID").ToString = "X" Then
                ' Delete only marks the unchanged placeholder row as deleted; the AcceptChanges
                ' that follows removes it for good.
                row.Delete()
                Exit For
            End If
        Next
        ' Accepting here leaves the table with no pending changes, and the RowChanged handler is
        ' attached only afterwards, so loading does not enable the save buttons.
        PMdtKinderen.AcceptChanges()
        '
        AddHandler PMdtKinderen.RowChanged, AddressOf Row_Changed
        '
    End Sub
    ''' <summary>
    ''' Adds a blank child row to the grid only; it reaches the database when a save finds it in the
    ''' Added state.
    ''' </summary>
    Private Sub grdNieuwKind_MouseLeftButtonUp(sender As Object, e As Input.MouseButtonEventArgs)
        '
        Try
            Dim row As DataRow = PMdtKinderen.NewRow()
            ' ID 0 marks a row the database has not stored yet; the delete handler relies on this
            ' to choose its path.
            row.Item("ID") = "0"
            ' A fresh GUID gives the unsaved row a unique key, so it can be found again by TempID
            ' while its ID is still 0.
            row.Item("TempID") = Guid.NewGuid().ToString()          '   tijdelijke key
            row.Item("GeboortedatumKind") = DateTime.Today.ToShortDateString
            row.Item("RoepnaamKind") = ""
            row.Item("VoorvoegselKindID") = DBNull.Value
            row.Item("VoorlettersKind") = ""
            row.Item("TussenvoegselsKind") = ""
            row.Item("AchternaamKind") = ""
            row.Item("AchtervoegselKindID") = DBNull.Value
            row.Item("BSNKind") = ""
            row.Item("GeslachtKind") = 0
            ' Adding the row raises RowChanged, and the handler then enables the save and cancel
            ' buttons.
            PMdtKinderen.Rows.Add(row)
            '
            PMdtKinderen.DefaultView.Sort = "GeboortedatumKind DESC"
            dgKinderen.DataContext = PMdtKinderen.DefaultView
            ' Selects the first row of the re-sorted view. Any failure while adding is ignored and
            ' no row is added.
            dgKinderen.SelectedIndex = 0
            '
        Catch ex As Exception
            '
        End Try
        '
    End Sub
    ''' <summary>
    ''' Removes the selected child. If no row is selected, reading its ID throws and the exception
    ''' is ignored.
    ''' </summary>
    Private Sub grdVerwijderenKind_MouseLeftButtonUp(sender As Object, e As Input.MouseButtonEventArgs)
        '
        Try
            '
            Dim myRow As DataRowView = dgKinderen.SelectedItem
            ' The ID text is converted to Integer, so a stored child yields its database ID and a
            ' new one yields 0.
            pub_iKindID = myRow.Item("ID").ToString
            '
            If pub_iKindID <> 0 Then
                '
                '   Het record bestaat in de DB (en een Id. Verwijder het dan uit de DB
                '
                For Each row As DataRow In PMdtKinderen.Select("ID=" & pub_iKindID & "")
                    ' The stored row stays pending until the next save deletes it from the
                    ' database. Delete raises RowDeleted, not RowChanged, so the handler is called
                    ' directly to enable the buttons.
                    row.Delete()
                Next
                '
                Row_Changed(Nothing, Nothing)
                '
            Else
                '
                '   Het is een ID = nul. Verwijder hem alleen uit het rooster
                '
                Dim sTempId As String = myRow.Item("TempID").ToString
                ' Deleting a row still in the Added state drops it from the table at once, leaving
                ' no deletion to save.
                For Each row As DataRow In PMdtKinderen.Select("TempID='" & sTempId & "'")
                    row.Delete()
                Next
                ' Saving here also writes every other edit that is still pending, not only this
                ' removal.
                OpslaanInDB_Kinderen()
                ' A failed save leaves its changes pending; keep them and the buttons as they are.
                If PMdtKinderen.GetChanges() IsNot Nothing Then Exit Sub
                '
                PMdtKinderen.AcceptChanges()
                ' The buttons are disabled only after a save that left no changes pending.
                cmdOpslaan.IsEnabled = False
                cmdOpslaanEnSluiten.IsEnabled = False
                cmdHerstellen.IsEnabled = False
                cmdAnnuleren.IsEnabled = False
                '
            End If
            '
        Catch ex As Exception
            '   
        End Try
        '
    End Sub
    ''' <summary>
    ''' Only enables the buttons; disabling is left to save, restore and successful removal.
    ''' </summary>
    Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)
        '
        Try
            ' GetChanges returns Nothing when no row is Added, Modified or Deleted, so a change
            ' that was undone later keeps the buttons enabled.
            If PMdtKinderen.GetChanges() IsNot Nothing Then
                '
                cmdOpslaan.IsEnabled = True
                cmdOpslaanEnSluiten.IsEnabled = True
                cmdHerstellen.IsEnabled = True
                cmdAnnuleren.IsEnabled = True
                '
            End If
            '
        Catch ex As Exception
            '
        End Try
        '
    End Sub
    ''' <summary>
    ''' Returns False only when the user chose to save and that save left changes pending. Every
    ''' other path returns True and lets the caller go on.
    ''' </summary>
    Private Function CheckWijzigingenJN() As Boolean
        '
        '   Controleer op wijzigingen. Zo ja, vraag of er moet worden opgeslagen
        '
        Dim amount As Boolean = False
        '
        Try
            '
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            '
            Dim dtChanges As DataTable = PMdtKinderen?.GetChanges()
            '
            If dtChanges IsNot Nothing Then
                '
                For Each row As DataRow In dtChanges.Rows
                    ' A Modified row counts only if some column really differs from its original
                    ' value. For example, retyping a name unchanged leaves the row Modified, but
                    ' no prompt is shown.
                    If row.RowState = DataRowState.Modified Then
                        For Each column As System.Data.DataColumn In dtChanges.Columns
                            ' Equals compares the boxed values, so DBNull against DBNull counts as
                            ' equal.
                            If row(column, DataRowVersion.Original).Equals(row(column, DataRowVersion.Current)) = False Then
                                amount = True     '   er zijn (correcte) wijzigingen aangebracht
                                Exit For
                            End If
                        Next
                        ' A modified row has been fully judged here, so the Added/Deleted test
                        ' below is skipped for it.
                        Continue For
                    End If

                    ' Any added or deleted row is a real change, and the search stops at the first
                    ' one.
                    If row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Deleted Then
                        amount = True
                        Exit For
                    End If
                Next
                '
            End If
            '
            If amount = True Then
                '
                If PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in de huidige kinderkaart, maar deze (nog) niet in de database vastgelegd." &
                Environment.NewLine & Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?",
                MessageBoxButton.YesNo, Me) = Forms.DialogResult.Yes Then
                    ' Answering No lets the window close; a failed save leaves its changes
                    ' pending and keeps the window open.
                    OpslaanInDB_Kinderen()
                    ' Changes still pending mean the save failed; returning False makes the
                    ' Closing handler cancel the close.
                    If PMdtKinderen.GetChanges() IsNot Nothing Then Return False
                End If
            End If
            '
        Finally
            '
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            '
        End Try
        ' Reached when there were no real changes, when the user answered No, or when the save
        ' succeeded.
        Return True
    End Function
    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)
        '
        OpslaanInDB_Kinderen()
        ' Close raises Closing, so if the save failed the user is asked about the pending changes
        ' again.
        Me.Close()
        '
    End Sub
    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)
        '
        OpslaanInDB_Kinderen()
        '
    End Sub
    ''' <summary>
    ''' Writes each pending row in turn and stops at the first database error. With no pending
    ''' changes it returns before the child count is updated.
    ''' </summary>
    Private Sub OpslaanInDB_Kinderen()
        '
        Try
            '
            '   Controleer of de datatable is gewijzigd. Wegschrijven naar de DB
            '
            Dim PMiCount As Integer
            '
            If PMdtKinderen IsNot Nothing Then
                '
                If PMdtKinderen.GetChanges() Is Nothing Then Exit Sub
                '
                For Each row As DataRow In PMdtKinderen.Select("", "", DataViewRowState.ModifiedCurrent Or DataViewRowState.Added Or DataViewRowState.Deleted)
                    '
                    '   Update bestaande eigenschappen van kind
                    '
                    If row.RowState = DataRowState.Modified Then
                        '
                        Dim iID As Integer = row("ID")
                        ' The row is updated by its database ID; the Select above returns an
                        ' array, so changing row states inside this loop does not disturb it.
                        Dim myPrimaryKey As New Hashtable
                        myPrimaryKey.Add("ID", iID)
                        Dim myKinderData As New Hashtable
                        '
                        '   Vul de hashtable met de te updaten gegevens
                        '
                        For Each mycolumn As DataColumn In PMdtKinderen.Columns
                            ' ID is the key and PersoonID is never changed here; TempID exists
                            ' only in the grid.
                            If mycolumn.ColumnName <> "ID" AndAlso mycolumn.ColumnName <> "PersoonID" AndAlso mycolumn.ColumnName <> "TempID" Then
                                myKinderData.Add(mycolumn.ColumnName, row(mycolumn.ColumnName & ""))
                            End If
                        Next
                        '
                        '   Update de gegevens in de DB tabel.
                        '
                        PMdb.UpdateRecords("tblKinderen", myKinderData, myPrimaryKey)
                        '
                        If (PMdb.ErrorCount > 0) Then
                            ' Only the first error text is shown to the user.
                            Dim MyErrText As String = PMdb.GetErrorText(1)
                            Me.Cursor = System.Windows.Input.Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                            "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                            "SQL Server foutmelding: " & MyErrText, "", Me)
                            ' Leaving here skips AcceptChanges and the count update. Rows inserted
                            ' earlier in this loop are already accepted; other rows written earlier
                            ' stay marked as changed.
                            Exit Sub
                        End If
                        '
                    End If
                    '
                    '   Voer een nieuwe record toe
                    '
                    If row.RowState = DataRowState.Added Then
                        '
                        Dim myKinderData As New Hashtable
                        ' Same column selection as the update, but PersoonID is added below from
                        ' the window's person.
                        For Each mycolumn As DataColumn In PMdtKinderen.Columns
                            '
                            If mycolumn.ColumnName <> "ID" AndAlso mycolumn.ColumnName <> "PersoonID" AndAlso mycolumn.ColumnName <> "TempID" Then
                                myKinderData.Add(mycolumn.ColumnName, row(mycolumn.ColumnName & ""))
                            End If
                            '
                        Next
                        ' The new row's own PersoonID is never set, so the window's person ID is
                        ' supplied here.
                        myKinderData.Add("PersoonID", pub_iPersoonID)
                        ' Voeg de record toe
                        PMdb.InsertRecord("tblKinderen", myKinderData)
                        If (PMdb.ErrorCount > 0) Then
                            Dim MyErrText As String = PMdb.GetErrorText(1)
                            Me.Cursor = System.Windows.Input.Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                            "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                            "SQL Server foutmelding: " & MyErrText, "", Me)
                            Exit Sub
                        End If
                        ' Accepting the inserted row at once makes it Unchanged, so a failure
                        ' later in this loop cannot insert it again, and the Deleted test below
                        ' does not match it.
                        row.AcceptChanges()
                    End If
                    '
                    '   Actie 3: verwijder
                    '
                    If row.RowState = DataRowState.Deleted Then
                        '
                        Dim strQuery As String = "DELETE FROM tblKinderen WHERE ID=" & CInt(row("ID", DataRowVersion.Original)) & ""
                        ' A deleted row's current values cannot be read, so its ID is taken from
                        ' the Original version.
                        PMdb.ExecSQL(strQuery)
                        If (PMdb.ErrorCount > 0) Then
                            Dim MyErrText As String = PMdb.GetErrorText(1)
                            Me.Cursor = System.Windows.Input.Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                            "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                            "SQL Server foutmelding: " & MyErrText, "", Me)
                            ' As with the other errors, the rows written before this one keep
                            ' their state and the buttons stay enabled.
                            Exit Sub
                        End If
                        '
                    End If
                    '
                Next
                '
                ' Herinitialiseer de datatable
                PMdtKinderen.AcceptChanges()
                '
                cmdOpslaan.IsEnabled = False
                ' Every pending row has been written, so save and cancel are disabled.
                cmdOpslaanEnSluiten.IsEnabled = False
                cmdHerstellen.IsEnabled = False
                cmdAnnuleren.IsEnabled = False
                '
            End If
            '
            ' Update het aantal kinderen in de tblPErsoneelEigen
            '
            PMiCount = PMdb.GetCount("tblKinderen", "PersoonID=" & pub_iPersoonID & "")
            ' The count is read back from the database rather than the grid, so it reflects only
            ' stored children.
            If PMiCount = 0 Then
                '
                Dim strQuery As String = " UPDATE tblPersoneelEigen SET Kinderen =0, Aantal=0 WHERE PersoonID=" & pub_iPersoonID & ""
                ' With no children left, both the Kinderen and Aantal fields are set to 0.
                PMdb.ExecSQL(strQuery)
            Else
                ' Otherwise only Aantal is set to the stored count, for example 3 for three stored
                ' children.
                Dim strQuery As String = " UPDATE tblPersoneelEigen SET Aantal =" & PMiCount &
                    " WHERE PersoonID=" & pub_iPersoonID
                PMdb.ExecSQL(strQuery)
            End If
            '
        Catch ex As Exception
            '
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            ' Any exception during the save is shown to the user, and pending changes are left as
            ' they are.
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message,
                               Me)
            Exit Sub
            '
        End Try
        '
    End Sub
    ''' <summary>
    ''' Undoes every unsaved edit and disables the buttons.
    ''' </summary>
    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)
        '
        If PMdtKinderen.Rows.Count = 1 Then
            For Each row As DataRow In PMdtKinderen.Rows
                ' A table holding just one live row with ID 0, for example a single child added to
                ' an empty grid, is cleared outright.
                If row.RowState <> DataRowState.Deleted AndAlso CInt(row.Item("ID")) = 0 Then
                    PMdtKinderen.Clear()
                    Exit For
                End If
            Next
        End If

        If PMdtKinderen IsNot Nothing Then
            ' RejectChanges drops added rows, restores deleted rows, and returns modified rows to
            ' their original values.
            PMdtKinderen.RejectChanges()
        End If
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False
        '
    End Sub
    ''' <summary>
    ''' Restoring first leaves no changes pending, so Closing closes without asking.
    ''' </summary>
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        '
        cmdHerstellen_Click(sender, e)
        ' Close raises Closing, which finds nothing to save after the restore.
        Close()
        '
    End Sub
    ''' <summary>
    ''' Opens the help page for the personnel card through the shared helper.
    ''' </summary>
    Private Sub frmHelp()
        '
        '   OPENEN VAN HET HELP-BESTAND
        '
        PMmisc.PM_ShowHelp("http://help.vendor.example/handleiding_pmrecord_flame/personeelskaart.html")
        '
    End Sub
    ''' <summary>
    ''' Goes through Close, so the change check in Closing still applies.
    ''' </summary>
    Private Sub frmClose()
        Close()
    End Sub
    ''' <summary>
    ''' Cancels the close when the user chose to save and that save failed.
    ''' </summary>
    Private Sub frmKinderen_Closing(sender As Object, e As CancelEventArgs)
        '   Controleer wijzigingen
        If Not CheckWijzigingenJN() Then e.Cancel = True
    End Sub
End Class
