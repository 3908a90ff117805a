Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

''' <summary>
''' Edits tblAfdelingen in memory through one DataTable and writes all pending inserts, updates and
''' deletes on save. A department still referenced in tblPersoneelEigenFuncties or
''' tblDagregistraties cannot be deleted.
''' </summary>
Public Class DepartmentsWindow
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim PMdtAfdelinggegevens As DataTable
    Dim pub_sAfdelingID As String = ""
    Dim iTempID As Integer = 0

    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

    Public Sub New()
        Me.InitializeComponent()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        ' Remove spinning cursor
        Me.Cursor = Cursors.Arrow
        ' Mouse.OverrideCursor takes precedence over any element's Cursor, so it must be cleared
        ' for the arrow to show.
        Mouse.OverrideCursor = Nothing
    End Sub

    '*****************************************************************************************************************
    '*
    '* Form was loaded
    '*
    '*****************************************************************************************************************
    Private Sub frmAfdelingen_ContentRendered(sender As Object, e As EventArgs)

        ' Loading on ContentRendered lets the window appear before the query runs.
        GetAfdelingsGegevens()

    End Sub

    '*****************************************************************************************************************
    '*
    '* Haal afdelingsgegevens op uit de database
    '*
    '*****************************************************************************************************************
    Private Sub GetAfdelingsGegevens()

        Dim PMsqlcmd As String

        ' Every loaded row gets TempID "0" and new rows count up from 1, so a new row never shares
        ' a TempID with a saved one. TempID lives only in memory and is left out of every INSERT
        ' and UPDATE.
        PMsqlcmd = " SELECT Afdeling, AfdelingID, Afdelingshoofd, '0' AS TempID FROM tblAfdelingen ORDER BY Afdeling"
        PMdtAfdelinggegevens = New DataTable
        PMdb.GetData(PMsqlcmd, PMdtAfdelinggegevens)
        ' Each load makes a new DataTable, so the RowChanged handler below is attached to that
        ' table alone.
        Me.dgAfdelingen.DataContext = PMdtAfdelinggegevens.DefaultView
        ' Wanneer rij veranderd enable Opslaan knop enz.
        AddHandler PMdtAfdelinggegevens.RowChanged, AddressOf Row_Changed

    End Sub

    '*****************************************************************************************************************
    '*
    '* Nieuwe naam toevoegen
    '*
    '*****************************************************************************************************************
    Private Sub grdNieuweNaam_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)

        Try

            Dim drNew As DataRow = PMdtAfdelinggegevens.NewRow
            ' AfdelingID "0" marks a row not yet in the database. The delete handler relies on
            ' this to skip the usage checks and match on TempID instead.
            drNew("AfdelingID") = "0"
            ' All unsaved rows share AfdelingID 0, so the counter gives each a distinct TempID. It
            ' is never reset by a reload: after two new rows and a save, the next new row gets 3.
            iTempID += 1
            drNew("TempID") = iTempID.ToString
            drNew("Afdeling") = ""
            PMdtAfdelinggegevens.Rows.Add(drNew)
            ' The new row's AfdelingID of 0 sorts ahead of positive IDs, so index 0 below selects
            ' it. This sort stays in effect in place of the name order from the query.
            PMdtAfdelinggegevens.DefaultView.Sort = "AfdelingID ASC"
            dgAfdelingen.SelectedIndex = 0

        Catch ex As Exception
        End Try

    End Sub

    '*****************************************************************************************************************
    '*
    '* Naam verwijderen uit namenlijst
    '*
    '*****************************************************************************************************************
    Private Sub grdNaamVerwijderen_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)

        Try

            ' At least one department must stay in the list.
            If (PMdtAfdelinggegevens.DefaultView.Count() = 1) Then
                PMmisc.msgBoxInfo("Er dient minimaal 1 afdeling te blijven bestaan! Pas evt. de gegevens aan.", MessageBoxButton.OK, Me)
                Exit Try
            End If
            ' With no row selected, row is Nothing and the next line throws. The empty Catch turns
            ' that into no action.
            Dim row As DataRowView = TryCast(dgAfdelingen.SelectedItem, DataRowView)
            pub_sAfdelingID = row("AfdelingID").ToString
            ' Rows with ID "0" have never been saved, so nothing can reference them and the usage
            ' checks are skipped.
            If pub_sAfdelingID <> "0" Then

                ' Controleer of de te verwijderen afdeling reeds in gebruik is
                If PMdb.GetCount("AfdelingID", "tblPersoneelEigenFuncties", "AfdelingID=" & CInt(pub_sAfdelingID) & "") > 0 Then
                    PMmisc.msgBoxInfo("U probeert een afdeling te verwijderen die reeds wordt gebruikt in de personeelsgegevens!" & Environment.NewLine & Environment.NewLine _
                                     & "Verwijdering is niet toegestaan. Wijzig evt. eerst de relevante gegevens in de personeelskaart.", MessageBoxButton.OK, Me)
                    Exit Try
                End If
                ' Controleer of de te verwijderen afdeling reeds in gebruik is
                If PMdb.GetCount("AfdelingID", "tblDagregistraties", "AfdelingID=" & CInt(pub_sAfdelingID) & "") > 0 Then
                    PMmisc.msgBoxInfo("U probeert een afdeling te verwijderen die reeds wordt gebruikt in de dagregistraties!" & Environment.NewLine & Environment.NewLine _
                                     & "Verwijdering is niet toegestaan.", MessageBoxButton.OK, Me)
                    Exit Try
                End If

                Dim rowArr() As DataRow
                ' Delete on a loaded row only marks it. The DELETE statement runs on save.
                rowArr = PMdtAfdelinggegevens.Select("AfdelingID='" & pub_sAfdelingID & "'")
                For Each drRow In rowArr
                    drRow.Delete()
                Next
            Else

                Dim FilterTempID As String = row("TempID").ToString
                Dim rowArr() As DataRow
                ' TempID is unique among unsaved rows, so this matches only the selected new row.
                ' Delete on an Added row removes it outright.
                rowArr = PMdtAfdelinggegevens.Select("TempID='" & FilterTempID & "'")
                For Each drRow In rowArr
                    drRow.Delete()
                Next

            End If
            ' Deleting a row raises RowDeleted, not RowChanged, so the button state is refreshed
            ' by hand here. Row_Changed does not use its arguments, so Nothing is fine.
            Row_Changed(Nothing, Nothing)

        Catch ex As Exception
        End Try

    End Sub

    '*****************************************************************************************************************
    '*
    '* Opslaan
    '*
    '*****************************************************************************************************************
    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)

        ' Close raises Closing, which checks for pending changes again. If the save stopped early,
        ' the user is asked before the window goes.
        cmdOpslaan_Click(sender, e)
        Me.Close()

    End Sub
    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)

        Try

            ' Check of er veranderingen in de datatable zijn aangebracht
            If PMdtAfdelinggegevens.GetChanges() Is Nothing Then
                Exit Try
            End If

            'Update db for each record that was modified
            '-------------------------------------------
            Dim lAfdelingID As Integer = 0
            ' GetChanges returns a copy, so the loop reads row states from the copy, while
            ' AcceptChanges later acts on the real table.
            For Each row As DataRow In PMdtAfdelinggegevens.GetChanges.Rows

                If (row.RowState = DataRowState.Modified) Then

                    ' For Modified rows this is the existing key, used only for the WHERE clause.
                    lAfdelingID = row("AfdelingID")

                    ' Fill parameter array.
                    ' Eerste rij is voor de WHERE-clausule en dus ook AfdelingID
                    Dim Params As New Hashtable
                    Params.Add("AfdelingID", lAfdelingID)
                    Dim Values As New Hashtable
                    ' AfdelingID is the key and TempID exists only in memory, so neither is
                    ' written as a value.
                    For Each PMcol As DataColumn In PMdtAfdelinggegevens.Columns
                        If PMcol.ColumnName <> "AfdelingID" AndAlso PMcol.ColumnName <> "TempID" Then
                            ' Contoleer of de afdelingsnaam is gevuld 
                            ' (Aangezien de naam via een Textbox gewijzigd wordt).
                            ' Je kan namelijk tabs gebruiken om van kolom te wisselen en dan is de naam leeg
                            If row(PMcol.ColumnName & "").ToString() = "" Then

                                ' Uitzondering is Afdelingshoofd. Dit mag leeg zijn
                                If PMcol.ColumnName <> "Afdelingshoofd" Then

                                    PMmisc.msgBoxError("U kunt geen lege afdelingsnaam opslaan!", "", Me)
                                    ' Exit Try leaves the loop at once. Rows handled earlier in
                                    ' this loop are already written and new ones are marked as
                                    ' saved, while AcceptChanges and the reload are skipped, so
                                    ' the table keeps its other pending changes.
                                    Exit Try

                                End If
                            End If

                            Values.Add(PMcol.ColumnName, row(PMcol.ColumnName & ""))

                        End If
                    Next

                    ' Update record in tblAfdelingen
                    PMdb.UpdateRecords("tblAfdelingen", Values, Params)

                    ' Check for errors.
                    If PMdb.ErrorCount > 0 Then
                        Dim sSQLError As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & _
                                       "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & _
                                       "SQL Server foutmelding: " & sSQLError, sSQLError, Me)
                        Exit Try
                    End If
                End If


                If (row.RowState = DataRowState.Added) Then

                    'Insert new record to tblAfdelingen
                    Dim Values As New Hashtable
                    For Each PMcol As DataColumn In PMdtAfdelinggegevens.Columns
                        If PMcol.ColumnName <> "AfdelingID" AndAlso PMcol.ColumnName <> "TempID" Then
                            ' Contoleer of de afdelingsnaam is gevuld 
                            ' (Aangezien de naam via een Textbox gewijzigd wordt).
                            ' Je kan namelijk tabs gebruiken om van kolom te wisselen en dan is de naam leeg

                            If row(PMcol.ColumnName & "").ToString() = "" Then

                                ' Uitzondering is Afdelingshoofd. Dit mag leeg zijn
                                If PMcol.ColumnName <> "Afdelingshoofd" Then

                                    PMmisc.msgBoxError("U kunt geen lege afdelingsnaam opslaan!", "", Me)
                                    Exit Try

                                End If
                            End If

                            Values.Add(PMcol.ColumnName, row(PMcol.ColumnName & ""))
                        End If
                    Next
                    ' The returned ID is put back into the row of the real table below. The reload
                    ' after the loop brings in the rest.
                    lAfdelingID = PMdb.InsertRecord("tblAfdelingen", Values)

                    ' Check for errors.
                    If PMdb.ErrorCount > 0 Then
                        Dim sSQLError As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & _
                                       "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & _
                                       "SQL Server foutmelding: " & sSQLError, sSQLError, Me)
                        Exit Try
                    End If

                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtAfdelinggegevens.Select("TempID='" & row("TempID").ToString & "'")
                        drSaved("AfdelingID") = lAfdelingID
                        drSaved.AcceptChanges()
                    Next

                End If

                If (row.RowState = DataRowState.Deleted) Then

                    ' In een verwijderde row is alleen de originele versie nog leesbaar
                    Dim filterSQL As String = "DELETE FROM tblAfdelingen WHERE AfdelingID=" & CInt(row("AfdelingID", DataRowVersion.Original)) & ""

                    PMdb.ExecSQL(filterSQL)

                    ' Check for errors.
                    If PMdb.ErrorCount > 0 Then
                        Dim sSQLError As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & _
                                       "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & _
                                       "SQL Server foutmelding: " & sSQLError, sSQLError, Me)
                        Exit Try
                    End If
                End If

            Next row

            'Accept changes of datatable 'PMdtAfdelinggegevens'
            PMdtAfdelinggegevens.AcceptChanges()

            ' Disable Opslaan button after the changes have been saved
            cmdOpslaan.IsEnabled = False
            cmdOpslaanEnSluiten.IsEnabled = False
            ' Disable Herstellen button 
            cmdHerstellen.IsEnabled = False
            ' After a save nothing is pending, so restore and cancel stay off until the next
            ' change.
            cmdAnnuleren.IsEnabled = False

            ' NIEUW: Na het opslaan opnieuw de gegevens uit de tabel halen. Zo hebben we altijd de juiste AfdelingID
            GetAfdelingsGegevens()

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try

    End Sub

    '*****************************************************************************************************************
    '*
    '* Herstellen
    '*
    '*****************************************************************************************************************
    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)

        ' Row_Changed only ever enables these buttons, so restoring has to disable them itself.
        PMdtAfdelinggegevens.RejectChanges()
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False

    End Sub

    '*****************************************************************************************************************
    '*
    '* Annuleren
    '*
    '*****************************************************************************************************************
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)

        ' After RejectChanges nothing is pending, so the Closing check lets the window close
        ' without asking.
        PMdtAfdelinggegevens.RejectChanges()
        Me.Close()

    End Sub

    '*****************************************************************************************************************
    '*
    '* Voor enable disable van diverse buttons wanneer rijen in de datatable gewijzigd zijn zonder opslaan
    '*
    '*****************************************************************************************************************
    Private Sub Row_Changed(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)

        ' Check of er veranderingen in de datatable zijn aangebracht
        If PMdtAfdelinggegevens.GetChanges() Is Nothing Then
            ' This handler never disables buttons; saving and restoring do that.
            Exit Sub
        End If

        ' Enable Opslaan button
        cmdOpslaan.IsEnabled = True
        cmdOpslaanEnSluiten.IsEnabled = True
        ' Enable Herstellen button
        cmdHerstellen.IsEnabled = True
        cmdAnnuleren.IsEnabled = True
    End Sub

    '*****************************************************************************************************************
    '*
    '* Controleer eerst of de ingevoerde wijzigingen zijn opgeslagen naar de database
    '*
    '*****************************************************************************************************************
    Private Function CheckWijzigingenJN() As Boolean

        Try
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' Check of er veranderingen in de datatable zijn aangebracht
            If PMdtAfdelinggegevens?.GetChanges() Is Nothing Then
                ' The ?. also yields True when the window closes before the table was ever loaded.
                Return True
            End If

            Dim vbReply = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in de huidige afdelingenkaart, maar deze (nog) niet in de database vastgelegd." _
            & Environment.NewLine & Environment.NewLine & _
            "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
            ' After Yes the close continues only when the save left nothing pending.
            If vbReply = Windows.Forms.DialogResult.Yes Then
                cmdOpslaan_Click(Nothing, Nothing)
                If PMdtAfdelinggegevens.GetChanges() IsNot Nothing Then
                    Return False
                End If
            ElseIf vbReply = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If

        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try

        Return True

    End Function

    '*****************************************************************************************************************
    '*
    '* In dit helpvenster wordt getoond hoe je afdelingen toevoegt, wijzigt en verwijdert
    '*
    '*****************************************************************************************************************
    Private Sub frmHelp()

        ' PlacementMode.Mouse opens the help at the pointer, and StaysOpen False closes it on the
        ' next click outside it.
        popupInfo.Placement = Primitives.PlacementMode.Mouse
        popupInfo.IsOpen = True
        popupInfo.StaysOpen = False

    End Sub
    Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)

        PMmisc.PM_ShowHelp("https://help.hrm-handleiding.example/hrm/handleiding-hrm/starten-met-de-module")

    End Sub

    '*****************************************************************************************************************
    '*
    '* Sluit het venster als je op het sluiticoon in de titelbalk drukt.
    '*
    '*****************************************************************************************************************
    Private Sub frmClose()

        Me.Close()

    End Sub

    '*****************************************************************************************************************
    '*
    '* Alvorens het menu te sluiten eerst nog even checken op aangebrachte wijzigingen die niet waren opgeslagen
    '*
    '*****************************************************************************************************************
    Private Sub frmAfdelingen_Closing(sender As Object, e As ComponentModel.CancelEventArgs)

        ' Als de wijzigingen in de afdelingen NIET zijn opgeslagen
        If CheckWijzigingenJN() = False Then
            e.Cancel = True  ' Voorkom dat het formulier wordt gesloten
            Exit Sub
        End If

        Try

            ' With no parent set, this access throws and the empty Catch ignores it, so closing is
            ' never blocked here.
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.Opacity = 1
            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
