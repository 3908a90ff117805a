' Manages one client's VAT returns and supplementary returns in a WPF window. The constructor
' checks the sending licence, opens the database, loads two embedded XML tables describing data
' types and taxonomy elements, and takes the grouped collection view from the window resources.
' Once content is rendered, the client comes from the startup argument or from a modal picker. The
' year combo is then filled and WijzigenKlant loads data, settles the year, fills the return list
' and selects a row or offers a new return. BepaalOfWijzigJaar sets all year-dependent state
' (flags, entry points, relation number, software version), so it must run before anything that
' reads them. Closing is cancelled whenever CheckOpslaan returns False.
Imports System.Data
Imports System.Data.Odbc
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Controls
Imports System.Windows.Data
Imports BRANODEX.CompositeControls
Partial Public Class VatReturnWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged
#Region "Application_variables"
    ' CLASSES '
    '=========='   
    Dim PMmisc As New BRANODEX.Miscelaneous 'Miscelaneous Class
    ''' <summary>
    ''' Used by BepaalOfWijzigJaar to select the matching year entry in cmbAnderJaar.
    ''' </summary>
    Dim PMfuncties As New clsFuncties
    ' OVERIGE MODULE- EN PUBLIC- EN APPLICATIE-VARIABELEN '
    '=====================================================' 
    ' EINDE DB

    ' RELATIE
    '========
    Dim pub_iRelatieID As Long = 0
    ''' <summary>
    ''' Shown in the window subtitle and the overview caption, and refreshed whenever the picker
    ''' returns a different client.
    ''' </summary>
    Dim pub_sBedrijfsNaam As String= ""

    'SCHERM RELATIEPICKER
    '=====================
    Public pub_bRelatiePickerKlantenMet As Boolean = False
    Public pub_iRelatiePickerJaar As Integer = 0
    Public pub_iRelatiePickerAangifteperiode As Integer = 0
    Public pub_iRelatiePickerTijdvak As Integer = 0
    Public pub_iRelatiePickerVerzonden As Integer = 0
    Public pub_bRelatiePickerVervallen As Boolean = False
    Public pub_bRelatiePickerParticulieren As Boolean = False

    'AANGIFTE JAAR
    '==============
    Dim iAangifteJaar As Integer = 0
    'belastingtarieven
    Dim iAlgemeenTarief As Double = 0.21 '21% 
    ''' <summary>
    ''' The alternative high rates and the switch date dVanafdatum21 sit beside the single default
    ''' iAlgemeenTarief; b19en21 is the flag its own comment ties to the combined case.
    ''' </summary>
    Dim iAlgemeenTarief19 As Double = 0.19 '19%
    Dim iAlgemeenTarief21 As Double = 0.21 '21%
    Dim dVanafdatum21 As DateTime = New DateTime(2012, 10, 01) 'Vanaf 1-10-2012 verandert het hoge tarief van 19% naar 21%. 
    Dim b19en21 As Boolean = False		' 21% of 19,21%
    ''' <summary>
    ''' The reduced rates follow the same pattern as the high rates: a default, two alternatives, a
    ''' switch date in dVanafdatum9 and the flag b6en9.
    ''' </summary>
    Dim iGereduceerdTarief As Double = 0.09 ' 9%
    Dim iGereduceerdTarief6 As Double = 0.06 ' 6%
    Dim iGereduceerdTarief9 As Double = 0.09 ' 9%
    Dim dVanafdatum9 As DateTime = New DateTime(2019, 1, 1) 'Vanaf 1-1-2019 verandert het gereduceerde tarief van 6% naar 9%. 
    Dim b6en9 As Boolean = False		' 9% of 6,9%
    ''' <summary>
    ''' BepaalOfWijzigJaar copies one of the two year-specific constants into this field and into
    ''' sRelatienummerBelastingdienst, using the same year threshold for both.
    ''' </summary>
    Dim sSoftwareversie As String = ""
    Dim sSoftwareversie_2013 As String = "01"
    Dim sSoftwareversie_2014 As String = "14.01"
    Dim sRelatienummerBelastingdienst As String = ""
    Dim sRelatienummerBelastingdienst_2013 As String = "RELATIENUMMER_PLACEHOLDER_2013"
    Dim sRelatienummerBelastingdienst_2014 As String = "RELATIENUMMER_PLACEHOLDER_2014"

    'AANGIFTE CATEGORIE
    '==================
    Dim iActieveAangifte As Integer = 0
    ''' <summary>
    ''' Starts at category 2. The old number is kept in the comment because stored data may still
    ''' use it.
    ''' </summary>
    Dim iActieveCategorie As Integer = 2  '2=Elektronische dienstverlening (voorheen 3)
    Dim bVerzonden As Boolean = False
    ''' <summary>
    ''' Stays False unless the constructor finds a licence that is both present and valid.
    ''' </summary>
    Dim bVerzendenToegestaan As Boolean = False
    ''' <summary>
    ''' Previous grouping and variable-column choices for the list, kept so a later change can be
    ''' compared against them.
    ''' </summary>
    Dim sGroupItemOud As String = "Categorie" '"Sorteren op: Jaar,Categorie,Categorie en Kwartaal
    Dim sVariabelItemOud As String = "Tijdvak" '"Sorteren op: Jaar,Categorie,Categorie en Kwartaal
    Dim sTotalenBedragAangiftes As String = ""
    Dim sTotalenBedragSuppleties As String = ""
    ''' <summary>
    ''' Semicolon-separated period labels: twelve months, four quarters, and eight month names for
    ''' the fiscal-quarter variant.
    ''' </summary>
    Dim sWaardenMaand As String = "Januari;Februari;Maart;April;Mei;Juni;Juli;Augustus;September;Oktober;November;December"
    Dim sWaardenKwartaal As String = "Eerste kwartaal;Tweede kwartaal;Derde kwartaal;Vierde kwartaal"
    Dim sWaardenBoekjaarkwartaal As String = "November;December;Februari;Maart;Mei;Juni;Augustus;September"

    ' ===================================================
    '  programma variabelen (verkennen XMLTaxonomie.xsd)
    ' ===================================================

    'DIV REFERENTIE NODES
    '--------------------

    'ALGEMEEN
    '========
    Dim pub_TaxedTurnoverSuppliesServicesGeneralTariff As String = "" 'Dividable by 1000
    Dim pub_ValueAddedTaxSuppliesServicesGeneralTariff As String = ""
    Dim pub_TaxedTurnoverSuppliesServicesReducedTariff As String = ""
    Dim pub_ValueAddedTaxSuppliesServicesReducedTariff As String = ""
    Dim pub_TaxedTurnoverSuppliesServicesOtherRates As String = "" 'Dividable by 1000
    Dim pub_ValueAddedTaxSuppliesServicesOtherRates As String = ""
    Dim pub_TaxedTurnoverPrivateUse As String = ""
    Dim pub_ValueAddedTaxPrivateUse As String = ""
    Dim pub_SuppliesServicesNotTaxed As String = ""
    Dim pub_TurnoverSuppliesServicesByWhichVATTaxationIsTransferred As String = ""
    Dim pub_ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred As String = ""
    Dim pub_SuppliesToCountriesOutsideTheEC As String = ""
    Dim pub_SuppliesToCountriesWithinTheEC As String = ""
    Dim pub_InstallationDistanceSalesWithinTheEC As String = ""
    Dim pub_TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC As String = ""
    Dim pub_ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC As String = ""
    Dim pub_TurnoverFromTaxedSuppliesFromCountriesWithinTheEC As String = ""
    Dim pub_ValueAddedTaxOnSuppliesFromCountriesWithinTheEC As String = ""
    Dim pub_ValueAddedTaxOwed As String = ""
    Dim pub_ValueAddedTaxOnInput As String = ""
    Dim pub_SmallEntrepreneurProvisionReduction As String = ""
    Dim pub_EstimateFromPreviousReturns As String = ""
    Dim pub_EstimateOnThisReturn As String = ""
    ''' <summary>
    ''' A new and an old total are held side by side, so a supplementary return can be worked out
    ''' from the difference.
    ''' </summary>
    Dim pub_ValueAddedTaxAmountTotalNew As String = ""
    Dim pub_ValueAddedTaxAmountTotalOld As String = ""
    Dim pub_ValueAddedTaxOwedToBePaidBack As String = ""
    Dim pub_LaatsteFactuur As String = ""
    Dim pub_Betaald As String = ""
    Dim pub_Betaaldatum As String = ""
    Dim pub_Opmerking As String = ""
    Dim pub_Subtotaal5c As String = ""
    Dim pub_Schuld As String = ""

    'CONTROLEREN data bij opslaan
    '----------------------------
    Dim pub_InvoerOmzetbelasting As Boolean = False
    Dim pub_InvoerAlgemeenTariefVrij As Boolean = False
    Dim pub_InvoerGereduceerdTariefVrij As Boolean = False

    'Verzenden aangifte
    '------------------
    Dim sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"

    'XML Taxonomie dataTypes / elementen
    Dim PMdtDataTypen As DataTable = New DataTable
    Dim PMdtElementen As DataTable = New DataTable
    Dim PMdtLandCodes As DataTable = New DataTable

  'XML Taxonomie Entrypoint
    '------------------------
    Dim sEntryPointOmzetbelasting As String = ""
    Dim sEntryPointOmzetbelasting_2010 As String = "http://www.nltaxonomie.nl/2010/report/bd/rpt-bd-omzetbelasting-2010.xsd"
    Dim sEntryPointOmzetbelasting_2011 As String = "http://www.nltaxonomie.nl/5.0/report/bd/entrypoints/rpt-bd-omzetbelasting-2011.xsd"
    Dim sEntryPointOmzetbelasting_2012 As String = "http://www.nltaxonomie.nl/6.0/report/bd/entrypoints/rpt-bd-omzetbelasting-2012.xsd"
    Dim sEntryPointOmzetbelasting_2013 As String = "http://www.nltaxonomie.nl/7.0/report/bd/entrypoints/rpt-bd-omzetbelasting-2013.xsd"
    Dim sEntryPointOmzetbelasting_2014 As String = "http://www.nltaxonomie.nl/8.0/report/bd/entrypoints/bd-rpt-ob-aangifte-2014.xsd"
    Dim sEntryPointOmzetbelasting_2015 As String = "http://www.nltaxonomie.nl/9.0/report/bd/entrypoints/bd-rpt-ob-aangifte-2015.xsd"
    Dim sEntryPointOmzetbelasting_2016 As String = "http://www.nltaxonomie.nl/10.0/report/bd/entrypoints/bd-rpt-ob-aangifte-2016.xsd"
    Dim sEntryPointOmzetbelasting_2017 As String = "http://www.nltaxonomie.nl/nt11/bd/20161207/entrypoints/bd-rpt-ob-aangifte-2017.xsd"
    Dim sEntryPointOmzetbelasting_2018 As String = "http://www.nltaxonomie.nl/nt12/bd/20171213/entrypoints/bd-rpt-ob-aangifte-2018.xsd"
    Dim sEntryPointOmzetbelasting_2019 As String = "http://www.nltaxonomie.nl/nt13/bd/20181212/entrypoints/bd-rpt-ob-aangifte-2019.xsd"
    Dim sEntryPointOmzetbelasting_2020 As String = "http://www.nltaxonomie.nl/nt14/bd/20191211/entrypoints/bd-rpt-ob-aangifte-2020.xsd"
    Dim sEntryPointOmzetbelasting_2021 As String = "http://www.nltaxonomie.nl/nt15/bd/20201209/entrypoints/bd-rpt-ob-aangifte-2021.xsd"
    Dim sEntryPointOmzetbelasting_2022 As String = "http://www.nltaxonomie.nl/nt16/bd/20211208/entrypoints/bd-rpt-ob-aangifte-2022.xsd"
    Dim sEntryPointOmzetbelasting_2023 As String = "http://www.nltaxonomie.nl/nt17/bd/20221207/entrypoints/bd-rpt-ob-aangifte-2023.xsd"
    Dim sEntryPointOmzetbelasting_2024 As String = "http://www.nltaxonomie.nl/nt18/bd/20231213/entrypoints/bd-rpt-ob-aangifte-2024.xsd"
    Dim sEntryPointOmzetbelasting_2025 As String = "http://www.nltaxonomie.nl/nt19/bd/20241211/entrypoints/bd-rpt-ob-aangifte-2025.xsd"
    Dim sEntryPointOmzetbelasting_2026 As String = ""

    ''' <summary>
    ''' Supplementary entry points start one year later than the return entry points. For earlier
    ''' years BepaalOfWijzigJaar leaves this empty.
    ''' </summary>
    Dim sEntryPointSuppletie As String = ""
    Dim sEntryPointSuppletie_2015 As String = "http://www.nltaxonomie.nl/9.0/report/bd/entrypoints/bd-rpt-ob-suppletie-2015.xsd"
    Dim sEntryPointSuppletie_2016 As String = "http://www.nltaxonomie.nl/10.0/report/bd/entrypoints/bd-rpt-ob-suppletie-2016.xsd"
    Dim sEntryPointSuppletie_2017 As String = "http://www.nltaxonomie.nl/nt11/bd/20161207/entrypoints/bd-rpt-ob-suppletie-2017.xsd"
    Dim sEntryPointSuppletie_2018 As String = "http://www.nltaxonomie.nl/nt12/bd/20171213/entrypoints/bd-rpt-ob-suppletie-2018.xsd"
    Dim sEntryPointSuppletie_2019 As String = "http://www.nltaxonomie.nl/nt13/bd/20181212/entrypoints/bd-rpt-ob-suppletie-2019.xsd"
    Dim sEntryPointSuppletie_2020 As String = "http://www.nltaxonomie.nl/nt14/bd/20191211/entrypoints/bd-rpt-ob-suppletie-2020.xsd"
    Dim sEntryPointSuppletie_2021 As String = "http://www.nltaxonomie.nl/nt15/bd/20201209/entrypoints/bd-rpt-ob-suppletie-2021.xsd"
    Dim sEntryPointSuppletie_2022 As String = "http://www.nltaxonomie.nl/nt16/bd/20211208/entrypoints/bd-rpt-ob-suppletie-2022.xsd"
    Dim sEntryPointSuppletie_2023 As String = "http://www.nltaxonomie.nl/nt17/bd/20221207/entrypoints/bd-rpt-ob-suppletie-2023.xsd"
    Dim sEntryPointSuppletie_2024 As String = "http://www.nltaxonomie.nl/nt18/bd/20231213/entrypoints/bd-rpt-ob-suppletie-2024.xsd"
    Dim sEntryPointSuppletie_2025 As String = "http://www.nltaxonomie.nl/nt19/bd/20241211/entrypoints/bd-rpt-ob-suppletie-2025.xsd"
    Dim sEntryPointSuppletie_2026 As String = ""

  ''' <summary>
  ''' Message-kind labels that tell a normal return apart from a supplementary one when sending.
  ''' </summary>
  Dim sBerichtsoortOmzetbelasting As String = "Omzetbelasting"
    Dim sBerichtsoortSuppletie As String = "OBSUP"


    'controle data
    '-------------
    Dim sTekstCheckData As String = ""
    Dim iTellerCheckData As Integer = 0
    Dim sTekstCheckElfProef As String = ""
    Dim sTekstCheckGelijkheid As String = ""
    Dim sTekstOmschrijvingDataTypeFout As String = ""

    'BRANODEX xml export
    '-------------
    Dim sVolledigPadExportXML As String = ""

    '==============
    ' Variabelen ivm XML met de (omgezette) SBR gegevens
    Dim sFormaatDatum As String = "dd-MM-yyyy"
    Dim sXbrlDatum As String = "yyyy-MM-dd"


    'opmerking oud en nieuw
    Dim sOpmerkingOud As String = ""
    Dim sOpmerkingNieuw As String = ""

#End Region

#Region "Eigenschappen"

    ''' <summary>
    ''' Each setter raises PropertyChanged with a Nothing name, which WPF binding treats as every
    ''' property having changed. Every binding on the window therefore re-reads, even when the new
    ''' value equals the old one.
    ''' </summary>
    Private _IsObVoor2014 As Boolean
    Public Property IsObVoor2014 As Boolean
        Get
            Return _IsObVoor2014
        End Get
        Set(value As Boolean)
            _IsObVoor2014 = value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as IsObVoor2014; BepaalOfWijzigJaar sets it for years before the supplementary
    ''' taxonomy existed.
    ''' </summary>
    Private _IsObVoor2015 As Boolean
    Public Property IsObVoor2015 As Boolean
        Get
            Return _IsObVoor2015
        End Get
        Set(value As Boolean)
            _IsObVoor2015 = value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    ''' Same pattern; BepaalOfWijzigJaar sets it for years below 2022.
    ''' </summary>
    Private _IsObVoor2022 As Boolean
    Public Property IsObVoor2022 As Boolean
        Get
            Return _IsObVoor2022
        End Get
        Set(value As Boolean)
            _IsObVoor2022 = value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    ''' Besides refreshing bindings, this flag decides whether ZetHeaderEnTitel labels the window as
    ''' a supplementary return or a normal return.
    ''' </summary>
    Private _IsSuppletieSbr As Boolean
    Public Property IsSuppletieSbr As Boolean
        Get
            Return _IsSuppletieSbr
        End Get
        Set(value As Boolean)
            _IsSuppletieSbr = value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The order matters here. The licence sets bVerzendenToegestaan, the database must exist
    ''' before the tables and views are used, and ZichtbaarheidAangifteVerzenden runs last because
    ''' it reads the licence result.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        bVerzendenToegestaan = False
        ' Sending is enabled only when a licence exists and is valid. An expired licence shows a
        ' notice. When no licence exists at all, sending stays off without any message. A
        ' LicentieException shows a notice, and any other exception propagates out of the
        ' constructor.
        Dim licentie As BRANODEX.Domain.Licentie = Nothing
        Dim licentieID As BRANODEX.Domain.LicentieID = BRANODEX.Domain.LicentieID.BelastingdienstOB

        Try
            licentie = BRANODEX.Services.LicentieService.Current.GetLicentie(licentieID)

            If licentie.HasLicentie = True Then
                If licentie.IsValid = False Then
                    BRANODEX.CompositeControls.Show.Dialog.Information("Uw licentie om via SBR te verzenden is verlopen. Deze mogelijkheid wordt derhalve uitgeschakeld. Neem eventueel contact op met de afdeling Helpdesk.", Me)
                Else
                    bVerzendenToegestaan = True
                End If
            End If

        Catch ex As BRANODEX.Services.LicentieException
            BRANODEX.CompositeControls.Show.Dialog.Information("Er is een fout opgetreden bij het controleren van de licentie. Installeer een nieuw licentiebestand via BRANODEX-UpdateManager. De mogelijkheid om via SBR te verzenden wordt uitgeschakeld.", Me)
        End Try
        ' Taken from the application-wide person ID before any database work starts.
        pub_iPersoonID = Application.PersoonID

        'Maak database connectie aan
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        'Vul datatypen en elementen dt's.
        InitDataTypenEnElementen()

        'Bind datagridview met sortering en groepering
        'Maak de views beschikbaar
        viewAangiftes = CType(Resources("GroupSourceAangiftes"), CollectionViewSource)

        'Toon/verberg de knop om 'morgen' te verzenden
        Call ZichtbaarheidAangifteVerzenden()

    End Sub


    '=============================
    '   EVENTS FORM/INSTELLINGEN
    '=============================

#Region "Form_instellingen"

    ''' <summary>
    ''' Runs after the first render, so message boxes and the modal picker can use this window as
    ''' their owner.
    ''' </summary>
    Private Sub frmOmzetbelasting_ContentRendered(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Check opstart parameters
        If Application.args_iRelatieID <> 0 Then
            Try
                'Haal de overige parameters uit de Application variabelen. Application variabelen zijn allen afgeleid 
                'in het Application item in de solution explorer. De standaardwaarden worden afgeleid van de app.config 
                'welke in de bin/debug map wordt gekopieerd en de exes
                'hernoemd in Aangepaste opties.
                pub_iRelatieID = Application.args_iRelatieID
                ' If the lookup throws, the window is hidden and closed. The relation ID has
                ' already been assigned by then, but it is not used afterwards.
                pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
            Catch ex As Exception
                ' Hiding first and pumping pending UI messages means the error box appears without
                ' the half-built window behind it.
                Me.Hide()
                PMmisc.DoEvents()
                PMmisc.msgBoxError("SBR Aangifte omzetbelasting heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine & "Het programma kan niet worden geopend.", "", Me)
                Me.Close()
                Exit Sub
            End Try
        Else
            'Toon de RelatiePicker scherm
            Try
                ' On a first opening pub_iRelatieID is 0, so False here means the picker was
                ' cancelled; in that case the picker routine has already called Close.
                If Not ShowEnHaalWaardeUitRelatiePicker() Then Exit Sub
            Catch ex As Exception
                Me.Close()
                Exit Sub
            End Try
        End If

        ' The combo must be filled before WijzigenKlant, because BepaalOfWijzigJaar selects the
        ' year entry by its text.
        Call VulComboJaren()

        Call WijzigenKlant()

    End Sub


    ''' <summary>
    ''' Opens the manual through the shared help routine.
    ''' </summary>
    Private Sub cmdHelp(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/handleidingen/sbr_aangifte_omzetbelasting.pdf")
    End Sub

    ''' <summary>
    ''' Close raises Closing, so unsaved changes still go through CheckOpslaan.
    ''' </summary>
    Private Sub cmdSluiten(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves only when there is something to save, and uses the same routine that the close path
    ''' relies on.
    ''' </summary>
    Private Sub cmdOpslaan(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        OpslaanIndienNodig()
    End Sub

    ''' <summary>
    ''' The close is cancelled when CheckOpslaan returns False, for example when the user backs out
    ''' of a save prompt.
    ''' </summary>
    Private Sub frmOmzetbelasting_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not (CheckOpslaan()) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Reloads everything for the current pub_iRelatieID. SBR data comes first, then year and entry
    ''' points, header text, the return list and the send-button visibility; only after that is a
    ''' row selected or a new return offered.
    ''' </summary>
    Private Sub WijzigenKlant()
        'Vul de SBR-gegevens.
        Call VulSbrGegevensBijOpstarten()

        'Bepaal jaar
        Call BepaalOfWijzigJaar()

        'Haal de klantnummer van de geselecteerde klant op
        Dim sKlantNr As String = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString
        ' The caption shows the company name, while the subtitle adds the customer number. An
        ' empty number leaves a trailing " - ".
        txtInfoOverzichtAangiftes.Text = pub_sBedrijfsNaam
        pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & sKlantNr

        'Vul de lijst met alle aangiften.
        Call VulAangifteLijst(False)

        Call ZichtbaarheidAangifteVerzenden()

        ' With no returns yet, the new-return popup opens centred. The checkbox is set to False
        ' and then True so its Checked event fires even when it was already checked. Because
        ' StaysOpen is False, clicking outside closes the popup.
        If lvwAangiftes.HasItems = False Then
            chkPopupNieuwKwartaal.IsChecked = False
            chkPopupNieuwKwartaal.IsChecked = True
            PopupNieuw.Placement = Primitives.PlacementMode.Center
            PopupNieuw.IsOpen = True
            PopupNieuw.StaysOpen = False
        Else
            Call SpringNaarJuisteAangifteUitRelatiePicker()
        End If
    End Sub

    ''' <summary>
    ''' Selects the return the picker pointed at. The ID is cleared first, so the jump happens only
    ''' once. If the ID is not in the list, SelectedIndex is -1 and the Items lookup throws; that
    ''' exception is swallowed on purpose.
    ''' </summary>
    Private Sub SpringNaarJuisteAangifteUitRelatiePicker()
        If pub_iRelatiePickerAangifteID <> 0 Then
            Dim selectedID As Integer = CInt(pub_iRelatiePickerAangifteID)
            pub_iRelatiePickerAangifteID = 0
            Try
                PMmisc.SelectDataRowInListView(lvwAangiftes, "ID", selectedID)
                lvwAangiftes.ScrollIntoView(lvwAangiftes.Items(lvwAangiftes.SelectedIndex))
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a client different from the current one was picked, after copying its
    ''' ID, name and return ID. Cancelling (ID 0) returns False. Picking the same client also
    ''' returns False but stores the return ID so SpringNaarJuisteAangifteUitRelatiePicker can jump
    ''' to it.
    ''' </summary>
    Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
        Dim pubFormRelatiePicker As New RelationPickerWindow
        If pub_bRelatiePickerKlantenMet Then
            'infoklanten waardes uit relatiepicker overnemen
            pubFormRelatiePicker.pubbKlantenMet = pub_bRelatiePickerKlantenMet
            pubFormRelatiePicker.pubiJaar = pub_iRelatiePickerJaar
            pubFormRelatiePicker.pubiAangifteperiode = pub_iRelatiePickerAangifteperiode
            pubFormRelatiePicker.pubiTijdvak = pub_iRelatiePickerTijdvak
            pubFormRelatiePicker.pubiVerzonden = pub_iRelatiePickerVerzonden
            pubFormRelatiePicker.pubbVervallen = pub_bRelatiePickerVervallen
            pubFormRelatiePicker.pubbParticulieren = pub_bRelatiePickerParticulieren
        End If
        ' Dims this window while the modal picker is open and restores it once ShowDialog returns.
        Me.Opacity = 0.8
        pubFormRelatiePicker.ShowDialog()
        Me.Opacity = 1

        'infoklanten waardes terugzetten
        pub_bRelatiePickerKlantenMet = pubFormRelatiePicker.pubbKlantenMet
        pub_iRelatiePickerJaar = pubFormRelatiePicker.pubiJaar
        pub_iRelatiePickerAangifteperiode = pubFormRelatiePicker.pubiAangifteperiode
        pub_iRelatiePickerTijdvak = pubFormRelatiePicker.pubiTijdvak
        pub_iRelatiePickerVerzonden = pubFormRelatiePicker.pubiVerzonden
        pub_bRelatiePickerVervallen = pubFormRelatiePicker.pubbVervallen
        pub_bRelatiePickerParticulieren = pubFormRelatiePicker.pubbParticulieren

        'Bedrijf waardes uit relatiepicker overnemen
        If Application.args_iRelatieID = 0 Then
            If pubFormRelatiePicker.pubLngRelatieID = 0 Then
                'Geannuleerd
                Me.Close()
            Else
                'RelatieID = blanco maar new! sluit bestaande openen en voer new uit
                Application.args_iRelatieID = pubFormRelatiePicker.pubLngRelatieID
            End If
        End If

        If pubFormRelatiePicker.pubLngRelatieID = 0 Then
            Return False
        ElseIf pubFormRelatiePicker.pubLngRelatieID = pub_iRelatieID Then
            pub_iRelatiePickerAangifteID = pubFormRelatiePicker.pubiAangifteID
            Return False
        Else
            pub_iRelatieID = pubFormRelatiePicker.pubLngRelatieID
            pub_sBedrijfsNaam = pubFormRelatiePicker.pubsBedrijfsNaam
            pub_iRelatiePickerAangifteID = pubFormRelatiePicker.pubiAangifteID
            Return True
        End If
    End Function

    ''' <summary>
    ''' Picks the filing year when none is set yet, then derives every year-dependent setting from
    ''' iAangifteJaar. It is called at client change and must run again whenever the year changes.
    ''' </summary>
    Private Sub BepaalOfWijzigJaar()
        'Bepaal het juiste jaartal en aangifteperiode. Moet eerst.
        'Als jaartal nog niet is verkregen dan kijk naar huidig jaar.
        If iAangifteJaar = 0 Then
            ' A run in January of year Y uses Y-1, and any other month uses Y. For example, a
            ' January run in 2016 works on 2015.
            Dim datVandaag As DateTime = Today()
            If datVandaag.Month = 1 Then
                iAangifteJaar = datVandaag.Year - 1
            Else
                iAangifteJaar = datVandaag.Year
            End If

            'Zet het juiste jaartal in de combobox
            PMfuncties.ZetComboItem(cmbAnderJaar, iAangifteJaar.ToString)
        End If

        ' voor relatienummer belastingdienst en softwareversie
        IsObVoor2014 = False
        sRelatienummerBelastingdienst = sRelatienummerBelastingdienst_2014
        sSoftwareversie = sSoftwareversie_2014
        If iAangifteJaar < 2014 Then
            IsObVoor2014 = True
            sRelatienummerBelastingdienst = sRelatienummerBelastingdienst_2013
            sSoftwareversie = sSoftwareversie_2013
        End If

        IsObVoor2015 = False
        If iAangifteJaar < 2015 Then
            IsObVoor2015 = True
        End If

        IsObVoor2022 = False
        If iAangifteJaar < 2022 Then
            IsObVoor2022 = True
        End If

        'Zet welke entrypoints moeten worden gebruikt om aangifte te doen
        If iAangifteJaar = 2010 Then
            'Aangifte 4e kwartaal 2010 voor publicatie van taxonomie op 4 januari 2011.
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2010
            sEntryPointSuppletie = ""
        ElseIf iAangifteJaar = 2011 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2011
            sEntryPointSuppletie = ""
        ElseIf iAangifteJaar = 2012 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2012
            sEntryPointSuppletie = ""
        ElseIf iAangifteJaar = 2013 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2013
            sEntryPointSuppletie = ""
        ElseIf iAangifteJaar = 2014 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2014
            sEntryPointSuppletie = ""
        ElseIf iAangifteJaar = 2015 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2015
            sEntryPointSuppletie = sEntryPointSuppletie_2015
        ElseIf iAangifteJaar = 2016 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2016
            sEntryPointSuppletie = sEntryPointSuppletie_2016
        ElseIf iAangifteJaar = 2017 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2017
            sEntryPointSuppletie = sEntryPointSuppletie_2017
        ElseIf iAangifteJaar = 2018 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2018
            sEntryPointSuppletie = sEntryPointSuppletie_2018
        ElseIf iAangifteJaar = 2019 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2019
            sEntryPointSuppletie = sEntryPointSuppletie_2019
        ElseIf iAangifteJaar = 2020 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2020
            sEntryPointSuppletie = sEntryPointSuppletie_2020
        ElseIf iAangifteJaar = 2021 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2021
            sEntryPointSuppletie = sEntryPointSuppletie_2021
        ElseIf iAangifteJaar = 2022 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2022
            sEntryPointSuppletie = sEntryPointSuppletie_2022
        ElseIf iAangifteJaar = 2023 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2023
            sEntryPointSuppletie = sEntryPointSuppletie_2023
        ElseIf iAangifteJaar = 2024 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2024
            sEntryPointSuppletie = sEntryPointSuppletie_2024
        ElseIf iAangifteJaar = 2025 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2025
            sEntryPointSuppletie = sEntryPointSuppletie_2025
        ElseIf iAangifteJaar = 2026 Then
            sEntryPointOmzetbelasting = sEntryPointOmzetbelasting_2026
            sEntryPointSuppletie = sEntryPointSuppletie_2026
        Else
            sEntryPointOmzetbelasting = ""
            sEntryPointSuppletie = ""
        End If

        ' Runs after the year is fixed, because the title includes iAangifteJaar.
        ZetHeaderEnTitel()
        txtInfoOverzichtAangiftes.Text = pub_sBedrijfsNaam
    End Sub

    ''' <summary>
    ''' IIf evaluates both texts and returns an Object; the &amp; operator turns it into a string.
    ''' An example result is "Aangifte omzetbelasting 2016".
    ''' </summary>
    Private Sub ZetHeaderEnTitel()
        Dim sjaar As String = IIf(IsSuppletieSbr, "Suppletie aangifte", "Aangifte") & " omzetbelasting " & iAangifteJaar
        pmWindowHeader.Title = sjaar
        Me.Title = "SBR " & sjaar
    End Sub

    ''' <summary>
    ''' Adds years from next year down to 2010 inclusive, newest first. In year Y this gives Y+1, Y,
    ''' and so on down to 2010. The list is appended to, not cleared, so a second call would
    ''' duplicate every entry.
    ''' </summary>
    Private Sub VulComboJaren()
        Dim datVandaag As DateTime = Today()
        Dim j As Integer

        For j = (datVandaag.Year + 1) To 2010 Step -1
            Dim item As New ComboBoxItem
            item.Content = j.ToString
            cmbAnderJaar.Items.Add(item)
        Next
    End Sub

  '=================
    'BEGIN XML TAXONOMIE
    '=================

    Private Sub InitDataTypenEnElementen()

        '--------
        'DataTypen
        '--------
        Dim dsDataTypen As New DataSet
        ' The data-type table gets its columns and types before the XML is read, so the values
        ' load with those types instead of inferred strings.
        dsDataTypen.DataSetName = "DataTypen"

        'Toevoegen benodigde kolommen
        PMdtDataTypen.Columns.Add("ID") 'Naam uit taxonomie
        PMdtDataTypen.Columns.Add("Type") 'Benodigd data-type
        PMdtDataTypen.Columns.Add("Lengte") 'Lengte (indien string)
        PMdtDataTypen.Columns.Add("LengteVerplicht") 'Moet hetzelfde aantal karakters bevatten? (indien string)
        PMdtDataTypen.Columns.Add("Alfabetisch") 'Alfabetisch geldt ook voor .net type char (indien string)
        PMdtDataTypen.Columns.Add("Decimalen") 'Aantal decimalen. Vereisten minimum aantal decimalen (indien decimal)
        PMdtDataTypen.Columns.Add("StringFormat") 'Formatering van datum (indien datetime)
        PMdtDataTypen.Columns.Add("Positief") 'Voornamelijk voor decimalen. In de XML schema kan nooit een data-type aangeven worden dat positief is? (indien decimal)
        PMdtDataTypen.Columns.Add("Negatief") 'Voornamelijk voor decimalen. Zie ook "Positief"? (indien decimal)
        PMdtDataTypen.Columns.Add("Min") 'Minimale waarde voor het type. Voor het gemak bij het controleren hoef je niet opeens iets te gebruiken wat groter is dan int64 (indien decimal, int64, -bool-, datetime)
        PMdtDataTypen.Columns.Add("Max") 'Maximale waarde voor het type. Voor het gemak bij het controleren hoef je niet opeens iets te gebruiken wat groter is dan int64 (indien decimal, int64, -bool-, datetime)
        PMdtDataTypen.Columns.Add("Min2") 'Kan bij een waarde van decimals > 0 meer dan nul zijn. Vervalt in het geval van bool? (indien --decimal--, int64, -bool-, datetime)
        PMdtDataTypen.Columns.Add("ToegestaneWaarden") 'Alleen toegestane waarden

        'Aanpassen van Default DataTypes (string)
        For Each col As DataColumn In PMdtDataTypen.Columns
            ' The four flag columns become Boolean with a False default, so a DataType record that
            ' omits one of them reads as False. Column types have to be set while the table is
            ' still empty.
            If (col.ColumnName = "LengteVerplicht" Or col.ColumnName = "Alfabetisch" Or col.ColumnName = "Positief" Or col.ColumnName = "Negatief") Then
                'Booleans
                col.DataType = GetType(Boolean)
                col.DefaultValue = False
            Else
                'Strings
                col.DataType = GetType(String)
            End If
        Next

        ' The resource name is the default namespace plus the file name, so renaming either the
        ' file or the namespace changes the name needed here.
        Dim DTstream As System.IO.Stream = GetType(VatReturnWindow).Assembly.GetManifestResourceStream("FenriRaOmzetbelasting.DataTypen.xml")
        ' Naming the table "DataType" and adding it before ReadXml maps the XML's DataType records
        ' onto the predefined, typed columns.
        PMdtDataTypen.TableName = "DataType"
        dsDataTypen.Tables.Add(PMdtDataTypen)
        dsDataTypen.ReadXml(DTstream)
        ' Reads the table back from the DataSet by name; it is the same table that was added
        ' above.
        PMdtDataTypen = dsDataTypen.Tables("DataType")


        '------------------
        'Elementen
        '------------------
        Dim dsElementen As New DataSet
        dsElementen.DataSetName = "Elementen"
        ' No schema is given for the elements file, so ReadXml infers all of its columns as
        ' strings. The file must contain Element records, or the lookup below returns Nothing.
        Dim ElStream As System.IO.Stream = GetType(VatReturnWindow).Assembly.GetManifestResourceStream("FenriRaOmzetbelasting.ElementenOB.xml")
        dsElementen.ReadXml(ElStream)
        PMdtElementen = dsElementen.Tables("Element")

    End Sub

    '=================
    'EINDE XML TAXONOMIE
    '=================


#End Region

End Class
