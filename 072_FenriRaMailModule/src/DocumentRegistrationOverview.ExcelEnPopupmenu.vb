' Window code for the document-registration overview: it exports the list of registrations to a
' new Excel workbook, selects a list row when an editor inside it gets focus, and handles the
' context menu that opens files, dossier locations or DigiRecord and edits a registration's
' metadata. All handlers work on lvwOverzichtBestandsRegistraties and the DataTable PMdtOverzicht
' behind it. The metadata editor writes a fresh database copy of the edited record back into that
' table and then reselects the row. Long-running handlers set a wait cursor first and reset it to
' the arrow at the end.
Imports BRANODEX.File.Registration
Imports System.ComponentModel
Imports SortableWPFGridView
Imports BRANODEX.File.DocMaker
Imports System.Linq.Enumerable

Imports System.Windows.Controls.Primitives.Selector
Imports Microsoft.VisualBasic.DateAndTime
Imports BRANODEX.Configuration
Imports BRANODEX.Services
Imports PM.ConnectionString
Imports BRANODEX.File.DigiRecord
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class DocumentRegistrationOverview

    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

#Region " FORM CODING "


#End Region

#Region " CONTROL produceert EXCEL sheet obv lvwOverzicht in tabblad "
    ''' <summary>
    ''' Builds the Excel export from the overview. Size limits are judged from the list view's item
    ''' count, while the cell values are read from the rows of PMdtOverzicht.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        ' With an empty list nothing happens at all, not even a cursor change.
        If lvwOverzichtBestandsRegistraties.Items.Count <> 0 Then

            ' Lists of 251 to 1000 items need a Yes to go on; for example 600 items asks, and 250
            ' or fewer export without asking.
            If lvwOverzichtBestandsRegistraties.Items.Count > 250 And _
               lvwOverzichtBestandsRegistraties.Items.Count < 1001 Then
                If PMmisc.msgBoxInfo("Uw lijst bevat " & _
                       lvwOverzichtBestandsRegistraties.Items.Count.ToString & " regels!" & _
                       Environment.NewLine & Environment.NewLine & _
                       "De procedure zal geruime tijd nodig hebben om alle " & _
                       "gegevens naar MS Excel te sturen. Aangezien bovendien uw processor zwaar wordt " & _
                       "belast, kunt u uw computer beter met rust laten totdat de export volledig is afgerond. " & _
                       "Heeft u dus even geduld." & Environment.NewLine & Environment.NewLine & _
                       "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If

            ' Above 1000 items, for example 1001, the export is refused with an error and the
            ' method returns before any cursor or Excel change.
            If lvwOverzichtBestandsRegistraties.Items.Count > 1000 Then
                PMmisc.msgBoxError("Uw lijst bevat " & _
                       lvwOverzichtBestandsRegistraties.Items.Count.ToString & " regels!" & _
                       Environment.NewLine & Environment.NewLine & _
                       "De applicatie hanteert bij het exporteren naar MS Excel een limiet " & _
                       "van 1000 regels. Daarboven zou de procedure ofwel te lang duren, " & _
                       "ofwel het geheugen van uw pc overbelasten (met alle gevolgen " & _
                       "van dien). Probeert u uw selectie te beperken tot maximaal 1000 regels " & _
                       "(gebruik de filteropties!)." & _
                       Environment.NewLine, "", Me)
                Return
            End If

            ' Setting Mouse.OverrideCursor as well applies the wait cursor across the whole
            ' application; both are reset at the end of the method.
            Me.Cursor = Windows.Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            ' frm serves as the progress window; DoEvents lets it paint before the Excel start-up
            ' blocks the thread.
            frm.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
            frm.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"
            frm.Show()
            PMmisc.DoEvents()
            Try
                ' Starts a new Excel instance through interop; if that fails, control goes to the
                ' outer Catch and no workbook exists.
                Dim oApp As New Microsoft.Office.Interop.Excel.ApplicationClass
                ' Adds a new workbook and takes its first sheet as the export target.
                Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = oApp.Workbooks.Add.Sheets(1)
                With oSheet
                    ' Headers go in row 4 so rows 1 and 2 stay free for the title and selection
                    ' text written after the data.
                    .Cells(4, 1) = "Datum"
                    .Cells(4, 2) = "WeekNr"
                    .Cells(4, 3) = "DocNr"
                    .Cells(4, 4) = "Reg.type"
                    .Cells(4, 5) = "PostNr"
                    .Cells(4, 6) = "Registrant"
                    .Cells(4, 7) = "Gekoppelde relatie"
                    .Cells(4, 8) = "Bedrijfsnaam"
                    .Cells(4, 9) = "Tav"
                    .Cells(4, 10) = "Referentie"
                    .Cells(4, 11) = "Onderwerp"
                    .Cells(4, 12) = "Opmerkingen"
                    .Cells(4, 13) = "Ontvanger"
                    .Cells(4, 14) = "Afk.van"
                    .Cells(4, 15) = "Verzender"
                    .Cells(4, 16) = "Verz.aan"
                    .Cells(4, 17) = "Bestandsnaam"
                    .Cells(4, 18) = "Trefwoorden"
                    .Cells(4, 19) = "Gekoppelde mailcode"

                    .Range(.Cells(4, 1), .Cells(4, 19)).Font.Bold = True
                    .Range(.Cells(4, 1), .Cells(4, 19)).Font.ColorIndex = 55
                    ' Fits the column widths to the header texts; some columns are fitted again as
                    ' data is written.
                    .Range(.Cells(4, 1), .Cells(4, 19)).EntireColumn.AutoFit()

                    Try
                        Dim intAantalColumns As Integer = 19
                        Dim intAantalRegels As Integer = lvwOverzichtBestandsRegistraties.Items.Count
                        Dim intTeller As Integer = 0
                        Dim strCellData As String
                        ' Data rows start at sheet row intTeller + 4, so the first row lands in
                        ' row 5 and the third in row 7.
                        For Each oRow As DataRow In PMdtOverzicht.Rows
                            intTeller = intTeller + 1
                            ' The progress text shows the running counter against the list view
                            ' count and is redrawn on every row by DoEvents.
                            frm.txtMsg.Text = "Bezig met schrijven van documentregistratie " & intTeller.ToString & " (van " & intAantalRegels.ToString & ") naar sheet..."
                            PMmisc.DoEvents()
                            ' Each column index maps to one field of the DataTable; the header
                            ' texts in row 4 must stay in the same order as this mapping.
                            For iColIndex As Integer = 1 To intAantalColumns
                                If iColIndex = 1 Then
                                    strCellData = oRow("Datum").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 2 Then
                                    strCellData = oRow("WeekNr").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    ' Applies the text format "@" to this cell; columns 3 and 5 do
                                    ' the same.
                                    .Cells(intTeller + 4, iColIndex).NumberFormat = "@"
                                ElseIf iColIndex = 3 Then
                                    strCellData = oRow("Doc_id").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Cells(intTeller + 4, iColIndex).NumberFormat = "@"
                                ElseIf iColIndex = 4 Then
                                    strCellData = oRow("Type").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                ElseIf iColIndex = 5 Then
                                    strCellData = oRow("PostNr").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Cells(intTeller + 4, iColIndex).NumberFormat = "@"
                                ElseIf iColIndex = 6 Then
                                    strCellData = oRow("RegistrantPersoneelsID").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 7 Then
                                    strCellData = oRow("DossierZoekcode").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 8 Then
                                    strCellData = oRow("DossierBedrijfsNaam").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 9 Then
                                    strCellData = oRow("CP").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 10 Then
                                    strCellData = oRow("DocumentReferentie").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                ElseIf iColIndex = 11 Then
                                    strCellData = oRow("DocumentOnderwerp").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                ElseIf iColIndex = 12 Then
                                    strCellData = oRow("DocumentOmschrijving").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                ElseIf iColIndex = 13 Then
                                    strCellData = oRow("Ontvanger").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 14 Then
                                    strCellData = oRow("AfkomstigVanZoekcode").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 15 Then
                                    strCellData = oRow("Verzender").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 16 Then
                                    strCellData = oRow("VerzondenAanZoekcode").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                ElseIf iColIndex = 17 Then
                                    strCellData = oRow("DocumentNaam").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                ElseIf iColIndex = 18 Then
                                    strCellData = oRow("DocumentTrefwoorden").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                ElseIf iColIndex = 19 Then
                                    strCellData = oRow("Mailcode").ToString
                                    .Cells(intTeller + 4, iColIndex) = strCellData
                                    .Columns(iColIndex).EntireColumn.AutoFit()
                                End If
                            Next
                        Next

                        ' Title and selection line are written after the data loop, so they appear
                        ' only when every row was written without error.
                        .Cells(1, 1) = "Overzicht bestandsregistraties"
                        .Cells(1, 1).Font.Bold = True
                        ' The export date uses long day and month names from the current culture.
                        .Cells(2, 1) = priv_sSelectie & "  (exportdatum: " & Date.Now.Date.ToString("dddd d MMMM yyyy") & ")"
                        .Cells(2, 1).Font.Bold = True
                        .Range("A1").Select()

                        ' Hands the visible workbook over to the user and drops this code's
                        ' reference; Excel stays open.
                        oApp.Visible = True
                        oApp = Nothing

                    Catch ex As Exception
                        ' Any error while filling the sheet is reported, and Excel is still made
                        ' visible so the partly filled sheet stays with the user.
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Excel!" & Environment.NewLine & _
                                   Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                        oApp.Visible = True
                        oApp = Nothing
                    End Try
                End With

            Catch ex As Exception
                ' Reached when Excel cannot be started or the sheet cannot be obtained; the error
                ' is reported and the method goes on to hide the progress window.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het aanroepen van MS Excel!" & Environment.NewLine & _
                           Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try

            ' Runs after success and after both error paths, because both Catch blocks handle the
            ' exception.
            frm.Hide()

            Me.Cursor = Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If

    End Sub

#End Region

#Region " COMBO keuzelijst "

    ''' <summary>
    ''' Makes focusing an editor inside a list row select that row. It walks up the visual tree to
    ''' the enclosing ListViewItem, then further up to its ListView.
    ''' </summary>
    Private Sub txtColOnderwerpOverzichten_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim I As DependencyObject = sender
            ' A TypeOf test on Nothing is False, so the loop stops either at a ListViewItem or at
            ' the top of the tree.
            Do Until TypeOf I Is System.Windows.Controls.ListViewItem OrElse I Is Nothing
                I = VisualTreeHelper.GetParent(I)
            Loop

            Dim OverzichtRegel As ListViewItem = I

            Do Until TypeOf I Is System.Windows.Controls.ListView OrElse I Is Nothing
                I = VisualTreeHelper.GetParent(I)
            Loop

            Dim OverzichtLijst As ListView = I
            ' If no row or list was found, the variable is Nothing and this line throws; the empty
            ' Catch then leaves the selection unchanged.
            OverzichtLijst.SelectedItem = OverzichtRegel.Content
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " PROPERTY- EN POPUPMENU "
    Private Sub mnuOpenBestandInViewer_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The menu item only forwards to SelectFileAndOpen, where all of its behaviour lives.
        SelectFileAndOpen()
    End Sub


    ''' <summary>
    ''' Opens the digital dossier of the selected row's linked relation at that row's document
    ''' location.
    ''' </summary>
    Private Sub mnuOpenDossierLocatie_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The dossier folder is priv_sDigDos plus the DossierZoekcode of the selected row, and it
        ' must exist before anything else is done.
        Dim strAanspreekveld As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "DossierZoekcode").ToString
        'controleren of deze relatiecode wel bestaat!
        If Not System.IO.Directory.Exists(priv_sDigDos & "\" & strAanspreekveld) Then
            PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!", MessageBoxButton.OK, Me)
            Return
        End If

        Me.Cursor = Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim iDoorgegevenRelID As Integer = 0
        Dim strDoorgegevenSubDir As String = ""
        'geselecteerde record openen, met daarbij de locatie
        'van het betreffende document in kwestie.
        Try
            ' Any failure reading RelatieID, DocumentPad or DocumentNaam leaves the sub-path
            ' empty, so OpenLocatieInDossier is skipped.
            iDoorgegevenRelID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "RelatieID")
            Dim strDir As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "DocumentPad").ToString
            Dim strFile As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "DocumentNaam").ToString
            ' The sub-path is the document folder and the file name joined by a backslash, for
            ' example a folder "In" and a file "a.pdf" give "In\a.pdf".
            strDoorgegevenSubDir = strDir & "\" & strFile
        Catch ex As Exception
        End Try

        If strDoorgegevenSubDir <> "" Then
            OpenLocatieInDossier(iDoorgegevenRelID, strAanspreekveld, strDoorgegevenSubDir)
        End If

        ' The cursor is reset whether or not the dossier was opened.
        Me.Cursor = Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub mnuOpenDigiRecord_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The menu item only forwards to OpenDigiRecord.
        OpenDigiRecord()
    End Sub

    ''' <summary>
    ''' Opens the registration editor for the selected document and, if it reports a change, reloads
    ''' that record into PMdtOverzicht.
    ''' </summary>
    Private Sub mnuMetagegevensBewerken_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim lngDocID As Long = 0
        Try
            ' If the Doc_id cannot be read, lngDocID stays 0 and the rest of the method is
            ' skipped.
            lngDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwOverzichtBestandsRegistraties), "Doc_id")
        Catch ex As Exception
        End Try

        If lngDocID <> 0 Then
            Dim g As Guid
            Try
                Dim objVal As Object = Me.PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & lngDocID & "" & "")
                Dim guidFileId As Guid = CType(If(objVal Is Nothing, g, objVal), Guid)
                Dim fileId As Guid? = guidFileId
            Catch ex As Exception
            End Try


            ' When DigiRecord registration is on but the session is not authenticated, it is
            ' switched off in the user settings while the editor dialog is open.
            Dim blnDigiRecord As Boolean = DigiRecordAccess.IsRegistrationEnabled()
            If blnDigiRecord AndAlso Not DigiRecordAccess.IsAuthenticated Then
                ConfigService.Current.UserSettings.DisableDigiRecord()
            End If
            Dim ofrmRegEdit As BRANODEX.File.DocMaker.frmRegistratieControl
            Try
                ofrmRegEdit = New BRANODEX.File.DocMaker.frmRegistratieControl() With {.pub_iDoorgegevenDocID = lngDocID}
                ofrmRegEdit.ShowDialog()
            Finally
                ' In the Finally block, so it also runs when the dialog throws; the setting is
                ' turned back on if it was on before the dialog and is off now.
                If blnDigiRecord AndAlso Not DigiRecordAccess.IsRegistrationEnabled() Then
                    ConfigService.Current.UserSettings.EnableDigiRecord()
                End If
            End Try


            With ofrmRegEdit
                ' The SQL appends an AND clause to SELECT plus FROM, so priv_strSQLFROM must
                ' already end in a WHERE condition.
                If .pub_bIsChanged Then
                    'refresh record in actuele overzicht, inclusief wat 
                    'eventueel nog in niet-zichtbare velden
                    '(in PMDtOverzicht) aanwezig is
                    Dim strSQLSelectTargetrecord As String = priv_strSQLSELECT & _
                                                                priv_strSQLFROM & _
                                                                " AND tblDocs.Doc_id= " & lngDocID & ""
                    Dim oDRUpdatedRegistrant As DataRow = PMdb.GetRecord(strSQLSelectTargetrecord)
                    If Not oDRUpdatedRegistrant Is Nothing Then
                        Dim aFoundRows() As DataRow
                        ' The Doc_id is compared as a quoted string in the DataTable filter, so
                        ' every row with that id is refreshed.
                        aFoundRows = PMdtOverzicht.Select("Doc_id='" & lngDocID & "'")

                        For iRow As Integer = 0 To aFoundRows.Length - 1
                            Dim oDR As DataRow
                            oDR = aFoundRows(iRow)
                            For Each oCol As DataColumn In PMdtOverzicht.Columns
                                Dim strColName As String
                                strColName = oCol.ColumnName
                                ' Every other column of PMdtOverzicht must exist in the fetched
                                ' record, or the indexer throws; these two columns keep their
                                ' current values.
                                If strColName <> "BestandGevondenInDossier" AndAlso _
                                   strColName <> "PadGevondenInDossier" Then
                                    oDR(strColName & "") = oDRUpdatedRegistrant(strColName & "")
                                End If
                            Next
                        Next

                        ' Marks the copied values as unchanged, so they do not count as pending
                        ' edits in the table.
                        Me.PMdtOverzicht.AcceptChanges()
                    End If

                End If
            End With

            If Me.lvwOverzichtBestandsRegistraties.Items.Count > 0 Then
                ' Reselects the edited document by its Doc_id and scrolls the list to it.
                PMmisc.SelectDataRowInListView(Me.lvwOverzichtBestandsRegistraties, "Doc_id", lngDocID.ToString)
                Me.lvwOverzichtBestandsRegistraties.ScrollIntoView(Me.lvwOverzichtBestandsRegistraties.Items(Me.lvwOverzichtBestandsRegistraties.SelectedIndex))
            End If
        End If

    End Sub

#End Region

End Class
