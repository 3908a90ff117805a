' Adds or removes one responsible person of a chosen type (Uitvoerder, Controleur or Afwikkelaar,
' picked with the option buttons) on the work programs of every client row checked in PMdtMain for
' a chosen year, and fills the combo of people who can still be added to one client's work
' program. A context-menu click opens a popup at the mouse point and fills its year and person
' combos, and the popup's confirm button runs the bulk routine. For each checked client, the bulk
' routine looks up the work program ID in tblGeleideAccControle by year and RelatieID and counts
' matching rows in tblGeleideAccControleVerantwoordelijken. It then calls a small query helper
' through _database and checks DbError right after each call. State is shared through _database,
' PMdtMain, the three option buttons, lvwWPklanten and the parent-form change flag.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ClientWorkProgramsWindow
    Inherits System.Windows.Window

    'Voor koppelen class
    Private _database As BRANODEX.DataBase

    'DataTable voor vullen lijsten

    'Membervariabelen voor koppelen met formulier met openstaande WP's voor een bepaalde medewerker

    'Naam verantwoordelijke

    'Popup


    'Listview sub controls

    'Lijst met verantwoordelijken

#Region "Verantwoordelijken"
    '=============================================================
    'Toevoegen verantwoordelijke uit uitgeselecteerde klanten
    '=============================================================
    Private Sub VerantwoordelijkeAanMultipleKlantenToevoegen()
        'Instellen muiscursor
        Me.Cursor = System.Windows.Input.Cursors.Wait
        ' Clearing the global override right after setting Wait lets the window's own Cursor show,
        ' so the wait cursor only appears over this window.
        Mouse.OverrideCursor = Nothing

        'Sluiten popup
        PopupWPVerantwoordelijkenToevoegen.IsOpen = False

        ' A separate status window reports progress, and DoEvents lets it paint before the
        ' database loop occupies the UI thread.
        Dim frmStatusInfo As New frmMsgBox
        frmStatusInfo.txtProcedureInfo.Text = "Verantwoordelijken toevoegen"
        frmStatusInfo.txtMsg.Text = "Bezig met controleren en toevoegen..."
        frmStatusInfo.Show()
        PMmisc.DoEvents()

        ' One outer Try covers the whole loop, so the first failure stops all remaining clients.
        ' Rows handled before the failure are not rolled back here.
        Try
            Dim iRelatieID As Integer = 0
            Dim iWPID As Integer = 0
            Dim iJaar As Integer = 0
            ' If no year can be read, CInt on the missing value throws. The routine then closes
            ' the status window and leaves quietly without a message or any change.
            Try
                ' The year is read from cmbJarenWPVerantwoordelijkenVerwijderen, the year combo
                ' named in both the add and remove routines.
                iJaar = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJarenWPVerantwoordelijkenVerwijderen), "Jaar"))
            Catch objException As Exception
                'Geen jaar geselecteerd
                frmStatusInfo.Close()
                ' OverrideCursor was already cleared at the start, so resetting the window cursor
                ' is enough on this early exit.
                Me.Cursor = System.Windows.Input.Cursors.Arrow
                Exit Sub
            End Try

            ' Unlike the year, no inner Try guards the person ID, so any failure here goes to the
            ' outer Catch and shows the error message.
            Dim iVerantwoordelijkeID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweWPVerantwoordelijkenToevoegen), "PersoonID"))
            Dim iGekozenAantal As Integer = 0
            Dim sVerantwoordelijkeType As String = ""
            ' Only rows with Aangevinkt True count. For example, with three checked rows where one
            ' has no work program for the year, one already holds the person and one does not,
            ' only the last gets an insert and iGekozenAantal ends at 1.
            For Each dtRow As DataRow In PMdtMain.Rows
                If CBool(dtRow("Aangevinkt")) = True Then
                    iRelatieID = CInt(dtRow("RelatieID"))

                    'Controleren of klant een WP heeft
                    iWPID = 0
                    ' When no work program exists for this client and year, the swallowed
                    ' exception leaves iWPID at 0 from the reset just above. The reset keeps a
                    ' previous client's ID from leaking into this row.
                    Try
                        iWPID = CInt(_database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iJaar & " AND RelatieID=" & iRelatieID & ""))

                    Catch objException As Exception
                        'Geen WP beschikbaar bij RelatieID
                    End Try

                    ' For an Integer, comparing with Nothing compares with 0, so only a found,
                    ' non-zero work program ID goes on.
                    If iWPID <> Nothing Then
                        'Vaststellen verantwoordelijktype
                        If optUitvoerders.IsChecked Then
                            ' The type is decided again for every row but comes only from the
                            ' option buttons. If none is checked it stays an empty string, and the
                            ' count and insert then use Type=''.
                            sVerantwoordelijkeType = "Uitvoerder"
                        Else
                            If optControleurs.IsChecked Then
                                sVerantwoordelijkeType = "Controleur"
                            Else
                                If optAfwikkelaars.IsChecked Then
                                    sVerantwoordelijkeType = "Afwikkelaar"
                                End If
                            End If
                        End If

                        'Controleren op verantwoordelijke
                        If _database.GetCount("PersoonID", "tblGeleideAccControleVerantwoordelijken", "WPID=" & iWPID & " AND InstructieID=0 AND PersoonID=" & iVerantwoordelijkeID & " AND Type='" & sVerantwoordelijkeType & "'") = 0 Then
                            ' The count above is limited to InstructieID=0, so only
                            ' work-program-level assignments count as duplicates; the same person
                            ' on an instruction does not block the insert.
                            frmStatusInfo.txtMsg.Text = "Toevoegen verantwoordelijke aan werkprogramma van " & dtRow("BedrijfsNaam").ToString & "..."
                            PMmisc.DoEvents()
                            ' The counter goes up before the insert. If the insert fails, the
                            ' exception skips the summary, so a wrong total is never shown.
                            iGekozenAantal += 1
                            UitvoerenQueryVerantwoordelijkeToevoegen(iWPID, iVerantwoordelijkeID, sVerantwoordelijkeType)
                            ' The database layer reports errors through DbError instead of
                            ' throwing. Turning the error into an exception here stops the loop
                            ' and sends the text to the outer Catch.
                            If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                            'Zet indicator wijziging op boolean variabelen
                            'voor koppelen met formulier voor een bepaalde medewerker met openstaande WP's van juiste jaar
                            If iRelatieID = parentFormAuditPlanRelatieIDOpenstaandWP Then
                                ' The flag is raised only when a row was actually changed for the
                                ' client the parent form is tracking, so the parent knows to
                                ' refresh that client's open work programs.
                                parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                            End If
                        End If
                    End If
                End If

            Next

            'Selectie van de juiste record terugzetten
            If lvwWPklanten.Items.Count > 0 Then
                'Selectie van de juiste record terugzetten
                PMmisc.SelectDataRowInListView(lvwWPklanten, "RelatieID", iRelatieID.ToString)
                ' After the loop, iRelatieID holds the last checked client's RelatieID, or 0 when
                ' nothing was checked. When that row is found in the list it is selected and
                ' scrolled into view.
                If lvwWPklanten.SelectedIndex <> -1 Then lvwWPklanten.ScrollIntoView(lvwWPklanten.Items(lvwWPklanten.SelectedIndex))
                ' When the RelatieID is not in the list, for example 0 after an empty selection,
                ' the first item is selected so the list never ends without a selection.
                If lvwWPklanten.SelectedIndex = -1 Then
                    lvwWPklanten.SelectedIndex = 0
                    lvwWPklanten.ScrollIntoView(lvwWPklanten.Items(lvwWPklanten.SelectedIndex))
                End If
            End If

            ' The summary gives how many work programs were changed. Skipped clients, those
            ' without a work program or already holding the person, are not counted.
            frmStatusInfo.txtMsg.Text = "Geselecteerde verantwoordelijke toegevoegd aan " & iGekozenAantal.ToString & " werkprogramma('s)..."
            PMmisc.DoEvents()
            ' Sleep blocks the UI thread for two seconds so the summary stays readable before the
            ' status window closes.
            System.Threading.Thread.Sleep(2000)
        Catch eX As Exception
            ' The cursor is restored before the error box is shown so the user is not left with a
            ' wait cursor while reading it.
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het toevoegen van verantwoordelijken." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & eX.Message, eX.Message, Me)
        End Try

        ' The status window is closed on both the normal path and after an error, since the Catch
        ' does not exit the routine.
        frmStatusInfo.Close()

        'Herstellen muiscursor
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    '=============================================================
    'Verwijderen verantwoordelijke uit uitgeselecteerde klanten
    '=============================================================
    Private Sub VerantwoordelijkeUitMultipleKlantenVerwijderen()
        'Instellen muiscursor
        Me.Cursor = System.Windows.Input.Cursors.Wait
        ' Same cursor handling as the add routine: the global override is cleared so only the
        ' window's Wait cursor applies.
        Mouse.OverrideCursor = Nothing

        'Sluiten popup
        PopupWPVerantwoordelijkenVerwijderen.IsOpen = False

        ' The removal routine mirrors the add routine. It differs in the person combo it reads,
        ' the existence test, which is inverted, and the query helper it calls.
        Dim frmStatusInfo As New frmMsgBox
        frmStatusInfo.txtProcedureInfo.Text = "Verantwoordelijken verwijderen"
        frmStatusInfo.txtMsg.Text = "Bezig met controleren en verwijderen..."
        frmStatusInfo.Show()
        PMmisc.DoEvents()

        ' An error partway through stops the loop, and clients already processed keep their
        ' removal.
        Try
            Dim iRelatieID As Integer = 0
            Dim iWPID As Integer = 0
            Dim iJaar As Integer = 0
            ' A missing year makes the routine close the status window and exit without a message.
            Try
                ' The year is taken from the same cmbJarenWPVerantwoordelijkenVerwijderen combo
                ' that the add routine uses.
                iJaar = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJarenWPVerantwoordelijkenVerwijderen), "Jaar"))
            Catch objException As Exception
                'Geen jaar geselecteerd
                frmStatusInfo.Close()
                Me.Cursor = System.Windows.Input.Cursors.Arrow
                Exit Sub
            End Try

            ' The person comes from cmbWPVerantwoordelijkenVerwijderen, the combo filled when the
            ' remove popup opens.
            Dim iVerantwoordelijkeID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWPVerantwoordelijkenVerwijderen), "PersoonID"))
            Dim iGekozenAantal As Integer = 0
            Dim sVerantwoordelijkeType As String = ""
            ' Only checked client rows are handled, and each needs an existing work program for
            ' the year before anything is removed.
            For Each dtRow As DataRow In PMdtMain.Rows
                If CBool(dtRow("Aangevinkt")) = True Then
                    iRelatieID = CInt(dtRow("RelatieID"))

                    'Controleren of klant een WP heeft
                    iWPID = 0
                    ' A missing work program leaves iWPID at 0, which the test below treats as no
                    ' work program.
                    Try
                        iWPID = CInt(_database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & iJaar & " AND RelatieID=" & iRelatieID & ""))

                    Catch objException As Exception
                        'Geen WP beschikbaar bij RelatieID
                    End Try

                    ' A zero ID means no work program was found, so the client is skipped.
                    If iWPID <> Nothing Then
                        'Vaststellen verantwoordelijktype
                        If optUitvoerders.IsChecked Then
                            ' The type again comes only from the option buttons and stays an empty
                            ' string when none is checked.
                            sVerantwoordelijkeType = "Uitvoerder"
                        Else
                            If optControleurs.IsChecked Then
                                sVerantwoordelijkeType = "Controleur"
                            Else
                                If optAfwikkelaars.IsChecked Then
                                    sVerantwoordelijkeType = "Afwikkelaar"
                                End If
                            End If
                        End If

                        'Controleren op verantwoordelijke
                        If _database.GetCount("PersoonID", "tblGeleideAccControleVerantwoordelijken", "WPID=" & iWPID & " AND InstructieID=0 AND PersoonID=" & iVerantwoordelijkeID & " AND Type='" & sVerantwoordelijkeType & "'") <> 0 Then
                            ' This branch is reached only when the person is actually assigned
                            ' with this type at InstructieID=0, so iGekozenAantal counts real
                            ' removals.
                            frmStatusInfo.txtMsg.Text = "Verwijderen verantwoordelijke uit werkprogramma van " & dtRow("BedrijfsNaam").ToString & "..."
                            PMmisc.DoEvents()
                            iGekozenAantal += 1
                            UitvoerenQueryVerantwoordelijkeVerwijderen(iWPID, iVerantwoordelijkeID, sVerantwoordelijkeType)
                            ' A database error is raised as an exception so the loop stops and the
                            ' message is shown.
                            If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))

                            'Zet indicator wijziging op boolean variabelen
                            'voor koppelen met formulier voor een bepaalde medewerker met openstaande WP's van juiste jaar
                            If iRelatieID = parentFormAuditPlanRelatieIDOpenstaandWP Then
                                ' The parent form's change flag is set only for the tracked client
                                ' and only when a row was deleted.
                                parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                            End If
                        End If
                    End If
                End If
            Next

            'Selectie van de juiste record terugzetten
            If lvwWPklanten.Items.Count > 0 Then
                'Selectie van de juiste record terugzetten
                PMmisc.SelectDataRowInListView(lvwWPklanten, "RelatieID", iRelatieID.ToString)
                ' Selection goes back to the last checked client, or to the first item when that
                ' client is not in the list.
                If lvwWPklanten.SelectedIndex <> -1 Then lvwWPklanten.ScrollIntoView(lvwWPklanten.Items(lvwWPklanten.SelectedIndex))
                If lvwWPklanten.SelectedIndex = -1 Then
                    lvwWPklanten.SelectedIndex = 0
                    ' Scrolling after forcing index 0 keeps the fallback selection visible.
                    lvwWPklanten.ScrollIntoView(lvwWPklanten.Items(lvwWPklanten.SelectedIndex))
                End If
            End If

            ' The reported number counts only work programs where the person was found and
            ' removed.
            frmStatusInfo.txtMsg.Text = "Geselecteerde verantwoordelijke verwijderd uit " & iGekozenAantal.ToString & " werkprogramma('s)..."
            PMmisc.DoEvents()
            ' A blocking two-second pause keeps the result visible.
            System.Threading.Thread.Sleep(2000)
        Catch eX As Exception
            ' On error the cursor is reset first, then the message is shown, and the status window
            ' is closed below.
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het verwijderen van verantwoordelijken." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & eX.Message, eX.Message, Me)
        End Try

        ' This close runs after both success and error.
        frmStatusInfo.Close()

        'Herstellen muiscursor
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    '=============================================================
    'Uitvoeren query voor toevoegen verantwoordelijke
    '=============================================================
    Private Sub UitvoerenQueryVerantwoordelijkeToevoegen(iWPID As Integer, iVerantwoordelijkeID As Integer, sType As String)
        ' The values are put straight into the SQL text. The type, quoted as a string, comes from
        ' the three literals set in the callers, or an empty string. Only WPID, PersoonID and Type
        ' are written.
        Dim sStrSQL As String = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, PersoonID, Type) VALUES (" & iWPID & ", " & iVerantwoordelijkeID & ", '" & sType & "')"
        _database.ExecSQL(sStrSQL)
    End Sub

    '=============================================================
    'Uitvoeren query voor verwijderen verantwoordelijke
    '=============================================================
    Private Sub UitvoerenQueryVerantwoordelijkeVerwijderen(iWPID As Integer, iVerantwoordelijkeID As Integer, sType As String)
        ' The delete is limited to InstructieID=0 and the given type, so the same person attached
        ' to an instruction or with another type keeps their rows.
        Dim sStrSQL As String = " DELETE FROM tblGeleideAccControleVerantwoordelijken WHERE WPID=" & iWPID & " AND InstructieID=0 AND Type='" & sType & "' AND PersoonID=" & iVerantwoordelijkeID & ""
        _database.ExecSQL(sStrSQL)
    End Sub

    '=============================================================
    'Toevoegen verantwoordelijke (Muis routine)
    '=============================================================
    Private Sub mnuVerantwoordelijkeMultipleKlantenToevoegen_Click(sender As Object, e As RoutedEventArgs)
        'Openen popup thuis personeel (eigen)
        PopupWPVerantwoordelijkenToevoegen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupWPVerantwoordelijkenToevoegen.IsOpen = True
        PopupWPVerantwoordelijkenToevoegen.StaysOpen = False

        ' The year combo is filled before the person combo, since the confirm routine needs both.
        VulComboJarenWPVerantwoordelijkenToevoegenVerwijderen()

        'Vullen combobox verantwoordelijk
        VulComboNieuweWPVerantwoordelijkenToevoegen()
    End Sub
    ''' <summary>
    ''' A change of type refills the person combo so it fits the newly chosen type.
    ''' </summary>
    Private Sub optUitvoerdersWPVerantwoordelijkenToevoegen_Click(sender As Object, e As RoutedEventArgs)
        VulComboNieuweWPVerantwoordelijkenToevoegen()
    End Sub

    ''' <summary>
    ''' The confirm button only starts the bulk add. That routine closes the popup itself.
    ''' </summary>
    Private Sub cmdBevestigenVerantwoordelijkeMultipleKlantenToevoegen_Click(sender As Object, e As RoutedEventArgs)
        VerantwoordelijkeAanMultipleKlantenToevoegen()
    End Sub
    '=============================================================
    'Verwijderen verantwoordelijke (Muis routine)
    '=============================================================
    Private Sub mnuVerantwoordelijkeMultipleKlantenVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        'Openen popup thuis personeel (eigen)
        PopupWPVerantwoordelijkenVerwijderen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        ' This popup is placed and closed the same way as the add popup.
        PopupWPVerantwoordelijkenVerwijderen.IsOpen = True
        PopupWPVerantwoordelijkenVerwijderen.StaysOpen = False

        ' The year combo is filled first, then the list of people who can be removed.
        VulComboJarenWPVerantwoordelijkenToevoegenVerwijderen()

        'Vullen combobox verantwoordelijk
        VulComboWPVerantwoordelijkenVerwijderen()
    End Sub
    ''' <summary>
    ''' A change of type refills the person combo for removal.
    ''' </summary>
    Private Sub optUitvoerdersWPVerantwoordelijkenVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        VulComboWPVerantwoordelijkenVerwijderen()
    End Sub

    ''' <summary>
    ''' The confirm button starts the bulk removal, which closes the popup itself.
    ''' </summary>
    Private Sub cmdBevestigenVerantwoordelijkeMultipleKlantenVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        VerantwoordelijkeUitMultipleKlantenVerwijderen()
    End Sub
    '=============================================================
    'Wijziging vullen verantwoordelijken
    '=============================================================
    Private Sub optUitvoerders_Click(sender As Object, e As RoutedEventArgs)
        ' Switching the type refreshes the list of assigned responsibles for that type.
        VulLijstGekozenVerantwoordelijken()
    End Sub

    '=============================================================
    'Instellen contextmenu voor toevoegen verantwoordelijken
    '=============================================================
    Private Sub lvwVerantwoordelijken_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' The menu comes from the window resources, and the code uses item 0 as add and item 1 as
        ' remove.
        Dim lvwMenu As ContextMenu = CType(Me.FindResource("ListViewContextMenuVerantwoordelijkenWP"), ContextMenu)
        Dim mnuItemToevoegen As MenuItem = CType(lvwMenu.Items(0), MenuItem)
        Dim mnuItemVerwijderen As MenuItem = CType(lvwMenu.Items(1), MenuItem)
        ' Headers follow the checked type. When no option is checked they keep their previous
        ' text.
        If optUitvoerders.IsChecked Then
            mnuItemToevoegen.Header = "Nieuwe uitvoerder aan werkprogramma toevoegen"
            mnuItemVerwijderen.Header = "Verwijder de geselecteerde uitvoerder uit het werkprogramma"
        Else
            If optControleurs.IsChecked Then
                mnuItemToevoegen.Header = "Nieuwe controleur aan werkprogramma toevoegen"
                mnuItemVerwijderen.Header = "Verwijder de geselecteerde controleur uit het werkprogramma"
            Else
                If optAfwikkelaars.IsChecked Then
                    mnuItemToevoegen.Header = "Nieuwe afwikkelaar aan werkprogramma toevoegen"
                    mnuItemVerwijderen.Header = "Verwijder de geselecteerde afwikkelaar uit het werkprogramma"
                End If
            End If
        End If
        ' Removing is offered only when the list shows at least one responsible.
        If lvwVerantwoordelijken.Items.Count = 0 Then
            mnuItemVerwijderen.IsEnabled = False
        Else
            mnuItemVerwijderen.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Fills cmbNieuweWPVerantwoordelijke with staff who may be added with the chosen type to the
    ''' work program of the selected client and year.
    ''' </summary>
    Private Sub mnuVerantwoordelijkeToevoegen_Click(sender As Object, e As RoutedEventArgs)
        'Haal gegevens op uit lijst met klanten
        Dim iJaar As Integer = 0
        Dim iRelatieID As Integer = 0
        Dim bGegevensOpgehaald As Boolean = True
        ' The SelectionChanged handler is detached while the combo's data and index are reset, so
        ' those changes do not run the handler. It is attached again below on every path.
        RemoveHandler cmbNieuweWPVerantwoordelijke.SelectionChanged, AddressOf cmbNieuweWPVerantwoordelijke_SelectionChanged
        Try
            ' The client comes from the selected list row and the year from the text of the
            ' selected ComboBoxItem. A failure in either marks the data as not fetched.
            iRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPklanten), "RelatieID"))
            iJaar = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)
        Catch ex As Exception
            bGegevensOpgehaald = False
        End Try

        If bGegevensOpgehaald Then
            'Muis aanpassen
            Me.Cursor = Cursors.Wait
            ' Here the override is set to the Wait cursor itself, so the wait cursor shows over
            ' the whole application during the query.
            Mouse.OverrideCursor = Me.Cursor

            Try
                'Ophalen mensen van afdeling waar die bij horen
                Dim dtPersoneel As DataTable = Nothing

                Dim sQuery As String = ""
                ' Each branch picks active staff with the matching role code, meaning no exit date
                ' or an exit date after today written as yyyy-MM-dd, and with a PersoneelsID. It
                ' leaves out anyone already assigned with that type at InstructieID=0 to this
                ' client's work program for the year.
                If optUitvoerders.IsChecked Then
                    sQuery = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, " &
                                     "tblPersoneelEigen.NaamPersoneel " &
                                     "FROM tblPersoneelEigen INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID " &
                                     "WHERE Verantwoordelijken.Code = 'UV' AND (DatumUitDienst Is Null OR (DatumUitDienst > '" & Date.Today.ToString("yyyy-MM-dd") & "')) AND PersoneelsID Is Not Null AND " &
                                         "(tblPersoneelEigen.PersoonID) Not In " &
                                         "(SELECT PersoonID FROM " &
                                             "(tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " &
                                             "WHERE Jaar=" & iJaar & " And RelatieID = " & iRelatieID & " AND Type='Uitvoerder' AND tblGeleideAccControleVerantwoordelijken.InstructieID=0) " &
                                 "ORDER BY tblPersoneelEigen.PersoneelsId"
                Else
                    If optControleurs.IsChecked Then
                        sQuery = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, " &
                                     "tblPersoneelEigen.NaamPersoneel " &
                                     "FROM tblPersoneelEigen INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID " &
                                     "WHERE Verantwoordelijken.Code = 'CT' AND (DatumUitDienst Is Null OR (DatumUitDienst > '" & Date.Today.ToString("yyyy-MM-dd") & "')) AND PersoneelsID Is Not Null AND " &
                                         "(tblPersoneelEigen.PersoonID) Not In " &
                                         "(SELECT PersoonID FROM " &
                                             "(tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " &
                                             "WHERE Jaar=" & iJaar & " And RelatieID = " & iRelatieID & " AND Type='Controleur' AND tblGeleideAccControleVerantwoordelijken.InstructieID=0) " &
                                 "ORDER BY tblPersoneelEigen.PersoneelsId"
                    Else
                        If optAfwikkelaars.IsChecked Then
                            ' DISTINCT is needed only here, because a person holding both the MV
                            ' and AW codes joins twice. For example, two Verantwoordelijken rows
                            ' for one PersoonID give two rows, which collapse into one.
                            sQuery = " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, " &
                                         "tblPersoneelEigen.NaamPersoneel " &
                                         "FROM tblPersoneelEigen INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID " &
                                         "WHERE (Verantwoordelijken.Code In ('MV','AW')) AND (DatumUitDienst Is Null OR (DatumUitDienst > '" & Date.Today.ToString("yyyy-MM-dd") & "')) AND PersoneelsID Is Not Null AND " &
                                             "(tblPersoneelEigen.PersoonID) Not In " &
                                             "(SELECT PersoonID FROM " &
                                                 "(tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " &
                                                 "WHERE Jaar=" & iJaar & " And RelatieID = " & iRelatieID & " AND Type='Afwikkelaar' AND tblGeleideAccControleVerantwoordelijken.InstructieID=0) " &
                                      "ORDER BY tblPersoneelEigen.PersoneelsId"
                        End If
                    End If
                End If

                ' When no option is checked, sQuery stays an empty string and is still passed to
                ' GetData, and any resulting error is reported by the Catch.
                dtPersoneel = New DataTable
                _database.GetData(sQuery, dtPersoneel)

                'Combobox vullen
                cmbNieuweWPVerantwoordelijke.DataContext = dtPersoneel
                ' The value path is the column name PersoonID, so SelectedValue gives the person's
                ' ID.
                cmbNieuweWPVerantwoordelijke.SelectedValuePath = dtPersoneel.Columns("PersoonID").ToString
                cmbNieuweWPVerantwoordelijke.IsEnabled = True
                ' No person is preselected, so a selection happens only when the user picks one.
                cmbNieuweWPVerantwoordelijke.SelectedIndex = -1

                'Verantwoordelijke combobox openen
                cmbNieuweWPVerantwoordelijke.Focus()
                ' The dropdown opens at once so the user can choose straight away.
                cmbNieuweWPVerantwoordelijke.IsDropDownOpen = True

            Catch ex As Exception
                ' On failure the cursor is restored before the message box, and the handler is
                ' still attached again below.
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het ophalen van verantwoordelijken." & System.Environment.NewLine & System.Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If
        ' The handler is attached again here whether or not the data was fetched, so it is always
        ' restored after the detach above.
        AddHandler cmbNieuweWPVerantwoordelijke.SelectionChanged, AddressOf cmbNieuweWPVerantwoordelijke_SelectionChanged

        'Muis aanpassen
        Me.Cursor = Cursors.Arrow
        ' Restoring the cursor and clearing the override here covers both the success path and the
        ' path where no data could be read.
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region
#Region "Combobox verantwoordelijken"
    ''' <summary>
    ''' When the mouse leaves, the combo is cleared and disabled until the menu fills it again.
    ''' </summary>
    Private Sub cmbNieuweWPVerantwoordelijke_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ' Setting the index to -1 happens while the SelectionChanged handler is attached, so WPF
        ' raises that event when an item was selected.
        cmbNieuweWPVerantwoordelijke.SelectedIndex = -1
        cmbNieuweWPVerantwoordelijke.IsEnabled = False
    End Sub

#End Region

End Class
