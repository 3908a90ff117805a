' Validates the credit report's in-memory data tables tab by tab and sends the report through an
' external sender program placed next to the running assembly. Controleren decides whether sending
' may go ahead. Once a full check passes, bGecontroleerd makes later calls return True without
' checking again, until a failed check clears it. Each tab whose check passes has its grid
' disabled and is skipped on later runs. Errors collect in the shared sTekstCheckData, and
' iTellerCheckData decides when a tab header is added. The context-menu handlers add and delete
' rows of currentDataTable, keyed by currentID, a GUID and the bVorigePeriode period flag.
Imports BRANODEX.Domain.Kredietverlening.Aangifte.Entities
Imports BRANODEX.Services
Imports System.IO
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' Sums column sKolom over the rows of currentDataTable for currentID in the period chosen by
    ''' bVorigePeriode. It also writes back into those rows: each value is trimmed, and empty or
    ''' non-numeric values become 0. Example: values "12", "" and "x" give a total of 12 and leave
    ''' the rows holding 12, 0 and 0.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(ByVal sKolom As String) As Double
        Dim rijen() As DataRow
        Dim DataRij As DataRow
        Dim dTotaal As Double = 0

        ' The filter reads ID='<currentID>' AND IsVorigePeriode=1 for the previous period, or =0
        ' for the current one.
        rijen = currentDataTable.Select("ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))

        For Each DataRij In rijen
            ' The trimmed text is stored back so the emptiness test, IsNumeric and CDbl all see
            ' the same value.
            DataRij(sKolom) = DataRij(sKolom).ToString.Trim
            Dim sWaarde = DataRij(sKolom).ToString
            If sWaarde = "" Then
                DataRij(sKolom) = 0
            ElseIf Not IsNumeric(sWaarde) Then
                DataRij(sKolom) = 0
            End If
            ' CDbl converts with the current culture, so the decimal separator must match that
            ' culture.
            dTotaal = dTotaal + CDbl(DataRij(sKolom))
        Next
        Return dTotaal
    End Function

    ''' <summary>
    ''' Enables the second item of the lvwContextMenu resource, the delete item, only when the
    ''' selected list row has a non-empty GUID. An empty list disables it at once.
    ''' </summary>
    Private Sub ContextMenuOpen()
        Dim mnu As ContextMenu = CType(FindResource("lvwContextMenu"), ContextMenu)
        If currentListView.Items.Count = 0 Then
            CType(mnu.Items(1), MenuItem).IsEnabled = False
            Exit Sub
        End If
        Dim mnuVerwijderen As MenuItem = CType(mnu.Items(1), MenuItem)
        Dim sGUID As String = ""
        ' Any failure reading the selection leaves sGUID empty, which keeps the delete item
        ' disabled.
        Try
            sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
        Catch ex As Exception
        End Try
        If sGUID = "" Then
            mnuVerwijderen.IsEnabled = False
        Else
            mnuVerwijderen.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds a row to currentDataTable for currentID and the current period flag, tagged with a new
    ''' GUID so it can be found again. It then selects that row and scrolls to it.
    ''' </summary>
    Private Sub mnuToevoegen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim row As DataRow = currentDataTable.NewRow
        Dim sGUID As String = System.Guid.NewGuid.ToString
        row("ID") = currentID
        row("GUID") = sGUID
        row("IsVorigePeriode") = bVorigePeriode
        currentDataTable.Rows.Add(row)
        ' Selection and scrolling errors are swallowed; the new row stays in the table either way.
        Try
            PMmisc.SelectDataRowInListView(currentListView, "GUID", sGUID)
            ' Relies on SelectedIndex having been set by the call above.
            currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row of currentDataTable whose GUID equals the selected row's GUID. Select
    ''' returns a separate array, so deleting inside the loop does not shift the indices being
    ''' walked.
    ''' </summary>
    Private Sub mnuVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim mnu As MenuItem = CType(sender, MenuItem)
        Try
            Dim sGUID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")
            If sGUID <> "" Then
                Dim rij() As DataRow = currentDataTable.Select("GUID='" & sGUID & "'")
                For i As Integer = 0 To rij.Length - 1
                    rij(i).Delete()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When no report is active (iActieveRapportage is 0), nothing happens. Only success is
    ''' reported here; Controleren and the checks show their own failure messages.
    ''' </summary>
    Private Sub cmdControleren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Controleert de gegevensverzameling door alle data op basis van de specificaties van de Belastingdienst te controleren
        If iActieveRapportage = 0 Then Exit Sub
        If Controleren() Then
            PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine &
                               "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)
        End If
    End Sub

    ''' <summary>
    ''' Returns True at once when bGecontroleerd is already set, skipping both the save and the
    ''' checks. Otherwise, when the previous period is included, it first checks the previous-period
    ''' preconditions. Any failure focuses the balance tab and jumps to the label with False.
    ''' </summary>
    Private Function Controleren() As Boolean
        Dim bControleResultaat As Boolean
        If bGecontroleerd = True Then
            bControleResultaat = True
        Else
            If bVorigePeriodeOpnemen = True Then
                ' The balance table keeps the current period in row 0 and the previous period in
                ' row 1, so fewer than two rows means there is no previous-period data.
                If virtualPMdtBalans.Rows.Count < 2 Then
                    PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine &
                                        "Wijzig dit eerst alvorens u verder kunt.", Me)
                    tabBalans.Focus()
                    bControleResultaat = False
                    GoTo ControleerEnd
                End If
                ' A changed legal form, annual-account type or basis must be followed by a visit
                ' to the previous period before checking may continue.
                If bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True Then
                    PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm, het type jaarrekening of het type grondslag gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine &
                                        "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
                    tabBalans.Focus()
                    bControleResultaat = False
                    GoTo ControleerEnd
                End If
            End If
            ' Form values are saved into the data tables first, so the checks see what is on
            ' screen.
            OpslaanDataVanFormulierInDataTables()
            If CheckDataDataTablesVoorExport() = False Then
                bControleResultaat = False
            Else
                bControleResultaat = True
            End If
        End If
ControleerEnd:
        Return bControleResultaat
    End Function

    ''' <summary>
    ''' Runs these steps in order: check, save the report XML, find the sender program, copy the map
    ''' XML to the temp folder, build the export XML, and pick the instance schema. It then runs the
    ''' sender and waits for it, deletes the working files, and marks the report as sent unless a
    ''' log file shows failure. Each early exit leaves the report unsent.
    ''' </summary>
    Private Sub cmdVerzenden_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Verzendt de rapportage
        If iActieveRapportage = 0 Then Exit Sub
        If Controleren() = False Then Exit Sub
        ' Opslaan data in XML-formaat
        OpslaanDataXML(iActieveRapportage)
        ' Controleer of BRANODEX-SBRManagerKredietVerstrekken.exe bestaat
        Dim sMap As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' The sender program is expected in the same folder as the running assembly.
        Dim sVolledigPadPMSBRManagerKredietVerstrekken As String = sMap & "\" & sBestandsnaamSBRManager
        If Not IO.File.Exists(sVolledigPadPMSBRManagerKredietVerstrekken) Then
            PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sMap & "'." & Environment.NewLine & Environment.NewLine &
                               "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Exit Sub
        End If
        ' Maak een XML-bestand voor het mapbestand uit semansys op basis van het xml-bestand uit de database;
        ' sla dit xml-bestand tijdelijk op
        Try
            Dim sPadTemper As String = Path.GetTempPath()
            sVolledigPadSemansysMapXML = sPadTemper & "\" & "BRANODEX-Map.xml"
            ' Copies the year's map stream to the temp file one byte at a time, for Length bytes.
            ' FileMode.Create overwrites any file left by an earlier run.
            Using stmMapXML As Stream = PMfuncties.HaalStreamMapXML(iRapportageJaar)
                Dim iMaxMapXML As Integer = CInt(stmMapXML.Length)
                Using fsMapXML As FileStream = New FileStream(sVolledigPadSemansysMapXML, FileMode.Create)
                    For i As Integer = 1 To iMaxMapXML
                        fsMapXML.WriteByte(CByte(stmMapXML.ReadByte))
                    Next
                    fsMapXML.Close()
                End Using
            End Using
        Catch ex As Exception
        End Try
        If Not File.Exists(sVolledigPadSemansysMapXML) Then
            PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden gevonden." & Environment.NewLine & Environment.NewLine &
                               "Neem contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If
        ' Genereert de xml databestanden voor verzending van de gekozen rapportages
        If MaakExportXml() = False Then
            PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine &
                               "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If
        ' Bepaal String XbrlData
        Dim sXbrlKlantData As String = XbrlKlantDataGenerate()
        ' Bepaal SbrCatalogusInstance
        Dim sInstanceXSD As String = ""
        ' Picks the schema from three choices. Any legal form other than the two named company
        ' types gets sInstanceXSD_N. For those two, a non-"Enkelvoudig" annual account gets a CNS
        ' variant, and "Fiscaal" picks the F variant over the C one. Example: "Naamloze
        ' vennootschap", "Enkelvoudig" and "Fiscaal" give sInstanceXSD_R_F.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            sInstanceXSD = sInstanceXSD_N
        ElseIf sActieveJaarrekeningType <> "Enkelvoudig" Then
            If sActieveGrondslagType = "Fiscaal" Then
                sInstanceXSD = sInstanceXSD_R_F_CNS
            Else
                sInstanceXSD = sInstanceXSD_R_C_CNS
            End If
        Else
            If sActieveGrondslagType = "Fiscaal" Then
                sInstanceXSD = sInstanceXSD_R_F
            Else
                sInstanceXSD = sInstanceXSD_R_C
            End If
        End If
        ' Start verzendproces
        Dim prcVerzendenMetSemansys As New Process
        prcVerzendenMetSemansys.StartInfo.FileName = sVolledigPadPMSBRManagerKredietVerstrekken
        ' ZetChr34 adds quotes and escapes any double quote inside an argument.
        ' This matters most for sXbrlKlantData, which carries the company name and address.
        prcVerzendenMetSemansys.StartInfo.Arguments = "-m " & ZetChr34(sVolledigPadSemansysMapXML) & " -t " & ZetChr34(sInstanceXSD) & " -p " & ZetChr34(sXbrlKlantData) & " -x " & ZetChr34(sVolledigPadSemansysExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)
        ' The wait cursor stays on until the end of the method, after cleanup and the database
        ' update.
        Mouse.OverrideCursor = Cursors.Wait
        prcVerzendenMetSemansys.Start()
        ' WaitForExit blocks the UI thread until the sender exits. The exit code is not read;
        ' success is judged only by whether a log file exists.
        prcVerzendenMetSemansys.WaitForExit()
        ' Verwijder semansys-export.xml en Map.xml nadat dit is verstuurd
        Dim sFoutmeldingVerzenden As String = ""
        Try
            ' File.Delete does not throw when the file is already gone.
            File.Delete(sVolledigPadSemansysExportXML)
            File.Delete(sVolledigPadSemansysMapXML)
            ' The sibling file names come from dropping the last three characters ("xml") and
            ' appending a new extension. Example: C:\t\export.xml gives C:\t\export.xbrl and
            ' C:\t\export.log.
            Dim XbrlFile As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "xbrl"
            Dim LogFile As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "log"

            ' If the logfile exists, the process crashed or an invalid XML file was sent
            If File.Exists(LogFile) Then
                ' Opens the log in Notepad and jumps past the database update, so the report stays
                ' unsent. If Notepad cannot start, no message text is set and nothing is shown.
                Dim prcVerzendenMetSemansys2 = New Process
                prcVerzendenMetSemansys2.StartInfo = New ProcessStartInfo("notepad.exe", LogFile)
                Try
                    prcVerzendenMetSemansys2.Start()
                    sFoutmeldingVerzenden = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                    GoTo EndSub
                Catch ex2 As Exception
                    GoTo EndSub
                End Try
            End If

            ' Update record in database
            Dim hshKolom As New Hashtable
            ' The update targets the report row whose RapportID equals the active report.
            Dim hshConditie As New Hashtable
            hshConditie.Add("RapportID", iActieveRapportage)

            hshKolom.Add("Verzonden", True)
            ' Records who sent the report and when, using the local time from Now().
            hshKolom.Add("VerzondenDoor", Application.PersoonID)
            hshKolom.Add("VerzendDatum", Now())
            _database.UpdateRecords("tblXbrlRapportage", hshKolom, hshConditie)
            ' These three steps run only if UpdateRecords returned without throwing; an exception
            ' jumps to the Catch instead.
            bVerzonden = True
            ZichtbaarheidRapportageVerzenden()
            CheckStatus500()

' The label sits inside the outer Try, so the GoTo statements in the inner Try and Catch jump to
' an enclosing block.
EndSub:

        Catch ex As Exception
            ' Any exception during cleanup or the update is reported with its message, and the
            ' report is not marked as sent.
            sFoutmeldingVerzenden = "Er is een fout opgetreden bij het verwerken van de verzending: " & ex.Message & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
        End Try

        ' The cursor is reset before any message box, so the dialog does not show the wait cursor.
        Mouse.OverrideCursor = Nothing

        If sFoutmeldingVerzenden <> "" Then PMmisc.Information(sFoutmeldingVerzenden, Me)

    End Sub

    ''' <summary>
    ''' Quotes a value for the command line through clsFuncties.ArgumentMetAanhalingstekens.
    ''' </summary>
    Private Function ZetChr34(ByVal sTekst As String) As String
        Return clsFuncties.ArgumentMetAanhalingstekens(sTekst)
    End Function

    ''' <summary>
    ''' Builds the client data string as Key=value pairs in a fixed order, each ending in "|", for
    ''' example
    ''' "KvKBedrijf=&lt;value&gt;|SbicodeBedrijf=&lt;value&gt;|…|AanleverDatum=&lt;date&gt;|".
    ''' Company data comes from row 0 of virtualPMdtAlgemeen, so that table and virtualPMdtKrediet
    ''' must each hold at least one row. Field values are inserted as they are.
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String
        Dim sXbrlKlantData As String
        Dim KredietRow As DataRow = virtualPMdtKrediet.Rows(0)
        Dim AlgemeenRow As DataRow = virtualPMdtAlgemeen.Rows(0)
        Dim sKvKBedrijf, sSbicodeBedrijf, sNaamBedrijf As String
        Dim sAdresBedrijf, sHuisnummerBedrijf, sToevoegingBedrijf, sPostcodeBedrijf, sPlaatsBedrijf, sLandBedrijf As String
        Dim sVerslagjaar As String
        Dim sPeriodeStartDatum As String
        Dim sPeriodeEindDatum As String
        Dim sAanleverDatum As String
        sKvKBedrijf = AlgemeenRow.Item("bankcd_RegistrationChamberOfCommerce").ToString
        sKvKBedrijf = "KvKBedrijf=" & sKvKBedrijf & "|"
        sSbicodeBedrijf = AlgemeenRow.Item("SbiBusinessCode").ToString
        sSbicodeBedrijf = "SbicodeBedrijf=" & sSbicodeBedrijf & "|"
        sNaamBedrijf = "NaamBedrijf=" & AlgemeenRow.Item("NameBusiness").ToString & "|"
        sAdresBedrijf = "AdresBedrijf="
        sHuisnummerBedrijf = "HuisnummerBedrijf="
        sToevoegingBedrijf = "ToevoegingBedrijf="
        sPostcodeBedrijf = "PostcodeBedrijf="
        sPlaatsBedrijf = "PlaatsBedrijf="
        sLandBedrijf = "LandBedrijf="
        sAdresBedrijf = sAdresBedrijf & AlgemeenRow.Item("StreetNameNL").ToString & "|"
        sHuisnummerBedrijf = sHuisnummerBedrijf & AlgemeenRow.Item("HouseNumberNL").ToString & "|"
        sToevoegingBedrijf = sToevoegingBedrijf & AlgemeenRow.Item("HouseNumberAdditionNL").ToString & "|"
        sPostcodeBedrijf = sPostcodeBedrijf & AlgemeenRow.Item("PostalCodeNL").ToString & "|"
        sPlaatsBedrijf = sPlaatsBedrijf & AlgemeenRow.Item("PlaceOfResidenceNL").ToString & "|"
        sLandBedrijf = sLandBedrijf & AlgemeenRow.Item("CountryName_NL").ToString & "|"
        ' The report year comes from iRapportageJaar, not from the period dates.
        sVerslagjaar = "Verslagjaar=" & iRapportageJaar.ToString & "|"
        ' The period dates use the sXbrlDatum format, as does the submission date, which is always
        ' today's date.
        sPeriodeStartDatum = "PeriodeStartDatum=" & Format(AlgemeenRow.Item("StartDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        sPeriodeEindDatum = "PeriodeEindDatum=" & Format(AlgemeenRow.Item("EndDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        sAanleverDatum = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"
        sXbrlKlantData = sKvKBedrijf & sSbicodeBedrijf & sNaamBedrijf & sAdresBedrijf & sHuisnummerBedrijf & sToevoegingBedrijf & sPostcodeBedrijf & sPlaatsBedrijf & sLandBedrijf & sVerslagjaar & sPeriodeStartDatum & sPeriodeEindDatum & sAanleverDatum
        Return sXbrlKlantData
    End Function

    ''' <summary>
    ''' Shows a progress window and checks each tab in a fixed order, but only tabs whose grid is
    ''' still enabled. After each tab, any collected error ends the run and leaves that tab focused.
    ''' A tab that passes has its grid disabled, which locks it and skips it on the next run. When
    ''' errors occur, the report is written to a temp file, opened in Notepad, and also shown in a
    ''' message box.
    ''' </summary>
    Private Function CheckDataDataTablesVoorExport() As Boolean
        Dim bResultaat As Boolean = True
        ' Cleared so that only errors from this run are reported.
        sTekstCheckData = ""
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Controleren van ingevoerde data..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        frmMsgBox.Show()
        ' DoEvents lets the progress window and the focused tab repaint before the long checks
        ' block the UI thread.
        PMmisc.DoEvents()
        ' Controleer Algemeen
        If grdAlgemeen.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            ' Reset per tab so the first error of each tab adds the tab's name as a header.
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen, False)
            If bVorigePeriodeOpnemen Then
                ' The general tab also checks the current-period rows of the result-notes
                ' multi-row table, with the previous-but-in-current flag set. It also checks three
                ' previous-period employee counts in row 0 of the credit table.
                CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sAlgemeen, False, True)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesNetherlandsVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesAbroadVorigePeriode", sAlgemeen)
            End If
            CheckDataConsistentie(sAlgemeen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            ' Disabling the grid marks the tab as passed and stops further edits until it is
            ' released again.
            grdAlgemeen.IsEnabled = False
        End If
        If grdBalans.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, False)
            If bVorigePeriodeOpnemen Then
                ' With True, CheckDataEnkelvoudig checks row 1, the previous period.
                CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, True)
            End If
            CheckDataConsistentie(sBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdBalans.IsEnabled = False
        End If
        If grdWenv.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sWenv.ToLower & "..."
            tabWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, False)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, True)
            End If
            CheckDataConsistentie(sWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdWenv.IsEnabled = False
        End If
        If grdGrondslagen.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen, False)
            CheckDataMeervoudig(virtualPMdtGrondslagenMeervoudig, sGrondslagen, False, False)
            CheckDataConsistentie(sGrondslagen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdGrondslagen.IsEnabled = False
        End If
        If grdToelichtingBalans.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans, False)
            ' The balance notes cover one single-record table and four multi-row tables, each
            ' checked for the current period and, when included, the previous one.
            CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans, False, False)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans, False, False)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans, False, False)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans, False, False)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans, True, False)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans, True, False)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans, True, False)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans, True, False)
            End If
            CheckDataConsistentie(sToelichtingBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdToelichtingBalans.IsEnabled = False
        End If
        If grdToelichtingWenv.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower & "..."
            tabToelichtingWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv, False)
            CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, False, False)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv, True)
            End If
            CheckDataConsistentie(sToelichtingWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdToelichtingWenv.IsEnabled = False
        End If
        If grdOverigeToelichtingen.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower & "..."
            tabOverigeToelichtingen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen, False)
            CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, False, False)
            CheckDataConsistentie(sOverigeToelichtingen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdOverigeToelichtingen.IsEnabled = False
        End If
        If grdOverigeGegevens.IsEnabled Then
            frmMsgBox.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens, False)
            CheckDataConsistentie(sOverigeGegevens)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo ControleerEnd
            grdOverigeGegevens.IsEnabled = False
        End If
        ' Controle(s) op rapportage als geheel
        tabAlgemeen.Focus()
        ' Makes the next Controleren call return True without checking again. The previous-period
        ' checkbox is locked so the checked data cannot change shape.
        bGecontroleerd = True
        chkVorigePeriodeOpnemen.IsEnabled = False
' Both success and the early error jumps end here to close the progress window and reset the
' cursor.
ControleerEnd:
        PMmisc.DoEvents()
        frmMsgBox.Close()
        Mouse.OverrideCursor = Nothing
        If sTekstCheckData <> "" Then
            ' Clears the passed state so the next Controleren runs the checks again. Grids of tabs
            ' that already passed stay disabled.
            bGecontroleerd = False
            bResultaat = False
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine &
                              "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."
            Try
                ' GetTempFileName creates an empty file, which the StreamWriter then overwrites.
                ' If writing or Notepad fails, the message box below is still shown.
                Dim sTempReportFile As String = System.IO.Path.GetTempFileName
                Dim swr As New StreamWriter(sTempReportFile)
                swr.WriteLine(sTekstCheckData)
                swr.Close()
                Process.Start("notepad.exe", sTempReportFile)
            Catch ex As Exception
            End Try
            PMmisc.Information(sTekstCheckData, Me)
        End If
        Return bResultaat
    End Function

    ''' <summary>
    ''' Checks a single-record table in which row 0 holds the current year and row 1 the previous
    ''' year, across all of its columns. Nothing is checked when the table is empty, or when the
    ''' previous period is asked for but only one row exists.
    ''' </summary>
    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriode As Boolean = False)
        ' Controleer enkelvoudig datatable
        ' Huidig verslagjaar: dt.Rows(0)
        ' Vorig verslagjaar: dt.Rows(1)
        If dt.Rows.Count = 0 Then Exit Sub
        If bBetreftVorigePeriode And dt.Rows.Count = 1 Then Exit Sub ' bBetreftVorigePeriode is alleen echt waar als deze datatable gegevens van een vorig verslagjaar bevat, dit is alleen als bVorigePeriodeOpnemen = True
        Dim DataRij As DataRow = Nothing
        If bBetreftVorigePeriode Then
            DataRij = dt.Rows(1)
        Else
            DataRij = dt.Rows(0)
        End If
        Dim iStartIndex As Integer = 0
        Dim iEindIndex As Integer = dt.Columns.Count - 1
        CheckDataRow(dt, DataRij, iStartIndex, iEindIndex, sOnderdeel, False)
    End Sub

    ''' <summary>
    ''' Checks each row of a multi-row table for the chosen period. In the other-notes and
    ''' balance-notes multi-row tables, a row is skipped when CheckRechtsvormEnConsolidatieTuple
    ''' rejects its ID. A row is checked only when HaalAfwijkendeStartEnEindIndex returns True for
    ''' its ID, over the iStartIndex to iEindIndex range as they stand after that call.
    ''' </summary>
    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriode As Boolean = False, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        ' Controleer meervoudig datatable
        If dt.Rows.Count = 0 Then Exit Sub
        Dim rijen() As DataRow
        rijen = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        For Each DataRij As DataRow In rijen
            Dim sID = DataRij.Item("ID").ToString
            If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                If CheckRechtsvormEnConsolidatieTuple(sID) = False Then Continue For
            End If
            ' Bepaal iStartIndex + iEindIndex
            Dim iStartIndex As Integer = 0
            Dim iEindIndex As Integer = 0
            If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) = True Then
                CheckDataRow(dt, DataRij, iStartIndex, iEindIndex, sOnderdeel, bBetreftVorigePeriodeMaarInHuidige)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks the columns from iStartIndex to iEindIndex inclusive and skips DateTime columns.
    ''' String values are trimmed in the row itself. Empty values, and values equal to the column's
    ''' default, are not checked. The remaining columns pass through code filters before their value
    ''' is tested against the element's data type.
    ''' </summary>
    Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        ' Doorloop alle kolommen (velden)
        For i As Integer = iStartIndex To iEindIndex
            If Not dt.Columns.Item(i).DataType Is GetType(System.DateTime) Then
                If dt.Columns.Item(i).DataType Is GetType(System.String) Then dRow.Item(i) = dRow.Item(i).ToString.Trim
                ' Bepaal huidige waarde
                Dim sWaarde = dRow.Item(i).ToString
                If sWaarde <> "" Then
                    ' Verkrijg DefaultValue
                    Dim sDefaultValue As String = $"{dt.Columns.Item(i).DefaultValue}"
                    ' Only columns whose default text is "0,00" get numeric normalisation, so a
                    ' zero typed as "0" or "0.00" becomes "0,00". Example: "0" parses as 0,
                    ' formats as "0,00", equals the default and is skipped.
                    If sDefaultValue = "0,00" And IsNumeric(sWaarde) Then
                        ' nagaan of sWaarde 0 is ingevuld in het formaat 0.00
                        Dim dWaarde As Double = 0
                        Dim formatProvider = CultureInfo.GetCultureInfo("nl-NL")
                        ' Format uses the current culture, and the Replace forces a comma, so
                        ' "1.5" becomes "1,5", parses as 1.5 and is stored as "1,50". Dots are
                        ' replaced only when there is no comma, so "1.234,56" is stored as
                        ' "1234,56". A value that nl-NL cannot parse is kept as it is.
                        If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",")), NumberStyles.Any, formatProvider, dWaarde) Then
                            sWaarde = Replace(Format(dWaarde, "0.00"), ".", ",")
                            dRow.Item(i) = sWaarde
                        End If
                    End If
                    ' A value equal to the column default counts as not filled in and is not
                    ' checked.
                    If sWaarde <> sDefaultValue Then
                        Dim sCode As String = dt.Columns.Item(i).ColumnName
                        ' Columns of the result-notes multi-row table must also pass
                        ' CheckToelichtingWenvMeervoudigCode. For every other table, OrElse skips
                        ' that call.
                        If dt.TableName <> virtualPMdtToelichtingWenvMeervoudig.TableName OrElse CheckToelichtingWenvMeervoudigCode(sCode, bBetreftVorigePeriodeMaarInHuidige) Then
                            ' Verwijder "VorigePeriode" uit code
                            sCode = sCode.Replace("VorigePeriode", "")
                            ' Check code op rechtsvorm, consolidatie en commercie/fiscaal
                            If CheckRechtsvormEnConsolidatieEnCommFiscCode(sCode) = True Then
                                ' Check code op adres
                                If dt.TableName = virtualPMdtAlgemeen.TableName Then
                                    ' The address and the adopted or deviating period filters
                                    ' apply only to the general table. A rejected code skips the
                                    ' column through Continue For.
                                    If CheckAdresCode(sCode) = False Then Continue For
                                    ' Check code op vastgesteld en afwijkende periode
                                    If CheckVastgesteldEnAfwijkendePeriodeCode(sCode) = False Then Continue For
                                ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                                    ' Check code op toelichting balans meervoudig
                                    If CheckToelichtingBalansMeervoudigCode(sCode) = False Then Continue For
                                End If
                                ' Haal sDataType op
                                Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sCode)
                                ' An element without a known data type is not checked.
                                If sDataType <> "" Then
                                    ' Check waarde op SBR vastgestelde specificaties
                                    If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
                                        Dim sOmschrijvingSBR As String = PMfuncties.HaalOmschrijvingVanElement(sCode) ' Neem evt. om naar omschrijvingSBR
                                        ' The tab name is added once, before that tab's first
                                        ' error.
                                        If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
                                        ' Each error line reads "description | value | type". The
                                        ' element code is used when no description is found.
                                        sTekstCheckData &= Environment.NewLine & IIf(sOmschrijvingSBR <> "", sOmschrijvingSBR, sCode) & " | " & sWaarde & " | " & sDataType  ' Neem evt. om naar omschrijvingSBR
                                        iTellerCheckData += 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

End Class
End Namespace
