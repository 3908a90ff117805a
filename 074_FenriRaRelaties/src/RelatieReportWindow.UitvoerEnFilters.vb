' Exports the window's relation selection and drives its filter controls. The relation table is
' written either as a comma-separated file that a new Word mail-merge document can be linked to,
' or as an HTML table rendered from a web DataGrid into an .xls file that is then opened as a
' document. Two helpers load an embedded .rdlc label report with a given DataTable, into a
' supplied ReportViewer or into a new ReportWindow. Each filter combo box change rebuilds the SQL
' WHERE clauses, and the client checkbox switches between client and relation mode, detaching
' those handlers while it resets the combos.
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Input
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Reporting.WinForms

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Writes _relationsTable to PM-MailMerge.csv and, if the user answers Yes, starts Word with a
    ''' new form-letter document linked to that file. Both the error path of the CSV step and the
    ''' normal end reach the Opruimen label, which closes the progress window and restores the
    ''' cursor.
    ''' </summary>
    Private Sub cmdRapportNaarMailMerge_Click(sender As Object, e As RoutedEventArgs)
        ' A nonzero row count converts to True, so an empty table does nothing at all, not even
        ' the wait cursor.
        If _relationsTable.Rows.Count Then
            Cursor = Cursors.Wait
            ' Setting Mouse.OverrideCursor applies the wait cursor to the whole application, not
            ' only this window; it is cleared again with Nothing on every exit path.
            Mouse.OverrideCursor = Cursor
            Dim f As New frmMsgBox
            f.txtMsg.Text = "Bezig met genereren van MailMerge bronbestand in MS Excel..."
            f.txtProcedureInfo.Text = "De applicatie creëert MailMerge-gegevensbestand"
            f.Show()
            PMmisc.DoEvents()
            Try
                ' The CSV goes next to the running assembly: with the assembly in folder D, the
                ' file is D\PM Excel\PM-MailMerge.csv if that subfolder exists, otherwise
                ' D\PM-MailMerge.csv.
                Dim excelbestand As String = Assembly.GetExecutingAssembly().Location
                Dim fi As New System.IO.FileInfo(excelbestand)
                excelbestand = fi.DirectoryName
                Try
                    If Directory.Exists(excelbestand & "\PM Excel") = True Then
                        excelbestand = excelbestand & "\PM Excel"
                    End If
                    ' Each run uses the same file name and the writer is opened with append False,
                    ' so the previous export is overwritten and an existing Word document linked
                    ' to it sees the new selection.
                    excelbestand = excelbestand & "\PM-MailMerge.csv"

                    'Creeer csv-bestand waarop MailMerge-document wordt bijgewerkt
                    Dim writer As New StreamWriter(excelbestand, False)

                    'Write the Header Row to File          
                    Dim ColumnCount As Integer = _relationsTable.Columns.Count()
                    For ind As Integer = 0 To ColumnCount - 1
                        ' DataColumn.ToString gives the column name for a column without an
                        ' expression, so this line is a comma-separated header such as A,B,C for
                        ' three columns.
                        writer.Write(_relationsTable.Columns(ind))
                        If ind < ColumnCount - 1 Then
                            writer.Write(",")
                        End If
                    Next
                    ' Writing NewLine ends the header row; the data rows below end the same way.
                    writer.Write(writer.NewLine)

                    'Write All Rows to the File
                    For Each row As DataRow In _relationsTable.Rows
                        For ind As Integer = 0 To ColumnCount - 1
                            ' A DBNull cell writes nothing but still gets its separator, so the
                            ' column count per line stays equal to the header's.
                            If Not Convert.IsDBNull(row(ind)) Then
                                Dim value As String = row(ind).ToString()
                                ' Fields are written without quotes, so a value containing a comma
                                ' is replaced by an empty field rather than split: a row 1, "x,y",
                                ' z is written as 1,,z.
                                If value.Contains(",") Then
                                    value = ""
                                    writer.Write(value)
                                Else
                                    writer.Write(row(ind).ToString())
                                End If
                            End If
                            ' The separator is written only between columns, not after the last
                            ' one.
                            If ind < ColumnCount - 1 Then
                                writer.Write(",")
                            End If
                        Next
                        writer.Write(writer.NewLine)
                    Next

                    ' Closing flushes the writer and releases the file before Word is asked to
                    ' open it as a data source below.
                    writer.Close()
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Catch ex As Exception
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("Er is een fout opgetreden bij het initialiseren van het csv-bronbestand!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    ' Skips the success message and the Word step; the progress window is still
                    ' open here and is closed at Opruimen.
                    GoTo Opruimen
                End Try

                ' The progress window is closed before the modal question so it does not stay on
                ' screen while the user decides.
                f.Close()
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Dim icGenereerDoc As Forms.DialogResult
                icGenereerDoc = PMmisc.msgBoxInfo("Uw csv-bronbestand is aangemaakt cq. aangepast aan de huidige gegevensselectie. Het bestand bevindt zich op de locatie:" & Environment.NewLine & Environment.NewLine & "'" & excelbestand & "'." & Environment.NewLine & Environment.NewLine & "Indien u over een eerder in MS Word aangemaakt MailMerge-document beschikt - dat al volgens uw eigen specificaties is opgemaakt (bv. voor het genereren van etiketten) - kunt u dit nu zelf openen (u wordt dan gevraagd of u het bronbestand wilt herkoppelen)." & Environment.NewLine & Environment.NewLine & "De applicatie kan echter ook een geheel nieuw MailMerge-document in Word voor u genereren (lees wel eerst de handleiding als u niet weet wat u daarna moet doen!)." & Environment.NewLine & Environment.NewLine & "Wilt u dat de applicatie een nieuw MailMerge-document voor u aanmaakt?", MessageBoxButton.YesNo, Me)

                ' Exit Try leaves the outer Try and runs straight into Opruimen, so answering No
                ' ends after the CSV with the usual cleanup.
                If icGenereerDoc = Forms.DialogResult.No Then Exit Try
                Cursor = Cursors.Wait
                Mouse.OverrideCursor = Cursor
                f = New frmMsgBox
                f.txtProcedureInfo.Text = "De applicatie initialiseert MS Word"
                f.txtMsg.Text = "Bezig met genereren van MailMerge-gegevensbestand..."
                f.Show()
                PMmisc.DoEvents()
                Dim appWord As New Microsoft.Office.Interop.Word.Application
                Dim DocumentWord As Microsoft.Office.Interop.Word.Document
                ' Documents.Add creates a blank document, which becomes the ActiveDocument used on
                ' the next lines.
                DocumentWord = appWord.Documents.Add()

                With appWord
                    .ActiveDocument.PageSetup.Orientation = WdOrientation.wdOrientPortrait
                End With

                f.Close()
                ' Word is made visible before the data source is attached, so the user works in
                ' that Word instance once the method returns; it is not closed here.
                appWord.Visible = True

                'Attach the MailMerge Data Document to the new Main Document
                DocumentWord.MailMerge.MainDocumentType = WdMailMergeMainDocType.wdFormLetters
                ' Links the freshly written CSV as the form-letter data source; the document
                ' itself gets no merge fields from this code.
                DocumentWord.MailMerge.OpenDataSource(excelbestand)

                ' Moves the insertion point to the start of the document (wdStory), ready for the
                ' user to insert fields.
                appWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)

                'Set the normal templane property to saved
                appWord.NormalTemplate.Saved = True
            Catch ex As Exception
                PMmisc.msgBoxError("Er is een fout opgetreden:" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try
' Shared cleanup for the success path, the No answer and the CSV failure; exceptions from the Word
' step are reported above and also end here.
Opruimen:
            f.Close()
            ' Forces a collection and waits for finalizers, which releases objects still pending
            ' finalization, such as the COM wrappers created for Word.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same export as cmdRapportNaarExcel_Click but for any DataTable passed in, and without
    ''' changing the cursor; an empty table does nothing.
    ''' </summary>
    Sub Create__Excel_Stream(dt As DataTable)
        If dt.Rows.Count <> 0 Then
            Try

                ' This is the ASP.NET WebForms DataGrid; it is used only to render the table as
                ' HTML, which Excel can open even though the file is named .xls.
                Dim dgExport As New DataGrid
                'Build the DataGrid According to your DataTable 
                dgExport.HeaderStyle.Font.Bold = True
                dgExport.DataSource = dt
                dgExport.DataBind()

                'Create a blank page to Write and Export 
                Dim dateNow As String = DateTime.Now.ToShortDateString
                ' ToShortDateString depends on the current culture, so colons are dropped and
                ' slashes or backslashes become dashes to keep the date valid in a file name.
                ' Exports on the same day reuse one name and overwrite the earlier file.
                dateNow = dateNow.Replace(":", "").Replace("/", "-").Replace("\", "-")
                Dim tempTabel As String = BRANODEX.Configuration.ConfigService.Current.TempPath & "\Export_" & dateNow & ".xls"
                Using sw As New StreamWriter(tempTabel)
                    Using htm As New HtmlTextWriter(sw)
                        'Render DataGrid to the blank web page 
                        dgExport.RenderControl(htm)
                    End Using
                End Using

                ' The file is opened only if it was actually written; a failed write has already
                ' gone to the outer Catch.
                Dim excelFile As New FileInfo(tempTabel)
                If excelFile.Exists Then
                    'Run the Excel application 
                    Dim excelAppProcess As New Process
                    ' Starting a process with the file itself as FileName opens it with whatever
                    ' program the system associates with .xls.
                    excelAppProcess.StartInfo.FileName = excelFile.FullName
                    Try
                        excelAppProcess.Start()
                    Catch ex As Exception
                        PMmisc.msgBoxError("Fout bij openen van bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    End Try
                End If

            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij genereren van Excelbestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders _relationsTable as an HTML table into Export_&lt;date&gt;.xls in the configured temp
    ''' folder and opens it; the wait cursor covers the export and is cleared after both the success
    ''' and error paths.
    ''' </summary>
    Private Sub cmdRapportNaarExcel_Click(sender As Object, e As RoutedEventArgs)
        If _relationsTable.Rows.Count Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Try

                Dim dgExport As New DataGrid
                'Build the DataGrid According to your DataTable 
                dgExport.HeaderStyle.Font.Bold = True
                ' Binding copies the current rows into the grid's rendered output at this moment,
                ' so later changes to the table do not affect the file.
                dgExport.DataSource = _relationsTable
                dgExport.DataBind()

                'Create a blank page to Write and Export 
                Dim dateNow As String = DateTime.Now.ToShortDateString
                ' Culture-dependent date separators are replaced so the date can be part of the
                ' file name; one file per day, overwritten on each export.
                dateNow = dateNow.Replace(":", "").Replace("/", "-").Replace("\", "-")
                Dim tempTabel As String = BRANODEX.Configuration.ConfigService.Current.TempPath & "\Export_" & dateNow & ".xls"
                Using sw As New StreamWriter(tempTabel)
                    Using htm As New HtmlTextWriter(sw)
                        'Render DataGrid to the blank web page 
                        dgExport.RenderControl(htm)
                    End Using
                End Using

                Dim excelFile As New FileInfo(tempTabel)
                If excelFile.Exists Then
                    'Run the Excel application 
                    Dim excelAppProcess As New Process
                    excelAppProcess.StartInfo.FileName = excelFile.FullName
                    Try
                        ' A failure to open the file gets its own message, separate from the
                        ' generation error below, and the file stays in the temp folder.
                        excelAppProcess.Start()
                    Catch ex As Exception
                        PMmisc.msgBoxError("Fout bij openen van bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    End Try
                End If

            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij genereren van Excelbestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Loads the label report named by sReportName into the given ReportViewer with dt as its only
    ''' data source, in local print-layout mode at page width. Errors are shown as a message and
    ''' leave the viewer in whatever state it reached.
    ''' </summary>
    Private Sub GenereerLocaalEtikettenRapport(sDataTableName As String, sReportDataSourceName As String, sReportName As String, rpt As ReportViewer, dt As DataTable)
        Try
            ' Reset clears the viewer's previous report and settings before the new definition is
            ' loaded.
            rpt.Reset()
            Dim reportDataSource As New ReportDataSource
            reportDataSource.Name = sReportDataSourceName
            reportDataSource.Value = tblRelatiesBindingSource
            rpt.LocalReport.DataSources.Add(reportDataSource)
            rpt.LocalReport.ReportEmbeddedResource = ""
            ' After this Clear, only the dt source added next remains, registered under
            ' sReportDataSourceName, which must match the dataset name in the .rdlc.
            rpt.LocalReport.DataSources.Clear()
            rpt.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            ' The report is read from the assembly's embedded resources, so sReportName "X" needs
            ' a resource FenriRaRelaties.X.rdlc in this project.
            rpt.LocalReport.ReportEmbeddedResource = "FenriRaRelaties." & sReportName & ".rdlc"
            rpt.ProcessingMode = ProcessingMode.Local
            rpt.SetDisplayMode(DisplayMode.PrintLayout)
            rpt.ZoomMode = ZoomMode.PageWidth
            rpt.DocumentMapCollapsed = True
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same load as GenereerLocaalEtikettenRapport, but into a new ReportWindow that is
    ''' shown non-modally and zoomed to full page instead of page width.
    ''' </summary>
    Private Sub GenereerEtikettenRapportInFrmReport(sDataTableName As String, sReportDataSourceName As String, sReportName As String, Optional dt As DataTable = Nothing)
        Try
            Dim dReportDate As String = Today.ToString("dd-MM-yyyy")

            Dim xfrmReport As New ReportWindow
            xfrmReport.wfReportViewer.Reset()
            Dim reportDataSource As New ReportDataSource
            reportDataSource.Name = sReportDataSourceName
            reportDataSource.Value = tblRelatiesBindingSource
            xfrmReport.wfReportViewer.LocalReport.DataSources.Add(reportDataSource)
            xfrmReport.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            xfrmReport.wfReportViewer.LocalReport.DataSources.Clear()
            ' With dt omitted, the data source is registered with a Nothing value.
            xfrmReport.wfReportViewer.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            xfrmReport.wfReportViewer.LocalReport.ReportEmbeddedResource = "FenriRaRelaties." & sReportName & ".rdlc"
            Dim reportParameters As New List(Of ReportParameter)
            xfrmReport.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            xfrmReport.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            xfrmReport.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.FullPage
            ' Show returns at once, so each call opens another independent report window.
            xfrmReport.Show()
            xfrmReport.BringIntoView()
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub



    ''' <summary>
    ''' Each filter combo box runs this same rebuild of the WHERE clauses when its selection
    ''' changes; chkKlanten_Click detaches these handlers while it resets the boxes.
    ''' </summary>
    Private Sub cmbRechtsvorm_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub


    Private Sub cmbEntiteit_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    Private Sub cmbBranche_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    Private Sub cmbAccountant_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    Private Sub cmbClientBegeleider_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    Private Sub cmbDeclarant_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    Private Sub cmbFiscaalAdviseur_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    ''' <summary>
    ''' This handler is attached to ChamberOfCommerceComboBox in chkKlanten_Click.
    ''' </summary>
    Private Sub cmbKvK_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub

    Private Sub cmbKlantenGroep_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Vul_SQL_WHERE_statements()
    End Sub


    ''' <summary>
    ''' Switches the filter panel between client mode (checked) and relation mode (unchecked or
    ''' indeterminate). Setting SelectedIndex on eight combo boxes would otherwise fire
    ''' Vul_SQL_WHERE_statements once per box during the reset, so the handlers are removed first
    ''' and added back in both branches.
    ''' </summary>
    Private Sub chkKlanten_Click(sender As Object, e As RoutedEventArgs)
        'Schakel de events van combo-boxen tijdelijk uit
        RemoveHandler cmbRechtsvorm.SelectionChanged, AddressOf Me.cmbRechtsvorm_SelectionChanged
        RemoveHandler cmbEntiteit.SelectionChanged, AddressOf Me.cmbEntiteit_SelectionChanged
        RemoveHandler cmbBranche.SelectionChanged, AddressOf Me.cmbBranche_SelectionChanged
        RemoveHandler cmbAccountant.SelectionChanged, AddressOf Me.cmbAccountant_SelectionChanged
        RemoveHandler cmbClientBegeleider.SelectionChanged, AddressOf Me.cmbClientBegeleider_SelectionChanged
        RemoveHandler cmbDeclarant.SelectionChanged, AddressOf Me.cmbDeclarant_SelectionChanged
        RemoveHandler cmbFiscaalAdviseur.SelectionChanged, AddressOf Me.cmbFiscaalAdviseur_SelectionChanged
        ' cmbKlantenGroep is not detached here, so its handler stays attached while its index is
        ' set below.
        RemoveHandler ChamberOfCommerceComboBox.SelectionChanged, AddressOf Me.cmbKvK_SelectionChanged

        'Reset SQL-querie en rapport
        CleanQueriesAndReport()

        ' IsChecked is a nullable Boolean; an indeterminate state compares as not True and takes
        ' the relation-mode branch.
        If chkKlanten.IsChecked = True Then
            cmbRechtsvorm.IsEnabled = True
            cmbEntiteit.IsEnabled = True
            cmbBranche.IsEnabled = True
            cmbAccountant.IsEnabled = True
            cmbClientBegeleider.IsEnabled = True
            cmbDeclarant.IsEnabled = True
            cmbFiscaalAdviseur.IsEnabled = True
            ChamberOfCommerceComboBox.IsEnabled = True
            ' Index 0 selects each box's first entry, giving every filter a defined start value in
            ' client mode.
            cmbRechtsvorm.SelectedIndex = 0
            cmbEntiteit.SelectedIndex = 0
            cmbBranche.SelectedIndex = 0
            cmbAccountant.SelectedIndex = 0
            cmbClientBegeleider.SelectedIndex = 0
            cmbDeclarant.SelectedIndex = 0
            cmbFiscaalAdviseur.SelectedIndex = 0
            ChamberOfCommerceComboBox.SelectedIndex = 0
            chkInclKlantNr.IsEnabled = True
            chkInclKlantNr.Opacity = 1

            'Activeer de RaiseEvent-events van combo-boxen
            AddHandler cmbRechtsvorm.SelectionChanged, AddressOf Me.cmbRechtsvorm_SelectionChanged
            AddHandler cmbEntiteit.SelectionChanged, AddressOf Me.cmbEntiteit_SelectionChanged
            AddHandler cmbBranche.SelectionChanged, AddressOf Me.cmbBranche_SelectionChanged
            AddHandler cmbAccountant.SelectionChanged, AddressOf Me.cmbAccountant_SelectionChanged
            AddHandler cmbClientBegeleider.SelectionChanged, AddressOf Me.cmbClientBegeleider_SelectionChanged
            AddHandler cmbDeclarant.SelectionChanged, AddressOf Me.cmbDeclarant_SelectionChanged
            AddHandler cmbFiscaalAdviseur.SelectionChanged, AddressOf Me.cmbFiscaalAdviseur_SelectionChanged
            AddHandler ChamberOfCommerceComboBox.SelectionChanged, AddressOf Me.cmbKvK_SelectionChanged

            optKlantenGroep.IsEnabled = True
            optKlantReeks.IsEnabled = True
            optKlantenGroep.IsChecked = True
            cmbKlantenGroep.SelectedIndex = 0
            ' The option handler is called directly with Nothing for sender and event arguments,
            ' so it must not rely on either.
            optKlantenGroep_Click(Nothing, Nothing)
            lblKlantReeks.Text = "op klant (of klantreeks)"

            EntiteitTreeItem.Visibility = Visibility.Visible
            ContactTreeItem.Visibility = Visibility.Visible
            AdresTreeItem.Visibility = Visibility.Visible
            OtherItem1.Visibility = Visibility.Visible
            OtherItem2.Visibility = Visibility.Visible
            OtherItem3.Visibility = Visibility.Visible
        Else
            ' Index -1 clears the selection so disabled boxes show no filter value.
            cmbRechtsvorm.SelectedIndex = -1
            cmbEntiteit.SelectedIndex = -1
            cmbBranche.SelectedIndex = -1
            cmbAccountant.SelectedIndex = -1
            cmbClientBegeleider.SelectedIndex = -1
            cmbDeclarant.SelectedIndex = -1
            cmbFiscaalAdviseur.SelectedIndex = -1
            ChamberOfCommerceComboBox.SelectedIndex = -1
            cmbRechtsvorm.IsEnabled = False
            cmbEntiteit.IsEnabled = False
            cmbBranche.IsEnabled = False
            cmbAccountant.IsEnabled = False
            cmbClientBegeleider.IsEnabled = False
            cmbDeclarant.IsEnabled = False
            cmbFiscaalAdviseur.IsEnabled = False
            ChamberOfCommerceComboBox.IsEnabled = False
            chkInclKlantNr.IsEnabled = False
            ' Dimming to 0.7 marks the option visually as unavailable in relation mode.
            chkInclKlantNr.Opacity = 0.7

            'Activeer de RaiseEvent-events van combo-boxen
            AddHandler cmbRechtsvorm.SelectionChanged, AddressOf Me.cmbRechtsvorm_SelectionChanged
            AddHandler cmbEntiteit.SelectionChanged, AddressOf Me.cmbEntiteit_SelectionChanged
            AddHandler cmbBranche.SelectionChanged, AddressOf Me.cmbBranche_SelectionChanged
            AddHandler cmbAccountant.SelectionChanged, AddressOf Me.cmbAccountant_SelectionChanged
            AddHandler cmbClientBegeleider.SelectionChanged, AddressOf Me.cmbClientBegeleider_SelectionChanged
            AddHandler cmbDeclarant.SelectionChanged, AddressOf Me.cmbDeclarant_SelectionChanged
            AddHandler cmbFiscaalAdviseur.SelectionChanged, AddressOf Me.cmbFiscaalAdviseur_SelectionChanged
            AddHandler ChamberOfCommerceComboBox.SelectionChanged, AddressOf Me.cmbKvK_SelectionChanged

            optKlantReeks.IsEnabled = True
            ' Relation mode allows selection by series only, so the group option is disabled and
            ' its combo box cleared.
            optKlantReeks.IsChecked = True
            chkZoekcode.IsChecked = True
            cmbKlantenGroep.SelectedIndex = -1
            optKlantenGroep.IsEnabled = False
            cmbKlantenGroep.IsEnabled = False
            ' Called directly, as in the other branch, to apply the series option's own control
            ' settings.
            optKlantReeks_Click(Nothing, Nothing)
            lblKlantReeks.Text = "op relatie (of relatiereeks)"

            ' The relation item is selected before the other tree items are collapsed, so the
            ' tree's selection ends on an item that stays visible.
            RelatieTreeItem.IsSelected = True
            EntiteitTreeItem.Visibility = Visibility.Collapsed
            ContactTreeItem.Visibility = Visibility.Collapsed
            AdresTreeItem.Visibility = Visibility.Collapsed
            OtherItem1.Visibility = Visibility.Collapsed
            OtherItem2.Visibility = Visibility.Collapsed
            OtherItem3.Visibility = Visibility.Collapsed
        End If
    End Sub


    ''' <summary>
    ''' Re-runs the mode switch with the checkbox's current state, resetting every filter to that
    ''' mode's defaults without toggling the mode.
    ''' </summary>
    Private Sub cmdFilterResetten_Click(sender As Object, e As RoutedEventArgs)
        chkKlanten_Click(Nothing, Nothing)
    End Sub


End Class
