' Manages the credit report window's editable grids, validation and submission. The grids are list
' views over a shared current data table and current ID: column setup, row counts, amount totals,
' and adding and deleting rows through the context menu all act on that pair. Controleren gathers
' the form data into the data tables and validates each still-unlocked section once, setting
' bGecontroleerd so later calls skip the work. Sending runs that check first, writes the year's
' mapping XML and export XML, starts an external manager process with both files and the customer
' data, and treats the presence of a resulting .xbrl file as success. On success the report's
' database record is marked as sent.
Imports System.IO
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports BRANODEX.Services
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports System.Windows.Markup
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

#Region "Private sub's"
    ''' <summary>
    ''' Sets each grid column's width and header from sKolommen, a comma-separated list of
    ''' "property;width;header" entries matched on SortPropertyName. For example, with
    ''' "Naam;150;Omschrijving,Bedrag;80;Totaal" the column "Bedrag" fails on the first entry,
    ''' matches the second and gets width 80 and header "Totaal". A column with no matching entry
    ''' gets width 0, which hides it.
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)

        Dim sKol() As String
        Dim sOpm() As String
        Dim listViewColumns As GridView = TryCast(lvw.View, GridView)
        Dim gridViewColumns As SortableWPFGridView.SortableGridViewColumn
        Dim iCol As Integer = 0
        Dim dWidth As Double = 0
        Dim sNaam As String = ""
        Dim sHeader As String = ""

        sKol = Split(sKolommen, ",")

        For Each gridViewColumns In listViewColumns.Columns

            dWidth = 0
            sHeader = ""
            sNaam = gridViewColumns.SortPropertyName

            ' Every non-matching entry resets width and header, so only a match followed by Exit
            ' For keeps its values.
            For iCol = 0 To sKol.GetLength(0) - 1
                sOpm = Split(sKol(iCol).ToString, ";")

                If Trim(sOpm(0).ToString) = sNaam Then

                    ' The header is read before the width. If the entry has fewer than three
                    ' parts, the header stays empty and the width falls back to 120. If the width
                    ' is not numeric, the header is kept and the width is still 120.
                    Try
                        sHeader = sOpm(2).Trim
                        dWidth = CDbl(sOpm(1).Trim)

                        Exit For
                    Catch ex As Exception

                        dWidth = 120
                        Exit For

                    End Try
                Else
                    dWidth = 0
                    sHeader = ""
                End If
            Next

            gridViewColumns.Width = dWidth

            ' An empty header leaves the header defined in XAML in place.
            If sHeader <> "" Then
                gridViewColumns.Header = sHeader
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts rows whose ID equals sID, defaulting to currentDataTable and currentID. sConditie is
    ''' appended directly to the filter, so it must start with its own operator, e.g. " AND
    ''' GUID&lt;&gt;''". Rows marked deleted are not counted, because DataTable.Select returns
    ''' current rows only.
    ''' </summary>
    Private Function HaalAantalUitDataTable(Optional dt As DataTable = Nothing, Optional sID As String = "", Optional sConditie As String = "") As Integer
        Dim iAantal As Integer = 0
        Dim dRow1 As DataRow

        If dt Is Nothing Then
            dt = currentDataTable
        End If
        If sID = "" Then
            sID = currentID
        End If

        For Each dRow1 In dt.Select("ID='" & sID & "'" & sConditie)
            iAantal += 1
        Next

        Return iAantal

    End Function
    ''' <summary>
    ''' Sums one column over the rows of the current ID in currentDataTable, writing cleaned values
    ''' back into the table as it goes. Values are trimmed, and blank or non-numeric values are
    ''' stored as 0 before they are added. For example, "10", "" and "x" give a total of 10 and
    ''' leave the table holding 10, 0 and 0.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(sKolom As String) As Double
        Dim dAantal As Double = 0
        Dim sWaarde As String
        Dim dRow1 As DataRow

        For Each dRow1 In currentDataTable.Select("ID='" & currentID & "'")

            dRow1.Item(sKolom) = dRow1.Item(sKolom).ToString.Trim
            sWaarde = dRow1.Item(sKolom).ToString
            If sWaarde = "" Then
                dRow1.Item(sKolom) = 0
            Else
                If Not IsNumeric(sWaarde) Then
                    dRow1.Item(sKolom) = 0
                End If
            End If
            ' The item is known to be numeric at this point, because the branches above replaced
            ' anything else with 0.
            dAantal += CDbl(dRow1.Item(sKolom))
        Next

        Return dAantal

    End Function
    ''' <summary>
    ''' Enables the second item of the list view's context menu only when the selected row has a
    ''' non-empty GUID. An empty list disables it at once.
    ''' </summary>
    Private Sub ContextMenuOpen()

        Dim imnuUitwerking As MenuItem
        Dim cmu As ContextMenu = CType(FindResource("lvwContextMenu"), ContextMenu)

        If currentListView.Items.Count = 0 Then
            imnuUitwerking = CType(cmu.Items(1), MenuItem)
            imnuUitwerking.IsEnabled = False
            Exit Sub
        End If

        Dim mnuItem = CType(cmu.Items(1), MenuItem)
        Dim sGUID As String = ""

        Try
            ' A missing selection or GUID column lands in the empty catch, which leaves sGUID
            ' empty so the item is disabled.
            sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
        Catch ex As Exception
        End Try

        If sGUID <> "" Then
            mnuItem.IsEnabled = True
        Else
            mnuItem.IsEnabled = False
        End If

    End Sub
    ''' <summary>
    ''' Appends a row keyed by currentID with a new GUID, then uses that GUID to find and select the
    ''' row in the list view.
    ''' </summary>
    Private Sub mnuToevoegen_Click(sender As Object, e As RoutedEventArgs)

        Dim dNewRow As DataRow
        Dim sNewGuid As String = Guid.NewGuid.ToString

        dNewRow = currentDataTable.NewRow
        dNewRow.Item("ID") = currentID
        dNewRow.Item("GUID") = sNewGuid

        currentDataTable.Rows.Add(dNewRow)

        ' The catch covers the case where the row is not found: SelectedIndex stays -1 and
        ' indexing Items fails, so selecting and scrolling are best-effort only.
        Try

            '   Selecteer nieuwe toevoegde rij
            PMmisc.SelectDataRowInListView(currentListView, "GUID", sNewGuid)

            '   Scroll naar geselecteerde rij
            currentListView.ScrollIntoView(currentListView.Items.Item(currentListView.SelectedIndex))

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Removes the selected row from currentDataTable by its GUID. An empty GUID or any error
    ''' leaves the table unchanged.
    ''' </summary>
    Private Sub mnuVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        Dim mnu As MenuItem = CType(sender, MenuItem)
        Dim dRow() As DataRow
        Dim sSelectedGUID As String

        Try

            '   Verwijder de geselecteerde rij
            sSelectedGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")
            If sSelectedGUID <> "" Then
                dRow = currentDataTable.Select("GUID='" & sSelectedGUID & "'")
                For Each dr In dRow
                    ' DataRow.Delete drops a row that was added and never accepted outright. Other
                    ' rows are only marked deleted, so later Select calls skip them.
                    dr.Delete()
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Checks the active report and confirms only when validation passes. Report ID 0 means no
    ''' report is open.
    ''' </summary>
    Private Sub cmdControleren_Click(sender As Object, e As RoutedEventArgs)

        If iActieveRapportage = 0 Then Exit Sub
        If Not Controleren() Then Exit Sub
        PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine & "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)

    End Sub
    ''' <summary>
    ''' Returns True without doing anything once an earlier run succeeded. Otherwise it blocks on
    ''' previous-period prerequisites and then copies the form into the data tables before
    ''' validating, because the checks read only those tables.
    ''' </summary>
    Private Function Controleren() As Boolean

        '   Controleer of vorige periode gegevens beschikbaar indien aangevinkt
        If bGecontroleerd Then
            Return True
        End If

        ' Both previous-period checks apply only when including the previous period is switched
        ' on, and each one focuses the balance tab to show where to act.
        If bVorigePeriodeOpnemen = True Then
            If virtualPMdtBalansVorigePeriode.Rows.Count = 0 Then
                PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Return False
            End If

            If bRechtsvormGewijzigdVorigePeriodeNogNiet Then
                PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine & "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Return False
            End If
        End If

        '   Update alle data die op dit moment op het rapportageformulier aanwezig is in de respectieve datatables.
        OpslaanDataVanFormulierInDataTables()
        '   Controleer de juistheid van de doorgegeven data
        If Not CheckDataDataTablesVoorExport() Then
            Return False
        End If

        ' Reached only when the form data has been saved to the tables and every enabled section
        ' passed validation.
        Return True

    End Function
    ''' <summary>
    ''' Send flow: validate, save the report XML, find the manager executable next to this assembly,
    ''' write the mapping XML, build the export XML and the customer data string, run the manager,
    ''' then read its output files. Each failed step shows a message and stops before the process is
    ''' started.
    ''' </summary>
    Private Sub cmdVerzenden_Click(sender As Object, e As RoutedEventArgs)

        If iActieveRapportage = 0 Then Exit Sub

        '   Als rapportage niet is gecontroleerd, en controle levert fouten op, dan rapportage niet versturen.
        If Not Controleren() Then Exit Sub

        '   Update de huidige rapport in de database.
        OpslaanDataXML(iActieveRapportage)

        '   Pad van de eISS/SBR-Manager in de programmamap bepalen
        Dim sProgrammaPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' The manager must sit in the same folder as the running assembly. If it is missing, the
        ' user is asked to install it and nothing is sent.
        Dim sPmEissSbrManager As String = sProgrammaPath & "\" & sBestandsnaamSBRManager

        If Not IO.File.Exists(sPmEissSbrManager) Then
            PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sProgrammaPath & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Exit Sub
        End If

        Try

            Dim sPathName As String

            '   Haal de tijdelijke map op.
            sPathName = Path.GetTempPath

            '   Haal op basis van het rapportagejaar de bijpassende XBRL-Mapping op en schrijf deze
            '    tijdelijk weg in de Temp-map (sPathName)
            sVolledigPadSemansysMapXML = sPathName & "\BRANODEX-Map.xml"
            ' The mapping stream for the report year is copied byte by byte into a temp file that
            ' is recreated on every send. It is passed to the manager with -m.
            Using Ms As Stream = PMfuncties.HaalStreamMapXML(iRapportageJaar)
                Using FS As New FileStream(sVolledigPadSemansysMapXML, FileMode.Create)

                    Dim length = Ms.Length
                    For i As Integer = 1 To length
                        FS.WriteByte(CByte(Ms.ReadByte()))
                    Next

                    FS.Close()
                End Using
            End Using
        Catch ex As Exception
            PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden aangemaakt." & Environment.NewLine & Environment.NewLine & "Neem contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End Try

        ' Errors while writing the mapping stop the send above; this existence check stops it
        ' when the file is missing.
        If Not File.Exists(sVolledigPadSemansysMapXML) Then
            PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden gevonden." & Environment.NewLine & Environment.NewLine & "Neem contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If

        '   Export uitvoeren
        If Not MaakExportXml() Then
            PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If

        '   Klantdata ophalen
        Dim sXbrlDataKlant As String = XbrlKlantDataGenerate()

        '   Bepaal correcte Instance XSD voor export.
        Dim sInstanceXSD As String = ""

        ' Selects the instance schema: any legal form other than the two listed uses the _N
        ' schema. Those two use _R for a "Vennootschappelijk" annual account and _R_CNS for any
        ' other account type.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            sInstanceXSD = sInstanceXSD_N
        Else
            If sActieveJaarrekeningType <> "Vennootschappelijk" Then
                sInstanceXSD = sInstanceXSD_R_CNS
            Else
                sInstanceXSD = sInstanceXSD_R
            End If
        End If

        '   Maak het proces
        Dim prc As New System.Diagnostics.Process()

        '   Maak de bijbehorende parameters (zie alle ondersteunde parameters via de Helpfunctie in eISS/SBR-Manager)
        prc.StartInfo.FileName = sPmEissSbrManager
        ' Every argument is quoted through ZetChr34, so paths and the pipe-separated customer data
        ' with spaces reach the manager as single values.
        prc.StartInfo.Arguments = "-m " & ZetChr34(sVolledigPadSemansysMapXML) & " -t " & ZetChr34(sInstanceXSD) & " -p " & ZetChr34(sXbrlDataKlant) & " -x " & ZetChr34(sVolledigPadSemansysExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)

        '   Toon de wachtcursor zolang het verzenden loopt.
        Mouse.OverrideCursor = Cursors.Wait

        ' WaitForExit blocks the UI thread until the manager ends, which is why the wait cursor is
        ' set first.
        prc.Start()
        prc.WaitForExit()

        Dim sErr As String = ""

        Try

            ' The input XML files are removed whether the send worked or not. The outcome is read
            ' only from the .xbrl or .log file the manager leaves beside the export XML.
            File.Delete(sVolledigPadSemansysExportXML)
            File.Delete(sVolledigPadSemansysMapXML)
            '   Als verzenden goed is gegaan, dan bestaat het XBRL-bestand.
            Dim sExportXBRL = sVolledigPadSemansysExportXML.Substring(0, (sVolledigPadSemansysExportXML.Length - 3)) & "xbrl"
            Dim sExportLOG = sVolledigPadSemansysExportXML.Substring(0, (sVolledigPadSemansysExportXML.Length - 3)) & "log"

            If File.Exists(sExportXBRL) Then

                '   Rapportage als verzonden naar FK markeren
                Dim recData As New Hashtable
                Dim recWhere As New Hashtable
                Dim tableName As String = "tblXbrlRapportage"

                ' The update is keyed on the active report ID and records the sent flag, the
                ' current person ID and the current time.
                recWhere.Add("RapportID", iActieveRapportage)

                recData.Add("Verzonden", True)
                recData.Add("VerzondenDoor", Application.PersoonID)
                recData.Add("VerzendDatum", Now())

                _database.UpdateRecords(tableName, recData, recWhere)

                '   Na verzending de 'Verzonden controle' aanzetten zodat de rapportage uit het overzicht verdwijnt
                If chkToonNietVerzonden.IsChecked Then
                    ' When only unsent reports are shown, switching to show all changes the filter
                    ' before the list is reloaded.
                    chkToonAlle.IsChecked = True
                End If

                '   Rapportageoverzicht vernieuwen
                VulKlantenLijst(True, False)

            Else

                ' A generic error text is set first, so the user is still told of the failure when
                ' there is no log file or Notepad does not start.
                sErr = "Er is een fout opgetreden bij het verzenden van de gegevens." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."

                If File.Exists(sExportLOG) Then

                    '   Open de logrecord
                    Dim pr As New Process

                    ' The manager's log is opened in Notepad so the user can read why the send
                    ' failed.
                    pr.StartInfo = New ProcessStartInfo("notepad.exe", sExportLOG)

                    Try
                        pr.Start()
                        ' The message about the opened file is only set once Notepad has started. It
                        ' is shown after the cursor is reset.
                        sErr = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                    Catch ex As Exception
                    End Try

                End If
            End If

        Catch

        End Try

        '   Zorg dat de applicatie direct weer gebruikt kan worden
        Mouse.OverrideCursor = Nothing

        ' The message is shown only after the cursor reset, so the wait cursor is not left over a
        ' modal message box.
        If sErr <> "" Then
            PMmisc.Information(sErr, Me)
        End If

    End Sub
    ''' <summary>
    ''' Wraps a value in double quotes for a command line and escapes any inner quote with a
    ''' backslash. For example, ab"c becomes "ab\"c", and Nothing becomes "".
    ''' </summary>
    Private Function ZetChr34(sTekst As String) As String

        If sTekst Is Nothing Then sTekst = ""
        Return Chr(34) & sTekst.Replace(Chr(34), "\" & Chr(34)) & Chr(34)

    End Function
    ''' <summary>
    ''' Builds the customer data for the manager as key=value pairs, each ending in "|", in a fixed
    ''' order: chamber of commerce number, SBI code, name, address fields, report year, period start
    ''' and end, and delivery date. Only the first row of the credit table and of the general table
    ''' is read, so both must contain a row.
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String

        Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)
        Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)

        Dim sKvKBedrijf As String = drKrediet.Item("AlgemeenKvknummer").ToString
        Dim sSbiBedrijf As String = drAlgemeen.Item("SbiBusinessCode").ToString

        ' No value is escaped, so a "|" inside a name or street would split that field for the
        ' receiving side.
        Dim sXbrlKvkBedrijf As String = "KvKBedrijf=" & sKvKBedrijf & "|"
        Dim sXbrlSbiBedrijf As String = "SbicodeBedrijf=" & sSbiBedrijf & "|"
        Dim sBedrijfsNaam As String = "NaamBedrijf=" & drAlgemeen.Item("Namebusiness").ToString & "|"
        Dim sAdres As String = "AdresBedrijf="
        Dim sHuisnummer As String = "HuisnummerBedrijf="
        Dim sToevoeging As String = "ToevoegingBedrijf="
        Dim sPostcode As String = "PostcodeBedrijf="
        Dim sPlaats As String = "PlaatsBedrijf="
        Dim sLand As String = "LandBedrijf="

        sAdres &= drAlgemeen.Item("StreetNameNL_Stat").ToString & "|"
        sHuisnummer &= drAlgemeen.Item("HouseNumberNL_Stat").ToString & "|"
        sToevoeging &= drAlgemeen.Item("HouseNumberAdditionNL_Stat").ToString & "|"
        sPostcode &= drAlgemeen.Item("PostalCodeNL_Stat").ToString & "|"
        sPlaats &= drAlgemeen.Item("PlaceOfResidenceNL_Stat").ToString & "|"
        sLand &= drAlgemeen.Item("CountryNameISO_NL_Stat").ToString & "|"

        '   Rapportagedatums ophalen
        Dim sRapJaar As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"
        ' Period dates come from the general table and the delivery date from today. Both use the
        ' sXbrlDatum format string.
        Dim sStartDatum As String = "PeriodeStartDatum=" & PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, False) & "|"
        Dim sEindDatum As String = "PeriodeEindDatum=" & PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, False) & "|"
        Dim sDatumAanlevering As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"

        ' The trailing "|" of the last pair is kept, so the result always ends with a separator.
        Return sXbrlKvkBedrijf & sXbrlSbiBedrijf & sBedrijfsNaam & sAdres & sHuisnummer & sToevoeging & sPostcode & sPlaats & sLand & sRapJaar & sStartDatum & sEindDatum & sDatumAanlevering

    End Function

    ''' <summary>
    ''' Validates each section whose grid is still enabled, in tab order, and stops at the first
    ''' section that produces errors. The failing section's grid stays enabled and its tab keeps
    ''' focus. A section that passes has its grid disabled, so later runs skip it until the tab is
    ''' released again.
    ''' </summary>
    Private Function CheckDataDataTablesVoorExport() As Boolean
        '   Zorg dat de gegevens in de diverse datatables die de xbrl gegevens bevatten, voldoen aan de belastingspecificaties.
        Dim bCheck As Boolean = True

        ' sTekstCheckData collects the error lines from every CheckDataRow call in this run. It is
        ' cleared here so only this run's errors decide the result.
        sTekstCheckData = ""

        ' A progress window and the wait cursor stay up while the checks run. DoEvents lets the
        ' window and the tab focus repaint between steps on the UI thread.
        Mouse.OverrideCursor = Cursors.Wait

        Dim f As New frmMsgBox
        f.txtMsg.Text = "Controleren van ingevoerde data..."
        f.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        f.Show()
        PMmisc.DoEvents()

        If grdAlgemeen.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            ' Resetting the counter for each section makes CheckDataRow write the section name
            ' once, before that section's first error.
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)
            CheckDataConsistentie(sAlgemeen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                ' Jumps past the success block, so bGecontroleerd is not set and the
                ' previous-period checkbox stays editable.
                GoTo Til
            End If
            ' Locking the grid marks the section as checked. Editing it requires releasing the tab
            ' from the context menu, as the confirmation message describes.
            grdAlgemeen.IsEnabled = False

        End If

        If grdBalans.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)
            ' Previous-period tables are checked under the same section name, so their errors
            ' appear under the same heading as the current ones.
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtBalansVorigePeriode, sBalans)
            End If
            CheckDataConsistentie(sBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdBalans.IsEnabled = False

        End If

        If grdWenv.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sWenv.ToLower & "..."
            tabWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtWenv, sWenv)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtWenvVorigePeriode, sWenv)
            End If
            CheckDataConsistentie(sWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdWenv.IsEnabled = False

        End If

        If grdGrondslagen.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
            CheckDataConsistentie(sGrondslagen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdGrondslagen.IsEnabled = False

        End If

        If grdToelichtingBalans.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)
            ' The notes to the balance sheet combine one single-row table with several multi-row
            ' tables, and all of them share one error heading.
            CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)

            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingBalansVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode, sToelichtingBalans)
            End If
            CheckDataConsistentie(sToelichtingBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdToelichtingBalans.IsEnabled = False

        End If

        If grdToelichtingWenv.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower & "..."
            tabToelichtingWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv)
            CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingWenvVorigePeriode, sToelichtingWenv)
            End If
            CheckDataConsistentie(sToelichtingWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdToelichtingWenv.IsEnabled = False

        End If

        If grdOverigeToelichtingen.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower & "..."
            tabOverigeToelichtingen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen)
            CheckDataConsistentie(sOverigeToelichtingen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdOverigeToelichtingen.IsEnabled = False
        End If

        If grdOverigeGegevens.IsEnabled Then
            f.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)
            CheckDataConsistentie(sOverigeGegevens)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Til
            End If
            grdOverigeGegevens.IsEnabled = False
        End If
        ' Reached only when every enabled section passed. Locking the previous-period choice keeps
        ' the checked tables consistent with it.
        tabAlgemeen.Focus()
        '   Zet een vlag aan dat de rapportage is gecontroleerd. Bij vervolgchecks hoef het proces niet opnieuw te draaien.
        bGecontroleerd = True
        chkVorigePeriodeOpnemen.IsEnabled = False
Til:
        PMmisc.DoEvents()

        f.Close()

        '   Zorg dat de applicatie direct weer gebruikt kan worden
        Mouse.OverrideCursor = Nothing

        ' Any error cancels a previous success flag and turns the collected lines into one
        ' message. The message is written to a temp file for Notepad and is also shown in a
        ' message box.
        If sTekstCheckData <> "" Then
            bGecontroleerd = False
            bCheck = False
            '   Er zijn een of meerdere fouten geconstateerd.
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."
            '   Open een Notepad-bestandje met alle ongeldige waarden.
            Try
                ' GetTempFileName creates a new empty file for each failed run. Any failure to
                ' write or open it is ignored, because the message box still shows the same text.
                Dim fileForm As String = Path.GetTempFileName()
                Dim objWriter As New System.IO.StreamWriter(fileForm)

                objWriter.WriteLine(sTekstCheckData)
                objWriter.Close()
                Process.Start("notepad.exe", fileForm)
            Catch ex As Exception
            End Try
            '   Toon de ongeldige waarden in een BRANODEX-berichtvenster.
            PMmisc.Information(sTekstCheckData, Me)
        End If

        Return bCheck

    End Function
    ''' <summary>
    ''' Checks every column of the first row only. Tables laid out as one row per report use this;
    ''' an empty table is skipped.
    ''' </summary>
    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, sOnderdeel As String)
        Dim dRow As DataRow
        Dim iStartIndex As Integer
        Dim iEindIndex As Integer

        If dt.Rows.Count = 0 Then Exit Sub
        dRow = dt.Rows(0)
        iStartIndex = 0
        iEindIndex = dt.Columns.Count - 1
        '    Standaard de volledige datarij controleren
        CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)

    End Sub
    ''' <summary>
    ''' Checks each row of a multi-row table over a column range that depends on the row's ID. Rows
    ''' of the other-notes table must first pass the legal-form and consolidation test.
    ''' </summary>
    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, sOnderdeel As String)
        Dim iStartIndex As Integer
        Dim iEindIndex As Integer

        If dt.Rows.Count = 0 Then Exit Sub

        ' Select with an empty filter returns every current row and skips rows marked deleted.
        For Each dRow As DataRow In dt.Select("")
            Dim sTupleID As String = dRow.Item("ID").ToString

            '   Bij overige toelichtingen afhankelijk van rechtsvorm en een wel of niet geconsolideerde jaarrekening
            If dt.TableName <> virtualPMdtOverigeToelichtingenMeervoudig.TableName OrElse CheckRechtsvormEnConsolidatieTuple(sTupleID) Then
                '   Bepaal de start- en eindkolom bij meervoudige tupels met variabele kolommen
                iStartIndex = 0
                ' Both indexes are filled in by HaalAfwijkendeStartEnEindIndex. When it returns
                ' False the row is not checked at all.
                iEindIndex = 0
                If HaalAfwijkendeStartEnEindIndex(sTupleID, iStartIndex, iEindIndex) Then
                    CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Validates the columns from iStartIndex to iEindIndex of one row against the element data
    ''' type named by each column. Every failure is added to sTekstCheckData as "description | value
    ''' | type".
    ''' </summary>
    Private Sub CheckDataRow(dt As DataTable, dRow As DataRow, iStartIndex As Integer, iEindIndex As Integer, sOnderdeel As String)
        Dim sWaarde As String
        Dim sDefault As String
        Dim i As Integer

        For i = iStartIndex To iEindIndex
            '   Trim de data
            dRow.Item(i) = dRow.Item(i).ToString.Trim
            sWaarde = dRow.Item(i).ToString
            '   Alleen als er waarden zijn om te checken
            If sWaarde = "" Then Continue For
            '   Als het default is, dan nuks controleren.
            sDefault = String.Format("{0}", dt.Columns(i).DefaultValue)
            ' For example, a column defaulting to 0 that still holds "0" is not validated.
            If sWaarde = sDefault Then Continue For

            Dim sCodeExcel As String
            Dim sOmschr As String
            Dim sDataType As String

            sCodeExcel = dt.Columns(i).ColumnName

            '   Alleen controleren als het geen vaste waarden betreft
            If CheckRechtsvormEnConsolidatieCode(sCodeExcel) Then

                '   Waterval Adressen (Alleen volledige gecontroleerde gegevens meesturen)
                If dt.TableName = virtualPMdtAlgemeen.TableName Then
                    ' In the general table, address and adopted/deviating-period columns are
                    ' checked only when these helpers accept them for the current data.
                    If Not CheckAdresCode(sCodeExcel) Then
                        Continue For
                    End If

                    '   Waterval vastgesteld en afwijkendRapportageperiode (bij vastgesteld ook de startdateforaccountingperiod)
                    If Not CheckVastgesteldEnAfwijkendePeriodeCode(sCodeExcel) Then
                        Continue For
                    End If
                Else
                    If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName AndAlso Not CheckOverigeToelichtingenCode(sCodeExcel) Then
                        '   Waterval Activepassive (Transactic-4564)
                        Continue For
                    End If
                End If

                '   Ophalen gewenste datatype en omschrijving op basis van de CodeExcel.
                sDataType = HaalDataTypeVanElement(sCodeExcel)

                ' Columns whose element has no known data type are not validated.
                If sDataType <> "" Then
                    '   dRow bevat de data uit het element dat op dit moment gecontroleerd moet worden.
                    If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
                        '   Waarde voldoet niet aan specificaties
                        sOmschr = HaalOmschrijvingVanElement(sCodeExcel)
                        '   Een selectie van alle uitgevoerde controles.
                        If iTellerCheckData = 0 Then
                            ' The section heading is written before the first error of each
                            ' section, because iTellerCheckData is reset per section.
                            sTekstCheckData += Environment.NewLine & sOnderdeel
                        End If
                        ' The element description is shown when one exists and the column name
                        ' otherwise, followed by the rejected value and the expected type.
                        sTekstCheckData += Environment.NewLine & IIf(sOmschr <> "", sOmschr, sCodeExcel) & " | " & sWaarde & " | " & sDataType
                        iTellerCheckData += 1
                    End If
                End If
            End If
        Next i

    End Sub


#End Region


End Class
End Namespace
