' Code-behind for a WPF window that lets the user edit, check and send an XBRL report. The grids
' and context menu add and delete GUID-keyed rows in whichever list view and DataTable are
' current. Checking first saves the form into the DataTables. It then validates each still-enabled
' tab section in a fixed order, and locks every section that passes. Sending requires a passed
' check, then builds the export XML and a pipe-delimited company string. It starts an external
' program next to the assembly, waits for it to exit and treats a log file beside the export as
' failure. On success it records the sent status in tblXbrlRapportage.
Imports System.IO
Imports System.ComponentModel
Imports System.Reflection
Imports System.Xml
Imports BRANODEX.CompositeControls
Imports System.Xml.Schema
Imports System.Globalization
Imports System.ServiceModel
Imports PM.InternalServices
Imports System.Threading.Thread
Imports System.Security.Permissions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2

    Inherits System.Windows.Window
    Implements INotifyPropertyChanged
    Implements Markup.IComponentConnector
    Implements Markup.IStyleConnector

#Region "DataTables"

#End Region


#Region "ContextMenu"

    Private Sub ContextMenuOpen()

        ' The context menu is the shared "lvwContextMenu" resource, so its item at index 1 is the
        ' same delete entry for every list view that uses it.
        Dim ctxMenu As ContextMenu = DirectCast(FindResource("lvwContextMenu"), ContextMenu)

        ' An empty list view has nothing to delete, so the delete entry is disabled before any row
        ' lookup is attempted.
        If Me.currentListView.Items.Count = 0 Then

            'Bewerking - gehele Gridview
            DirectCast(ctxMenu.Items(1), MenuItem).IsEnabled = False

        Else

            Dim mnuVerwijderen As MenuItem = DirectCast(ctxMenu.Items(1), MenuItem)
            Dim strGUID As String = ""

            ' Any failure while reading the selected row leaves strGUID empty, which disables
            ' deletion below instead of raising an error.
            Try
                strGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.currentListView), "GUID").ToString
            Catch ex As Exception
            End Try

            ' Deletion is enabled only when a selected row carries a non-empty GUID; no selection
            ' and a row without a GUID both disable it.
            If strGUID <> "" Then
                mnuVerwijderen.IsEnabled = True
            Else
                mnuVerwijderen.IsEnabled = False
            End If
        End If

    End Sub

#Region "Datagrid toevoegen"

    Private Sub mnuToevoegen_Click(sender As Object, e As RoutedEventArgs)

        ' The new row inherits the current parent ID and the window-level previous-period flag.
        ' CheckDataMeervoudig later filters rows on that IsVorigePeriode value.
        Dim dRow As DataRow = Me.currentDataTable.NewRow()
        ' A fresh GUID is the key that delete and reselection use to find this exact row, because
        ' several rows can share the same ID.
        Dim sID As String = System.Guid.NewGuid.ToString
        dRow.Item("ID") = Me.currentID
        dRow.Item("GUID") = sID
        dRow.Item("IsVorigePeriode") = bVorigePeriode
        Me.currentDataTable.Rows.Add(dRow)

        Try
            ' The new row is found again by its GUID so it can be selected and scrolled into view.
            ' If it is not shown, SelectedIndex stays -1, Items(-1) throws and the catch quietly
            ' skips the scroll.
            PMmisc.SelectDataRowInListView(Me.currentListView, "GUID", sID)
            Me.currentListView.ScrollIntoView(Me.currentListView.Items(Me.currentListView.SelectedIndex))
        Catch ex As Exception
            Exit Try
        End Try

    End Sub

#End Region

#Region "Datagrid verwijderen"

    Private Sub mnuVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        Dim mnuItem As MenuItem = DirectCast(sender, MenuItem)

        Try
            ' The GUID of the selected row decides which rows go; an empty GUID deletes nothing.
            Dim strGuid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.currentListView), "GUID")

            If strGuid <> "" Then
                'alle rijen voldoen aan strGuid 

                Dim strFilter = "GUID='" & strGuid & "'"
                ' Every row with that GUID is selected, not just the visible one, so duplicates
                ' sharing a GUID are removed together.
                Dim rowsGuid As DataRow() = (Me.currentDataTable).Select(strFilter)

                'Delete alle rijen die aan de voorwaarden voldoen
                For i As Integer = 0 To rowsGuid.Length - 1
                    ' DataRow.Delete marks existing rows as Deleted for a later save, but rows
                    ' added since the last AcceptChanges are removed from the table at once.
                    rowsGuid(i).Delete()
                Next
            End If
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

