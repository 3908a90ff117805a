Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Domain

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits Window

#Region " Declaraties "

    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim PMacc As BRANODEX.Accountancy = Nothing
    ''' <summary>
    ''' Field initializers run in declaration order, so iRapportageJaar is still 0 when this
    ''' instance is built. The constructor replaces it once the year field holds 2012.
    ''' </summary>
    Dim PMfuncties As New clsFuncties(iRapportageJaar)

    'Variabelen i.v.m. meegegeven parameters Relatiepicker
    Public pub_iRelatieID As Long = 0
    Public pub_sBedrijfsNaam As String = ""

    Public pub_iPersoonID As Long
    Public pub_GebruikerPersoonID As String = ""

    Public pub_bRelatiePickerKlantenMet As Boolean = False
    Public pub_iRelatiePickerJaar As Integer = 2012
    Public pub_iRelatiePickerVerzonden As Integer = 0
    Public pub_bRelatiePickerVervallen As Boolean = False
    Public pub_bRelatiePickerParticulieren As Boolean = False
    Public pub_iRelatiePickerRapportID As Long

    'Variabelen i.v.m. sturen juiste SBRtag mee met instellingenscherm
    Dim sModule As String = "RECXBRLKRED"

    'Actieve rapportage-ID
    Dim iRapportageJaar As Integer = 2012
    ''' <summary>
    ''' 0 means no report is open. Saving and the menu state depend on this.
    ''' </summary>
    Dim iActieveRapportage As Integer = 0

    'Waarde Vorige periode is in dit form de checkbox, welke echter sterk samenhangt met bVorigePeriode binnen DataroaSet
    Dim bVorigePeriodeOpnemen As Boolean = True 'gelijkstellen aan chkVorigePeriodeOpnemen.IsChecked
    Dim bVorigePeriode As Boolean = False       'wordt vaak gebruikt i.p.v. chkVorigePeriodeOpnemen.IsChecked

    Dim bGecontroleerd As Boolean = False
    ''' <summary>
    ''' Starts True so that, before any report is open, the control and send buttons stay hidden. It
    ''' also makes Closing skip the save check. Deleting a report sets it back to True for the same
    ''' reason.
    ''' </summary>
    Dim bVerzonden As Boolean = True

    Dim bKeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean = False

    Dim sActieveRechtsvorm As String = ""
    Dim sActieveJaarrekeningType As String = ""
    Dim sActieveGrondslagType As String = ""

    'Variabele op vullen in mnuKredietrapportage2009_Click() wordt van diverse levenscyclus events gebruikt
    Dim sOpstartenAndereKredietrapportage As String = ""

    'Variabelen die in- en uitgelezen worden i.v.m. de jaren erop
    Private iTordeLixJaar As Integer = 0
    Private iTordeLixPeriode As Integer = 0
    Private iTordeLixJaarVorig As Integer = 0
    Private iTordeLixPeriodeVorig As Integer = 0
    Private bTordeLixGrondslagFiscaal As Boolean = False

    'Variabelen te gebruiken tijdens de TordeLix PopUp Teller
    'Wijzigingen in deze teller worden pas overgezet naar de variabelen 'iTordeLixJaar' e.d. indien op de knop van de popup geklikt wordt (bevestigen)
    Private iJaarTemp As Integer = iTordeLixJaar
    ''' <summary>
    ''' These temp copies are taken once at construction, when the source fields are still 0 and
    ''' False. mnuTordeLixPeriode_Click copies them again before each popup.
    ''' </summary>
    Private iPeriodeTemp As Integer = iTordeLixPeriode
    Private iJaarVorigTemp As Integer = iTordeLixJaarVorig
    Private iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig
    Private bGrondslagFiscaalTemp As Boolean = bTordeLixGrondslagFiscaal

