Imports BRANODEX
Imports BRANODEX.Services
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media.Brushes

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window
    Implements System.ComponentModel.INotifyPropertyChanged
#Region "Declaraties"
    ''' <summary>
    ''' Klasse Miscelaneous voor algemene functies e.d.
    ''' </summary>
    Private ReadOnly PMmisc As New Miscelaneous
    ''' <summary>
    ''' Klasse Accountancy voor de saldi uit de boekhouding
    ''' </summary>
    Dim PMacc As Accountancy = Nothing
    ''' <summary>
    ''' De pub_... variabelen zijn Public in de hele applicatie beschikbaar.
    ''' pub_iRelatieID houdt de actieve klant vast en pub_sBedrijfsnaam de bijbehorende omschrijving/naam.
    ''' </summary>
    Public pub_iRelatieID As Long = 0
    Public pub_iPersoonID As Int64
    Public pub_sBedrijfsNaam As String = ""
    Public pub_GebruikerPersoonID As String = ""
    ''' <summary>
    ''' These picker filter values are kept between openings of the picker. pub_iRelatiePickerJaar
    ''' is separate from iRapportageJaar.
    ''' </summary>
    Public pub_bRelatiePickerKlantenMet As Boolean = False
    Public pub_iRelatiePickerJaar As Integer = 2017
    Public pub_iRelatiePickerVerzonden As Integer = 0
    Public pub_bRelatiePickerVervallen As Boolean = False
    Public pub_bRelatiePickerParticulieren As Boolean = False
    Public pub_iRelatiePickerRapportID As Int64

    ''' <summary>
    ''' sModule wordt gebruikt in de database, hiermee wordt het onderdeel van GIR bepaald.
    ''' </summary>
    Dim sModule As String = "RECXBRLKRED"
    ''' <summary>
    ''' iRapportageJaar geeft het jaar van de rapportage aan.
    ''' </summary>
    Public Property iRapportageJaar As Integer = 2017
    ''' <summary>
    ''' iActieveRapportage geeft het id van de rapportage (van tabel tblXbrlRapportage) aan.
    ''' </summary>
    Dim iActieveRapportage As Integer = 0
    ''' <summary>
    ''' bVorigePeriodeOpnemen geeft aan of er Ja of Nee aangegeven is of de vorige boekjaar gegevens goed zijn en alleen nog ter vergelijking opgenomen mogen worden in de rapportage.
    ''' </summary>
    Dim bVorigePeriodeOpnemen As Boolean = True
    ''' <summary>
    ''' bVorigePeriode wordt gebruikt om aan te geven of de user-controls op de tabbladen Balans en Winst-en-verliesrekening op de 'huidige' of de 'vorige'periode betrekking hebben. Als met de radioknop vorige periode de vorige periode is aangevinkt is deze variabele True.
    ''' </summary>
    Public bVorigePeriode As Boolean = False
    ''' <summary>
    ''' bGecontroleerd geeft aan of de rapportage als gecontroleerd is bestempeld.
    ''' </summary>
    Dim bGecontroleerd As Boolean = False
    ''' <summary>
    ''' bVerzonden geeft aan of de rapportage als verzonden aan de bank is bestempeld.
    ''' </summary>
    Dim bVerzonden As Boolean = True
    ''' <summary>
    ''' bKeuzesGewijzigdMaarVorigePeriodeNogNiet geeft aan of de rapportage gecontroleerd en/of verzocht is, maar er eventueel nog naar gekeken moet worden of in het bijzonder het Vergelijkende jaar opgenomen mag worden.
    ''' </summary>
    Dim bKeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean = False
    ''' <summary>
    ''' sActieveRechtsvorm bevat de rechtsvorm en geeft informatie over de te gebruiken taxonomie.
    ''' </summary>
    Dim sActieveRechtsvorm As String = ""
    ''' <summary>
    ''' sActieveJaarrekeningType geeft het type aan van de in te leveren financiële gegevens, dit geeft informatie over de te gebruiken taxonomie.
    ''' </summary>
    Dim sActieveJaarrekeningType As String = ""
    ''' <summary>
    ''' sActieveGrondslagType geeft aan of de jaarrekening commercieel- of fiscaal is opgesteld, dit geeft informatie over de te gebruiken taxonomie.
    ''' </summary>
    Dim sActieveGrondslagType As String = ""
    ''' <summary>
    ''' sOpstartenAndereKredietrapportage kan tijdens het sluiten van de applicatie worden gevuld om een ander programma op te starten.
    ''' </summary>
    Dim sOpstartenAndereKredietrapportage As String = ""
    ''' <summary>
    ''' iTordeLixJaar, iTordeLixPeriode, iTordeLixJaarVorig en iTordeLixPeriodeVorig bevatten het jaar en de periode die uit TordeLix kunnen worden opgehaal t.b.v. de winst-en-verliesrekening en de balans van de rapportage.
    ''' </summary>
    Dim iTordeLixJaar As Integer = 0
    Dim iTordeLixPeriode As Integer = 0
    Dim iTordeLixJaarVorig As Integer = 0
    Dim iTordeLixPeriodeVorig As Integer = 0
    Dim bTordeLixGrondslagFiscaal As Boolean = False
    ''' <summary>
    ''' Tijdelijke variabelen t.b.v. de tordelix periodegegevens die gebruikt worden bij het wijzigen van de periodes via het menu.
    ''' </summary>
    Dim iJaarTemp As Integer = iTordeLixJaar
    ''' <summary>
    ''' Field initializers run in declaration order, so these Temp fields copy the values the fields
    ''' above have at construction, which are 0 and False. The live values are copied in only by
    ''' mnuTordeLixPeriode_Click.
    ''' </summary>
    Dim iPeriodeTemp As Integer = iTordeLixPeriode
    Dim iJaarVorigTemp As Integer = iTordeLixJaarVorig
    Dim iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig
    Dim bGrondslagFiscaalTemp As Boolean = bTordeLixGrondslagFiscaal

    ''' <summary>
    ''' De tabellen en velden van de te importeren XmlData bevinden zich in PMdsXbrl en zijn declaraties van de volgende typed datasets: 
    ''' - DataSetKredietrapportage_v3.Designer.vb (waarin tevens de acties binnen de tabellen staan - ook bewerkingen uit te voeren via de Dataset designer op DataSetKredietrapportage.Designer.vb)
    ''' het bestand DataSetKredietrapportage_v3.Designer.vb is in het bestand DataSetKredietrapportage_v3.xsd te bekijken/bewerken. Ook is een afbeelding omgeving_ERD_datasetKrediet.jpg beschikbaar om snel een visueel overzicht te krijgen.
    ''' </summary>
    Dim PMdsXbrl As New DataSetKredietrapportage2017
    ''' <summary>
    ''' Om aan te sluiten bij de benaming uit het ERD is er een 'virtual datatable per onderdeel:
    ''' virtualPMdtKrediet, virtualPMdtAlgemeen, virtualPMdtBalans, virtualPMdtWenv, virtualPMdtGrondslagen, virtualPMdtToelichtingBalans, virtualPMdtToelichtingWenv, virtualPMdtOverigeToelichtingen, virtualPMdtOverigeGegevens
    ''' </summary>
    Dim virtualPMdtKrediet As DataSetKredietrapportage2017.virtualPMdtKredietDataTable = PMdsXbrl.virtualPMdtKrediet
    ''' <summary>
    ''' These fields take their tables from PMdsXbrl, so PMdsXbrl must stay declared above them.
    ''' Otherwise these initializers would run while PMdsXbrl is still Nothing.
    ''' </summary>
    Dim virtualPMdtAlgemeen As DataSetKredietrapportage2017.virtualPMdtAlgemeenDataTable = PMdsXbrl.virtualPMdtAlgemeen
    Dim virtualPMdtBalans As DataSetKredietrapportage2017.virtualPMdtBalansDataTable = PMdsXbrl.virtualPMdtBalans
    Dim virtualPMdtWenv As DataSetKredietrapportage2017.virtualPMdtWenvDataTable = PMdsXbrl.virtualPMdtWenv
    Dim virtualPMdtGrondslagen As DataSetKredietrapportage2017.virtualPMdtGrondslagenDataTable = PMdsXbrl.virtualPMdtGrondslagen
    Dim virtualPMdtToelichtingBalans As DataSetKredietrapportage2017.virtualPMdtToelichtingBalansDataTable = PMdsXbrl.virtualPMdtToelichtingBalans
    Dim virtualPMdtToelichtingWenv As DataSetKredietrapportage2017.virtualPMdtToelichtingWenvDataTable = PMdsXbrl.virtualPMdtToelichtingWenv
    Dim virtualPMdtOverigeToelichtingen As DataSetKredietrapportage2017.virtualPMdtOverigeToelichtingenDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Dim virtualPMdtOverigeGegevens As DataSetKredietrapportage2017.virtualPMdtOverigeGegevensDataTable = PMdsXbrl.virtualPMdtOverigeGegevens
    ''' <summary>
    ''' De datatables ...Meervoudig bevatten gegevens die meerdere keren mogen/kunnen voorkomen. 
    ''' </summary>
    Dim virtualPMdtToelichtingBalansMeervoudig As DataSetKredietrapportage2017.virtualPMdtToelichtingBalansMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataSetKredietrapportage2017.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataSetKredietrapportage2017.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataSetKredietrapportage2017.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Dim virtualPMdtToelichtingWenvMeervoudig As DataSetKredietrapportage2017.virtualPMdtToelichtingWenvMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Dim virtualPMdtOverigeToelichtingenMeervoudig As DataSetKredietrapportage2017.virtualPMdtOverigeToelichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig
    ''' <summary>
    ''' Omdat bij meerdere keren/voorkomen er meerdere records geladen kunnen zijn zijn er meerdere controls die achter elkaar in een listview worden geladen. Hier wordt bijgehouden wat de actueel geladen key is.
    ''' </summary>
    Dim sToelichtingBalansMeervoudigID As String = ""
    Dim sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Dim sToelichtingWenvMeervoudigID As String = ""
    Dim sOverigeToelichtingenMeervoudigID As String = ""
    ''' <summary>
    ''' Actieve huidige keys. In sToelichtingBalansMeervoudigID wordt bijgehouden wat de actieve toelichting is (sToelichtingBalansAlgemMeervoudigID/sToelichtingBalansBankMeervoudigID/sToelichtingBalansVorderLangMeervoudigID/etc).
    ''' </summary>
    Dim currentID As String = ""
    ''' <summary>
    ''' Object dat bij laatste afsluiten van een meervoudig in te voeren item een tabblad activeert
    ''' </summary>
    Dim currentTabItem As System.Windows.Controls.TabItem = Nothing
    ''' <summary>
    ''' Hierin worden de grids opgeslagen die afsluitbaar/activeerbaar moeten worden (na invoeren eerste item). Er zijn 3 typen met verschillende waardes voor activerende listviews: 0 voor GetOtWFormEvaluationParameters/ OperationSpecification/ DividensHoofding, GetBalanceSheetEvaluationParameters en GetGeneralInformation, 1 voor listviews met bancairgebruik en 2 voor listviews met bancairoveig.
    ''' </summary>
    Dim grdToEnable As System.Windows.Controls.Grid = Nothing
    ''' <summary>
    ''' Dit zijn titels die o.a. in de te plaatsen vraagtekens worden geplaatst.
    ''' </summary>
    Dim sTitel1 As String = ""
    Dim sTitel2 As String = ""
    ''' <summary>
    ''' sKolommen vermeldt de namen van de kolommen die naast elkaar bij een meervoudig te bewaren item in een listview geladen moeten worden. 
    ''' </summary>
    Dim sKolommen As String = ""
    ''' <summary>
    ''' Het type waarde dat is aangegeven in een Measurement-attribuut (xbrli:monetaryItemType/xbrli:sharesItemType/xbrli:decimalItemType)
    ''' </summary>
    Dim sMeasurementType As String
    ''' <summary>
    ''' Namen van de diverse tabbladen
    ''' </summary>
    Dim sAlgemeen As String = "Algemene gegevens"
    Dim sBalans As String = "Balans"
    Dim sWenv As String = "Winst-en-verliesrekening"
    Dim sGrondslagen As String = "Grondslagen"
    Dim sToelichtingBalans As String = "Toelichting op de balans"
    Dim sToelichtingWenv As String = "Toelichting op de winst-en-verliesrekening"
    Dim sOverigeToelichtingen As String = "Overige toelichtingen"
    Dim sOverigeGegevens As String = "Overige gegevens"
    ''' <summary>
    ''' Instance XSD = Taxonomiebestand t.b.v. XBRL
    ''' 1 . Rechtsvorm B.V. of N.V. met de jaarrekening type Fiscaal, Fiscaal (cns) of Commercieel
    ''' </summary>
    Dim sInstanceXSD_R_F As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-categoriaal-2015.xsd"
    Dim sInstanceXSD_R_F_CNS As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-cns-categoriaal-2015.xsd"
    Dim sInstanceXSD_R_C As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-comm-categoriaal-2015.xsd"
    Dim sInstanceXSD_R_C_CNS As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-comm-cns-categoriaal-2015.xsd"
    ' 2 . Rechtsvorm Natuurlijk persoon
    Dim sInstanceXSD_N As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-np-categoriaal-2015.xsd"
    ''' <summary>
    ''' sBerichtsoort - bepaling van de soort XBRL, de rest (SoortSBR1) wordt op basis hiervan bepaald
    ''' </summary>
    Dim sBerichtsoort As String = "kredietklein"
    ''' <summary>
    ''' sBerichtsoortSBRManager - dient om te herkennen welke xml file er wordt gezocht bij het zoeken van namen
    ''' </summary>
    Dim sBerichtsoortSBRManager As String = ""
    ''' <summary>
    ''' Bij import wordt er gecontroleerd op de inhoud van de XmlData. Hierop wordt tevens de user-interface aangepast zodat niet juist beschikbare Velden ook niet zichtbaar zijn. Tevens kan met bepaalde velden een bedrag worden opgeteld, bijv. om voorraden te combineren.
    ''' sTekstCheckData bevat een methode en/of waarde die getest moet worden. iTellerCheckData is het aantal dat bij 'True' moet worden opgeteld bij een veld.
    ''' Bij een bepaalde Importveld naam kan zowel het aantal t.o.v. huidige en/of vorige periode worden opgeteld, alsmede, bij een andere Importveld naam, de waarde van zowel huidige als vorige periode bij elkaar opgeteld.
    ''' Bij de uitvoer wordt er gecontroleerd of er een juiste datatype aanwezig is en of twee velden die samen het controletotaal vormen juist gevuld zijn. Bij een afwijking wordt de omschrijving uitgeschreven en zichtbaar gemaakt in een label op ControlePaneel_UC.
    ''' </summary>
    Dim sTekstCheckData As String = ""
    Dim iTellerCheckData As Integer = 0
    Dim sTekstCheckElfProef As String = ""
    Dim sTekstCheckGelijkheid As String = ""
    Dim sTekstOmschrijvingDataTypeFout As String = ""
    ''' <summary>
    ''' Aan te treffen ToolTipTordeLixElement velden in de DatasetKredietrapportage zijn: TordeLix huidige periode en huidige jaar, TordeLix vorige periode en vorige jaar, TordeLix juist boekjaar en TordeLixPeriode. Geef de velden met een space, zonder komma, onder elkaar: <br />TordeLix huidige periode <br />TordeLix huidige periode en huidige jaar
    ''' </summary>
    Dim sToolTipTordeLixElement As String = ""
    ''' <summary>
    ''' Geef TordeLix-Veldtitel onder elkaar (slechts 1 veld per regel, dus t.o.v. de Tooltip, met Enter tussen de Veldtitels.
    ''' </summary>
    Dim sOmschrijvingTordeLixElement As String = ""
    ''' <summary>
    ''' sVolledigPadExportXML bevat de naam, incl. volledig pad, van het te importeren XBRL-document naar SBR-Manager
    ''' </summary>
    Dim sVolledigPadExportXML As String = ""
    ''' <summary>
    ''' sFormaatDatum geeft het format van de datum aan zoals deze in de database wordt bewaard, bijv. 90 = dd-MM-yyyy
    ''' </summary>
    Dim sFormaatDatum As String = "dd-MM-yyyy"
    ''' <summary>
    ''' Formaat datum waarin datums naar xbrl-xml worden weggeschreven.
    ''' </summary>
    Dim sXbrlDatum As String = "yyyy-MM-dd"
    Dim sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"
    Dim sBestandsnaamTordeLix As String = "PM_TordeLix.exe"
    ''' <summary>
    ''' De TordeLixNieuw_UC-scrollbalkwaarde wordt bij terugkeren naar dit tabblad op de laatste waarde geplaatst
    ''' </summary>
    Dim dScrollAlgemeen As Double = 0
    Dim dScrollBalans As Double = 0
    Dim dScrollWenv As Double = 0
    Dim dScrollOverigeToelichtingen As Double = 0
    Dim dScrollOverigeGegevens As Double = 0
#End Region

#Region "Properties"

    Private _HasStatus500 As Boolean
    Public Property HasStatus500 As Boolean
        Get
            Return _HasStatus500
        End Get
        Set(ByVal value As Boolean)
            _HasStatus500 = value
            ' A Nothing property name tells WPF that every property changed. Because the
            ' DataContext is Me, this refreshes every binding on the window, including the item
            ' lists and DestinationBankItems. It is raised on every set, even when the value is
            ' already True.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    '''  <rsk:dimension name="AppropriationResultsBeforeAfterDimension" node="Balance sheet/Capital and reserves/Appropriation of result" taxonomyRef="RSV-Jaarrekening-Taxonomie.xsd" type="tuple" default="BeforeDimension"/>
    ''' </summary>
    Public Overloads ReadOnly Property BalanceSheetBeforeAfterAppropriationResultsItems() As List(Of String)
        Get
            ' Each Get builds a new list, so every full binding refresh hands the combos a fresh
            ' instance.
            Return New List(Of String)(New String() {"Voor", "Na"})
        End Get
    End Property

    ''' <summary>
    '''  <rsk:dimension name="FinancialStatementTypeDimension" node="Company" taxonomyRef="RSV-Jaarrekening-Taxonomie.xsd" type="typed" default="SingleCompanyOrganizationMember" />
    ''' </summary>
    Public Overloads ReadOnly Property FinancialStatementTypeItems() As List(Of String)
        Get
            Return New List(Of String)(New String() {"Enkelvoudig", "Geconsolideerd", "Partieel geconsolideerd"})
        End Get
    End Property

    ''' <summary>
    '''  <rsk:dimension name="ContactTypeDimension" node="Report/Auditor report" taxonomyRef="RSV-Jaarrekening-Taxonomie.xsd" type="typed" default="IntermediaryMember" />
    ''' </summary>
    Public Overloads ReadOnly Property ContactTypeItems() As List(Of String)
        Get
            Return New List(Of String)(New String() {"Intermediair", "Ondernemer"})
        End Get
    End Property

    ''' <summary>
    ''' <rsk:dimension name="ReasonDeliveryDimension" node="Report/Reason of delivery" taxonomyRef="RSV-Jaarrekening-Taxonomie.xsd" type="typed" default="DefaultMember" />
    ''' </summary>
    Public Overloads ReadOnly Property ReasonDeliveryItems() As List(Of String)
        Get
            Return New List(Of String)(New String() {"Bijzonder Beheer", "Juridische omzetting", "Kredietwijziging", "Nieuwe Aanvraag", "Revisie", "Overig"})
        End Get
    End Property

    ''' <summary>
    ''' Types TypeFiscal en TypeCommercial bestaan NIET waardoor deze gebruiker zelf door zowel TypeFiscal als TypeCommercial kan door,, de end-user, met behulp van een combobox, te geven waarde (kan alleen Fiscaal of Commercieel zijn).
    ''' <rsk:dimension name="GrondslagTypeDimension" node="Legal entity/Leg al form" taxonomyRef="RSV-Jaarrekening-Taxonomie.xsd" type="fixed" default="TypeFiscal"/> 
    ''' </summary>
    Public ReadOnly Property GrondslagTypeItems() As List(Of String)
        Get
            ' Fiscaal and Commercieel are compared literally in mnuTordeLixPeriode_Click and
            ' set literally in WijzigenKlant.
            Return New List(Of String)(New String() {"Commercieel", "Fiscaal"})
        End Get
    End Property

    ''' <summary>
    ''' The item texts must match the strings compared in code. WijzigenKlant tests for Besloten
    ''' vennootschap and Naamloze vennootschap.
    ''' </summary>
    Public ReadOnly Property LegalEntityLegalFormItems() As List(Of String)
        Get
            Return New List(Of String)(New String() {"Besloten vennootschap", "Naamloze vennootschap", "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"})
        End Get
    End Property

    Public ReadOnly Property LegalSizeCriteriaItems() As List(Of String)
        Get
            Return New List(Of String)(New String() {"Klein", "Middelgroot", "Groot"})
        End Get
    End Property

    Public ReadOnly Property DestinationBankItems() As List(Of String)
        Get
            ' The list depends on iRapportageJaar, an auto-property that raises no PropertyChanged
            ' of its own. A new year only reaches the combo after the next HasStatus500 set
            ' refreshes all bindings.
            Return clsFuncties.GetDestinationBankItems(iRapportageJaar)
        End Get
    End Property

    Public ReadOnly Property IntermediaryReportTypeItems() As List(Of String)
        Get
            Return New List(Of String)(New String() {"Samenstel", "Controle", "Beoordeling", "Overig"})
        End Get
    End Property

#End Region
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DataContext = Me ' Tbv onderscheppen van de Properties (HasStatus500) voor het resetten van Labels

        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        ' PMfuncties receives iRapportageJaar as it is at construction. A later change to
        ' iRapportageJaar does not reach this instance.
        PMfuncties = New clsFuncties(iRapportageJaar)

        ' tbv login
        pub_iPersoonID = Application.PersoonID

        sToelichtingWenvMeervoudigID = "OperationSpecification"
        ' Both list views share one table, so rows of the current and the previous period live
        ' together in virtualPMdtToelichtingWenvMeervoudig.
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig ' wordt gebruikt binnen ControlePaneel_UC voor valideren
        lvwToelichtingWenvActiviteitenVorigePeriode.DataContext = virtualPMdtToelichtingWenvMeervoudig ' wordt gebruikt binnen ControlePaneel_UC voor valideren

        Call ZichtbaarheidAlgemeenAdres()

        Call ZichtbaarheidRapportageVerzenden()

        ' This call runs last, so both lock images and the send panel end up hidden whatever
        ' ZichtbaarheidRapportageVerzenden set just before. Nothing is shown until WijzigenKlant
        ' loads a report.
        Call ZichtbaarheidAllesVerbergen()

        currentTabItem = tabAlgemeen

    End Sub

    Private Sub cmdSluiten(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub

    Private Sub cmdHelp(sender As Object, e As RoutedEventArgs)
        PMfuncties.OpenHelp()
    End Sub

    Private Sub cmdOpslaan(sender As Object, e As RoutedEventArgs)
        OpslaanInDatabase()
    End Sub

    Private Sub ZichtbaarheidAllesVerbergen()
        tbCtrl.Visibility = Visibility.Collapsed
        imgGeblokkeerd.Visibility = Visibility.Hidden
        imgVrij.Visibility = Visibility.Hidden
        SbrKnoppenPaneel.Visibility = Visibility.Hidden
        Me.HasStatus500 = True
    End Sub

    Private Sub ZichtbaarheidRapportageVerzenden()
        Dim vVisibility As Visibility = Visibility.Visible
        ' A sent report hides the send buttons, locks the previous-period checkbox and shows
        ' imgVrij. A report that was not sent shows imgGeblokkeerd.
        If bVerzonden Then
            vVisibility = Visibility.Collapsed
            chkVorigePeriodeOpnemen.IsEnabled = False
            imgGeblokkeerd.Visibility = Visibility.Hidden
            imgVrij.Visibility = Visibility.Visible
        Else
            ' When either flag is True, IsEnabled is left as it was before this call.
            If bVorigePeriode = False And bGecontroleerd = False Then chkVorigePeriodeOpnemen.IsEnabled = True ' Indien men ermee begint om de gegevens van de vorige periode te gebruiken moet die reeds als optie zichtbaar zijn zodat men kan kiezen deze van alle tabbladen dikgedrukt in de listview te zien.
            imgGeblokkeerd.Visibility = Visibility.Visible
            imgVrij.Visibility = Visibility.Hidden
        End If
        SbrKnoppenPaneel.Visibility = vVisibility
    End Sub

    ''' <summary>
    ''' Startup runs after the window is drawn, so the picker and message boxes have a visible
    ''' owner.
    ''' </summary>
    Private Sub frmKrediet_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Startverantwoordelijkheden die vanuit Menu kunnen worden verzorgd (Berichten, Klant kiezen, etc)
        If Application.args_iRelatieID <> 0 Then
            ' Door module MenuStart zijn RelatieID en BedrijfsNaam geladen
            Try
                pub_iRelatieID = Application.args_iRelatieID
                pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                pub_GebruikerPersoonID = pub_iPersoonID
            Catch ex As Exception
                Me.Hide()
                PMmisc.DoEvents() ' Voor afbreken toewijzen ShowEnHaalWaardeUitRelatiePicker.
                PMmisc.msgBoxError("SBR Kredietrapportage heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine & "Het programma kan niet worden geopend.", "", Me)
                ' Environment.Exit ends the process without running frmKrediet_Closing, so no save
                ' question is asked on this path.
                Environment.Exit(Environment.ExitCode)
            End Try
        Else
            ' Door module MenuStart aangeroepen zonder RelatieID (en BedrijfsNaam), start relatiepicker.
            Try
                pub_GebruikerPersoonID = pub_iPersoonID
                ShowEnHaalWaardeUitRelatiePicker()

                If pub_iRelatieID = 0 Then
                    ' When nothing was picked, pub_iRelatieID stays 0 and the process ends. An
                    ' exception from the picker ends it as well.
                    Environment.Exit(Environment.ExitCode)
                End If
            Catch ex As Exception
                Environment.Exit(Environment.ExitCode)
            End Try
        End If

        WijzigenKlant()

    End Sub

    Private Sub frmKrediet_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' AndAlso means CheckOpslaan is asked only for a report that is not sent. A cancelled
        ' close clears the queued program name, so the call below gets an empty name instead of
        ' the one set earlier.
        If bVerzonden = False AndAlso Not CheckOpslaan() Then
            sOpstartenAndereKredietrapportage = ""
            e.Cancel = True
        End If
        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
    End Sub

    Private Sub WijzigenKlant()

        Dim sDebNr As String = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString
        pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & sDebNr

        ' A report ID chosen in the picker takes priority. Only when it is 0 is the report looked
        ' up by message kind, relation and year.
        iActieveRapportage = pub_iRelatiePickerRapportID

        If iActieveRapportage = 0 Then
            ' Alternatief (voor nieuwe klant/rapportage die nog niet in database aanwezig is)
            Try
                ' An exception here leaves iActieveRapportage at 0. That sends the flow to the
                ' new-report popup further down instead of loading a report.
                iActieveRapportage = PMdb.GetValue("RapportID", "tblXbrlRapportage", "BerichtSoort='" & sBerichtsoort & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar)
            Catch ex As Exception
                ' Record is niet aanwezig, zodat direct kan worden opgestart.
            End Try
        End If

        If iActieveRapportage <> 0 Then
            Try

                Me.HasStatus500 = True

                ' These three flags must be read before ZichtbaarheidGrids and
                ' ZichtbaarheidRapportageVerzenden, because those calls and the checkbox state
                ' below depend on them.
                bVorigePeriodeOpnemen = PMdb.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True)
                bGecontroleerd = PMdb.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False)
                bVerzonden = PMdb.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False)

                tbCtrl.Visibility = Visibility.Visible
                Call ZichtbaarheidGrids()

                ' The current period is reset before the visibility calls below.
                ' ZichtbaarheidRapportageVerzenden reads bVorigePeriode to decide whether the
                ' previous-period checkbox may be enabled.
                bVorigePeriode = False
                chkBalansHuidige.IsChecked = True
                chkWenvHuidige.IsChecked = True
                ZichtbaarheidTabbladenVorigePeriode()
                chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen

                Call ZichtbaarheidRapportageVerzenden()

                Dim bXMLDataAanwezig As Boolean = InlezenDataXML(iActieveRapportage)

                InlezenDataOpFormulierUitDataTables()

                ' Data is put on the form before this check. When no stored XML exists, the import
                ' fills the tables and is saved at once, so the next opening finds stored data and
                ' skips this branch.
                If Not bXMLDataAanwezig Then
                    ' Indien er geen opgeslagen gegevens zijn wordt geprobeerd deze uit TordeLix of de Taxatieapplicatie te halen. Indien die er zijn wordt de eerste gegevensopslag vanzelf egerealiseerd.
                    ImportRecordEnOfTordeLix(False)
                    OpslaanInDatabase()
                End If

                Call CheckStatus500()

            Catch ex As Exception
                ' Geen rapportage aanwezig
                Call ZichtbaarheidAllesVerbergen()
                PMmisc.msgBoxError("De rapportage kon niet volledig worden ingelezen." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try
        Else

            ' opstarten formulier met tordelix jaar en periode keuze vanwege nieuwe klant
            Call ZichtbaarheidAllesVerbergen()
            ' False marks the popup as opened for a new report. mnuTordeLixPeriode_Click sets
            ' it to True for an existing one.
            chkPopupBestaand.IsChecked = False
            txtInfoPopupNieuwKlant.Text = pmWindowHeader.SubTitle
            Call LeegmakenTordeLixPerioden()

            ' Haal eerst de rechtsvorm van het aangeklikte bedrijf uit de database. Geef deze plus de gekozen periode mee aan de juiste BB-rapportage.
            Dim sLongFormRechtsvorm As String = "Besloten vennootschap"
            ' Any failure keeps the default Besloten vennootschap, which leads into the
            ' Commercieel/Fiscaal lookup below.
            Try
                ' Haal long-formaat uit tblRechtsvorm-tabel
                Dim iRechtsvorm As Integer = PMdb.GetValue("Rechtsvorm", "Klanten", ("RelatieID=" & pub_iRelatieID), 0)
                sLongFormRechtsvorm = PMdb.GetValue("Rechtsvorm", "tblRechtsvormen", ("RechtsvormID=" & iRechtsvorm), "")
                sLongFormRechtsvorm = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sLongFormRechtsvorm)
            Catch ex As Exception
                ' Er is niet gekozen voor het type Fiscaal/Commercieel, dat wordt gezocht binnen de Relatiepicker
            End Try

            Dim sGrondslagType As String = "Commercieel"
            ' Every legal form other than Besloten vennootschap and Naamloze vennootschap is
            ' treated as a natural person and always gets Fiscaal.
            If sLongFormRechtsvorm <> "Besloten vennootschap" And sLongFormRechtsvorm <> "Naamloze vennootschap" Then
                ' Natuurlijk persoon
                sGrondslagType = "Fiscaal"
            Else
                ' Buiten de Relatiepickerwaarde
                ' Haal commercieel of fiscaal uit tblPmReport
                ' In PmReport: 1 = Commercieel + ... en 2 = Fiscaal + ...
                Try
                    ' Only the exact text "2" switches to Fiscaal. A missing row, any other value
                    ' or an exception keeps Commercieel.
                    Dim iSoortRapport3 As String = PMdb.GetValue("SoortRapport3", "tblPMReport", "RelatieID=" & pub_iRelatieID, "1").ToString
                    If iSoortRapport3 = "2" Then
                        sGrondslagType = "Fiscaal"
                    End If
                Catch ex As Exception
                End Try
            End If

            cmbPopupNieuwKlantGrondslagType.Text = sGrondslagType

            Call ZichtbaarheidPopNieuwTordeLix(True)

            Call VulComboosTordeLixJaren(pub_iRelatieID)

            PMmisc.Information("Voor " & pub_sBedrijfsNaam & " is nog geen kredietrapportage aanwezig voor het jaar " & Me.iRapportageJaar.ToString() & "." & Environment.NewLine & Environment.NewLine & "In het volgende venster kunt u aangeven welke financiële gegevens uit TordeLix u eventueel wilt importeren.", Me)
            PopupNieuw.Placement = PlacementMode.Center
            ' StaysOpen is True here, so clicking outside does not close the popup for a new
            ' report and the user has to confirm it.
            PopupNieuw.StaysOpen = True
            PopupNieuw.IsOpen = True
            cmdPopupNieuwBevestigen.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Klantenopen/bestaande rapportages opzoeken in de RelatiePicker
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
        Dim frmRelatiePicker As New RelationPicker

        ' Open de RelatiePicker. Haal uitgekozen RelatieID en rapportage-ID uit de Relatiepicker frmRelatiePicker.pubLngRelatieID en pubiRapportID
        frmRelatiePicker.pubiJaar = pub_iRelatiePickerJaar
        ' Filter settings are handed to the picker only after an earlier pick set
        ' pub_bRelatiePickerKlantenMet. Until then the picker uses its own defaults apart from the
        ' year.
        If pub_bRelatiePickerKlantenMet Then
            ' Gegevens nog in geheugen
            frmRelatiePicker.pubbKlantenMet = pub_bRelatiePickerKlantenMet
            frmRelatiePicker.pubiJaar = pub_iRelatiePickerJaar
            frmRelatiePicker.pubiVerzonden = pub_iRelatiePickerVerzonden
            frmRelatiePicker.pubbVervallen = pub_bRelatiePickerVervallen
            frmRelatiePicker.pubbParticulieren = pub_bRelatiePickerParticulieren
        End If
        Me.Opacity = 0.8
        frmRelatiePicker.ShowDialog()
        Me.Opacity = 1
        ' The filter settings are read back however the picker was closed, so they survive the
        ' next opening.
        pub_bRelatiePickerKlantenMet = frmRelatiePicker.pubbKlantenMet
        pub_iRelatiePickerJaar = frmRelatiePicker.pubiJaar
        pub_iRelatiePickerVerzonden = frmRelatiePicker.pubiVerzonden
        pub_bRelatiePickerVervallen = frmRelatiePicker.pubbVervallen
        pub_bRelatiePickerParticulieren = frmRelatiePicker.pubbParticulieren

        ' This block runs only while the application was started without a relation. Setting
        ' args_iRelatieID means later picker calls skip it. Me.Close does not stop this function,
        ' which still falls through to the checks below.
        If Application.args_iRelatieID = 0 Then
            ' Door Menuvenster aangeroepen.
            If frmRelatiePicker.pubLngRelatieID = 0 Then
                ' Relatie niet uitgekozen, rapportage niet starten + relatieloos opnieuw openen
                Me.Close()
            Else
                ' Haal de nieuwe/huidige RelatieID in de Hoofdmodule-variabele
                Application.args_iRelatieID = frmRelatiePicker.pubLngRelatieID
            End If
        End If

        ' The function returns True only when a different relation was picked. For the same
        ' relation only the report ID is taken over, and the caller decides whether to reload.
        If frmRelatiePicker.pubLngRelatieID = 0 Then
            ' Relatie niet uitgekozen, toepassing niet starten
            Return False
        ElseIf frmRelatiePicker.pubLngRelatieID = pub_iRelatieID Then
            ' Relatie is gelijk gebleven
            pub_iRelatiePickerRapportID = frmRelatiePicker.pubiRapportID
            Return False
        Else
            ' Haal de nieuwe/huidige (extern gebruikte) RelatieID/NaamBedrijf in de module-variabelen
            pub_iRelatieID = frmRelatiePicker.pubLngRelatieID
            pub_sBedrijfsNaam = frmRelatiePicker.pubsBedrijfsNaam
            pub_iRelatiePickerRapportID = frmRelatiePicker.pubiRapportID
            Return True
        End If
    End Function

