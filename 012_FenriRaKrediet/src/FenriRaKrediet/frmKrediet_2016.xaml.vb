' Runs one window for building, loading, saving and deleting a yearly credit report for a chosen
' relation, with financial figures that can be imported from TordeLix periods. The window opens
' with everything hidden. Once it has rendered, the relation comes either from the start-up
' argument or from the relation picker. WijzigenKlant then loads the report found for the relation
' and year, or opens the popup for a new report. Every flow shares the same state fields:
' iActieveRapportage (zero means no report), bVerzonden and bGecontroleerd decide what is shown
' and enabled, and the TordeLix year and period fields decide whether an import is allowed.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Configuration
Imports BRANODEX.Services
Imports BRANODEX.Miscelaneous

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region " Declaraties "

    Public PMmisc As BRANODEX.Miscelaneous = New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Zero means no relation is chosen; the start-up, delete and picker flows all test this
    ''' against Nothing, which is zero for a Long.
    ''' </summary>
    Public pub_iRelatieID As Long = 0
    Public pub_sBedrijfsNaam As String = ""
    Public pub_GebruikerPersoonID As String = ""
    Public pub_bRelatiePickerKlantenMet As Boolean = False
    ''' <summary>
    ''' The year the relation picker opens with; the picker can change it and
    ''' ShowEnHaalWaardeUitRelatiePicker copies it back.
    ''' </summary>
    Public pub_iRelatiePickerJaar As Integer = 2016

    Dim sModule As String = "RECXBRLKRED"

    ''' <summary>
    ''' The report year is used in the lookup of an existing report, in the bank list of
    ''' DestinationBankItems and in the clsFuncties constructor, so the value must be set before
    ''' construction.
    ''' </summary>
    Public iRapportageJaar As Integer = 2016
    ''' <summary>
    ''' Holds the ID of the loaded report; zero means none, and Menu_MouseEnter, WijzigenKlant and
    ''' the delete flow branch on that.
    ''' </summary>
    Public iActieveRapportage As Integer = 0
    Public bVorigePeriodeOpnemen As Boolean = True
    Public bVorigePeriode As Boolean = False
    Public bGecontroleerd As Boolean = False
    ''' <summary>
    ''' Starts as True so the constructor collapses the SBR buttons, and so closing before any
    ''' report is loaded skips the save check in frmKrediet_Closing.
    ''' </summary>
    Public bVerzonden As Boolean = True
    Public bKeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean = False

    Public sActieveRechtsvorm As String = ""
    Public sActieveJaarrekeningType As String = ""
    Public sActieveGrondslagType As String = ""

    ''' <summary>
    ''' Passed to EventueelOpstartenAnderJaar on every close; it is cleared when closing is
    ''' cancelled.
    ''' </summary>
    Public sOpstartenAndereKredietrapportage As String = ""

    ''' <summary>
    ''' Year and period of the TordeLix figures for the current period; zero means not chosen, and
    ''' mnuRapportageTordeLix refuses to import while either one is zero.
    ''' </summary>
    Dim iTordeLixJaar As Integer = 0
    Dim iTordeLixPeriode As Integer = 0
    Dim iTordeLixJaarVorig As Integer = 0
    Dim iTordeLixPeriodeVorig As Integer = 0
    Dim bTordeLixGrondslagFiscaal As Boolean = False
    ''' <summary>
    ''' Field initializers run in declaration order, so these snapshots start as zero;
    ''' mnuTordeLixPeriode overwrites them before its popup opens.
    ''' </summary>
    Dim iJaarTemp As Integer = iTordeLixJaar
    Dim iPeriodeTemp As Integer = iTordeLixPeriode
    Dim iJaarVorigTemp As Integer = iTordeLixJaarVorig
    Dim iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig
    Dim bGrondslagFiscaalTemp As Boolean = bTordeLixGrondslagFiscaal

    ''' <summary>
    ''' Every virtual table field below is a reference to one table of this dataset, so it must be
    ''' declared first; writes through any of these fields land in PMdsXbrl itself.
    ''' </summary>
    Public PMdsXbrl As DataSetKredietrapportage2016 = New DataSetKredietrapportage2016
    Public virtualPMdtKrediet As DataSetKredietrapportage2016.virtualPMdtKredietDataTable = PMdsXbrl.virtualPMdtKrediet
    Public virtualPMdtAlgemeen As DataSetKredietrapportage2016.virtualPMdtAlgemeenDataTable = PMdsXbrl.virtualPMdtAlgemeen
    Public virtualPMdtBalans As DataSetKredietrapportage2016.virtualPMdtBalansDataTable = PMdsXbrl.virtualPMdtBalans
    Public virtualPMdtWenv As DataSetKredietrapportage2016.virtualPMdtWenvDataTable = PMdsXbrl.virtualPMdtWenv
    Public virtualPMdtGrondslagen As DataSetKredietrapportage2016.virtualPMdtGrondslagenDataTable = PMdsXbrl.virtualPMdtGrondslagen
    Public virtualPMdtToelichtingBalans As DataSetKredietrapportage2016.virtualPMdtToelichtingBalansDataTable = PMdsXbrl.virtualPMdtToelichtingBalans
    Public virtualPMdtToelichtingWenv As DataSetKredietrapportage2016.virtualPMdtToelichtingWenvDataTable = PMdsXbrl.virtualPMdtToelichtingWenv
    Public virtualPMdtOverigeToelichtingen As DataSetKredietrapportage2016.virtualPMdtOverigeToelichtingenDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Public virtualPMdtOverigeGegevens As DataSetKredietrapportage2016.virtualPMdtOverigeGegevensDataTable = PMdsXbrl.virtualPMdtOverigeGegevens
    Public virtualPMdtToelichtingBalansMeervoudig As DataSetKredietrapportage2016.virtualPMdtToelichtingBalansMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Public virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataSetKredietrapportage2016.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Public virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataSetKredietrapportage2016.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Public virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataSetKredietrapportage2016.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Public virtualPMdtToelichtingWenvMeervoudig As DataSetKredietrapportage2016.virtualPMdtToelichtingWenvMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Public virtualPMdtOverigeToelichtingenMeervoudig As DataSetKredietrapportage2016.virtualPMdtOverigeToelichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig

    ''' <summary>
    ''' Keys for the multi-row note tables; the constructor sets the profit-and-loss one before
    ''' binding its two list views.
    ''' </summary>
    Public sToelichtingBalansMeervoudigID As String = ""
    Public sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Public sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Public sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Public sToelichtingWenvMeervoudigID As String = ""
    Public sOverigeToelichtingenMeervoudigID As String = ""

    Public currentID As String = ""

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

    Dim sInstanceXSD_R_F As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-categoriaal-2015.xsd"
    Dim sInstanceXSD_R_F_CNS As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-cns-categoriaal-2015.xsd"
    Dim sInstanceXSD_R_C As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-comm-categoriaal-2015.xsd"
    Dim sInstanceXSD_R_C_CNS As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-comm-cns-categoriaal-2015.xsd"
    Dim sInstanceXSD_N As String = "https://www.sbrbanken.nl/BT2016/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-np-categoriaal-2015.xsd"

    Dim sBerichtsoort As String = "kredietklein"
    Dim sBerichtsoortSBRManager As String = ""

    Dim sTekstCheckData As String = ""
    Dim iTellerCheckData As Integer = 0
    Dim sTekstCheckElfProef As String = ""
    Dim sTekstCheckGelijkheid As String = ""
    Dim sTekstOmschrijvingDataTypeFout As String = ""

    Dim sVolledigPadExportXML As String = ""

    ''' <summary>
    ''' Display format against the XBRL format: the same day shows as 31-12-2016 on screen and
    ''' 2016-12-31 in the instance.
    ''' </summary>
    Dim sFormaatDatum As String = "dd-MM-yyyy"
    Dim sXbrlDatum As String = "yyyy-MM-dd"

    Dim sToolTipTordeLixElement As String = ""
    Dim sOmschrijvingTordeLixElement As String = ""

    Dim sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"
    Dim sBestandsnaamTordeLix As String = "PM_TordeLix.exe"

    Dim dScrollAlgemeen As Double = 0
    Dim dScrollBalans As Double = 0
    Dim dScrollWenv As Double = 0
    Dim dScrollOverigeToelichtingen As Double = 0
    Dim dScrollOverigeGegevens As Double = 0


    ''' <summary>
    ''' Any assignment, even of the same value, raises PropertyChanged with a null name, which WPF
    ''' treats as a change of every property, so all bindings on this DataContext refresh.
    ''' </summary>
    Public Property HasStatus500 As Boolean
        Get
            Return _HasStatus500
        End Get
        Set(value As Boolean)
            _HasStatus500 = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    ''' Each option getter builds a new list on every call, and the order of the items is the order
    ''' shown in the bound combo boxes.
    ''' </summary>
    Public ReadOnly Property BalanceSheetBeforeAfterAppropriationResultsItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Voor")
            l.Add("Na")

            Return l
        End Get
    End Property

    Public ReadOnly Property FinancialStatementTypeItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Enkelvoudig")
            l.Add("Geconsolideerd")
            l.Add("Partieel geconsolideerd")

            Return l
        End Get
    End Property

    Public ReadOnly Property ContactTypeItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Intermediair")
            l.Add("Ondernemer")

            Return l
        End Get
    End Property

    Public ReadOnly Property ReasonDeliveryItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Bijzonder Beheer")
            l.Add("Juridische omzetting")
            l.Add("Kredietwijziging")
            l.Add("Nieuwe Aanvraag")
            l.Add("Revisie")
            l.Add("Overig")

            Return l
        End Get
    End Property

    ''' <summary>
    ''' These exact strings are compared in WijzigenKlant and mnuTordeLixPeriode, so a change in
    ''' spelling here breaks those checks.
    ''' </summary>
    Public ReadOnly Property GrondslagTypeItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Commercieel")
            l.Add("Fiscaal")

            Return l
        End Get
    End Property

    ''' <summary>
    ''' Item 0 is the fallback legal form in WijzigenKlant, and the first two strings there decide
    ''' the default basis; keep the order and the text in step with that code.
    ''' </summary>
    Public ReadOnly Property LegalEntityLegalFormItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Besloten vennootschap")
            l.Add("Naamloze vennootschap")
            l.Add("Eenmanszaak")
            l.Add("Maatschap")
            l.Add("Commanditaire vennootschap")
            l.Add("Vennootschap onder firma")

            Return l
        End Get
    End Property
    Public ReadOnly Property LegalSizeCriteriaItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Klein")
            l.Add("Middelgroot")
            l.Add("Groot")

            Return l
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other option lists, this one depends on iRapportageJaar, so the bank choices
    ''' follow the report year.
    ''' </summary>
    Public ReadOnly Property DestinationBankItems() As List(Of String)
        Get
            Return clsFuncties.GetDestinationBankItems(iRapportageJaar)
        End Get
    End Property

    Public ReadOnly Property IntermediaryReportTypeItems() As List(Of String)
        Get
            Dim l As New List(Of String)

            l.Add("Samenstel")
            l.Add("Controle")
            l.Add("Beoordeling")
            l.Add("Overig")

            Return l
        End Get
    End Property