#Region " Declaraties DataSet "

    'Declaratie van de (virtuele) functionele DataSet voor de kredietrapportage:
    Dim PMdsXbrl As New DataSetKredietrapportage2012

    ''' <summary>
    ''' Each of these fields refers to a table held inside PMdsXbrl.
    ''' </summary>
    Dim virtualPMdtKrediet As DataSetKredietrapportage2012.virtualPMdtKredietDataTable = PMdsXbrl.virtualPMdtKrediet
    Dim virtualPMdtAlgemeen As DataSetKredietrapportage2012.virtualPMdtAlgemeenDataTable = PMdsXbrl.virtualPMdtAlgemeen
    Dim virtualPMdtBalans As DataSetKredietrapportage2012.virtualPMdtBalansDataTable = PMdsXbrl.virtualPMdtBalans
    Dim virtualPMdtWenv As DataSetKredietrapportage2012.virtualPMdtWenvDataTable = PMdsXbrl.virtualPMdtWenv
    Dim virtualPMdtGrondslagen As DataSetKredietrapportage2012.virtualPMdtGrondslagenDataTable = PMdsXbrl.virtualPMdtGrondslagen
    Dim virtualPMdtToelichtingBalans As DataSetKredietrapportage2012.virtualPMdtToelichtingBalansDataTable = PMdsXbrl.virtualPMdtToelichtingBalans
    Dim virtualPMdtToelichtingWenv As DataSetKredietrapportage2012.virtualPMdtToelichtingWenvDataTable = PMdsXbrl.virtualPMdtToelichtingWenv
    Dim virtualPMdtOverigeToelichtingen As DataSetKredietrapportage2012.virtualPMdtOverigeToelichtingenDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Dim virtualPMdtOverigeGegevens As DataSetKredietrapportage2012.virtualPMdtOverigeGegevensDataTable = PMdsXbrl.virtualPMdtOverigeGegevens

    Dim virtualPMdtToelichtingBalansMeervoudig As DataSetKredietrapportage2012.virtualPMdtToelichtingBalansMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataSetKredietrapportage2012.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataSetKredietrapportage2012.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataSetKredietrapportage2012.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Dim virtualPMdtGrondslagenMeervoudig As DataSetKredietrapportage2012.virtualPMdtGrondslagenMeervoudigDataTable = PMdsXbrl.virtualPMdtGrondslagenMeervoudig
    Dim virtualPMdtToelichtingWenvMeervoudig As DataSetKredietrapportage2012.virtualPMdtToelichtingWenvMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Dim virtualPMdtOverigeToelichtingenMeervoudig As DataSetKredietrapportage2012.virtualPMdtOverigeToelichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig

    Dim sToelichtingBalansMeervoudigID As String = ""
    Dim sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Dim sToelichtingWenvMeervoudigID As String = ""
    Dim sGrondslagenMeervoudigID As String = ""
    Dim sOverigeToelichtingenMeervoudigID As String = ""

    'Variabelen t.b.v. "MainTimer_Tick"
    Dim currentID As String = ""
    Dim currentListView As ListView = Nothing    'Van het type control dat op het active tabje de 'focus' heeft en dus edit-mode is
    Dim currentTextBox As TextBox = Nothing      'Van het type control dat op het active tabje de 'focus' heeft en dus edit-mode is
    Dim currentTabItem As TabItem = Nothing      'Luistert naar het geselecteerde tabje t.b.v. vrijgeven van de editmode van 'currentTextBox'

    'Variabelen t.b.v. "PopupToevoegenClick"
    Dim grdToEnable As Grid = Nothing

    'Variabelen t.b.v. schrijven titel kolommen Vorig; Verschil; Datatype; Id
    Dim sTitel1 As String = ""
    Dim sTitel2 As String = ""
    Dim sKolommen As String = ""
    Dim sAlgemeen As String = "Algemene gegevens"
    Dim sBalans As String = "Balans"
    Dim sWenv As String = "Winst-en-verliesrekening"
    Dim sGrondslagen As String = "Grondslagen"
    Dim sToelichtingBalans As String = "Toelichting op de balans"
    Dim sToelichtingWenv As String = "Toelichting op de winst-en-verliesrekening"
    Dim sOverigeToelichtingen As String = "Overige toelichtingen"
    Dim sOverigeGegevens As String = "Overige gegevens"

    'Diverse standaard-waarden voor het rapport in SemanSys:
    Dim sInstanceXSD_R_F As String = "http://www.rapportageportaal.nl/BT2013/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-2012.xsd"
    Dim sInstanceXSD_R_F_CNS As String = "http://www.rapportageportaal.nl/BT2013/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-cns-2012.xsd"
    Dim sInstanceXSD_R_C As String = "http://www.rapportageportaal.nl/BT2013/report/bank/entrypoints/rpt-bank-krediet-kl-comm-2012.xsd"
    Dim sInstanceXSD_R_C_CNS As String = "http://www.rapportageportaal.nl/BT2013/report/bank/entrypoints/rpt-bank-krediet-kl-comm-cns-2012.xsd"
    Dim sInstanceXSD_N As String = "http://www.rapportageportaal.nl/BT2013/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-np-2012.xsd"
    Dim sBerichtsoort As String = "kredietklein"
    Dim sBerichtsoortSBRManager As String = ""
    Dim sEntitySchemeURL As String = "http://www.bank.nl/bank-id"
    Dim sScenarioElementName As String = "xbrldi:explicitMember"
    Dim sScenarioElementValueGrondslagCommercieel As String = "bank-dm-bop:CommercialMember"
    Dim sScenarioElementValueGrondslagFiscaal As String = "bank-dm-bop:FiscalMember"
    Dim sScenarioElementValueTypeVennootschappelijk As String = "bank-dm-fst:SeparateMember"
    Dim sScenarioElementValueTypeGeconsolideerd As String = "bank-dm-fst:ConsolidatedMember"
    Dim sDimensionElementName As String = "xbrldi:explicitMember/@xbrldi:dimension"
    Dim sDimensionElementValueGrondslag As String = "bank-kr-dim:BasisOfPreparationAxis"
    Dim sDimensionElementValueType As String = "bank-kr-dim:FinancialStatementsTypeAxis"
    Dim sCurrency As String = "EUR"

    'Diverse standaard-waarden voor Databridge XML (Inlezen XML gegevens databridge)
    Dim sPrefixDatabridge As String = "dbsx"
    ''' <summary>
    ''' Built from sPrefixDatabridge, which must stay declared above these lines. Here this gives
    ''' "dbsx:DataBridge".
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

    'Diverse standaard-waarden voor Databridge XML (Uitlezen XML gegevens databridge)
    Dim sCommonURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd"
    Dim sDatabridgeURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
    Dim sXsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"
    Dim sSchemeURL As String = "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"

