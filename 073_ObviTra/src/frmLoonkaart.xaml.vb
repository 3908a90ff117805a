Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX


Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "1.3 AFSLUITEN"
    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)

        ' On a failed check nothing is written and the save buttons stay enabled.
        If CheckValues() = False Then
            Exit Sub
        End If

        ' Taken before saving and before the list is refilled, so the employee can be reselected
        ' by the id the user saved under.
        Dim sNaam As String = txtPersoneelsId.Text

        'Bewaren
        Opslaan()

        'Wacht-cursor
        Cursor = Cursors.Wait
        ' The wait cursor is set again because Opslaan resets it to the arrow on its way out.
        Mouse.OverrideCursor = Cursor

        'Informeerscherm
        Dim dlg = New frmMsgBox()
        dlg.txtMsg.Text = "Kaart herconfigureren..."
        dlg.txtProcedureInfo.Text = "De applicatie legt gegevens vast, een ogenblik geduld svp..."
        dlg.Show()
        PMmisc.DoEvents()


        'Medewerker uit dienst = Inactief
        'De kaart moet selecteerbaar blijven gezien blijft alle gegevens kunnen weergeven
        'Indien inactief filter en verwijzen naar inactieve
        If (dpDatumUitDienst.SelectedDate IsNot Nothing OrElse dpDatumOverlijden.SelectedDate IsNot Nothing) AndAlso
           (DateTime.Now.Date >= dpDatumUitDienst.SelectedDate OrElse dpDatumOverlijden.SelectedDate IsNot Nothing) Then
            ' Reached when a death date is set, or when the leaving date is today or earlier. A
            ' leaving date of tomorrow with no death date falls to the active branch, so the card
            ' stays in the active list until that day.
            If chkInactief.IsChecked = False Then
                chkInactief.IsChecked = True
                ' Setting IsChecked from code does not raise Click in WPF, so the handler is
                ' called directly to switch the list to inactive employees.
                chkInactief_Click(Nothing, Nothing)
            End If

            ' Reselects the saved employee in the list that was just switched to.
            cmbPersoneel.SelectedValue = sNaam
        Else
            'Actieve medewerker=actief
            If chkActief.IsChecked = False Then
                chkActief.IsChecked = True
                ' Same reason as the inactive branch: the Click handler must run to refill the
                ' list with active employees.
                chkActief_Click(Nothing, Nothing)
            End If

            'Niet zomaar opnieuw inlezen want dat pikt kopie-kaart niet
            If txtPersoneelsId.Text <> sPersoneelsID Then
                ' The list is refilled only when the id changed since the card was loaded, for
                ' example on a copied card. Without this the new id is not in the list and the
                ' reselect below finds nothing. If the branch above already switched to active,
                ' the handler runs twice.
                chkActief_Click(Nothing, Nothing)
            End If


            ' Index before reselecting. It is used to detect that the selection did not move.
            Dim currInd As Integer = cmbPersoneel.SelectedIndex

            ' Hackje om de cmbPersoneel terug te zetten naar de juist geselecteerde persoon...
            cmbPersoneel.SelectedValue = sNaam

            If currInd = cmbPersoneel.SelectedIndex Then
                ' Reached only when the reselect left the index unchanged. The card is then
                ' refilled here from the saved data.
                VulPersoneelsKaart()
            End If

            'Metadata reload
            If sOpgeslagenMetaDataBestand <> "" Then
                ' For a new employee the node may not exist yet. The exception is swallowed and
                ' the name is kept for a later attempt.
                Try
                    Dim t = TreeData.GetNodeByName(sOpgeslagenMetaDataBestand)
                    t.IsSelected = True
                    t.BringIntoView()
                    sOpgeslagenMetaDataBestand = ""
                Catch ex As Exception
                    ' kan de waarde niet op verwezen worden geval van nieuwe medewerker.
                End Try

            End If
        End If

        'Informeerscherm sluiten
        dlg.Close()

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)
        If CheckValues() = False Then
            Exit Sub
        End If

        'Bewaren
        Opslaan()

        If PMdtMedewerkerRecord?.GetChanges() IsNot Nothing OrElse
           PMdtContractgegevens?.GetChanges() IsNot Nothing OrElse
           PMdtOpleidinggegevens?.GetChanges() IsNot Nothing OrElse
           PMdtFunctiegegevens?.GetChanges() IsNot Nothing Then
            cmdOpslaan.IsEnabled = True
            cmdOpslaanEnSluiten.IsEnabled = True
            Exit Sub
        End If

        Me.Close()

    End Sub

    Private Sub Opslaan()
        'Wacht-cursor
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        'Informeerscherm
        Dim dlg = New frmMsgBox()
        dlg.txtMsg.Text = "Bezig met opslaan van gegevens in personeelskaart..."
        dlg.txtProcedureInfo.Text = "De applicatie legt gegevens vast, een ogenblik geduld svp..."
        dlg.Show()
        ' Lets the info window render before the long database calls block the UI thread.
        PMmisc.DoEvents()

        'Verzamelde data wegschrijven in de DB.
        OpslaanInDB_Medewerker()
        OpslaanInDB_ContractGegevens()
        OpslaanInDB_Opleidinggegevens()
        OpslaanInDB_Functiegegevens()

        If pub_sPersDos <> "" Then
            'Er werd bestand(en) toegevoegd
            OpslaanInDB_Bestandsregistraties()
        End If

        'Inselecteerbaar om dubbel schrijven naar DB te vermijden
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False


        'Informeerscherm sluiten
        dlg.Close()

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub OpslaanInDB_Medewerker()

        Try
            ' GetChanges returns Nothing when no row was added, modified or deleted, so there is
            ' nothing to write.
            If PMdtMedewerkerRecord.GetChanges() Is Nothing Then
                Exit Sub
            End If

            'DataTable is gevuld en kan dus aangepast worden
            For Each RowChanged As DataRow In PMdtMedewerkerRecord.GetChanges.Rows
                If RowChanged.RowState = DataRowState.Modified Then
                    'Er staat een wijziging in de rij -> updaten van database.
                    Dim iID As Integer = RowChanged.Item("PersoonID")

                    '2.1 Definieer "WHERE"-clause
                    Dim HashTableWhere As New Hashtable
                    HashTableWhere.Add("PersoonID", iID)

                    '2.2 Definieer te updaten gegevens
                    Dim HashTableValues As New Hashtable
                    For Each Col As DataColumn In PMdtMedewerkerRecord.Columns
                        ' These columns are left out of the update. The ID and PersoonID keys are
                        ' excluded, and the others are handled elsewhere or not stored in this
                        ' table as they are.
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "PersoonID" AndAlso
                           Col.ColumnName <> "Foto" AndAlso
                           Col.ColumnName <> "Inlognaam" AndAlso
                           Col.ColumnName <> "PlanUrenTotaal" AndAlso
                           Col.ColumnName <> "WeekUrenTotaal" AndAlso
                           Col.ColumnName <> "Kantoorlocatie" Then
                            'ID overnemen doet Update crashen en primary key mag toch niet veranderd worden
                            'PersoonID overnemen is sowieso overbodig en doet bovendien Update crashen
                            'Inlognaam is "Read Only" veld - heeft extra property exressions die berekend zijn op een ander veld in de tabel.
                            'FOTO wordt apart behandeld en staat hier dus niet in
                            'PlanUrenTotaal -> eigenschap van de PersoCombo
                            'WeekUrenTotaal -> eigenschap van de PersoCombo
                            'Kantoorlocatie => ophalen via EntiteitID
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next
                    ' A DBNull EntiteitID gives "" here, so Kantoorlocatie is then left out of the
                    ' update and keeps its database value. For example, EntiteitID 7 writes
                    ' Kantoorlocatie = 7.
                    If RowChanged.Item("EntiteitID").ToString <> "" Then
                        HashTableValues.Add("Kantoorlocatie", CInt(RowChanged.Item("EntiteitID")))
                    End If

                    '2.3 Wegschrijven naar DB
                    _database.UpdateRecords("tblPersoneelEigen", HashTableValues, HashTableWhere)
                    ' ErrorCount is checked after every single call, so a failed row stops the
                    ' loop before later rows are sent.
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        ' Leaving here skips AcceptChanges, so every changed row stays marked,
                        ' including rows already written. The next save sends all of them again.
                        Exit Sub
                    End If
                End If
            Next

            ' Done... aan de DB toevertrouwen
            PMdtMedewerkerRecord.AcceptChanges()
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            ' An exception also skips AcceptChanges, so the changes stay pending.
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try
    End Sub

    Private Sub OpslaanInDB_ContractGegevens()

        Try
            If PMdtContractgegevens.GetChanges() Is Nothing Then
                Exit Sub
            End If

            'DataTable is gevuld en kan dus aangepast worden
            For Each RowChanged As DataRow In PMdtContractgegevens.GetChanges.Rows

                ' 2. Controleren welke status we opslaan:
                ' --> Er is reeds een record aanwezig (=update)
                If RowChanged.RowState = DataRowState.Modified Then
                    'Er staat een wijziging in de rij -> updaten van database.
                    Dim iContractID As Integer = RowChanged.Item("ID")

                    '2.1 Definieer "WHERE"-clause
                    Dim HashTableWhere As New Hashtable
                    HashTableWhere.Add("ID", iContractID)

                    '2.2 Definieer te updaten gegevens
                    Dim HashTableValues As New Hashtable    'Array met waarden die exact overeenstemmen met te updaten velden.
                    ' Excluded: ID is the key, PDFJN is handled outside this save, and TempID and
                    ' Entiteit are computed columns that cannot be written back.
                    For Each Col As DataColumn In PMdtContractgegevens.Columns
                        ' ID NIET - geïdentificeerder in WHERE clause.
                        ' PDFJN NIET - management van PDF-file wordt hier NIET uitgevoerd!
                        ' Idem TempID & Entiteit = calculated expression 
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "PDFJN" AndAlso
                           Col.ColumnName <> "TempID" AndAlso
                           Col.ColumnName <> "Entiteit" Then
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next

                    '2.3 Wegschrijven naar DB
                    _database.UpdateRecords("tblPersoneelEigenContracten", HashTableValues, HashTableWhere)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                End If

                If RowChanged.RowState = DataRowState.Added Then
                    '2. Wegschrijven naar DB
                    Dim HashTableValues As New Hashtable    'Array met waarden die exact overeenstemmen met te updaten velden.
                    ' ID is left out so the database assigns it on insert. The same exclusions as
                    ' for updates apply.
                    For Each Col As DataColumn In PMdtContractgegevens.Columns
                        ' ID NIET - geïdentificeerder in WHERE clause.
                        ' PDFJN NIET - management van PDF-file wordt hier NIET uitgevoerd!
                        ' Idem TempID & Entiteit = calculated expression 
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "PDFJN" AndAlso
                           Col.ColumnName <> "TempID" AndAlso
                           Col.ColumnName <> "Entiteit" Then
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next

                    Dim iNieuwID As Integer = _database.InsertRecord("tblPersoneelEigenContracten", HashTableValues)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtContractgegevens.Select("TempID='" & RowChanged.Item("TempID").ToString & "'")
                        drSaved("ID") = iNieuwID
                        drSaved.AcceptChanges()
                    Next
                End If

                ' The fields of a deleted row cannot be read without DataRowVersion.Original, so
                ' the ID is read from that version of each deleted row.
                If RowChanged.RowState = DataRowState.Deleted Then
                    ' CInt throws on an empty ID. The Catch below then
                    ' reports it and no changes are accepted.
                    Dim s As String = "DELETE FROM tblPersoneelEigenContracten WHERE ID=" & CInt(RowChanged.Item("ID", DataRowVersion.Original)) & ""
                    _database.ExecSQL(s)      'Vernietigen van het actuele record van tblPersoneelEigenContracten in de DB
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                End If

            Next

            ' Done... aan de DB toevertrouwen
            PMdtContractgegevens.AcceptChanges()

        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try

    End Sub

    Private Sub OpslaanInDB_Opleidinggegevens()

        Try
            If PMdtOpleidinggegevens.GetChanges() Is Nothing Then Exit Sub

            'DataTable is gevuld en kan dus aangepast worden
            For Each RowChanged As DataRow In PMdtOpleidinggegevens.GetChanges.Rows

                ' 2. Controleren welke status we opslaan.

                If RowChanged.RowState = DataRowState.Modified Then
                    ' Training rows are keyed on ID.
                    Dim iOpleidingsID As Integer = RowChanged.Item("ID")

                    '2.1 Definieer "WHERE"-clause
                    Dim HashTableWhere As New Hashtable
                    HashTableWhere.Add("ID", iOpleidingsID)

                    '2.2 Definieer te updaten gegevens
                    Dim HashTableValues As New Hashtable    'Array met waarden die exact overeenstemmen met te updaten velden.
                    ' Excluded: ID is the key, PDFJN is handled outside this save, and TempID is a
                    ' computed column.
                    For Each Col As DataColumn In PMdtOpleidinggegevens.Columns
                        ' ID NIET - geïdentificeerder in WHERE clause.
                        ' PDFJN NIET - management van PDF-file wordt hier NIET uitgevoerd!
                        ' Idem TempID = calculated expression 
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "PDFJN" AndAlso
                           Col.ColumnName <> "TempID" Then
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next

                    '2.3 Wegschrijven naar DB
                    _database.UpdateRecords("tblPersoneelEigenOpleidingen", HashTableValues, HashTableWhere)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                End If

                If RowChanged.RowState = DataRowState.Added Then
                    '2. Wegschrijven naar DB
                    Dim HashTableValues As New Hashtable    'Array met waarden die exact overeenstemmen met te updaten velden.
                    For Each Col As DataColumn In PMdtOpleidinggegevens.Columns
                        ' ID NIET - geïdentificeerder in WHERE clause.
                        ' PDFJN NIET - management van PDF-file wordt hier NIET uitgevoerd!
                        ' Idem TempID = calculated expression 
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "PDFJN" AndAlso
                           Col.ColumnName <> "TempID" Then
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next

                    Dim iNieuwID As Integer = _database.InsertRecord("tblPersoneelEigenOpleidingen", HashTableValues)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtOpleidinggegevens.Select("TempID='" & RowChanged.Item("TempID").ToString & "'")
                        drSaved("ID") = iNieuwID
                        drSaved.AcceptChanges()
                    Next
                End If

                If RowChanged.RowState = DataRowState.Deleted Then
                    ' Same rule as for contracts: the ID comes from the original version of
                    ' the deleted row, and CInt fails on an empty value.
                    Dim s As String = "DELETE FROM tblPersoneelEigenOpleidingen WHERE ID=" & CInt(RowChanged.Item("ID", DataRowVersion.Original)) & ""
                    _database.ExecSQL(s)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                End If
            Next

            ' Done... aan de DB toevertrouwen
            PMdtOpleidinggegevens.AcceptChanges()

        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try

    End Sub

    Private Sub OpslaanInDB_Functiegegevens()

        Try
            If PMdtFunctiegegevens.GetChanges() Is Nothing Then Exit Sub

            'DataTable is gevuld en kan dus aangepast worden
            For Each RowChanged As DataRow In PMdtFunctiegegevens.GetChanges.Rows

                ' 2. Controleren welke status we opslaan.

                If RowChanged.RowState = DataRowState.Modified Then
                    Dim iOpleidingsID As Integer = RowChanged.Item("ID")

                    '2.1 Definieer "WHERE"-clause
                    Dim HashTableWhere As New Hashtable
                    HashTableWhere.Add("ID", iOpleidingsID)

                    '2.2 Definieer te updaten gegevens
                    Dim HashTableValues As New Hashtable    'Array met waarden die exact overeenstemmen met te updaten velden.
                    ' FTEfactor, TotaalEven, TotaalOneven and Weekgemiddelde are never written, on
                    ' update or on insert. Only the other columns reach tblPersoneelEigenFuncties.
                    For Each Col As DataColumn In PMdtFunctiegegevens.Columns
                        ' ID NIET - geïdentificeerder in WHERE clause.
                        ' Idem TempID = calculated expression 
                        ' Idem FTEfactor en de 3 weekgegevens
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "TempID" AndAlso
                           Col.ColumnName <> "FTEfactor" AndAlso
                           Col.ColumnName <> "TotaalEven" AndAlso
                           Col.ColumnName <> "TotaalOneven" AndAlso
                           Col.ColumnName <> "Weekgemiddelde" Then
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next

                    '2.3 Wegschrijven naar DB
                    _database.UpdateRecords("tblPersoneelEigenFuncties", HashTableValues, HashTableWhere)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                End If

                If RowChanged.RowState = DataRowState.Added Then
                    '2. Wegschrijven naar DB
                    Dim HashTableValues As New Hashtable    'Array met waarden die exact overeenstemmen met te updaten velden.
                    For Each Col As DataColumn In PMdtFunctiegegevens.Columns
                        ' ID NIET - geïdentificeerder in WHERE clause.
                        ' Idem TempID = calculated expression 
                        ' Idem FTEfactor en de 3 weekgegevens
                        If Col.ColumnName <> "ID" AndAlso
                           Col.ColumnName <> "TempID" AndAlso
                           Col.ColumnName <> "FTEfactor" AndAlso
                           Col.ColumnName <> "TotaalEven" AndAlso
                           Col.ColumnName <> "TotaalOneven" AndAlso
                           Col.ColumnName <> "Weekgemiddelde" Then
                            HashTableValues.Add(Col.ColumnName, RowChanged.Item(Col.ColumnName & ""))
                        End If
                    Next

                    Dim iNieuwID As Integer = _database.InsertRecord("tblPersoneelEigenFuncties", HashTableValues)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtFunctiegegevens.Select("TempID='" & RowChanged.Item("TempID").ToString & "'")
                        drSaved("ID") = iNieuwID
                        drSaved.AcceptChanges()
                    Next
                End If

                If RowChanged.RowState = DataRowState.Deleted Then
                    ' Same rule as for contracts: the ID comes from the original version of the
                    ' deleted row, and CInt fails on an empty value.
                    Dim s As String = "DELETE FROM tblPersoneelEigenFuncties WHERE ID=" & CInt(RowChanged.Item("ID", DataRowVersion.Original)) & ""
                    _database.ExecSQL(s)
                    If _database.ErrorCount > 0 Then
                        Dim msg As String = _database.GetErrorText(1)
                        '3. afhandelen opslaan + sql fouten
                        Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                           "De gewijzigde gegevens zijn NIET opgeslagen. " &
                                           "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                                           "SQL Server foutmelding: " & msg, "", Me)
                        Exit Sub
                    End If
                End If
            Next

            ' Done... aan de DB toevertrouwen
            PMdtFunctiegegevens.AcceptChanges()

        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try

    End Sub

#End Region

End Class