#End Region

#End Region


#Region "Controleren / Verzenden"


    Private Sub cmdControleren_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        ' Zero in iActieveRapportage means no report is active, so there is nothing to check.
        If iActieveRapportage = 0 Then Exit Sub

        If Controleren() Then PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine & "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)

    End Sub

    Private Function Controleren() As Boolean
        ' Once a full check has passed, bGecontroleerd short-circuits later calls, so sending does
        ' not re-run validation unless something resets the flag.
        If bGecontroleerd Then
            Controleren = True
            Exit Function
        End If

        If bVorigePeriodeOpnemen Then
            ' Row 0 of a single-row table holds the current period and row 1 the previous one (see
            ' CheckDataEnkelvoudig). Fewer than two balance rows therefore means no
            ' previous-period balance data exists yet.
            If virtualPMdtBalans.Rows.Count < 2 Then
                PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & Me.sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Controleren = False
                Exit Function
            End If

            ' This flag blocks checking until the user has visited the previous period after
            ' changing legal form, report type or basis.
            If bKeuzesGewijzigdMaarVorigePeriodeNogNiet Then
                PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm, het type jaarrekening of het type grondslag gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine & "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Controleren = False
                Exit Function
            End If
        End If

        'Opslaan gegevens van formulier in datatables
        Call OpslaanDataVanFormulierInDataTables()

        ' Validation runs only after the form values are copied into the DataTables, so it sees
        ' what is on screen rather than older table contents.
        If CheckDataDataTablesVoorExport() = False Then
            Controleren = False
        Else
            Controleren = True
        End If
    End Function


    Private Sub cmdVerzenden_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Sending repeats the same guards as checking; Controleren returns at once if the report
        ' already passed.
        If iActieveRapportage = 0 Then Exit Sub
        If Controleren() = False Then Exit Sub


        ' Report data is saved as XML before the external program is looked for, so it is stored
        ' even when sending stops at the next step.
        OpslaanDataXML(Me.iActieveRapportage)

        ' The external program must sit in the same folder as the running assembly; no other
        ' location is searched.
        Dim sPad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim sVolledigPad As String = sPad & "\" & Me.sBestandsnaamSBRManager
        If System.IO.File.Exists(sVolledigPad) = False Then
            PMmisc.Information("Het programma " & Me.sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sPad & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via PM-UpdateManager.", Me)
            Exit Sub
        End If

        ' The export XML at sVolledigPadExportXML must exist before the external program is
        ' started, because its path is passed with -x.
        If MaakExportXml() = False Then
            PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If

        ' The company string is built from the Algemeen table and passed with -p.
        Dim strXbrldata As String = XbrlKlantDataGenerate()

        Dim sTypeInstanceXSD As String = ""

        ' The instance schema is chosen from three choices. Any legal form other than the two
        ' named company forms gets sInstanceXSD_N. For those two, a non-"Enkelvoudig" report uses
        ' a consolidated schema and "Fiscaal" picks the fiscal variant. For example, "Besloten
        ' vennootschap" + "Enkelvoudig" + "Fiscaal" gives sInstanceXSD_R_F.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            sTypeInstanceXSD = sInstanceXSD_N
        Else
            If sActieveJaarrekeningType <> "Enkelvoudig" Then
                If sActieveGrondslagType = "Fiscaal" Then
                    sTypeInstanceXSD = sInstanceXSD_R_F_CNS
                Else
                    sTypeInstanceXSD = sInstanceXSD_R_C_CNS
                End If
            Else
                If sActieveGrondslagType = "Fiscaal" Then
                    sTypeInstanceXSD = sInstanceXSD_R_F
                Else
                    sTypeInstanceXSD = sInstanceXSD_R_C
                End If
            End If
        End If

        ' The program is started directly from its full path, and each argument value is quoted
        ' through ZetChr34.
        Dim prcSBRManager As New Process()
        prcSBRManager.StartInfo.FileName = sVolledigPad

        ' xxMode: -m
        ' xxTToegewezenSchemas: -t 
        ' xxPPath: -p
        ' xxXPath to XBRL instance: -x
        ' xxType berichtensoort: -b
        prcSBRManager.StartInfo.Arguments = "-m " & ZetChr34("") & " -t " & ZetChr34(sTypeInstanceXSD) & " -p " & ZetChr34(strXbrldata) & " -x " & ZetChr34(sVolledigPadExportXML) & " -b " & ZetChr34(Me.sBerichtsoortSBRManager)

        ' WaitForExit below blocks the UI thread until the external program closes, so a wait
        ' cursor is shown for that whole time.
        Mouse.OverrideCursor = Cursors.Wait

        Try
            prcSBRManager.Start()
            prcSBRManager.WaitForExit()
        Catch ex As Exception
            ' If the process cannot start, the cursor is reset here, because this early exit skips
            ' the reset at the end.
            Mouse.OverrideCursor = Nothing
            PMmisc.Information("Het programma " & Me.sBestandsnaamSBRManager & " kan niet worden gestart." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End Try

        Dim sTekstInfo As String = ""
        Try
            ' The export XML is deleted after the run. If this delete throws, the log check and
            ' status update below are skipped as well.
            File.Delete(sVolledigPadExportXML)

            'Verwijderen van xbrl-bestand blijkt in werkelijkheid niet te werken... xbrl-bestand wordt wellicht herschreven in xml-bestand??
            Dim sVolledigPadExportXBRL = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "xbrl"


            ' The log path swaps the last three characters of the export path, so "rapport.xml"
            ' becomes "rapport.log". This relies on the export path ending in a three-letter
            ' extension.
            Dim sVolledigPadExportLOG As String = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "log"
            ' A log file next to the export is the only failure signal. When it exists the report
            ' is not marked as sent, and notepad shows the log. If notepad cannot start, a
            ' message still says that sending failed.
            If File.Exists(sVolledigPadExportLOG) Then
                Dim process2 As New Process()
                process2.StartInfo = New ProcessStartInfo("notepad.exe", sVolledigPadExportLOG)
                Try
                    process2.Start()
                    sTekstInfo = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                Catch ex As Exception
                    sTekstInfo = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding staat in '" & sVolledigPadExportLOG & "'." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                End Try
            Else
                ' The sent status is written only to the tblXbrlRapportage record whose RapportID
                ' matches the active report, together with who sent it and when.
                Dim htWaarden As New Hashtable
                Dim htFilter As New Hashtable
                htFilter.Add("RapportID", iActieveRapportage)
                htWaarden.Add("Verzonden", True)
                htWaarden.Add("VerzondenDoor", Application.PersoonID)
                htWaarden.Add("VerzendDatum", Now)
                Try
                    _database.UpdateRecords("tblXbrlRapportage", htWaarden, htFilter)
                Catch ex As Exception
                    sTekstInfo = "De gegevens zijn verzonden, maar de verzendstatus van de rapportage kon niet worden opgeslagen." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                End Try

                ' The window is marked as sent and refreshed even when the database update failed.
                ' In that case the user is only told the status was not stored.
                bVerzonden = True
                ZichtbaarheidRapportageVerzenden()
                CheckStatus500()

            End If
        Catch ex As Exception
            ' Any other exception here is swallowed, but the wait cursor is still reset below.
            Exit Try
        End Try

        Mouse.OverrideCursor = Nothing

        ' A message appears only on failure or a partial failure. A fully successful send shows no
        ' message here.
        If sTekstInfo <> "" Then PMmisc.Information(sTekstInfo, Me)

    End Sub

    ''' <summary>
    ''' Every value placed on the external program's command line goes through this helper,
    ''' including the empty -m value.
    ''' </summary>
    Private Function ZetChr34(ByVal sTekst As String) As String
        ' The result comes from clsFuncties.ArgumentMetAanhalingstekens, so any change to argument
        ' quoting belongs there.
        ZetChr34 = clsFuncties.ArgumentMetAanhalingstekens(sTekst)

    End Function

    Private Function XbrlKlantDataGenerate() As String
        'overgenomen uit clsKredieten
        Dim rowKrediet As DataRow = Me.virtualPMdtKrediet.Rows(0)
        ' The company data comes from row 0 of the Algemeen table only, so that table must hold at
        ' least one row or this throws.
        Dim rowAlgemeen As DataRow = Me.virtualPMdtAlgemeen.Rows(0)

        'string BedrijfData(Auto Generate)
        Dim strBedrijf As String = ""
        Dim strBedrijfKvKnummer As String = rowAlgemeen("venjbw2i_ChamberOfCommerceRegistrationNumber").ToString
        ' Each field is written as "Key=value|", so every pair, including the last, ends with a
        ' pipe. An example is "KvKBedrijf=…|SbicodeBedrijf=…|".
        Dim strBedrijfKvK = "KvKBedrijf=" & strBedrijfKvKnummer & "|"

        Dim strSbiCode = rowAlgemeen("SbiBusinessCode").ToString
        Dim strBedrijfSbiCode = "SbicodeBedrijf=" & strSbiCode & "|"

        Dim strBedrijfNaam = "NaamBedrijf=" & rowAlgemeen("venjbw2i_LegalEntityName").ToString & "|"
        Dim strBedrijfAdres = "AdresBedrijf="
        Dim strBedrijfHuisnummer = "HuisnummerBedrijf="
        Dim strBedrijfToevoeging = "ToevoegingBedrijf="
        Dim strBedrijfPostcode = "PostcodeBedrijf="
        Dim strBedrijfPlaats = "PlaatsBedrijf="
        Dim strBedrijfLand = "LandBedrijf="

        ' Empty database values turn into empty strings through ToString, so the key is still
        ' written, as in "ToevoegingBedrijf=|".
        strBedrijfAdres = strBedrijfAdres & rowAlgemeen("StreetNameNL").ToString & "|"
        strBedrijfHuisnummer = strBedrijfHuisnummer & rowAlgemeen("HouseNumberNL").ToString & "|"
        strBedrijfToevoeging = strBedrijfToevoeging & rowAlgemeen("HouseNumberAdditionNL").ToString & "|"
        strBedrijfPostcode = strBedrijfPostcode & rowAlgemeen("PostalCodeNL").ToString & "|"
        strBedrijfPlaats = strBedrijfPlaats & rowAlgemeen("PlaceOfResidenceNL").ToString & "|"
        strBedrijfLand = strBedrijfLand & rowAlgemeen("CountryNameNL").ToString & "|"
        Dim strRapportageJaar As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"

        ' The period dates are formatted with sXbrlDatum, the same pattern used for the delivery
        ' date below.
        Dim strBedrijfPeriodeStartDatum = "PeriodeStartDatum=" & Format(rowAlgemeen("StartDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        Dim strBedrijfPeriodeEindDatum = "PeriodeEindDatum=" & Format(rowAlgemeen("EndDateForFinancialPeriod"), sXbrlDatum).ToString & "|"

        ' The delivery date is always today's date at the moment of sending, not a stored value.
        Dim strAanleverDatum = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"

        ' The order of the pairs is fixed by this concatenation. Any reader of the -p argument
        ' sees the fields in exactly this sequence.
        strBedrijf = strBedrijfKvK & strBedrijfSbiCode & strBedrijfNaam & strBedrijfAdres & strBedrijfHuisnummer & strBedrijfToevoeging & strBedrijfPostcode & strBedrijfPlaats & strBedrijfLand & strRapportageJaar & strBedrijfPeriodeStartDatum & strBedrijfPeriodeEindDatum & strAanleverDatum

        Return strBedrijf
    End Function

#End Region


#Region "Check data"
    'overgenomen uit PageXbrlRapportageRegnv

    Private Function CheckDataDataTablesVoorExport() As Boolean

        ' sTekstCheckData collects every error text for this run. It is cleared here so messages
        ' from an earlier run do not carry over.
        Dim bReturn As Boolean = True
        sTekstCheckData = ""

        Mouse.OverrideCursor = Cursors.Wait

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Controleren van ingevoerde data..."
        frmMsg.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."

        ' The progress window is shown without blocking, and DoEvents lets it repaint while the
        ' checks run on the UI thread.
        frmMsg.Show()
        PMmisc.DoEvents()

        ' Only sections whose grid is still enabled are checked. A passing section disables its
        ' grid, so later runs skip it and its data stays locked.
        If grdAlgemeen.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sAlgemeen.ToLower & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            ' The per-section error counter is reset, so CheckDataRow writes the section heading
            ' once before that section's first error.
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtAlgemeen, Me.sAlgemeen)
            If bVorigePeriodeOpnemen Then
                ' Current-period rows of the Wenv multi-row table are checked here with the
                ' "previous period but in current" flag. That flag makes CheckDataRow call
                ' CheckToelichtingWenvMeervoudigCode with True.
                Me.CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, Me.sAlgemeen, False, True)
                ' These previous-period fields live in row 0 of the Krediet table and are checked
                ' one by one instead of through a full-row pass.
                [CheckIndividueelDataElement](virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "DividendExceptParticipatingInterestDividendVorigePeriode", sAlgemeen)
                [CheckIndividueelDataElement](virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "PrivateIntakesNaturalPersonsVorigePeriode", sAlgemeen)
                [CheckIndividueelDataElement](virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "PrivateDepositesNaturalPersonsVorigePeriode", sAlgemeen)
                [CheckIndividueelDataElement](virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesVorigePeriode", sAlgemeen)
                [CheckIndividueelDataElement](virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesNetherlandsVorigePeriode", sAlgemeen)
                [CheckIndividueelDataElement](virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesAbroadVorigePeriode", sAlgemeen)
            End If
            Me.CheckDataConsistentie(Me.sAlgemeen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                ' The first section with errors stops the run. Its tab keeps focus and its grid
                ' stays enabled, so the user lands on the data to fix.
                GoTo EINDE
            Else
                Me.grdAlgemeen.IsEnabled = False
            End If
        End If

        If grdBalans.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sBalans.ToLower & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtBalans, Me.sBalans)
            If bVorigePeriodeOpnemen Then
                ' Passing True checks row 1, the previous-period row, of the same table.
                Me.CheckDataEnkelvoudig(virtualPMdtBalans, Me.sBalans, True)
            End If
            Me.CheckDataConsistentie(Me.sBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdBalans.IsEnabled = False
            End If
        End If


        If grdWenv.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sWenv.ToLower & "..."
            tabWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtWenv, Me.sWenv)
            If bVorigePeriodeOpnemen Then
                Me.CheckDataEnkelvoudig(virtualPMdtWenv, Me.sWenv, True)
            End If
            Me.CheckDataConsistentie(Me.sWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdWenv.IsEnabled = False
            End If
        End If

        If grdGrondslagen.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sGrondslagen.ToLower & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtGrondslagen, Me.sGrondslagen)
            Me.CheckDataConsistentie(Me.sGrondslagen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdGrondslagen.IsEnabled = False
            End If
        End If

        If grdToelichtingBalans.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sToelichtingBalans.ToLower & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, Me.sToelichtingBalans)
            ' The four multi-row tables are checked for current-period rows first, then for
            ' previous-period rows when the previous period is included.
            Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, Me.sToelichtingBalans)
            Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Me.sToelichtingBalans)
            Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Me.sToelichtingBalans)
            Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Me.sToelichtingBalans)
            If bVorigePeriodeOpnemen Then
                Me.CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, Me.sToelichtingBalans, True)
                Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, Me.sToelichtingBalans, True)
                Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Me.sToelichtingBalans, True)
                Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Me.sToelichtingBalans, True)
                Me.CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Me.sToelichtingBalans, True)
            End If
            Me.CheckDataConsistentie(Me.sToelichtingBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdToelichtingBalans.IsEnabled = False
            End If
        End If

        If grdToelichtingWenv.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sToelichtingWenv.ToLower & "..."
            tabToelichtingWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, Me.sToelichtingWenv)
            Me.CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, Me.sToelichtingWenv)
            If bVorigePeriodeOpnemen Then
                Me.CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, Me.sToelichtingWenv, True)
            End If
            Me.CheckDataConsistentie(Me.sToelichtingWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdToelichtingWenv.IsEnabled = False
            End If
        End If

        If grdOverigeToelichtingen.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sOverigeToelichtingen.ToLower & "..."
            tabOverigeToelichtingen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, Me.sOverigeToelichtingen)
            Me.CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, Me.sOverigeToelichtingen)
            Me.CheckDataConsistentie(Me.sOverigeToelichtingen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdOverigeToelichtingen.IsEnabled = False
            End If
        End If

        If grdOverigeGegevens.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & Me.sOverigeGegevens.ToLower & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            Me.CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, Me.sOverigeGegevens)
            Me.CheckDataConsistentie(Me.sOverigeGegevens)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then
                GoTo EINDE
            Else
                Me.grdOverigeGegevens.IsEnabled = False
            End If
        End If

        tabAlgemeen.Focus()
        ' bGecontroleerd is set only when every enabled section passed, so Controleren can skip a
        ' repeat check.
        bGecontroleerd = True

        ' After a full pass the previous-period choice is locked, because changing it would
        ' invalidate the checks already done.
        chkVorigePeriodeOpnemen.IsEnabled = False


