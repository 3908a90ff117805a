' Exports the invoices shown on the export tab into the file format of the selected financial
' package (iFinPakket). ExportFacturen drives the run. SetExportSettings first copies the tab's
' controls into shared fields, and CheckExportSettings, OpslaanInstellingen, SetCheckFile and the
' writers all read those fields, so it must run before them. The run then validates the input, can
' save the settings, builds the target paths and checks for existing or locked files. It then
' refreshes PMdtExport and calls the CSV, Excel or XML writer for the package. Progress lines
' gather in sKlaarMelding, and the user sees them at the end.
Imports System.Windows
Imports System.Windows.Data
Imports Microsoft.Office.Interop   'add--> COM Excel libary to references
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.FileIO

Imports System.IO

Partial Public Class InvoiceExportWindow
    Inherits Window

    ' ##### Controls #################################
    ' #################################################

    ' ##### Miscelaneous ###############################
    ' #################################################

    ' ##### Datatable variables ########################
    ' #################################################

    ' ##### WPF Binding objects ########################
    ' #################################################

    ' ##### Declaratie tab 2 Export ####################
    ' #################################################

    Private Sub ZetBTWCode(ByVal drRowExport As DataRow, Optional ByVal bGroupedByBTWCode As Boolean = False)

        ' Fills the row's BTWCode column. When cBTWCode is empty, the code comes from PMdtBTWCodes
        ' by matching the row's BTWTarief to each entry's Percentage. Otherwise the fixed cBTWCode
        ' is written to every row.
        Dim sCode As String = ""
        Dim sBTWGrb As String = ""

        If cBTWCode = "" Then
            Dim drBTWCode() As DataRow = PMdtBTWCodes.Select("")

            Dim dBTWPerc As Double
            ' If BTWTarief cannot be converted, dBTWPerc stays 0, so only a code whose Percentage
            ' is 0 can match. A tariff of "21" becomes 21.0 and matches an entry with Percentage
            ' 21.
            Try : dBTWPerc = Convert.ToDouble(drRowExport("BTWTarief").ToString) : Catch ex As Exception : End Try
            sCode = ""
            For Each drBTW As DataRow In drBTWCode
                ' The first entry with an equal percentage wins, and the loop stops there. Later
                ' entries with the same percentage are never used.
                If Convert.ToDouble(drBTW("Percentage").ToString) = dBTWPerc Then
                    sCode = drBTW("Code").ToString
                    sBTWGrb = drBTW("BTWGrootboek").ToString
                    Exit For
                End If
            Next
        Else
            sCode = cBTWCode
        End If

        ' When no percentage matched, sCode is still empty and the row gets an empty BTWCode.
        drRowExport("BTWCode") = sCode

        ' The ledger is written only for grouped rows. With a fixed cBTWCode, sBTWGrb is never
        ' filled, so grouped rows get an empty BTWGrootboek.
        If bGroupedByBTWCode Then drRowExport("BTWGrootboek") = sBTWGrb

    End Sub

    ''' <summary>
    ''' Runs the whole export in order: read settings, validate, optionally save, check files,
    ''' refresh PMdtExport, write the package's files, then record the batch and open the results.
    ''' Each failing step exits before anything is written.
    ''' </summary>
    Private Sub ExportFacturen()

        Dim sKopFields As String = ""
        Dim sSubFields As String = ""
        Dim sExcelReportFile As String = ""
        Dim bReportViewerUse As Boolean = False
        ' Cleared at the start so that only this run's timestamped progress lines appear in the
        ' final message.
        sKlaarMelding = ""

        ' Controleer op aanwezigheid van een klantbestand
        If Not lvwTab2Export.HasItems Or Not lvwTab2BTW.HasItems Then Exit Sub

        ' Set export parameters
        SetExportSettings()

        ' Controleer op ingevulde waarden en dergelijke
        If CheckExportSettings() Then

            ' Sla instellingen op mits dat door de gebruiker is gewenst
            If chkTab2OpslaanInstellingen.IsChecked Then
                Call OpslaanInstellingen()
            End If

            ' Controleert de mogelijkheid om de bestanden aan te maken
            Dim frmMsgBox As frmMsgBox
            ' SetCheckFile returns False when a target file is locked or the user refuses to
            ' overwrite. The wait dialog has not been shown yet, so there is nothing to close.
            If Not SetCheckFile() Then Exit Sub

            ' Schrijf alle gegevens uit PMdtExport naar een array
            frmMsgBox = New frmMsgBox
            frmMsgBox.txtMsg.Text = "Exporteren van data..."
            frmMsgBox.txtProcedureInfo.Text = "De applicatie maakt het exportbestand aan. Een ogenblik geduld s.v.p."
            ' DoEvents lets the wait dialog render before the long-running work blocks the UI
            ' thread.
            frmMsgBox.Show() : PMmisc.DoEvents()

            ' Breek de WPF databinding eerst weer af
            viewTab2Export.Source = Nothing

            ' On failure the wait dialog closes, the view source is set back to PMdtExport and
            ' nothing is written.
            If ActualiseerInstellingenPMdtExport(False) = False Then
                frmMsgBox.Close()
                ' The selection handler is detached while the view is rebound, so resetting Source
                ' does not trigger selection logic on a half-refreshed list.
                RemoveHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
                viewTab2Export.Source = PMdtExport
                AddHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
                Exit Sub
            End If

            ' Same detach and rebind as on the failure path; here PMdtExport has just been
            ' refreshed with the current settings.
            RemoveHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged

            viewTab2Export.Source = PMdtExport

            AddHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
            ' Gives the list a chance to redraw with the refreshed data before the files are
            ' written.
            PMmisc.DoEvents()

            ' Schrijf alle gegevens uit de DataView naar een CSV (komma gescheiden) bestand
            ' of een ASC (niet gescheiden) bestand op basis van een array
            Dim bErr As Boolean = False
            ' Any exception from the writers ends up in the Catch. bErr then skips the batch
            ' update, the invoice markers and opening the files.
            Try

                ' Each package number picks its own writer. Some packages also write a separate
                ' debtor file to sVolledigPad2.
                Select Case iFinPakket
                    Case 1, 38
                        ' The debtor file is written only when the user asked for it and
                        ' SetCheckFile produced a second file name. For package 1 that name is
                        ' DEBIT.ASC.
                        If bDebiteurGegevens And sVolledigBestand2 <> "" Then
                            VulDebiteurArray()
                            WriteToCSV(sDebiteurArray, sVolledigPad2)
                            sKlaarMelding += Environment.NewLine & Format(Now(), "HH:mm:ss") & "   Aanmaken van debiteurbestand met succes afgerond."
                        End If
                        VulExportArray(False)
                        WriteToCSV(sExportArray, sVolledigPad)
                    Case 5, 9, 40, 44
                        VulExportArray(False)
                        WriteToCSV(sExportArray, sVolledigPad)
                    Case 8
                        ' King
                        ExportKingXML()
                    Case 12
                        ' Cash
                        If bDebiteurGegevens And sVolledigBestand2 <> "" Then
                            VulDebiteurArray()
                            WriteToCSV(sDebiteurArray, sVolledigPad2)
                            sKlaarMelding += Environment.NewLine & Format(Now(), "HH:mm:ss") & "   Aanmaken van debiteurbestand met succes afgerond."
                        End If
                        VulExportArrayCash()
                        WriteToCSV(sExportArray, sVolledigPad)
                    Case 19
                        ' Package 19 writes two workbooks. The sub lines go from the table grouped
                        ' by revenue ledger and VAT code into sVolledigPad2 (the _sub.xls name).
                        ' The header lines go from sExportArray into sVolledigPad (_kop.xls).
                        sKopFields = "Dagboek|Boekingcode|Factuurnummer|Bedrag|BTWcode|GrbNrOmzet"
                        ' Only the amount column differs: SomNetto when net amounts are chosen,
                        ' SomBruto otherwise. The header list names it Bedrag in both cases.
                        If bNettoBedragen = True Then
                            sSubFields = "Dagboekcode|Boekingcode|Factuurnummer|SomNetto|BTWCode|GrbNrOmzet"
                        Else
                            sSubFields = "Dagboekcode|Boekingcode|Factuurnummer|SomBruto|BTWCode|GrbNrOmzet"
                        End If
                        sExcelReportFile = "Subregels"
                        WriteToExcel(sVolledigPad2, sKopFields, sExcelReportFile, "|", Nothing, PMdtGroupedByOmzetGrootboekEnBTWCode, Nothing, sSubFields, 1, -1, "Factuurnummer", -1)

                        sKopFields = "Dagboek|Boekingcode|Factuurnummer|Omschrijving|Periode|Datum|Relatiecode"
                        sExcelReportFile = "Kopregels"
                        VulExportArray(True)
                        WriteToExcel(sVolledigPad, sKopFields, sExcelReportFile, "|", sExportArray, Nothing, Nothing, "", 1, -1, "Factuurnummer", -1)
                        ' Marks the output as Excel. The files are then not opened through
                        ' Process; instead a running Excel instance is made visible.
                        bReportViewerUse = True
                    Case 37
                        sKopFields = "Dagboek|Boekingcode|Omschrijving|Datum|Grootboeknummer|Relatiecode|Factuurnummer|Debet|Credit|Volgnummer|Kostenplaatsnummer|Boekstuk"
                        ' The header list has 12 names and this list has 9 entries. Its empty
                        ' entries sit in positions 3 and 8, the positions of Omschrijving and
                        ' Debet in the header list.
                        sSubFields = "Dagboeknummer|Boekingcode||FactuurdatumExport|Grootboeknummer|Klantnummer|Factuurnummer||SomBedragExport"
                        sExcelReportFile = "Snelstart"
                        VulExportArray(True)
                        ' Package 37 passes two grouped tables, by VAT ledger and by revenue
                        ' ledger, next to the invoice array. Both are written into a single
                        ' workbook.
                        WriteToExcel(sVolledigPad, sKopFields, sExcelReportFile, "|", sExportArray, PMdtGroupedByBTWGrootboek, PMdtGroupedByOmzetGrootboek, sSubFields, 1, 6, "Factuurnummer", 2)
                        bReportViewerUse = True
                    Case 41
                        ' Exact Online
                        ExportExactOnlineXML()
                    Case 42
                        ' Twinfield
                        ExportTwinfieldXML()
                    Case 43
                        If bDebiteurGegevens And sVolledigBestand2 <> "" Then
                            VulDebiteurArray()
                            WriteToCSV(sDebiteurArray, sVolledigPad2)
                            sKlaarMelding += Environment.NewLine & Format(Now(), "HH:mm:ss") & "   Aanmaken van debiteurbestand met succes afgerond."
                        End If
                        VulExportArray(True)
                        WriteToCSV(sExportArray, sVolledigPad)
                    Case 45
                        VulExportArray(True)
                        WriteToCSV(sExportArray, sVolledigPad)
                End Select

                ' Appended only when no writer threw, because an exception jumps straight to the
                ' Catch.
                sKlaarMelding += Environment.NewLine & Format(Now(), "HH:mm:ss") & "   Aanmaken van exportbestand met succes afgerond."

            Catch ex As Exception
                frmMsgBox.Close() : bErr = True
                PMmisc.SetCursor(Me, False)
                PMmisc.msgBoxError("Er is een fout opgetreden bij het aanmaken van het exportbestand." & Environment.NewLine & _
                                   "Neem eventueel contact op met Northwind Software." & Environment.NewLine & Environment.NewLine & _
                                   ".NET foutmelding: " & ex.Message, ex.Message, Me)
                PMmisc.SetCursor(Me, True)
            End Try

            If Not bErr Then

                ' Update de batchinfo indien export succesvol
                UpdateBatchInfo()

                ' blnExportDone makes sure the invoice range is stored and the batch combo
                ' refilled only after the first successful export. A repeated export still updates
                ' the batch info.
                If blnExportDone = False Then
                    ' Schrijf de factuur reeks informatie weg naar de database
                    SetFactuurMarkers()

                    ' Vul de combobox met batches opnieuw zodat de minimale en maximale waarden weer bijgewerkt zijn
                    VulComboBatches()
                End If

                frmMsgBox.Close()

                blnExportDone = True
                blnExport = False

                ' The headline is put in front of the timestamped progress lines gathered during
                ' this run.
                sKlaarMelding = "De export is met succes afgehandeld!" & Environment.NewLine & sKlaarMelding
                PMmisc.SetCursor(Me, False)
                PMmisc.Information(sKlaarMelding, Me)
                PMmisc.SetCursor(Me, True)

                ' Non-Excel output is opened right away: the second (debtor or sub) file first,
                ' then the main file.
                If Not bReportViewerUse Then
                    If sVolledigPad2 <> "" Then
                        ' Open het export bestand (Subregels) met de default bestandsbehandeling
                        Dim prMijnProces As New Process
                        ' The comparison is case-sensitive, so only names ending in lowercase csv
                        ' open in Notepad. The .ASC, .asc, .txt and .xml names set by SetCheckFile
                        ' go to their associated program instead.
                        If Right(sVolledigPad2, 3) = "csv" Then
                            prMijnProces.StartInfo = New ProcessStartInfo("notepad.exe", sVolledigPad2)
                        Else
                            prMijnProces.StartInfo.FileName = sVolledigPad2
                        End If
                        ' A failure to start the viewer is ignored, because the export itself has
                        ' already succeeded.
                        Try : prMijnProces.Start() : Catch ex As Exception : End Try
                    End If

                    If sVolledigPad <> "" Then
                        ' Open het export bestand (Kopregels) met de default bestandsbehandeling
                        Dim prMijnProces As New Process
                        If Right(sVolledigPad, 3) = "csv" Then
                            prMijnProces.StartInfo = New ProcessStartInfo("notepad.exe", sVolledigPad)
                        Else
                            prMijnProces.StartInfo.FileName = sVolledigPad
                        End If
                        Try : prMijnProces.Start() : Catch ex As Exception : End Try
                    End If
                End If

                If bReportViewerUse Then
                    ' Open het export bestand met de default bestandsbehandeling
                    Try
                        Dim xlApp As Microsoft.Office.Interop.Excel.Application
                        ' GetObject with only a class name attaches to an Excel instance that is
                        ' already running. If none is running it throws, and the Catch silently
                        ' skips the step.
                        xlApp = GetObject(Class:="Excel.Application")
                        xlApp.Visible = True
                        ' Releases only this COM reference; the visible Excel window stays open
                        ' for the user.
                        ReleaseComObject(xlApp)
                    Catch ex As Exception
                        'Geen Excel aanwezig om het te openen
                    End Try
                End If
            End If
        End If
    End Sub

    ' Set de export settings in variables uit een TextBox
    Private Sub SetExportSettings()

        ' Copies trimmed control values into the shared fields used by the rest of the export. It
        ' writes no defaults except the due term, and it does no validation.
        Dim bOmschrijvingFactuurNummer As Boolean
        Dim bOmschrijvingKlantNummer As Boolean
        Dim bOmschrijvingZoekCode As Boolean

        sDagboekcode = Trim(txtTab2Dagboekcode.Text)
        sDagboeknummer = Trim(txtTab2Dagboeknummer.Text)

        sVervaltermijn = Trim(txtTab2Vervaltermijn.Text)
        ' Empty or non-numeric text falls back to 14 days. For example, "30" gives 30, "abc" gives
        ' 14, and "12.6" is rounded by CInt to 13.
        Try : iVervaltermijn = CInt(sVervaltermijn) : Catch ex As Exception : iVervaltermijn = 14 : End Try

        ' Only one branch's fields are refreshed. In per-invoice mode sBoekjaar and sBoekperiode
        ' keep their earlier values; otherwise sAantalPerioden keeps its earlier value, which
        ' OpslaanInstellingen still saves.
        If chkTab2BoekperiodeFactuurdatum.IsChecked Then
            bBoekperiodePerFactuur = True
            sAantalPerioden = cmbTab2AantalPerioden.Text
        Else
            bBoekperiodePerFactuur = False
            sBoekjaar = Trim(txtTab2Boekjaar.Text)
            sBoekperiode = Trim(txtTab2Boekperiode.Text)
        End If

        ' Omschrijving
        sOmschrijving = Trim(txtTab2Omschrijving.Text)

        sAdministratiecode = Trim(txtTab2Administratiecode.Text)
        sImporteur = Trim(txtTab2Importeur.Text)

        sBestandsnaam = Trim(txtTab2Bestandsnaam.Text)
        sPadExport = Trim(txtTab2PadExport.Text)

        bNettoBedragen = chkTab2NettoBedragen.IsChecked.Value

        ' Debiteur gegevens
        bDebiteurGegevens = chkTab2DebiteurGegevens.IsChecked.Value

        ' Volledige omschrijving
        bOmschrijvingFactuurNummer = chkTab2OmschrijvingFactuurnummer.IsChecked.Value
        bOmschrijvingKlantNummer = chkTab2OmschrijvingKlantnummer.IsChecked.Value
        bOmschrijvingZoekCode = chkTab2OmschrijvingZoekcode.IsChecked.Value

        ' The three description checkboxes map to one code, and the values are not additive.
        ' Invoice number alone gives 1, customer number 2, search code 3, invoice and customer 4,
        ' invoice and search code 5, customer and search code 6, all three 7, none 0.
        If bOmschrijvingFactuurNummer = False And bOmschrijvingKlantNummer = False And bOmschrijvingZoekCode = False Then
            iExtraOmschrijvingPerFactuur = 0
        ElseIf bOmschrijvingFactuurNummer = True And bOmschrijvingKlantNummer = False And bOmschrijvingZoekCode = False Then
            iExtraOmschrijvingPerFactuur = 1
        ElseIf bOmschrijvingFactuurNummer = False And bOmschrijvingKlantNummer = True And bOmschrijvingZoekCode = False Then
            iExtraOmschrijvingPerFactuur = 2
        ElseIf bOmschrijvingFactuurNummer = False And bOmschrijvingKlantNummer = False And bOmschrijvingZoekCode = True Then
            iExtraOmschrijvingPerFactuur = 3
        ElseIf bOmschrijvingFactuurNummer = True And bOmschrijvingKlantNummer = True And bOmschrijvingZoekCode = False Then
            iExtraOmschrijvingPerFactuur = 4
        ElseIf bOmschrijvingFactuurNummer = True And bOmschrijvingKlantNummer = False And bOmschrijvingZoekCode = True Then
            iExtraOmschrijvingPerFactuur = 5
        ElseIf bOmschrijvingFactuurNummer = False And bOmschrijvingKlantNummer = True And bOmschrijvingZoekCode = True Then
            iExtraOmschrijvingPerFactuur = 6
        ElseIf bOmschrijvingFactuurNummer = True And bOmschrijvingKlantNummer = True And bOmschrijvingZoekCode = True Then
            iExtraOmschrijvingPerFactuur = 7
        End If

    End Sub

    ' Controleer de ingevoerde instellingen
    Private Function CheckExportSettings() As Boolean

        ' Starts as False. The first failing check of the selected package leaves the function
        ' with that value. Package numbers without a case get only the path and file-name checks
        ' below.
        CheckExportSettings = False

        Select Case iFinPakket
            Case -1
                ' Default
                Call OnvolledigIngevoerd(-1, chkTab2Pakket19, 0)
            Case 1
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckInvoerDagboeknummer() Then Exit Function
                If Not CheckBTW(False, 1) Then Exit Function
            Case 5
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckBTW(False, 0) Then Exit Function
            Case 8
                ' King
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckInvoerVervaltermijn() Then Exit Function
                If Not CheckBTW(False, 0) Then Exit Function
            Case 9
                If Not CheckInvoerDagboeknummer() Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckInvoerDagboekcodeLengte(3) Then Exit Function
                If Not CheckInvoerVervaltermijn() Then Exit Function
            Case 12
                ' Cash facturen
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckInvoerDagboekcodeLengte(6) Then Exit Function
            Case 19
                If Not CheckInvoerBoekPeriode(True) Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckBTW(False, 2) Then Exit Function
            Case 37
                If Not CheckInvoerDagboeknummer() Then Exit Function
            Case 38
                If Not CheckInvoerDagboeknummer() Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckInvoerDagboekcodeLengte(1) Then Exit Function
                If Not CheckInvoerVervaltermijn() Then Exit Function
                If Not CheckBTW(True, 1) Then Exit Function
            Case 39
                If Not CheckBTW(False, 3) Then Exit Function
            Case 41
                ' Exact Online
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckBTW(False, 0) Then Exit Function
            Case 42
                ' Twinfield
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckInvoerVervaltermijn() Then Exit Function
                If Not CheckBTW(False, 0) Then Exit Function
            Case 43
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckBTW(False, 0) Then Exit Function
            Case 44
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckInvoerDagboeknummer() Then Exit Function
                If Not CheckInvoerDagboeknummerLengte(3) Then Exit Function
                If Not CheckInvoerDagboekcode() Then Exit Function
                If Not CheckInvoerDagboekcodeLengte(1) Then Exit Function
                If Not CheckInvoerVervaltermijn() Then Exit Function
                If Not CheckBTW(False, 3) Then Exit Function
            Case 45
                If Not CheckInvoerBoekPeriode(False) Then Exit Function
                If Not CheckBTW(False, 1) Then Exit Function
        End Select

        ' The path is checked before the file name. Only when both pass is a progress line added
        ' and True returned.
        If CheckInvoerPadExport() Then
            If CheckInvoerBestandsnaam() Then
                sKlaarMelding += Environment.NewLine & Format(Now(), "HH:mm:ss") & "   Controle op ingevoerde gegevens met succes afgerond."
                CheckExportSettings = True
            End If
        End If

    End Function

    ' Importeur instellingen opslaan indien nodig
    Private Sub OpslaanInstellingen()

        ' Saves the current settings twice. First it updates the tblFinPakket record whose
        ' Finpak_id equals iFinPakketDb. Then it reuses the same hashtable for the Fakturering
        ' update, which is given no where table.
        Dim sqlData As New Hashtable
        Dim sqlWhere As New Hashtable

        sqlWhere.Add("Finpak_id", iFinPakketDb)

        sqlData.Add("DagboekCode", sDagboekcode)

        ' DagboekNr is stored only when the text is numeric. Text such as "A1" or an empty box
        ' passes Nothing instead.
        If sDagboeknummer <> "" And IsNumeric(sDagboeknummer) Then
            sqlData.Add("DagboekNr", sDagboeknummer)
        Else
            sqlData.Add("DagboekNr", Nothing)
        End If

        sqlData.Add("VervalDagen", iVervaltermijn)

        sqlData.Add("PeriodePerFactuur", bBoekperiodePerFactuur)
        sqlData.Add("NettoImport", bNettoBedragen)

        ' Requires sAantalPerioden to hold a number such as "12"; CInt throws on empty or
        ' non-numeric text.
        sqlData.Add("Periode", CInt(sAantalPerioden))

        sqlData.Add("Omschrijving", sOmschrijving)
        sqlData.Add("ExtraOmschrijvingPerFactuur", iExtraOmschrijvingPerFactuur)

        sqlData.Add("Administratiecode", sAdministratiecode)
        sqlData.Add("Importeur", sImporteur)

        sqlData.Add("Bestandsnaam", sBestandsnaam)
        sqlData.Add("PadExport", sPadExport)

        sqlData.Add("DebiteurGegevens", bDebiteurGegevens)

        PMdb.UpdateRecords("tblFinPakket", sqlData, sqlWhere)

        ' These three keys are removed from the shared hashtable, so the Fakturering update
        ' receives all remaining settings but not these.
        sqlData.Remove("Omschrijving")
        sqlData.Remove("ExtraOmschrijvingPerFactuur")
        sqlData.Remove("DebiteurGegevens")

        ' FinPakket and OutputFormat are added only for the second update, with OutputFormat
        ' passed as Nothing.
        sqlData.Add("FinPakket", iFinPakketDb)
        sqlData.Add("OutputFormat", Nothing)

        PMdb.UpdateRecords("Fakturering", sqlData)

        sKlaarMelding += Environment.NewLine & Format(Now(), "HH:mm:ss") & "   Opslaan van instellingen met succes afgerond."

    End Sub

    ' Controleert het bestaan van de bestanden
    Private Function SetCheckFile() As Boolean

        ' Starts as True. It becomes False only when a target file is locked, or when the user
        ' answers No to overwriting.
        SetCheckFile = True

        ' All four names are cleared so no path from a previous export is reused. sVolledigPad2
        ' stays empty unless a second file name is set below, and ExportFacturen relies on that
        ' when opening files.
        sVolledigPad = ""
        sVolledigPad2 = ""
        sVolledigBestand = ""
        sVolledigBestand2 = ""

        ' A trailing backslash is added to sPadExport when missing, so "C:\Export" becomes
        ' "C:\Export\". sDate is an underscore, the eight-digit date, an underscore and the
        ' four-digit hour and minute.
        Dim sDate As String
        ' Samenstelling padnaam
        sPad = sPadExport & IIf(Right(sPadExport, 1) = "\", "", "\")

        ' Samenstelling bestandsnaam met Datum
        sDate = "_" & Format(Now(), "yyyyMMdd_HHmm")

        ' Samenstelling complete bestandsnaam na afhandeling export van data
        Select Case iFinPakket
            ' Package 1 uses fixed names without a timestamp, so an earlier export's file always
            ' triggers the overwrite question.
            Case 1
                sVolledigBestand = sBestandsnaam & ".ASC"
                If bDebiteurGegevens = True Then sVolledigBestand2 = "DEBIT.ASC"
            ' Timestamped names change every minute, so an existing file is found only when two
            ' exports run within the same minute.
            Case 5, 9, 40, 44, 45
                sVolledigBestand = sBestandsnaam & sDate & ".csv"
            Case 8, 41, 42                                                  ' King / Exact Online / Twinfield, bestandsformaat XML
                sVolledigBestand = sBestandsnaam & sDate & ".xml"
            Case 12                                                         ' Cash facturen
                sVolledigBestand = sBestandsnaam & sDate & ".asc"

                If bDebiteurGegevens = True Then sVolledigBestand2 = "Debiteuren" & sDate & ".asc"
            ' Package 19 always produces two workbooks with fixed names, _kop for header lines and
            ' _sub for sub lines.
            Case 19
                sVolledigBestand = sBestandsnaam & "_kop" & ".xls"
                sVolledigBestand2 = sBestandsnaam & "_sub" & ".xls"
            Case 37
                sVolledigBestand = sBestandsnaam & ".xls"
            Case 38
                If bDebiteurGegevens = True Then sVolledigBestand2 = "DEBITR" & sDate & ".csv"
                sVolledigBestand = sBestandsnaam & sDate & ".csv"
            ' The debtor name for package 43 is fixed as DEBIT.txt, while the main file uses the
            ' configured name without a timestamp.
            Case 43
                If bDebiteurGegevens = True Then sVolledigBestand2 = "DEBIT.txt"
                sVolledigBestand = sBestandsnaam & ".txt"
        End Select

        Dim CheckOpenFileErr As Boolean
        Dim CheckFileErr As Boolean
        Dim CheckOpenFileFault2 As Boolean
        Dim CheckFileErr2 As Boolean

        Dim ExportErrMsg As String
        Dim sFaultFiles As String
        Dim sExportFiles As String
        Dim sFaultFiles2 As String
        Dim sExportFiles2 As String

        CheckOpenFileErr = False
        CheckFileErr = False
        CheckOpenFileFault2 = False
        CheckFileErr2 = False

        ExportErrMsg = ""
        sFaultFiles = ""
        sExportFiles = ""
        sFaultFiles2 = ""
        sExportFiles2 = ""

        ' The main path is always built; the second path only when a second file name was set.
        sVolledigPad = sPad & sVolledigBestand

        ' Controleert het orginele bestand en Excel tmp bestand op openstaande status
        If System.IO.File.Exists(sVolledigPad) = True Then
            CheckFileErr = True
            sExportFiles = sVolledigPad & Environment.NewLine
        End If
        ' Opening an existing file for writing and closing it at once tests whether another
        ' process holds it. OpenWrite does not truncate the file, so its content stays as it was.
        If CheckFileErr = True Then
            Try
                System.IO.File.OpenWrite(sVolledigPad).Close()
            Catch ex As Exception
                CheckOpenFileErr = True
                sFaultFiles = sVolledigPad & Environment.NewLine
            End Try
        End If

        ' Controleert het orginele bestand 2 en Excel tmp bestand op openstaande status
        If sVolledigBestand2 <> "" Then
            ' sVolledigPad2 gets a value only here, so it stays empty for packages without a
            ' second file.
            sVolledigPad2 = sPad & sVolledigBestand2

            If System.IO.File.Exists(sVolledigPad2) = True Then
                CheckFileErr2 = True
                sExportFiles2 = sVolledigPad2 & Environment.NewLine
            End If
            If CheckFileErr2 = True Then
                Try
                    System.IO.File.OpenWrite(sVolledigPad2).Close()
                Catch ex As Exception
                    CheckOpenFileFault2 = True
                    sFaultFiles2 = sVolledigPad2 & Environment.NewLine
                End Try
            End If
        End If

        ' A locked file blocks the export outright and offers no choice to continue. The overwrite
        ' question is asked only when nothing is locked.
        If CheckOpenFileErr = True Or CheckOpenFileFault2 = True Then
            ExportErrMsg = "De applicatie heeft geconstateerd dat de volgende bestanden nog openstaan:" & _
                           Environment.NewLine & Environment.NewLine & sFaultFiles & sFaultFiles2 & Environment.NewLine & _
                           "Sluit en hernoem of verwijder deze eerst alvorens u de export af kunt handelen."
            SetCheckFile = False
            PMmisc.SetCursor(Me, False) : PMmisc.Information(ExportErrMsg, Me) : PMmisc.SetCursor(Me, True)
        ElseIf CheckFileErr = True Or CheckFileErr2 = True Then
            ExportErrMsg = "De applicatie heeft geconstateerd dat de volgende bestanden al bestaan:" & Environment.NewLine & _
                           Environment.NewLine & sExportFiles & sExportFiles2 & Environment.NewLine & _
                           "Deze worden tijdens de export overschreven. Wilt u doorgaan?"
            PMmisc.SetCursor(Me, False)
            ' Answering Yes leaves SetCheckFile True, and the writers later overwrite the listed
            ' files.
            If PMmisc.Question(ExportErrMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.No Then
                PMmisc.SetCursor(Me, True)
                SetCheckFile = False
            Else
                PMmisc.SetCursor(Me, True)
            End If
        End If

    End Function

End Class
