' Manages part of the rubric window: searching and jumping within the rubric tree, exporting one
' rubric template to an XML file or an Excel workbook, printing reports, filling the template and
' work-programme combo boxes, and maintaining the instruction tree of a work programme. The
' instruction tree is rebuilt from a join of work-programme codes, work-programme rows and
' tblRubrieken whenever the work-programme selection or a view option changes. Deletions from its
' context menu remove rows from tblWerkprogramma. Navigation between search results, the
' instruction tree and the rubric tree relies on tags such as "4 - 123" and on the shared field
' pub_sVoorgaandItem, which holds the last item shown so it can be collapsed before the next one
' is opened. The export buttons only store pub_sExportType and open a popup, whose own export
' button later reads that field to choose the format.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports PM.DataBase
Imports BRANODEX.Domain
Imports PM.Base
Imports PM.Miscelaneous
Imports PM.Functies

Partial Public Class RubriekenBeheerWindow
    Inherits System.Windows.Window


#Region "Private beheer van bestanden (tab 1)"

#Region "Tab 1 - tvRubrieken"

#Region "Tab 1 - Click / SelectedChanged events"

#Region "Tab 1 - Zoeken in rubriekenboom"

    Private Sub lvwZoekResultaten_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            ' Collapses the item shown by the previous jump, so only one branch of the rubric tree
            ' stays expanded at a time.
            If Not pub_sVoorgaandItem = "" Then
                Dim tvItemVoorgaande As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvRubrieken, pub_sVoorgaandItem, True)
                CloseToTop(tvItemVoorgaande)
            End If

            ' Level-4 nodes in tvRubrieken carry the tag "4 - " plus the record ID, so an ID of
            ' 123 gives the key "4 - 123". Any failure in this handler, such as no selected row or
            ' no matching node, is swallowed and leaves the tree unchanged.
            Dim iRubriekID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwZoekResultaten), "ID")
            Dim sRubriekID As String = "4 - " & iRubriekID.ToString()

            Dim tvItem As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvRubrieken, sRubriekID, True)
            tvItem.IsSelected = True
            ' Stores the key so the next search jump or instruction selection can collapse this
            ' branch again.
            pub_sVoorgaandItem = sRubriekID
            Me.PopupTab1Zoeken.IsOpen = False

            ' Expands every ancestor so the selected node can be seen. The parent is then brought
            ' into view before the node itself, so the enclosing branch scrolls into the visible
            ' area first.
            ExpandToTop(tvItem)

            Dim tvItemHostPage As TreeViewItem = tvItem.Parent
            tvItemHostPage.BringIntoView()
            tvItem.BringIntoView()
        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "CheckBoxen ROW 1 - click events"

    ''' <summary>
    ''' Both the export and import combo boxes share one DataTable holding each distinct template
    ''' name once, sorted. Index 0 preselects the first template; with an empty table no entry gets
    ''' selected.
    ''' </summary>
    Private Sub VulComboExportSjablonen()
        Dim sSQL As String = " SELECT RubriekSjabloon AS SjabloonID FROM tblRubrieken GROUP BY RubriekSjabloon ORDER BY RubriekSjabloon"
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)

        Me.cmbExportSchemakeuze.DataContext = dt
        Me.cmbExportSchemakeuze.DisplayMemberPath = dt.Columns("SjabloonID").ToString
        Me.cmbExportSchemakeuze.SelectedValuePath = dt.Columns("SjabloonID").ToString
        Me.cmbExportSchemakeuze.SelectedIndex = 0

        Me.cmbImportSchema.DataContext = dt
        Me.cmbImportSchema.DisplayMemberPath = dt.Columns("SjabloonID").ToString
        Me.cmbImportSchema.SelectedValuePath = dt.Columns("SjabloonID").ToString
        Me.cmbImportSchema.SelectedIndex = 0
    End Sub

#End Region

#Region "Tab 1 - Export en xls naar xml"

    ''' <summary>
    ''' The Expanded and Collapsed handlers switch the expander between a header-only height of 32
    ''' and a height of 100, which leaves room for the export buttons.
    ''' </summary>
    Private Sub expExporteerFuncties_Collapsed(sender As Object, e As System.Windows.RoutedEventArgs)
        If Not Me.expExporteerFuncties.IsExpanded Then
            Me.expExporteerFuncties.Height = 32
        End If
    End Sub

    Private Sub expExporteerFuncties_Expanded(sender As Object, e As System.Windows.RoutedEventArgs)
        If Me.expExporteerFuncties.IsExpanded Then
            Me.expExporteerFuncties.Height = 100
        End If
    End Sub

    ''' <summary>
    ''' Only records the chosen format. The export itself runs when the popup's own button is
    ''' clicked.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        pub_sExportType = "Excel"
        OpenExportPopUp()
    End Sub

    ''' <summary>
    ''' Moves the keyboard focus to the refresh button whenever the XML button loses it.
    ''' </summary>
    Private Sub cmdXML_LostKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        Me.cmdVerversen.Focus()
    End Sub

    Private Sub cmdXML_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        pub_sExportType = "XML"
        OpenExportPopUp()
    End Sub

    ''' <summary>
    ''' When the rubric tree is empty nothing is shown, so no export can start. The popup opens at
    ''' the mouse position, and StaysOpen = False makes it close when the user clicks outside it.
    ''' </summary>
    Private Sub OpenExportPopUp()
        If Me.tvRubrieken.Items.Count = 0 Then
            Exit Sub
        End If
        Me.PopupTab1Export.Placement = Primitives.PlacementMode.Mouse
        Me.PopupTab1Export.IsOpen = True
        Me.PopupTab1Export.StaysOpen = False
    End Sub

    Private Sub cmdTab1Export_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Any value other than "Excel" goes to XML, including a value that was never set.
        If Me.pub_sExportType = "Excel" Then
            ExportNaarEXcel()
        Else
            ExportNaarXML()
        End If
    End Sub

    ''' <summary>
    ''' Writes every tblRubrieken row of the template chosen in cmbExportSchemakeuze to an XML file
    ''' picked by the user. The rows are ordered by template, rubric, sub-rubric and sub-sub-rubric.
    ''' </summary>
    Private Sub ExportNaarXML()
        If Me.cmbExportSchemakeuze.Items.Count > 0 Then
            Try
                Dim sSchemaKeuze As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbExportSchemakeuze), "SjabloonID").ToString()

                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                Dim dt_rubrieken As New DataTable("Rubrieken")
                ' Single quotes in the template name are doubled so the name stays inside the SQL
                ' string literal.
                Dim sSQL As String = " SELECT * FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaKeuze.Replace("'", "''") & "' Order BY RubriekSjabloon, RubriekID, SubRubriekID, SubSubRubriekID"

                PMdb.GetData(sSQL, dt_rubrieken)

                Dim sFileName As String = ""
                ' The time and date are made usable in a file name: "14:05" becomes "1405", and
                ' slashes or backslashes in the short date become dashes.
                Dim sTime As String = Date.Now.ToShortTimeString.Replace(":", "")
                Dim sDate As String = Date.Now.ToShortDateString.Replace("/", "-").Replace("\", "-")

                Dim saveFileDialog As New Microsoft.Win32.SaveFileDialog()
                saveFileDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                saveFileDialog.FileName = "Export_Rubriekenschema_" & sSchemaKeuze & "_" & sDate & "_" & sTime & ".xml"
                saveFileDialog.DefaultExt = ".xml"
                saveFileDialog.Filter = "XML bestand (.xml)|*.xml"
                If saveFileDialog.ShowDialog() = True Then
                    sFileName = saveFileDialog.FileName
                End If
                ' A cancelled dialog leaves the name empty. Exit Try then skips the write and the
                ' message, and the cursor is reset by the lines after the Try block.
                If sFileName = "" Then Exit Try
                ' WriteSchema stores the table's column definitions with the data, so reading the
                ' file back restores the column types as well as the values.
                dt_rubrieken.WriteXml(sFileName, XmlWriteMode.WriteSchema)

                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                PMmisc.msgBoxInfo("Het exportbestand is opgeslagen op de locatie: '" & sFileName & "'." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)

            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij het schrijven van gegevens naar XML-bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If
        ' Runs on every path, including cancel and error, so the wait cursor is never left behind.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Builds a new Excel workbook through COM interop from the rows of the chosen template and
    ''' then shows it to the user. A small progress window reports each row while the cells are
    ''' written. Errors are swallowed silently, and the progress window and cursor are restored
    ''' afterwards.
    ''' </summary>
    Private Sub ExportNaarEXcel()
        If Me.cmbExportSchemakeuze.Items.Count > 0 Then
            Dim sSchemaKeuze As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbExportSchemakeuze), "SjabloonID").ToString()

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            Dim win_msgBox = New frmMsgBox
            win_msgBox.txtMsg.Text = "Bezig met initialisatie van MS Excel..."
            win_msgBox.txtProcedureInfo.Text = "De applicatie exporteert gegevens naar MS Excel..."
            win_msgBox.Show()
            ' Gives the UI a chance to paint the progress window before Excel starts, which can
            ' take a while.
            PMmisc.DoEvents()
            Try
                Dim Rs_Rubrieken As New DataTable
                Dim sSQL = " SELECT * FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaKeuze.Replace("'", "''") & "' Order BY RubriekSjabloon, RubriekID, SubRubriekID, SubSubRubriekID"
                PMdb.GetData(sSQL, Rs_Rubrieken)

                Dim xlApp As Microsoft.Office.Interop.Excel.Application
                Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
                Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
                Dim MISSING_VALUE As Object = System.Reflection.Missing.Value
                Dim rng As Microsoft.Office.Interop.Excel.Range   ' Holds a cell (or cells) to be manipulated
                xlApp = New Microsoft.Office.Interop.Excel.Application
                xlWorkBook = xlApp.Workbooks.Add(MISSING_VALUE)
                xlWorkSheet = xlWorkBook.Sheets.Item(1)
                xlWorkSheet.Name = "PM-Rubrieken"
                Try
                    Dim rw As Integer 'Row
                    Dim col As Integer 'Column
                    With Rs_Rubrieken
                        ' DataTable columns are zero-based, while Excel cells are one-based. Table
                        ' columns 1 to Count-2 become sheet columns 1 to Count-2, so the table's
                        ' first and last columns are not written.
                        For col = 1 To .Columns.Count - 2
                            rng = xlWorkSheet.Cells(1, col)
                            rng.Value2 = .Columns(col).ColumnName
                        Next

                        'Write records in spreadsheet
                        For rw = 1 To .Rows.Count

                            ' The progress text and DoEvents are refreshed per row so the window
                            ' keeps updating during a long export.
                            win_msgBox.txtMsg.Text = "Bezig met schrijven van regel " & rw.ToString() & "..."
                            PMmisc.DoEvents()

                            For col = 1 To .Columns.Count - 2
                                Dim sValue As String = Rs_Rubrieken.Rows(rw - 1)(col).ToString()

                                ' In table columns 1, 3 and 5, a value that parses as a number
                                ' gets a leading underscore, so "010" is written as "_010". Excel
                                ' then stores the cell as text instead of turning it into a
                                ' number. Values that don't parse fall into the Catch and are
                                ' written unchanged.
                                If col = 1 Or col = 3 Or col = 5 Then
                                    Try
                                        Dim dblCheck As Double = Convert.ToDouble(sValue)
                                        rng = xlWorkSheet.Cells(rw + 1, col)
                                        rng.Value2 = "_" & sValue
                                    Catch ex As Exception
                                        rng = xlWorkSheet.Cells(rw + 1, col)
                                        rng.Value2 = sValue
                                    End Try
                                Else
                                    rng = xlWorkSheet.Cells(rw + 1, col)
                                    rng.Value2 = sValue
                                End If
                            Next
                        Next
                    End With
                    'showing the Excel workbook.  
                    xlApp.Visible = True
                    ' Excel is made visible before its COM reference is released. The workbook
                    ' therefore stays open for the user, and this code holds no further reference
                    ' to the application.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing

                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            win_msgBox.Close()
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub


#End Region

#Region "Rapportages"
    ''' <summary>
    ''' Prints every rubric of every template, ordered by sub-sub-rubric ID, using the shared rubric
    ''' report layout.
    ''' </summary>
    Private Sub cmdRapportRubrieken_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim sSQL As String = " SELECT RubriekSjabloon, ID, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving FROM tblRubrieken ORDER BY SubSubRubriekID"

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblRubrieken", "dsRubrieken_tblRubrieken", "rptRubrieken", "Overzicht rubriekenschema's", "", sSQL, Nothing)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Uses the same report layout as the full overview but limits the rows to the rubrics linked
    ''' through tblWerkprogramma to the selected work-programme code.
    ''' </summary>
    Private Sub cmdRapportWPSjablonen_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim sCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkprogramma), "Code").ToString()

        Dim sSQL As String = " SELECT RubriekSjabloon, ID, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID " &
                             "WHERE tblWerkprogramma.Code='" & sCode.Replace("'", "''") & "' ORDER BY SubSubRubriekID"

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblRubrieken", "dsRubrieken_tblRubrieken", "rptRubrieken", "Overzicht werkprogramma-sjabloon", "", sSQL, Nothing)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

#Region "Tab 1 - Comboboxes - VulCombo events"
    ''' <summary>
    ''' Fills the template combo with each distinct template name. Its SelectionChanged handler is
    ''' detached first, so setting index 0 doesn't run it. This method does not attach it again.
    ''' </summary>
    Private Sub VulComboRubriekenschemaas()
        Dim sSQL As String = " SELECT RubriekSjabloon FROM tblRubrieken GROUP BY RubriekSjabloon ORDER BY RubriekSjabloon"
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)

        RemoveHandler cmbRubriekenschema.SelectionChanged, AddressOf cmbRubriekenschema_SelectionChanged
        Me.cmbRubriekenschema.DataContext = dt
        Me.cmbRubriekenschema.DisplayMemberPath = dt.Columns("RubriekSjabloon").ToString
        Me.cmbRubriekenschema.SelectedValuePath = dt.Columns("RubriekSjabloon").ToString
        Me.cmbRubriekenschema.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists every work-programme code in order and preselects the first one. Setting the index
    ''' raises SelectionChanged, which builds the instruction tree.
    ''' </summary>
    Private Sub VulComboWerkProgrammaas()
        Dim sSQL As String = " SELECT Code FROM tblWerkprogrammaCodes ORDER BY Code"
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)
        Me.cmbWerkprogramma.DataContext = dt
        Me.cmbWerkprogramma.DisplayMemberPath = dt.Columns("Code").ToString
        Me.cmbWerkprogramma.SelectedValuePath = dt.Columns("Code").ToString
        Me.cmbWerkprogramma.SelectedIndex = 0
    End Sub

#End Region

#Region "Tab 1 - Combobox mouse over events"

    ''' <summary>
    ''' Looks up the description of the selected code in the database on every mouse move and shows
    ''' it, split by SplitToolTip, as the tooltip. If the lookup fails, a fixed "no description"
    ''' text is shown instead.
    ''' </summary>
    Private Sub cmbWerkprogramma_MouseMove(sender As Object, e As System.Windows.Input.MouseEventArgs)
        Try
            If Me.cmbWerkprogramma.Items.Count > 0 Then

                Dim sWPResult As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkprogramma), "Code").ToString()

                Dim sToolTip As String = PMdb.GetValue("Omschrijving", "tblWerkprogrammaCodes", "Code='" & sWPResult.Replace("'", "''") & "'", "").ToString
                Me.cmbWerkprogramma.ToolTip = PMfuncties.SplitToolTip(sToolTip)
            End If
        Catch ex As Exception
            Me.cmbWerkprogramma.ToolTip = "Geen omschrijving voorhanden"
        End Try
    End Sub