#Region "Opstartfunctie/Menu"

    Private Sub Menu_MouseEnter(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs)
        mnuSymbid.Visibility = Visibility.Hidden
        If iActieveRapportage <> 0 Then
            ' Zichtbaarheid van het menu-object 'mnuSymbid' voor bepaalde licenties.
            Try
                Dim sLicentieSymbid As String = LicentieService.Current.Licentiehouder.LicentieNummer
                ' mnuSymbid is shown only for the two licence numbers listed and only while a
                ' report is open. A failing licence lookup keeps it hidden.
                If sLicentieSymbid = "2152298" Or sLicentieSymbid = "96000" Then
                    mnuSymbid.Visibility = Visibility.Visible
                End If
            Catch ex As Exception
            End Try
        End If
        ' The menu state is recomputed every time the mouse enters the menu, so it always reflects
        ' the current report, send status and period.
        Call PMfuncties.SetHoofdmenuItems(mnuOpslaan, mnuRapportageVerwijderen, mnuRapportageTordeLix, mnuTordeLixPeriode, iActieveRapportage, bVerzonden, bVorigePeriode)
    End Sub
    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        Call OpslaanInDatabase()
    End Sub
    ''' <summary>
    ''' Rapportage verwijderen of onverzonden maken voor nog meer wijzigingen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mnuRapportageVerwijderen_Click(ByVal sender As Object, e As RoutedEventArgs)
        ' One menu item has two actions: a sent report is only marked as not sent, while a report
        ' that was not sent is deleted.
        If bVerzonden Then

            ' Every answer other than No continues, not only Yes.
            If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & Environment.NewLine & Environment.NewLine & "Mogelijk is de eerder verzonden rapportage nog niet in orde." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then
                Dim colSet As New Hashtable
                Dim colWhere As New Hashtable

                colWhere.Add("RapportID", iActieveRapportage)
                colSet.Add("Verzonden", False)

                ' The database is updated before the in-memory flag, so the screen follows only
                ' after the write call has returned.
                PMdb.UpdateRecords("tblXbrlRapportage", colSet, colWhere)

                bVerzonden = False
                Call ZichtbaarheidRapportageVerzenden()

                Me.HasStatus500 = True

                ' rapportage aanmerken als nog open, en zichtbaar maken
                Return
            End If

        Else

            If PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & Me.iRapportageJaar.ToString() & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then
                Mouse.OverrideCursor = Cursors.Wait

                Try
                    ' Verwijderen rapportage
                    Dim colXbrlWhere As New Hashtable
                    colXbrlWhere.Add("RapportID", iActieveRapportage)
                    ' Rows are deleted by RapportID only, so other years of the same client stay.
                    PMdb.DeleteRecords("tblXbrlRapportage", colXbrlWhere)

                    Call OpschonenDataSet()

                    pub_iRelatieID = 0
                    iActieveRapportage = 0
                    tbCtrl.Visibility = Visibility.Collapsed
                    pmWindowHeader.SubTitle = ""

                    ' Setting the report to sent after deletion hides the send panel. It also
                    ' keeps frmKrediet_Closing and mnuAndereKlant_Click from asking to save a
                    ' report that no longer exists.
                    bVerzonden = True
                    Call ZichtbaarheidRapportageVerzenden()
                Catch ex As Exception
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("De rapportage kon niet worden verwijderd." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
                    Return
                End Try
                ' This runs after a successful deletion. The Catch above resets the cursor itself
                ' before it returns.
                Mouse.OverrideCursor = Nothing

                ' pub_iRelatieID was set to 0 above, so choosing the same client again counts as a
                ' different relation and reloads it.
                If ShowEnHaalWaardeUitRelatiePicker() Then
                    WijzigenKlant()
                End If

            End If
        End If

    End Sub

    Private Sub mnuRapportageTordeLix_Click(sender As Object, e As RoutedEventArgs)
        ' And binds tighter than Or in Visual Basic, so this reads as (current period shown and
        ' both current TordeLix values non-zero) Or (previous period shown and both previous
        ' values non-zero). For example, with bVorigePeriode = True, iTordeLixJaarVorig = 2016
        ' and iTordeLixPeriodeVorig = 12, the import runs even when both current values are 0.
        If bVorigePeriode = False And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Or bVorigePeriode = True And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then

            ' Indien de rapportage als gecontroleerd is gemarkeerd wordt gevraagd of dit wel de bedoeling is.
            If bGecontroleerd Then
                Dim lButton As MessageBoxButton = MessageBoxButton.YesNo
                Dim sMsg As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & Environment.NewLine & Environment.NewLine & "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."
                If PMmisc.Question(sMsg, lButton, Me) = MessageBoxResult.No Then
                    Exit Sub
                End If
            End If
            Call ImportRecordEnOfTordeLix(True)
            tabBalans.Focus()

        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & Environment.NewLine & Environment.NewLine & "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
        End If

    End Sub

    Private Sub mnuTordeLixPeriode_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Opstarten keuzeformulier

        ' Bewaar de ingevulde gegevens
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal

        chkPopupBestaand.IsChecked = True
        txtInfoPopupNieuwKlant.Text = pmWindowHeader.SubTitle
        Try
            Call VulComboosTordeLixJaren(pub_iRelatieID)

            ' Haal de gegevens uit de database opdat de gebruiker zulks ziet; bij controlevraag naar reeds gevulde gegevens.
            Dim sGrondslagType As String = cmbAlgemeenGrondslagType.Text
            ' The same precedence applies here: the warning shows when the tab says Fiscaal but
            ' the stored flag is False, or when the tab says Commercieel but the flag is True. Any
            ' other text in the combo gives no warning.
            If sGrondslagType = "Fiscaal" And bTordeLixGrondslagFiscaal = False Or sGrondslagType = "Commercieel" And bTordeLixGrondslagFiscaal = True Then
                PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & sGrondslagType & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
            End If
            cmbPopupNieuwKlantGrondslagType.Text = IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel")

            ' The period combo is preset only together with a non-zero year, and the year of 0
            ' that a new report has leaves the combos empty.
            If iTordeLixJaar <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iTordeLixJaar.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iTordeLixPeriode.ToString)
            End If

            If iTordeLixJaarVorig <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iTordeLixJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iTordeLixPeriodeVorig.ToString)
            End If
        Catch ex As Exception
            ' Formulier bij eerste keer opstarten leeg.
        End Try

        Call ZichtbaarheidPopNieuwTordeLix(False)
        ' At the mouse point with StaysOpen False, a click elsewhere closes this popup, unlike the
        ' popup for a new client.
        PopupNieuw.Placement = PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Rapportage openen voor andere klant
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mnuAndereKlant_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Eventueel huidige gegevens opslaan
        If bVerzonden OrElse CheckOpslaan() Then
            ' Haal uitgekozen RelatieID in de Mainmodule-variabele
            If ShowEnHaalWaardeUitRelatiePicker() Then
                ' This runs only when the picker returned a different relation. Otherwise it runs
                ' again only when a relation is set and the picker chose another report than the
                ' active one, or neither side knows a report ID.
                WijzigenKlant()
            Else
                ' Wissel van rapportage ID indien in Relatiepicker nog een anders jaar is/wordt vermeld/uitgekozen
                If (pub_iRelatiePickerRapportID <> 0 AndAlso pub_iRelatiePickerRapportID <> iActieveRapportage OrElse pub_iRelatiePickerRapportID = 0 AndAlso iActieveRapportage = 0) AndAlso pub_iRelatieID <> 0 Then
                    ' Voor verder gegevens bewerken, afgeleid van wijzigingen van menu-items
                    WijzigenKlant()
                End If
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
