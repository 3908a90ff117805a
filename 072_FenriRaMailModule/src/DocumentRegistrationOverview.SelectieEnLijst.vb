' Handles the selection and list part of the document registration overview window: tab switching,
' the period filter, the search filter combo boxes and the registrations list with its context
' menu. The period option handlers set the shared fields priv_iAantalDagenTerug, priv_sSelectie
' and priv_sPeriode and then call VulComboBoxenTab1 to refill the filters for that period. The
' list itself is filled only by VulOverzichtsLijst when the search button is pressed. Edited
' descriptions in the list are written to the database when the mouse leaves the list, and
' deletions go through a confirmation popup that removes the database registration first and the
' file second.
Imports System.ComponentModel
Imports System.IO
Imports BRANODEX
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media
Imports SortableWPFGridView
Imports System.Windows.Markup

Partial Public Class DocumentRegistrationOverview
    Inherits Window

    'Dit is een property om de huidige weergave vast te houden bij verversen data

    Private Sub MainTabControl_SelectionChanged(sender As Object, eventArgs As SelectionChangedEventArgs)
        ' The sender is always the tab control, and its selected item is expected to be a TabItem.
        Dim tabitem As TabItem = DirectCast(DirectCast(sender, TabControl).SelectedItem, TabItem)
        If tabitem IsNot Nothing Then

            ' Outlook folders are loaded only the first time the e-mail tab is shown, while the
            ' tree is still empty, and later visits reuse the loaded tree.
            If tabitem.Name = "RegisterEmailTabItem" Then
                If EmailTreeView.Items.Count = 0 Then
                    Me.Cursor = System.Windows.Input.Cursors.Wait
                    Mouse.OverrideCursor = Me.Cursor
                    If VulOutlookFolders() = False Then
                        ' The handler is detached while the tab is reset to the first tab, so that
                        ' changing SelectedIndex does not run this method again and retry the
                        ' Outlook load.
                        RemoveHandler MainTabControl.SelectionChanged, AddressOf MainTabControl_SelectionChanged
                        MainTabControl.SelectedIndex = 0
                        AddHandler MainTabControl.SelectionChanged, AddressOf MainTabControl_SelectionChanged
                    End If
                    Me.Cursor = System.Windows.Input.Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    ' Leaving here means the tab index 5 check below is skipped for this
                    ' selection.
                    Exit Sub
                End If
            End If

            ' Tab index 5 only opens dossier management and then moves the selection back to tab
            ' index 4, so the user never stays on that tab.
            If MainTabControl.SelectedIndex = 5 Then
                OpenDossierbeheer()
                MainTabControl.SelectedIndex = 4
            End If

        End If
    End Sub

    Private Sub mnuRegistratieinstellingen_Click(sender As Object, eventArgs As RoutedEventArgs)
        ' A new view model is created each time, so the settings dialog starts from fresh state,
        ' and ShowDialog blocks until it closes.
        Dim dialog = New BRANODEX.File.Registration.SettingsView With {.DataContext = New BRANODEX.File.Registration.SettingsViewModel()}
        dialog.ShowDialog()
    End Sub

    'Document ombouw instellingen GUI openen
    Private Sub MnuDocMakerinstellingen_Click(sender As Object, e As RoutedEventArgs)
        ' The window is dimmed and shows a wait cursor while the modal dialog is open, and both
        ' are restored after ShowDialog returns.
        Me.Opacity = 0.8
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Nothing
        Dim DocMakerinstellingen As New BRANODEX.File.DocMaker.frmDocMakerInstellingen()
        DocMakerinstellingen.ShowDialog()
        Me.Opacity = 1
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    '####################################################
    '####################################################
    '### VUL OVERZICHT TAB 1 ############################
    '####################################################
    '####################################################

    Private Sub optVandaag_Click(sender As Object, e As RoutedEventArgs)

        'bewaar selecties voor een eventuele wijziging
        VulRememberVariabelen()

        ' The date handler is detached before the date is cleared, so clearing it does not refill
        ' the filters with a date selection; optSpecDatum_Click attaches it again.
        RemoveHandler Me.dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged
        Me.dpDatum.SelectedDate = Nothing
        Me.dpDatum.IsEnabled = False
        Me.btnVolgende.IsEnabled = False
        Me.btnVorige.IsEnabled = False

        If Me.optShowVandaag.IsChecked = True Then
            priv_iAantalDagenTerug = 0
            priv_sSelectie = "Periode: vandaag"
            priv_sPeriode = "Onbeperkt"
        ElseIf Me.optShowDezeWeek.IsChecked = True Then
            ' DayOfWeek counts Sunday as 0, so it is shifted to count from Monday. On a Wednesday (3)
            ' this gives -2, and on a Sunday -6, which goes back to Monday.
            priv_iAantalDagenTerug = ((CInt(Now.DayOfWeek) + 6) Mod 7) * -1
            priv_sSelectie = "Periode: deze week"
            priv_sPeriode = "DezeWeek"
        ElseIf Me.optShowDezeMaand.IsChecked = True Then
            ' Goes back to the first of the month; on the 15th this gives -15 + 1 = -14.
            priv_iAantalDagenTerug = (Now.Day * -1) + 1
            priv_sSelectie = "Periode: deze maand"
            priv_sPeriode = "DezeMaand"
        ElseIf Me.optShowAfgelopen31dagen.IsChecked = True Then
            ' -30 together with today gives the 31 days named in the label.
            priv_iAantalDagenTerug = -30
            priv_sSelectie = "Periode: afgelopen 31 dagen"
            priv_sPeriode = "DertigDagen"
        ElseIf Me.optShowAfgelopen90dagen.IsChecked = True Then
            ' -89 together with today gives the 90 days named in the label.
            priv_iAantalDagenTerug = -89
            priv_sSelectie = "Periode: afgelopen 90 dagen"
            priv_sPeriode = "NegentigDagen"
        ElseIf Me.optShowDitJaar.IsChecked = True Then
            ' Goes back to 1 January; on 1 February (day 32) this gives -32 + 1 = -31.
            priv_iAantalDagenTerug = (Now.DayOfYear * -1) + 1
            priv_sSelectie = "Periode: dit jaar"
            priv_sPeriode = "DitJaar"
        ElseIf Me.optShowAfgelopen365dagen.IsChecked = True Then
            priv_iAantalDagenTerug = -365
            priv_sSelectie = "Periode: afgelopen 365 dagen (1 jr)"
            priv_sPeriode = "DrievijfenzestigDagen"
        ElseIf Me.optShowAfgelopen730dagen.IsChecked = True Then
            priv_iAantalDagenTerug = -730
            priv_sSelectie = "Periode: afgelopen 730 dagen (2 jr)"
            priv_sPeriode = "ZevendertigDagen"
        ElseIf Me.optShowSpecDatum.IsChecked = True Then
            ' priv_sSelectie is not set in this branch, because dpDatum_SelectedDateChanged sets
            ' it from the chosen date.
            priv_iAantalDagenTerug = 0
            'De periode is ook voor het uitklapmenu; omdat hier een verschil in is tov Registratie Tab
            priv_sPeriode = "Onbeperkt"
        ElseIf Me.optShowOnbeperkt.IsChecked = True Then
            priv_iAantalDagenTerug = 0
            priv_sSelectie = "Periode: alle periodes"
            priv_sPeriode = "Onbeperkt"
        End If

        ' The right-click hint is added only when a selection text has been set.
        If priv_sSelectie <> "" Then priv_sSelectie &= "; gebruik uw rechtermuisknop voor een contextmenu."
        VulComboBoxenTab1()

    End Sub

    Private Sub optSpecDatum_Click(sender As Object, e As RoutedEventArgs)
        If Me.optShowSpecDatum.IsChecked = True Then
            priv_iAantalDagenTerug = 0
            Me.dpDatum.IsEnabled = True
            ' Setting SelectedDate after attaching the handler raises dpDatum_SelectedDateChanged,
            ' which sets the selection text to today and refills the filters.
            AddHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged
            Me.dpDatum.SelectedDate = Now.Date
            Me.btnVolgende.IsEnabled = True
            Me.btnVorige.IsEnabled = True
        End If
    End Sub

    Private Sub dpDatum_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
        ' A cleared date (no value) is ignored, so clearing the picker does not change the
        ' selection or refill anything.
        If Me.dpDatum.SelectedDate.HasValue Then
            priv_iAantalDagenTerug = 0
            Dim PeriodeWaarde As Date = Me.dpDatum.SelectedDate.Value
            ' ToShortDateString formats the date in the current culture.
            priv_sSelectie = "Datum: " & PeriodeWaarde.ToShortDateString
            VulComboBoxenTab1()
        End If
    End Sub

    Private Sub optAlleCategorieen_Click(sender As Object, e As RoutedEventArgs)
        VulComboBoxenTab1()
    End Sub

    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)
        ' The buttons are enabled only in specific-date mode, where the picker has a date, so
        ' Value is read directly. The date change also raises dpDatum_SelectedDateChanged, which
        ' updates the selection text to the new day.
        Me.dpDatum.SelectedDate = Me.dpDatum.SelectedDate.Value.AddDays(-1)
        VulComboBoxenTab1()
    End Sub

    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)
        Me.dpDatum.SelectedDate = Me.dpDatum.SelectedDate.Value.AddDays(1)
        VulComboBoxenTab1()
    End Sub

    Private Sub cmbRegistrantAlle_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Changing the registrant empties the list and its result label, and the list stays empty
        ' until the search button runs VulOverzichtsLijst again.
        Me.lvwOverzichtBestandsRegistraties.DataContext = Nothing
        Me.lvwOverzichtBestandsRegistraties.ToolTip = "Geen selectie"
        Me.lblZoekResultaat.Text = "-"
    End Sub

    Private Sub cmdCleanRegistrantAlle_Click(sender As Object, e As RoutedEventArgs)
        ' Setting index -1 clears the combo box, so no value is chosen for that field.
        Me.cmbRegistrantAlle.SelectedIndex = -1
    End Sub
    Private Sub cmdCleanOntvangerPostIn_Click(sender As Object, e As RoutedEventArgs)
        Me.cmbOntvangerPostIn.SelectedIndex = -1
    End Sub
    Private Sub cmdCleanVanPostIn_Click(sender As Object, e As RoutedEventArgs)
        Me.cmbVanPostIn.SelectedIndex = -1
    End Sub
    Private Sub cmdCleanVerzenderPostUit_Click(sender As Object, e As RoutedEventArgs)
        Me.cmbVerzenderPostUit.SelectedIndex = -1
    End Sub
    Private Sub cmdCleanAanPostUit_Click(sender As Object, e As RoutedEventArgs)
        Me.cmbAanPostUit.SelectedIndex = -1
    End Sub
    Private Sub cmdZoekenTab1_Click(sender As Object, e As RoutedEventArgs)
        'Dit is de procedure buiten menu om te zoeken in bestand
        VulOverzichtsLijst()
    End Sub

    Private Sub chkDraaiLijst_Click(sender As Object, e As RoutedEventArgs)

        If Me.chkDraaiLijst.IsChecked = True Then
            ' RightToLeft mirrors the list, so its column order is reversed on screen.
            Me.lvwOverzichtBestandsRegistraties.FlowDirection = System.Windows.FlowDirection.RightToLeft
            Me.chkDraaiLijst.ToolTip = "Lijst ontspiegelen"
        Else
            Me.lvwOverzichtBestandsRegistraties.FlowDirection = System.Windows.FlowDirection.LeftToRight
            Me.chkDraaiLijst.ToolTip = "Lijst spiegelen"
        End If

    End Sub

    Private Sub lvwOverzichtBestandsRegistraties_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        ' The context menu is a shared resource, so the enabled state of each item is set again
        ' every time it opens, based on the selected row.
        Dim conmenu As ContextMenu = DirectCast(FindResource("OverzichtenContextMenu"), ContextMenu)

        ' Marking the event handled stops the menu from opening when the list is empty.
        If Not (Me.lvwOverzichtBestandsRegistraties.HasItems) Then
            e.Handled = True
            Exit Sub
        End If

        Dim CurrentRecordDRSyncStatus As String
        ' Rows whose RegistratieType is "DR" need IsDigiRecordAuthenticated for the viewer and
        ' open actions, and cannot be deleted here.
        CurrentRecordDRSyncStatus = (PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "RegistratieType")).ToString

        For Each mnu As MenuItem In conmenu.Items.OfType(Of MenuItem)()
            Select Case mnu.Name
                Case "mnuOpenBestandInViewer"
                    mnu.IsEnabled = True
                    If CurrentRecordDRSyncStatus = "DR" Then
                        If Not Me.IsDigiRecordAuthenticated Then mnu.IsEnabled = False
                    End If
                Case "mnuOpenDigiRecord"
                    If CurrentRecordDRSyncStatus = "DR" Then
                        If Not Me.IsDigiRecordAuthenticated Then
                            mnu.IsEnabled = False
                        Else
                            mnu.IsEnabled = True
                        End If
                    Else
                        mnu.IsEnabled = False
                    End If
                Case "mnuAfhandelen"
                    ' Rows with Type "-" have no post type and cannot be handled; other rows can
                    ' be handled until AfgehandeldJN is true.
                    If (PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "Type")).ToString <> "-" Then
                        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "AfgehandeldJN") Then
                            mnu.IsEnabled = False
                        Else
                            mnu.IsEnabled = True
                        End If
                    Else
                        mnu.IsEnabled = False
                    End If
                Case "mnuDeleteFile"
                    mnu.IsEnabled = True

                    If CurrentRecordDRSyncStatus = "DR" Then
                        mnu.IsEnabled = False
                    Else
                        Dim iDocid As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "Doc_id")
                        ' A user who is not priv_bBeheerder may delete only rows whose Registrant
                        ' equals priv_iPersoonID.
                        If Not priv_bBeheerder Then
                            Dim iRegistrant As Integer = 0
                            Try
                                iRegistrant = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "Registrant")
                            Catch ex As Exception
                                mnu.IsEnabled = False
                            End Try
                            If iRegistrant <> priv_iPersoonID Then
                                mnu.IsEnabled = False
                            End If
                        End If
                    End If
            End Select
        Next

    End Sub

    Private Sub lvwOverzichtBestandsRegistraties_MouseLeave(sender As Object, e As MouseEventArgs)

        ' Edited descriptions are saved when the mouse leaves the list, and only rows whose state
        ' is Modified are written.
        If PMdtOverzicht Is Nothing Then Exit Sub
        Try
            Dim dtChanges As DataTable = PMdtOverzicht.GetChanges()
            If dtChanges IsNot Nothing Then
                If dtChanges.Rows.Count > 0 Then
                    Me.Cursor = System.Windows.Input.Cursors.Wait
                    Mouse.OverrideCursor = Me.Cursor
                    'Update omschrijving
                    For Each Gewijzigd In dtChanges.Rows
                        If DirectCast(Gewijzigd, DataRow).RowState = DataRowState.Modified Then
                            Dim iDocId As Long = CLng(DirectCast(Gewijzigd, DataRow)("Doc_id"))
                            Dim sOmschrijving As String = DirectCast(Gewijzigd, DataRow)("DocumentOmschrijving").ToString
                            ' A description of "-" or an empty one ends the Try here, so
                            ' AcceptChanges is not reached and the pending changes stay in the
                            ' table.
                            If (sOmschrijving = "-") Or (sOmschrijving = "") Then
                                Exit Try
                            Else
                                Dim HTSearch As New Hashtable
                                HTSearch.Add("Doc_id", iDocId)
                                Dim HTKeyValue As New Hashtable
                                ' The description is cut to 899 characters by LimitString and
                                ' stored in Opm of tblDocs, keyed by Doc_id.
                                HTKeyValue.Add("Opm", ClsPMDocMakerGeneral.LimitString(sOmschrijving, 899))
                                DatabaseHelper.UpdateRecords("tblDocs", HTKeyValue, HTSearch)
                                If DatabaseHelper.ErrorCount > 0 Then
                                    Dim sErrorText As String = DatabaseHelper.GetErrorText(1)
                                    PMmisc.msgBoxError("De omschrijving kon niet worden opgeslagen!" & Environment.NewLine & Environment.NewLine & sErrorText, sErrorText, Me)
                                    Exit Try
                                Else
                                    ' For "Post in" and "Post uit" rows the same text is also
                                    ' stored in Omschrijving of the inbound or outbound post
                                    ' table, keyed by PostNr.
                                    If DirectCast(Gewijzigd, DataRow)("Type").ToString = "Post in" Then
                                        'gebruik Post Nummer in HTSearch
                                        Dim iPostNummer As Long = CLng(DirectCast(Gewijzigd, DataRow)("PostNr"))
                                        HTSearch = New Hashtable
                                        HTSearch.Add("PostNummer", iPostNummer)
                                        HTKeyValue = New Hashtable
                                        HTKeyValue.Add("Omschrijving", ClsPMDocMakerGeneral.LimitString(sOmschrijving, 899))
                                        DatabaseHelper.UpdateRecords("tblPostInkomend", HTKeyValue, HTSearch)
                                    End If
                                    If DirectCast(Gewijzigd, DataRow)("Type").ToString = "Post uit" Then
                                        'gebruik Post Nummer in HTSearch
                                        Dim iPostNummer As Long = CLng(DirectCast(Gewijzigd, DataRow)("PostNr"))
                                        HTSearch = New Hashtable
                                        HTSearch.Add("PostNummer", iPostNummer)
                                        HTKeyValue = New Hashtable
                                        HTKeyValue.Add("Omschrijving", ClsPMDocMakerGeneral.LimitString(sOmschrijving, 899))
                                        DatabaseHelper.UpdateRecords("tblPostUitgaand", HTKeyValue, HTSearch)
                                    End If
                                    ' This check covers the post table update; the tblDocs update
                                    ' was checked above.
                                    If DatabaseHelper.ErrorCount > 0 Then
                                        Dim sErrorText As String = DatabaseHelper.GetErrorText(1)
                                        PMmisc.msgBoxError("De omschrijving kon niet worden opgeslagen!" & Environment.NewLine & Environment.NewLine & sErrorText, sErrorText, Me)
                                        Exit Try
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' Accepting the changes marks all rows as unchanged, so the next mouse leave
                    ' does not save them again.
                    PMdtOverzicht.AcceptChanges()
                End If
            End If
        Catch ex As Exception
            ' An unexpected exception while saving is shown with the .NET message.
            PMmisc.msgBoxError("De omschrijving kon niet worden opgeslagen!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' The cursor is reset after the Try block, so it is restored even when an exception
        ' occurred.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub lvwOverzichtBestandsRegistraties_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        If Me.lvwOverzichtBestandsRegistraties.Items.Count = 0 Then Exit Sub
        ' Walking up the visual tree from the clicked element opens a file only when the double
        ' click landed inside a list row, so clicks on headers or empty space are ignored.
        Dim dp As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
        If dp IsNot Nothing Then
            While dp IsNot Nothing
                If TypeOf dp Is ListViewItem Then
                    'Row selected
                    SelectFileAndOpen()
                    Exit While
                End If
                dp = VisualTreeHelper.GetParent(dp)
            End While
        End If

    End Sub

    Private Sub cmdBevestigenVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Try
            'Vraag eerst de busy boodschap aan
            Dim iDocid As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "Doc_id")

            Me.Cursor = System.Windows.Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            ' The database registration is removed first, and the file is touched only when that
            ' removal succeeds and DatabaseHelper reports no error.
            If ClsPMDocMakerGeneral.VerwijderEnkelvoudigeRegistratieInDatabase(iDocid, DatabaseHelper) AndAlso Not DatabaseHelper.DbError() Then

                If Me.optBestandGeheelVerwijderen.IsChecked = True Then
                    ' The path and name are read from the selected row before
                    ' DeleteRecordFromListView removes it.
                    Dim sPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "DocumentPad").ToString
                    Dim sNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "DocumentNaam").ToString
                    Dim sVolledigePad As String = PMmisc.SCreateFullFilePath(sPad, sNaam)
                    ' A file that no longer exists is skipped without a message.
                    If System.IO.File.Exists(sVolledigePad) Then
                        'Let op!!! Hier worden alle bestanden direct verwijderd
                        Try
                            System.IO.File.Delete(sVolledigePad)
                        Catch exVerwijderen As Exception
                            ' A failed file delete is reported, but the row is still removed from
                            ' the list below because the registration is already gone.
                            PMmisc.msgBoxError("De registratie is verwijderd, maar het bestand kon niet worden verwijderd!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & exVerwijderen.Message, exVerwijderen.Message, Me)
                        End Try
                    End If
                End If

                ' Only the deleted row is taken out of the list, without reloading it.
                DeleteRecordFromListView(iDocid)
            Else
                PMmisc.msgBoxError("De registratie kon niet (geheel) worden verwijderd!", "", Me)
            End If

        Catch ex As Exception

        End Try
        ' The popup is closed whether the delete succeeded or not, and the cursor is reset after
        ' the Try block.
        Me.PopupBestandVerwijderen.IsOpen = False

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

End Class
