' Lets the user mark rubric sub-codes as BB leadsheets and keeps the parent rubric tree in step.
' After rendering, the schema combo is filled, and each schema change reloads PMdtleadsheets into
' the list and recounts the flagged rows. Clicking a row's checkbox selects that row and checks
' that the code is not flagged elsewhere. It then writes the flag to tblRubrieken and restyles the
' matching tree node. Selecting a row expands and selects that node in parentFormRB, which must be
' set before the list is used for the tree steps to have effect.
Imports System.Data
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports SortableWPFGridView
Imports System.ComponentModel
Imports System.Data.DataTable
Imports BRANODEX.Configuration

Public Class BBLeadSheetsWindow
    ''' <summary>
    ''' Database wrapper created in the constructor from the configured ODBC connection string;
    ''' every query in this window goes through it.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Rows currently shown in the list; reloaded per schema, counted by CountNumberOfBBLeadSheets,
    ''' and committed or rolled back by the checkbox handler.
    ''' </summary>
    Dim PMdtleadsheets As New DataTable
    ''' <summary>
    ''' Owning rubric window, set from outside; its tree is searched and restyled here, and when it
    ''' is Nothing those steps fail inside their Try blocks and are skipped.
    ''' </summary>
    Public parentFormRB As RubriekenBeheerWindow = Nothing

    ''' <summary>
    ''' Opens the database before any handler runs, and clears a wait cursor that a caller may have
    ''' set through Mouse.OverrideCursor.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' ODBC database openen
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        ' wachten-cursor uitzetten
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Filling waits until the window content is rendered; setting the combo index there triggers
    ''' the first leadsheet load.
    ''' </summary>
    Private Sub frmBBLeadsheets_ContentRendered(sender As Object, e As EventArgs)
        ' combobox met rubrieken schemas vullen
        VulRubriekenSchemas()
    End Sub

    Private Sub VulRubriekenSchemas()
        ' lijst van alle rubrieken schemas ophalen
        Dim sSQL As String = " SELECT Distinct RubriekSjabloon" & _
                             " FROM tblRubrieken" & _
                             " UNION" & _
                             " SELECT ' Alle' AS RubriekSjabloon" & _
                             " FROM Systeem"
        Dim sOrderBy As String = " ORDER BY RubriekSjabloon"

        Dim sSQLcomplete As String = sSQL & sOrderBy

        Dim dtRubriekenSchemas As New DataTable

        PMdb.GetData(sSQLcomplete, dtRubriekenSchemas)

        ' lijst vullen
        cmbRubriekSchema.DataContext = dtRubriekenSchemas

        ' Display and value both use the schema name column, so the selected row's RubriekSjabloon
        ' is what later queries filter on.
        cmbRubriekSchema.DisplayMemberPath = dtRubriekenSchemas.Columns("RubriekSjabloon").ToString
        cmbRubriekSchema.SelectedValuePath = dtRubriekenSchemas.Columns("RubriekSjabloon").ToString

        ' Changing the index raises SelectionChanged, which loads the matching leadsheets.
        cmbRubriekSchema.SelectedIndex = 0

    End Sub

    Private Sub cmbRubriekSchema_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)

        VulBBLeadsheetCodes()

    End Sub

    Private Sub VulBBLeadsheetCodes()
        Dim sSelectedRubriekSchema As String
        sSelectedRubriekSchema = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRubriekSchema), "RubriekSjabloon").ToString

        ' basis query om balans items nummer met bijbehorende rubrieken op te halen
        Dim sSQL As String = " SELECT BBLeadSheetJN, RubriekSjabloon, RubriekID, SubRubriekID AS LeadSheet" & _
                             " FROM tblRubrieken"

        ' als rubrieken schema vermeld is toevoegen aan query
        Dim sWHERE As String = ""
        ' Only ' Alle', with its leading space, skips the filter; any other value restricts rows
        ' to that schema, with quotes doubled for the SQL literal.
        If sSelectedRubriekSchema <> " Alle" Then
            sWHERE = " WHERE RubriekSjabloon='" & sSelectedRubriekSchema.Replace("'", "''") & "'"
        End If

        ' Grouping on all four selected columns collapses duplicates, e.g. two tblRubrieken rows
        ' with the same schema, RubriekID, SubRubriekID and flag show as one line.
        Dim sGroupBy As String = " GROUP BY BBLeadSheetJN, RubriekSjabloon, RubriekID, SubRubriekID"
        Dim sOrderBy As String = " ORDER BY SubRubriekID"


        ' query opleggen
        Dim sSQLtotal As String = sSQL & sWHERE & sGroupBy & sOrderBy

        ' resultaat tabel vullen
        PMdb.GetData(sSQLtotal, PMdtleadsheets)

        ' en in grid tonen
        lvwLeadSheets.DataContext = PMdtleadsheets

        ' aantal BB leadsheets geselecteerd
        CountNumberOfBBLeadSheets()

    End Sub

    ''' <summary>
    ''' Counts the rows in PMdtleadsheets whose BBLeadSheetJN is True and writes a Dutch summary; if
    ''' the filter throws, the count stays 0.
    ''' </summary>
    Private Sub CountNumberOfBBLeadSheets()
        ' aantal leadsheets ophalen
        Dim iAantalBBLeadsheets As Integer = 0

        ' door bestaande rijen lopen
        Try
            Dim drItem As DataRow
            Dim BBLeadSheetRows() As DataRow
            BBLeadSheetRows = PMdtleadsheets.Select("BBLeadSheetJN=True")
            For Each drItem In BBLeadSheetRows
                iAantalBBLeadsheets = iAantalBBLeadsheets + 1
            Next
        Catch ex As Exception

        End Try

        ' aantal tonen
        If iAantalBBLeadsheets = 1 Then
            ' The singular text is used only for exactly one; e.g. 0 gives '0 subrubrieken ...'
            ' and 3 gives '3 subrubrieken ...'.
            txtBBLeadSheetsAantal.Text = "1 subrubriek  aangemerkt als BB Leadsheet"
        Else
            txtBBLeadSheetsAantal.Text = iAantalBBLeadsheets.ToString & " subrubrieken aangemerkt als BB Leadsheet"
        End If

    End Sub

    ''' <summary>
    ''' The flag read from the selected row is treated as the checkbox's new state: True sets the
    ''' flag in the database, False clears it.
    ''' </summary>
    Private Sub chk1_Click(sender As Object, e As RoutedEventArgs)

        ' ========================================================================
        ' de huidige lijn selecteren (voor als rij niet geselecteerd is)
        Try
            ' sender is the checkbox, we need the row
            Dim item As DependencyObject = CType(sender, DependencyObject)

            ' Walks up the visual tree from the checkbox to its ListViewItem, then on to the
            ' ListView, and selects that item, so the selected-row helpers below read the clicked
            ' row even when another row was selected.
            Do While item IsNot Nothing AndAlso Not TypeOf item Is ListViewItem
                item = System.Windows.Media.VisualTreeHelper.GetParent(item)
            Loop

            Dim row As System.Windows.Controls.ListViewItem = CType(item, System.Windows.Controls.ListViewItem)

            ' Get the containing ListView
            Do While item IsNot Nothing AndAlso Not TypeOf item Is ListView
                item = System.Windows.Media.VisualTreeHelper.GetParent(item)
            Loop

            Dim contents As ListView = CType(item, System.Windows.Controls.ListView)

            contents.SelectedItem = row.Content
        Catch ex As Exception

        End Try

        ' ========================================================================
        ' form even laten draaien, pas dan is geselecteerde item goed als
        ' TreeViewItem naar boven toe gesloten wordt
        PMmisc.DoEvents()


        ' variables
        Dim bBBLeadSheetJN As Boolean
        Dim sLeadSheet As String
        Dim sSubRubriekID As String
        Dim sRubriekSjabloon As String

        Dim sSQL As String

        ' waarde ophalen en uitzetten
        bBBLeadSheetJN = CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "BBLeadSheetJN"))

        ' All values come from the selected row; RubriekID is held in sSubRubriekID, and the
        ' aliased LeadSheet column holds SubRubriekID.
        sLeadSheet = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "LeadSheet").ToString
        sSubRubriekID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "RubriekID").ToString
        sRubriekSjabloon = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "RubriekSjabloon").ToString

        sSQL = ""

        ' Before setting, any tblRubrieken row in any schema with the same SubRubriekID and a
        ' nonzero flag blocks the change, so flagged codes stay unique.
        If bBBLeadSheetJN Then
            ' eerst checken of dat de subrubriek code al voorkomt als TordeLix leadsheet,
            ' want deze codes moeten in alle RubriekenSchemas uniek zijn
            If PMdb.GetValue("BBLeadSheetJN", "tblRubrieken", "SubRubriekID='" & sLeadSheet.Replace("'", "''") & "' AND BBLeadSheetJN<>0") Then
                PMmisc.msgBoxError("Een subrubriekID met dezelfde naam komt reeds voor als TordeLix leadsheetcode! Deze codes dienen uniek te zijn, ongeacht bovenliggende rubriekID of rubriekenschema.", "", Me)
                ' Rolls back the uncommitted checkbox change in the table and unticks the box, so
                ' neither the list nor the database keeps the flag.
                PMdtleadsheets.RejectChanges()
                sender.ischecked = False

            Else
                ' boolean aanzetten
                sSQL = " UPDATE tblRubrieken" &
                       " SET BBLeadSheetJN =-1" & _
                       " WHERE RubriekSjabloon='" & sRubriekSjabloon.Replace("'", "''") & "' AND RubriekID='" & sSubRubriekID.Replace("'", "''") & "' AND SubRubriekID='" & sLeadSheet.Replace("'", "''") & "'"
                ' The flag is written as -1, and only the row matching schema, RubriekID and
                ' SubRubriekID is updated.
                PMdb.ExecSQL(sSQL)

                ' Committing makes the edited value the row's original, so a later RejectChanges
                ' will not revert it.
                PMdtleadsheets.AcceptChanges()

            End If
        Else
            ' boolean uitzetten
            sSQL = " UPDATE tblRubrieken" &
                   " SET BBLeadSheetJN =0" & _
                   " WHERE RubriekSjabloon='" & sRubriekSjabloon.Replace("'", "''") & "' AND RubriekID='" & sSubRubriekID.Replace("'", "''") & "' AND SubRubriekID='" & sLeadSheet.Replace("'", "''") & "'"
            PMdb.ExecSQL(sSQL)

            PMdtleadsheets.AcceptChanges()

        End If

        ' aantal BB leadsheets geselecteerd
        CountNumberOfBBLeadSheets()

        ' =================================================================
        ' nu de subrubriek ook visueel aanpassen in de rubrieken boom
        Try
            ' Tree nodes are matched by header for the schema and by tags '2 - ' plus RubriekID
            ' and '3 - ' plus SubRubriekID; e.g. RubriekID A1 with leadsheet A1.2 matches tags '2
            ' - A1' and '3 - A1.2'. The style follows the checkbox state, so a rejected tick
            ' reverts to the plain style.
            For Each tviRB As TreeViewItem In parentFormRB.tvRubrieken.Items
                If tviRB.Header.ToString = sRubriekSjabloon Then
                    For Each tviSubRub As TreeViewItem In tviRB.Items
                        If tviSubRub.Tag.ToString = "2 - " & sSubRubriekID Then
                            For Each tviSubSubRub As TreeViewItem In tviSubRub.Items
                                Dim sSomeText As String = tviSubSubRub.Header.ToString
                                If tviSubSubRub.Tag.ToString = "3 - " & sLeadSheet Then
                                    Dim NewStyle As Style = Nothing
                                    If sender.ischecked = True Then
                                        NewStyle = CType(tviSubSubRub.FindResource("PMTreeViewItemRubrieken_LeadSheetStyleBB"), Style)
                                    Else
                                        NewStyle = CType(tviSubSubRub.FindResource("PMTreeViewItemRubrieken_SubIDStyle"), Style)
                                    End If
                                    tviSubSubRub.Style = NewStyle
                                End If
                            Next
                        End If

                    Next
                End If
            Next
        Catch ex As Exception

        End Try


        ' Brings this window back to the front after the parent's tree was changed.
        Activate()
    End Sub

    ''' <summary>
    ''' Mirrors the selected list row in the parent tree: collapses the previously shown node, then
    ''' selects, expands and scrolls to the matching node.
    ''' </summary>
    Private Sub lvwLeadSheets_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        ' variables
        Dim sLeadSheet As String
        Dim sSubRubriekID As String
        Dim sRubriekSjabloon As String

        ' waarde ophalen en uitzetten
        sLeadSheet = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "LeadSheet").ToString
        sSubRubriekID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "RubriekID").ToString
        sRubriekSjabloon = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeadSheets), "RubriekSjabloon").ToString


        ' het vorige geselecteerde item naar boven toe sluiten
        Try
            ' indien er een vorig item was -> sluiten
            If parentFormRB.pub_sVoorgaandItem <> "" Then
                ' pub_sVoorgaandItem holds the tag of the last node shown; it is looked up
                ' lower-cased.
                Dim tvi As TreeViewItem = parentFormRB.PMtvRubrieken.FindTreeViewItem(parentFormRB.tvRubrieken, parentFormRB.pub_sVoorgaandItem.ToLower, True)
                parentFormRB.CloseToTop(tvi)
            End If

        Catch ex As Exception

        End Try


        ' vervolgens de huidige lijn opzoeken en selecteren
        Dim dtiSubSubRubriek As TreeViewItem


        Try
            For Each tviRB As TreeViewItem In parentFormRB.tvRubrieken.Items
                If tviRB.Header.ToString = sRubriekSjabloon Then
                    For Each tviSubRub As TreeViewItem In tviRB.Items
                        If tviSubRub.Tag.ToString = "2 - " & sSubRubriekID Then
                            For Each dtiSubSubRubriek In tviSubRub.Items
                                If dtiSubSubRubriek.Tag.ToString = "3 - " & sLeadSheet Then

                                    dtiSubSubRubriek.IsSelected = True
                                    parentFormRB.ExpandToTop(dtiSubSubRubriek)
                                    dtiSubSubRubriek.BringIntoView()

                                    ' Stored so the next selection can collapse this node; the
                                    ' handler then ends on this first match.
                                    parentFormRB.pub_sVoorgaandItem = dtiSubSubRubriek.Tag.ToString

                                    Exit Sub
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub chk1_GotFocus(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub chk1_MouseEnter(sender As Object, e As Input.MouseEventArgs)


    End Sub

    ''' <summary>
    ''' Builds the tooltip from the row under the pointer, not the selected row, so hovering works
    ''' without selecting.
    ''' </summary>
    Private Sub txtLeadSheet_MouseEnter(sender As Object, e As Input.MouseEventArgs)
        Dim tb As TextBlock = CType(sender, TextBlock)

        Try
            Dim dep As DependencyObject = CType(sender, DependencyObject)

            Do While dep IsNot Nothing AndAlso Not TypeOf dep Is ListViewItem
                dep = System.Windows.Media.VisualTreeHelper.GetParent(dep)
            Loop

            Dim dtr As DataRow = CType(CType(dep, ListViewItem).Content, DataRowView).Row

            Dim sleadsheet As String = PMmisc.GetValueFromSelectedRow(dtr, "LeadSheet").ToString
            Dim sRubriekID As String = PMmisc.GetValueFromSelectedRow(dtr, "RubriekID").ToString
            Dim sRubriekSjabloon As String = PMmisc.GetValueFromSelectedRow(dtr, "RubriekSjabloon").ToString

            Dim dtSubOmsch As New DataTable
            ' Grouping yields each distinct description once, sorted ascending.
            Dim sSQL As String = " SELECT SubRubriekOmschrijving" & _
                                 " FROM tblRubrieken" & _
                                 " WHERE SubRubriekID='" & sleadsheet.Replace("'", "''") & "'" & _
                                   " AND RubriekSjabloon='" & sRubriekSjabloon.Replace("'", "''") & "'" & _
                                   " AND RubriekID='" & sRubriekID.Replace("'", "''") & "'" & _
                                 " GROUP BY SubRubriekOmschrijving" & _
                                 " ORDER BY SubRubriekOmschrijving ASC"

            Dim sSubOmsch As String = ""
            PMdb.GetData(sSQL, dtSubOmsch)
            ' Each description goes on its own line; e.g. descriptions X and Y give 'Bijbehorende
            ' omschrijvingen:' followed by '- X' and '- Y'.
            For Each oRow As DataRow In dtSubOmsch.Select("")
                sSubOmsch = sSubOmsch & Environment.NewLine & "- " & oRow.Item("SubRubriekOmschrijving").ToString
            Next

            ' tooltip welke omschrijvingen bij dit leadsheetcode horen
            If sSubOmsch = "" Then
                ' With no descriptions, the tooltip is removed instead of showing an empty one.
                tb.ToolTip = Nothing
            Else
                sSubOmsch = "Bijbehorende omschrijvingen:" & sSubOmsch
                tb.ToolTip = sSubOmsch
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
