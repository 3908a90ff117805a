' Hosts the WPF window that edits a credit report (kredietrapportage) for one relation and the
' reporting year 2013. The constructor sets up the database helpers and hides everything. Once
' content is rendered, the relation comes from the launch arguments or the relation picker.
' WijzigenKlant then either loads an existing report from its stored XML, seeding it from TordeLix
' when nothing was stored, or opens a popup to start a new one. Menu handlers save, delete or
' unmark a sent report, re-import TordeLix figures, change the TordeLix periods and switch
' relation or reporting year. Shared fields such as iActieveRapportage, bVerzonden and
' bVorigePeriode decide which controls are shown and whether closing or switching must first pass
' CheckOpslaan.
Imports System.ComponentModel
Imports System.Windows
Imports System.Xml
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
	Inherits System.Windows.Window

	Dim PMmisc As New BRANODEX.Miscelaneous
	''' <summary>
	''' Stays Nothing until the constructor has created the database object it is built on.
	''' </summary>
	Dim PMacc As BRANODEX.Accountancy = Nothing
	''' <summary>
	''' Created in the constructor from the configured ODBC connection string; every GetValue,
	''' UpdateRecords and DeleteRecords call in this window goes through it.
	''' </summary>
	Dim _pmDatabase As BRANODEX.DataBase = Nothing
	''' <summary>
	''' Field initializers run in declaration order, so this instance is built while iRapportageJaar
	''' (declared further down) is still 0; the constructor replaces it.
	''' </summary>
	Dim PMfuncties As New clsFuncties(iRapportageJaar)

	''' <summary>
	''' Relation currently shown; 0 means none, and the delete handler resets it to 0 so any
	''' relation picked next counts as a change.
	''' </summary>
	Dim pub_iRelatieID As Long = 0
	Dim pub_sBedrijfsNaam As String = ""
	Dim pub_GebruikerPersoonID As String = ""

	' Public variabelen voor het formulier RelatiePicker
	Dim pub_bRelatiePickerKlantenMet As Boolean = False
	''' <summary>
	''' Picker filter settings are passed into the relation picker and read back after it closes, so
	''' the next opening shows the same filters.
	''' </summary>
	Dim pub_iRelatiePickerJaar As Integer = 2013
	Dim pub_iRelatiePickerVerzonden As Integer = 0
	Dim pub_bRelatiePickerVervallen As Boolean = False
	Dim pub_bRelatiePickerParticulieren As Boolean = False

	''' <summary>
	''' Module code string kept for this report kind.
	''' </summary>
	Dim sModule As String = "RECXBRLKRED"

	Dim iRapportageJaar As Integer = 2013
	''' <summary>
	''' RapportID of the loaded report in tblXbrlRapportage; 0 means no report is active, which
	''' blocks saving and makes mnuAndereKlant consider reloading.
	''' </summary>
	Dim iActieveRapportage As Integer = 0
	''' <summary>
	''' Overwritten from the stored report in WijzigenKlant; the default True only applies when that
	''' value is missing.
	''' </summary>
	Dim bVorigePeriodeOpnemen As Boolean = True
	''' <summary>
	''' True while the previous-period view is shown; the TordeLix import check and the enabling of
	''' chkVorigePeriodeOpnemen depend on it.
	''' </summary>
	Dim bVorigePeriode As Boolean = False
	Dim bGecontroleerd As Boolean = False
	''' <summary>
	''' Starts True so the constructor hides the check and send buttons, and so closing before any
	''' report is loaded skips CheckOpslaan.
	''' </summary>
	Dim bVerzonden As Boolean = True

	Dim bKeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean = False
	Dim sActieveRechtsvorm As String = ""
	Dim sActieveJaarrekeningType As String = ""
	Dim sActieveGrondslagType As String = ""

	Dim sOpstartenAndereKredietrapportage As String = ""

	' TordeLix Waarden
	Dim iTordeLixJaar As Integer = 0
	''' <summary>
	''' Year and period of the TordeLix figures for the current and the previous period; 0 means not
	''' chosen yet, which stops mnuRapportageTordeLix_Click.
	''' </summary>
	Dim iTordeLixPeriode As Integer = 0
	Dim iTordeLixJaarVorig As Integer = 0
	Dim iTordeLixPeriodeVorig As Integer = 0
	''' <summary>
	''' True when the TordeLix figures use the fiscal basis; compared against the grondslag combo on
	''' the Algemeen tab in mnuTordeLixPeriode_Click.
	''' </summary>
	Dim bTordeLixGrondslagFiscaal As Boolean = False
	''' <summary>
	''' These copies are taken at construction, when every TordeLix value above is still 0 or
	''' False. mnuTordeLixPeriode_Click refreshes them before the period popup opens.
	''' </summary>
	Dim iJaarTemp As Integer = iTordeLixJaar
	Dim iPeriodeTemp As Integer = iTordeLixPeriode
	Dim iJaarVorigTemp As Integer = iTordeLixJaarVorig
	Dim iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig
	Dim bGrondslagFiscaalTemp As Boolean = bTordeLixGrondslagFiscaal

	''' <summary>
	''' One DataSet owns every table below; the virtualPMdt fields are references to its tables, so
	''' rows changed through a field are the rows OpslaanDataXML and OpschonenDataSet work on.
	''' </summary>
	Dim PMdsXbrl As DataSetKredietrapportage2013 = New DataSetKredietrapportage2013
	Dim virtualPMdtKrediet As DataSetKredietrapportage2013.virtualPMdtKredietDataTable = PMdsXbrl.virtualPMdtKrediet
	Dim virtualPMdtAlgemeen As DataSetKredietrapportage2013.virtualPMdtAlgemeenDataTable = PMdsXbrl.virtualPMdtAlgemeen
	Dim virtualPMdtBalans As DataSetKredietrapportage2013.virtualPMdtBalansDataTable = PMdsXbrl.virtualPMdtBalans
	Dim virtualPMdtWenv As DataSetKredietrapportage2013.virtualPMdtWenvDataTable = PMdsXbrl.virtualPMdtWenv
	Dim virtualPMdtGrondslagen As DataSetKredietrapportage2013.virtualPMdtGrondslagenDataTable = PMdsXbrl.virtualPMdtGrondslagen
	Dim virtualPMdtToelichtingBalans As DataSetKredietrapportage2013.virtualPMdtToelichtingBalansDataTable = PMdsXbrl.virtualPMdtToelichtingBalans
	Dim virtualPMdtToelichtingWenv As DataSetKredietrapportage2013.virtualPMdtToelichtingWenvDataTable = PMdsXbrl.virtualPMdtToelichtingWenv
	Dim virtualPMdtOverigeToelichtingen As DataSetKredietrapportage2013.virtualPMdtOverigeToelichtingenDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
	Dim virtualPMdtOverigeGegevens As DataSetKredietrapportage2013.virtualPMdtOverigeGegevensDataTable = PMdsXbrl.virtualPMdtOverigeGegevens

	''' <summary>
	''' Tables for repeatable specification rows; each pairs with one of the ID strings below, which
	''' holds the current group name.
	''' </summary>
	Dim virtualPMdtToelichtingBalansMeervoudig As DataSetKredietrapportage2013.virtualPMdtToelichtingBalansMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
	Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataSetKredietrapportage2013.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
	Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataSetKredietrapportage2013.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
	Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataSetKredietrapportage2013.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig

	Dim virtualPMdtGrondslagenMeervoudig As DataSetKredietrapportage2013.virtualPMdtGrondslagenMeervoudigDataTable = PMdsXbrl.virtualPMdtGrondslagenMeervoudig
	Dim virtualPMdtToelichtingWenvMeervoudig As DataSetKredietrapportage2013.virtualPMdtToelichtingWenvMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
	Dim virtualPMdtOverigeToelichtingenMeervoudig As DataSetKredietrapportage2013.virtualPMdtOverigeToelichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig

	''' <summary>
	''' Group identifiers for the repeatable tables; the constructor sets the grondslagen and WenV
	''' ones before the list views are bound.
	''' </summary>
	Dim sToelichtingBalansMeervoudigID As String = ""
	Dim sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
	Dim sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
	Dim sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""

	Dim sToelichtingWenvMeervoudigID As String = ""
	Dim sGrondslagenMeervoudigID As String = ""
	Dim sOverigeToelichtingenMeervoudigID As String = ""

	''' <summary>
	''' Working references to the list, table, text box, tab and grid being edited; currentTabItem
	''' starts as tabAlgemeen.
	''' </summary>
	Dim currentID As String = ""
	Dim currentListView As ListView = Nothing
	Dim currentDataTable As DataTable = Nothing
	Dim currentTextBox As TextBox = Nothing
	Dim currentTabItem As TabItem = Nothing
	Dim grdToEnable As Grid = Nothing

	Dim sTitel1 As String = ""
	Dim sTitel2 As String = ""
	Dim sKolommen As String = ""

	''' <summary>
	''' Display captions for the report sections, in the order of the tabs they name.
	''' </summary>
	Dim sAlgemeen As String = "Algemene gegevens"
	Dim sBalans As String = "Balans"
	Dim sWenv As String = "Winst-en-verliesrekening"
	Dim sGrondslagen As String = "Grondslagen"
	Dim sToelichtingBalans As String = "Toelichting op de balans"
	Dim sToelichtingWenv As String = "Toelichting op de winst-en-verliesrekening"
	Dim sOverigeToelichtingen As String = "Overige toelichtingen"
	Dim sOverigeGegevens As String = "Overige gegevens"

	Dim sInstanceXSD_R_F As String = "http://www.sbrbanken.nl/BT2014/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-2013.xsd"
	Dim sInstanceXSD_R_F_CNS As String = "http://www.sbrbanken.nl/BT2014/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-cns-2013.xsd"
	Dim sInstanceXSD_R_C As String = "http://www.sbrbanken.nl/BT2014/report/bank/entrypoints/bank-rpt-krediet-kl-comm-2013.xsd"
	Dim sInstanceXSD_R_C_CNS As String = "http://www.sbrbanken.nl/BT2014/report/bank/entrypoints/bank-rpt-krediet-kl-comm-cns-2013.xsd"
	Dim sInstanceXSD_N As String = "http://www.sbrbanken.nl/BT2014/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-np-2013.xsd"

	Dim sBerichtsoort As String = "kredietklein"
	Dim sBerichtsoortSBRManager As String = ""
	Dim sEntitySchemeURL As String = "http://www.bank.nl/bank-id"
	''' <summary>
	''' XBRL dimension names and member values: each axis (basis of preparation, statement type) is
	''' paired with one of its two members when a scenario is written.
	''' </summary>
	Dim sScenarioElementName As String = "xbrldi:explicitMember"
	Dim sScenarioElementValueGrondslagCommercieel As String = "bank-dm-bop:CommercialMember"
	Dim sScenarioElementValueGrondslagFiscaal As String = "bank-dm-bop:FiscalMember"
	Dim sScenarioElementValueTypeVennootschappelijk As String = "bank-dm-fst:SeparateMember"
	Dim sScenarioElementValueTypeGeconsolideerd As String = "bank-dm-fst:ConsolidatedMember"
	Dim sDimensionElementName As String = "xbrldi:explicitMember/@xbrldi:dimension"
	Dim sDimensionElementValueGrondslag As String = "bank-kr-dim:BasisOfPreparationAxis"
	Dim sDimensionElementValueType As String = "bank-kr-dim:FinancialStatementsTypeAxis"

	Dim sCurrency As String = "EUR"

	Dim sPrefixDatabridge As String = "dbsx"
	''' <summary>
	''' Built from sPrefixDatabridge, which is declared earlier and so already set; for example
	''' sDatarow becomes "dbsx:DataRow".
	''' </summary>
	Dim sDatabridge As String = sPrefixDatabridge & ":DataBridge"
	Dim sDatasource As String = sPrefixDatabridge & ":DataSource"
	Dim sDatagroup As String = sPrefixDatabridge & ":DataGroup"
	Dim sDatarow As String = sPrefixDatabridge & ":DataRow"
	Dim sScenarioElement As String = sPrefixDatabridge & ":ScenarioElement"
	Dim sAccountcode As String = sPrefixDatabridge & ":AccountCode"
	Dim sAccountname As String = sPrefixDatabridge & ":AccountName"
	Dim sAccountvalue As String = sPrefixDatabridge & ":AccountValue"
	Dim sFinalize As String = sPrefixDatabridge & ":Finalize"
	Dim sCommonURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd"
	Dim sDatabridgeURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
	Dim sXsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"
	Dim sSchemeURL As String = "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"

	''' <summary>
	''' Accumulated check-message texts and a counter used while a report is being validated.
	''' </summary>
	Dim sTekstCheckData As String = ""
	Dim iTellerCheckData As Integer = 0
	Dim sTekstCheckElfProef As String = ""
	Dim sTekstCheckGelijkheid As String = ""
	Dim sTekstOmschrijvingDataTypeFout As String = ""

	Dim sVolledigPadSemansysExportXML As String = ""
	Dim sVolledigPadSemansysMapXML As String = ""

	''' <summary>
	''' Display format versus XBRL format: 31 December 2013 is "31-12-2013" on screen and
	''' "2013-12-31" in XBRL.
	''' </summary>
	Dim sFormaatDatum As String = "dd-MM-yyyy"
	Dim sXbrlDatum As String = "yyyy-MM-dd"

	Dim sToolTipTordeLixElement As String = ""
	Dim sOmschrijvingTordeLixElement As String = ""

	''' <summary>
	''' Executable file names of the two companion programs.
	''' </summary>
	Dim sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"
	Dim sBestandsnaamTordeLix As String = "PM_TordeLix.exe"

	''' <summary>
	''' Remembered scroll offsets, one per scrollable tab.
	''' </summary>
	Dim dScrollAlgemeen As Double = 0
	Dim dScrollBalans As Double = 0
	Dim dScrollWenv As Double = 0
	Dim dScrollOverigeToelichtingen As Double = 0
	Dim dScrollOverigeGegevens As Double = 0

	''' <summary>
	''' Order matters: controls exist only after InitializeComponent, and Accountancy needs the
	''' database object created just before it.
	''' </summary>
	Sub New()
		' This call is required by the designer.
		InitializeComponent()
		_pmDatabase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
		PMacc = New BRANODEX.Accountancy(_pmDatabase)
		' Re-created here because by now iRapportageJaar holds 2013, unlike when the field
		' initializer ran.
		PMfuncties = New clsFuncties(iRapportageJaar)
		pub_iPersoonID = Application.PersoonID
		VulComboosAlgemeen()
		' First Run
		sGrondslagenMeervoudigID = "ChangeAccountingPoliciesSpecification"
		sToelichtingWenvMeervoudigID = "OperationSpecification"
		' Both WenV activity lists share one table, so rows for the current and the previous
		' period are bound to the same data.
		lvwGrondslagenStelselwijzigingen.DataContext = virtualPMdtGrondslagenMeervoudig
		lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig
		lvwToelichtingWenvActiviteitenVorigePeriode.DataContext = virtualPMdtToelichtingWenvMeervoudig
		' ZichtbaarheidRapportageVerzenden sees bVerzonden = True and makes imgVrij visible, but
		' ZichtbaarheidAllesVerbergen runs last and collapses it again; the window opens with
		' nothing shown until a report loads.
		ZichtbaarheidAlgemeenAdres()
		ZichtbaarheidRapportageVerzenden()
		ZichtbaarheidAllesVerbergen()

		currentTabItem = tabAlgemeen
	End Sub

	''' <summary>
	''' Hidden keeps the layout space of the tabs and buttons while Collapsed removes the two status
	''' images from layout.
	''' </summary>
	Private Sub ZichtbaarheidAllesVerbergen()
		tbCtrl.Visibility = Visibility.Hidden
		imgGeblokkeerd.Visibility = Visibility.Collapsed
		imgVrij.Visibility = Visibility.Collapsed
		cmdControleren.Visibility = Visibility.Hidden
		cmdVerzenden.Visibility = Visibility.Hidden
	End Sub

	''' <summary>
	''' Shows the lock state. A sent report hides the check and send buttons and disables
	''' chkVorigePeriodeOpnemen. An unsent one shows them. The checkbox is enabled only in the
	''' current-period view of an unchecked report, and otherwise keeps its previous state.
	''' </summary>
	Private Sub ZichtbaarheidRapportageVerzenden()
		Dim nDefault As Visibility = Visibility.Visible
		If bVerzonden = True Then
			' De opgezochte rapportage is wel verzonden 
			nDefault = Visibility.Hidden
			chkVorigePeriodeOpnemen.IsEnabled = False
			imgGeblokkeerd.Visibility = Visibility.Collapsed
			imgVrij.Visibility = Visibility.Visible
		Else
			If bVorigePeriode = False And bGecontroleerd = False Then
				chkVorigePeriodeOpnemen.IsEnabled = True
			End If
			imgGeblokkeerd.Visibility = Visibility.Visible
			imgVrij.Visibility = Visibility.Collapsed
		End If
		cmdControleren.Visibility = nDefault
		cmdVerzenden.Visibility = nDefault
	End Sub

	''' <summary>
	''' Chooses the relation once the window is visible. With a launch relation ID, a failed name
	''' lookup ends the process. Without one, the picker is shown, and a cancelled picker has
	''' already closed the window, so loading is skipped.
	''' </summary>
	Private Sub frmKrediet_ContentRendered(ByVal sender As Object, ByVal e As EventArgs)

		If Application.args_iRelatieID <> 0 Then
			Try
				pub_iRelatieID = Application.args_iRelatieID
				pub_sBedrijfsNaam = _pmDatabase.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
				pub_GebruikerPersoonID = pub_iPersoonID
			Catch ex As Exception
				Hide()  ' Hide eerst het venster.
				PMmisc.DoEvents()  ' Hierdoor wordt de Hide sub uitgevoerd en verdwijnt het venster van het scherm.
				PMmisc.msgBoxError("SBR Kredietrapportage heeft niet de juiste opstartparameters meegekregen!" & System.Environment.NewLine & System.Environment.NewLine & "Het programma kan niet worden geopend.", "", Me)
				' Exits the whole process with the current exit code instead of only closing the
				' window.
				Environment.Exit(Environment.ExitCode)
			End Try
		Else
			' Toon relatiepicker (zodat een relatie geselecteerd kan worden) en haal waarden uit de params relatie-ID en bedrijfsnaam
			Try
				pub_GebruikerPersoonID = pub_iPersoonID
				' The return value is ignored; whether a relation was chosen is read back from
				' Application.args_iRelatieID.
				ShowEnHaalWaardeUitRelatiePicker()
				If Application.args_iRelatieID = 0 Then
					Exit Sub
				End If
			Catch ex As Exception
				Environment.Exit(Environment.ExitCode)
			End Try
		End If
		' Laad gegevens in onderdelen Algemeen
		WijzigenKlant()

	End Sub

	''' <summary>
	''' When the save check fails, the close is cancelled and any queued switch to another report
	''' year is cleared. EventueelOpstartenAnderJaar is still called, then with an empty string.
	''' </summary>
	Private Sub frmKrediet_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
		' Laatste kans om de huidige klant op te slaan vooraleer het scherm te sluiten
		If bVerzonden = False Then
			If CheckOpslaan() = False Then
				sOpstartenAndereKredietrapportage = ""
				e.Cancel = True
			End If
		End If
		PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
	End Sub

	''' <summary>
	''' Loads the chosen relation. The report ID comes from the picker or, failing that, from a
	''' lookup by message type, relation and year. An existing report is shown and filled from its
	''' XML. If no report exists, the new-report popup opens.
	''' </summary>
	Private Sub WijzigenKlant()

		Dim sKlantNr As String = _pmDatabase.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString
		pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & sKlantNr

		iActieveRapportage = pub_iRelatiePickerRapportID
		If iActieveRapportage = 0 Then
			Try
				' Er is handmatig een relatie geselecteerd, haal eerst een eventueel bestaande rapportage op.
				iActieveRapportage = CInt(_pmDatabase.GetValue("RapportID", "tblXbrlRapportage", "BerichtSoort='" & sBerichtsoort & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar))
			Catch ex As Exception
				' Hier alleen de Catch. Als er geen rapportage bestaat wordt dat gewoon als zodanig afgehandeld in de daarop volgende If-statement
			End Try
		End If

		' Any exception in this block leaves the window as if nothing were loaded: no active
		' report, treated as sent so closing asks nothing, and all controls hidden.
		If iActieveRapportage <> 0 Then
			' Voor de gekozen klant is reeds een kredietrapportage aanwezig 
			Try
				' Haal een evetueele reeds eerder opgeslagen keuze voor 'Vorige Periode Opnemen' op
				bVorigePeriodeOpnemen = _pmDatabase.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True)
				' Haal de eventueel eerder opgeslagen status 'Gecontroleerd' op
				bGecontroleerd = _pmDatabase.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False)
				' Haal de eventueel eerder opgeslagen status 'Verzonden' op
				bVerzonden = _pmDatabase.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False)
				tbCtrl.Visibility = Visibility.Visible
				ZichtbaarheidGrids()
				' Every load starts in the current-period view with both current-period checkboxes
				' ticked.
				bVorigePeriode = False
				chkBalansHuidige.IsChecked = True
				chkWenvHuidige.IsChecked = True
				ZichtbaarheidTabbladenVorigePeriode()
				chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
				ZichtbaarheidRapportageVerzenden()
				'** Lees hier een eerder opgeslagen versie van deze kredietrapportage in
				Dim bWelGegevensInGelezen As Boolean = InlezenDataXML(iActieveRapportage)
				InlezenDataOpFormulierUitDataTables()
				' A report with no stored XML is seeded from TordeLix and saved right away, so the
				' next load reads the XML instead of importing again.
				If bWelGegevensInGelezen = False Then
					ImportRecordEnOfTordeLix(False)
					OpslaanDataVanFormulierInDataTables()
					OpslaanDataXML(iActieveRapportage)
				End If
			Catch ex As Exception
				iActieveRapportage = 0
				bVerzonden = True
				ZichtbaarheidAllesVerbergen()
				PMmisc.msgBoxError("De kredietrapportage kon niet worden ingelezen." & System.Environment.NewLine & System.Environment.NewLine & ex.Message, "", Me)
			End Try
		Else
			' Voor de gekozen klant is nog geen kredietrapportage aanwezig.
			ZichtbaarheidAllesVerbergen()
			' Unchecked marks the popup as being for a new report; mnuTordeLixPeriode_Click sets
			' it checked for an existing one.
			chkPopupBestaand.IsChecked = False
			Me.txtInfoPopupNieuwKlant.Text = Me.pmWindowHeader.SubTitle
			LeegmakenTordeLixPerioden()
			' Default basis choice: any legal form other than BV or NV gives Fiscaal. A BV or NV
			' gives Fiscaal only when SoortRapport3 is "2", and a missing value counts as "1",
			' giving Commercieel. A failed legal-form lookup keeps "Besloten vennootschap".
			Dim sRechtsvorm As String = "Besloten vennootschap" 'Default
			Try
				Dim iRechtsvormID As Integer = _pmDatabase.GetValue("Rechtsvorm", "Klanten", "RelatieID=" & pub_iRelatieID, 0)
				sRechtsvorm = _pmDatabase.GetValue("Rechtsvorm", "tblRechtsvormen", "RechtsvormID=" & iRechtsvormID, "")
				sRechtsvorm = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)
			Catch ex As Exception

			End Try
			Dim sGrondslagType As String = "Commercieel" ' Default
			If sRechtsvorm <> "Besloten vennootschap" And sRechtsvorm <> "Naamloze vennootschap" Then
				sGrondslagType = "Fiscaal"
			Else
				Try
					Dim sSoortRapport3 As String = _pmDatabase.GetValue("SoortRapport3", "tblPMReport", "RelatieID=" & pub_iRelatieID, "1").ToString
					If sSoortRapport3 = "2" Then
						sGrondslagType = "Fiscaal"
					End If
				Catch ex As Exception

				End Try
			End If
			ZetComboItem(cmbPopupNieuwKlantGrondslagType, sGrondslagType)
			ZichtbaarheidPopNieuwTordeLix(True)
			VulComboosTordeLixJaren(pub_iRelatieID)
			PMmisc.Information("Voor " & pub_sBedrijfsNaam & " is nog geen kredietrapportage aanwezig voor het jaar " & iRapportageJaar.ToString & "." & System.Environment.NewLine & System.Environment.NewLine & "In het volgende venster kunt u aangeven welke financiële gegevens uit TordeLix u eventueel wilt importeren.", Me)
			' Centered and StaysOpen = True so a click outside cannot dismiss the new-report
			' popup; the period menu opens the same popup at the mouse and dismissible.
			PopupNieuw.Placement = Primitives.PlacementMode.Center
			PopupNieuw.StaysOpen = True
			PopupNieuw.IsOpen = True
			cmdPopupNieuwBevestigen.Focus()

		End If
	End Sub

	''' <summary>
	''' Returns True only when a different relation was picked, after storing its ID, name and
	''' report ID. Cancelling returns False. Picking the current relation also returns False but
	''' still takes over the picker's report ID. On first start a cancel closes this window.
	''' </summary>
	Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
		Dim wndRelatiePicker As New RelationPicker
		' The year is always passed; the remaining filters only once the "klanten met" filter has
		' been switched on.
		wndRelatiePicker.pubiJaar = pub_iRelatiePickerJaar
		If pub_bRelatiePickerKlantenMet Then
			'** Als niet aan alle criteria wordt voldaan, dan zijn er geen klanten te bekijken
			wndRelatiePicker.pubbKlantenMet = pub_bRelatiePickerKlantenMet
			wndRelatiePicker.pubiJaar = pub_iRelatiePickerJaar
			wndRelatiePicker.pubiVerzonden = pub_iRelatiePickerVerzonden
			wndRelatiePicker.pubbVervallen = pub_bRelatiePickerVervallen
			wndRelatiePicker.pubbParticulieren = pub_bRelatiePickerParticulieren
		End If
		' Dims this window while the modal picker is open.
		Opacity = 0.8
		wndRelatiePicker.ShowDialog()
		Opacity = 1
		'** Lees de opmaak uit
		pub_bRelatiePickerKlantenMet = wndRelatiePicker.pubbKlantenMet
		pub_iRelatiePickerJaar = wndRelatiePicker.pubiJaar
		pub_iRelatiePickerVerzonden = wndRelatiePicker.pubiVerzonden
		pub_bRelatiePickerVervallen = wndRelatiePicker.pubbVervallen
		pub_bRelatiePickerParticulieren = wndRelatiePicker.pubbParticulieren
		'** Eerste start van het formulier. Er is niet bewust een valide relatieid meegegeven 
		If Application.args_iRelatieID = 0 Then
			If wndRelatiePicker.pubLngRelatieID = 0 Then
				' Er is geen relatieid uit de relatiepicker gekomen (selectie geannuleerd). Het scherm dient nu gesloten te worden.
				Me.Close()
			Else
				' Er is een relatieid uit de relatiepicker gekomen => die relatie opzoeken en tonen.
				Application.args_iRelatieID = wndRelatiePicker.pubLngRelatieID
			End If
		End If
		'** "Handmatige" herstart vanuit de MenuBar: Toon relatiepicker (zodat een relatie geselecteerd kan worden) en haal waarden uit relatiepicker
		If wndRelatiePicker.pubLngRelatieID = 0 Then
			Return False
		Else
			If wndRelatiePicker.pubLngRelatieID = pub_iRelatieID Then
				pub_iRelatiePickerRapportID = wndRelatiePicker.pubiRapportID
				Return False
			Else
				pub_iRelatieID = wndRelatiePicker.pubLngRelatieID
				pub_sBedrijfsNaam = wndRelatiePicker.pubsBedrijfsNaam
				pub_iRelatiePickerRapportID = wndRelatiePicker.pubiRapportID
				Return True
			End If
		End If
	End Function

