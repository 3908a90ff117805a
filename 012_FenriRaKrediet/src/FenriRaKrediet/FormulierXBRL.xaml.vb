' Partial window code for a credit report form. It sizes list view columns from a column spec
' string. It counts and sums rows of the current data table for the current tuple and period, and
' adds or deletes rows through a context menu. It checks every unlocked tab in a fixed order and
' locks each tab that passes. Sending then saves the data and writes a map file to the temp
' folder. It builds the export XML and a pipe-delimited client data string, picks an instance XSD
' and runs an external program. The report is marked as sent when an .xbrl file appears. Most
' methods share window-level state: currentDataTable, currentID, bVorigePeriode, currentListView,
' bGecontroleerd and sTekstCheckData.
Option Explicit On
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports FenriRaKrediet.PMmisc
Imports FenriRaKrediet.PMfuncties
Imports FenriRaKrediet.CifCodesKrediet
Imports FenriRaKrediet.XbrlConstants
Imports FenriRaKrediet.FlameUserControls
Imports System.Windows.Threading

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

#Region "Header en voettekst kolommen"
    ''' <summary>
    ''' Each entry in sKolommen has the form "property;width;header", and entries are separated by
    ''' commas. For example, "Naam;150;Name,Bedrag;80;Amount" gives the column whose
    ''' SortPropertyName is "Bedrag" a width of 80 and the header "Amount".
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)
        'Zet de kolombreedte en header
        Dim aryKolommen() As String
        Dim aryKolom() As String
        Dim gridViewKolommen As GridView
        ' The loop variable has this type, so every column in the GridView must be a
        ' SortableGridViewColumn; For Each converts each column to it.
        Dim col As SortableWPFGridView.SortableGridViewColumn
        Dim idxKolom As Integer = 0
        Dim dblBreedte As Double = 0
        Dim sPropertyName As String = ""
        Dim sHeader As String = ""

        ' TryCast gives Nothing when the view is not a GridView, so the list view must use a
        ' GridView for the loop below to work.
        gridViewKolommen = TryCast(lvw.View, GridView)
        aryKolommen = Split(sKolommen, ",")

        For Each col In gridViewKolommen.Columns
            dblBreedte = 0
            sHeader = ""
            sPropertyName = col.SortPropertyName
            For idxKolom = 0 To aryKolommen.GetLength(0) - 1
                aryKolom = Split(aryKolommen(idxKolom).ToString, ";")
                ' Only the property name part of the entry is trimmed before the comparison with
                ' SortPropertyName.
                If Trim(aryKolom(0).ToString) = sPropertyName Then
                    Try
                        ' The header is read before the width. An entry with only a name fails
                        ' here, so the header stays empty and the width falls back to 120. An
                        ' entry with a header but a non-numeric width keeps its header and also
                        ' gets 120.
                        sHeader = aryKolom(2).Trim
                        dblBreedte = CDbl(aryKolom(1).Trim)
                    Catch ex As Exception
                        dblBreedte = 120
                    End Try
                    ' Only the first matching entry counts, so a later duplicate entry for the
                    ' same property is ignored.
                    Exit For
                Else
                    dblBreedte = 0
                    sHeader = ""
                End If
            Next
            ' A column with no matching entry ends with width 0, which hides it in the grid.
            col.Width = dblBreedte
            ' If the entry has no header text, the column keeps the header it already had.
            If Not sHeader = "" Then
                col.Header = sHeader
            End If
        Next

    End Sub

#End Region

