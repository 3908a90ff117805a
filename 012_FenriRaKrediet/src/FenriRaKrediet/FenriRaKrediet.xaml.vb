' Backs a tabbed report window: a context menu adds and removes rows in multi-row lists, every
' still-enabled tab's DataTables are validated before sending, and the report is handed to an
' external program that builds and sends an XBRL filing. The check and send buttons both go
' through Controleren. It copies form input into the DataTables and runs
' CheckDataDataTablesVoorExport, which walks the tabs in a fixed order. For each tab,
' CheckDataEnkelvoudig or CheckDataMeervoudig passes rows to CheckDataRow, which adds any problems
' to the shared text sTekstCheckData. A tab that passes is disabled, and once all tabs pass,
' bGecontroleerd makes later checks return at once. After the external program exits, no log file
' beside the export means success, and the report is then marked as sent in the database.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Database handle used only at the end of a successful send, to mark the active report as sent
    ''' in tblXbrlRapportage.
    ''' </summary>
    Private PMdb As DataBase


    ''' <summary>
    ''' The list view and its backing table that the context-menu handlers act on; both must already
    ''' point at the list in use before any menu handler runs, because the handlers use them
    ''' directly.
    ''' </summary>
    Private currentListView As ListView
    Private currentDataTable As DataTable

    ''' <summary>
    ''' In CheckDataDataTablesVoorExport the grids' IsEnabled means "not yet validated": a grid that
    ''' passes is disabled and skipped on the next run, and the checkbox is locked once every tab
    ''' has passed.
    ''' </summary>
    Friend WithEvents tabAlgemeen As TabItem
    Friend WithEvents grdAlgemeen As Grid
    Friend WithEvents chkVorigePeriodeOpnemen As CheckBox
    Friend WithEvents tabWenv As TabItem
    Friend WithEvents tabToelichtingWenv As TabItem
    Friend WithEvents grdToelichtingWenv As Grid

    ''' <summary>
    ''' Enables the second item (index 1) of the lvwContextMenu resource only when the list has a
    ''' selected row with a non-empty GUID; an empty list, no selection or a failing lookup leaves
    ''' it disabled.
    ''' </summary>
    Private Sub ContextMenuOpen()
        ' Afhankelijk of er iets geselecteerd is of niet, alle of enkele menu-opties actief/inactief maken
        Dim ctxMenu As ContextMenu = FindResource("lvwContextMenu")
        If currentListView.Items.Count = 0 Then
            CType(ctxMenu.Items(1), MenuItem).IsEnabled = False
        Else
            Dim m As MenuItem = CType(ctxMenu.Items(1), MenuItem)
            Dim sGuid As String = ""
            Try
                ' Any exception from the row lookup, such as when nothing is selected, is
                ' swallowed and leaves sGuid empty, which disables the item below.
                sGuid = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
            Catch ex As System.Exception
            End Try
            If sGuid <> "" Then
                m.IsEnabled = True
            Else
                m.IsEnabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a row keyed by a fresh GUID and stamped with the shared currentID and bVorigePeriode,
    ''' then selects it and scrolls to it. The GUID is what the selection and deletion code later
    ''' use to find the row again.
    ''' </summary>
    Private Sub mnuToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Dim dRow As DataRow = currentDataTable.NewRow
        Dim sGuid As String = Guid.NewGuid.ToString
        dRow.Item("ID") = currentID
        dRow.Item("GUID") = sGuid
        dRow.Item("IsVorigePeriode") = bVorigePeriode
        currentDataTable.Rows.Add(dRow)
        ' If the new row cannot be selected, SelectedIndex is -1 and Items(-1) throws; that is
        ' ignored, and the row stays added but unselected.
        Try
            PMmisc.SelectDataRowInListView(currentListView, "GUID", sGuid)
            currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes every row whose GUID equals the selected row's GUID. DataRow.Delete drops rows that
    ''' are still in the Added state outright and only marks other rows as Deleted until changes are
    ''' accepted.
    ''' </summary>
    Private Sub mnuVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim m As MenuItem = sender
        Try
            Dim sGuid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")
            If sGuid <> "" Then
                ' The GUID is placed between single quotes in the DataTable filter expression, for
                ' example "GUID='...'", and each match is deleted.
                Dim dRows As DataRow() = currentDataTable.Select("GUID='" & sGuid & "'")
                For Each dRow As DataRow In dRows
                    dRow.Delete()
                Next
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until a report is active, meaning iActieveRapportage is non-zero. The success
    ''' message appears only on a pass; on a failure Controleren has already shown its own message.
    ''' </summary>
    Private Sub cmdControleren_Click(sender As Object, e As RoutedEventArgs)
        If iActieveRapportage = 0 Then Exit Sub
        If Controleren() Then
            PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine & "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)
        End If
    End Sub

    ''' <summary>
    ''' Once a run has passed, bGecontroleerd makes this return True at once, without saving or
    ''' checking again. Otherwise it runs the previous-period prerequisites, saves the form, and
    ''' then validates.
    ''' </summary>
    Private Function Controleren() As Boolean
        ' Voordat het verzenden van een rapportage plaatsvindt wordt eerst de rapportage gecontroleerd
        If bGecontroleerd Then Return True

        ' Controleer of gegevens van de vorige periode zijn ingevuld (vergelijkende cijfers)
        If bVorigePeriodeOpnemen Then
            ' Controleer of balansgegevens van vorige periode zijn ingevuld
            If virtualPMdtBalans.Rows.Count < 2 Then
                ' Single-row tables keep the current period in row 0 and the previous period in
                ' row 1 (see CheckDataEnkelvoudig), so a balance table with fewer than two rows
                ' has no previous-period figures.
                PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt.", Me)
                ' Focusing the balance tab takes the user to the section that must be completed
                ' before the check can go on.
                tabBalans.Focus()
                Return False
            End If

            ' Als men tussentijds een keuze heeft gewijzigd dan moet men eerst naar de vorige periode gaan anders kan er geen goede rapportage per peildatum worden samengesteld.
            If bKeuzesGewijzigdMaarVorigePeriodeNogNiet Then
                PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm, het type jaarrekening of het type grondslag gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine & "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Return False
            End If
        End If

        ' The checks read only the DataTables, so the form's values must be written into them
        ' first; CheckDataRow also writes trimmed and normalized values back into those rows.
        OpslaanDataVanFormulierInDataTables()
        If Not CheckDataDataTablesVoorExport() Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Runs in this order: validate, save the report XML, locate the external program, build the
    ''' export XML, compose the arguments, run the program and wait for it, then inspect its log to
    ''' decide between success and failure.
    ''' </summary>
    Private Sub cmdVerzenden_Click(sender As Object, e As RoutedEventArgs)
        ' De functie 'CheckDataDataTablesVoorExport' checkt of de invoervelden voldoen aan de gestelde conditie.
        If iActieveRapportage = 0 Then Exit Sub
        If Controleren() = False Then Exit Sub
        OpslaanDataXML(iActieveRapportage)

        ' Bepaal padnaam van dit project en genereer vervolgens padnaam van het programma van SBR-Manager
        Dim sPadnaamProject As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        ' The external program is expected in the same folder as the running assembly; the path is
        ' joined with a backslash.
        Dim sVolledigPadProgrammaSBRManager As String = sPadnaamProject & "\" & sBestandsnaamSBRManager

        ' Controleren of programma van SBR-Manager is gevonden
        If File.Exists(sVolledigPadProgrammaSBRManager) = False Then
            PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sPadnaamProject & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via PM-UpdateManager.", Me)
            Exit Sub
        End If

        ' Controleren of xml-bestanden zijn aangemaakt
        If MaakExportXml() = False Then
            PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If

        ' Bepaal de waarden van de argumenten voor de SBR-Manager
        Dim sArgument1_metadata As String = XbrlKlantDataGenerate()
        Dim sArgument2_instance As String = ""
        ' Picks the instance schema. Any legal form other than the two named kinds uses
        ' sInstanceXSD_N. For those two, the report type and the basis choose one of four
        ' variants: for example, "Besloten vennootschap" with "Enkelvoudig" and "Fiscaal" gives
        ' sInstanceXSD_R_F, and a non-single report with a non-fiscal basis gives
        ' sInstanceXSD_R_C_CNS.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            sArgument2_instance = sInstanceXSD_N
        Else
            If sActieveJaarrekeningType <> "Enkelvoudig" Then
                If sActieveGrondslagType = "Fiscaal" Then
                    sArgument2_instance = sInstanceXSD_R_F_CNS
                Else
                    sArgument2_instance = sInstanceXSD_R_C_CNS
                End If
            Else
                If sActieveGrondslagType = "Fiscaal" Then
                    sArgument2_instance = sInstanceXSD_R_F
                Else
                    sArgument2_instance = sInstanceXSD_R_C
                End If
            End If
        End If

        ' Creëer objecten om Xbrl-bestand vanuit SBR-Manager op te kunnen starten
        Dim pr As New Process
        pr.StartInfo.FileName = sVolledigPadProgrammaSBRManager
        ' volledig XBRL
        pr.StartInfo.Arguments = "-m " & ZetChr34("") & " -t " & ZetChr34(sArgument2_instance) & " -p " & ZetChr34(sArgument1_metadata) & " -x " & ZetChr34(sVolledigPadExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)
        Mouse.OverrideCursor = Cursors.Wait
        Try
            pr.Start()
            ' Blocks the UI thread until the filing tool exits. The wait cursor is set just before and
            ' cleared after the Try block below, even when it throws.
            pr.WaitForExit() ' Wachten totdat programma is afgesloten
        Catch Exc As Exception
            Mouse.OverrideCursor = Nothing
            PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gestart." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End Try
        ' An empty message at the end means the send succeeded, or that nothing needs reporting.
        Dim sFoutmelding As String = ""
        Try
            ' The export XML is deleted once the program has exited. The log path replaces the
            ' last three characters of the export path, so "C:\data\rapport.xml" becomes
            ' "C:\data\rapport.log".
            File.Delete(sVolledigPadExportXML)
            Dim sVolledigPadExportLOG As String = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "log"
            ' A log file beside the export is taken as a failed send. Only when no log exists is
            ' the report recorded as sent.
            If File.Exists(sVolledigPadExportLOG) Then
                Dim pp As Process = New Process
                pp.StartInfo = New ProcessStartInfo("notepad.exe", sVolledigPadExportLOG)
                Try
                    pp.Start()
                    sFoutmelding = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                    ' If Notepad does not start, the message names the log file instead. Either way
                    ' the report stays unsent.
                    Exit Try
                Catch Exc As Exception
                    sFoutmelding = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding staat in '" & sVolledigPadExportLOG & "'." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                    Exit Try
                End Try
            Else
                ' Updates the row of tblXbrlRapportage whose RapportID is the active report,
                ' setting Verzonden to True, VerzondenDoor to the current person and VerzendDatum
                ' to the current date and time.
                Dim hshVeld As New Hashtable
                Dim hshCriterium As New Hashtable
                hshCriterium.Add("RapportID", iActieveRapportage)
                hshVeld.Add("Verzonden", True)
                hshVeld.Add("VerzondenDoor", Application.PersoonID)
                hshVeld.Add("VerzendDatum", Now)
                PMdb.UpdateRecords("tblXbrlRapportage", hshVeld, hshCriterium)

                ' The flag is set before the two follow-up calls, so they see the report as sent.
                bVerzonden = True
                ZichtbaarheidRapportageVerzenden()
                CheckStatus500()
            End If
        Catch Exc As Exception
            ' Any exception while deleting files, opening the log or updating the database becomes
            ' the message shown below; the cursor is still reset on this path.
            sFoutmelding = "Er is een fout opgetreden bij het afronden van de verzending: " & Exc.Message & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
        End Try
        Mouse.OverrideCursor = Nothing
        If sFoutmelding <> "" Then
            PMmisc.Information(sFoutmelding, Me)
        End If
    End Sub

    ''' <summary>
    ''' Every command-line value, including the empty -m value, is passed through
    ''' clsFuncties.ArgumentMetAanhalingstekens before it is added to the argument string.
    ''' </summary>
    Private Function ZetChr34(sTekst As String) As String
        Return clsFuncties.ArgumentMetAanhalingstekens(sTekst)
    End Function

    ''' <summary>
    ''' Builds the metadata argument as a run of "Tag=Value|" pairs from row 0 of the general table.
    ''' Both tables read here must hold at least one row, otherwise Rows(0) throws. An empty or
    ''' DBNull field still writes its tag, for example "SbicodeBedrijf=|".
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String
        ' Generate needed data
        Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)
        Dim dr As DataRow = virtualPMdtAlgemeen.Rows(0)

        'Format parameter voor metagegevens klantdata bevat het patroon <Tag=Waarde>"|""<Tag=Waarde>,<Tag=Waarde>,<Tag=Waarde>"|"
        Dim strKvKBedrijf As String = dr.Item("venjbw2i_ChamberOfCommerceRegistrationNumber").ToString
        ' For example, a registration number 12345678 yields "KvKBedrijf=12345678|"; each pair
        ' ends with a pipe, including the last one.
        Dim sKvKBedrijf As String = "KvKBedrijf=" & strKvKBedrijf & "|"
        Dim strSbiBedrijf As String = dr.Item("SbiBusinessCode").ToString ' Niet verplicht
        Dim sSbiBedrijf As String = "SbicodeBedrijf=" & strSbiBedrijf & "|" ' Niet verplicht
        Dim sNaamBedrijf As String = "NaamBedrijf=" & dr.Item("venjbw2i_LegalEntityName").ToString & "|" ' Niet verplicht
        Dim sAdresBedrijf As String = "AdresBedrijf="
        Dim sHuisnummerBedrijf As String = "HuisnummerBedrijf="
        Dim sToevoegingBedrijf As String = "ToevoegingBedrijf="
        Dim sPostcodeBedrijf As String = "PostcodeBedrijf="
        Dim sPlaatsBedrijf As String = "PlaatsBedrijf="
        Dim sLandBedrijf As String = "LandBedrijf="

        ' Adres
        sAdresBedrijf = sAdresBedrijf & dr.Item("StreetNameNL").ToString & "|"
        sHuisnummerBedrijf = sHuisnummerBedrijf & dr.Item("HouseNumberNL").ToString & "|"
        sToevoegingBedrijf = sToevoegingBedrijf & dr.Item("HouseNumberAdditionNL").ToString & "|"
        sPostcodeBedrijf = sPostcodeBedrijf & dr.Item("PostalCodeNL").ToString & "|"
        sPlaatsBedrijf = sPlaatsBedrijf & dr.Item("PlaceOfResidenceNL").ToString & "|"
        sLandBedrijf = sLandBedrijf & dr.Item("CountryNameNL").ToString & "|"

        ' Aanvraagdata: verslagjaar, begindatum periode, einddatum periode en aanleverdatum 
        Dim sVerslagjaar As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"
        ' The period start, period end and delivery date are formatted with the shared sXbrlDatum
        ' pattern; the delivery date is always today's date.
        Dim sPeriodeStartDatum As String = "PeriodeStartDatum=" & Format(dr.Item("StartDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        Dim sPeriodeEindDatum As String = "PeriodeEindDatum=" & Format(dr.Item("EndDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        Dim sAanleverDatum As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"

        ' Parameters samenstellen
        Return sKvKBedrijf & sSbiBedrijf & sNaamBedrijf & sAdresBedrijf & sHuisnummerBedrijf & sToevoegingBedrijf & sPostcodeBedrijf & sPlaatsBedrijf & sLandBedrijf & sVerslagjaar & sPeriodeStartDatum & sPeriodeEindDatum & sAanleverDatum
    End Function

    ''' <summary>
    ''' Checks the tabs in a fixed order and stops at the first tab that has errors, leaving that
    ''' tab focused and the later tabs enabled and unchecked. Tabs that pass are disabled, so the
    ''' next run resumes at the failing tab. Returns True only when sTekstCheckData is still empty
    ''' at the end.
    ''' </summary>
    Private Function CheckDataDataTablesVoorExport() As Boolean
        ' Deze functie checkt of de invoervelden voldoen aan door de Belastingdienst gestelde conditie.
        ' Daarnaast checkt deze functie ook of vaste waarden in de DataTables overeenkomen met vaste waarden die vastliggen in de PM-functies. Dit wordt gedaan ter validatie.

        Dim bCorrect As Boolean = True
        ' sTekstCheckData is shared with CheckDataRow, which appends to it, so it has to start
        ' empty on every run.
        sTekstCheckData = ""

        ' The progress window is shown with a wait cursor, and DoEvents lets it draw before the
        ' long checks start; both are undone at Grens.
        Mouse.OverrideCursor = Cursors.Wait
        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Controleren van ingevoerde data..."
        frm.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        frm.Show()
        PMmisc.DoEvents()

        ' The tab is checked only while its grid is still enabled. iTellerCheckData is reset for
        ' each tab so that CheckDataRow writes the section heading once per tab.
        If grdAlgemeen.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)
            If bVorigePeriodeOpnemen Then
                ' Previous-period multi-row data for this section is kept in the profit-and-loss
                ' notes table. Rows with IsVorigePeriode=0 are checked, with the "previous but in
                ' current" flag set to True, which reaches CheckToelichtingWenvMeervoudigCode.
                CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sAlgemeen, , True)

                ' Algemeen: Rechtstreeks in DataTable Krediet
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "DividendExceptParticipatingInterestDividendVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "PrivateIntakesNaturalPersonsVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "PrivateDepositesNaturalPersonsVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesNetherlandsVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesAbroadVorigePeriode", sAlgemeen)
            End If
            CheckDataConsistentie(sAlgemeen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                ' Jumps straight to the cleanup, skipping every remaining tab.
                GoTo Grens
            Else
                grdAlgemeen.IsEnabled = False
            End If
        End If

        If grdBalans.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)
            If bVorigePeriodeOpnemen Then
                ' The previous period is row 1 of the same single-row table.
                CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, True)
            End If
            CheckDataConsistentie(sBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdBalans.IsEnabled = False
            End If
        End If

        If grdWenv.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sWenv.ToLower & "..."
            tabWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtWenv, sWenv)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, True)
            End If
            CheckDataConsistentie(sWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdWenv.IsEnabled = False
            End If
        End If

        If grdGrondslagen.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
            CheckDataConsistentie(sGrondslagen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdGrondslagen.IsEnabled = False
            End If
        End If

        If grdToelichtingBalans.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)
            ' Besides its single-row table, this section checks four multi-row tables; when
            ' previous-period figures are included, each of them is checked again for rows flagged
            ' IsVorigePeriode=1.
            CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans, True)
            End If
            CheckDataConsistentie(sToelichtingBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdToelichtingBalans.IsEnabled = False
            End If
        End If

        If grdToelichtingWenv.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower & "..."
            tabToelichtingWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv)
            CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv)
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv, True)
            End If
            CheckDataConsistentie(sToelichtingWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdToelichtingWenv.IsEnabled = False
            End If
        End If

        If grdOverigeToelichtingen.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower & "..."
            tabOverigeToelichtingen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen)
            CheckDataConsistentie(sOverigeToelichtingen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdOverigeToelichtingen.IsEnabled = False
            End If
        End If

        If grdOverigeGegevens.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)
            CheckDataConsistentie(sOverigeGegevens)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo Grens
            Else
                grdOverigeGegevens.IsEnabled = False
            End If
        End If

        ' Reached only when every enabled tab has passed. Setting bGecontroleerd lets Controleren
        ' skip later checks, and locking the checkbox keeps the choice to include previous-period
        ' figures from changing after validation.
        tabAlgemeen.Focus()
        bGecontroleerd = True
        chkVorigePeriodeOpnemen.IsEnabled = False

' Both the success path and every early failure jump end here, so the progress window and the wait
' cursor are always cleared.
Grens: PMmisc.DoEvents()

        frm.Close()
        Mouse.OverrideCursor = Nothing

        ' On failure the pass flag is cleared, and the collected lines get a header and a closing
        ' instruction. The text is written to a temp file and opened in Notepad; if that fails it
        ' is ignored, and the same text is always shown in a message.
        If sTekstCheckData <> "" Then
            bGecontroleerd = False
            bCorrect = False
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."
            Try
                ' GetTempFileName creates an empty file and returns its path; StreamWriter then
                ' overwrites it.
                Dim sTempFile = Path.GetTempFileName()
                Dim strmWriter = New StreamWriter(sTempFile)
                strmWriter.WriteLine(sTekstCheckData)
                strmWriter.Close()
                Process.Start("notepad.exe", sTempFile)
            Catch ex As System.Exception
            End Try
            PMmisc.Information(sTekstCheckData, Me)
        End If

        Return bCorrect
    End Function

    ''' <summary>
    ''' Single-row tables keep the current period in row 0 and the previous period in row 1. If the
    ''' requested row is missing, for example a one-row table asked for the previous period, nothing
    ''' is checked. Otherwise every column from 0 to the last is checked.
    ''' </summary>
    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, sOnderdeel As String, Optional bBetreftVorigePeriode As Boolean = False)
        If dt.Rows.Count = 0 OrElse (bBetreftVorigePeriode And dt.Rows.Count = 1) Then Exit Sub
        Dim dRow As DataRow = Nothing
        If bBetreftVorigePeriode Then
            dRow = dt.Rows(1)
        Else
            dRow = dt.Rows(0)
        End If

        Dim iStartIndex As Integer = 0
        Dim iEindIndex As Integer = dt.Columns.Count - 1
        CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)
    End Sub

    ''' <summary>
    ''' Checks rows whose IsVorigePeriode matches the requested period. In two specific tables a row
    ''' is kept only when CheckRechtsvormEnConsolidatieTuple accepts its ID. The checked column
    ''' range is whatever iStartIndex and iEindIndex hold after HaalAfwijkendeStartEnEindIndex, and
    ''' a row is skipped when that call returns False.
    ''' </summary>
    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, sOnderdeel As String, Optional bBetreftVorigePeriode As Boolean = False, Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        If dt.Rows.Count = 0 Then Exit Sub
        ' IIf builds the filter text "IsVorigePeriode=1" or "IsVorigePeriode=0".
        Dim dRows As DataRow() = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        For Each dRow As DataRow In dRows
            Dim sID As String = dRow.Item("ID").ToString
            If (dt.TableName <> virtualPMdtOverigeToelichtingenMeervoudig.TableName And dt.TableName <> virtualPMdtToelichtingBalansMeervoudig.TableName) OrElse CheckRechtsvormEnConsolidatieTuple(sID) Then
                Dim iStartIndex As Integer = 0
                Dim iEindIndex As Integer = 0
                If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) Then
                    CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel, bBetreftVorigePeriodeMaarInHuidige)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each column in the inclusive range: DateTime columns are skipped, strings are trimmed
    ''' and written back, and empty values are skipped. Numeric values in columns whose default
    ''' reads "0,00" are normalized and written back. Only values that differ from the column
    ''' default go on to the element filters and the data-type check.
    ''' </summary>
    Private Sub CheckDataRow(dt As DataTable, dRow As DataRow, iStartIndex As Integer, iEindIndex As Integer, sOnderdeel As String, Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        For iKolom As Integer = iStartIndex To iEindIndex
            If dt.Columns.Item(iKolom).DataType Is GetType(DateTime) Then
                Continue For

            End If
            If dt.Columns.Item(iKolom).DataType Is GetType(String) Then
                dRow.Item(iKolom) = dRow.Item(iKolom).ToString.Trim()
            End If
            Dim sValue As String = dRow.Item(iKolom).ToString
            If sValue = "" Then Continue For
            ' The column's DefaultValue is turned into text, and a DBNull default gives "". A
            ' value equal to this text counts as not filled in.
            Dim sEmptyValue As String = String.Format("{0}", dt.Columns.Item(iKolom).DefaultValue())

            ' Als value (als double/integer) gelijk is aan lege waarde met 0 decimalen (dan wel 0.00) , retourneer dan ook sValue als een lege waarde
            If sEmptyValue = "0,00" And IsNumeric(sValue) Then
                ' Even een correctie: xbrl gebruikt [.] als decimaal. Het bestand moet dus ook nog gecontroleerd worden op xml-conformiteit.
                Dim dOutputNumeric As Double = 0
                Dim ciNL As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
                ' A value without a comma has its dots turned into commas before it is parsed with
                ' nl-NL. For example, "1234.5" becomes "1234,5", which parses to 1234.5 and is
                ' stored as "1234,50". A value such as "1.234,5" keeps its dot as a group
                ' separator, and "0" becomes "0,00", which equals the default and so is not
                ' checked.
                If Double.TryParse(If(sValue.Contains(","), sValue, Replace(sValue, ".", ",")), NumberStyles.Any, ciNL, dOutputNumeric) Then
                    ' Output van de conversie moet in NL-taalinstelling staan
                    sValue = Replace(Format(dOutputNumeric, "0.00"), ".", ",")
                    dRow.Item(iKolom) = sValue
                End If
            End If
            If sValue <> sEmptyValue Then
                Dim sNaam As String = dt.Columns.Item(iKolom).ColumnName
                ' Rows of the profit-and-loss notes multi-row table go on only for column names
                ' that CheckToelichtingWenvMeervoudigCode accepts, given the "previous but in
                ' current" flag.
                If dt.TableName <> virtualPMdtToelichtingWenvMeervoudig.TableName OrElse CheckToelichtingWenvMeervoudigCode(sNaam, bBetreftVorigePeriodeMaarInHuidige) Then
                    ' The period suffix is stripped so that lookups use the base element name; for
                    ' example, "AverageNumberEmployeesVorigePeriode" becomes
                    ' "AverageNumberEmployees".
                    sNaam = sNaam.Replace("VorigePeriode", "")
                    ' Further filters, where any False skips the column: legal form and
                    ' consolidation for all tables, address and period codes for the general
                    ' table, and a code filter for the balance notes multi-row table.
                    If CheckRechtsvormEnConsolidatieEnCommFiscCode(sNaam) Then
                        If dt.TableName = virtualPMdtAlgemeen.TableName Then
                            If Not CheckAdresCode(sNaam) Then Continue For
                            If Not CheckVastgesteldEnAfwijkendePeriodeCode(sNaam) Then Continue For
                        ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                            If Not CheckToelichtingBalansMeervoudigCode(sNaam) Then Continue For
                        End If
                        ' An element with no known data type is not validated at all.
                        Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sNaam)
                        If sDataType <> "" Then
                            If Not CheckWaardeObvDataType(sValue, sDataType, False) Then
                                Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sNaam)
                                ' The section name is written once, before its first error line.
                                ' Each error line reads "description (or column name) | value |
                                ' data type".
                                If iTellerCheckData = 0 Then
                                    sTekstCheckData &= Environment.NewLine & sOnderdeel
                                End If
                                sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sNaam) & " | " & sValue & " | " & sDataType
                                iTellerCheckData += 1
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
End Namespace
