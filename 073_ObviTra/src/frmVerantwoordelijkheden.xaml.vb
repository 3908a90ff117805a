' Loads responsibility records from the database into a DataTable bound to a grid, lets the user
' add, remove and relabel them in memory, and writes the pending changes back row by row on save.
' The DataTable is the shared state: the load method fills it and hooks its RowChanged event, the
' grid and button handlers edit it, Row_Changed turns on the save and undo buttons once GetChanges
' returns rows, and the save method walks GetChanges to issue updates, inserts and deletes. New
' rows carry ID "0" and a distinct TempID so they can be found again. Closing offers to save
' pending changes and can cancel the close.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Services
Imports BRANODEX.Domain

Public Class ResponsibilitiesWindow

#Region "Variables"
  ''' <summary>
  ''' Opened in the constructor from the configured ODBC connection string and used for loading, for
  ''' the reference count before a delete, and for every write.
  ''' </summary>
  Private PMdb As DataBase = Nothing
  Private ReadOnly PMmisc As New Miscelaneous
  Private ReadOnly FunctiesLocal As New clsFuncties
  ''' <summary>
  ''' Replaced by a new instance on every load, which is why the RowChanged handler is attached
  ''' again each time.
  ''' </summary>
  Private PMdtVerantwoordelijkheden As DataTable
  ''' <summary>
  ''' ID of the row picked for removal, kept as text; "0" marks a row that is not yet in the
  ''' database.
  ''' </summary>
  Private pub_sVerantwoordelijkheidID As String = ""
  ''' <summary>
  ''' Only grows while the window is open, so added rows get TempIDs 1, 2, 3 and so on. Loaded rows
  ''' all have TempID '0', so a TempID lookup for an added row never matches a stored one.
  ''' </summary>
  Private iTempID As Long = 0
  ''' <summary>
  ''' Set by the opener; on close its opacity goes back to 1.0 if it is still loaded.
  ''' </summary>
  Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

#End Region

  Public Sub New()
    MyBase.New()

    ' This call is required by the designer.
    InitializeComponent()

    PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

    ' The remove button stays disabled and dimmed until a row with an empty code is selected.
    grdNaamVerwijderen.IsEnabled = False
    grdNaamVerwijderen.Opacity = 0.5

    Cursor = Cursors.Arrow
    Mouse.OverrideCursor = Nothing

  End Sub

#Region "Form"

  ''' <summary>
  ''' Loading is deferred until the window content has rendered.
  ''' </summary>
  Private Sub frmVerantwoordelijkheden_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
    GetVerantwoordelijkhedenGegevens()
  End Sub

  Private Sub GetVerantwoordelijkhedenGegevens()
    ' Stays False when the license is invalid or the check throws a LicentieException, which hides
    ' the audit-plan rows.
    Dim Audit_Plan = False
    Try
      If Services.LicentieService.Current.GetLicentie(Domain.LicentieID.Audit_Plan).IsValid Then Audit_Plan = True
    Catch ex As LicentieException
    End Try

    ' IsEditable is 'False' only where Module equals 'Audit Plan', and 'True' otherwise, including
    ' NULL. Every loaded row gets TempID '0'.
    Dim sSQLCommand = " SELECT ID, code, omschrijving, Module,CASE WHEN Module = 'Audit Plan' THEN 'False' ELSE 'True' END AS IsEditable,'0' AS TempID FROM Verantwoordelijkheden"
    ' The explicit NULL test keeps rows without a module, because NOT LIKE does not match a NULL
    ' value.
    If Not Audit_Plan Then sSQLCommand &= " WHERE Module Not Like '%Audit Plan%' OR Module Is NULL"
    sSQLCommand &= " ORDER BY Module DESC"
    PMdtVerantwoordelijkheden = New DataTable
    PMdb.GetData(sSQLCommand, PMdtVerantwoordelijkheden)
    Me.dgVerantwoordelijkheden.DataContext = PMdtVerantwoordelijkheden.DefaultView
    ' The handler goes on the newly created table, so each table instance has it attached once.
    AddHandler PMdtVerantwoordelijkheden.RowChanged, AddressOf Row_Changed

  End Sub


  ''' <summary>
  ''' Only rows with an empty code can be removed, so rows with a code such as those relabelled by
  ''' the restore handler stay locked. With no selection the indexer throws and the empty Catch
  ''' leaves the button as it was.
  ''' </summary>
  Private Sub dgVerantwoordelijkheden_SelectionChanged(sender As Object, eventArgs As SelectionChangedEventArgs)
    Try
      Dim drvGridSelection As DataRowView = TryCast(dgVerantwoordelijkheden.SelectedItem, DataRowView)
      If drvGridSelection("code").ToString <> "" Then
        grdNaamVerwijderen.IsEnabled = False
        grdNaamVerwijderen.Opacity = 0.5
      Else
        grdNaamVerwijderen.IsEnabled = True
        grdNaamVerwijderen.Opacity = 1.0
      End If

    Catch
    End Try
  End Sub


  Private Sub grdNieuweNaam_MouseLeftButtonUp(sender As Object, eventArgs As MouseButtonEventArgs)
    Try
      Dim drNieuwrecord As DataRow
      drNieuwrecord = PMdtVerantwoordelijkheden.NewRow
      ' ID "0" makes the remove and save paths treat the row as not stored. Code and description
      ' start empty, so the row can be removed and cannot be saved until a description is typed.
      drNieuwrecord("ID") = "0"
      iTempID += 1S
      drNieuwrecord("TempID") = iTempID.ToString
      drNieuwrecord("omschrijving") = ""
      drNieuwrecord("code") = ""
      PMdtVerantwoordelijkheden.Rows.Add(drNieuwrecord)
      ' Sorting on ID puts the ID 0 rows before stored rows with higher IDs, so selecting index 0
      ' then selects a new row.
      PMdtVerantwoordelijkheden.DefaultView.Sort = "ID ASC"
      dgVerantwoordelijkheden.SelectedIndex = 0
    Catch
    End Try
  End Sub

  Private Sub grdNaamVerwijderen_MouseLeftButtonUp(sender As Object, eventArgs As MouseButtonEventArgs)
    Try
      Dim drvGridSelection As DataRowView = TryCast(dgVerantwoordelijkheden.SelectedItem, DataRowView)
      ' Stored rows are first counted in Verantwoordelijken; any reference blocks the removal with
      ' a message. Otherwise the row is only marked Deleted, and the save issues the DELETE.
      pub_sVerantwoordelijkheidID = drvGridSelection("ID").ToString
      If pub_sVerantwoordelijkheidID <> "0" Then
        '--- Eerst testen of een verantwoordelijkheid wordt gebruikt in de personeelsgegevens
        If PMdb.GetCount("VerantwoordelijkheidID", "Verantwoordelijken", "VerantwoordelijkheidID=" & CInt(pub_sVerantwoordelijkheidID) & "") > 0 Then
          PMmisc.msgBoxInfo("U probeert een verantwoordelijkheid te verwijderen die reeds wordt gebruikt in de personeelsgegevens!" & Environment.NewLine & Environment.NewLine &
            "Verwijdering is niet toegestaan. Wijzig evt. eerst de relevante gegevens in de personeelskaart.", MessageBoxButton.OK, Me)
          Exit Sub
        Else
          '--- Verantwoordelijkheid verwijderen
          For Each drTemp As DataRow In PMdtVerantwoordelijkheden.Select("ID='" & pub_sVerantwoordelijkheidID & "'")
            drTemp.Delete()
          Next
        End If
      Else
        ' Unsaved rows are found by TempID. Deleting a row in the Added state removes it from the
        ' table outright, so nothing reaches the database for it.
        Dim sTEMP_ID = drvGridSelection("TempID").ToString
        For Each drTemp As DataRow In PMdtVerantwoordelijkheden.Select("TempID='" & sTEMP_ID & "'")
          drTemp.Delete()
        Next
      End If

      ' Delete raises RowDeleted rather than RowChanged, so the button state is refreshed by
      ' calling the handler directly.
      Row_Changed(Nothing, Nothing)

    Catch ex As Exception
    Finally
    End Try
  End Sub

  Private Sub grdHerstelWaarden_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
    ' Resets the fixed description for each known code. Rows with other codes or a NULL code are
    ' left alone, and deleted rows are skipped because reading their current values throws. A
    ' description is only assigned when it differs.
    For Each drTemp As DataRow In PMdtVerantwoordelijkheden.Rows
      If drTemp.RowState = DataRowState.Deleted Then Continue For
      If drTemp("code") IsNot DBNull.Value Then
        If drTemp("code").ToString = "ACC" AndAlso drTemp("omschrijving").ToString <> "Accountant" Then drTemp("omschrijving") = "Accountant"
        If drTemp("code").ToString = "ACN" AndAlso drTemp("omschrijving").ToString <> "Accountant werkprogramma" Then drTemp("omschrijving") = "Accountant werkprogramma"
        If drTemp("code").ToString = "CB" AndAlso drTemp("omschrijving").ToString <> "Cliëntbegeleider" Then drTemp("omschrijving") = "Cliëntbegeleider"
        If drTemp("code").ToString = "DEC" AndAlso drTemp("omschrijving").ToString <> "Declarant" Then drTemp("omschrijving") = "Declarant"
        If drTemp("code").ToString = "FA" AndAlso drTemp("omschrijving").ToString <> "Fiscaal adviseur" Then drTemp("omschrijving") = "Fiscaal adviseur"
        If drTemp("code").ToString = "KWB" AndAlso drTemp("omschrijving").ToString <> "Interne kwaliteitsbeoordelaar" Then drTemp("omschrijving") = "Interne kwaliteitsbeoordelaar"
        If drTemp("code").ToString = "UV" AndAlso drTemp("omschrijving").ToString <> "Uitvoerder" Then drTemp("omschrijving") = "Uitvoerder"
        If drTemp("code").ToString = "CT" AndAlso drTemp("omschrijving").ToString <> "Controleur" Then drTemp("omschrijving") = "Controleur"
        If drTemp("code").ToString = "AW" AndAlso drTemp("omschrijving").ToString <> "Afwikkelaar" Then drTemp("omschrijving") = "Afwikkelaar"
        If drTemp("code").ToString = "MV" AndAlso drTemp("omschrijving").ToString <> "Meewerkend vennoot" Then drTemp("omschrijving") = "Meewerkend vennoot"
      End If

    Next
  End Sub

  Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)
    ' The window closes whatever the save did; if changes are still pending, the Closing handler
    ' asks again.
    cmdOpslaan_Click(sender, e)
    Me.Close()
  End Sub

  Private Sub cmdOpslaan_Click(sender As Object, eventArgs As RoutedEventArgs)
    Dim sError As String

    Try
      '--- Eerst testen of er wijzigingen in de dataset zijn aangebracht
      If PMdtVerantwoordelijkheden.GetChanges Is Nothing Then Exit Sub

      Dim iID As Long = 0
      ' Walks the copy returned by GetChanges, whose row states match the table rows and whose
      ' deleted rows still hold their original ID.
      For Each drTemp As DataRow In PMdtVerantwoordelijkheden.GetChanges.Rows
        If drTemp.RowState = DataRowState.Modified Then
          ' For an update, ID is the key, and only code and omschrijving are sent; TempID, Module
          ' and IsEditable are never written.
          iID = CLng(drTemp("ID"))
          Dim PMhshUpdateValues As New Hashtable
          PMhshUpdateValues.Add("ID", iID)
          Dim PMhshChangeValues As New Hashtable
          For Each dcTemp As DataColumn In PMdtVerantwoordelijkheden.Columns
            If dcTemp.ColumnName <> "ID" AndAlso dcTemp.ColumnName <> "TempID" AndAlso dcTemp.ColumnName <> "Module" AndAlso dcTemp.ColumnName <> "IsEditable" Then

              ' An empty description stops the whole save. Updated rows handled earlier in this loop
              ' are already written but remain marked as changed.
              If drTemp(dcTemp.ColumnName & "").ToString = "" AndAlso dcTemp.ColumnName = "omschrijving" Then
                PMmisc.msgBoxError("U kunt geen lege verantwoordelijkheidsomschrijving opslaan!", "", Me)
                Exit Sub
              End If

              If dcTemp.ColumnName = "code" Then
                If drTemp(dcTemp.ColumnName & "") Is DBNull.Value Then
                  ' A NULL code is sent as an empty string; the assignment changes the GetChanges
                  ' copy, not the grid row.
                  drTemp(dcTemp.ColumnName & "") = ""
                End If
              End If

              PMhshChangeValues.Add(dcTemp.ColumnName, drTemp(dcTemp.ColumnName & ""))
            End If
          Next

          '--- Hier is de DB-Update
          PMdb.UpdateRecords("Verantwoordelijkheden", PMhshChangeValues, PMhshUpdateValues)

          '--- Als de update fout gaat...
          If PMdb.ErrorCount > 0 Then
            ' Each write is followed by its own ErrorCount check. The first error text is shown
            ' and the loop stops, so rows handled before it are already written.
            sError = PMdb.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                               "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                               "SQL Server foutmelding: " & sError, "", Me)
            Exit Sub
          End If
        End If

        If drTemp.RowState = DataRowState.Added Then
          Dim PMhshChangeValues As New Hashtable
          For Each dcTemp As DataColumn In PMdtVerantwoordelijkheden.Columns
            If dcTemp.ColumnName <> "ID" AndAlso dcTemp.ColumnName <> "TempID" AndAlso dcTemp.ColumnName <> "Module" AndAlso dcTemp.ColumnName <> "IsEditable" Then
              If drTemp(dcTemp.ColumnName & "").ToString = "" AndAlso dcTemp.ColumnName = "omschrijving" Then
                PMmisc.msgBoxError("U kunt geen lege verantwoordelijkheidsomschrijving opslaan!", "", Me)
                Exit Sub
              End If
              If dcTemp.ColumnName = "code" Then
                If drTemp(dcTemp.ColumnName & "") Is DBNull.Value Then
                  drTemp(dcTemp.ColumnName & "") = ""
                End If
              End If
              PMhshChangeValues.Add(dcTemp.ColumnName, drTemp(dcTemp.ColumnName & ""))
            End If
          Next

          '--- Nu dan de recordinvoer naar de database
          iID = PMdb.InsertRecord("Verantwoordelijkheden", PMhshChangeValues)

          If PMdb.ErrorCount > 0 Then
            sError = PMdb.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                               "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                               "SQL Server foutmelding: " & sError, "", Me)
            Exit Sub
          End If
          ' The copy's row is not the grid row, so the grid row is found by TempID. It gets the
          ' new ID and AcceptChanges, so it is no longer Added and a later save cannot insert it
          ' twice.
          For Each drOrig As DataRow In PMdtVerantwoordelijkheden.Select("TempID='" & drTemp("TempID").ToString & "'")
            drOrig("ID") = iID
            drOrig.AcceptChanges()
          Next
        End If

        '--- Record verwijderen
        If drTemp.RowState = DataRowState.Deleted Then
          ' The Original version is read because the current values of a deleted row are not
          ' accessible.
          Dim sSQLDEL As String = "DELETE FROM Verantwoordelijkheden WHERE ID=" & CInt(drTemp("ID", DataRowVersion.Original)) & ""
          PMdb.ExecSQL(sSQLDEL)
          If PMdb.ErrorCount > 0 Then
            sError = PMdb.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                               "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                               "SQL Server foutmelding: " & sError, "", Me)
            Exit Sub
          End If
        End If

      Next

      '--- Opnieuw dataset opvullen, zodat Temp_rows (Added Rows met Temp_ID i.p.v. ID) weg zijn.
      PMdtVerantwoordelijkheden.AcceptChanges()
      ' With every change written and accepted, nothing is pending, so the buttons go off until
      ' the next edit.
      cmdOpslaan.IsEnabled = False
      cmdOpslaanEnSluiten.IsEnabled = False
      cmdHerstellen.IsEnabled = False
      cmdAnnuleren.IsEnabled = False

      FunctiesLocal.GetVerantwoordelijkheden(PMdb)

      '--- En tenslotte de zaak opnieuw opvullen
      GetVerantwoordelijkhedenGegevens()

    Catch ex As Exception
      ' Any unexpected exception during the save resets the cursor and shows its message; nothing
      ' after the failing step runs.
      Me.Cursor = Cursors.Arrow
      Mouse.OverrideCursor = Nothing
      PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
    Finally
    End Try

  End Sub

  Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)
    ' Brings back loaded values and deleted rows and drops added rows, leaving nothing pending.
    PMdtVerantwoordelijkheden.RejectChanges()
    cmdOpslaan.IsEnabled = False
    cmdOpslaanEnSluiten.IsEnabled = False
    cmdHerstellen.IsEnabled = False
    cmdAnnuleren.IsEnabled = False
  End Sub

  Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
    ' Because the changes are rejected first, the Closing handler finds nothing pending and closes
    ' without asking.
    PMdtVerantwoordelijkheden.RejectChanges()
    Me.Close()
  End Sub

  Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)
    ' Only turns the buttons on; they are turned off by the save and restore handlers.
    If PMdtVerantwoordelijkheden.GetChanges IsNot Nothing Then
      cmdOpslaan.IsEnabled = True
      cmdOpslaanEnSluiten.IsEnabled = True
      cmdHerstellen.IsEnabled = True
      cmdAnnuleren.IsEnabled = True
    End If
  End Sub

  Private Function CheckWijzigingenJN() As Boolean
    '--- Deze procedure wordt aangeroepen bij frmVerantwoordelijkheden_Closing
    Try
      Me.Cursor = Cursors.Arrow
      Mouse.OverrideCursor = Nothing
      ' The null-conditional covers a close before the table was loaded: nothing is pending, so
      ' there is no prompt.
      If PMdtVerantwoordelijkheden?.GetChanges IsNot Nothing Then
        Dim dlgResult As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in de huidige kaart met verantwoordelijkheden, maar deze (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine &
                                     "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
        ' After Yes the window stays open if the save stopped on an error or an empty
        ' description.
        If dlgResult = System.Windows.Forms.DialogResult.Yes Then
          ' Yes saves and closes only if nothing is left pending; No closes and discards the
          ' changes.
          cmdOpslaan_Click(Nothing, Nothing)
          If PMdtVerantwoordelijkheden.GetChanges IsNot Nothing Then Return False
        ElseIf dlgResult = System.Windows.Forms.DialogResult.Cancel Then
          Return False
        End If
      End If
      Return True
    Finally
      Me.Cursor = Cursors.Arrow
      Mouse.OverrideCursor = Nothing
    End Try
  End Function

  Private Sub frmHelp(ByVal sender As Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
    ' Opens at the mouse position and closes on the next click outside it.
    popupInfo.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
    popupInfo.IsOpen = True
    popupInfo.StaysOpen = False
  End Sub

  Private Sub frmClose(ByVal sender As Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
    Me.Close()
  End Sub

  Private Sub TextBlock_MouseLeftButtonDown(sender As Object, eventArgs As MouseButtonEventArgs)
    PMmisc.PM_ShowHelp("https://help.example/hrm/handleiding-hrm/starten-met-de-module")
  End Sub

  Private Sub frmVerantwoordelijkheden_Closing(sender As Object, eventArgs As System.ComponentModel.CancelEventArgs)
    If Not CheckWijzigingenJN() Then
      eventArgs.Cancel = True
      Exit Sub
    End If
    Try
      ' If no opener was set, this access throws and the empty Catch lets the close go ahead.
      If parentFormPersoneelsKaart.IsLoaded Then
        parentFormPersoneelsKaart.Opacity = 1.0
      End If
    Catch ex As Exception
    End Try
  End Sub

#End Region

End Class