' Both the early jumps and the normal path pass through here, so the progress window and wait
' cursor are always cleaned up.
EINDE:
        PMmisc.DoEvents()
        frmMsg.Close()

        Mouse.OverrideCursor = Nothing

        If sTekstCheckData <> "" Then
            ' Any error text clears the checked flag, so a failed run never leaves an earlier
            ' success in place.
            bGecontroleerd = False
            bReturn = False

            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."

            Try
                ' The full error list is also written to a temporary file and opened in Notepad;
                ' if that fails, the catch ignores it and the message box still shows the errors.
                Dim tempFile As String = System.IO.Path.GetTempFileName()
                Dim objSW As System.IO.StreamWriter = New System.IO.StreamWriter(tempFile)
                objSW.WriteLine(sTekstCheckData)
                objSW.Close()
                System.Diagnostics.Process.Start("notepad.exe", tempFile)
            Catch ex As Exception
            End Try

            PMmisc.Information(sTekstCheckData, Me)

            ' Exit Function returns the Boolean default, False, which matches bReturn at this
            ' point.
            Exit Function
        End If

        Return bReturn

    End Function


    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriode As Boolean = False)
        ' An empty table has nothing to check. A previous-period check needs a second row and
        ' silently does nothing without one.
        If dt.Rows.Count = 0 Then Exit Sub
        If bBetreftVorigePeriode And (dt.Rows.Count = 1) Then Exit Sub

        Dim dRow As DataRow = Nothing

        If bBetreftVorigePeriode Then
            dRow = dt.Rows(1)
        Else
            dRow = dt.Rows(0)
        End If

        ' Single-row tables are checked across all their columns, unlike multi-row tables, which
        ' use a column range per ID.
        Dim iStartIndex As Integer = 0
        Dim iEindIndex As Integer = dt.Columns.Count - 1

        Call CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)

    End Sub

    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriode As Boolean = False, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        If dt.Rows.Count = 0 Then Exit Sub

        ' IsVorigePeriode splits each multi-row table into current ("0") and previous ("1") rows.
        ' This is the same flag that mnuToevoegen_Click sets on new rows.
        Dim dRows() As DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))

        'Loop binnen toegevoegde rijen binnen tblCategorie & tblOnderdeelInCategorie
        Dim dRow As DataRow
        For Each dRow In dRows
            Dim sID As String = dRow.Item("ID").ToString

            'bij specifieke Meervoudig tabellen controlleren controleren of relevant is maar
            If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                ' For these two tables a whole row is skipped when its ID does not apply to the
                ' active legal form and consolidation.
                If CheckRechtsvormEnConsolidatieTuple(sID) = False Then
                    Continue For
                End If
            End If

            Dim iStartIndex As Integer = 0
            Dim iEindIndex As Integer = 0
            ' The column range to check depends on the row's ID. If no range is found for that ID,
            ' the row is not checked at all.
            If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) = True Then
                Call CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel, bBetreftVorigePeriodeMaarInHuidige)
            End If
        Next

    End Sub

    Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        For i As Integer = iStartIndex To iEindIndex
            ' Date columns are never validated here.
            If dt.Columns.Item(i).DataType Is GetType(DateTime) Then Continue For
            ' String values are trimmed and written back to the row, so checking also changes the
            ' stored data.
            If dt.Columns.Item(i).DataType Is GetType(String) Then dRow.Item(i) = dRow.Item(i).ToString.Trim

            Dim strString As String = dRow.Item(i).ToString

            If strString <> "" Then

                Dim strDefaultValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)

                ' Amount columns are recognised by a default value of "0,00". Their numeric text
                ' is normalised to two decimals with a comma. For example, "12.5" becomes "12,5",
                ' parses as 12.5 and is stored as "12,50". "1.234,5" already has a comma, parses
                ' under nl-NL as 1234.5 and is stored as "1234,50".
                If strDefaultValue = "0,00" And IsNumeric(strString) = True Then
                    Dim datanumber As Double = 0.0
                    Dim ci As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
                    If Double.TryParse(If(strString.Contains(","), strString, Replace(strString, ".", ",")), NumberStyles.Any, ci, datanumber) Then
                        strString = Replace(Format(datanumber, "0.00"), ".", ",")
                        dRow.Item(i) = strString
                    End If
                End If

                ' Values equal to the column default, such as "0,00", are treated as not entered
                ' and are not validated.
                If strString <> strDefaultValue Then
                    Dim strColumnName As String = dt.Columns(i).ColumnName

                    'controle voorkomen dubbele waarden (correctie ten gevolge van oa. default-waarden)
                    'van tabel Meervoudig: indien betreft vorige periode. maar ook in huidige periode komt voor: nu niet verzenden in xml + message    
                    If dt.TableName = virtualPMdtToelichtingWenvMeervoudig.TableName Then
                        Dim bInhoudTabelIsInOrde As Boolean = CheckToelichtingWenvMeervoudigCode(strColumnName, bBetreftVorigePeriodeMaarInHuidige)
                        If bInhoudTabelIsInOrde = False Then Continue For
                    End If

                    ' Removing the suffix lets previous-period columns be looked up as the same
                    ' element, so "AverageNumberEmployeesVorigePeriode" is checked as
                    ' "AverageNumberEmployees".
                    strColumnName = strColumnName.Replace("VorigePeriode", "")

                    ' An element is validated only when it applies to the active legal form,
                    ' consolidation and commercial or fiscal basis. Algemeen adds address and
                    ' period checks, and the balance multi-row table adds its own.
                    Dim bElementIsActief As Boolean = CheckRechtsvormEnConsolidatieEnCommFiscCode(strColumnName)

                    If bElementIsActief = True And dt.TableName = virtualPMdtAlgemeen.TableName Then
                        bElementIsActief = CheckAdresCode(strColumnName)
                        If bElementIsActief Then bElementIsActief = CheckVastgesteldEnAfwijkendePeriodeCode(strColumnName)
                    ElseIf bElementIsActief = True Then
                        If dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                            bElementIsActief = CheckToelichtingBalansMeervoudigCode(strColumnName)
                        End If
                    End If

                    If bElementIsActief Then
                        Dim strDataType As String = Me.PMfuncties.HaalDataTypeVanElement(strColumnName)
                        ' Elements without a known data type are never validated.
                        If strDataType <> "" Then
                            If Not CheckWaardeObvDataType(strString, strDataType, False) Then
                                Dim strOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(strColumnName)

                                If iTellerCheckData = 0 Then
                                    sTekstCheckData &= Environment.NewLine & sOnderdeel
                                End If
                                ' Each error is one line of "description | value | type", and the
                                ' column name is used when no description is found.
                                sTekstCheckData &= Environment.NewLine & IIf(strOmschrijving <> "", strOmschrijving, strColumnName) & " | " & strString & " | " & strDataType

                                iTellerCheckData += 1
                            End If
                        End If
                    End If
                End If
            End If
        Next

    End Sub

#End Region


End Class
End Namespace
