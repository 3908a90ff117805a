' Checks the entered report data tab by tab and then sends it to an external program that produces
' the XBRL file, all inside a WPF window. The send button first runs the check, which saves the
' form into the DataTables and validates them in a fixed tab order. It then requires a KvK number
' and saves the report. Next it writes a map XML file to the temp folder, generates the export XML
' and a pipe-separated customer-data string, and starts the external program, blocking until it
' exits. The result is judged by which file appears next to the export path: an .xbrl file marks
' the report as sent, and a .log file is opened in Notepad. Shared form state links the steps:
' bGecontroleerd, the per-tab grid IsEnabled flags and sTekstCheckData.
Imports System.Reflection
Imports System.Xml
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Read by mnuVerwijderen_Click, which takes a GUID from the selected item in currentListView
    ''' and looks it up in currentDataTable, so both must refer to the same list.
    ''' </summary>
    Private currentListView As ListView
    Private currentDataTable As DataTable

    ''' <summary>
    ''' After a successful send, if this option is selected, chkToonAlle is selected instead before
    ''' the report list is refilled.
    ''' </summary>
    Friend WithEvents chkToonNietVerzonden As RadioButton
    Friend WithEvents tabAlgemeen As TabItem
    Friend WithEvents tabWenv As TabItem
    Friend WithEvents tabGrondslagen As TabItem
    ''' <summary>
    ''' Each grid's IsEnabled doubles as a "still to be checked" flag: CheckDataDataTablesVoorExport
    ''' disables a grid once its tab passes and skips disabled grids on later runs.
    ''' </summary>
    Friend WithEvents grdGrondslagen As Grid
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents tabToelichtingWenv As TabItem
    Friend WithEvents grdToelichtingWenv As Grid
    Friend WithEvents tabOverigeGegevens As TabItem
    Friend WithEvents grdOverigeGegevens As Grid
    Friend WithEvents tabOverigeToelichtingen As TabItem
    Friend WithEvents grdOverigeToelichtingen As Grid

    ''' <summary>
    ''' Deletes every row of currentDataTable whose GUID matches the row selected in
    ''' currentListView.
    ''' </summary>
    Private Sub mnuVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim mnu As MenuItem
        mnu = DirectCast(sender, MenuItem)

        ' Any exception, such as having no selected row, is swallowed, so the menu item then does
        ' nothing.
        Try
            Dim GUID As String

            GUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")
            ' An empty GUID means there is nothing to match, so no row is deleted.
            If GUID <> "" Then
                ' Single quotes are doubled to escape them inside the DataTable.Select filter
                ' literal; for example, a GUID of ab'c becomes the filter GUID='ab''c'.
                Dim rowToDelete As DataRow() = currentDataTable.Select("GUID='" & GUID.Replace("'", "''") & "'")
                For Each dr As DataRow In rowToDelete
                    ' DataRow.Delete marks an existing row as Deleted until changes are accepted,
                    ' while a row added since the last AcceptChanges is removed at once.
                    dr.Delete()
                Next
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private Sub cmdControleren_Click(sender As Object, e As RoutedEventArgs)
        ' Nothing happens unless a report is active, meaning iActieveRapportage is nonzero.
        If iActieveRapportage <> 0 Then Controleren()
    End Sub

    ''' <summary>
    ''' Returns True at once if an earlier run already passed. Otherwise it saves the form and runs
    ''' the full check, which sets bGecontroleerd only when every tab passes.
    ''' </summary>
    Private Function Controleren() As Boolean
        If bGecontroleerd Then
            Controleren = True
        Else
            ' When previous-period data is to be included but the previous balance table has no
            ' rows, the check stops here and the balance tab gets focus.
            If bVorigePeriodeOpnemen AndAlso virtualPMdtBalansVorigePeriode.Rows.Count = 0 Then
                PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower() & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Controleren = False
            Else
                ' The form must be copied into the DataTables first, because the checks below read
                ' only the tables.
                OpslaanDataVanFormulierInDataTables()
                If Not (CheckDataDataTablesVoorExport() = True) Then
                    Controleren = False
                Else
                    Controleren = True
                End If
            End If
        End If
    End Function

    Private Sub cmdVerzenden_Click(sender As Object, e As RoutedEventArgs)
        If iActieveRapportage <> 0 Then
            ' Only a passed check lets the send continue; a failed check has already shown its own
            ' message.
            If Controleren() Then

                If HaalKvknummer() = "" Then
                    PMmisc.Information("Het KvK-nummer is niet bekend. Dit is voor de bank nodig om het bedrijf te kunnen identificeren." & Environment.NewLine & Environment.NewLine & "Leg het KvK-nummer van het betreffende bedrijf vast in alvorens u verder kunt.", Me)

                    ' Clearing bGecontroleerd and re-enabling the general grid forces the next
                    ' Controleren call to recheck the general tab instead of returning True
                    ' straight away.
                    bGecontroleerd = False
                    grdAlgemeen.IsEnabled = True
                    tabAlgemeen.Focus()
                    Exit Sub
                End If

                OpslaanDataXML(iActieveRapportage)

                'Check of de programma's voor de Nederlandse rapportageversie aanwezig zijn.
                Dim sPadSbrManager As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                ' The external program is expected in the same folder as the running assembly.
                Dim sVolledigPadSbrManager As String = sPadSbrManager & "\" & sBestandsnaamSBRManager

                If Not System.IO.File.Exists(sVolledigPadSbrManager) Then
                    PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sPadSbrManager & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
                    Exit Sub
                End If

                ' The map XML for iRapportageJaar is copied to a file in the temp folder. Any
                ' error here is swallowed, so the existence check below is where a failed copy
                ' gets reported.
                Try
                    Dim sTempPath As String = System.IO.Path.GetTempPath()
                    sVolledigPadSemansysMapXML = sTempPath & "\BRANODEX-Map.xml"
                    Using istream As System.IO.Stream = PMfuncties.HaalStreamMapXML(iRapportageJaar)
                        Using fsTemp As New System.IO.FileStream(sVolledigPadSemansysMapXML, System.IO.FileMode.Create)
                            ' Copies exactly istream.Length bytes, one ReadByte call at a time.
                            For i As Integer = 1 To CInt(istream.Length)
                                fsTemp.WriteByte(CType(istream.ReadByte(), Byte))
                            Next
                            fsTemp.Close()
                        End Using
                    End Using
                Catch ex As Exception
                    'Do nothing
                End Try

                ' A missing map file means the copy above failed, and the send stops before any
                ' export is made.
                If Not System.IO.File.Exists(sVolledigPadSemansysMapXML) Then
                    PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden gevonden." & Environment.NewLine & Environment.NewLine & "Neem contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End If

                'XML-instance genereren
                If Not MaakExportXml() Then
                    PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End If

                'XBRL-klantdata genereren
                Dim sXbrlKlantData As String = XbrlKlantDataGenerate()

                ' The command line passes the map file (-m), sInstanceXSD (-t), the customer-data
                ' string (-p), the export XML (-x) and the message type (-b). Each value is quoted
                ' by WrapInQuotes so that spaces or quotes survive argument splitting.
                Dim proc As New Process()

                proc.StartInfo.FileName = sVolledigPadSbrManager

                'Instance maken en XBRL naar PB sturen.
                proc.StartInfo.Arguments = "-m " & WrapInQuotes(sVolledigPadSemansysMapXML) &
                                           " -t " & WrapInQuotes(sInstanceXSD) &
                                           " -p " & WrapInQuotes(sXbrlKlantData) &
                                           " -x " & WrapInQuotes(sVolledigPadSemansysExportXML) &
                                           " -b " & WrapInQuotes(sBerichtsoortSBRManager)

                ' The wait cursor is shown for the whole run of the external program and is only
                ' reset after the result files have been inspected.
                Mouse.OverrideCursor = Cursors.Wait

                proc.Start()
                ' WaitForExit blocks the UI thread until the external program ends, so the result
                ' files are complete when they are looked up below.
                proc.WaitForExit()

                Dim tekst As String = ""

                Try
                    ' The temp map file is deleted whatever the outcome.
                    System.IO.File.Delete(sVolledigPadSemansysMapXML)

                    ' The .xbrl and .log names come from replacing the last three characters of
                    ' the export path. For example, C:\t\rapport.xml gives C:\t\rapport.xbrl and
                    ' C:\t\rapport.log, so the export path must end in a three-letter extension.
                    Dim sXbrlBestandsnaam As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "xbrl"
                    Dim sLogBestandsnaam As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "log"

                    ' An .xbrl file is taken as success, and it is tested before the log file.
                    If System.IO.File.Exists(sXbrlBestandsnaam) Then
                        'Updaten velden van XBRLrapportage aanpassen
                        Dim dVals As New Hashtable, dWhere As New Hashtable
                        ' The update is keyed on RapportID, so only the active report's row in
                        ' tblXbrlRapportage is marked as sent, with the person and the current
                        ' time.
                        dWhere.Add("RapportID", iActieveRapportage)

                        dVals.Add("Verzonden", True)
                        dVals.Add("VerzondenDoor", Application.PersoonID)
                        dVals.Add("VerzendDatum", Now())
                        PMdb.UpdateRecords("tblXbrlRapportage", dVals, dWhere)

                        If chkToonNietVerzonden.IsChecked = True Then chkToonAlle.IsChecked = True
                        ' The report list is refilled so that its sent status shows the change.
                        VulKlantenLijst(True, False) 'Rapportagelijst weer updaten i.v.m. verzonden of niet verzonden

                    ElseIf System.IO.File.Exists(sLogBestandsnaam) Then
                        'Log-bestand openen in kladblok
                        Dim logProc As New Process()

                        ' Notepad opens the log file. Only this branch sets tekst, so if neither
                        ' file exists the user sees no message at all.
                        logProc.StartInfo = New ProcessStartInfo("notepad.exe", sLogBestandsnaam)

                        Try
                            logProc.Start()
                            tekst = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."

                        Catch ex As Exception
                            'do nothing

                        End Try


                    End If

                Catch ex As Exception
                    'do nothing
                End Try

                Mouse.OverrideCursor = Nothing

                If (tekst <> "") Then
                    PMmisc.Information(tekst, Me)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Quotes a value for a Windows command line by the usual argument-splitting rules. Backslashes
    ''' just before a quote are doubled and the quote is escaped, and trailing backslashes are
    ''' doubled so they cannot escape the closing quote. For example, a"b becomes "a\"b" and C:\map\
    ''' becomes "C:\map\\"; Nothing becomes "".
    ''' </summary>
    Private Function WrapInQuotes(sTekst As String) As String
        sTekst = Regex.Replace(If(sTekst, ""), "(\\*)""", "$1$1\""")
        sTekst = Regex.Replace(sTekst, "(\\+)$", "$1$1")
        WrapInQuotes = Chr(34) & sTekst & Chr(34)
    End Function

    ''' <summary>
    ''' Builds the customer-data string as Key=value pairs, each ended by a pipe, in a fixed order:
    ''' KvK number, SBI code, name, six address fields, then year and dates. It reads only row 0 of
    ''' virtualPMdtKrediet and virtualPMdtAlgemeen, so both tables must have a row. Values are
    ''' inserted as they are, without escaping.
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String
        Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)
        Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)
        ' This flag chooses between the foreign and the Dutch address columns. Either way, all six
        ' address keys are always written.
        Dim bBuitenlandsAdres As Boolean = CBool(drKrediet("AlgemeenBuitenlandsAdres"))

        ' The string starts, for example,
        ' KvKBedrijf=<number>|SbicodeBedrijf=<code>|NaamBedrijf=<name>|.
        Dim xml As String = "KvKBedrijf=" & drKrediet("AlgemeenKvknummer").ToString() & "|"

        'Property dataverzendingsversieSBR: SBIcode onderneming
        'Property dataverzendingsversieXBRL: SBIcode onderneming
        'Property dataverzendingsversieNBRM: SBIcode onderneming

        Dim sControl As String = drAlgemeen("SbiBusinessCode").ToString
        xml += "SbicodeBedrijf=" & sControl & "|"

        'Property dataverzendingsversieSBR: Naam onderneming
        'Property dataverzendingsversieXBRL: Naam onderneming
        'Property dataverzendingsversieNBRM: Naam onderneming

        xml += "NaamBedrijf=" & drAlgemeen("Namebusiness").ToString() & "|"

        'Property dataverzendingsversieSBR: Adres onderneming
        'Property dataverzendingsversieXBRL: Adres onderneming
        'Property dataverzendingsversieNBRM: Adres onderneming

        Dim AdresBedrijfData As String = "AdresBedrijf="
        Dim HuisnummerBedrijfData As String = "HuisnummerBedrijf="
        Dim ToevoegingBedrijfData As String = "ToevoegingBedrijf="
        Dim PostcodeBedrijfData As String = "PostcodeBedrijf="
        Dim PlaatsBedrijfData As String = "PlaatsBedrijf="
        Dim LandBedrijfData As String = "LandBedrijf="

        If bBuitenlandsAdres Then
            AdresBedrijfData += drAlgemeen("StreetNameAbroad").ToString() & "|"
            HuisnummerBedrijfData += drAlgemeen("HouseNumberAbroad").ToString() & "|"
            ' Foreign addresses have no separate addition, so ToevoegingBedrijf= is sent with an
            ' empty value.
            ToevoegingBedrijfData += "|"
            PostcodeBedrijfData += drAlgemeen("PostalCodeAbroad").ToString() & "|"
            PlaatsBedrijfData += drAlgemeen("PlaceOfResidenceAbroad").ToString() & "|"
            LandBedrijfData += drAlgemeen("CountryNameISO").ToString() & "|"
        Else
            AdresBedrijfData += drAlgemeen("StreetNameNL").ToString() & "|"
            HuisnummerBedrijfData += drAlgemeen("HouseNumberNL").ToString() & "|"
            ToevoegingBedrijfData += drAlgemeen("HouseNumberAddition").ToString() & "|"
            PostcodeBedrijfData += drAlgemeen("PostalCodeNL").ToString() & "|"
            PlaatsBedrijfData += drAlgemeen("PlaceOfResidenceNL").ToString() & "|"
            ' For a Dutch address the country is the fixed text Nederland, rather than a column
            ' value as in the foreign branch.
            LandBedrijfData += "Nederland|"
        End If

        xml += AdresBedrijfData & HuisnummerBedrijfData & ToevoegingBedrijfData & PostcodeBedrijfData & PlaatsBedrijfData & LandBedrijfData

        Dim VerslagJaar As String = "Verslagjaar=" & iRapportageJaar.ToString() & "|"
        ' The period dates come from the general table and are formatted with sXbrlDatum, the same
        ' format used for AanleverDatum below.
        Dim PeriodeStartDatum As String = "PeriodeStartDatum=" & PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, False) & "|"
        Dim PeriodeEindDatum As String = "PeriodeEindDatum=" & PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, False) & "|"
        ' The submission date is today's date, not a stored value.
        Dim datumStringAanleverDatum As String = Format(Today(), sXbrlDatum)
        Dim AanleverDatum As String = "AanleverDatum=" & datumStringAanleverDatum & "|"

        xml += VerslagJaar & PeriodeStartDatum & PeriodeEindDatum & AanleverDatum

        XbrlKlantDataGenerate = xml
    End Function

    ''' <summary>
    ''' Checks the tabs in a fixed order (general, balance, Wenv, principles, balance notes, Wenv
    ''' notes, other notes, other data) while a progress window is shown. It stops at the first tab
    ''' that produces errors, leaving that tab focused and its grid enabled. Each tab that passes
    ''' has its grid disabled, so a later run rechecks only the failing tab and those after it. It
    ''' returns False and shows the collected errors when any are found.
    ''' </summary>
    Private Function CheckDataDataTablesVoorExport() As Boolean
        'Controleren o.b.v. specificaties Belastingdienst
        Dim result As Boolean = True

        ' sTekstCheckData collects the error lines written by CheckDataRow, and it must be empty
        ' at the start so that only this run's errors decide the result.
        sTekstCheckData = ""
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Controleren van ingevoerde data..."
        frmMsg.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."

        frmMsg.Show()
        ' DoEvents lets the progress window draw before the long checks start, and again after
        ' each text change.
        PMmisc.DoEvents()

        If grdAlgemeen.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower() & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            ' The counter is reset for each tab so that CheckDataRow adds that tab's heading once,
            ' before the first error found in it.
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sAlgemeen)

            PMmisc.DoEvents()
            ' Jumps to the shared cleanup at the first failing tab, so later tabs are not checked
            ' in this run.
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdAlgemeen.IsEnabled = False
        End If

        If grdBalans.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sBalans.ToLower() & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)
            ' Previous-period data is checked under the same heading without resetting the
            ' counter, so its errors join the current period's list.
            If bVorigePeriodeOpnemen Then CheckDataEnkelvoudig(virtualPMdtBalansVorigePeriode, sBalans)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sBalans)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdBalans.IsEnabled = False
        End If

        If grdWenv.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sWenv.ToLower() & "..."
            tabWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtWenv, sWenv)
            If bVorigePeriodeOpnemen Then CheckDataEnkelvoudig(virtualPMdtWenvVorigePeriode, sWenv)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sWenv)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdWenv.IsEnabled = False
        End If

        If grdGrondslagen.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower() & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
            CheckDataMeervoudig(virtualPMdtGrondslagenMeervoudig, sGrondslagen)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sGrondslagen)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdGrondslagen.IsEnabled = False
        End If

        If grdToelichtingBalans.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower() & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)

            CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)

            If bVorigePeriodeOpnemen Then
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode, sToelichtingBalans)
            End If

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sToelichtingBalans)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdToelichtingBalans.IsEnabled = False
        End If

        If grdToelichtingWenv.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower() & "..."
            tabToelichtingWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv)
            CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sToelichtingWenv)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdToelichtingWenv.IsEnabled = False
        End If
        If grdOverigeToelichtingen.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower() & "..."
            tabOverigeToelichtingen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sOverigeToelichtingen)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdOverigeToelichtingen.IsEnabled = False
        End If

        If grdOverigeGegevens.IsEnabled Then
            frmMsg.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower() & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0

            CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)
            CheckDataMeervoudig(virtualPMdtOverigeGegevensMeervoudig, sOverigeGegevens)

            'Check op consistentie gegevens, zoals verplicht en telefoonnummers
            CheckDataConsistentie(sOverigeGegevens)

            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo SlotControleren
            grdOverigeGegevens.IsEnabled = False
        End If


        ' This point is reached only when every enabled tab passed. The previous-period option is
        ' then locked so that it cannot change after a passed check.
        tabAlgemeen.Focus()
        bGecontroleerd = True
        chkVorigePeriodeOpnemen.IsEnabled = False