#End Region

    'Variabelen t.b.v. de DataBridge export van de SemanSys export voor import in SBR
    Dim sTekstCheckData As String = ""
    Dim iTellerCheckData As Integer = 0
    Dim sTekstCheckElfProef As String = ""
    Dim sTekstCheckGelijkheid As String = ""
    Dim sTekstOmschrijvingDataTypeFout As String = ""

    'Diversen t.b.v. uitlezen SemanSys XOpen standaarten
    Dim sVolledigPadSemansysExportXML As String = ""
    Dim sVolledigPadSemansysMapXML As String = ""

    'Internationalisatie
    Dim sFormaatDatum As String = "dd-MM-yyyy"
    Dim sXbrlDatum As String = "yyyy-MM-dd"

    'Tooltips en omschrijvingen van TordeLixElementen mbv het lookup ADO bestand (ook wel SMP-file genoemd)
    Dim sToolTipTordeLixElement As String = ""
    Dim sOmschrijvingTordeLixElement As String = ""

    'Bestandsnamen o.a. t.b.v. het aanroepen van 2 progs
    Dim sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"
    Dim sBestandsnaamTordeLix As String = "PM_TordeLix.exe"

    'Variabelen t.b.v. scrollen 2e Grid tabJaarrekening
    Dim dScrollAlgemeen As Double = 0
    Dim dScrollBalans As Double = 0
    Dim dScrollWenv As Double = 0
    Dim dScrollOverigeToelichtingen As Double = 0
    Dim dScrollOverigeGegevens As Double = 0

