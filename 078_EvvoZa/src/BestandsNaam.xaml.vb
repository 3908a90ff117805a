' Event handlers for an audit-plan window: relinking a documentation file to another subsection,
' filling and opening a report, resizing expanders, selecting list and tree items, and opening
' child windows. Data is read from the window's DataTables and from _database. Changes are written
' back to both, and AcceptChanges then marks the in-memory rows as unchanged. Child windows opened
' here raise the shared App.app_iNumberOfOpenedWindows counter, and the Closing handler lowers it
' and ends the process when it reaches zero. Most handlers set a wait cursor app-wide at the start
' and reset it at the end.
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports PM.Base
Imports PM.Support


Imports System.Windows.Input

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    '''<summary>
    '''txtInfoTekst_Copy3-naamgebieding.
    '''</summary>
    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock

    '''<summary>
    '''txtInfoTekst_Copy16-naamgebieding.
    '''</summary>
    Friend WithEvents txtInfoTekst_Copy16 As System.Windows.Controls.TextBlock

    '''<summary>
    '''txtInfoTekst_Copy20-naamgebieding.
    '''</summary>
    Friend WithEvents txtInfoTekst_Copy20 As System.Windows.Controls.TextBlock


    ''' <summary>
    ''' Closes the popup, takes the target subsection from the row selected in cmbSubrubrieken and
    ''' the document from the row selected in lvwDocumentatie, then updates the database record and
    ''' the matching in-memory row with the new codes.
    ''' </summary>
    Private Sub cmdHerkoppelen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' closing the popup
        PopupBestandKoppelenAanAndereSubrubriek.IsOpen = False

        ' The SubRubriekID value is stored as ReportingCode in the database but as LeadSheetCode
        ' in priv_PMdtDocumenten, so the same code has a different column name in each place.
        Dim sLeadSheetCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSubrubrieken), "SubRubriekID").ToString
        Dim sRubriekSjabloon As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSubrubrieken), "RubriekSjabloon").ToString

        Dim lDocID As Long = 0

        ' A missing or non-numeric selection is swallowed and leaves lDocID at 0. The If below
        ' treats 0 as nothing to relink, so only the popup closes.
        Try
            lDocID = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "ID"))

        Catch ex As Exception

        End Try

        If Not lDocID = 0 Then

            Try
                ' update the ReportingCode and RubriekSjabloon fields in bb_leadsheet_documents to the newly assigned values
                Dim htCriteria As New Hashtable
                htCriteria.Add("doc_id", lDocID)
                Dim htFields As New Hashtable
                htFields.Add("ReportingCode", sLeadSheetCode)
                htFields.Add("RubriekSjabloon", sRubriekSjabloon)
                ' htCriteria supplies the doc_id match for UpdateRecords, and htFields supplies
                ' the two column values written to that record.
                _database.UpdateRecords("bb_leadsheet_documents", htFields, htCriteria)

                ' update the datatable and re-display the updated ListView
                For Each row As DataRow In priv_PMdtDocumenten.Select("ID=" & lDocID)
                    ' The filter string is built from the ID, for example "ID=42", and each row it
                    ' matches receives the same two values.
                    row("LeadSheetCode") = sLeadSheetCode
                    row("RubriekSjabloon") = sRubriekSjabloon
                Next
                ' The edits are already in the database, so AcceptChanges marks these rows as
                ' unchanged rather than pending.
                priv_PMdtDocumenten.AcceptChanges()

                ' finally, select the relinked item in the ListView
                chkAlleDocumentatieWP.IsChecked = True

                ' The Count guard avoids ScrollIntoView on an empty list. If no row ends up
                ' selected, SelectedIndex is -1 and Items(-1) throws into the Catch below.
                If lvwDocumentatie.Items.Count > 0 Then
                    PMmisc.SelectDataRowInListView(lvwDocumentatie, "ID", lDocID.ToString)
                    lvwDocumentatie.ScrollIntoView(lvwDocumentatie.Items(lvwDocumentatie.SelectedIndex))
                End If


            Catch ex As Exception
                ' Any failure in the update, the table edit or the reselection lands here. The
                ' database update may already be done when a later step fails, which is why the
                ' message asks the user to check the current value.
                PMmisc.msgBoxError("Fout bij het herkoppelen van het geselecteerde bestand aan een andere subrubriek." & Environment.NewLine & Environment.NewLine & "De procedure is niet voltooid. Controleer de huidige waarde. Start het werkprogramma eventueel opnieuw op." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Copies status, person, date and comment columns from the database into every row of
    ''' virtualPMdt, then hands that table to a new report window. htIDrubrLijst maps each row ID to
    ''' its DataRow, so each query result can be written back to its row. The same IDs form the IN
    ''' list of the query.
    ''' </summary>
    Private Sub cmdRapporten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Mouse.OverrideCursor applies the wait cursor to the whole application until it is reset
        ' at the end of the handler.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Samenstellen van de IDRubr lijst
        ' Opstelling query op basis van de IDrubr waarden
        Dim htIDrubrLijst As New Hashtable
        Dim sIDrubrLijst As String = ""

        Dim sSQL As String
        Dim dtRubrieken As DataTable

        For Each row As DataRow In virtualPMdt.Rows
            Dim sKey As String = row("ID").ToString()
            Try
                ' Hashtable.Add throws on a duplicate key before the ID is appended, so a repeated
                ' ID is skipped. For rows with IDs 5, 5 and 7, the list becomes ", 5, 7".
                htIDrubrLijst.Add(sKey, row)
                sIDrubrLijst = sIDrubrLijst & ", " & row("ID").ToString
            Catch ex As Exception
            End Try
        Next
        ' On an empty table the list stays "" and becomes NULL, so the query returns no rows.
        ' Substring(2) drops the leading ", " the loop puts before each ID,
        ' so ", 5, 7" becomes "5, 7".
        sIDrubrLijst = If(sIDrubrLijst = "", "NULL", sIDrubrLijst.Substring(2))

        ' Each JN column is "nee" when its flag is 0. Otherwise it is "ja, door ", the person's
        ' name, " op " and the date in SQL Server style 105 (dd-mm-yyyy). Each Datum column is
        ' empty when its date is null. The LEFT JOINs keep sections that have no person assigned,
        ' and the ID column is the constant '0'.
        sSQL = " SELECT IDRubr, RubriekSjabloon, '0' AS ID, HoofdRubriekId AS RubriekID, HoofdRubriekOmschrijving AS RubriekOmschrijving, SubRubriekId AS SubRubriekID, SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID, SubSubRubriekOmschrijving AS SubSubOmschrijving, (CASE WHEN UitvoerAfgerond <> 0 THEN 'ja, door ' + tblPersoneelEigen_3.NaamPersoneel + ' op ' + CONVERT(char(10), UitgevoerdOp, 105) ELSE 'nee' END) AS UitgevoerdJN, (CASE WHEN ControleAfgerond <> 0 THEN 'ja, door ' + tblPersoneelEigen_4.NaamPersoneel + ' op ' + CONVERT(char(10), GecontroleerdOp, 105)  ELSE 'nee' END) AS GecontroleerdJN, (CASE WHEN Afgerond <> 0 THEN 'ja, door ' + tblPersoneelEigen_5.NaamPersoneel + ' op ' + CONVERT(char(10), AfgewikkeldOp, 105)  ELSE 'nee' END) AS AfgewikkeldJN, CASE WHEN UitgevoerdOp Is Null THEN '' ELSE CONVERT(char(10), UitgevoerdOp, 105) END AS UitgevoerdDatum, CASE WHEN GecontroleerdOp Is Null THEN '' ELSE CONVERT(char(10), GecontroleerdOp, 105) END AS GecontroleerdDatum, CASE WHEN AfgewikkeldOp Is Null THEN '' ELSE CONVERT(char(10), AfgewikkeldOp, 105) END AS AfgewikkeldDatum, tblPersoneelEigen_3.NaamPersoneel AS UitgevoerdDoor, tblPersoneelEigen_4.NaamPersoneel AS GecontroleerdDoor, tblPersoneelEigen_5.NaamPersoneel AS AfgewikkeldDoor, CommentaarUitgevoerd AS UitgevoerdCommentaar, CommentaarGecontroleerd AS GecontroleerdCommentaar, CommentaarAfgewikkeld AS AfgewikkeldCommentaar FROM ((((tblGeleideAccControle 
                           INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) 
                           LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_3 ON tblGeleideAccContrRubrieken.UitgevoerdDoor = tblPersoneelEigen_3.PersoonID) 
                           LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_4 ON tblGeleideAccContrRubrieken.GecontroleerdDoor = tblPersoneelEigen_4.PersoonID) 
                           LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_5 ON tblGeleideAccContrRubrieken.AfgewikkeldDoor = tblPersoneelEigen_5.PersoonID)
                     WHERE IDRubr In (" & sIDrubrLijst & ")"

        dtRubrieken = New DataTable
        _database.GetData(sSQL, dtRubrieken)

        ' Result rows whose IDRubr is not in the hashtable are ignored. Table rows that get no
        ' result row keep their previous values.
        For Each rowRubr As DataRow In dtRubrieken.Rows
            Dim sKey As String = rowRubr("IDRubr").ToString
            Dim drRow As DataRow = Nothing
            If htIDrubrLijst.ContainsKey(sKey) Then
                drRow = htIDrubrLijst.Item(sKey)

                drRow.Item("SubSubRubriekID") = rowRubr.Item("SubSubRubriekID")
                drRow.Item("SubSubOmschrijving") = rowRubr.Item("SubSubOmschrijving")
                drRow.Item("SubRubriekOmschrijving") = rowRubr.Item("SubRubriekOmschrijving")
                drRow.Item("RubriekID") = rowRubr.Item("RubriekID")
                drRow.Item("RubriekOmschrijving") = rowRubr.Item("RubriekOmschrijving")
                drRow.Item("UitgevoerdJN") = rowRubr.Item("UitgevoerdJN")
                drRow.Item("GecontroleerdJN") = rowRubr.Item("GecontroleerdJN")
                drRow.Item("AfgewikkeldJN") = rowRubr.Item("AfgewikkeldJN")

                drRow.Item("UitgevoerdDatum") = rowRubr.Item("UitgevoerdDatum")
                drRow.Item("GecontroleerdDatum") = rowRubr.Item("GecontroleerdDatum")
                drRow.Item("AfgewikkeldDatum") = rowRubr.Item("AfgewikkeldDatum")

                drRow.Item("UitgevoerdDoor") = rowRubr.Item("UitgevoerdDoor")
                drRow.Item("GecontroleerdDoor") = rowRubr.Item("GecontroleerdDoor")
                drRow.Item("AfgewikkeldDoor") = rowRubr.Item("AfgewikkeldDoor")

                ' Comment visibility follows the user status. AW and ACN get all three comments.
                ' CT gets the first two and a blank third. UV gets only the first. Any other
                ' status leaves the three comment columns as they were.
                If pub_GebruikerStatus = "AW" Or pub_GebruikerStatus = "ACN" Then
                    drRow.Item("UitgevoerdCommentaar") = rowRubr.Item("UitgevoerdCommentaar")
                    drRow.Item("GecontroleerdCommentaar") = rowRubr.Item("GecontroleerdCommentaar")
                    drRow.Item("AfgewikkeldCommentaar") = rowRubr.Item("AfgewikkeldCommentaar")
                Else
                    If pub_GebruikerStatus = "CT" Then
                        drRow.Item("UitgevoerdCommentaar") = rowRubr.Item("UitgevoerdCommentaar")
                        drRow.Item("GecontroleerdCommentaar") = rowRubr.Item("GecontroleerdCommentaar")
                        drRow.Item("AfgewikkeldCommentaar") = ""
                    Else
                        If pub_GebruikerStatus = "UV" Then
                            drRow.Item("UitgevoerdCommentaar") = rowRubr.Item("UitgevoerdCommentaar")
                            drRow.Item("GecontroleerdCommentaar") = ""
                            drRow.Item("AfgewikkeldCommentaar") = ""
                        End If
                    End If
                End If
            End If
        Next
        ' The filled values exist only in memory, so AcceptChanges clears their modified state
        ' rather than marking them for saving.
        virtualPMdt.AcceptChanges()

        ' The report window receives its parent, the selection year, relation, company name,
        ' search code, the current user and that user's status before it is shown.
        Dim rapportageFrame As New ReportAuditPlanWindow
        rapportageFrame.parentFormRapportage = Me

        rapportageFrame.iRapportJaar = pub_iSelectieJaar
        rapportageFrame.iRapportRelatieID = pub_iRelatieID
        rapportageFrame.sRapportBedrijfsNaam = pub_sBedrijfsNaam
        rapportageFrame.sRapportZoekCode = pub_sZoekCode

        ' Looks up the PersoneelsId of the current user in tblPersoneelEigen by PersoonID.
        rapportageFrame.sRapportGebruiker = _database.GetValue("PersoneelsId", "tblPersoneelEigen", String.Format("PersoonID={0}", pub_GebruikerPersoonID)).ToString()
        rapportageFrame.sRapportGebruikerStatus = pub_GebruikerStatus

        rapportageFrame.RapportPMdt = virtualPMdt

        ' Unlike the menu handlers below, which hide this window from the taskbar and use
        ' ShowDialog, the report opens modeless and this window stays in the taskbar.
        ShowInTaskbar = True

        rapportageFrame.Show()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    Private Sub dpOverallWPDeadline_CalendarOpened(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        SetDefaultDateCalendar_Deadlines(priv_PMdtDeadline, dpOverallWPDeadline, "Gepland")
    End Sub

    Private Sub expLegenda_Collapsed(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' An explicit Height overrides the expander's own sizing, so both handlers must set it. 32
        ' fits the collapsed header and 390 fits the expanded legend.
        If expLegenda.IsExpanded = False Then
            expLegenda.Height = 32
        End If
    End Sub

    Private Sub expLegenda_Expanded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If expLegenda.IsExpanded = True Then
            expLegenda.Height = 390
        End If
    End Sub

    Private Sub expKlantverantwoordelijken_Collapsed(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Both Height and Width are fixed here, 28 by 23 when collapsed and 220 by 312 when
        ' expanded, because the expander does not resize itself once these are set.
        If expKlantverantwoordelijken.IsExpanded = False Then
            expKlantverantwoordelijken.Height = 28
            expKlantverantwoordelijken.Width = 23
        End If
    End Sub

    Private Sub expKlantverantwoordelijken_Expanded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If expKlantverantwoordelijken.IsExpanded = True Then
            expKlantverantwoordelijken.Height = 220
            expKlantverantwoordelijken.Width = 312
        End If
    End Sub
    ''' <summary>
    ''' Focusing a text box inside a row does not select that row by itself. The handler walks up
    ''' the visual tree to the enclosing ListViewItem, then further to the ListView, and selects the
    ''' item's Content. If no ListViewItem is found, oListViewItem is Nothing, .Content throws, and
    ''' the empty Catch leaves the selection unchanged.
    ''' </summary>
    Private Sub txtColAantekening_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' lees verwante listviewitem van textbox
        Try
            Dim oDepobjItem As DependencyObject = sender
            While Not oDepobjItem Is Nothing AndAlso Not TypeOf (oDepobjItem) Is ListViewItem
                oDepobjItem = VisualTreeHelper.GetParent(oDepobjItem)
            End While
            Dim oListViewItem As ListViewItem = oDepobjItem

            While Not oDepobjItem Is Nothing AndAlso Not TypeOf (oDepobjItem) Is ListView
                oDepobjItem = VisualTreeHelper.GetParent(oDepobjItem)
            End While
            CType(oDepobjItem, ListView).SelectedItem = oListViewItem.Content
        Catch ex As Exception

        End Try

    End Sub


    ' Set the Parentitem.Parentitem... IsExpanded properties to expand
    ' the parents of the TreeViewItem, if any.
    Private Sub ExpandToTop(ByVal tvi As TreeViewItem)
        ' The list holds the item first and the root last. The walk follows the logical Parent and
        ' stops at the first ancestor that is not a TreeViewItem, such as the TreeView itself. The
        ' reverse loop then expands from the root downward.
        If Not tvi Is Nothing Then
            Dim ar As New System.Collections.ArrayList()

            ' Build a list of the item and its parents.
            ar.Add(tvi)
            Try
                While TypeOf tvi.Parent Is TreeViewItem
                    tvi = CType(tvi.Parent, TreeViewItem)
                    ar.Add(tvi)
                End While
            Catch
            End Try

            ' Expand them in a reverse order.
            For i As Integer = (ar.Count - 1) To 0 Step -1
                Dim tviParent As TreeViewItem = CType(ar(i), TreeViewItem)
                If Not tviParent Is Nothing Then
                    tviParent.IsExpanded = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The window is dimmed to 0.8 opacity and the section-management window is opened modally as
    ''' its owned child. The shared window counter is raised before ShowDialog, and ShowDialog
    ''' blocks, so the cursor reset below runs only after the dialog closes.
    ''' </summary>
    Private Sub mnuRubriekenbeheer_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Me.Opacity = 0.8

        Dim RubriekenbeheerFrame As New RubriekenBeheerWindow
        RubriekenbeheerFrame.parentFormAuditPlan = Me
        RubriekenbeheerFrame.Owner = Me
        ShowInTaskbar = False

        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1

        RubriekenbeheerFrame.ShowDialog()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        RubriekenbeheerFrame.BringIntoView()

    End Sub

    ''' <summary>
    ''' Opens client management modally and passes the current relation ID to it. After the dialog
    ''' closes, the flag checked below tells whether the open work program must be reloaded.
    ''' </summary>
    Private Sub mnuKlanten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Me.Opacity = 0.8

        Dim KlantenbeheerFrame As New ClientWorkProgramsWindow
        KlantenbeheerFrame.parentFormAuditPlan = Me
        KlantenbeheerFrame.parentFormAuditPlanRelatieIDOpenstaandWP = pub_iRelatieID
        KlantenbeheerFrame.Owner = Me
        ShowInTaskbar = False

        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1

        KlantenbeheerFrame.ShowDialog()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        KlantenbeheerFrame.BringIntoView()

        ' VulWerkprogramma runs only when the child window has set its changed flag. Otherwise the
        ' current work program stays as displayed.
        If KlantenbeheerFrame.parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd Then
            VulWerkprogramma()
        End If
    End Sub

    ''' <summary>
    ''' Writes 1 or 0 into APDocsVerbergen of the systeem row with ID 1. An indeterminate check box
    ''' (IsChecked Nothing) is stored as 0, because Nothing = True does not pass the If. The
    ''' confirmation appears only when the database reports no errors.
    ''' </summary>
    Private Sub chkHideAPDocs_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim iChecked As Integer = 0
        If chkHideAPDocs.IsChecked = True Then
            iChecked = 1
        End If
        _database.ExecSQL("UPDATE systeem SET APDocsVerbergen=" & iChecked & " WHERE ID=1")
        If _database.ErrorCount = 0 Then
            PMmisc.msgBoxInfo("De wijziging is opgeslagen. Gebruikers zullen het effect merken als ze PM-Record opnieuw opstarten.", MessageBoxButton.OK, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' If parentFormSelecties is loaded, it is focused instead of opening a second window. If the
    ''' reference is Nothing, reading IsLoaded throws and the Catch opens a new SelectiesWindow and
    ''' raises the window counter. If it exists but is not loaded, nothing opens.
    ''' </summary>
    Private Sub mnuAPselecties_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try

            If parentFormSelecties.IsLoaded Then
                parentFormSelecties.Focus()
                parentFormSelecties.BringIntoView()
            End If

        Catch ex As Exception

            Dim SelectieFrame As New SelectiesWindow
            ShowInTaskbar = True

            SelectieFrame.Show()

            SelectieFrame.BringIntoView()

            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1

        End Try

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ' helpbestand openen
    Private Sub frmHelp()
        ' The help page depends on the active tab: index 0 opens the work-program help and any
        ' other tab opens the checklists help.
        If tbCtrlMain.SelectedIndex = 0 Then
            PMmisc.PM_ShowHelp("https://help.example/pm-record/audit-plan/handleiding-auditplan/werkprogrammas/het-werkprogramma")
        Else
            PMmisc.PM_ShowHelp("https://help.example/pm-record/audit-plan/handleiding-auditplan/controlelijsten")
        End If
    End Sub

    ' venster sluiten 
    Private Sub frmClose()
        Me.Close()
    End Sub

    Private Sub frmAuditPlan_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Every window opened through the shared counter lowers it here. At zero, Kill ends the
        ' process immediately, so no later close or shutdown code runs.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            Process.GetCurrentProcess().Kill()
        End If

    End Sub


End Class
