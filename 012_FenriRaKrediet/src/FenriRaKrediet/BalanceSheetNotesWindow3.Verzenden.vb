Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
  Inherits Window

  ''' <summary>
  ''' Each comma-separated entry of sKolommen reads "PropertyName;Width;Header";
  ''' "Naam;150;Omschrijving" gives the column bound to Naam a width of 150 and the header
  ''' Omschrijving.
  ''' </summary>
  Private Sub ZetKolommen(lvw As ListView)
    Dim gdvw As GridView = TryCast(lvw.View, GridView)
    Dim gdvwc As SortableWPFGridView.SortableGridViewColumn
    Dim s(), t() As String
    Dim i As Integer = 0
    Dim dBreedte As Double = 0
    Dim sPropertyName As String = ""
    Dim sHeader As String = ""

    ' Initialiseren
    s = Split(sKolommen, ",")

    ' A column with no matching entry ends up with width 0, which hides it in the grid.
    For Each gdvwc In gdvw.Columns

      ' Initialiseren
      dBreedte = 0
      sHeader = ""

      sPropertyName = gdvwc.SortPropertyName

      For i = 0 To s.GetLength(0) - 1
        t = Split(s(i).ToString(), ";")
        ' The match against SortPropertyName is exact and case-sensitive after trimming.
        If (Trim(t(0).ToString()) = sPropertyName) Then
          Try
            ' Breedte en Caption zetten
            sHeader = t(2).Trim()
            dBreedte = CDbl(t(1).Trim())
            Exit For
          Catch ex As Exception
            ' Instellen op een breedte van 120
            dBreedte = 120
            Exit For
          End Try
        Else
          ' Initialiseren
          dBreedte = 0
          sHeader = ""
        End If
      Next

      ' Breedte en Caption zetten
      gdvwc.Width = dBreedte

      ' An empty header keeps whatever header the column already had.
      If sHeader <> "" Then
        gdvwc.Header = sHeader
      End If

    Next

  End Sub

  ''' <summary>
  ''' Defaults to the current table and ID. sConditie is appended as is, so it must begin with " AND
  ''' ", e.g. " AND Bedrag &gt; 0".
  ''' </summary>
  Private Function HaalAantalUitDataTable(Optional ByVal dt As DataTable = Nothing, Optional ByVal sID As String = "", Optional ByVal sConditie As String = "") As Integer
    Dim dr As DataRow
    Dim drs() As DataRow
    Dim i As Integer = 0

    If dt Is Nothing Then
      dt = currentDataTable
    End If
    If sID = "" Then
      sID = currentID
    End If

    Dim s As String = "ID='" & sID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0") & sConditie
    drs = dt.Select(s)

    For Each dr In drs
      i += 1
    Next

    HaalAantalUitDataTable = i
  End Function

  ''' <summary>
  ''' Writes back into the table: each cell is trimmed, and blank or non-numeric cells become 0.
  ''' Cells " 100 ", "" and "x" total 100 and are stored as "100", 0 and 0.
  ''' </summary>
  Private Function HaalTotaalBedragUitDataTable(ByVal sKolom As String) As Double
    Dim dr As DataRow
    Dim drs() As DataRow
    Dim d As Double = 0
    Dim sBedrag As String

    Dim s As String = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
    drs = currentDataTable.Select(s)

    For Each dr In drs

      ' Trimmen
      dr(sKolom) = dr(sKolom).ToString.Trim

      ' Het huidige bedrag bepalen
      sBedrag = dr(sKolom).ToString

      ' Indien leeg, dan waarde 0 zetten
      If sBedrag = "" Then
        dr(sKolom) = 0
      ElseIf Not IsNumeric(sBedrag) Then
        dr(sKolom) = 0
      End If

      ' Totaal opzetten
      d = d + CDbl(dr(sKolom))

    Next

    HaalTotaalBedragUitDataTable = d
  End Function

  ''' <summary>
  ''' Item 1 of lvwContextMenu is the copy entry. It is enabled only when the selected row has a
  ''' GUID.
  ''' </summary>
  Private Sub ContextMenuOpen()
    Dim cm As ContextMenu = CType(Me.FindResource("lvwContextMenu"), ContextMenu)

    ' Indien geen items, dan is alles gedisabled
    If currentListView.Items.Count = 0 Then
      CType(cm.Items(1), MenuItem).IsEnabled = False
      Exit Sub
    End If

    Dim mnuCopy As MenuItem = CType(cm.Items(1), MenuItem)
    Dim sGUID As String = ""

    ' GUID ophalen
    Try
      ' With no selection this throws. The GUID then stays empty and the entry is disabled.
      sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
    Catch ex As Exception
    End Try

    ' Controle uitvoeren
    If sGUID <> "" Then
      mnuCopy.IsEnabled = True
    Else
      mnuCopy.IsEnabled = False
    End If

  End Sub

  ''' <summary>
  ''' The new row gets the current ID and period so the filtered list shows it. Its GUID is the key
  ''' for selecting and deleting it later.
  ''' </summary>
  Private Sub mnuToevoegen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    Dim dr As DataRow = currentDataTable.NewRow
    Dim sGUID As String = Guid.NewGuid.ToString
    dr("ID") = currentID
    dr("GUID") = sGUID
    dr("IsVorigePeriode") = bVorigePeriode
    currentDataTable.Rows.Add(dr)

    Try
      PMmisc.SelectDataRowInListView(currentListView, "GUID", sGUID)
      ' If the row is not found, SelectedIndex is -1 and Items(-1) throws. That is swallowed, so
      ' nothing scrolls.
      currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
    Catch ex As Exception
    End Try
  End Sub

  Private Sub mnuVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    Dim mnuVerwijderen As MenuItem = CType(sender, MenuItem)
    Dim sGUID As String = ""

    Try
      ' GUID ophalen
      sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")

      If sGUID <> "" Then

        ' Rows added since the last AcceptChanges are removed outright. Other rows stay as Deleted
        ' until changes are accepted.
        Dim drs() As DataRow = currentDataTable.Select("GUID='" & sGUID & "'")
        Dim dr As DataRow

        For Each dr In drs
          dr.Delete()
        Next

      End If

    Catch ex As Exception
    End Try
  End Sub

  Private Sub cmdControleren_Click(sender As Object, e As System.Windows.RoutedEventArgs)
    ' With no active report (0), nothing is checked.
    If iActieveRapportage = 0 Then
      Exit Sub
    End If

    If Controleren() Then
      PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine & "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)
    End If

  End Sub

  ''' <summary>
  ''' Once bGecontroleerd is set, the checks are skipped. Only CheckDataDataTablesVoorExport sets
  ''' it, after every enabled tab has passed.
  ''' </summary>
  Private Function Controleren() As Boolean
    If bGecontroleerd Then

      ' De rapportage staat al gecontroleerd
      Controleren = True

    Else
      If bVorigePeriodeOpnemen Then
        ' Previous-period data lives in row 1 of the balance table, so fewer than 2 rows means
        ' none has been entered.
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

      ' gegevens uit de velden opslaan in de datatabels, op basis van het actieve tabblad
      OpslaanDataVanFormulierInDataTables()

      ' Controleren
      If Not CheckDataDataTablesVoorExport() Then
        Controleren = False
      Else
        Controleren = True
      End If
    End If
  End Function

  ''' <summary>
  ''' Order matters: check, store the XML, find the tool, write the map file, build the export, pick
  ''' the taxonomy, run the tool, then clean up and record the result.
  ''' </summary>
  Private Sub cmdVerzenden_Click(sender As Object, e As System.Windows.RoutedEventArgs)
    If iActieveRapportage = 0 Then
      Exit Sub
    End If

    ' eerst opnieuw controleren (overslaan indien al succesvol gecontroleerd)
    If Not Controleren() Then
      Exit Sub
    End If

    ' Pas wanneer alles correct staat -> opslaan data in xml tabel in sql database
    OpslaanDataXML(iActieveRapportage)

    ' ->Sbr Manager
    ' sbrmanager aanroepen
    Dim sDirectory As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    Dim sVolledigPadSBR As String = sDirectory & "\" & sBestandsnaamSBRManager
    If Not File.Exists(sVolledigPadSBR) Then
      PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sDirectory & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
      Exit Sub
    End If

    ' Uitlezen mapXml en dit tijdelijk eerst naar een tempbestand schrijven
    Try
      Dim sTempPath As String = Path.GetTempPath
      sVolledigPadSemansysMapXML = sTempPath & "\BRANODEX-Map.xml"
      ' Errors while copying the map stream are swallowed. The File.Exists check below is the only
      ' place a failure shows.
      Dim st As Stream = PMfuncties.HaalStreamMapXML(iRapportageJaar)

      Dim fs As New FileStream(sVolledigPadSemansysMapXML, FileMode.Create)
      For z As Integer = 1 To CInt(st.Length)
        fs.WriteByte(CType(st.ReadByte(), Byte))
      Next
      fs.Close()
    Catch ex As Exception
    End Try

    If Not (File.Exists(sVolledigPadSemansysMapXML)) Then
      PMmisc.Information("Het tijdelijke bestand '" & sVolledigPadSemansysMapXML & "' kan niet worden gevonden." & Environment.NewLine & Environment.NewLine & "Neem contact op met de afdeling Helpdesk.", Me)
      Exit Sub
    End If

    ' tempxml aanmaken -> vullen met xml data
    If Not MaakExportXml() Then
      PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
      Exit Sub
    End If

    ' xbrl riup data scannen (revisor)
    Dim sXbrlKlantData As String = XbrlKlantDataGenerate()
    Dim sXsdBestand As String = ""

    ' xsd (taxonomie xml) toewijzen
    If (sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap") Then
      sXsdBestand = sInstanceXSD_N
    Else
      If sActieveJaarrekeningType <> "Vennootschappelijk" Then
        If sActieveGrondslagType = "Fiscaal" Then
          sXsdBestand = sInstanceXSD_R_F_CNS
        Else
          sXsdBestand = sInstanceXSD_R_C_CNS
        End If
      Else
        If sActieveGrondslagType = "Fiscaal" Then
          sXsdBestand = sInstanceXSD_R_F
        Else
          sXsdBestand = sInstanceXSD_R_C
        End If
      End If
    End If

    ' sbrmanager aanroepen: meegeven map, taxonomie, xbrl riup klant, pad export xml en berichtsoort
    Dim ProcessSBR As New System.Diagnostics.Process()
    ProcessSBR.StartInfo.FileName = sVolledigPadSBR
    ' Each value is quoted so paths with spaces stay a single argument.
    ProcessSBR.StartInfo.Arguments = "-m " & ZetChr34(sVolledigPadSemansysMapXML) & " -t " & ZetChr34(sXsdBestand) & " -p " & ZetChr34(sXbrlKlantData) & " -x " & ZetChr34(sVolledigPadSemansysExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)
    Mouse.OverrideCursor = Cursors.Wait
    ProcessSBR.Start()
    ' Waiting here blocks the window until the tool exits. The wait cursor is the only feedback
    ' meanwhile.
    ProcessSBR.WaitForExit()

    ' ->Deze -> netjes opruimen..
    Dim sMsg As String = ""

    Try
      ' xml bestanden verwijderen
      File.Delete(sVolledigPadSemansysExportXML)
      File.Delete(sVolledigPadSemansysMapXML)

      ' The result files share the export path with the last three characters replaced: "x.xml"
      ' gives "x.xbrl" and "x.log".
      Dim sXbrlBestand As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "xbrl"
      Dim sLogBestand As String = sVolledigPadSemansysExportXML.Substring(0, sVolledigPadSemansysExportXML.Length - 3) & "log"

      ' Only an .xbrl file counts as success. The report is then marked as sent, with the current
      ' user and time.
      If File.Exists(sXbrlBestand) Then
        ' Geen log file, dan is het verzenden gelukt
        ' Bijwerken tabel tblXbrlRapportage

        Dim alVeranderingen As New Hashtable
        Dim alCriteria As New Hashtable

        alCriteria.Add("RapportID", iActieveRapportage)
        alVeranderingen.Add("Verzonden", True)
        alVeranderingen.Add("VerzondenDoor", Application.PersoonID)
        alVeranderingen.Add("VerzendDatum", Now)

        _dataBase.UpdateRecords("tblXbrlRapportage", alVeranderingen, alCriteria)

        ' Verzenden-status bijwerken
        bVerzonden = True

        ZichtbaarheidRapportageVerzenden()

      ElseIf File.Exists(sLogBestand) Then
        ' log file -> bestaat -> foutmelding schrijven naar scherm en file openen met notepad
        Dim pNotepad As New Process
        pNotepad.StartInfo = New System.Diagnostics.ProcessStartInfo("notepad.exe", sLogBestand)
        Try
          pNotepad.Start()
          ' overige foutmelding --> alle melding
          sMsg = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
        Catch ex As Exception
        End Try
      End If
    Catch ex As Exception
    End Try

    ' Reached even if cleanup throws, because that block swallows all exceptions, so the cursor is
    ' always reset.
    Mouse.OverrideCursor = Nothing

    If sMsg <> "" Then
      PMmisc.Information(sMsg, Me)
    End If

  End Sub

  ''' <summary>
  ''' Wraps the text in double quotes: C:\a b becomes "C:\a b".
  ''' </summary>
  Private Function ZetChr34(ByVal sTekst As String) As String
    ZetChr34 = clsFuncties.ArgumentMetAanhalingstekens(sTekst)
  End Function

  ''' <summary>
  ''' Builds key=value pairs that each end in "|", the last one included. All company fields come
  ''' from row 0 of the general table, which must exist.
  ''' </summary>
  Private Function XbrlKlantDataGenerate() As String
    ' XBRL 'RIUP'

    ' Ophalen objecten alvorens records interactie
    Dim dr As DataRow = virtualPMdtKrediet.Rows(0)

    ' Tabel tblRapportageAlgemeen
    Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)

    ' KvK gegevens
    Dim sKvk As String = drAlgemeen("bankcd_RegistrationChamberOfCommerce").ToString
    Dim sKvkCode As String = "KvKBedrijf=" & sKvk & "|"
    Dim sSbiCode As String = drAlgemeen("SbiBusinessCode").ToString
    Dim sSbiCodeCode As String = "SbicodeBedrijf=" & sSbiCode & "|"
    Dim sNaam As String = "NaamBedrijf=" & drAlgemeen("Namebusiness").ToString & "|"
    Dim sAdres As String = "AdresBedrijf="
    Dim sHuisNummer As String = "HuisnummerBedrijf="
    Dim sToevoeging As String = "ToevoegingBedrijf="
    Dim sPostcode As String = "PostcodeBedrijf="
    Dim sPlaats As String = "PlaatsBedrijf="
    Dim sLand As String = "LandBedrijf="

    sAdres = sAdres & drAlgemeen("StreetNameNL_Stat").ToString & "|"
    sHuisNummer = sHuisNummer & drAlgemeen("HouseNumberNL_Stat").ToString & "|"
    sToevoeging = sToevoeging & drAlgemeen("HouseNumberAdditionNL_Stat").ToString & "|"
    sPostcode = sPostcode & drAlgemeen("PostalCodeNL_Stat").ToString & "|"
    sPlaats = sPlaats & drAlgemeen("PlaceOfResidenceNL_Stat").ToString & "|"
    sLand = sLand & drAlgemeen("CountryNameISO_NL_Stat").ToString & "|"

    Dim sRapportJaar As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"
    Dim sPeriodeStartDatum As String = "PeriodeStartDatum=" & Format(drAlgemeen("StartDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
    Dim sPeriodeEindDatum As String = "PeriodeEindDatum=" & Format(drAlgemeen("EndDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
    ' The delivery date is always today, formatted like the period dates with sXbrlDatum.
    Dim sDatumAanlevering As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"

    XbrlKlantDataGenerate = sKvkCode & sSbiCodeCode & sNaam & sAdres & sHuisNummer & sToevoeging & sPostcode & sPlaats & sLand & sRapportJaar & sPeriodeStartDatum & sPeriodeEindDatum & sDatumAanlevering

    Exit Function

  End Function

  ''' <summary>
  ''' Tabs are checked in a fixed order. Checking stops at the first tab with errors, and that tab
  ''' stays focused. Tabs that pass are disabled, so a later run skips them.
  ''' </summary>
  Private Function CheckDataDataTablesVoorExport() As Boolean
    sTekstCheckData = ""

    ' Het "Check Data" scherm starten 
    Mouse.OverrideCursor = Cursors.Wait
    Dim frm As New frmMsgBox
    frm.txtMsg.Text = "Controleren van ingevoerde data..."
    frm.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
    frm.Show()
    PMmisc.DoEvents()

    ' ************************* '
    ' *** START CONTROLEREN *** '
    ' ************************* '

    ' TOELICHTING
    ' Indien een tabblad niet ingevuld is, dan zullen de velden op het tabblad "disabled" zijn. In deze situatie kan het veld niet waarde
    ' hebben en kan de controle overgeslagen worden. 
    ' Dit mechanisme wordt doorlopen. P.S.: Er zitten hier dus afhankelijkheden in de "disabled" eigenschap van de velden in het MainWindow.xaml

    iTellerCheckData = 0

    ' *** tabAlgemeen  *** 
    If grdAlgemeen.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower & "..."

      ' Focusing before checking leaves a failing tab selected when the GoTo jumps out.
      tabAlgemeen.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)

      ' AverageNumberEmployees (vorige periode)
      If bVorigePeriodeOpnemen Then
        ' Previous-period employee counts are stored in the credit table, yet reported under the
        ' general tab.
        CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesVorigePeriode", sAlgemeen)
        CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesNetherlandsVorigePeriode", sAlgemeen)
        CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesAbroadVorigePeriode", sAlgemeen)
      End If

      ' Controle consistentie
      CheckDataConsistentie(sAlgemeen)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdAlgemeen.IsEnabled = False
    End If


    ' *** tabBalans ***
    If grdBalans.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."

      tabBalans.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)

      ' Vorige periode
      If bVorigePeriodeOpnemen Then
        CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, True)
      End If

      ' Controle consistentie
      CheckDataConsistentie(sBalans)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdBalans.IsEnabled = False
    End If


    ' *** tabWenv ***
    If grdWenv.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sWenv.ToLower & "..."

      tabWenv.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtWenv, sWenv)

      ' Vorige periode
      If bVorigePeriodeOpnemen Then
        CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, True)
      End If

      ' Controle consistentie
      CheckDataConsistentie(sWenv)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdWenv.IsEnabled = False
    End If


    ' ***********************
    ' *** tabGrondslagen ***
    ' ***********************
    If grdGrondslagen.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."

      tabGrondslagen.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
      CheckDataMeervoudig(virtualPMdtGrondslagenMeervoudig, sGrondslagen)

      ' Controle consistentie
      CheckDataConsistentie(sGrondslagen)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdGrondslagen.IsEnabled = False
    End If


    ' *** tabToelichtingBalans ***
    If grdToelichtingBalans.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."

      tabToelichtingBalans.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)
      CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
      CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
      CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
      CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)


      ' Vorige periode
      If bVorigePeriodeOpnemen Then
        CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans, True)
        CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans, True)
        CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans, True)
        CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans, True)
        CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans, True)
      End If

      ' Controle consistentie
      CheckDataConsistentie(sToelichtingBalans)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdToelichtingBalans.IsEnabled = False
    End If


    ' *** tabToelichtingWenv ***
    If grdToelichtingWenv.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower & "..."

      tabToelichtingWenv.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv)
      CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv)

      ' Vorige periode
      If bVorigePeriodeOpnemen Then
        CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv, True)
      End If

      ' Controle consistentie
      CheckDataConsistentie(sToelichtingWenv)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdToelichtingWenv.IsEnabled = False
    End If


    ' *** tabOverigeToelichtingen ***
    If grdOverigeToelichtingen.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower & "..."

      tabOverigeToelichtingen.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
      CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen)

      ' Controle consistentie
      CheckDataConsistentie(sOverigeToelichtingen)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdOverigeToelichtingen.IsEnabled = False
    End If


    ' *** tabOverigeGegevens ***
    If grdOverigeGegevens.IsEnabled Then
      frm.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."

      tabOverigeGegevens.Focus()
      PMmisc.DoEvents()

      ' Controle uitvoeren
      iTellerCheckData = 0
      CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)

      ' Controle consistentie
      CheckDataConsistentie(sOverigeGegevens)

      PMmisc.DoEvents()

      ' Indien fout gevonden, dan stoppen met controleren
      If sTekstCheckData <> "" Then
        GoTo thats_it_controleren
      End If

      ' Controle succesvol doorlopen voor dit tabblad, dus "disabelen"
      grdOverigeGegevens.IsEnabled = False
    End If

    ' ***********************
    ' *** EINDE CONTROLE  ***
    ' ***********************
    tabAlgemeen.Focus()
    ' Reached only when no tab produced errors. Past this point the previous-period choice can no
    ' longer change.
    bGecontroleerd = True
    chkVorigePeriodeOpnemen.IsEnabled = False