#Region "Menu"

	''' <summary>
	''' Menu item availability is recalculated every time the mouse enters the menu, from the active
	''' report, the sent flag and the period view.
	''' </summary>
	Private Sub Menu_MouseEnter(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs)
		'** Zet hoofdmenu-items per onderdeel aan/uit
		PMfuncties.SetHoofdmenuItems(mnuOpslaan, mnuRapportageVerwijderen, mnuRapportageTordeLix, mnuTordeLixPeriode, iActieveRapportage, bVerzonden, bVorigePeriode)
	End Sub
	Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
		'** Sla de gegevens op zowel in DataSet als XML-bestand 
		If iActieveRapportage <> 0 Then
			OpslaanDataVanFormulierInDataTables()
			OpslaanDataXML(iActieveRapportage)
		End If
	End Sub

	''' <summary>
	''' Has two uses. For a sent report it only clears the Verzonden flag in the database and
	''' unlocks the form. For an unsent one it deletes the report row, clears the DataSet and resets
	''' the state, then offers the relation picker.
	''' </summary>
	Private Sub mnuRapportageVerwijderen_Click(sender As Object, e As RoutedEventArgs)
		If bVerzonden Then
			If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & System.Environment.NewLine & System.Environment.NewLine & "Mogelijk is de eerder verzonden rapportage nog niet in orde." & System.Environment.NewLine & System.Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
				Exit Sub
			End If
			'** Update 'Verzonden' in database
			Dim htFields As Collections.Hashtable = New Collections.Hashtable
			Dim htWheres As Collections.Hashtable = New Collections.Hashtable
			htWheres.Add("RapportID", iActieveRapportage)
			htFields.Add("Verzonden", False)
			_pmDatabase.UpdateRecords("tblXbrlRapportage", htFields, htWheres)
			bVerzonden = False
			ZichtbaarheidRapportageVerzenden()
		Else
			If PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & System.Environment.NewLine & System.Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & System.Environment.NewLine & System.Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
				Exit Sub
			End If

			Mouse.OverrideCursor = Cursors.Wait

			Try
				Dim htWheres As Collections.Hashtable = New Collections.Hashtable
				htWheres.Add("RapportID", iActieveRapportage)
				_pmDatabase.DeleteRecords("tblXbrlRapportage", htWheres)
				OpschonenDataSet()
				pub_iRelatieID = 0
				iActieveRapportage = 0 'Dit geeft aan dat er nu een nieuwe kredietrapportage obv 'nieuwe klant' samengevoegd moet worden
				tbCtrl.Visibility = Visibility.Hidden ' Verberg de normale tab controls.
				pmWindowHeader.SubTitle = "" 'Klant
				' Treated as sent so the buttons stay hidden and closing does not ask to save the
				' deleted report.
				bVerzonden = True
				ZichtbaarheidRapportageVerzenden()
			Catch ex As Exception
				Mouse.OverrideCursor = Nothing
				PMmisc.msgBoxError("De rapportage kon niet worden verwijderd." & System.Environment.NewLine & System.Environment.NewLine & ex.Message, "", Me)
				Exit Sub
			End Try

			' Resets the wait cursor after a successful delete; the Catch resets it itself.
			Mouse.OverrideCursor = Nothing

			' pub_iRelatieID is 0 here, so any relation picked, including the one just deleted,
			' counts as a change and is loaded.
			If ShowEnHaalWaardeUitRelatiePicker() Then
				WijzigenKlant()
			End If

		End If

	End Sub

	''' <summary>
	''' Import needs a TordeLix year and period for the period being viewed. For example, in the
	''' current view iTordeLixJaar = 2013 with iTordeLixPeriode = 12 passes, while a 0 in either
	''' shows the notice instead. A checked report first needs confirmation.
	''' </summary>
	Private Sub mnuRapportageTordeLix_Click(sender As Object, e As RoutedEventArgs)
		' Controle of hier wel een waarde voor aanwezig is
		If (bVorigePeriode = False And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or (bVorigePeriode = True And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
			If bGecontroleerd Then
				Dim eMessageBoxButton As MessageBoxButton = MessageBoxButton.YesNo
				Dim sMessage As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & System.Environment.NewLine & System.Environment.NewLine & "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."
				If PMmisc.Question(sMessage, eMessageBoxButton, Me) = MessageBoxResult.No Then
					Exit Sub
				End If
			End If

			ImportRecordEnOfTordeLix(True)
			tabBalans.Focus()

		Else
			'** Zo niet, dan melden en stoppen
			PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & System.Environment.NewLine & System.Environment.NewLine & "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
		End If
	End Sub

	''' <summary>
	''' Reuses the new-report popup for an existing report. The Temp fields get the current TordeLix
	''' values, and the popup combos are preset from them. A year of 0 leaves its combos untouched.
	''' </summary>
	Private Sub mnuTordeLixPeriode_Click(sender As Object, e As RoutedEventArgs)
		' Het lijkt er dus op dat deze actie de periodes van TordeLix weer gaat wijzigen
		iJaarTemp = iTordeLixJaar
		iPeriodeTemp = iTordeLixPeriode
		iJaarVorigTemp = iTordeLixJaarVorig
		iPeriodeVorigTemp = iTordeLixPeriodeVorig
		bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal
		chkPopupBestaand.IsChecked = True
		Me.txtInfoPopupNieuwKlant.Text = Me.pmWindowHeader.SubTitle
		'** Haal de periodes uit PMgwn wel gealloceerd zijn aan deze rapportage . Stel de waarden in de comboboxes in.
		Try
			VulComboosTordeLixJaren(pub_iRelatieID)
			' Controle waardes grondslag/rechtsvorm
			Dim sActieveGrondslagType As String = cmbAlgemeenGrondslagType.Text
			' Example: Algemeen set to "Fiscaal" while bTordeLixGrondslagFiscaal is False gives
			' the warning, and so does "Commercieel" with True; any other combo text gives none.
			If (sActieveGrondslagType = "Fiscaal" And (bTordeLixGrondslagFiscaal = False)) Or (sActieveGrondslagType = "Commercieel" And (bTordeLixGrondslagFiscaal = True)) Then
				PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & sActieveGrondslagType & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
			End If
			ZetComboItem(cmbPopupNieuwKlantGrondslagType, IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel"))

			If iTordeLixJaar <> 0 Then
				ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iTordeLixJaar.ToString)
				ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iTordeLixPeriode.ToString)
			End If
			If iTordeLixJaarVorig <> 0 Then
				ZetComboItem(cmbPopupNieuwKlantJaarVorig, iTordeLixJaarVorig.ToString)
				ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iTordeLixPeriodeVorig.ToString)
			End If
		Catch ex As Exception

		End Try

		ZichtbaarheidPopNieuwTordeLix(False)
		PopupNieuw.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
		PopupNieuw.IsOpen = True
		' Set after opening, so from now on a click outside the popup closes it.
		PopupNieuw.StaysOpen = False

	End Sub

	''' <summary>
	''' Leaving an unsent report requires CheckOpslaan to succeed first; a sent report is left
	''' without asking.
	''' </summary>
	Private Sub mnuAndereKlant_Click(sender As Object, e As RoutedEventArgs)
		If bVerzonden Then
		Else
			If CheckOpslaan() = False Then
				Exit Sub
			End If
		End If
		If ShowEnHaalWaardeUitRelatiePicker() Then
			WijzigenKlant()
		Else
			'Indien de klant simpelweg is gewijzigd tijdens 'wijzig periodegegevens TordeLix' voor de huidige klant (Var: iRapportID = 0) dan ook laden.
			If pub_iRelatiePickerRapportID = 0 And iActieveRapportage = 0 And pub_iRelatieID <> 0 Then
				WijzigenKlant()
			End If
		End If
	End Sub

	''' <summary>
	''' Returns to the relation from the launch arguments (or the one picked at first start), unless
	''' that relation is already shown with an active report.
	''' </summary>
	Private Sub mnuOorspronkelijkeKlant_Click(sender As Object, e As RoutedEventArgs)
		If Not (pub_iRelatieID = Application.args_iRelatieID And iActieveRapportage <> 0) Then

			If bVerzonden Then
			Else
				If CheckOpslaan() = False Then
					Exit Sub
				End If
			End If
			'** Lees de waarden uit de params
			pub_iRelatieID = Application.args_iRelatieID
			pub_sBedrijfsNaam = _pmDatabase.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
			WijzigenKlant()
		End If
	End Sub

	Private Sub mnuKredietrapportage2009_Click(sender As Object, e As RoutedEventArgs)
		Dim mnu As MenuItem = sender
		' Uses the last four characters of the clicked item's name, for example "…2011" becomes
		' "frmKrediet2011". Closing then runs frmKrediet_Closing, which passes the value on or
		' clears it if saving is refused.
		sOpstartenAndereKredietrapportage = "frmKrediet" & Right(mnu.Name, 4)
		Me.Close()
	End Sub

#End Region

End Class
End Namespace
