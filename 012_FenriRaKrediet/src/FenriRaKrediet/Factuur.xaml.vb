' Edits and submits an annual report: it sizes and labels grid columns, adds and deletes rows in
' the current data table, and runs the check-then-send path. Controleren saves the form into the
' in-memory DataTables, then validates each tab whose grid is still enabled through
' CheckDataDataTablesVoorExport, CheckDataEnkelvoudig, CheckDataMeervoudig and CheckDataRow.
' Errors collect in the shared string sTekstCheckData, and iTellerCheckData records whether the
' current section's heading has been written yet. A clean check sets bGecontroleerd, so later
' calls skip validation. Sending then writes XML files, runs an external program from the
' assembly's folder and waits for it, and marks the report as sent when an .xbrl output file
' appears.
Imports System.IO
Imports SortableWPFGridView
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ServiceModel.Channels
Imports System.ComponentModel

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Sets each column's width and header from sKolommen, a comma-separated list of
    ''' "property;width;header" entries matched on the column's SortPropertyName. For example, with
    ''' "Bedrag;80;Bedrag (EUR)" the Bedrag column gets width 80 and that header. A column with no
    ''' matching entry gets width 0, which hides it.
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)
        Dim GridView As GridView = TryCast(lvw.View, GridView)
        Dim c As SortableGridViewColumn
        Dim numOfColumns As Integer = 0
        Dim w As Double = 0
        Dim t As String = ""
        Dim sWaarde As String = ""

        Dim arrKol() As String = Split(sKolommen, ",")
        Dim arrKolProp() As String

        For Each c In GridView.Columns
            w = 0
            sWaarde = ""
            t = c.SortPropertyName

            For numOfColumns = 0 To arrKol.GetLength(0) - 1
                arrKolProp = Split(arrKol(numOfColumns).ToString, ";")

                ' Only the first part is trimmed before the comparison, so the property name in
                ' sKolommen has to match SortPropertyName exactly apart from surrounding spaces.
                If Trim(arrKolProp(0).ToString) = t Then
                    Try
                        ' The header is read before the width. An entry with only two parts, such
                        ' as "Naam;150", fails here with sWaarde still empty, so the catch sets
                        ' the width to 120 and ignores the 150. A non-numeric width fails one line
                        ' later, after the header has already been taken, so the header is still
                        ' applied and the width becomes 120.
                        sWaarde = arrKolProp(2).Trim
                        w = arrKolProp(1).Trim
                    Catch ex As Exception
                        w = 120
                    End Try

                    Exit For
                End If

                ' Clears the values after every entry that does not match, so a column with no
                ' match at all ends with width 0 and keeps its existing header.
                w = 0 : sWaarde = ""
            Next

            c.Width = w
            ' An empty header part leaves the header as it is in the XAML.
            If sWaarde <> "" Then c.Header = sWaarde
        Next
    End Sub

    ''' <summary>
    ''' Counts the rows whose ID column equals the given ID. Either argument falls back to
    ''' currentDataTable or currentID when it is omitted, so an explicit empty ID also counts
    ''' currentID's rows.
    ''' </summary>
    Private Function HaalAantalUitDataTable(Optional dt As DataTable = Nothing, Optional sID As String = "") As Integer
        Dim iTeller As Integer = 0

        If dt Is Nothing Then
            dt = currentDataTable
        End If
        If sID = "" Then
            sID = currentID
        End If

        Dim rows As DataRow() = dt.Select("ID='" & sID & "'")
        For Each row As DataRow In rows
            iTeller += 1
        Next

        Return iTeller
    End Function

    ''' <summary>
    ''' Sums one column over the rows of currentDataTable that belong to currentID. It also
    ''' normalizes the data as it goes: each value is trimmed and written back, and blank or
    ''' non-numeric values are stored as 0. For example, the values "10", " 5 ", "" and "abc" give
    ''' 15, and the last two rows now hold 0.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(ByVal sKolom As String) As Double
        Dim dTotaal As Double = 0

        Dim rows As DataRow() = currentDataTable.Select("ID='" & currentID & "'")
        For Each row As DataRow In rows
            row(sKolom) = row(sKolom).ToString.Trim
            Dim sWaarde As String = row(sKolom).ToString
            If sWaarde = "" Then
                row(sKolom) = 0
            Else
                If IsNumeric(sWaarde) = False Then row(sKolom) = 0
            End If
            ' CDbl is safe at this point only because the lines above have replaced every
            ' non-numeric value with 0.
            dTotaal += CDbl(row(sKolom))
        Next

        Return dTotaal
    End Function

    ''' <summary>
    ''' Enables the second menu item of lvwContextMenu only when the list has rows and the selected
    ''' row has a non-empty GUID. With no selection, or if the lookup throws, sGUID stays empty and
    ''' the item is disabled.
    ''' </summary>
    Private Sub ContextMenuOpen()
        Dim c As ContextMenu = CType(FindResource("lvwContextMenu"), ContextMenu)

        If currentListView.Items.Count = 0 Then
            CType(c.Items(1), MenuItem).IsEnabled = False
        Else
            Dim m As MenuItem = CType(c.Items(1), MenuItem)

            Dim sGUID As String = ""
            Try
                sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
            Catch ex As Exception
            End Try
            If sGUID <> "" Then
                m.IsEnabled = True
            Else
                m.IsEnabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a blank row to currentDataTable for currentID. The row gets a fresh GUID, which is then
    ''' used to find and select it in currentListView.
    ''' </summary>
    Private Sub mnuToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Dim dRow As DataRow = currentDataTable.NewRow()
        Dim sGUID As String = Guid.NewGuid.ToString

        dRow.Item("ID") = currentID
        dRow.Item("GUID") = sGUID
        currentDataTable.Rows.Add(dRow)

        ' If selecting or scrolling fails, the error is ignored and the new row stays in the
        ' table.
        Try
            PMmisc.SelectDataRowInListView(currentListView, "GUID", sGUID)
            currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row of currentDataTable whose GUID matches the selected row. DataRow.Delete
    ''' removes rows that were only added and marks stored rows as Deleted until changes are
    ''' accepted.
    ''' </summary>
    Private Sub mnuVerwijderen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim mnu As MenuItem = CType(sender, MenuItem)

        Try
            Dim sGUID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")

            If sGUID <> "" Then
                Dim rows As DataRow() = currentDataTable.Select("GUID='" & sGUID & "'")

                For Each row As DataRow In rows
                    row.Delete()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the check only while a report is active (iActieveRapportage non-zero). The success
    ''' message appears only on True, because Controleren shows its own messages when it fails.
    ''' </summary>
    Private Sub cmdControleren_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If iActieveRapportage <> 0 Then
            If Controleren() = True Then
                PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. " & _
                                    "U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & _
                                    Environment.NewLine & Environment.NewLine & _
                                    "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True at once when an earlier check already passed. Otherwise, if the previous period
    ''' is to be included, it first requires previous-period balance data and a visit to the
    ''' previous period after a change of legal form, and moves focus to the balance tab when either
    ''' is missing.
    ''' </summary>
    Private Function Controleren() As Boolean
        If bGecontroleerd = True Then
            Return True

        Else
            If bVorigePeriodeOpnemen = True Then
                If virtualPMdtBalansVorigePeriode.Rows.Count = 0 Then
                    PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & _
                                        "Wijzig dit eerst alvorens u verder kunt.", Me)
                    tabBalans.Focus()
                    Return False

                ElseIf bRechtsvormGewijzigdVorigePeriodeNogNiet = True Then
                    PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine & _
                                        "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
                    tabBalans.Focus()
                    Return False
                End If
            End If

            ' Copies the form's current values into the DataTables first, so the check below
            ' validates what is on screen and not older table contents.
            OpslaanDataVanFormulierInDataTables()


            If CheckDataDataTablesVoorExport() = False Then
                Return False
            End If


            Return True
        End If
    End Function

    ''' <summary>
    ''' Sends the active report. It checks it, saves its XML, copies the map XML for iRapportageJaar
    ''' to the temp folder, builds the export XML and the company-data parameter, then runs the
    ''' external program and waits for it. The outcome is judged only by which output file exists
    ''' next to the export XML afterwards.
    ''' </summary>
    Private Sub cmdVerzenden_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If iActieveRapportage <> 0 Then

            If Controleren() = True Then

                Dim bOk As Boolean
                OpslaanDataXML(iActieveRapportage)

                ' The external program must sit in the same folder as the running assembly. If it
                ' is missing, the method stops before any temp file is written.
                Dim sMapnaam As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                Dim sVolledigPadSBRManager As String = sMapnaam & "\" & sBestandsnaamSBRManager

                If File.Exists(sVolledigPadSBRManager) = False Then
                    PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sMapnaam & "'." & Environment.NewLine & Environment.NewLine & _
                           "U kunt het programma installeren via PM-UpdateManager.", Me)
                    Exit Sub
                End If

                Try
                    Dim sTmpPad As String = System.IO.Path.GetTempPath()  'Tijdelijke map ophalen
                    sVolledigPadSemansysMapXML = sTmpPad & "\" & "PM-Map.xml"
                    ' Copies the stream one byte at a time for streamFrom.Length bytes. Exceptions
                    ' here are not reported directly; the existence check that follows stops the
                    ' send when no file was written.
                    Using streamFrom As Stream = PMfuncties.HaalStreamMapXML(iRapportageJaar)
                        Using streamTo As New System.IO.FileStream(sVolledigPadSemansysMapXML, FileMode.Create)
                            For i As Integer = 1 To streamFrom.Length
                                streamTo.WriteByte(CType(streamFrom.ReadByte(), Byte))
                            Next
                            streamTo.Close()
                        End Using
                    End Using
                Catch ex As Exception
                End Try

                If File.Exists(sVolledigPadSemansysMapXML) = False Then
                    PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden gevonden." & Environment.NewLine & Environment.NewLine & _
                        "Neem contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End If

                ' MaakExportXml fills the export XML whose path is later passed with -x and used
                ' to find the output files.
                bOk = MaakExportXml()
                If bOk = False Then
                    PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & _
                    "Neem eventueel contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End If

                Dim sParam3 As String = XbrlKlantDataGenerate()
                Dim sParam4 As String = ""
                ' Only "Besloten vennootschap" and "Naamloze vennootschap" use sInstanceXSD_R;
                ' every other legal form uses sInstanceXSD_N.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    sParam4 = sInstanceXSD_N
                Else
                    sParam4 = sInstanceXSD_R
                End If

                Dim processXbrl As Process = New Process()
                processXbrl.StartInfo.FileName = sVolledigPadSBRManager
                ' Each value goes through ZetChr34 before being joined after its switch: -m map
                ' XML, -t instance XSD, -p company data, -x export XML, -b message type.
                processXbrl.StartInfo.Arguments = "-m " & ZetChr34(sVolledigPadSemansysMapXML) & " -t " & ZetChr34(sParam4) & " -p " & ZetChr34(sParam3) & " -x " & ZetChr34(sVolledigPadSemansysExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)

                Mouse.OverrideCursor = Cursors.Wait
                processXbrl.Start()
                ' Blocks the UI thread until the external program exits, with the wait cursor
                ' showing.
                processXbrl.WaitForExit()

                Dim sMelding As String = ""

                ' Cleanup and result handling share one Try. If a delete throws, the status update
                ' and the log display are skipped as well.
                Try
                    File.Delete(sVolledigPadSemansysExportXML)
                    File.Delete(sVolledigPadSemansysMapXML)
                    ' Replaces the last three characters of the export path, so it assumes a
                    ' three-letter extension. For example, "C:\tmp\export.xml" becomes
                    ' "C:\tmp\export.xbrl" and "C:\tmp\export.log".
                    Dim sXbrlFile As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "xbrl"
                    Dim sLogFile As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "log"
                    ' An .xbrl file counts as a successful send. The report row is then marked
                    ' Verzonden, with the person and time, and the client list is reloaded.
                    If File.Exists(sXbrlFile) = True Then
                        Dim htAanpassingen As New Hashtable
                        Dim htWhere As New Hashtable
                        htWhere.Add("RapportID", iActieveRapportage)
                        htAanpassingen.Add("Verzonden", True)
                        htAanpassingen.Add("VerzondenDoor", Application.PersoonID)
                        htAanpassingen.Add("VerzendDatum", Now())
                        PMdb.UpdateRecords("tblXbrlRapportage", htAanpassingen, htWhere)

                        ' When the not-sent filter is on, the filter is switched to all before the
                        ' list is refilled.
                        If chkToonNietVerzonden.IsChecked = True Then
                            chkToonAlle.IsChecked = True
                        End If
                        VulKlantenLijst(True, False)

                    ElseIf File.Exists(sLogFile) = True Then
                        ' With no .xbrl but a .log present, the log opens in Notepad, and the
                        ' error message is set only if Notepad starts. If neither file exists, no
                        ' message is shown.
                        Dim processLogFile As Process = New Process()
                        processLogFile.StartInfo = New ProcessStartInfo("notepad.exe", sLogFile)
                        Try
                            processLogFile.Start()
                            sMelding = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & _
                            "Neem eventueel contact op met de afdeling Helpdesk."
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

                ' Resets the cursor before any message box, so the dialog does not appear with the
                ' wait cursor.
                Mouse.OverrideCursor = Nothing

                If sMelding <> "" Then PMmisc.Information(sMelding, Me)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes each command-line value through clsFuncties.ArgumentMetAanhalingstekens before it is
    ''' joined into the process arguments.
    ''' </summary>
    Private Function ZetChr34(ByVal sTekst As String) As String
        Return clsFuncties.ArgumentMetAanhalingstekens(sTekst)
    End Function

    ''' <summary>
    ''' Builds the -p argument as a run of "Key=value|" pairs, each ending with a pipe, the last one
    ''' included. For example, it starts with
    ''' "KvKBedrijf=&lt;number&gt;|SbicodeBedrijf=&lt;code&gt;|NaamBedrijf=&lt;name&gt;|" and ends
    ''' with "AanleverDatum=&lt;today&gt;|".
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String
        ' Needs at least one row in both virtualPMdtKrediet and virtualPMdtAlgemeen. Only the
        ' chamber of commerce number comes from the credit table; every other field comes from the
        ' general table.
        Dim dRowKrediet As DataRow = virtualPMdtKrediet.Rows(0)
        Dim sResult As String

        Dim dRow As DataRow = virtualPMdtAlgemeen.Rows(0)
        Dim sKvk As String = dRowKrediet.Item("AlgemeenKvknummer").ToString
        Dim sKvKBedrijf As String = "KvKBedrijf=" & sKvk & "|"
        Dim sSbi As String = dRow.Item("SbiBusinessCode").ToString
        Dim sSbicodeBedrijf As String = "SbicodeBedrijf=" & sSbi & "|"
        Dim sNaamBedrijf As String = "NaamBedrijf=" & dRow.Item("Namebusiness").ToString & "|"

        Dim sAdresBedrijf As String = "AdresBedrijf="
        Dim sHuisnummerBedrijf As String = "HuisnummerBedrijf="
        Dim sToevoegingBedrijf As String = "ToevoegingBedrijf="
        Dim sPostcodeBedrijf As String = "PostcodeBedrijf="
        Dim sPlaatsBedrijf As String = "PlaatsBedrijf="
        Dim sLandBedrijf As String = "LandBedrijf="

        sAdresBedrijf = sAdresBedrijf & dRow.Item("StreetNameNL_Stat").ToString & "|"
        sHuisnummerBedrijf = sHuisnummerBedrijf & dRow.Item("HouseNumberNL_Stat").ToString & "|"
        sToevoegingBedrijf = sToevoegingBedrijf & dRow.Item("HouseNumberAdditionNL_Stat").ToString & "|"
        sPostcodeBedrijf = sPostcodeBedrijf & dRow.Item("PostalCodeNL_Stat").ToString & "|"
        sPlaatsBedrijf = sPlaatsBedrijf & dRow.Item("PlaceOfResidenceNL_Stat").ToString & "|"
        sLandBedrijf = sLandBedrijf & dRow.Item("CountryNameISO_NL_Stat").ToString & "|"

        Dim sVerslagjaar As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"

        ' Both period dates and the delivery date use the sXbrlDatum format. The delivery date is
        ' always today, not a stored date.
        Dim sStartDatum As String = "PeriodeStartDatum=" & PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, False) & "|"
        Dim sEindDatum As String = "PeriodeEindDatum=" & PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, False) & "|"

        Dim sAanleverDatum As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"

        sResult = sKvKBedrijf & sSbicodeBedrijf & sNaamBedrijf & sAdresBedrijf & sHuisnummerBedrijf & sToevoegingBedrijf & sPostcodeBedrijf & sPlaatsBedrijf & sLandBedrijf & _
            sVerslagjaar & sStartDatum & sEindDatum & sAanleverDatum

        Return sResult

    End Function

    ''' <summary>
    ''' Validates the tabs in a fixed order and stops at the first tab that produces errors. Each
    ''' tab that passes has its grid disabled, which both locks it and makes the next run skip it. A
    ''' later run therefore re-checks only the failed tab and the ones after it, plus any grid that
    ''' has been enabled again.
    ''' </summary>
    Private Function CheckDataDataTablesVoorExport() As Boolean
        Dim bResult As Boolean = True
        sTekstCheckData = ""

        ' Shows a progress window; the DoEvents calls below let it and the tab focus changes
        ' repaint during the synchronous checks.
        Mouse.OverrideCursor = Cursors.Wait
        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Controleren van ingevoerde data..."
        frm.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        frm.Show()
        PMmisc.DoEvents()

        If grdAlgemeen.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            ' Resets the counter for each section, so CheckDataRow writes this section's name
            ' once, just before its first error.
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)
            CheckDataConsistentie(sAlgemeen)

            PMmisc.DoEvents()
            ' Jumps past the remaining sections and leaves this tab focused and its grid enabled,
            ' so the user lands on the fields to correct.
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdAlgemeen.IsEnabled = False

        End If

        If grdBalans.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)
            ' Previous-period tables are checked under the same section name, so their errors are
            ' listed in the same block as the current period's.
            If bVorigePeriodeOpnemen = True Then CheckDataEnkelvoudig(virtualPMdtBalansVorigePeriode, sBalans)
            CheckDataConsistentie(sBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdBalans.IsEnabled = False
        End If

        If grdWenv.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sWenv.ToLower & "..."
            tabWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtWenv, sWenv)
            If bVorigePeriodeOpnemen = True Then CheckDataEnkelvoudig(virtualPMdtWenvVorigePeriode, sWenv)
            CheckDataConsistentie(sWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdWenv.IsEnabled = False
        End If

        If grdGrondslagen.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
            ' Single-value tables check only their first row; the multiple-value tables check
            ' every row, each over its own column range.
            CheckDataMeervoudig(virtualPMdtGrondslagenMeervoudig, sGrondslagen)
            CheckDataConsistentie(sGrondslagen)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdGrondslagen.IsEnabled = False
        End If

        If grdToelichtingBalans.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
            ' All bank sub-tables are reported under the notes-to-balance heading.
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)
            If bVorigePeriodeOpnemen = True Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingBalansVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode, sToelichtingBalans)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode, sToelichtingBalans)
            End If
            CheckDataConsistentie(sToelichtingBalans)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdToelichtingBalans.IsEnabled = False
        End If

        If grdToelichtingWenv.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower & "..."
            tabToelichtingWenv.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv)
            CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv)
            If bVorigePeriodeOpnemen = True Then CheckDataEnkelvoudig(virtualPMdtToelichtingWenvVorigePeriode, sToelichtingWenv)
            CheckDataConsistentie(sToelichtingWenv)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdToelichtingWenv.IsEnabled = False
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
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdOverigeToelichtingen.IsEnabled = False
        End If

        If grdOverigeGegevens.IsEnabled = True Then
            frm.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)
            CheckDataMeervoudig(virtualPMdtOverigeGegevensMeervoudig, sOverigeGegevens)
            CheckDataConsistentie(sOverigeGegevens)
            PMmisc.DoEvents()
            If sTekstCheckData <> "" Then GoTo Stoppen
            grdOverigeGegevens.IsEnabled = False

        End If

        ' Reached only when every enabled section passed. Marking the report checked makes
        ' Controleren skip validation next time, and the previous-period option is locked so the
        ' checked data cannot change scope.
        tabAlgemeen.Focus()
        bGecontroleerd = True
        chkVorigePeriodeOpnemen.IsEnabled = False