thats_it_controleren:
    ' Also reached by GoTo on the first error, so the progress window and cursor are always
    ' cleaned up.
    PMmisc.DoEvents()

    frm.Close()
    Mouse.OverrideCursor = Nothing

    ' *** ALS ER DATA ONGELDIG IS, DEZE MELDEN *** 
    If sTekstCheckData <> "" Then

      ' Rapportage is niet gecontroleerd
      bGecontroleerd = False

      ' Controle FOUTMELDING aan de gebruiker tonen...
      CheckDataDataTablesVoorExport = False
      sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."

      ' Tekst wegschrijven
      Try
        ' The full error list also goes to a temp file opened in notepad, since it can be too long
        ' for a message box. Failures here are ignored.
        Dim tmpFilename As String = Path.GetTempFileName()

        Dim tmpStreamWriter As New StreamWriter(tmpFilename)
        tmpStreamWriter.WriteLine(sTekstCheckData)
        tmpStreamWriter.Close()

        ' Tekstbestand openen
        System.Diagnostics.Process.Start("notepad.exe", tmpFilename)
      Catch ex As Exception

      End Try

      PMmisc.Information(sTekstCheckData, Me)
    Else
      ' Alles is OK
      CheckDataDataTablesVoorExport = True
    End If

  End Function

  ''' <summary>
  ''' Single-record tables keep the current period in row 0 and the previous period in row 1. A
  ''' missing row means nothing is checked.
  ''' </summary>
  Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, sOnderdeel As String, Optional bBetreftVorigePeriode As Boolean = False)
    Dim dr As DataRow = Nothing

    ' LOOP voor Rows (indien er geen rows aanwezig) -> exit
    If dt.Rows.Count = 0 Then Return
    ' Bij een vorige periode moet er een extra datarij voor de vorige periode aanwezig zijn
    If bBetreftVorigePeriode And (dt.Rows.Count = 1) Then Exit Sub

    ' Rij bepalen
    If bBetreftVorigePeriode Then
      dr = dt.Rows(1)
    Else
      dr = dt.Rows(0)
    End If

    ' Alle kolommen langslopen voor deze rij
    CheckDataRow(dt, dr, 0, dt.Columns.Count - 1, sOnderdeel)

  End Sub

  ''' <summary>
  ''' Multi-record tables are filtered by IsVorigePeriode. Each row's ID sets the column range to
  ''' check, and a row whose range cannot be found is skipped.
  ''' </summary>
  Private Sub CheckDataMeervoudig(ByRef dt As DataTable, sOnderdeel As String, Optional bBetreftVorigePeriode As Boolean = False)
    Dim sID As String = ""
    Dim iStartIndex As Integer = 0
    Dim iEindIndex As Integer = 0

    ' LOOP voor Rows (indien er geen rows aanwezig) -> exit
    If dt.Rows.Count = 0 Then Exit Sub

    ' Rijen bepalen voor de gevraagde periode
    Dim drs() As DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
    ' Voor alle rijen de start- en einddatum index bepalen
    For Each dr As DataRow In drs
      sID = dr("ID").ToString

      ' Controleren op Rechtsvorm
      If (dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName) Or (dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName) Then
        If Not CheckRechtsvormEnConsolidatieTuple(sID) Then
          Continue For
        End If
      End If

      ' Initialiseren
      iStartIndex = 0
      iEindIndex = 0
      If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) = False Then
        Continue For
      End If

      ' Check alle data
      CheckDataRow(dt, dr, iStartIndex, iEindIndex, sOnderdeel)

    Next

  End Sub

End Class
End Namespace
