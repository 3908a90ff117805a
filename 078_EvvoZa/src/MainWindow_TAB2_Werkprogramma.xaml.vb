Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Microsoft.Win32
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class RubriekenBeheerWindow
    Inherits Window


#Region " Globaal beschikbare classes"

#End Region


#Region "Werkprogramma"

    ''' <summary>
    ''' The Collapsed handler gives the expander a fixed height of 35 so the surrounding layout gets
    ''' the space back. The IsExpanded check makes the call do nothing if the expander is already
    ''' open again.
    ''' </summary>
    Private Sub expSchemaFuncties_Collapsed(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If expSchemaFuncties.IsExpanded = False Then
            Me.expSchemaFuncties.Height = 35
        End If

    End Sub

    ''' <summary>
    ''' This is the counterpart of the Collapsed handler and sets the expander back to a fixed
    ''' height of 125. The two heights are hard-coded separately, so a change to the panel's content
    ''' height must be made here.
    ''' </summary>
    Private Sub expSchemaFuncties_Expanded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If expSchemaFuncties.IsExpanded = True Then
            Me.expSchemaFuncties.Height = 125
        End If

    End Sub

    ''' <summary>
    ''' Opens the shared popup in "new" mode with an enabled, empty name box. The info label text
    ''' set here is what cmdNieuwWerkprogrammaOpslaan_Click compares against to choose between
    ''' insert and update, so it must stay different from "Naam werkprogramma-sjabloon".
    ''' </summary>
    Private Sub cmdNieuwWerkprogramma_Click(sender As Object, e As RoutedEventArgs)

        'Popupscherm met de vraag voor de naam van het werkprogramma
        txtNaamWerkprogramma.IsEnabled = True
        txtNaamWerkprogramma.Text = ""
        txtWerkprogrammaOmschrijving.Text = ""
        txtInfoLabel.Text = "Geef het nieuwe werkprogramma-sjabloon een unieke naam"
        ' MousePoint puts the popup at the cursor. With StaysOpen False, clicking anywhere outside
        ' the popup closes it.
        PopupWerkprogramma.Placement = Primitives.PlacementMode.MousePoint
        PopupWerkprogramma.IsOpen = True
        PopupWerkprogramma.StaysOpen = False
        ' Focus and SelectAll let the user type the name straight away.
        txtNaamWerkprogramma.Focus()
        txtNaamWerkprogramma.SelectAll()

    End Sub

    ''' <summary>
    ''' Opens the same popup in edit mode. It takes the Code of the selected combo row, looks up its
    ''' current Omschrijving in tblWerkprogrammaCodes, shows both values, and locks the name box so
    ''' only the description can change. When the Code comes back empty, nothing opens.
    ''' </summary>
    Private Sub cmdWerkprogrammaOmschrijving_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Dim strWerkprogramma As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString
        If strWerkprogramma <> "" Then
            ' Doubling single quotes keeps a code inside the SQL literal; for example, A'B is sent
            ' as 'A''B'.
            Dim strWerkprogrammaOmschrijving As String = PMdb.GetValue("Omschrijving", "tblWerkprogrammaCodes", "Code='" & strWerkprogramma.Replace("'", "''") & "'").ToString
            txtNaamWerkprogramma.Text = strWerkprogramma
            txtNaamWerkprogramma.IsEnabled = False
            txtWerkprogrammaOmschrijving.Text = strWerkprogrammaOmschrijving
            ' This exact text marks edit mode for the save handler.
            txtInfoLabel.Text = "Naam werkprogramma-sjabloon"
            PopupWerkprogramma.Placement = Primitives.PlacementMode.MousePoint
            PopupWerkprogramma.IsOpen = True
            PopupWerkprogramma.StaysOpen = False
            txtWerkprogrammaOmschrijving.Focus()
            txtWerkprogrammaOmschrijving.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Saves the popup for both modes. Both fields must be non-empty first. The label text then
    ''' decides the branch: edit mode updates the description of the selected code, and new mode
    ''' checks that the name is unique, inserts it as both Code and Naam, reloads the combo and
    ''' selects the new entry. Only the paths that reach the end close the popup and reset the
    ''' cursor.
    ''' </summary>
    Private Sub cmdNieuwWerkprogrammaOpslaan_Click(sender As Object, e As RoutedEventArgs)

        If txtNaamWerkprogramma.Text = "" Then
            ' StaysOpen is made True for the duration of the message box so the focus change does
            ' not close the popup and lose what the user typed. It is switched back to False
            ' afterwards.
            PopupWerkprogramma.StaysOpen = True
            PMmisc.msgBoxError("Voer een unieke naam in voor het nieuwe werkprogrammasjabloon.", "", Me)
            PopupWerkprogramma.StaysOpen = False
            Exit Sub
        End If

        If txtWerkprogrammaOmschrijving.Text = "" Then
            PopupWerkprogramma.StaysOpen = True
            PMmisc.msgBoxError("Voer een omschrijving in voor het nieuwe werkprogrammasjabloon.", "", Me)
            PopupWerkprogramma.StaysOpen = False
            Exit Sub
        End If

        ' Mode switch on the label text written by cmdWerkprogrammaOmschrijving_Click. Both
        ' strings must change together.
        If txtInfoLabel.Text = "Naam werkprogramma-sjabloon" Then
            'Wijzig de omschrijving
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            ' The code is read from the combo again at save time, so the update goes to whichever
            ' row is selected at that moment.
            Dim strWerkprogramma As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString
            Dim strSQL As String = " UPDATE tblWerkprogrammaCodes SET Omschrijving ='" & FunctiesLocal.AP_ASCIIconversie(txtWerkprogrammaOmschrijving.Text, True) & "' WHERE Code='" & strWerkprogramma.Replace("'", "''") & "'"
            PMdb.ExecSQL(strSQL)
        Else
            ' The converted name is used for the existence check and as both Code and Naam in the
            ' insert, so the check and the insert compare the same text.
            Dim strWerkprogramma As String = FunctiesLocal.AP_ASCIIconversie(txtNaamWerkprogramma.Text, True)
            'Check of hetwerkprogrammasjabloon naam al bestaat
            Dim oCheck As Object = PMdb.GetValue("Code", "tblWerkprogrammaCodes", "Naam='" & strWerkprogramma.ToString & "'", "")
            ' An empty result from the lookup is taken to mean that no template with this Naam
            ' exists yet.
            Dim bNaamExists As Boolean = oCheck.ToString <> ""
            ' On a duplicate the handler leaves before the wait cursor is set, so there is no
            ' cursor to restore and the popup is not closed by this code.
            If bNaamExists Then
                PMmisc.msgBoxError("De door u opgegeven naam voor het werkprogrammasjabloon bestaat al. Voer een unieke naam in en probeert u het opnieuw.", "", Me)
                Exit Sub
            Else
                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                Dim strSQL As String = " INSERT INTO tblWerkprogrammaCodes (Code, Naam, Omschrijving) VALUES ('" & strWerkprogramma & "', '" & strWerkprogramma & "', '" & FunctiesLocal.AP_ASCIIconversie(txtWerkprogrammaOmschrijving.Text, True) & "')"
                PMdb.ExecSQL(strSQL)
                ' The combo is refilled before its Text is set so the new entry is already in the
                ' list and gets selected by name. The delete and edit buttons are enabled because
                ' at least one template now exists.
                VulComboWerkProgrammaas()
                cmbWerkprogramma.Text = strWerkprogramma
                cmbWerkprogramma.Focus()
                cmdVerwijderenWerkprogramma.IsEnabled = True
                cmdWerkprogrammaOmschrijving.IsEnabled = True
            End If

        End If
        ' Both branches end here. Mouse.OverrideCursor applies to the whole application, so it
        ' must be cleared back to Nothing.
        PopupWerkprogramma.IsOpen = False
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Deletes the selected template after a Yes/No confirmation. The rows in tblWerkprogramma with
    ''' this Code go first, then the code itself in tblWerkprogrammaCodes. PMdb.DbError is checked
    ''' after each statement and turns a failure into an exception, so the code row is kept when the
    ''' first delete fails.
    ''' </summary>
    Private Sub cmdVerwijderenWerkprogramma_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        If PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt een werkprogrammasjabloon te verwijderen!" & Environment.NewLine & Environment.NewLine & "Houdt u er rekening mee, dat dit ook geldt voor de onderliggende instructiekoppelingen die zijn opgenomen in dit sjabloon. U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u het werkprogrammasjabloon wilt verwijderen?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            ' Answering No leaves before the cursor is changed, so nothing needs resetting.
            Exit Sub
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try
            Dim strWerkprogramma As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkprogramma), "Code").ToString
            Dim strSQL As String = " DELETE FROM tblWerkprogramma WHERE Code='" & strWerkprogramma.ToString.Replace("'", "''") & "'"
            PMdb.ExecSQL(strSQL)
            If PMdb.DbError() Then Throw New Exception(PMdb.GetErrorText(1))
            strSQL = " DELETE FROM tblWerkprogrammaCodes WHERE Code='" & strWerkprogramma.ToString.Replace("'", "''") & "'"
            PMdb.ExecSQL(strSQL)
            If PMdb.DbError() Then Throw New Exception(PMdb.GetErrorText(1))
            VulComboWerkProgrammaas()
            ' Once the reload leaves the combo empty, the delete and edit buttons are disabled
            ' because both read the selected row.
            If cmbWerkprogramma.Items.Count = 0 Then
                cmdVerwijderenWerkprogramma.IsEnabled = False
                cmdWerkprogrammaOmschrijving.IsEnabled = False
            End If
        Catch ex As Exception
            ' The cursor is reset before the error box appears so the dialog does not show the
            ' wait cursor. The reset after the Try block then runs again with no further effect.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het verwijderen van het werkprogrammasjabloon." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Imports sections from Excel. If the user cancels the dialog, FileName is empty and only the
    ''' caption is reset. Otherwise the first sheet is read into a DataTable, the six required
    ''' column headers are checked, tblRubriekenTemp is emptied, each accepted row is inserted, and
    ''' VulRubriekenLijstPreview runs only after every insert has succeeded. Each early exit
    ''' restores the "Preview" caption and the cursor.
    ''' </summary>
    Private Sub cmdImportExcel_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Dim OpenFileDlg As New OpenFileDialog
        OpenFileDlg.Filter = "Excel Files|*.xls;*.xlsx"
        OpenFileDlg.ShowDialog()
        Dim strExcelFile As String = OpenFileDlg.FileName

        If strExcelFile <> "" Then

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            txtPreview.Text = "Preview van Excel-bestand: '" & strExcelFile & "'"
            txtPreview.ToolTip = "Preview van Excel-bestand: '" & strExcelFile & "'"
            tvRubriekenImportPreview.Items.Clear()
            PMmisc.DoEvents()

            Dim intAantalKolommen As Integer

            ' The name given here does not survive, because the table is replaced by the one
            ' ConvertExcelToDataTable returns.
            Dim oDataTable As New DataTable("ExcelRubrieken")
            Dim strSQL As String

            ' Ophalen ExcelBestand naar DataTable
            Try
                oDataTable = ConvertExcelToDataTable(strExcelFile)

            Catch ex As Exception
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het lezen van het door u geselecteerde Excel-bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                Exit Sub
            End Try

            ' No data rows (for example, a sheet with only a header row) ends the import silently,
            ' without a message.
            If oDataTable.Rows.Count = 0 Then
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            End If

            ' Ophalen aantal kolommen van de tabel
            intAantalKolommen = 0
            For Each dataColumn As DataColumn In oDataTable.Columns
                Dim strColumnCaption As String = dataColumn.ColumnName
                If strColumnCaption = "RubriekID" Then intAantalKolommen = intAantalKolommen + 1
                If strColumnCaption = "RubriekOmschrijving" Then intAantalKolommen = intAantalKolommen + 1
                If strColumnCaption = "SubRubriekID" Then intAantalKolommen = intAantalKolommen + 1
                If strColumnCaption = "SubRubriekOmschrijving" Then intAantalKolommen = intAantalKolommen + 1
                If strColumnCaption = "SubSubRubriekID" Then intAantalKolommen = intAantalKolommen + 1
                If strColumnCaption = "SubSubOmschrijving" Then intAantalKolommen = intAantalKolommen + 1
            Next
            If intAantalKolommen < 6 Then
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("De applicatie heeft geen of te weinig juiste kolomnamen gevonden in het door u opgegeven bestand." & Environment.NewLine & Environment.NewLine & "Vereiste kolomnamen: RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving." & Environment.NewLine & Environment.NewLine & "Het bestand dient te voldoen aan door WelraLor bepaalde tabel-, kolom- en veldvoorwaarden. Neem eventueel contact op met uw leverancier of met de PM-Helpdesk.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            'Controle of DataTable records bevat
            Dim intRecords As Integer = oDataTable.Rows.Count
            If intRecords = 0 Then
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("De applicatie heeft geen (geldige) records gevonden in het door u opgegeven bestand." & Environment.NewLine & Environment.NewLine & "Het bestand dient te voldoen aan door WelraLor bepaalde tabel-, kolom- en veldvoorwaarden. Neem eventueel contact op met uw leverancier of met de PM-Helpdesk.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            'Als we alles hebben gehad, eerst tabel leeg maken
            strSQL = "TRUNCATE TABLE tblRubriekenTemp"
            PMdb.ExecSQL(strSQL)

            ' Data van datatable overnemen naar tabel (tblRubriekenTemp)
            Try
                For Each oDatarow As DataRow In oDataTable.Rows

                    ' Rows with an empty RubriekID, or one equal to the ten-Z pattern, are
                    ' skipped. That pattern has no wildcard characters, so Like acts as a plain
                    ' comparison here.
                    If Not oDatarow("RubriekID").ToString Like "ZZZZZZZZZZ" And oDatarow("RubriekID").ToString <> "" Then

                        Dim strRubriekID As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("RubriekID").ToString, True)
                        Dim strRubriekOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("RubriekOmschrijving").ToString, True)
                        Dim strSubRubriekID As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubRubriekID").ToString, True)
                        Dim strSubRubriekOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubRubriekOmschrijving").ToString, True)
                        Dim strSubSubRubriekID As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubSubRubriekID").ToString, True)
                        Dim strSubSubOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubSubOmschrijving").ToString, False)

                        ' The three ID values are trimmed before insertion; the three descriptions
                        ' are inserted as converted, without trimming.
                        strSQL = " INSERT INTO tblRubriekenTemp (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving) VALUES ('" & strRubriekID.Trim & "', '" & strRubriekOmschrijving & "', '" & strSubRubriekID.Trim & "', '" & strSubRubriekOmschrijving & "', '" & strSubSubRubriekID.Trim & "', '" & strSubSubOmschrijving & "')"
                        PMdb.ExecSQL(strSQL)

                    End If

                Next

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                PMmisc.msgBoxError("Fout bij het ophalen van gegevens uit het door u geselecteerde Excel-bestand." & Environment.NewLine & Environment.NewLine & "Het bestand dient te voldoen aan door WelraLor bepaalde tabel-, kolom- en veldvoorwaarden. Neem eventueel contact op met uw leverancier of met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                Exit Sub
            End Try

            VulRubriekenLijstPreview()

        Else

            txtPreview.Text = "Preview"
            txtPreview.ToolTip = "Preview"

        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    'Functies voor ophalen gegevens van Excel naar DataTable
    Public Function ExcelConnectionString(ByVal strFile As String, Optional ByVal blnHeader As Boolean = True, Optional ByVal blnDataAsText As Boolean = True) As String

        Dim sb As New System.Text.StringBuilder
        Dim blnOffice2007 As Boolean = False

        ' IndexOf is case-sensitive and matches anywhere after the first character, so ".XLSX"
        ' falls to the Jet branch.
        If strFile.IndexOf(".xlsx") > 0 Or strFile.IndexOf(".xlsm") > 0 Then
            blnOffice2007 = True
        End If

        With sb
            If blnOffice2007 Then
                .Append("Provider=Microsoft.ACE.OLEDB.12.0;")
            Else
                .Append("Provider=Microsoft.Jet.OLEDB.4.0;")
            End If
            .Append("Data Source=""")
            .Append(strFile)
            .Append(""";")
            If blnOffice2007 Then
                .Append("Extended Properties=""Excel 12.0 Xml;")
            Else
                .Append("Extended Properties=""Excel 8.0;")
            End If
            If blnHeader Then
                .Append("HDR=YES;")
            Else
                .Append("HDR=NO;")
            End If
            If blnDataAsText Then
                .Append("IMEX=1;")
            End If
            ' The closing quote wraps all extended properties in one quoted value, because that
            ' value itself contains semicolons.
            .Append("""")
        End With

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Reads the first worksheet through Excel automation. Row 1 of the used range supplies the
    ''' column names, and every later row becomes a DataRow of Value2 strings. The Finally block
    ''' closes the workbook without saving, quits Excel and releases the COM objects even when
    ''' reading throws; the exception is then passed on to the caller.
    ''' </summary>
    Private Function ConvertExcelToDataTable(ByVal filePath As String) As DataTable

        Dim oDataTable As New DataTable
        Dim excelApp As New Excel.Application
        Dim workBook As Excel.Workbook = Nothing
        Dim workSheet As Excel.Worksheet = Nothing
        Dim range As Excel.Range = Nothing

        Try
            workBook = excelApp.Workbooks.Open(filePath)
            ' Sheets is 1-based, so index 1 is the first sheet in workbook order.
            workSheet = workBook.Sheets(1)
            ' UsedRange need not start at A1. Cells is indexed relative to this range, so the
            ' header is the first used row.
            range = workSheet.UsedRange

            Dim intAantalRijen As Integer = range.Rows.Count
            Dim intAantalKolommen As Integer = range.Columns.Count

            ' Create DataTable header
            For intKolom As Integer = 1 To intAantalKolommen

                ' Convert.ToString turns an empty header cell into "", and DataTable then gives
                ' that column an automatic name. A repeated header name makes Columns.Add throw.
                Dim columnHeader As String = Convert.ToString((TryCast(range.Cells(1, intKolom), Microsoft.Office.Interop.Excel.Range)).Value2)
                oDataTable.Columns.Add(columnHeader)

            Next

            ' Create DataTable lines
            For intRegel As Integer = 2 To intAantalRijen
                Dim row As DataRow = oDataTable.NewRow()
                For intKolom As Integer = 1 To intAantalKolommen
                    ' The ?. operator stores Nothing for an empty cell instead of throwing on
                    ' Value2.
                    row(intKolom - 1) = (TryCast(range.Cells(intRegel, intKolom), Microsoft.Office.Interop.Excel.Range)).Value2?.ToString()
                Next

                oDataTable.Rows.Add(row)
            Next

        Finally

            ' Forcing a collection first lets the runtime wrappers for the many Cells ranges
            ' created in the loops be finalized, so they do not keep the Excel process alive.
            GC.Collect()
            GC.WaitForPendingFinalizers()

            If range IsNot Nothing Then Marshal.ReleaseComObject(range)
            If workSheet IsNot Nothing Then Marshal.ReleaseComObject(workSheet)

            If workBook IsNot Nothing Then
                ' Close(False) discards changes so no save prompt appears.
                workBook.Close(False)
                Marshal.ReleaseComObject(workBook)
            End If

            ' Quit ends the Excel instance before its last COM reference is released.
            excelApp.Quit()
            Marshal.ReleaseComObject(excelApp)

        End Try

        Return oDataTable

    End Function

    ''' <summary>
    ''' Imports sections from an XML file. It follows the same flow as the Excel import but has no
    ''' header-name check and no row filter: each row is inserted, including rows with an empty
    ''' RubriekID. A missing column makes the indexer throw inside the loop, and the Catch reports
    ''' it.
    ''' </summary>
    Private Sub cmdImportXML_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)


        Dim OpenFileDlg As New OpenFileDialog
        OpenFileDlg.Filter = "XML Files|*.xml"
        OpenFileDlg.ShowDialog()
        Dim strXMLFile As String = OpenFileDlg.FileName

        If strXMLFile <> "" Then

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            txtPreview.Text = "Preview van XML-bestand: '" & strXMLFile & "'"
            txtPreview.ToolTip = "Preview van XML-bestand: '" & strXMLFile & "'"
            tvRubriekenImportPreview.Items.Clear()
            PMmisc.DoEvents()

            Dim oDataTable As New DataTable
            Dim strSQL As String

            ' Ophalen XML-bestand naar DataTable
            Try

                ' A standalone DataTable cannot infer a schema, so the file has to carry one for
                ' ReadXml to succeed. Otherwise the Catch below reports a read error.
                oDataTable.ReadXml(strXMLFile)

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                PMmisc.msgBoxError("Fout bij het lezen van XML-bestand. De inhoud is waarchijnlijk niet conform de normering van WelraLor." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                Exit Sub
            End Try

            'Controle of DataTable records bevat
            If oDataTable.Rows.Count = 0 Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                PMmisc.msgBoxError("Fout bij het lezen van XML-bestand; de inhoud is niet conform de normering van WelraLor." & Environment.NewLine & Environment.NewLine & "Kies een ander XML-bestand of download geaccordeerde schema's via PM webservices.", "", Me)
                Exit Sub
            End If

            'Als we alles hebben gehad, eerst tabel leeg maken
            strSQL = "TRUNCATE TABLE tblRubriekenTemp"
            ' As in the Excel import, the table is emptied first, so a failed insert leaves only
            ' the rows written before it.
            PMdb.ExecSQL(strSQL)

            ' Data van datatable overnemen naar tabel (tblRubriekenTemp)
            Try

                ' Select("") returns every row as an array, in table order.
                For Each oDatarow As DataRow In oDataTable.Select("")

                    Dim strRubriekID As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("RubriekID").ToString, True)
                    Dim strRubriekOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("RubriekOmschrijving").ToString, True)
                    Dim strSubRubriekID As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubRubriekID").ToString, True)
                    Dim strSubRubriekOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubRubriekOmschrijving").ToString, True)
                    Dim strSubSubRubriekID As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubSubRubriekID").ToString, True)
                    Dim strSubSubOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(oDatarow("SubSubOmschrijving").ToString, False)

                    strSQL = " INSERT INTO tblRubriekenTemp (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving) VALUES ('" & strRubriekID.Trim & "', '" & strRubriekOmschrijving & "', '" & strSubRubriekID.Trim & "', '" & strSubRubriekOmschrijving & "', '" & strSubSubRubriekID.Trim & "', '" & strSubSubOmschrijving & "')"
                    PMdb.ExecSQL(strSQL)

                Next

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                txtPreview.Text = "Preview"
                txtPreview.ToolTip = "Preview"
                PMmisc.msgBoxError("Fout bij het schrijven van gegevens uit de import datatable." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                Exit Sub
            End Try

            VulRubriekenLijstPreview()

        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Fetches the list of available section schemas from the licence web service and shows it in a
    ''' popup at the mouse position. Connection or call errors are reported with the caption reset
    ''' to "Preview".
    ''' </summary>
    Private Sub cmdImportWeb_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try

            Dim WS As New BRANODEX.File.DocMaker.nl.welralor.licentieservice.Service
            ' The result is used directly as a DataTable. Its Schemanaam column is needed for the
            ' sort below; without it an exception is raised and handled by the Catch.
            Dim oDataset As DataTable = WS.GetWebXML("XMLRecord\Rubrieken", "Inhoud.xml")
            WS.Dispose()

            oDataset.DefaultView.Sort = "Schemanaam"
            lvwZWebFiles.DataContext = oDataset.DefaultView
            ' SelectedIndex -1 makes the list open with no schema preselected.
            lvwZWebFiles.SelectedIndex = -1
            PopupTab2ImportWebService.Placement = Primitives.PlacementMode.Mouse
            ' With StaysOpen False, clicking outside closes the popup without a choice being made.
            PopupTab2ImportWebService.IsOpen = True
            PopupTab2ImportWebService.StaysOpen = False

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            txtPreview.Text = "Preview"
            txtPreview.ToolTip = "Preview"
            PMmisc.msgBoxError("Fout bij het genereren van de connectie met PM Webservices." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

End Class
