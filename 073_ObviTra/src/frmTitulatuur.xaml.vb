' Maintains the title records in tblTitulatuur, showing either the rows with AchterJN = 0 or the
' rows with AchterJN <> 0, depending on chkVoor. Once the window has rendered, the rows are loaded
' into a DataTable that feeds the grid. Adding, editing and deleting only change row states in
' that table, and the RowChanged handler turns on the save, restore and cancel buttons. Saving
' walks the pending changes and sends an update, insert or delete for each row by its state, then
' accepts the changes and reloads. When the window closes, the user is asked about unsaved
' changes, and the parent window's opacity is set back to 1.
Imports BRANODEX
Imports System.Windows
Imports System.Windows.Input

Public Class TitulatuurWindow

    ''' <summary>
    ''' Database helper built in the constructor from the configured ODBC connection string, and
    ''' used for every read, count and write in this window.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Working copy of the shown titles, replaced on each reload. The Added, Modified and Deleted
    ''' states of its rows decide both what a save writes and whether the buttons are enabled.
    ''' </summary>
    Private PMdtTitulatuurgegevens As DataTable

    ''' <summary>
    ''' ID of the row picked for deletion, kept as text. The value "0" means the row has not been
    ''' saved yet.
    ''' </summary>
    Private pub_sTitulatuurID As String = ""
    ''' <summary>
    ''' Counter that gives each new unsaved row its own TempID. All new rows share ID "0", and
    ''' loaded rows all carry TempID "0", so numbering from 1 upward never matches a loaded row. For
    ''' example, two new rows get TempID "1" and "2".
    ''' </summary>
    Private iTempID As Integer = 0

    ''' <summary>
    ''' Set by the opening window. On close its Opacity is put back to 1 if it is still loaded.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

    '---------------------------------------------------------------------
    ' Initialiseren van het form en database openen
    '--------------------------------------------------------------------- 
    Public Sub New()
        ' The InitializeComponent call is required by the designer
        InitializeComponent()

        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Setting Mouse.OverrideCursor to Nothing removes any application-wide cursor override, so
        ' the window's own arrow cursor shows.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    '---------------------------------------------------------------------

    Private Sub frmAfdelingen_ContentRendered(sender As Object, eventArgs As EventArgs) Handles frmTitulatuur.ContentRendered
        ' Het scherm is opgebouwd
        GetTitulatuurGegevens(Nothing, Nothing)

    End Sub

    '---------------------------------------------------------------------
    ' Haalt de titulatuurgegevens op
    '---------------------------------------------------------------------
    Private Sub GetTitulatuurGegevens(sender As Object, eventArgs As RoutedEventArgs)

        Dim PMsql As String = ""

        ' IsChecked is a nullable Boolean, so the check against True sends both unchecked and
        ' indeterminate to the AchterJN <> 0 query.
        If chkVoor.IsChecked = True Then
            ' The constant '0' AS TempID adds a TempID column to the result. New rows use that
            ' column for their counter value, and every loaded row holds "0" in it.
            PMsql = " SELECT ID, Afkorting, Omschrijving, AchterJN, '0' AS TempID FROM tblTitulatuur WHERE AchterJN=0 ORDER BY Afkorting"
        Else
            PMsql = " SELECT ID, Afkorting, Omschrijving, AchterJN, '0' AS TempID FROM tblTitulatuur WHERE AchterJN<>0 ORDER BY Afkorting"
        End If

        ' A fresh table on every load drops any pending changes of the previous one. The
        ' RowChanged handler is attached to this new table only, so no table ever gets the handler
        ' twice.
        PMdtTitulatuurgegevens = New DataTable()
        PMdb.GetData(PMsql, PMdtTitulatuurgegevens)

        ' The grid is given the table's default view, so a sort set on DefaultView also changes
        ' the order in the grid.
        dgTitulatuur.DataContext = PMdtTitulatuurgegevens.DefaultView

        ' From here on, every add or edit on the table runs Row_Changed, which enables the save
        ' and restore buttons.
        AddHandler PMdtTitulatuurgegevens.RowChanged, AddressOf Row_Changed

    End Sub

    '-------------------------------------------------------------------- 
    ' Klik op Nieuwe naam
    '--------------------------------------------------------------------
    Private Sub grdNieuweNaam_MouseLeftButtonUp(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs) Handles grdNieuweNaam.MouseLeftButtonUp

        Try

            ' NewRow takes the table's schema, including the TempID column that the query added.
            Dim row As DataRow = PMdtTitulatuurgegevens.NewRow()

            ' ID "0" marks the row as not yet stored. The delete handler and the save both tell
            ' new rows from stored ones by this value.
            row.Item("ID") = "0"
            iTempID += 1

            ' TempID is the only value that tells new rows apart, since they all share ID 0.
            row.Item("TempID") = iTempID.ToString()

            'De titulatuur, waarin we in staan. 
            'Dat moet in de nieuwe rij automatisch gecheckt staan!!!
            row.Item("Afkorting") = ""
            row.Item("Omschrijving") = ""

            ' AchterJN is set to match the current filter, so the new row belongs to the list
            ' being shown.
            If chkVoor.IsChecked = True Then
                row.Item("AchterJN") = False
            Else
                row.Item("AchterJN") = True
            End If

            ' Add the new row to the DataTable
            PMdtTitulatuurgegevens.Rows.Add(row)

            ' Sorting by ID ascending puts rows with ID 0 before stored rows with higher IDs, so
            ' index 0 then selects a new row.
            PMdtTitulatuurgegevens.DefaultView.Sort = "ID ASC"
            dgTitulatuur.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub
    
    '--------------------------------------------------------------------
    ' Klik op Naam verwijderen
    '--------------------------------------------------------------------
    Private Sub grdNaamVerwijderen_MouseLeftButtonUp(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs) Handles grdNaamVerwijderen.MouseLeftButtonUp

        Try

            ' Minimaal heel dient 1 titel te bestaan!

            If PMdtTitulatuurgegevens.DefaultView.Count = 1 Then
                ' The default view hides deleted rows, so this counts only the rows still visible.
                ' When one is left, the delete stops here.
                PMmisc.msgBoxInfo("Er dient minimaal 1 titel te blijven bestaan! Pas evt. de gegevens aan.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' ==== Verwijder uit grid ====
            Dim drv As DataRowView = TryCast(dgTitulatuur.SelectedItem, DataRowView)

            ' The selected grid item is a DataRowView over the table row, so its ID decides
            ' whether the row is stored or new.
            pub_sTitulatuurID = drv.Item("ID").ToString()

            ' Only stored rows can be referenced elsewhere, so only they are checked before
            ' deleting.
            If pub_sTitulatuurID <> "0" Then

                '--------- Controle primair ------------------------------------------
                Dim recordsFound As Integer = PMdb.GetCount("VoorvoegselID", "tblPersoneelEigen", "VoorvoegselID=" & CInt(pub_sTitulatuurID) & "") _
                                    + PMdb.GetCount("VoorvoegselPartnerID", "tblPersoneelEigen", "VoorvoegselPartnerID=" & CInt(pub_sTitulatuurID) & "") _
                                    + PMdb.GetCount("AchtervoegselID", "tblPersoneelEigen", "AchtervoegselID=" & CInt(pub_sTitulatuurID) & "") _
                                    + PMdb.GetCount("AchtervoegselPartnerID", "tblPersoneelEigen", "AchtervoegselPartnerID=" & CInt(pub_sTitulatuurID) & "")

                ' Adds up the references to this ID in four prefix and suffix columns of
                ' tblPersoneelEigen. Any match at all blocks the delete.
                If recordsFound > 0 Then
                    PMmisc.msgBoxInfo("U probeert een titel te verwijderen die reeds wordt gebruikt in de personeelsgegevens!" & Environment.NewLine & Environment.NewLine & "Verwijdering is niet toegestaan. Wijzig evt. eerst de relevante gegevens in de personeelskaart.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
                '---------------------------------------------------------------------

                '--------- Controle secundair ------------------------------------------
                recordsFound = PMdb.GetCount("VoorvoegselKindID", "tblKinderen", "VoorvoegselKindID=" & CInt(pub_sTitulatuurID) & "") _
                                    + PMdb.GetCount("AchtervoegselKindID", "tblKinderen", "AchtervoegselKindID=" & CInt(pub_sTitulatuurID) & "")

                ' Same check for the child prefix and suffix columns in tblKinderen.
                If recordsFound > 0 Then
                    PMmisc.msgBoxInfo("U probeert een titel te verwijderen die reeds wordt gebruikt in de kindregistraties!" & Environment.NewLine & Environment.NewLine & "Verwijdering is niet toegestaan.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
                '---------------------------------------------------------------------

                Dim rows() As DataRow = PMdtTitulatuurgegevens.Select("ID='" + pub_sTitulatuurID + "'")
                ' Delete on a stored row only marks it Deleted. It stays in the table until the
                ' save sends a DELETE using its original ID.
                For Each row As DataRow In rows
                    row.Delete()
                Next
            Else
                ' Every unsaved row has ID 0, so the row is found by its TempID. Delete on an
                ' Added row removes it from the table outright, leaving nothing to write.
                Dim sTemp_ID As String = drv.Item("TempID").ToString()
                Dim rows() As DataRow = PMdtTitulatuurgegevens.Select("TempID='" + sTemp_ID + "'")
                For Each row As DataRow In rows
                    row.Delete()
                Next
            End If

            ' Called directly after the delete, with Nothing for both arguments, which it does not
            ' use, to refresh the button states.
            Row_Changed(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    '----------------------------------------------------------------------------
    ' Titels uitschrijven - Opslaan
    '----------------------------------------------------------------------------
    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs) Handles cmdOpslaanEnSluiten.Click

        ' Close raises Closing, which checks for pending changes. If the save stopped early, the
        ' user is asked again instead of the window simply closing.
        cmdOpslaan_Click(sender, e)

        Me.Close()

    End Sub
    '-------------------------------------------------------------------------

    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs) Handles cmdOpslaan.Click

        Try

            ' When nothing is pending there is nothing to write, and the buttons keep their
            ' current state.
            If PMdtTitulatuurgegevens.GetChanges() Is Nothing Then
                Exit Sub
            End If

            Dim PMsql As String
            Dim inserTitulatuurID As Integer = 0

            ' GetChanges returns a separate table holding only the changed rows. Marking rows as
            ' saved in the real table therefore does not disturb this loop.
            For Each changeRow As DataRow In PMdtTitulatuurgegevens.GetChanges().Rows

                ' Wegschrijven wijzigingen van bestaande records
                If changeRow.RowState = DataRowState.Modified Then

                    ' The stored ID becomes the WHERE key of the update.
                    inserTitulatuurID = changeRow.Item("ID")

                    Dim queryParams As New Hashtable
                    queryParams.Add("ID", inserTitulatuurID)

                    Dim updateParams As New Hashtable
                    ' Every column except ID and TempID becomes a SET value. TempID exists only in
                    ' memory.
                    For Each column As DataColumn In PMdtTitulatuurgegevens.Columns
                        If column.ColumnName <> "ID" AndAlso column.ColumnName <> "TempID" Then
                            ' An empty abbreviation stops the save at this row. Rows already
                            ' written stay written and inserted ones are marked saved;
                            ' AcceptChanges is not reached, so the table keeps its other pending
                            ' changes.
                            If (changeRow.Item("Afkorting").ToString() = "") Then
                                PMmisc.msgBoxError("U kunt geen lege afkorting opslaan!", "", Me)
                                Exit Sub
                            End If

                            updateParams.Add(column.ColumnName, changeRow.Item(If(column.ColumnName, "")))
                        End If
                    Next

                    ' The first hashtable gives the columns to set, and the second gives the key
                    ' that selects the record.
                    PMdb.UpdateRecords("tblTitulatuur", updateParams, queryParams)
                    ' After a database error the loop stops and the changes not yet written stay
                    ' pending, so the user can try again.
                    If (PMdb.ErrorCount > 0) Then
                        ' Takes the text of the first recorded error for the message.
                        Dim ErrMsg1 As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & ErrMsg1, "", Me)
                        Exit Sub
                    End If

                End If

                'Wegschrijven toevoegingen van nieuwe records
                If changeRow.RowState = DataRowState.Added Then

                    ' The insert sends the same columns as the update, leaving out ID and TempID.
                    Dim insertParams As New Hashtable
                    For Each column As DataColumn In PMdtTitulatuurgegevens.Columns
                        If column.ColumnName <> "ID" AndAlso column.ColumnName <> "TempID" Then
                            If (changeRow.Item("Afkorting").ToString() = "") Then
                                PMmisc.msgBoxError("U kunt geen lege afkorting opslaan!", "", Me)
                                Exit Sub
                            End If

                            insertParams.Add(column.ColumnName, changeRow.Item(If(column.ColumnName, "")))
                        End If
                    Next

                    ' InsertRecord returns the ID of the new record, which is then written back
                    ' into the in-memory row.
                    inserTitulatuurID = PMdb.InsertRecord("tblTitulatuur", insertParams)
                    If (PMdb.ErrorCount > 0) Then
                        Dim ErrMsg2 As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & ErrMsg2, "", Me)
                        Exit Sub
                    End If

                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtTitulatuurgegevens.Select("TempID='" & changeRow("TempID").ToString & "'")
                        ' For example, if the row with TempID "2" is inserted and gets ID 57, the
                        ' real table's row with TempID "2" takes ID 57 and becomes Unchanged. A
                        ' retry after a later error then leaves it alone.
                        drSaved("ID") = inserTitulatuurID
                        drSaved.AcceptChanges()
                    Next

                End If

                ' Wegschrijven verwijderingen van bestaande records
                If changeRow.RowState = DataRowState.Deleted Then

                    ' Field values of a deleted row can only be read through the Original version.
                    ' Only stored rows reach this branch, because deleting an Added row removes
                    ' it.
                    PMsql = "DELETE FROM tblTitulatuur WHERE ID=" & CInt(changeRow.Item("ID", DataRowVersion.Original)) & ""
                    PMdb.ExecSQL(PMsql)
                    If (PMdb.ErrorCount > 0) Then
                        Dim ErrMsg3 As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & ErrMsg3, "", Me)
                        Exit Sub
                    End If

                End If

            Next

            ' Reached only when every change has been written, so all rows become Unchanged.
            PMdtTitulatuurgegevens.AcceptChanges()

            ' The buttons are turned off here because Row_Changed only ever enables them.
            cmdOpslaan.IsEnabled = False
            cmdOpslaanEnSluiten.IsEnabled = False
            cmdHerstellen.IsEnabled = False
            cmdAnnuleren.IsEnabled = False

            ' Reloading brings in the database IDs and order, and replaces the table along with
            ' its TempID values.
            GetTitulatuurGegevens(Nothing, Nothing)

        Catch ex As Exception
            ' Resets the cursor before showing the message, so the dialog is not shown under a
            ' leftover override cursor.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)

        End Try

    End Sub
    '----------------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' Titels uitschrijven - Herstellen
    '----------------------------------------------------------------------------
    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs) Handles cmdHerstellen.Click

        ' RejectChanges removes added rows, brings back deleted ones and restores edited values.
        ' With nothing pending, the buttons go off.
        PMdtTitulatuurgegevens.RejectChanges()

        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False

    End Sub
    '-------------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' Titels uitschrijven - Annuleren
    '----------------------------------------------------------------------------
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs) Handles cmdAnnuleren.Click
        ' Rejecting first leaves nothing pending, so the Closing check lets the window close
        ' without asking.
        PMdtTitulatuurgegevens.RejectChanges()
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' Row changed
    '----------------------------------------------------------------------------
    Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)

        ' Only enables the buttons, and only when changes exist. Turning them off is left to the
        ' save and restore handlers.
        If (PMdtTitulatuurgegevens.GetChanges() Is Nothing) Then
        Else
            cmdOpslaan.IsEnabled = True
            cmdOpslaanEnSluiten.IsEnabled = True
            cmdHerstellen.IsEnabled = True
            cmdAnnuleren.IsEnabled = True
        End If

    End Sub
    '----------------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' Wijzigingen transacties
    '----------------------------------------------------------------------------
    Private Function CheckWijzigingenJN() As Boolean

        Try

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' The null-conditional test lets the window close before any data has been loaded,
            ' when the table is still Nothing.
            If (PMdtTitulatuurgegevens?.GetChanges Is Nothing) Then
            Else
                ' msgBoxInfo returns a Windows Forms DialogResult, which is why the comparisons
                ' below use that type rather than the WPF one.
                Dim result As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht, maar deze (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine &
                                                               "Wilt u deze eerst opslaan, voordat u verder gaat?",
                                                                MessageBoxButton.YesNoCancel, Me)

                ' Yes saves and allows closing only when the save left nothing pending. No closes
                ' and discards. Cancel keeps the window open.
                If result = System.Windows.Forms.DialogResult.Yes Then
                    ' The save handler ignores its arguments, so Nothing is passed for both. If
                    ' the save stops early, changes stay pending and the close is refused.
                    cmdOpslaan_Click(Nothing, Nothing)
                    If PMdtTitulatuurgegevens.GetChanges() IsNot Nothing Then Return False
                ElseIf result = System.Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End If

            ' Reached when nothing is pending, when the user chose No, or when a save left nothing
            ' pending.
            Return True

        Finally

            ' Runs whichever return path is taken, so the cursor is always the arrow after the
            ' dialog.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        End Try

    End Function
    '---------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' Help
    '----------------------------------------------------------------------------
    Private Sub frmHelp(sender As Object, eventArgs As RoutedEventArgs)

    End Sub
    '---------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' Form afsluiten
    '----------------------------------------------------------------------------
    Private Sub frmClose(sender As Object, eventArgs As RoutedEventArgs)
        ' Close raises Closing, so the unsaved-changes prompt runs here as well.
        Me.Close()
    End Sub
    '----------------------------------------------------------------------------

    '---------------------------------------------------------------------
    ' Als er wordt afgesloten, dan nog even controleren of we wel 
    ' bezig zijn met het wegschrijven van gegevens!
    '---------------------------------------------------------------------
    Private Sub frmAfdelingen_Closing(sender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles frmTitulatuur.Closing

        ' Setting Cancel keeps the window open after Cancel, or after a save that left changes
        ' pending.
        If (CheckWijzigingenJN() = False) Then
            eventArgs.Cancel = True
        Else
            Try
                ' Sets the parent window's opacity back to 1 only while that window is still
                ' loaded.
                If parentFormPersoneelsKaart.IsLoaded Then
                    parentFormPersoneelsKaart.Opacity = 1
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
    '---------------------------------------------------------------------

End Class