#Region "Aantal en totaalbedrag uit DataTable"
    ''' <summary>
    ''' Haalt het aantal regels uit een datatable op basis van de opgegeven parameters
    ''' </summary>
    ''' <param name="dt">Te doorzoeken datatable / Default currentDataTable</param>
    ''' <param name="sID">Tuple / Default currentID</param>
    ''' <param name="sConditie">Te hanteren conditie in addition tot tuple en IsVorigePeriode</param>
    ''' <returns>Integer</returns>
    Private Function HaalAantalUitDataTable(Optional dt As DataTable = Nothing, Optional sID As String = "", Optional sConditie As String = "") As Integer
        ' Leaving out an argument falls back to the window's current table and tuple ID. The
        ' result is the number of rows that match the filter.
        If dt Is Nothing Then dt = currentDataTable
        If sID = "" Then sID = currentID
        HaalAantalUitDataTable = 0
        ' sConditie is appended with no separator, so a caller must start it with its own " AND
        ' ...". For example, three current-period rows and one previous-period row for the ID give
        ' 3 when bVorigePeriode is False.
        Dim dr() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0") & sConditie)
        For Each drCurrent As DataRow In dr
            HaalAantalUitDataTable = HaalAantalUitDataTable + 1
        Next
    End Function
    ''' <summary>
    ''' Sums one column over the rows of currentDataTable that belong to currentID and the active
    ''' period. Each cell is cleaned and written back first, so the table itself changes. For
    ''' example, cells "100", "", "x" and " 25 " become 100, 0, 0 and 25, and the sum is 125.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(sKolom As String) As Double
        HaalTotaalBedragUitDataTable = 0
        Dim dr() As DataRow = currentDataTable.Select("ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))
        For Each drCurrent As DataRow In dr
            ' The trimmed text replaces the stored value before the checks, so the cell ends up
            ' trimmed even when it is valid.
            drCurrent(sKolom) = drCurrent(sKolom).ToString.Trim
            Dim tekst As String = drCurrent(sKolom).ToString
            ' Blank and non-numeric cells are stored as 0, so the CDbl below never sees text it
            ' cannot convert.
            If tekst = "" Then
                drCurrent(sKolom) = 0
            ElseIf Not IsNumeric(tekst) Then
                drCurrent(sKolom) = 0
            End If
            HaalTotaalBedragUitDataTable = HaalTotaalBedragUitDataTable + CDbl(drCurrent(sKolom))
        Next

    End Function

#End Region


#Region "Toevoegen en verwijderen items"
    ''' <summary>
    ''' The delete item must be the second entry of the lvwContextMenu resource, because it is
    ''' reached by index 1. The other items are not changed here.
    ''' </summary>
    Private Sub ContextMenuOpen()
        Dim ctxMenu As ContextMenu
        Dim mnuVerwijderen As MenuItem
        Dim sGUID As String = ""
        ctxMenu = CType(Me.FindResource("lvwContextMenu"), ContextMenu)
        ' An empty list never offers delete.
        If currentListView.Items.Count = 0 Then
            CType(ctxMenu.Items(1), MenuItem).IsEnabled = False
        Else
            mnuVerwijderen = CType(ctxMenu.Items(1), MenuItem)
            Try
                ' Any error while reading the selection, such as no row being selected, is
                ' swallowed and leaves sGUID empty, so delete is disabled.
                sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
            Catch ex As Exception

            End Try
            ' Delete is enabled only when the selected row has a GUID, because deletion finds rows
            ' by GUID.
            If sGUID <> "" Then
                mnuVerwijderen.IsEnabled = True
            Else
                mnuVerwijderen.IsEnabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The new row gets the current tuple ID and period flag, so it falls inside the filter used by
    ''' the count and sum functions. Its new GUID is how the row is found again for selection and
    ''' deletion.
    ''' </summary>
    Private Sub mnuToevoegen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim dr As DataRow = currentDataTable.NewRow
        Dim sGUID As String = Guid.NewGuid.ToString
        dr("ID") = currentID
        dr("GUID") = sGUID
        dr("IsVorigePeriode") = bVorigePeriode
        ' The row is added before any selection attempt, so it stays in the table even if
        ' selecting or scrolling fails below.
        currentDataTable.Rows.Add(dr)
        Try
            PMmisc.SelectDataRowInListView(currentListView, "GUID", sGUID)
            ' If no row ends up selected, SelectedIndex is -1 and the indexer throws; the empty
            ' Catch ignores that.
            currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub mnuVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim mnuVerwijderen As MenuItem = CType(sender, MenuItem)
        Try
            ' In VB a Nothing string equals "", so a missing GUID value skips the deletion just
            ' like an empty one.
            Dim sGUID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")
            If sGUID <> "" Then
                Dim dr() As DataRow = currentDataTable.Select("GUID='" & sGUID & "'")
                For Each drCurrent As DataRow In dr
                    ' Every row with the GUID is deleted. DataRow.Delete removes rows that were
                    ' added since the last AcceptChanges, and marks other rows as Deleted until
                    ' changes are accepted.
                    drCurrent.Delete()
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Controleren en verzenden"
    Private Sub cmdControleren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' A value of 0 means no report is active, so nothing is checked.
        If iActieveRapportage = 0 Then Exit Sub
        Dim bHeeftCoControle3 As Boolean = Controleren()
        ' Only success is reported here; the check methods show their own failure messages.
        If bHeeftCoControle3 Then
            PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine & "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)
        End If
    End Sub
    Private Function Controleren() As Boolean
        ' Once a full check has passed, later calls return True without checking again until the
        ' flag is cleared.
        If bGecontroleerd Then
            Controleren = True
            Exit Function
        End If
        If bVorigePeriodeOpnemen Then
            ' Single-record tables keep the current period in row 0 and the previous period in row
            ' 1. With fewer than two balance rows there is no previous-period data yet.
            If virtualPMdtBalans.Rows.Count < 2 Then
                PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Controleren = False
                Exit Function
            End If
            If bKeuzesGewijzigdMaarVorigePeriodeNogNiet Then
                PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm, het type jaarrekening of het type grondslag gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine & "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
                tabBalans.Focus()
                Controleren = False
                Exit Function
            End If
        End If
        ' Form values are copied into the data tables first, because the checks read only the
        ' tables. Skipping this step would check stale data.
        OpslaanDataVanFormulierInDataTables()
        Dim bIsGecontroleerd As Boolean = CheckDataDataTablesVoorExport()
        If bIsGecontroleerd Then
            Controleren = True
            Exit Function
        End If
        Controleren = False
    End Function
    Private Sub cmdVerzenden_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' This local variable hides the outer bGecontroleerd. The outer flag is still set and read
        ' by Controleren and CheckDataDataTablesVoorExport.
        Dim bGecontroleerd As Boolean
        If Not iActieveRapportage = 0 Then
            bGecontroleerd = Controleren()
            If bGecontroleerd Then
                ' The report is saved only after it passed the check.
                OpslaanDataXML(iActieveRapportage)
                ' The external program is expected in the same folder as the running assembly.
                Dim sPad As String = Path.GetDirectoryName([Assembly].GetExecutingAssembly.Location)
                Dim sVolledigPadSBRManager As String = sPad & "\" & sBestandsnaamSBRManager
                If Not IO.File.Exists(sVolledigPadSBRManager) Then
                    PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sPad & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
                    Exit Sub
                End If
                'Haal de ingevulde Semansys-informatie op
                Try
                    'Haal de bewerkte SBR-map op uit de databank en schrijf deze weg naar een Temp-directory
                    Dim sPadTemp As String
                    sPadTemp = Path.GetTempPath
                    ' The temp file name is fixed, so each send overwrites the previous map file.
                    sVolledigPadSemansysMapXML = sPadTemp & "\" & "BRANODEX-Map.xml"
                    ' The map is fetched for the reporting year iRapportageJaar.
                    Using istream As Stream = PMfuncties.HaalStreamMapXML(iRapportageJaar)
                        Using oFile As New FileStream(sVolledigPadSemansysMapXML, FileMode.Create)
                            ' The stream is copied byte by byte, Length times. A failure stops the send
                            ' here; the File.Exists check below stops it when the file is missing.
                            For intIndex As Integer = 1 To istream.Length
                                oFile.WriteByte(istream.ReadByte())
                            Next
                            oFile.Close()
                        End Using
                    End Using
                Catch ex As Exception
                    PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden aangemaakt." & Environment.NewLine & Environment.NewLine & "Neem contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End Try

                ' This second guard stops the send if the copy produced no file.
                If Not IO.File.Exists(sVolledigPadSemansysMapXML) Then
                    PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden gevonden." & Environment.NewLine & Environment.NewLine & "Neem contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End If

                'Maak de export-XML aan
                Dim bIsGelukt As Boolean
                ' A failed export stops the send before the external program is started.
                bIsGelukt = MaakExportXml()
                If Not bIsGelukt Then
                    PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
                    Exit Sub
                End If
                ' The client data goes to the external program as a single -p argument.
                Dim sXbrlKlantData As String = XbrlKlantDataGenerate()

                ' The instance XSD depends on the legal form, the annual report type and the basis
                ' type. Any legal form other than the two named ones uses sInstanceXSD_N. For
                ' those two, "Vennootschappelijk" with "Fiscaal" gives _R_F; another report type
                ' with a non-"Fiscaal" basis gives _R_C_CNS. The string comparisons are exact.
                Dim sInstanceXSD As String = ""
                If (sActieveRechtsvorm <> "Besloten vennootschap") And
                    (sActieveRechtsvorm <> "Naamloze vennootschap") Then
                    sInstanceXSD = sInstanceXSD_N
                Else
                    If sActieveJaarrekeningType <> "Vennootschappelijk" Then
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
                End If

                Dim p As New Process
                p.StartInfo.FileName = sVolledigPadSBRManager
                ' Every argument value is wrapped by ZetChr34, so paths and texts that contain
                ' spaces stay single arguments.
                p.StartInfo.Arguments = "-m " & ZetChr34(sVolledigPadSemansysMapXML) & " -t " & ZetChr34(sInstanceXSD) & " -p " & ZetChr34(sXbrlKlantData) & " -x " & ZetChr34(sVolledigPadSemansysExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)

                ' WaitForExit blocks this UI thread until the program ends; the wait cursor shows
                ' that the window is busy.
                Mouse.OverrideCursor = Cursors.Wait
                p.Start()
                p.WaitForExit()
                Dim sMsg As String = ""
                Try
                    'Uitvoeren is gelukt: haal tijdelijk aangemaakte bestanden weg
                    IO.File.Delete(sVolledigPadSemansysExportXML)
                    IO.File.Delete(sVolledigPadSemansysMapXML)
                    ' The last three characters ("xml") are swapped for the new extension. For
                    ' example, C:\tmp\export.xml gives C:\tmp\export.xbrl and C:\tmp\export.log.
                    Dim sVolledigPadXBRL As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "xbrl"
                    Dim sVolledigPadLOG As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "log"

                    ' Success is judged only by the existence of the .xbrl file; the exit code of
                    ' the process is not read.
                    If IO.File.Exists(sVolledigPadXBRL) Then
                        Dim colUpdate As New Hashtable
                        Dim colCriteria As New Hashtable
                        ' The tblXbrlRapportage row with this RapportID records that it was sent,
                        ' who sent it and when.
                        colCriteria.Add("RapportID", iActieveRapportage)
                        colUpdate.Add("Verzonden", True)
                        colUpdate.Add("VerzondenDoor", Application.PersoonID)
                        colUpdate.Add("VerzendDatum", Now)
                        _pmDatabase.UpdateRecords("tblXbrlRapportage", colUpdate, colCriteria)
                        ' The local flag and the visibility update keep the window in step with
                        ' the database change.
                        bVerzonden = True
                        ZichtbaarheidRapportageVerzenden()
                    Else
                        ' On failure a message is always shown; it says the log file was opened
                        ' only when the log file exists and Notepad starts.
                        sMsg = "Er is een fout opgetreden bij het verzenden van de gegevens." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                        If IO.File.Exists(sVolledigPadLOG) Then
                            Dim onProcess As New Process
                            onProcess.StartInfo = New ProcessStartInfo("notepad.exe", sVolledigPadLOG)
                            Try
                                onProcess.Start()
                                sMsg = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & _
                                        "Neem eventueel contact op met de afdeling Helpdesk."
                            Catch
                            End Try
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' The cursor is reset after the Try block, so it is also cleared when an exception
                ' was swallowed.
                Mouse.OverrideCursor = Nothing
                ' A message appears only on the failure path; a successful send shows none.
                If sMsg <> "" Then PMmisc.Information(sMsg, Me)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Wraps a value in double quotes for the command line and escapes inner quotes with a
    ''' backslash. For example, ab"c becomes "ab\"c". Nothing becomes an empty quoted string.
    ''' </summary>
    Private Function ZetChr34(ByVal sTekst As String) As String
        If sTekst Is Nothing Then sTekst = ""
        ZetChr34 = Chr(34) & sTekst.Replace(Chr(34), "\" & Chr(34)) & Chr(34)
    End Function
    Private Function XbrlKlantDataGenerate() As String
        XbrlKlantDataGenerate = ""
        ' Both data tables must have at least one row, because row 0 is read directly.
        Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)
        Dim drAlgemeen As DataRow
        drAlgemeen = virtualPMdtAlgemeen.Rows(0)
        Dim sKvKBedrijf As String
        Dim sSbiCodeBedrijf As String
        Dim sNaamBedrijf As String
        Dim sAdresBedrijf As String
        Dim sHuisnummerBedrijf As String
        Dim sToevoegingBedrijf As String
        Dim sPostcodeBedrijf As String
        Dim sPlaatsBedrijf As String
        Dim sLandBedrijf As String
        ' Each field is written as key=value and ended with "|". The fields always come in the
        ' same order, so the result has the form
        ' "KvKBedrijf=…|SbicodeBedrijf=…|…|AanleverDatum=…|".
        sKvKBedrijf = drAlgemeen("bankcd_RegistrationChamberOfCommerce").ToString
        sKvKBedrijf = "KvKBedrijf=" & sKvKBedrijf & "|"
        sSbiCodeBedrijf = drAlgemeen("SbiBusinessCode").ToString
        sSbiCodeBedrijf = "SbicodeBedrijf=" & sSbiCodeBedrijf & "|"
        sNaamBedrijf = "NaamBedrijf=" & drAlgemeen("NameBusiness").ToString & "|"
        sAdresBedrijf = "AdresBedrijf="
        sHuisnummerBedrijf = "HuisnummerBedrijf="
        sToevoegingBedrijf = "ToevoegingBedrijf="
        sPostcodeBedrijf = "PostcodeBedrijf="
        sPlaatsBedrijf = "PlaatsBedrijf="
        sLandBedrijf = "LandBedrijf="
        sAdresBedrijf = sAdresBedrijf & drAlgemeen("StreetNameNL").ToString & "|"
        sHuisnummerBedrijf = sHuisnummerBedrijf & drAlgemeen("HouseNumberNL").ToString & "|"
        sToevoegingBedrijf = sToevoegingBedrijf & drAlgemeen("HouseNumberAdditionNL").ToString & "|"
        sPostcodeBedrijf = sPostcodeBedrijf & drAlgemeen("PostalCodeNL").ToString & "|"
        sPlaatsBedrijf = sPlaatsBedrijf & drAlgemeen("PlaceOfResidenceNL").ToString & "|"
        sLandBedrijf = sLandBedrijf & drAlgemeen("CountryName_NL").ToString & "|"

        Dim sVerslagJaar As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"
        ' The period dates come from the general data row and are formatted with sXbrlDatum.
        Dim sPeriodeStartDatum As String = "PeriodeStartDatum=" & Format(drAlgemeen("StartDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        Dim sPeriodeEindDatum As String = "PeriodeEindDatum=" & Format(drAlgemeen("EndDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
        ' The delivery date is always the current day, not a stored value.
        Dim sAanleverDatum As String = "AanleverDatum=" & Format(Today(), sXbrlDatum) & "|"
        XbrlKlantDataGenerate = sKvKBedrijf & sSbiCodeBedrijf & sNaamBedrijf & sAdresBedrijf & sHuisnummerBedrijf & sToevoegingBedrijf & sPostcodeBedrijf & sPlaatsBedrijf & sLandBedrijf & sVerslagJaar & sPeriodeStartDatum & sPeriodeEindDatum & sAanleverDatum
    End Function
#End Region

#Region "Controles"
    ''' <summary>
    ''' Checks each tab whose grid is still enabled, in a fixed order from general data to other
    ''' data. It stops at the first tab that leaves text in sTekstCheckData. Each tab that passes is
    ''' locked by disabling its grid, so a later run starts at the first tab that failed. For
    ''' example, if the general tab passes and the balance tab fails, the general tab is locked, the
    ''' balance tab gets focus and the later tabs are not checked.
    ''' </summary>
    Private Function CheckDataDataTablesVoorExport() As Boolean
        Dim bIsOK As Boolean = True
        ' The error text is shared with the check methods and is cleared here so that only errors
        ' from this run count.
        sTekstCheckData = ""

        ' The wait cursor and the progress window stay open until LaatsteStap, on both the success
        ' path and the failure path.
        Mouse.OverrideCursor = Cursors.Wait
        'Toon het venster met informatie terzake van de controlebewerking
        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Controleren van ingevoerde data..."
        frm.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        frm.Show()
        PMmisc.DoEvents()

        ' A disabled grid means the tab passed an earlier check and is locked, so it is skipped.
        If grdAlgemeen.IsEnabled Then
            frm.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower() & "..."
            tabAlgemeen.Focus()
            PMmisc.DoEvents()
            ' The counter restarts at zero before each tab's checks.
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)
            ' With the previous period included, the general tab also checks rows of the multi-row
            ' explanation table, passing the flag that marks them as previous-period data held in
            ' current-period rows.
            If bVorigePeriodeOpnemen Then
                CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sAlgemeen, False, True)
                ' The previous-period employee counts are columns of row 0 of the credit table,
                ' not a separate previous-period row.
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesNetherlandsVorigePeriode", sAlgemeen)
                CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesAbroadVorigePeriode", sAlgemeen)
            End If

            CheckDataConsistentie(sAlgemeen)
            PMmisc.DoEvents()
            ' Any error text ends the run at this tab; GoTo skips every later tab.
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdAlgemeen.IsEnabled = False
            End If
        End If
        If grdBalans.IsEnabled Then
            frm.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."
            tabBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)
            ' The previous-period pass checks row 1 of the same single-record table.
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, True)
            End If
            CheckDataConsistentie(sBalans)
            PMmisc.DoEvents()
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdBalans.IsEnabled = False
            End If
        End If


        If grdWenv.IsEnabled Then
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
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdWenv.IsEnabled = False
            End If
        End If
        ' The accounting-policies tab has no previous-period pass.
        If grdGrondslagen.IsEnabled Then
            frm.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."
            tabGrondslagen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
            CheckDataMeervoudig(virtualPMdtGrondslagenMeervoudig, sGrondslagen)
            CheckDataConsistentie(sGrondslagen)
            PMmisc.DoEvents()
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdGrondslagen.IsEnabled = False
            End If
        End If
        ' The balance explanation tab checks its single-record table and four multi-row tables,
        ' and repeats all five for the previous period when that period is included.
        If grdToelichtingBalans.IsEnabled Then
            frm.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."
            tabToelichtingBalans.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
            CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)
            ' The previous-period pass uses the same five tables, with the previous-period flag
            ' set.
            If bVorigePeriodeOpnemen Then
                CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans, True)
                CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans, True)
            End If

            CheckDataConsistentie(sToelichtingBalans)
            PMmisc.DoEvents()
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdToelichtingBalans.IsEnabled = False
            End If
        End If
        ' Only the single-record table gets a previous-period pass; the multi-row table is checked
        ' for the current period only.
        If grdToelichtingWenv.IsEnabled Then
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
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdToelichtingWenv.IsEnabled = False
            End If
        End If
        If grdOverigeToelichtingen.IsEnabled Then
            frm.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower & "..."
            tabOverigeToelichtingen.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen)
            CheckDataConsistentie(sOverigeToelichtingen)
            PMmisc.DoEvents()
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdOverigeToelichtingen.IsEnabled = False
            End If
        End If
        ' The last tab has only a single-record check.
        If grdOverigeGegevens.IsEnabled Then
            frm.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."
            tabOverigeGegevens.Focus()
            PMmisc.DoEvents()
            iTellerCheckData = 0
            CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)
            CheckDataConsistentie(sOverigeGegevens)
            PMmisc.DoEvents()
            If Not sTekstCheckData = "" Then
                GoTo LaatsteStap
            Else
                'Zet op slot
                grdOverigeGegevens.IsEnabled = False
            End If
        End If
        ' Reaching this point means every unlocked tab passed, so the check counts as complete.
        tabAlgemeen.Focus()
        bGecontroleerd = True
        'Schakel de checkbox hiervoor uit
        chkVorigePeriodeOpnemen.IsEnabled = False

' Reached by GoTo after a failing tab, or by falling through after success; the progress window
' and cursor are cleaned up in both cases.
LaatsteStap:
        PMmisc.DoEvents()
        frm.Close()
        Mouse.OverrideCursor = Nothing
        'Toon alle fouten in 1 messagebox indien aanwezig

        If Not sTekstCheckData = "" Then
            ' A failure clears the passed flag, so the next Controleren call checks again.
            bGecontroleerd = False
            bIsOK = False
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & _
                "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."
            Try
                ' The full error list is also written to a temp file and opened in Notepad. Any
                ' failure there is ignored, and the message box below is still shown.
                Dim sTmp As String = IO.Path.GetTempFileName()
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(sTmp)
                sw.WriteLine(sTekstCheckData)
                sw.Close()
                Process.Start("notepad.exe", sTmp)
            Catch ex As Exception

            End Try
            PMmisc.Information(sTekstCheckData, Me)
        End If
        Return bIsOK
    End Function

    ''' <summary>
    ''' Checks one row across all of its columns. Row 0 holds the current period and row 1 the
    ''' previous period.
    ''' </summary>
    Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, sOnderdeel As String, Optional bBetreftVorigePeriode As Boolean = False)
        ' An empty table, or a previous-period request on a table with only one row, is skipped
        ' without adding errors.
        If dt.Rows.Count = 0 Then Exit Sub
        If bBetreftVorigePeriode And dt.Rows.Count = 1 Then Exit Sub
        Dim dr As DataRow = Nothing
        If bBetreftVorigePeriode Then
            dr = dt.Rows(1)
        Else
            dr = dt.Rows(0)
        End If
        Dim iStartIndex As Integer = 0
        ' For example, a 3-column table checked for the previous period passes row 1 with column
        ' indexes 0 to 2.
        Dim iEindIndex As Integer = dt.Columns.Count - 1
        CheckDataRow(dt, dr, iStartIndex, iEindIndex, sOnderdeel, False)
    End Sub

    ''' <summary>
    ''' Multi-row tables hold several rows per tuple, and each row is identified by its ID and its
    ''' period flag. Only rows for the requested period are checked.
    ''' </summary>
    Private Sub CheckDataMeervoudig(ByRef dt As DataTable, sOnderdeel As String, Optional bBetreftVorigePeriode As Boolean = False, Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        If dt.Rows.Count = 0 Then Exit Sub
        ' The last optional flag is not used for row selection; it is only passed on to
        ' CheckDataRow.
        Dim dr() As DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        For Each drCurrent As DataRow In dr
            Dim sID As String = drCurrent("ID").ToString
            ' For the two tables named here, a row is checked only when
            ' CheckRechtsvormEnConsolidatieTuple accepts its tuple ID. Rows of every other table
            ' are always checked. The tables are matched by TableName.
            If Not (dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName) OrElse CheckRechtsvormEnConsolidatieTuple(sID) Then
                Dim iStartIndex As Integer = 0
                Dim iEindIndex As Integer = 0
                ' The column range for the tuple comes back through the two ByRef indexes; when
                ' the lookup returns False, the row is not checked.
                If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) Then
                    CheckDataRow(dt, drCurrent, iStartIndex, iEindIndex, sOnderdeel, bBetreftVorigePeriodeMaarInHuidige)
                End If
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