' Both the passing path and each failing jump end here, so the progress window and wait cursor are
' always removed.
Stoppen:
        PMmisc.DoEvents()
        frm.Close()
        Mouse.OverrideCursor = Nothing

        ' On failure the checked flag is cleared and the full list of errors is wrapped in an
        ' explanation. Each error line has the form "description | value | type".
        If sTekstCheckData <> "" Then
            bGecontroleerd = False
            bResult = False
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & _
                "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."

            ' Writes the error list to a temp file and opens it in Notepad so it can be kept while
            ' the message box is open. Failures here are ignored and the message box is still
            ' shown.
            Try
                Dim sTempFile As String = System.IO.Path.GetTempFileName()

                Dim sr As StreamWriter = New StreamWriter(sTempFile)
                sr.WriteLine(sTekstCheckData)
                sr.Close()

                Process.Start("notepad.exe", sTempFile)
            Catch ex As Exception

            End Try

            PMmisc.Information(sTekstCheckData, Me)
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Validates all columns of the first row only; an empty table adds no errors.
    ''' </summary>
    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, ByVal sOnderdeel As String)
        Dim dRow As DataRow
        Dim iStartIndex As Integer
        Dim iEindIndex As Integer

        If dt.Rows.Count <> 0 Then
            dRow = dt.Rows(0)
            iStartIndex = 0
            iEindIndex = dt.Columns.Count - 1

            CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)
        End If
    End Sub

    ''' <summary>
    ''' Validates every row, but only over the column range that HaalAfwijkendeStartEnEindIndex
    ''' gives for the row's ID. Rows for which it returns False are not checked.
    ''' </summary>
    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, ByVal sOnderdeel As String)
        Dim iStartIndex As Integer
        Dim iEindIndex As Integer

        If dt.Rows.Count <> 0 Then
            ' Select("") returns an array of all rows, so the values CheckDataRow writes back do
            ' not disturb this loop.
            For Each dRow As DataRow In dt.Select("")
                Dim sID As String = dRow("ID").ToString
                iStartIndex = 0
                iEindIndex = 0

                If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) = True Then
                    CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks columns iStartIndex through iEindIndex of one row and appends a line to
    ''' sTekstCheckData for each value that fails its element's data type. Every value in the range
    ''' is trimmed and written back to the row, even when it is skipped afterwards.
    ''' </summary>
    Private Sub CheckDataRow(dt As DataTable, dRow As DataRow, iStartIndex As Integer, iEindIndex As Integer, sOnderdeel As String)

        For i As Integer = iStartIndex To iEindIndex
            dRow(i) = dRow(i).ToString.Trim

            Dim sValue As String = dRow(i).ToString
            If sValue <> "" Then

                'Controleren of er 'iets' is ingevuld
                Dim sDefaultValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)
                ' Values equal to the column's default count as not filled in and are skipped. A
                ' DBNull default formats as "", so every non-empty value in such a column goes on
                ' to be checked.
                If sValue <> sDefaultValue Then

                    ' The column name is used as the element name for every lookup that follows.
                    Dim sBelastingdienstElement As String = dt.Columns(i).ColumnName
                    ' Only elements that CheckRechtsvormCode accepts are validated. For three
                    ' tables there is a further filter, and a rejected element is skipped without
                    ' an error.
                    If CheckRechtsvormCode(sBelastingdienstElement) = True Then

                        If dt.TableName = virtualPMdtAlgemeen.TableName Then
                            If CheckAdresCode(sBelastingdienstElement) = False Then Continue For

                        ElseIf dt.TableName = virtualPMdtGrondslagen.TableName Then
                            If CheckGrondslagenCode(sBelastingdienstElement) = False Then Continue For

                        ElseIf dt.TableName = virtualPMdtOverigeGegevens.TableName Then
                            If CheckVerklaringCode(sBelastingdienstElement) = False Then Continue For
                        End If

                        ' An element with no known data type is not validated at all.
                        Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sBelastingdienstElement)
                        If sDataType <> "" Then
                            If CheckWaardeObvDataType(sValue, sDataType, False) = False Then
                                Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sBelastingdienstElement)
                                ' Writes the section name before the first error of the section;
                                ' iTellerCheckData is reset per section by the caller.
                                If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
                                ' Uses the element's description when one exists and the column
                                ' name otherwise. For example, "abc" failing a numeric type gives
                                ' "Omschrijving | abc | type".
                                sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sBelastingdienstElement) & " | " & sValue & " | " & sDataType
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