#End Region

#Region "Tab 1 - tvInstructies - selected changed"
    ''' <summary>
    ''' Rebuilds the instruction tree for the selected work programme and shows the wait cursor
    ''' while the database is read.
    ''' </summary>
    Private Sub cmbWerkprogramma_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        VulTreeWerkprogrammaEnkelInstructies()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Both view options rebuild the tree through the selection handler. That handler ignores its
    ''' arguments, so passing Nothing is harmless.
    ''' </summary>
    Private Sub optToonHeleBoom_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        cmbWerkprogramma_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub optToonEnkelInstructies_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        cmbWerkprogramma_SelectionChanged(Nothing, Nothing)
    End Sub

#End Region

#Region "Tab 1 - Beheer tvInstructies"

    ''' <summary>
    ''' Each joined row with a sub-sub-rubric ID becomes one top-level node whose header is that ID
    ''' and whose tag is "4 - " plus the record ID. Its single child shows the description. Rows
    ''' whose SubSubRubriekID is null are skipped. The table is wrapped in a DataSet so the
    ''' child-building step can search it by table name.
    ''' </summary>
    Private Sub VulTreeWerkprogrammaEnkelInstructies()

        Me.tvInstructies.Items.Clear()

        Dim sCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkprogramma), "Code").ToString()

        Dim sSQL As String = " SELECT tblWerkprogrammaCodes.Code, tblRubrieken.ID, tblRubrieken.RubriekSjabloon, tblRubrieken.RubriekID, tblRubrieken.RubriekOmschrijving, tblRubrieken.SubRubriekID, tblRubrieken.SubRubriekOmschrijving, tblRubrieken.SubSubRubriekID, " &
                             "tblRubrieken.SubSubOmschrijving FROM (tblWerkprogrammaCodes INNER JOIN tblWerkprogramma ON tblWerkprogrammaCodes.Code = tblWerkprogramma.Code) INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID " &
                             "WHERE tblWerkprogrammaCodes.Code='" & sCode.Replace("'", "''") & "' ORDER BY SubSubRubriekID"

        Dim dt As New DataTable("Instructies")
        PMdb.GetData(sSQL, dt)

        Dim ds As New DataSet()
        ds.Tables.Add(dt)

        Try
            For Each row As DataRow In ds.Tables("Instructies").Rows
                If Not (row("SubSubRubriekID") Is DBNull.Value) Then
                    Dim tvNode As New TreeViewItem
                    Dim sSchema As String = row("RubriekSjabloon").ToString
                    tvNode.Header = row("SubSubRubriekID").ToString
                    tvNode.ToolTip = "Instructie uit rubriekenschema: " & sSchema & Environment.NewLine &
                                     Environment.NewLine &
                                     PMfuncties.SplitToolTip(row("SubSubOmschrijving").ToString)
                    ' This tag format is what the context menu and the delete handlers split
                    ' apart: the first character gives the level and the text from position 4
                    ' gives the record ID.
                    tvNode.Tag = "4 - " & row("ID").ToString
                    tvNode.IsExpanded = True
                    Dim StyleTV As Style = Me.FindResource("PMTreeViewItemRubrieken_InstructieStyle")
                    tvNode.Style = StyleTV
                    Me.tvInstructies.Items.Add(tvNode)

                    PopulateInstructieTreeOmschrijving(ds, row, tvNode, row("ID"))
                End If
            Next row
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine &
                        Environment.NewLine &
                        "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine &
                        Environment.NewLine &
                        ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Searches the same result table for the rows with this record ID. Only the first match adds a
    ''' child; further matches from duplicate joins are built but never added. The parent is then
    ''' collapsed, which overrides the IsExpanded = True set by the caller.
    ''' </summary>
    Private Sub PopulateInstructieTreeOmschrijving(ds As DataSet, dr As DataRow, pNode As TreeViewItem, iID As Long)
        Dim iTeller As Integer = 0
        Dim foundRows As DataRow()
        foundRows = ds.Tables("Instructies").Select("ID=" & iID & "")

        For Each row As DataRow In foundRows
            iTeller = iTeller + 1
            Dim tvNode As New TreeViewItem()
            Dim sSchema As String = row("RubriekSjabloon").ToString
            Dim sID As String = row("SubSubRubriekID").ToString
            tvNode.Header = row("SubSubOmschrijving").ToString
            tvNode.ToolTip = "Instructie uit rubriekenschema: " & sSchema & Environment.NewLine &
                             Environment.NewLine &
                             PMfuncties.SplitToolTip(row("SubSubOmschrijving").ToString)
            ' The "-2" suffix marks a description child. The context menu uses it to disable
            ' delete for such nodes; for ID 123 the tag is "4 - 123-2".
            tvNode.Tag = "4 - " & iID.ToString & "-2"

            Dim StyleTV As Style = Me.FindResource("PMTreeViewItemRubrieken_SubSubOmschrijvingStyle")
            tvNode.Style = StyleTV

            If iTeller = 1 Then
                pNode.Items.Add(tvNode)
                pNode.IsExpanded = False
            End If
        Next row
    End Sub

    ''' <summary>
    ''' Selects the node under the right-click so the context menu acts on that node. A click on
    ''' empty space finds no item, and the resulting error is swallowed.
    ''' </summary>
    Private Sub tvInstructies_MouseRightButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            Dim pt As Point = e.GetPosition(tvInstructies)
            Dim tvItem As New TreeViewItem
            tvItem = PMtvRubrieken.GetTreeViewItem(tvInstructies, pt)
            tvItem.IsSelected = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the matching node in tvRubrieken by looking it up with the selected node's header
    ''' text. It then expands and scrolls to that node, remembers it in pub_sVoorgaandItem and
    ''' switches to the first tab. When no match is found, the inner Catch still lets the key be
    ''' stored and the tab switch happen.
    ''' </summary>
    Private Sub tvInstructies_SelectedItemChanged(sender As Object, e As System.Windows.RoutedPropertyChangedEventArgs(Of Object))
        Try
            If Not pub_sVoorgaandItem = "" Then
                Dim tvItemVoorgaande As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvRubrieken, pub_sVoorgaandItem, False)
                CloseToTop(tvItemVoorgaande)
            End If

            Me.tvInstructies.Focus()
            Dim tviTvItemSel As TreeViewItem = tvInstructies.SelectedItem
            Dim sRubriekID As String = tviTvItemSel.Header.ToString
            Dim sTag As String = tviTvItemSel.Tag.ToString

            Try
                Dim tvItem As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvRubrieken, sRubriekID, False)
                tvItem.IsSelected = True
                ExpandToTop(tvItem)

                Dim tvItemHostPage As TreeViewItem = tvItem.Parent
                tvItemHostPage.BringIntoView()
                tvItem.BringIntoView()
            Catch ex As Exception

            End Try

            pub_sVoorgaandItem = sRubriekID
            Me.tbCtrl.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With an empty tree the menu is suppressed. Otherwise the delete item is disabled only for
    ''' description children. A tag of "4 - 123-2" gives level "4" and suffix "-2", so delete is
    ''' disabled; "4 - 123" ends in "23", so delete is enabled. With no node selected, the split
    ''' fails, both values stay empty and delete stays enabled.
    ''' </summary>
    Private Sub tvInstructies_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        If Me.tvInstructies.Items.Count = 0 Then
            e.Handled = True
            Exit Sub
        End If

        Dim tvItem As TreeViewItem
        tvItem = Me.tvInstructies.SelectedItem

        Dim cntxtMnu As ContextMenu = Me.FindResource("TreeViewContextMenuWerkprograma")
        Dim MnuDelete As MenuItem = cntxtMnu.Items(0)

        Dim sTagString As String = ""
        Dim sLevel As String = ""
        Dim sSubSubLevel As String = ""

        Try
            sTagString = tvItem.Tag.ToString
            sLevel = sTagString.Substring(0, 1)
            sSubSubLevel = sTagString.Substring(sTagString.Length - 2)
        Catch ex As Exception

        End Try

        If sLevel = "4" And sSubSubLevel = "-2" Then
            MnuDelete.IsEnabled = False
        Else
            MnuDelete.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Level-4 tags delete one instruction block directly. Other levels go through the query-based
    ''' delete. With no node selected, reading the tag throws, and the error message is shown.
    ''' </summary>
    Private Sub mnuInstructieVerwijderen_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim tvItem As TreeViewItem = Nothing
        Try
            tvItem = Me.tvInstructies.SelectedItem
            Dim sTagString As String = tvItem.Tag.ToString
            Dim sLevel As String = sTagString.Substring(0, 1)
            If sLevel = "4" Then
                Do_tvVerwijderLevel4(tvItem, sTagString)
            Else
                Do_tvVerwijderLevel(tvItem, sTagString, sLevel)
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het verwijderen (treeviewitem null error)." & Environment.NewLine &
                        Environment.NewLine &
                        "Probeert u het opnieuw. Indien de fout zich blijft voordoen, neemt u dan contact op met de PM Helpdesk." & Environment.NewLine &
                        Environment.NewLine &
                        ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Collects the tblWerkprogramma rows of the current code that fall under the selected branch,
    ''' then deletes them one Rubriek value at a time. Level 1 covers every row of the code, level 2
    ''' narrows to one RubriekID, and level 3 narrows further to one sub-rubric. The tree is not
    ''' updated here.
    ''' </summary>
    Private Sub Do_tvVerwijderLevel(tvItem As TreeViewItem, sTag As String, sLevel As String)
        Try
            Dim sCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkprogramma), "Code").ToString
            Dim sSQL As String = ""

            If sLevel = "1" Then
                'dubbel check om nu echt alle items IN de rubriekengroep te verwijderen!
                sSQL = " SELECT RubriekSjabloon AS SjabloonID, tblWerkprogramma.Rubriek FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID " &
                       "WHERE tblWerkprogramma.Code='" & sCode.Replace("'", "''") & "'"
            ElseIf sLevel = "2" Then
                ' Tags of the form "2 - X" keep the rubric ID after the four-character prefix.
                Dim sRubriekID As String = tvItem.Tag.ToString.Substring(4)
                sSQL = " SELECT RubriekSjabloon AS SjabloonID, tblWerkprogramma.Rubriek FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID " &
                       "WHERE tblWerkprogramma.Code='" & sCode.Replace("'", "''") & "' AND RubriekID='" & sRubriekID.Replace("'", "''") & "'"

            ElseIf sLevel = "3" Then
                ' A level-3 node takes its rubric ID from its parent's tag. The text between the
                ' first "(" and ")" of its header is matched against SubRubriekOmschrijving: for
                ' "Grond (m2)", iStart = 6 and iEnd = 9, so the substring from 7 with length 2
                ' gives "m2".
                Dim sRubriekID As String = CType(tvItem.Parent, TreeViewItem).Tag.ToString.Substring(4)
                Dim sSubRubriekID As String = tvItem.Tag.ToString.Substring(4)
                Dim sSubRubriekOmschrijving As String = tvItem.Header.ToString
                Dim iStart As Integer = sSubRubriekOmschrijving.IndexOf("(")
                Dim iEnd As Integer = sSubRubriekOmschrijving.IndexOf(")")
                Dim sSubRubriekID_KostenEenheid As String = sSubRubriekOmschrijving.Substring(iStart + 1, iEnd - iStart - 1)

                sSQL = " SELECT RubriekSjabloon AS SjabloonID, tblWerkprogramma.Rubriek FROM tblWerkprogramma INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID " &
                       "WHERE tblWerkprogramma.Code='" & sCode.Replace("'", "''") & "' AND RubriekID='" & sRubriekID.Replace("'", "''") & "' AND SubRubriekID='" & sSubRubriekID.Replace("'", "''") & "' AND SubRubriekOmschrijving='" & sSubRubriekID_KostenEenheid.Replace("'", "''") & "'"

            End If

            Dim dt As New DataTable
            PMdb.GetData(sSQL, dt)
            Dim iRubriekToDelete As Integer = 0

            ' Each matching row is deleted separately by its Rubriek value, and the value is
            ' quoted as text in the condition.
            For Each row As DataRow In dt.Rows
                iRubriekToDelete = CInt(row("Rubriek"))
                sSQL = " DELETE FROM tblWerkprogramma WHERE Code='" & sCode.Replace("'", "''") & "' AND Rubriek='" & iRubriekToDelete.ToString & "'"
                PMdb.ExecSQL(sSQL)
            Next

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij verwijderen van instructies!" & Environment.NewLine &
                        Environment.NewLine &
                        ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every row of the current work-programme code that points to the record ID from the
    ''' tag: "4 - 123" gives 123. The node is then taken out of the top-level items. A node that
    ''' isn't top-level gives IndexOf -1, so RemoveAt throws and the error message is shown after
    ''' the rows are already deleted.
    ''' </summary>
    Private Sub Do_tvVerwijderLevel4(tvItem As TreeViewItem, sTag As String)
        'Instructieblok verwijderen
        Try
            Dim iRubriekID As Long = CLng(sTag.Substring(4))
            Dim sCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkprogramma), "Code").ToString

            Dim sSQL As String = " DELETE FROM tblWerkprogramma WHERE Code='" & sCode.Replace("'", "''") & "' AND Rubriek='" & iRubriekID.ToString & "'"
            PMdb.ExecSQL(sSQL)
            tvInstructies.Items.RemoveAt(tvInstructies.Items.IndexOf(tvItem))
        Catch ex As Exception
            PMmisc.msgBoxError("Selecteer een instructie-ID!" & Environment.NewLine &
                        Environment.NewLine &
                        ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub


#End Region

#End Region

#End Region

#End Region

End Class
