' Partial window code that saves, undoes or discards a personnel card's pending edits and handles
' the FTE popup, help, resizing and closing. The document save walks the changed rows of PMdtDocs
' and sends each one to tblDocsPersoneel as an update or an insert through _database, stopping at
' the first error. Restore and cancel both roll back the same five DataTables; restore then
' refreshes the screen, while cancel closes the window. On closing, a window in the pub_bBeheerder
' state asks CheckWijzigingenJN first and lowers the shared App.app_iNumberOfOpenedWindows count,
' ending the process when the count reaches zero.
Imports System.Data.SqlClient
Imports System.Dynamic
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel.DataAnnotations
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Globalization

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window


    Private Sub OpslaanInDB_Bestandsregistraties()

        Try
            'relatie niet opslaan als geen gegevens zijn gewijzigd
            If PMdtDocs IsNot Nothing Then
                Dim r As DataRow
                Dim pk As Integer
                Dim errortext As String
                Dim htDoc As Hashtable
                Dim htDocW As Hashtable
                Dim c As DataColumn

                ' If nothing has changed there is nothing to write, so no database call is made.
                If PMdtDocs.GetChanges Is Nothing Then Exit Sub

                ' The empty filter and sort with these state flags return only added and modified
                ' rows, so deleted rows are not written here.
                For Each r In PMdtDocs.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

                    If r.RowState = DataRowState.Modified Then
                        ' The row's ID becomes the key hashtable passed to UpdateRecords, so only
                        ' that record is updated.
                        pk = r.Item("ID")

                        ' bestandsregistratie gegevens
                        htDoc = New Hashtable
                        htDoc.Add("ID", pk)
                        htDocW = New Hashtable

                        For Each c In PMdtDocs.Columns
                            ' ID is the key and TempID and RegistrantPersoneelsId are never
                            ' written; DossierVan, Registrant and DatumRegistratie are set only on
                            ' insert, so an update never overwrites them.
                            If c.ColumnName <> "ID" AndAlso
                               c.ColumnName <> "RegistrantPersoneelsId" AndAlso
                               c.ColumnName <> "DossierVan" AndAlso
                               c.ColumnName <> "Registrant" AndAlso
                               c.ColumnName <> "DatumRegistratie" AndAlso
                               c.ColumnName <> "TempID" Then
                                htDocW.Add(c.ColumnName, r.Item(c.ColumnName))
                            End If
                        Next


                        _database.UpdateRecords("tblDocsPersoneel", htDocW, htDoc)
                        ' ErrorCount is checked after every single write, and the method exits on
                        ' the first failure.
                        If _database.ErrorCount > 0 Then
                            errortext = _database.GetErrorText(1)
                            ' The cursor is reset before the message box so the user is not left
                            ' with a busy cursor.
                            Me.Cursor = Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                    "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine &
                                    Environment.NewLine & "SQL Server foutmelding: " & errortext, "", Me)
                            Exit Sub
                        End If
                        ' Accepting each row as soon as it is written marks it unchanged, so a
                        ' retry after a later failure does not send it again.
                        r.AcceptChanges()
                    End If '/modifed


                    If r.RowState = DataRowState.Added Then
                        htDoc = New Hashtable
                        For Each c In PMdtDocs.Columns
                            If c.ColumnName <> "ID" AndAlso
                               c.ColumnName <> "RegistrantPersoneelsId" AndAlso
                               c.ColumnName <> "DossierVan" AndAlso
                               c.ColumnName <> "Registrant" AndAlso
                               c.ColumnName <> "DatumRegistratie" AndAlso
                               c.ColumnName <> "TempID" Then
                                htDoc.Add(c.ColumnName, r.Item(c.ColumnName))
                            End If
                        Next
                        ' CInt throws on a non-numeric person ID, which lands in the Catch below.
                        htDoc.Add("DossierVan", CInt(txtPersoonID.Text))
                        htDoc.Add("Registrant", App.PersoonID)
                        ' The registration date is the client's local time at the moment of
                        ' saving.
                        htDoc.Add("DatumRegistratie", Date.Now())

                        _database.InsertRecord("tblDocsPersoneel", htDoc)
                        If _database.ErrorCount > 0 Then
                            errortext = _database.GetErrorText(1)
                            Me.Cursor = Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                    "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine &
                                    Environment.NewLine & "SQL Server foutmelding: " & errortext, "", Me)
                            Exit Sub
                        End If
                        r.AcceptChanges()
                    End If '/added

                Next


                ' Any write error exits before this point, so the table keeps the pending
                ' changes of the rows that were not yet written.
                PMdtDocs.AcceptChanges()

            End If

        Catch ex As Exception
            ' Rows that were written before the exception stay accepted; the rest keep their
            ' pending state.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
            Exit Sub
        End Try


    End Sub

    Private Sub cmdOpslaanFTE_Click(sender As Object, e As RoutedEventArgs)

        Dim iPersoonID As Integer
        Dim sqlString As String
        Dim newFTE As Decimal = 0

        Try
            ' Convert.ToDecimal parses with the current culture; on invalid input the method
            ' returns silently and the popup stays open.
            newFTE = Convert.ToDecimal(txtFTE.Text)
        Catch ex As Exception
            Exit Sub
        End Try

        ' A zero factor is never stored.
        If newFTE <> 0 Then
            ' The invariant culture gives a point as the decimal separator, e.g. "0,9" typed under
            ' Dutch settings becomes 0.9 and is written as "0.9". With no WHERE clause, every row
            ' of Systeem gets the factor.
            sqlString = "UPDATE Systeem SET FTEfactor=" & newFTE.ToString(CultureInfo.InvariantCulture) & ""
            _database.ExecSQL(sqlString)
        End If


        ' Function data for the person chosen in cmbPersoneel is reloaded after the factor is
        ' stored.
        iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneel), "PersoonID")

        GetFunctieGegevens(iPersoonID)

        popupFTE.IsOpen = False


    End Sub

    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)

        PMdtMedewerkerRecord.RejectChanges()
        PMdtContractgegevens.RejectChanges()
        PMdtOpleidinggegevens.RejectChanges()
        PMdtFunctiegegevens.RejectChanges()

        If PMdtDocs IsNot Nothing Then
            PMdtDocs.RejectChanges()
            ' The selection handler is called with no sender or arguments to refresh the document
            ' view from the restored rows.
            tvPersDossier_SelectedItemChanged(Nothing, Nothing)
        End If

        ' This is called after the rejects so it works from the restored values.
        SelecteerJuisteWaardenInRadioButtons()

        ' With every change rolled back, all four edit buttons are disabled.
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False

    End Sub

    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)

        ' Changes are discarded before closing, so the closing check finds nothing pending in
        ' these tables.
        PMdtMedewerkerRecord.RejectChanges()
        PMdtContractgegevens.RejectChanges()
        PMdtOpleidinggegevens.RejectChanges()
        PMdtFunctiegegevens.RejectChanges()

        If PMdtDocs IsNot Nothing Then
            PMdtDocs.RejectChanges()
        End If

        Me.Close()

    End Sub

    Private Sub frmHelp()

        ' The tab at index 5 gets its own help page; every other tab shares one page.
        If tbCtrl.SelectedIndex = 5 Then
            PMmisc.PM_ShowHelp("https://help.example/pm-record/hrm/handleiding-hrm/verlof-en-ziekte")
        Else
            PMmisc.PM_ShowHelp("https://help.example/pm-record/hrm/handleiding-hrm/de-personeelskaart")
        End If

    End Sub

    Private Sub frmClose()

        Me.Close()

    End Sub

    Private Sub frmPersoneelsKaart_SizeChanged(sender As Object, e As SizeChangedEventArgs)

        Dim gv As GridView = TryCast(lvwBedrijfsmiddelen.View, GridView)

        ' Columns 1 to 5 scale with the window width, e.g. at 1000 pixels columns 1 to 3 get 60
        ' each and 4 to 5 get 70 each; column 0 keeps its width.
        gv.Columns(1).Width = e.NewSize.Width * 0.06
        gv.Columns(2).Width = e.NewSize.Width * 0.06
        gv.Columns(3).Width = e.NewSize.Width * 0.06

        gv.Columns(4).Width = e.NewSize.Width * 0.07
        gv.Columns(5).Width = e.NewSize.Width * 0.07

    End Sub

    Private Sub frmPersoneelsKaart_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)


        ' When pub_bBeheerder is false, neither the change check nor the window count runs.
        If pub_bBeheerder Then

            If Not CheckWijzigingenJN("") Then
                ' Cancelling the close keeps the window open with its edits.
                e.Cancel = True
            Else
                App.app_iNumberOfOpenedWindows -= 1
                ' When the last counted window closes, the current process is killed outright.
                If App.app_iNumberOfOpenedWindows = 0 Then
                    Dim ThisProcess = System.Diagnostics.Process.GetCurrentProcess()
                    ThisProcess.Kill()
                End If
            End If
        End If

    End Sub

End Class