#End Region

    Sub New()

        ' Dit aanroepen is vereist door de ontwerper.
        InitializeComponent()

        ' Voeg iedere initialisatie na de InitializeComponent() aanroep toe.
        _dataBase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMacc = New BRANODEX.Accountancy(_dataBase)
        ' Rebuilt here because the instance created by the field initializer received 0 for the
        ' year, not 2012.
        PMfuncties = New clsFuncties(iRapportageJaar)

        ' Initialisatie hier ( ByRef: om returnwaarden mee te krijgen )
        pub_iPersoonID = My.Application.PersoonID

        ' The general combos are filled before any report data is loaded into them.
        VulComboosAlgemeen()

        'Naamgeving van Meervoudige tabellen
        sGrondslagenMeervoudigID = "ChangeAccountingPoliciesSpecification"
        sToelichtingWenvMeervoudigID = "OperationSpecification"

        'Databinding toekennen m.n. ihkv alleen selecterbaar zijn van Meervoudige items
        lvwGrondslagenStelselwijzigingen.DataContext = virtualPMdtGrondslagenMeervoudig
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig

        ZichtbaarheidRapportageVerzenden()
        ' This must follow ZichtbaarheidRapportageVerzenden. With bVerzonden still True, that call
        ' makes imgVrij visible, and this call collapses it again, so neither status image shows
        ' before a report is loaded.
        ZichtbaarheidAllesVerbergen()

        currentTabItem = tabAlgemeen
    End Sub

    Private Sub ZichtbaarheidAllesVerbergen()

        'Onderste tabcontrolleur verbergen	
        tbCtrl.Visibility = Windows.Visibility.Hidden

        'Geblokkeerd- vrij symbool verbergen
        imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
        imgVrij.Visibility = Windows.Visibility.Collapsed

        'Controleren en verzenden knop verbergen
        cmdControleren.Visibility = Windows.Visibility.Hidden
        cmdVerzenden.Visibility = Windows.Visibility.Hidden

    End Sub

    Private Sub ZichtbaarheidRapportageVerzenden()

        Dim tmpVerborgenZichtbaar As Windows.Visibility = Windows.Visibility.Visible
        ' Hidden keeps the buttons' layout space, so the rest of the toolbar does not shift when
        ' they disappear.
        If bVerzonden Then
            'Controleren en verzenden knop niet zichtbaar
            tmpVerborgenZichtbaar = Windows.Visibility.Hidden

            'Vorige periode opnemen kan niet meer aangezet worden als de rapportage is verzonden. Status al bereikt
            chkVorigePeriodeOpnemen.IsEnabled = False

            'Geblokkeerd- vrij symbool verbergen
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
            imgVrij.Visibility = Windows.Visibility.Visible
        Else
            'Vorige periode opnemen alleen verbergen mits niet gecontroleerd
            If Not bVorigePeriode And Not bGecontroleerd Then
                ' If the report is already controlled or on the previous period, the checkbox
                ' keeps whatever enabled state it had.
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If

            'Geblokkeerd- vrij symbool verbergen
            imgGeblokkeerd.Visibility = Windows.Visibility.Visible
            imgVrij.Visibility = Windows.Visibility.Collapsed
        End If

        'Controleren en verzenden knop verbergen
        cmdControleren.Visibility = tmpVerborgenZichtbaar
        cmdVerzenden.Visibility = tmpVerborgenZichtbaar

    End Sub

    Private Sub frmKrediet_ContentRendered(sender As Object, e As EventArgs)
        If My.Application.args_iRelatieID <> 0 Then
            Try
                pub_iRelatieID = My.Application.args_iRelatieID
                ' If the start parameter cannot be resolved to a company name, the program cannot
                ' continue.
                pub_sBedrijfsNaam = _dataBase.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                pub_GebruikerPersoonID = pub_iPersoonID
            Catch ex As Exception
                ' The window is hidden first, and pending messages are processed, so the error box
                ' does not sit over a half-loaded form.
                Me.Hide()
                PMmisc.DoEvents()
                PMmisc.msgBoxError("SBR Kredietrapportage heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine & "Het programma kan niet worden geopend.", "", Me)
                ' Environment.Exit ends the process straight away, without passing through the
                ' Closing handler and its save check.
                Environment.Exit(Environment.ExitCode)
            End Try
        Else
            Try
                pub_GebruikerPersoonID = pub_iPersoonID
                ShowEnHaalWaardeUitRelatiePicker()
                If My.Application.args_iRelatieID = 0 Then Exit Sub
            Catch ex As Exception
                Environment.Exit(Environment.ExitCode)
            End Try
        End If

        WijzigenKlant()

    End Sub

    Private Sub frmKrediet_Closing(sender As Object, e As CancelEventArgs)

        'Als er nog geen rapportage geselecteerd is of de rapportage is verzonden dan opslaan
        If Not bVerzonden Then
            If Not CheckOpslaan() Then
                'Indien 'CheckOpslaan' false terugstuurt dan wijzigingen nog niet opgeslagen
                'Voorkom dan aanpassing van benodigd jaar voor andere Kredietrapportage (mn. 2009)
                'en dan ook eventueel lopende andere kredietrapportage niet laten openen
                sOpstartenAndereKredietrapportage = ""
                ' The target is cleared before EventueelOpstartenAnderJaar runs below, so no other
                ' year's report is launched while this window stays open with unsaved changes.
                e.Cancel = True
            End If
        End If

        'Moet je nog naar een ander jaar gestuurd worden?
        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)

    End Sub

    ''' <summary>
    ''' Shows the chosen client and opens its report for iRapportageJaar. Without one, it shows the
    ''' popup for starting a new report.
    ''' </summary>
    Private Sub WijzigenKlant()

        'Sub met het tonen van de geselecteerde klant
        Dim KlantNr As String = _dataBase.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString
        pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & KlantNr

        'Ophalen van de RapportID
        iActieveRapportage = pub_iRelatiePickerRapportID

        'Indien RapportID gevuld zal het overzicht worden getoond
        If iActieveRapportage = 0 Then
            ' A failed lookup is ignored and leaves 0, which leads to the new-report path.
            Try
                iActieveRapportage = _dataBase.GetValue("RapportID", "tblXbrlRapportage", "BerichtSoort='" & sBerichtsoort & "'" & _
                                                   "AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar)
            Catch ex As Exception
            End Try
        End If

        'Indien Rapport ID gevuld ophalen van data, en anders de waarden op nieuw initialiseren/vullen
        If iActieveRapportage <> 0 Then
            Try
                bVorigePeriodeOpnemen = _dataBase.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True)
                bGecontroleerd = _dataBase.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False)
                bVerzonden = _dataBase.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False)

                tbCtrl.Visibility = Windows.Visibility.Visible

                chkAlgemeenVestigingsAdres.IsChecked = True

                ZichtbaarheidGrids()

                ' Every report opens on the current period. bVorigePeriode and the current-period
                ' checkboxes are reset before ZichtbaarheidTabbladenVorigePeriode runs, so the
                ' tabs match.
                bVorigePeriode = False
                chkBalansHuidige.IsChecked = True
                chkWenvHuidige.IsChecked = True

                ZichtbaarheidTabbladenVorigePeriode()
                chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen

                ' This runs after the Gecontroleerd and Verzonden flags have been read, so the
                ' buttons, checkbox and lock image reflect the stored status.
                ZichtbaarheidRapportageVerzenden()

                'XML van Kredietrapportage inlezen
                Dim bXmlGelezen As Boolean = InlezenDataXML(iActieveRapportage)

                'XML inlezen
                InlezenDataOpFormulierUitDataTables()

                ' When no XML is stored yet, the figures are imported from TordeLix and saved
                ' at once, so the next open reads them from the XML.
                If Not bXmlGelezen Then
                    'HIER Balans ophalen uit TordeLix
                    ImportRecordEnOfTordeLix(False)
                    ' The form values are copied into the DataTables before saving, because
                    ' OpslaanDataXML writes from the tables and not from the controls.
                    OpslaanDataVanFormulierInDataTables()

                    'Opslaan van de DataTables naar XML
                    OpslaanDataXML(iActieveRapportage)
                End If

            Catch ex As Exception
                PMmisc.msgBoxError("De kredietrapportage kon niet volledig worden ingelezen." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try

            'Leeg formulier
        Else
            ZichtbaarheidAllesVerbergen()

            'Vinkje 'TordeLix' dient standaard uitgevinkt te zijn:
            chkPopupBestaand.IsChecked = False
            txtInfoPopupNieuwKlant.Text = pmWindowHeader.SubTitle
            LeegmakenTordeLixPerioden()

            'Zet standaard grondslagtype op Commercieel tenzij Rechtsvorm verschilt van 'Besloten vennootschap' en 'Naamloze vennootschap'
            Dim tmpRechtsvorm As String = "Besloten vennootschap"
            ' Rechtsvorm stays "Besloten vennootschap" if either lookup fails, which leads to
            ' Commercieel below unless SoortRapport3 says otherwise.
            Try
                Dim tmpRechtsvormNummer As Integer = _dataBase.GetValue("Rechtsvorm", "Klanten", "RelatieID=" & pub_iRelatieID, 0)
                tmpRechtsvorm = _dataBase.GetValue("Rechtsvorm", "tblRechtsvormen", "RechtsvormID=" & tmpRechtsvormNummer, "")
                tmpRechtsvorm = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(tmpRechtsvorm)
            Catch ex As Exception
            End Try
            ' Grondslag by example: a legal form other than BV or NV gives Fiscaal. A BV or NV
            ' gives Fiscaal only when SoortRapport3 is "2", and Commercieel otherwise, including
            ' when that lookup fails.
            Dim tmpGrondslagType As String = "Commercieel"
            If tmpRechtsvorm <> "Besloten vennootschap" And tmpRechtsvorm <> "Naamloze vennootschap" Then
                tmpGrondslagType = "Fiscaal"
            Else
                Try
                    If _dataBase.GetValue("SoortRapport3", "tblPMReport", "RelatieID=" & pub_iRelatieID, "1").ToString = "2" Then tmpGrondslagType = "Fiscaal"
                Catch ex As Exception
                End Try
            End If
            ZetComboItem(cmbPopupNieuwKlantGrondslagType, tmpGrondslagType)

            ZichtbaarheidPopNieuwTordeLix(True)
            VulComboosTordeLixJaren(pub_iRelatieID)

            PMmisc.Information("Voor " & pub_sBedrijfsNaam & " is nog geen kredietrapportage aanwezig voor het jaar " & iRapportageJaar.ToString & "." & Environment.NewLine & Environment.NewLine & _
                               "In het volgende venster kunt u aangeven welke financiële gegevens uit TordeLix u eventueel wilt importeren.", Me)

            PopupNieuw.Placement = System.Windows.Controls.Primitives.PlacementMode.Center
            ' StaysOpen True keeps the popup open when the user clicks elsewhere, so a new report
            ' must be confirmed through the popup.
            PopupNieuw.StaysOpen = True
            PopupNieuw.IsOpen = True

            cmdPopupNieuwBevestigen.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a different client was picked. Picking the same client only refreshes
    ''' pub_iRelatiePickerRapportID, and picking none changes nothing; both return False.
    ''' </summary>
    Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
        'Opstarten venster
        Dim clsKrediet As New RelationPicker
        clsKrediet.pubiJaar = pub_iRelatiePickerJaar

        'Indien geen filterinformatie voorhanden is (i.v.m. eerste keer run) dan worden de waarden hierboven standaard ingevuld/geselecteerd
        If pub_bRelatiePickerKlantenMet Then
            clsKrediet.pubbKlantenMet = pub_bRelatiePickerKlantenMet
            clsKrediet.pubiJaar = pub_iRelatiePickerJaar
            clsKrediet.pubiVerzonden = pub_iRelatiePickerVerzonden
            clsKrediet.pubbVervallen = pub_bRelatiePickerVervallen
            clsKrediet.pubbParticulieren = pub_bRelatiePickerParticulieren
        End If

        'Relatiepicker tonen
        Me.Opacity = 0.8
        ' The picker is modal. The dimmed opacity is restored only after it closes.
        clsKrediet.ShowDialog()
        Me.Opacity = 1

        'Meegegeven filteropties onthouden
        pub_bRelatiePickerKlantenMet = clsKrediet.pubbKlantenMet
        pub_iRelatiePickerJaar = clsKrediet.pubiJaar
        pub_iRelatiePickerVerzonden = clsKrediet.pubiVerzonden
        pub_bRelatiePickerVervallen = clsKrediet.pubbVervallen
        pub_bRelatiePickerParticulieren = clsKrediet.pubbParticulieren

        ' Without a start parameter, picking no client closes the window. Picking one stores it as
        ' the start client, which mnuOorspronkelijkeKlant_Click later returns to.
        If My.Application.args_iRelatieID = 0 Then
            If clsKrediet.pubLngRelatieID = 0 Then
                Me.Close()
            Else
                My.Application.args_iRelatieID = clsKrediet.pubLngRelatieID
            End If
        End If

        'Het resultaat van de relatiepicker terugsturen
        If clsKrediet.pubLngRelatieID = 0 Then
            Return False
        ElseIf clsKrediet.pubLngRelatieID = pub_iRelatieID Then
            pub_iRelatiePickerRapportID = clsKrediet.pubiRapportID
            Return False
        Else
            pub_iRelatieID = clsKrediet.pubLngRelatieID
            pub_sBedrijfsNaam = clsKrediet.pubsBedrijfsNaam
            pub_iRelatiePickerRapportID = clsKrediet.pubiRapportID
            Return True
        End If
    End Function

    ''' <summary>
    ''' Menu items are enabled afresh on each hover, because the report and its status can change at
    ''' any time.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As Input.MouseEventArgs)
        PMfuncties.SetHoofdmenuItems(mnuOpslaan, mnuRapportageVerwijderen, mnuRapportageTordeLix, mnuTordeLixPeriode, _
                                     iActieveRapportage, bVerzonden, bVorigePeriode)
    End Sub


    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Hoofdmenu Events - OPSLAAN
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        ' With no report open there is nothing to save. Form to DataTables must come before the
        ' XML write.
        If iActieveRapportage <> 0 Then
            OpslaanDataVanFormulierInDataTables()
            OpslaanDataXML(iActieveRapportage)
        End If
    End Sub


    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Hoofdmenu Events - RAPPORTAGE VERWIJDEREN
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub mnuRapportageVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        ' For a sent report, this menu only marks it as not sent again and then stops; nothing is
        ' deleted.
        If bVerzonden Then
            Dim oResult As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & Environment.NewLine & Environment.NewLine & _
                                                                "Mogelijk is de eerder verzonden rapportage nog niet in orde." & Environment.NewLine & Environment.NewLine & _
                                                                "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me)
            ' Any result other than an explicit No counts as consent.
            If oResult <> System.Windows.Forms.DialogResult.No Then
                Dim oDictionary As New Hashtable
                Dim oParameters As New Hashtable
                oParameters.Add("RapportID", iActieveRapportage)
                oDictionary.Add("Verzonden", False)
                _dataBase.UpdateRecords("tblXbrlRapportage", oDictionary, oParameters)

                bVerzonden = False
                ZichtbaarheidRapportageVerzenden()
            End If
            Exit Sub
        End If

        Dim oResult2 As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString & " van de geselecteerde klant te verwijderen. " & _
                                                            "Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & _
                                                            "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & _
                                                            "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me)
        If oResult2 <> System.Windows.Forms.DialogResult.No Then

            'Wijzigt cursor naar wait i.v.m. errors
            Mouse.OverrideCursor = Cursors.Wait
            Try
                Dim oParameters As New Hashtable
                oParameters.Add("RapportID", iActieveRapportage)
                ' Removes the report row. OpschonenDataSet then clears the in-memory tables so
                ' nothing of the old report remains on the form.
                _dataBase.DeleteRecords("tblXbrlRapportage", oParameters)

                OpschonenDataSet()

                'Formulier leegmaken, balk verbergen etc en cursor naar normaal zetten
                pub_iRelatieID = 0
                iActieveRapportage = 0
                tbCtrl.Visibility = Windows.Visibility.Hidden
                pmWindowHeader.SubTitle = ""
                ' Reset to the no-report state, so the buttons hide and Closing skips the save
                ' check.
                bVerzonden = True
                ZichtbaarheidRapportageVerzenden()
            Catch ex As Exception
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("De rapportage kon niet worden verwijderd." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
                Exit Sub
            End Try
            ' This runs after the delete succeeded; on an exception the Catch above resets the
            ' cursor itself, so the wait cursor never stays on.
            Mouse.OverrideCursor = Nothing

            'Nieuw rapport kiezen (klant scherm tonen)
            If ShowEnHaalWaardeUitRelatiePicker() Then
                WijzigenKlant()
            End If
        End If
    End Sub


    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Hoofdmenu Events - ZET TORDELIX OP
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub mnuRapportageTordeLix_Click(sender As Object, e As RoutedEventArgs)

        ' An import needs both a year and a period for whichever period is on screen. In the
        ' current view, year 2012 with period 0 ends up at the message below.
        If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) _
            Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
            If bGecontroleerd Then
                Dim oButtons As MessageBoxButton = MessageBoxButton.YesNo
                Dim sMessage As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & Environment.NewLine & Environment.NewLine & _
                    "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."
                ' Only an explicit No cancels. Going ahead lifts the Gecontroleerd status, as the
                ' message states.
                If PMmisc.Question(sMessage, oButtons, Me) = MessageBoxResult.No Then Exit Sub
            End If

            ImportRecordEnOfTordeLix(True)
            tabBalans.Focus()
        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & Environment.NewLine & Environment.NewLine & _
                    "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
        End If

    End Sub


    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Hoofdmenu Events - WIJZIGEN PERIODE TORDELIX
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub mnuTordeLixPeriode_Click(sender As Object, e As RoutedEventArgs)
        ' The popup edits the temp fields only. Copying the live values first lets a dismissed
        ' popup leave iTordeLixJaar and the related fields untouched.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal

        'Vinkje 'TordeLix' dient aan te staan
        chkPopupBestaand.IsChecked = True
        txtInfoPopupNieuwKlant.Text = pmWindowHeader.SubTitle

        'Attributen combobox vullen  
        Try
            VulComboosTordeLixJaren(pub_iRelatieID)
            'Trekking van het 'Grondslag Fiscaal' uit TordeLix t.o.v. 'Grondslag' op het tabblad 'Algemeen'
            Dim sGrondslagAlgemeenTabblad As String = cmbAlgemeenGrondslagType.Text
            ' A warning is shown only when the Algemeen tab says Fiscaal or Commercieel and the
            ' TordeLix flag disagrees. Any other combo text passes silently.
            If (sGrondslagAlgemeenTabblad = "Fiscaal" And bTordeLixGrondslagFiscaal = False) _
            Or (sGrondslagAlgemeenTabblad = "Commercieel" And bTordeLixGrondslagFiscaal = True) Then
                PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & sGrondslagAlgemeenTabblad & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
            End If

            ZetComboItem(cmbPopupNieuwKlantGrondslagType, IIf(bTordeLixGrondslagFiscaal = True, "Fiscaal", "Commercieel"))
            ' A year of 0 means no choice was made yet, so the combos keep what
            ' VulComboosTordeLixJaren put in them.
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
        ' The popup still opens if filling the combos failed, because the exception is swallowed.
        ZichtbaarheidPopNieuwTordeLix(False)

        PopupNieuw.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        ' Here StaysOpen is False, so clicking outside closes the popup. The edits then remain in
        ' the temp fields and are not applied.
        PopupNieuw.StaysOpen = False
    End Sub


    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Hoofdmenu Events - KLANT / ROOSTER OPENEN > ANDERE KLANT
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub mnuAndereKlant_Click(sender As Object, e As RoutedEventArgs)
        ' A sent report cannot be changed, so it is left without a save check. Otherwise
        ' CheckOpslaan must pass before another client is chosen.
        If bVerzonden OrElse CheckOpslaan() Then

            'Tevens mogelijkheid geven om terug te komen naar je huidige klant/rapportage
            If ShowEnHaalWaardeUitRelatiePicker() Then
                WijzigenKlant()
            Else
                'Indien er een nieuwe klant is ingeladen maar er nog geen rapportage is gemaakt dan ook laden van de betreffende klant
                If pub_iRelatiePickerRapportID = 0 AndAlso iActieveRapportage = 0 _
                    And pub_iRelatieID <> 0 Then
                    WijzigenKlant()
                End If
            End If
        End If
    End Sub


    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Hoofdmenu Events - KLANT / ROOSTER OPENEN > OORSPRONKELIJKE KLANT
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub mnuOorspronkelijkeKlant_Click(sender As Object, e As RoutedEventArgs)

        'Model staat toe dat wanneer de originele klant al geladen is er geen rapport geselecteerd mag zijn
        If Not (pub_iRelatieID = My.Application.args_iRelatieID And iActieveRapportage <> 0) Then
            ' This is reached unless the start client is already loaded with a report open. With
            ' no report open, the start client is reloaded so the new-report popup can show again.
            If bVerzonden OrElse CheckOpslaan() Then

                'Tevens mogelijkheid geven om terug te komen naar je oorspronkelijke klant/rapportage
                pub_iRelatieID = My.Application.args_iRelatieID
                pub_sBedrijfsNaam = _dataBase.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                WijzigenKlant()
            End If
        End If

    End Sub


    Private Sub mnuKredietrapportage2009_Click(sender As Object, e As RoutedEventArgs)
        Dim tmpMenu As MenuItem = CType(sender, MenuItem)

        'Lopend formulier afsluiten en naar tweede kredietrapportage overschakelen
        sOpstartenAndereKredietrapportage = "frmKrediet" & Right(tmpMenu.Name, 4)
        Close()
    End Sub

End Class
End Namespace