#End Region 'Declaraties

#Region " Formulier "

    ''' <summary>
    ''' InitializeComponent must run first, because every line after it touches named controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' The window is its own binding source, so the XAML binds to the option lists and to
        ' HasStatus500 on this class.
        Me.DataContext = Me

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMfuncties = New clsFuncties(iRapportageJaar)
        pub_iPersoonID = Application.PersoonID

        sToelichtingWenvMeervoudigID = "OperationSpecification"
        ' Both activity list views, current and previous period, show the same multi-row table.
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig
        lvwToelichtingWenvActiviteitenVorigePeriode.DataContext = virtualPMdtToelichtingWenvMeervoudig

        ' With bVerzonden still True, the next call collapses the SBR panel and disables the
        ' previous-period checkbox, and ZichtbaarheidAllesVerbergen then hides the tabs, so
        ' nothing is usable until a report loads.
        ZichtbaarheidAlgemeenAdres()
        ZichtbaarheidRapportageVerzenden()
        ZichtbaarheidAllesVerbergen()

        currentTabItem = tabAlgemeen
    End Sub

    Private Sub cmdSluiten(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub

    Private Sub cmdHelp(sender As Object, e As RoutedEventArgs)
        PMfuncties.OpenHelp()
    End Sub

#End Region 'Formulier

#Region " Opslaan XBRL "

    Private Sub cmdOpslaan(sender As Object, e As RoutedEventArgs)
        OpslaanInDatabase()
    End Sub

#End Region 'Opslaan XBRL

#Region " Zichtbaarheid "

    ''' <summary>
    ''' Hides the tab control, both status images and the SBR buttons; this is the state used before
    ''' loading, for a new report and after a load error.
    ''' </summary>
    Private Sub ZichtbaarheidAllesVerbergen()

        Me.tbCtrl.Visibility = Windows.Visibility.Hidden
        Me.imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
        Me.imgVrij.Visibility = Windows.Visibility.Collapsed
        Me.SbrKnoppenPaneel.Visibility = Windows.Visibility.Collapsed

        ' Assigning the property rather than the field raises the change notification that
        ' refreshes every binding.
        Me.HasStatus500 = True

    End Sub

    ''' <summary>
    ''' Sent: the SBR buttons collapse, the previous-period checkbox is locked and imgVrij shows.
    ''' Not sent: the buttons show and imgGeblokkeerd appears. In that case the checkbox is only
    ''' enabled when neither previous period nor checked is set; otherwise its enabled state is left
    ''' as it was.
    ''' </summary>
    Private Sub ZichtbaarheidRapportageVerzenden()
        Dim zichtbaarheid As Windows.Visibility = Windows.Visibility.Visible
        If bVerzonden = True Then
            zichtbaarheid = Windows.Visibility.Collapsed
            chkVorigePeriodeOpnemen.IsEnabled = False
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
            imgVrij.Visibility = Windows.Visibility.Visible
        Else
            'Enable checkbox VorigePeriodeOpnemen indien vorige periode nog niet aan staat, anders niet
            If bVorigePeriode = False And bGecontroleerd = False Then
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If

            imgGeblokkeerd.Visibility = Windows.Visibility.Visible
            imgVrij.Visibility = Windows.Visibility.Collapsed
        End If

        Me.SbrKnoppenPaneel.Visibility = zichtbaarheid
    End Sub

#End Region 'Zichtbaarheid

    ''' <summary>
    ''' Runs once the window has rendered, so any error box and the picker appear over a visible
    ''' window.
    ''' </summary>
    Private Sub frmKrediet_ContentRendered(sender As Object, e As EventArgs)

        ' A nonzero start-up relation skips the picker. If the company name cannot be read, the
        ' window hides and the process ends.
        If Application.args_iRelatieID <> Nothing Then
            Try
                pub_iRelatieID = Application.args_iRelatieID
                pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID.ToString).ToString
                pub_GebruikerPersoonID = pub_iPersoonID.ToString

            Catch ex As Exception
                Me.Hide()
                PMmisc.DoEvents()
                PMmisc.msgBoxError("SBR Kredietrapportage heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine & _
                                    "Het programma kan niet worden geopend.", "", Me)

                Environment.Exit(Environment.ExitCode)
            End Try
        Else
            Try
                pub_GebruikerPersoonID = pub_iPersoonID.ToString
                ' Without a start-up relation the picker must yield one. Zero afterwards, or any
                ' exception, ends the process instead of leaving an empty window.
                ShowEnHaalWaardeUitRelatiePicker()

                If pub_iRelatieID = Nothing Then
                    Environment.Exit(Environment.ExitCode)
                End If
            Catch ex As Exception

                Environment.Exit(Environment.ExitCode)
            End Try

        End If

        ' Reached only with a relation set, because each failure path above exits the process.
        WijzigenKlant()

    End Sub

    ''' <summary>
    ''' The save check runs only for reports not yet sent. A False result from CheckOpslaan cancels
    ''' the close. EventueelOpstartenAnderJaar is still called, then with an empty string.
    ''' </summary>
    Private Sub frmKrediet_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If bVerzonden = False Then '2013-06-10 check alleen uitvoeren als nog niet verzonden
            If CheckOpslaan() = False Then
                sOpstartenAndereKredietrapportage = "" '2013-04-23 Te lang wachten voorkomt de mogelijkheid om een andere kredietrapportage op te starten
                e.Cancel = True
            End If
        End If
        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
    End Sub

    ''' <summary>
    ''' Loads the state for pub_iRelatieID in one of two modes: no report for the year opens the
    ''' new-report popup, and an existing report is read from the database into the tabs.
    ''' </summary>
    Private Sub WijzigenKlant()
        Dim KlantNr As String = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID, "").ToString

        Me.pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & KlantNr

        '2015-11-13 hier wordt soms foutief een rapportage actief
        iActieveRapportage = pub_iRelatiePickerRapportID

        ' With no report ID from the picker, the report is looked up by message type, relation and
        ' year. Any exception is swallowed, so iActieveRapportage stays zero and the new-report
        ' path runs.
        If iActieveRapportage = Nothing Then
            Try
                iActieveRapportage = PMdb.GetValue("RapportID", "tblXbrlRapportage", "BerichtSoort='" & sBerichtsoort & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar)
            Catch ex As Exception

            End Try
        End If

        If iActieveRapportage = Nothing Then

            ZichtbaarheidAllesVerbergen()

            ' Unchecked marks the popup as creating a new report; mnuTordeLixPeriode checks it to
            ' mark editing.
            chkPopupBestaand.IsChecked = False
            txtInfoPopupNieuwKlant.Text = CStr(pmWindowHeader.SubTitle)


            LeegmakenTordeLixPerioden()

            '2016-07-27 wijzigen herkomst rechtsvorm
            Dim sLegalForm As String = LegalEntityLegalFormItems(0)

            ' The legal form is read in two steps, from the customer record and then the
            ' legal-form table, and mapped to a combo text; any failure keeps the first list item.
            Try
                Dim iRechtsvorm As Integer = PMdb.GetValue("Rechtsvorm", "Klanten", "RelatieID=" & pub_iRelatieID, 0)
                sLegalForm = CStr(PMdb.GetValue("Rechtsvorm", "tblRechtsvormen", "RechtsvormID=" & iRechtsvorm, ""))
                sLegalForm = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sLegalForm)

            Catch exrv As Exception

            End Try

            ' Default basis: for a legal form other than the first two, for example Eenmanszaak,
            ' it is Fiscaal. For those two it is Commercieel unless SoortRapport3 reads "2", with
            ' "1" as the fallback when the value is missing.
            Dim sDefaultGrondslag As String = "Commercieel"

            If sLegalForm <> "Besloten vennootschap" And sLegalForm <> "Naamloze vennootschap" Then
                sDefaultGrondslag = "Fiscaal"
            Else
                Try
                    If PMdb.GetValue("SoortRapport3", "tblPMReport", "RelatieID=" & pub_iRelatieID, "1").ToString = "2" Then
                        sDefaultGrondslag = "Fiscaal"
                    End If
                Catch exgb As Exception

                End Try
            End If

            cmbPopupNieuwKlantGrondslagType.Text = sDefaultGrondslag

            ZichtbaarheidPopNieuwTordeLix(True)
            VulComboosTordeLixJaren(CInt(pub_iRelatieID))

            PMmisc.Information("Voor " & pub_sBedrijfsNaam & " is nog geen kredietrapportage aanwezig voor het jaar " & iRapportageJaar.ToString & "." & Environment.NewLine & Environment.NewLine & "In het volgende venster kunt u aangeven welke financiële gegevens uit TordeLix u eventueel wilt importeren.", Me)

            ' Centred and kept open: clicking outside cannot close this popup, so the user must
            ' confirm or cancel through its buttons.
            PopupNieuw.Placement = Primitives.PlacementMode.Center
            PopupNieuw.StaysOpen = True
            PopupNieuw.IsOpen = True

            cmdPopupNieuwBevestigen.Focus()

        Else 'Er is wel een rapportage vanwege dit jaar
            Try
                HasStatus500 = True
                ' Stored flags, with defaults for missing values: include previous period True,
                ' checked False, sent False.
                bVorigePeriodeOpnemen = CBool(PMdb.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
                bGecontroleerd = CBool(PMdb.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
                bVerzonden = CBool(PMdb.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
                Me.tbCtrl.Visibility = Windows.Visibility.Visible

                ZichtbaarheidGrids()

                ' Every load starts on the current period, with both balance sheet and
                ' profit-and-loss set to current, before the previous-period tabs are shown or
                ' hidden.
                bVorigePeriode = False
                chkBalansHuidige.IsChecked = True
                chkWenvHuidige.IsChecked = True

                ZichtbaarheidTabbladenVorigePeriode()
                chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
                ZichtbaarheidRapportageVerzenden()

                Dim bGevuld As Boolean

                ' When the stored data is empty, the figures are imported and saved at once, so
                ' the next open finds stored data.
                bGevuld = InlezenDataXML(iActieveRapportage)
                InlezenDataOpFormulierUitDataTables()
                '2013111-27 prevent loose immediate dataXML on first view
                If bGevuld = False Then
                    ImportRecordEnOfTordeLix(False)
                    OpslaanInDatabase()
                End If
                '2014-02-06 Indien er sprake is van het inlezen van bizon-data naar BRANODEX-tabellen dan deze status500 updaten
                CheckStatus500()

            Catch ex As Exception
                ' Any failure in this block hides all content, so the user never works in a
                ' half-loaded report.
                ZichtbaarheidAllesVerbergen()
                PMmisc.msgBoxError("De kredietrapportage kon niet volledig worden ingelezen." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a different relation was picked, and then sets its ID, name and
    ''' picker report ID. Picking the same relation returns False but still records the picker
    ''' report ID. Picking none returns False.
    ''' </summary>
    Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
        Dim RelatieSelecteren As New RelationPicker
        RelatieSelecteren.pubiJaar = pub_iRelatiePickerJaar

        ' The year always goes to the picker; the other filters are only passed when the
        ' customers-with filter was on before.
        If pub_bRelatiePickerKlantenMet = True Then
            RelatieSelecteren.pubbKlantenMet = pub_bRelatiePickerKlantenMet
            RelatieSelecteren.pubiJaar = pub_iRelatiePickerJaar
            RelatieSelecteren.pubiVerzonden = pub_iRelatiePickerVerzonden
            RelatieSelecteren.pubbVervallen = pub_bRelatiePickerVervallen
            RelatieSelecteren.pubbParticulieren = pub_bRelatiePickerParticulieren
        End If

        ' Dims this window while the modal picker is open.
        Me.Opacity = 0.8

        RelatieSelecteren.ShowDialog()

        Me.Opacity = 1

        ' Filters are copied back after every picker run, so the next run opens with the same
        ' choices.
        pub_bRelatiePickerKlantenMet = RelatieSelecteren.pubbKlantenMet
        pub_iRelatiePickerJaar = RelatieSelecteren.pubiJaar
        pub_iRelatiePickerVerzonden = RelatieSelecteren.pubiVerzonden
        pub_bRelatiePickerVervallen = RelatieSelecteren.pubbVervallen
        pub_bRelatiePickerParticulieren = RelatieSelecteren.pubbParticulieren

        ' With no start-up relation, cancelling the picker closes the window; a pick becomes the
        ' start-up relation for later calls.
        If Application.args_iRelatieID = Nothing Then
            If RelatieSelecteren.pubLngRelatieID = Nothing Then
                Me.Close()
            Else
                Application.args_iRelatieID = RelatieSelecteren.pubLngRelatieID
            End If
        End If

        If RelatieSelecteren.pubLngRelatieID = Nothing Then
            ShowEnHaalWaardeUitRelatiePicker = False
        ElseIf RelatieSelecteren.pubLngRelatieID = pub_iRelatieID Then
            pub_iRelatiePickerRapportID = RelatieSelecteren.pubiRapportID
            ShowEnHaalWaardeUitRelatiePicker = False
        Else
            pub_iRelatieID = RelatieSelecteren.pubLngRelatieID
            pub_sBedrijfsNaam = RelatieSelecteren.pubsBedrijfsNaam
            pub_iRelatiePickerRapportID = RelatieSelecteren.pubiRapportID
            ShowEnHaalWaardeUitRelatiePicker = True
        End If
    End Function

#Region " Menu "

    ''' <summary>
    ''' Hides the licence-bound menu item first. It shows only while a report is active, because (ID
    ''' = Nothing) = False means a nonzero ID, and the licence number matches. A licence error
    ''' leaves it hidden.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As System.Object, e As System.Windows.Input.MouseEventArgs)
        mnuSymbid.Visibility = Windows.Visibility.Collapsed
        If iActieveRapportage = Nothing = False Then
            '2016-11-22 TFS 12264 (SYMBID-om-rapportage-te-maken-XBRL-Krediet-2017-TDF) Onderstaande toegevoegd 
            Try
                Select Case LicentieService.Current.Licentiehouder.LicentieNummer
                    Case "2152298", "96000"
                        mnuSymbid.Visibility = Windows.Visibility.Visible
                End Select
            Catch ex As Exception
            End Try
        End If

        ' The other menu items are enabled or shown from the report, sent and previous-period
        ' state.
        PMfuncties.SetHoofdmenuItems(mnuOpslaan, mnuRapportageVerwijderen, mnuRapportageTordeLix, mnuTordeLixPeriode, iActieveRapportage, bVerzonden, bVorigePeriode)
    End Sub

    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        OpslaanInDatabase()
    End Sub

    ''' <summary>
    ''' Two modes share this item. A sent report is only marked not sent again; an unsent report is
    ''' deleted with all its data. In both, answering No does nothing.
    ''' </summary>
    Private Sub mnuRapportageVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        If bVerzonden = True Then
            If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & Environment.NewLine & Environment.NewLine & _
            "Mogelijk is de eerder verzonden rapportage nog niet in orde." & Environment.NewLine & Environment.NewLine & _
            "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Else
                Dim htUpdate As New Hashtable
                Dim htWhere As New Hashtable

                htWhere.Add("RapportID", iActieveRapportage)
                htUpdate.Add("Verzonden", False)

                PMdb.UpdateRecords("tblXbrlRapportage", htUpdate, htWhere)

                ' Unlocks the report for editing and shows the SBR buttons again.
                bVerzonden = False
                ZichtbaarheidRapportageVerzenden()

                HasStatus500 = True
            End If
        Else
            If PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & _
                    "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & _
                    "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Else
                Mouse.OverrideCursor = Input.Cursors.Wait
                Try
                    'Verwijderen huidig kredietrapportage
                    Dim htWhere As New Hashtable
                    htWhere.Add("RapportID", iActieveRapportage)
                    PMdb.DeleteRecords("tblXbrlRapportage", htWhere)

                    'Verwijderen alle gegevens in dataset
                    OpschonenDataSet()

                    ' Both IDs reset to zero, so the menu and the picker flow treat the window as
                    ' empty.
                    pub_iRelatieID = Nothing
                    iActieveRapportage = Nothing
                    Me.tbCtrl.Visibility = Windows.Visibility.Hidden
                    Me.pmWindowHeader.SubTitle = ""

                    ' Set to True so the SBR panel collapses and closing no longer asks to save
                    ' the deleted report.
                    bVerzonden = True
                    ZichtbaarheidRapportageVerzenden()
                Catch ex As Exception
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("De rapportage kon niet worden verwijderd." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
                    Return
                End Try
                ' Clearing the cursor outside the Try restores it after a successful delete.
                Mouse.OverrideCursor = Nothing

                ' After a delete, the picker is shown at once; only a different relation is
                ' loaded.
                If ShowEnHaalWaardeUitRelatiePicker() = True Then
                    WijzigenKlant()
                End If
            End If

        End If
    End Sub

    Private Sub mnuRapportageTordeLix_Click(sender As Object, e As RoutedEventArgs)
        ' And binds tighter than Or. Either the current period is shown and its TordeLix year
        ' and period are both nonzero, or the previous period is shown and its own pair is both
        ' nonzero.
        If bVorigePeriode = False And iTordeLixJaar <> Nothing And iTordeLixPeriode <> Nothing Or bVorigePeriode = True And iTordeLixJaarVorig <> Nothing And iTordeLixPeriodeVorig <> Nothing Then
            ' The doubled comparison with True reduces to bGecontroleerd. Importing into a checked
            ' report first asks, and answering No stops the import.
            If bGecontroleerd = True = True Then
                Dim sStatus As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & Environment.NewLine & Environment.NewLine & _
                "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."

                If (PMmisc.Question(sStatus, MessageBoxButton.YesNo, Me) = MessageBoxResult.No) Then Return
            End If

            ' True here against False on first load in WijzigenKlant; this is the user-started
            ' import.
            ImportRecordEnOfTordeLix(True)

        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & Environment.NewLine & Environment.NewLine & _
            "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
            Return
        End If

        tabBalans.Focus()

    End Sub

    ''' <summary>
    ''' Opens the popup for the existing report at the mouse, with the stored TordeLix choices
    ''' preset.
    ''' </summary>
    Private Sub mnuTordeLixPeriode_Click(sender As Object, e As RoutedEventArgs)

        ' Snapshot of the current TordeLix choices taken before the popup can change them.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal

        ' Checked marks the popup as editing an existing report; WijzigenKlant unchecks it for a
        ' new one.
        chkPopupBestaand.IsChecked = True
        txtInfoPopupNieuwKlant.Text = CStr(pmWindowHeader.SubTitle)

        ' Any error in filling the combos is swallowed, so the popup still opens with whatever was
        ' set.
        Try
            VulComboosTordeLixJaren(CInt(pub_iRelatieID))

            Dim sGrondslagnaam As String = cmbAlgemeenGrondslagType.Text

            ' Warns when the basis chosen on the general tab differs from the basis stored for the
            ' TordeLix figures.
            If (sGrondslagnaam = "Fiscaal" And bTordeLixGrondslagFiscaal = False) Or (sGrondslagnaam = "Commercieel" And bTordeLixGrondslagFiscaal = True) Then
                PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & sGrondslagnaam & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
            End If

            ' The popup's basis comes from the stored TordeLix flag, not from the general tab.
            cmbPopupNieuwKlantGrondslagType.Text = CStr(IIf(bTordeLixGrondslagFiscaal = True, "Fiscaal", "Commercieel"))

            ' A zero year leaves the combos as filled, so no year or period is preselected.
            If iTordeLixJaar <> Nothing Then
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iTordeLixJaar.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iTordeLixPeriode.ToString)
            End If

            If iTordeLixJaarVorig <> Nothing Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iTordeLixJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iTordeLixPeriodeVorig.ToString)
            End If
        Catch ex As Exception

        End Try

        ZichtbaarheidPopNieuwTordeLix(False)
        ' Placed at the mouse and not kept open: unlike the new-report popup, a click outside
        ' closes it.
        PopupNieuw.Placement = Primitives.PlacementMode.MousePoint

        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False

    End Sub

    ''' <summary>
    ''' OrElse skips CheckOpslaan for a sent report, so only unsent reports are checked before the
    ''' switch.
    ''' </summary>
    Private Sub mnuAndereKlant_Click(sender As Object, e As RoutedEventArgs)
        If bVerzonden = True OrElse CheckOpslaan() = True Then
            If ShowEnHaalWaardeUitRelatiePicker() = True Then
                WijzigenKlant()
            Else
                ' When the same relation is picked again and it has no report, WijzigenKlant runs
                ' again so the new-report popup reappears; after a delete the relation is zero and
                ' nothing happens.
                If pub_iRelatiePickerRapportID = Nothing Then
                    If iActieveRapportage = Nothing Then
                        If pub_iRelatieID <> Nothing Then
                            WijzigenKlant()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

#End Region 'Menu

End Class
End Namespace