' Both the passing and the failing path meet here to close the progress window and reset the
' cursor.
SlotControleren:
        PMmisc.DoEvents()

        frmMsg.Close()
        Mouse.OverrideCursor = Nothing
        If sTekstCheckData <> "" Then
            ' Clearing bGecontroleerd makes the next Controleren call run the check again.
            bGecontroleerd = False
            result = False
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."
            PMmisc.Information(sTekstCheckData, Me)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Checks a single-record table by validating row 0 over all its columns. An empty table counts
    ''' as having no errors.
    ''' </summary>
    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, sOnderdeel As String)

        If dt.Rows.Count = 0 Then Exit Sub 'geen records

        Dim drw As DataRow = dt.Rows(0)
        Dim iStartIndex As Integer = 0
        Dim iEindIndex As Integer = dt.Columns.Count - 1

        CheckDataRow(dt, drw, iStartIndex, iEindIndex, sOnderdeel)

    End Sub

    ''' <summary>
    ''' Checks a table with many records, row by row. The column range for each row comes from
    ''' HaalAfwijkendeStartEnEindIndex, keyed by the row's ID, and rows for which it returns False
    ''' are skipped.
    ''' </summary>
    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, sOnderdeel As String)

        If dt.Rows.Count = 0 Then Exit Sub

        ' Select with an empty filter returns only current rows as an array, so rows marked
        ' deleted, whose values cannot be read, are left out.
        For Each dr As DataRow In dt.Select("")
            Dim sGUID As String = dr("ID").ToString
            Dim iStartIndex As Integer = 0
            Dim iEindIndex As Integer = 0

            If HaalAfwijkendeStartEnEindIndex(sGUID, iStartIndex, iEindIndex) Then
                CheckDataRow(dt, dr, iStartIndex, iEindIndex, sOnderdeel)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Trims every value in the given column range and writes it back into the row, so the stored
    ''' data is changed as well. Only non-empty, non-default values in columns accepted by
    ''' CheckRechtsvormCode are tested against their element's data type.
    ''' </summary>
    Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, iStartIndex As Integer, iEindIndex As Integer, sOnderdeel As String)
        Dim sWaarde As String
        Dim sDefault As String
        Dim sKolomnaam As String
        Dim sDatatype As String

        For iIndex As Integer = iStartIndex To iEindIndex
            ' Trimming happens before the empty and default tests, so a value of only spaces
            ' becomes empty and is skipped.
            dRow(iIndex) = dRow(iIndex).ToString.Trim 'verwijder eventuele spaties aan instart en eind
            sWaarde = dRow(iIndex).ToString
            If sWaarde = "" Then Continue For

            ' Formatting DefaultValue with {0} turns DBNull into an empty string. A value equal to
            ' the column default, for example 0 when the default is 0, is not checked.
            sDefault = String.Format("{0}", dt.Columns(iIndex).DefaultValue)
            If sWaarde = sDefault Then Continue For

            sKolomnaam = dt.Columns(iIndex).ColumnName

            If CheckRechtsvormCode(sKolomnaam) Then
                'sToelichtingBalansBancairVerplichtingenMeervoudig,'LongTermPayablesPrivateLoansSpecification','Party'
                'Kolom Party moet als index meegegeven worden.
                If (dt.TableName = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig.TableName) Or
                    (dt.TableName = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode.TableName) Then
                    Dim sId As String = dRow("ID").ToString
                    ' In the two liabilities tables, the Party column is checked only on the row
                    ' whose ID is LongTermPayablesPrivateLoansSpecification and is skipped on
                    ' every other row.
                    If sKolomnaam = "Party" And Not (sId = "LongTermPayablesPrivateLoansSpecification") Then
                        Continue For
                    End If
                End If

                'Datatype ophalen
                sDatatype = PMfuncties.HaalDataTypeVanElement(sKolomnaam)

                'Check op datatype
                If sDatatype <> "" Then
                    If CheckWaardeObvDataType(sWaarde, sDatatype, False) = False Then
                        If iTellerCheckData = 0 Then sTekstCheckData += Environment.NewLine & sOnderdeel
                        ' Each error is added as one line of the form column | value | data type,
                        ' below the tab heading.
                        sTekstCheckData += Environment.NewLine & sKolomnaam & " | " & sWaarde & " | " & sDatatype
                        iTellerCheckData += 1
                    End If
                End If
            End If
        Next

    End Sub
End Class
End Namespace
