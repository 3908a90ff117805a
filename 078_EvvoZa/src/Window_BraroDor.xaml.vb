' Drives the notes list and the documentation list of an audit-plan window. For notes, it enables
' context-menu items from the selected note's state and the user's role. It syncs the instruction
' tree to the selected note, opens a separate note window in a given mode, and marks a note
' completed or deletes it in the database before reloading the list. For documents, it fills a
' shared DataTable either for one subsection or for the whole work program, and writes edited
' remarks back when the mouse leaves the list. Several handlers read the linked instruction ID
' from the selected tree item's Tag, which has the form "<code> - <id>"; for example, "4 - 57"
' gives 57 through Substring(4).
Imports System.Collections
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Environment
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window

    'Data Declarations'
    '=================='

    'Public Properties for Input' 

    '--------------------------
    'lvlObjectenlijst controls
    '--------------------------
    Private Sub lvwAantekeningen_ContextMenuOpening(ByVal sender As Object,
                                                    ByVal e As ContextMenuEventArgs)

        ' These defaults remain when nothing is selected or a field read throws; the menu logic
        ' below treats an ID of 0 as "no note selected".
        Dim l_aantekeningID As Long = 0
        Dim lOfferteStatus As String = ""
        Dim objDataRowViewOrder As DataRowView
        Dim lGekoppeldeInstructieID As Long

        Try
            ' Field(Of Integer) throws on DBNull or a non-Integer column, and the empty Catch
            ' swallows it. If the ID reads but a later field fails, the ID is non-zero while the
            ' status stays "", so the note counts as not open.
            If TypeOf lvwAantekeningen.SelectedItem Is DataRowView Then
                objDataRowViewOrder = CType(lvwAantekeningen.SelectedItem, DataRowView)
                l_aantekeningID = objDataRowViewOrder.Row.Field(Of Integer)("ID")
                lGekoppeldeInstructieID = objDataRowViewOrder.Row.Field(Of Integer)("GekoppeldeInstructieID")
                ' The completion state is read as a string, and only the value "-" is treated as
                ' an open note further down.
                lOfferteStatus = objDataRowViewOrder.Row.Field(Of String)("Voltooid")
            End If
        Catch
        End Try

        ' Items are fetched by position, so these indexes must match the order of items in the
        ' ContextMenu resource; positions 1, 3, 6 and 8 are never cast.
        Dim m = CType(FindResource("ListViewContextMenuAantekeningen"), ContextMenu)

        ' Each of the six items is set on every path below, so the state from an earlier opening
        ' of the menu cannot carry over.
        Dim mnuInzien = CType(m.Items(0), MenuItem)
        Dim mnuToevoegen = CType(m.Items(2), MenuItem)
        Dim mnuReactieAanvullen = CType(m.Items(4), MenuItem)
        Dim mnuAantekeningAanvullen = CType(m.Items(5), MenuItem)
        Dim mnuAantekeningVoltooid = CType(m.Items(7), MenuItem)
        Dim mnuVerwijderen = CType(m.Items(9), MenuItem)

        mnuInzien.IsEnabled = True
        mnuToevoegen.IsEnabled = True

        ' No usable selection leaves only Add enabled, unless the editability check below also
        ' turns it off.
        If l_aantekeningID = 0 Then
            'Basic contextmenu
            mnuInzien.IsEnabled = False

            mnuReactieAanvullen.IsEnabled = False
            mnuAantekeningAanvullen.IsEnabled = False
            mnuAantekeningVoltooid.IsEnabled = False
            mnuVerwijderen.IsEnabled = False
        Else
            ' For example, a note with status "-" gets all four editing items enabled. Any other
            ' value, including "" from a failed read, disables them.
            If lOfferteStatus = "-" Then
                mnuReactieAanvullen.IsEnabled = True
                mnuAantekeningAanvullen.IsEnabled = True
                mnuAantekeningVoltooid.IsEnabled = True
                mnuVerwijderen.IsEnabled = True
            Else
                mnuReactieAanvullen.IsEnabled = False
                mnuAantekeningAanvullen.IsEnabled = False
                mnuAantekeningVoltooid.IsEnabled = False
                mnuVerwijderen.IsEnabled = False
            End If
        End If
        '2-08-2021 Geen toegang voor collega's en controllers tot "voltooien" en "verwijderen" aantekeningen.
        If pub_GebruikerStatus = "CT" Or pub_GebruikerStatus = "UV" Or pub_GebruikerStatus = "" Then
            ' This role check runs after the status check, so it can only disable items further;
            ' it applies to status codes "CT", "UV" or an empty status.
            mnuAantekeningVoltooid.IsEnabled = False
            mnuVerwijderen.IsEnabled = False
        End If
        ' This check runs last and overrides everything above: when the work program is not
        ' editable, only View can remain enabled, and only with a note selected.
        If priv_bWPeditableJN = False Then
            mnuToevoegen.IsEnabled = False
            mnuReactieAanvullen.IsEnabled = False
            mnuAantekeningAanvullen.IsEnabled = False
            mnuAantekeningVoltooid.IsEnabled = False
            mnuVerwijderen.IsEnabled = False
        End If

    End Sub


    ''' <summary>
    ''' Keeps the instruction tree and the execution/control details in step with the note selected
    ''' in the list.
    ''' </summary>
    Private Sub lvwAantekeningen_SelectionChanged(ByVal sender As Object, eventArgs As SelectionChangedEventArgs)

        Try

            'Zoek betreffende SchemaRegelnr Denk om Code 4 identificatie!!
            'Haal Id van geselecteerde aantekening uit grid op en ga naar schemaRubriek

            If TypeOf (lvwAantekeningen.SelectedItem) Is DataRowView Then

                Dim dataRowView As DataRowView = CType(lvwAantekeningen.SelectedItem, DataRowView)
                ' Builds the tree Tag to look for; linked instruction 57 gives "4 - 57".
                Dim l_gekoppeldeInstructieID As Long = dataRowView.Row.Field(Of Integer)("GekoppeldeInstructieID")
                Dim l_zoekCodesoortSector As String = String.Format("4 - {0}", l_gekoppeldeInstructieID)

                ' The tree handler is detached so that selecting the item from code does not run
                ' the tree's own selection logic; it is attached again after the search.
                RemoveHandler tvWerkinstructiesKlant.SelectedItemChanged, AddressOf tvWerkinstructiesKlant_SelectedItemChanged

                Dim treeViewitem As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, l_zoekCodesoortSector, True)
                ' When no tree item matches, the tree selection stays as it was, but the details
                ' below are still filled for the note's instruction.
                If treeViewitem IsNot Nothing Then
                    treeViewitem.IsSelected = True
                    treeViewitem.BringIntoView()
                End If
                AddHandler tvWerkinstructiesKlant.SelectedItemChanged, AddressOf tvWerkinstructiesKlant_SelectedItemChanged

                ' Receives the linked instruction ID straight from the note row, not from the
                ' tree.
                VulUitvoeringControleAfwikkeling(l_gekoppeldeInstructieID)

            End If

        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Opens the selected note on double-click only when the click landed inside a ListViewItem;
    ''' double-clicks on headers or empty space do nothing.
    ''' </summary>
    Private Sub lvwAantekeningen_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

        If lvwAantekeningen.Items.Count <> 0 Then
            Dim dependencyObject = TryCast(e.OriginalSource, DependencyObject)

            If dependencyObject IsNot Nothing Then
                Dim currentDependencyObject As DependencyObject

                currentDependencyObject = dependencyObject
                ' Walks up the visual tree from the clicked element until it finds a ListViewItem
                ' or reaches the root, where GetParent returns Nothing.
                Do While currentDependencyObject IsNot Nothing
                    If TypeOf currentDependencyObject Is ListViewItem Then
                        ' Nothing is passed as the event args because the view handler does not
                        ' use them.
                        mnuAantekeningInzien_Click(sender, Nothing)
                        Exit Do
                    Else
                        currentDependencyObject = VisualTreeHelper.GetParent(currentDependencyObject)
                    End If
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' The eye image reuses the view path, so it obeys the same selection guard.
    ''' </summary>
    Private Sub imgToonAantekening_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        mnuAantekeningInzien_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the selected note read-only in the note window, passing ID 0 and every field read from
    ''' the selected row.
    ''' </summary>
    Private Sub mnuAantekeningInzien_Click(sender As Object, e As RoutedEventArgs)

        ' Without a selection there is no row to read, so the handler does nothing.
        If lvwAantekeningen.HasItems AndAlso lvwAantekeningen.SelectedIndex <> -1 Then


            '************************************************
            ''Haal alle gegevens vd geselecteerde aantekening op.
            ''Zet die om naar strings en geef die mee aan venster
            '************************************************
            Dim typeAantekening As Integer = Nothing
            ' If TypeID cannot be converted, typeAantekening keeps 0, which is what Nothing means
            ' for an Integer.
            Try
                typeAantekening = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "TypeID"))


            Catch ex As Exception
                '************************************************
                '' Fout opvangen
                ''geen actie nodig
                '************************************************
            End Try

            ' The selected row is looked up again for each argument. The date is converted outside
            ' the Try, so a date that CDate cannot convert raises an exception here.
            OpenAantekeningenVenster("Inzien",
                                        0, CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "DatumAantekening")),
                                        PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "DoorAantekening").ToString(),
                                        PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "Aantekening").ToString(), typeAantekening,
                                        PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "Reactie").ToString())

        End If
    End Sub

    ''' <summary>
    ''' A new note starts with ID 0 and empty texts; Nothing as the Date argument gives Date's
    ''' default value.
    ''' </summary>
    Private Sub mnuAantekeningToevoegen_Click(sender As Object, e As RoutedEventArgs)

        OpenAantekeningenVenster("Nieuw", 0, Nothing, "", "",
                                      0, "")

    End Sub

    ''' <summary>
    ''' There is no selection guard here. It depends on the context menu disabling this item when no
    ''' note (ID 0) is selected.
    ''' </summary>
    Private Sub mnuAantekeningAanvullen_Click(sender As Object, e As RoutedEventArgs)

        Dim typeAantekening As Integer = Nothing
        ' As in the view handler, a failed TypeID conversion leaves 0.
        Try
            typeAantekening = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "TypeID"))


        Catch ex As Exception
            '************************************************
            '' Fout opvangen
            ''geen actie nodig
            '************************************************
        End Try

        ' Passes the real note ID so the note window can add to that note, with an empty reaction
        ' text.
        OpenAantekeningenVenster("Aanvulling", CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "ID")),
                                 CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "DatumAantekening")),
                                 PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "DoorAantekening").ToString(),
                                 PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "Aantekening").ToString(),
                                 typeAantekening, "")

    End Sub
    ''' <summary>
    ''' Opens the reaction mode with the note's existing reaction text. TypeID is converted here
    ''' without a Try, unlike the view and supplement handlers.
    ''' </summary>
    Private Sub mnuReactieAanvullen_Click(sender As Object, e As RoutedEventArgs)

        OpenAantekeningenVenster("Reactie", CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "ID")),
                                 CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "DatumAantekening")),
                                 PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "DoorAantekening").ToString(),
                                 PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "Aantekening").ToString(),
                              CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "TypeID")),
                                PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "Reactie").ToString())

    End Sub

    ''' <summary>
    ''' Creates a new note window for every call, copies the mode string, the note data and this
    ''' window's context into its public fields, and shows it.
    ''' </summary>
    Private Sub OpenAantekeningenVenster(ByVal sAantekeningType As String, ByVal iAantekeningID As Integer, ByVal dAantekeningDatum As Date, ByVal sAantekeningPersoneelsId As String, ByVal sAantekeningText As String, iTypeID As Integer, ByVal sReactieText As String)

        Me.Cursor = Cursors.Wait
        ' OverrideCursor applies the wait cursor to the whole application while the window is
        ' being built.
        Mouse.OverrideCursor = Me.Cursor

        Dim FlameAantekeningenVenster As AantekeningWindow
        FlameAantekeningenVenster = New AantekeningWindow

        ' Gives the note window a reference back to this window.
        FlameAantekeningenVenster.parentFormAantekening = Me

        ' CType on an empty tree selection yields Nothing, so the note window may receive no tree
        ' item.
        FlameAantekeningenVenster.pub_tvWPitem = CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
        FlameAantekeningenVenster.pub_sAantekeningType = sAantekeningType
        FlameAantekeningenVenster.pub_iAantekeningsID = iAantekeningID
        FlameAantekeningenVenster.pub_dAantekeningsDatum = dAantekeningDatum
        FlameAantekeningenVenster.pub_sAantekeningPersoneelsId = sAantekeningPersoneelsId
        FlameAantekeningenVenster.pub_sAantekeningText = sAantekeningText
        FlameAantekeningenVenster.pub_sReactieText = sReactieText
        FlameAantekeningenVenster.pub_iAantekeningTypeID = iTypeID
        ' The note window gets the selection year as text, along with the search code and relation
        ' ID of this window.
        FlameAantekeningenVenster.pub_sJaar = pub_iSelectieJaar.ToString()
        FlameAantekeningenVenster.SearchCode = pub_sZoekCode

        FlameAantekeningenVenster.pub_iRelatieID = pub_iRelatieID

        FlameAantekeningenVenster.ShowInTaskbar = True
        ' Show is non-modal and returns at once, so this window stays usable while the note window
        ' is open.
        FlameAantekeningenVenster.Show()
        FlameAantekeningenVenster.BringIntoView()

        ' The application-wide counter of opened windows goes up once per call.
        App.app_iNumberOfOpenedWindows += 1

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Marks the selected note as completed after confirmation, then reloads the notes list and
    ''' selects the same note again.
    ''' </summary>
    Private Sub mnuAantekeningAfronden_Click(sender As Object, e As RoutedEventArgs)

        Dim sErrMsg As String

        Dim iID As Integer = 0
        Dim iGekoppeldId As Integer = 0

        Dim mgBoxResult As System.Windows.Forms.DialogResult

        mgBoxResult =
            PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt deze aantekening te voltooien!" & NewLine & NewLine &
                                     "Houdt u er rekening mee, dat hierna geen tekstuele aanvullingen of reacties meer kunnen worden toegevoegd." & NewLine & NewLine &
                                     "Weet u zeker dat u de aantekening wilt voltooien?", MessageBoxButton.YesNo, Me)

        ' Only an explicit No stops the action; any other dialog result goes ahead.
        If mgBoxResult = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Try
            ' Takes the linked instruction ID from the tree Tag, for example "4 - 57" gives 57. If
            ' this throws, the ID stays 0 and the reload below shows all notes.
            iGekoppeldId = CInt(CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem).Tag.ToString().Substring(4))
            iID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "ID"))
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor

            'Schrijf de waarden naar de tabel
            Dim SearchForArguments As New Hashtable
            ' Selects the record to update by its Aand_id key, which equals the list row's ID.
            SearchForArguments.Add("Aand_id", iID)

            Dim ChangeNameValues As New Hashtable
            ChangeNameValues.Add("Voltooid", True)

            ' Errors from UpdateRecords are reported through ErrorCount rather than exceptions, so
            ' the count is checked right after the call.
            _database.UpdateRecords("tblAandachtspunten", ChangeNameValues, SearchForArguments)

            'Controleer of er fout is opgetreden
            If _database.ErrorCount > 0 Then
                ' Shows only the first error text.
                sErrMsg = Me._database.GetErrorText(1)
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & NewLine & NewLine &
                                  "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & NewLine & NewLine &
                                  "SQL Server foutmelding: " & sErrMsg, "", Me)

                ' Leaving here skips the reload, so the list keeps showing the note as it was
                ' before.
                Exit Sub
            End If


        Catch ex As Exception

            'Toon foutmelding
            PMmisc.msgBoxError("Fout bij opslag!" & NewLine & NewLine &
                              "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & NewLine & NewLine &
                                 ".NET foutmelding: " & ex.Message,
                              ex.Message, Me)

        End Try

        ' IsChecked is a nullable Boolean. An unchecked box reloads the notes of the current
        ' instruction, while a checked or indeterminate box falls through to 0, which loads the
        ' list for the whole work program.
        If Not chkAlleAantekeningenWP.IsChecked Then
            VulAantekeningenLijst(iGekoppeldId)
        Else
            VulAantekeningenLijst(0)
        End If

        ' Reselects the completed note by ID and scrolls it into view. This runs only when the
        ' reload returned rows.
        If lvwAantekeningen.Items.Count > 0 Then
            PMmisc.SelectDataRowInListView(CType(lvwAantekeningen, ListView), "ID", iID.ToString())
            CType(lvwAantekeningen, ListBox).ScrollIntoView(lvwAantekeningen.Items(CType(lvwAantekeningen, Primitives.Selector).SelectedIndex))
        End If

        ' The cursor is reset here as well, because the Catch branch does not reset it.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' 20-01-2023 Verwijderen van Aantekening
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mnuAantekeningVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        ' The same flow as completing a note, with Long IDs and a direct DELETE statement.
        Dim iID As Long = 0
        Dim iGekoppeldId As Long = 0
        Dim mgBoxResult As System.Windows.Forms.DialogResult

        mgBoxResult =
            PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt deze aantekening te verwijderen!" & NewLine & NewLine &
                               " U kunt deze handeling achteraf niet meer ongedaan maken." & NewLine & NewLine &
                               "Weet u zeker dat u de aantekening wilt verwijderen?", MessageBoxButton.YesNo, Me)

        If mgBoxResult = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Try
            ' Tag "4 - 57" gives 57; if parsing fails the ID stays 0 and the reload shows all
            ' notes.
            iGekoppeldId = CLng(CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem).Tag.ToString().Substring(4))
            iID = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwAantekeningen, ListView)), "ID"))
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor

            'verwijder de aantekening
            Dim sSQL As String = " DELETE FROM tblAandachtspunten WHERE Aand_id=" & iID & ""
            ' The statement is built from the numeric ID, and ErrorCount is not checked after this
            ' call.
            _database.ExecSQL(sSQL)


        Catch ex As Exception

            'Toon foutmelding
            PMmisc.msgBoxError("Fout bij verwijderen van aantekening!" & NewLine & NewLine &
                                  "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & NewLine & NewLine &
                                  ".NET foutmelding: " & ex.Message,
                              ex.Message, Me)

        End Try

        ' The list is reloaded even after an exception, with the same checkbox rule as the
        ' completion handler.
        If Not chkAlleAantekeningenWP.IsChecked Then
            VulAantekeningenLijst(iGekoppeldId)
        Else
            VulAantekeningenLijst(0)
        End If

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Switches the documentation list between the selected subsection and the whole work program.
    ''' </summary>
    Private Sub chkAlleDocumentatieWP_Click(sender As Object, e As RoutedEventArgs)

        ' The selection handler is detached because Vul_lvwDocs sets SelectedIndex to 0 after
        ' loading.
        RemoveHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged

        If Not chkAlleDocumentatieWP.IsChecked Then
            Try
                Dim sLeadsheet As String = ""
                Dim sSchema As String = ""
                Dim clickedItem As TreeViewItem
                clickedItem = CType(Me.tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
                ' Only tree items whose Tag starts with "3" fill the list; for other selections
                ' the list is left unchanged.
                If clickedItem.Tag.ToString().Substring(0, 1) = "3" Then
                    sLeadsheet = clickedItem.Tag.ToString().Substring(4)
                    ' The schema name is the header of the item's grandparent. If a parent is not
                    ' a TreeViewItem, TryCast gives Nothing, and the resulting exception is
                    ' swallowed by the Catch.
                    sSchema = TryCast(TryCast(clickedItem.Parent, TreeViewItem).Parent, TreeViewItem).Header.ToString()
                    Vul_lvwDocs(sLeadsheet, sSchema)
                End If

            Catch ex As Exception

            End Try

        Else
            ' Empty arguments make Vul_lvwDocs load the documents for every subsection of the work
            ' program.
            Vul_lvwDocs("", "")
        End If

        AddHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged

    End Sub
    ''' <summary>
    ''' Fills priv_PMdtDocumenten and binds its sorted view to the documentation list. An empty
    ''' sLeadsheet means the whole work program; otherwise only the given subsection and schema are
    ''' loaded.
    ''' </summary>
    Private Sub Vul_lvwDocs(ByVal sLeadsheet As String, ByVal sSchema As String)

        Dim SelectArgument As String
        Dim Condition As String

        Dim omsRubriekTotaal As String = ""
        ' Only records with RBE "R" are loaded.
        Dim sRBE As String = "R"

        Try
            'Maak het SQL-statement
            SelectArgument =
                " SELECT tblDocs.doc_id AS ID, CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'File' END AS RegistratieType, Naam AS Bestandsnaam, Pad AS Bestandspad, Ond AS Onderwerp, Ref AS Referentie, Opm AS Opmerkingen, " &
                "DatumImport, tblPersoneelEigen.PersoneelsId AS Door, " &
                "ReportingCode AS LeadSheetCode, RubriekSjabloon, Period AS Periode" &
                " FROM (bb_leadsheet_documents INNER JOIN tblDocs ON bb_leadsheet_documents.doc_id = tblDocs.Doc_id) LEFT OUTER JOIN tblPersoneelEigen ON tblDocs.Registrant = tblPersoneelEigen.PersoonID WHERE " &
                " CompanyID = " & pub_iRelatieID & " " &
                " And Year = " & pub_iSelectieJaar & " " &
                " And RBE = '" & sRBE & "' "

            'ook 'lijst met alle documentatie' vullen

            Condition = ""
            If sLeadsheet = "" Then
                ' Clear removes rows but keeps the columns, so this mode depends on the table
                ' already having its columns from an earlier load.
                priv_PMdtDocumenten.Clear()
                Dim distinctValues As DataTable

                ' ToTable(True, ...) returns each distinct (SubRubriekID, RubriekSjabloon) pair
                ' once; each pair gets its own query.
                distinctValues = virtualPMdt.DefaultView.ToTable(True, "SubRubriekID", "RubriekSjabloon")
                For Each row As DataRow In distinctValues.Rows
                    sLeadsheet = row("SubRubriekID").ToString()
                    sSchema = row("RubriekSjabloon").ToString()

                    ' Single quotes are doubled for the SQL literal, so A'B becomes A''B.
                    Condition = " AND ReportingCode = '" & sLeadsheet.Replace("'", "''") & "'" &
                                " AND RubriekSjabloon = '" & sSchema.Replace("'", "''") & "'"


                    Dim odbcReader As OdbcDataReader

                    odbcReader = PMdb2.GetReader(SelectArgument & Condition)


                    If odbcReader.HasRows Then
                        While odbcReader.Read
                            ' Rows are copied column by column, and RegistratieType is not copied
                            ' in this mode.
                            Dim dtRow As DataRow = priv_PMdtDocumenten.NewRow()
                            dtRow("ID") = odbcReader("ID")
                            dtRow("Bestandsnaam") = odbcReader("Bestandsnaam")
                            dtRow("Bestandspad") = odbcReader("Bestandspad")
                            dtRow("Onderwerp") = odbcReader("Onderwerp")
                            dtRow("Referentie") = odbcReader("Referentie")
                            dtRow("Opmerkingen") = odbcReader("Opmerkingen")
                            dtRow("DatumImport") = odbcReader("DatumImport")
                            dtRow("Door") = odbcReader("Door")

                            dtRow("LeadSheetCode") = odbcReader("LeadSheetCode")
                            dtRow("RubriekSjabloon") = odbcReader("RubriekSjabloon")
                            dtRow("Periode") = odbcReader("Periode")

                            priv_PMdtDocumenten.Rows.Add(dtRow)
                        End While
                    End If
                    ' Each reader is closed before the next pair is queried.
                    odbcReader.Close()
                Next
                ' AcceptChanges marks the loaded rows Unchanged, so the MouseLeave save only picks
                ' up edits made after loading.
                priv_PMdtDocumenten.AcceptChanges()

                Me.lvwDocumentatie.ToolTip = "Lijst met bestanden bij het gehele werkprogramma (gebruik uw rechtermuisknop voor een contextmenu)"

                omsRubriekTotaal = " werkprogramma"
            Else
                Condition = " AND ReportingCode = '" & sLeadsheet.Replace("'", "''") & "'" &
                            " AND RubriekSjabloon = '" & sSchema.Replace("'", "''") & "'"

                Me.lvwDocumentatie.ToolTip = "Lijst met bestanden bij de geselecteerde subrubriek (gebruik uw rechtermuisknop voor een contextmenu)"

                ' In this mode the table is replaced with a new one whose columns come from the
                ' query itself.
                priv_PMdtDocumenten = New DataTable
                _database.GetData(SelectArgument & Condition, priv_PMdtDocumenten)

                omsRubriekTotaal = "e subrubriek"
            End If

            ' Sorting the DefaultView changes display order only, not the row order in the table.
            priv_PMdtDocumenten.DefaultView.Sort = "Onderwerp, Bestandsnaam"
            lvwDocumentatie.DataContext = priv_PMdtDocumenten.DefaultView

            ' The first row is selected, and the count text uses singular for exactly one file.
            If priv_PMdtDocumenten.Rows.Count <> 0 Then
                CType(lvwDocumentatie, Primitives.Selector).SelectedIndex = 0
                If priv_PMdtDocumenten.Rows.Count = 1 Then
                    txtDocumentatieInfo.Text = "1 bestand in getoond" & omsRubriekTotaal
                Else
                    txtDocumentatieInfo.Text = priv_PMdtDocumenten.Rows.Count.ToString & " bestanden in getoond" & omsRubriekTotaal
                End If
            Else
                Me.lvwDocumentatie.ToolTip = "Geen bestanden geregistreerd"
                txtDocumentatieInfo.Text = "Geen bestanden in getoond" & omsRubriekTotaal
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij ophalen van documentatielijst." & NewLine & NewLine &
                               ".NET foutmelding: " & ex.Message,
                               ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Writes edited remarks of the documentation list back to tblDocs when the mouse leaves the
    ''' list, then calls SelecteerBestandInDossier.
    ''' </summary>
    Private Sub lvwDocumentatie_MouseLeave(sender As Object, e As MouseEventArgs)

        Try
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor

            ' GetChanges returns Nothing when no row has changed since the last AcceptChanges.
            Dim result As DataTable =
                        priv_PMdtDocumenten.GetChanges()
            If result IsNot Nothing Then

                For Each row As DataRow In result.Rows
                    ' Only edited rows are saved; added or deleted rows are ignored.
                    If row.RowState = DataRowState.Modified Then

                        ' ID and remark come from the changed row; only the Opm column is written
                        ' back.
                        Dim lID As Long = CLng(row.Item("ID"))
                        Dim sOpmerkingen As String = row.Item("Opmerkingen").ToString()

                        ' An empty or "[NULL]" remark is written as an empty remark.
                        If sOpmerkingen = "[NULL]" Then sOpmerkingen = ""

                        'Voer wijzigingen door.
                        Dim ColumnArgumentsID As New Hashtable
                        ColumnArgumentsID.Add("Doc_id", lID)

                        Dim ValueArguments As New Hashtable
                        ' The remark is passed through LimitString with 899 before it is written
                        ' to Opm.
                        ValueArguments.Add("Opm", PMFuncties.LimitString(sOpmerkingen, 899))  '9-6-2022 aangepast van 255 naar 899.
                        '-----------------------
                        'update specified record
                        '-----------------------
                        _database.UpdateRecords("tblDocs", ValueArguments, ColumnArgumentsID)

                        'Controleer op fout.
                        If _database.ErrorCount > 0 Then
                            ' Shows the first error text and stops, so the rows after it are not
                            ' saved. AcceptChanges is never called here, so saved rows stay
                            ' Modified and are written again on the next MouseLeave.
                            Dim sErrMsg As String = _database.GetErrorText(1)
                            Cursor = Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & NewLine & NewLine &
                                              "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & NewLine & NewLine &
                                              "SQL Server foutmelding: " & sErrMsg, "", Me)
                            Exit Sub
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
        End Try

        ' The cursor is reset on both the normal path and the exception path.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' Runs after the save loop, but not when a database error ended the handler early.
        SelecteerBestandInDossier()

    End Sub


End Class
