' Code-behind for the WPF credit-report window: it sets every working field to a default, binds
' the window to itself and resolves which relation and report to show. A relation ID comes from
' the startup arguments or from a modal relation picker. WijzigenKlant then either loads the
' existing report for that relation and year into the shared dataset and form, or opens a popup to
' start a new one. The shared flags bVerzonden, bVorigePeriode and bGecontroleerd decide which
' panels, images and menu items are shown, so they must be set before the visibility routines run.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX.Services
Imports BRANODEX.Configuration


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' Bound flag. The setter runs the change notification on every assignment, even when the value
    ''' is unchanged.
    ''' </summary>
    Public Property HasStatus500 As Boolean
        Get
            Return _HasStatus500
        End Get
        Set(value As Boolean)
            _HasStatus500 = value

            ' Passing Nothing as the property name tells WPF bindings that all properties of this
            ' object changed, so every binding on the window refreshes, not only those on
            ' HasStatus500.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    ''' The list getters build a new list on every read. The combo boxes bound to them therefore get
    ''' fresh instances, and adding to the result has no lasting effect.
    ''' </summary>
    Public ReadOnly Property BalanceSheetBeforeAfterAppropriationResultsItems As List(Of String)
        Get
            Return New List(Of String) From {"Voor", "Na"}
        End Get
    End Property

    Public ReadOnly Property FinancialStatementTypeItems As List(Of String)
        Get
            Return New List(Of String) From {"Enkelvoudig", "Geconsolideerd", "Partieel geconsolideerd"}
        End Get
    End Property

    Public ReadOnly Property ReasonDeliveryItems As List(Of String)
        Get
            Return New List(Of String) From {"Bijzonder Beheer", "Juridische omzetting", "Kredietwijziging", "Nieuwe Aanvraag", "Revisie", "Overig"}
        End Get
    End Property

    Public ReadOnly Property GrondslagTypeItems As List(Of String)
        Get
            Return New List(Of String) From {"Commercieel", "Fiscaal"}
        End Get
    End Property

    Public ReadOnly Property LegalFormItems As List(Of String)
        Get
            Return New List(Of String) From {"Besloten vennootschap", "Naamloze vennootschap", "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"}
        End Get
    End Property

    Public ReadOnly Property BankNameItems As List(Of String)
        Get
            Return New List(Of String) From {"ABNAMRO", "ING", "Rabobank"}
        End Get
    End Property

    Public ReadOnly Property IntermediaryReportTypeItems As List(Of String)
        Get
            Return New List(Of String) From {"Samenstel", "Controle", "Beoordeling", "Overig"}
        End Get
    End Property

    ''' <summary>
    ''' The defaults are assigned before InitializeComponent. iRapportageJaar must already be 2014
    ''' when clsFuncties is built further down, because its constructor takes the year.
    ''' </summary>
    Public Sub New()
        PMmisc = New BRANODEX.Miscelaneous
        PMacc = Nothing
        _database = Nothing
        pub_iRelatieID = 0
        pub_sBedrijfsNaam = ""
        pub_GebruikerPersoonID = ""
        pub_bRelatiePickerKlantenMet = False
        ' The picker's year filter starts at the same year as the report year.
        pub_iRelatiePickerJaar = 2014
        pub_iRelatiePickerVerzonden = 0
        pub_bRelatiePickerVervallen = False
        pub_bRelatiePickerParticulieren = False
        sModule = "RECXBRLKRED"
        iRapportageJaar = 2014
        iActieveRapportage = 0
        bVorigePeriodeOpnemen = True
        bVorigePeriode = False
        bGecontroleerd = False
        ' Starting with bVerzonden True makes ZichtbaarheidRapportageVerzenden, called at the end,
        ' collapse the send-button panel until a real report is loaded.
        bVerzonden = True
        bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
        sActieveRechtsvorm = ""
        sActieveJaarrekeningType = ""
        sActieveGrondslagType = ""
        sOpstartenAndereKredietrapportage = ""
        iTordeLixJaar = 0
        iTordeLixPeriode = 0
        iTordeLixJaarVorig = 0
        iTordeLixPeriodeVorig = 0
        bTordeLixGrondslagFiscaal = False
        ' The Temp fields copy the period values after those were zeroed, so both sets start at 0.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal
        ' All virtualPMdt fields are taken from this one dataset instance, so the code that reads
        ' or writes through them works on the tables of PMdsXbrl.
        PMdsXbrl = New DataSetKredietrapportage2014
        virtualPMdtKrediet = PMdsXbrl.virtualPMdtKrediet
        virtualPMdtAlgemeen = PMdsXbrl.virtualPMdtAlgemeen
        virtualPMdtBalans = PMdsXbrl.virtualPMdtBalans
        virtualPMdtWenv = PMdsXbrl.virtualPMdtWenv
        virtualPMdtGrondslagen = PMdsXbrl.virtualPMdtGrondslagen
        virtualPMdtToelichtingBalans = PMdsXbrl.virtualPMdtToelichtingBalans
        virtualPMdtToelichtingWenv = PMdsXbrl.virtualPMdtToelichtingWenv
        virtualPMdtOverigeToelichtingen = PMdsXbrl.virtualPMdtOverigeToelichtingen
        virtualPMdtOverigeGegevens = PMdsXbrl.virtualPMdtOverigeGegevens
        virtualPMdtToelichtingBalansMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
        virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
        virtualPMdtToelichtingBalansBancairVorderingenMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
        virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
        virtualPMdtGrondslagenMeervoudig = PMdsXbrl.virtualPMdtGrondslagenMeervoudig
        virtualPMdtToelichtingWenvMeervoudig = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
        virtualPMdtOverigeToelichtingenMeervoudig = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig
        sToelichtingBalansMeervoudigID = ""
        sToelichtingBalansBancairRegistergoederenMeervoudigID = ""
        sToelichtingBalansBancairVorderingenMeervoudigID = ""
        sToelichtingBalansBancairVerplichtingenMeervoudigID = ""
        sToelichtingWenvMeervoudigID = ""
        sGrondslagenMeervoudigID = ""
        sOverigeToelichtingenMeervoudigID = ""
        currentID = ""
        currentListView = Nothing
        currentDataTable = Nothing
        currentTextBox = Nothing
        currentTabItem = Nothing
        grdToEnable = Nothing
        sTitel1 = ""
        sTitel2 = ""
        sKolommen = ""
        sAlgemeen = "Algemene gegevens"
        sBalans = "Balans"
        sWenv = "Winst-en-verliesrekening"
        sGrondslagen = "Grondslagen"
        sToelichtingBalans = "Toelichting op de balans"
        sToelichtingWenv = "Toelichting op de winst-en-verliesrekening"
        sOverigeToelichtingen = "Overige toelichtingen"
        sOverigeGegevens = "Overige gegevens"
        ' Entry-point schema locations are chosen per basis (fiscal or commercial) and whether the
        ' statements are consolidated; the N variant has no consolidated counterpart.
        sInstanceXSD_R_F = "https://www.sbrbanken.nl/BT2015.1/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-2014.xsd"
        sInstanceXSD_R_F_CNS = "https://www.sbrbanken.nl/BT2015.1/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-cns-2014.xsd"
        sInstanceXSD_R_C = "https://www.sbrbanken.nl/BT2015.1/report/bank/entrypoints/bank-rpt-krediet-kl-comm-2014.xsd"
        sInstanceXSD_R_C_CNS = "https://www.sbrbanken.nl/BT2015.1/report/bank/entrypoints/bank-rpt-krediet-kl-comm-cns-2014.xsd"
        sInstanceXSD_N = "https://www.sbrbanken.nl/BT2015.1/report/bank/entrypoints/bank-rpt-krediet-kl-fisc-np-2014.xsd"
        sBerichtsoort = "kredietklein"
        sBerichtsoortSBRManager = ""
        sEntitySchemeURL = "http://www.bank.nl/bank-id"
        sScenarioElementName = "xbrldi:explicitMember"
        sScenarioElementValueGrondslagCommercieel = "bank-dm-bop:CommercialMember"
        sScenarioElementValueGrondslagFiscaal = "bank-dm-bop:FiscalMember"
        sScenarioElementValueTypeEnkelvoudig = "bank-dm-fst:SeparateMember"
        sScenarioElementValueTypeGeconsolideerd = "bank-dm-fst:ConsolidatedMember"
        sDimensionElementName = "xbrldi:explicitMember/@xbrldi:dimension"
        sDimensionElementValueGrondslag = "bank-kr-dim:BasisOfPreparationAxis"
        sDimensionElementValueType = "bank-kr-dim:FinancialStatementsTypeAxis"
        sCurrency = "EUR"
        sPrefixDatabridge = "dbsx"
        ' The element names are built from sPrefixDatabridge, so changing the prefix renames all
        ' of them together.
        sDatabridge = sPrefixDatabridge & ":DataBridge"
        sDatasource = sPrefixDatabridge & ":DataSource"
        sDatagroup = sPrefixDatabridge & ":DataGroup"
        sDatarow = sPrefixDatabridge & ":DataRow"
        sScenarioElement = sPrefixDatabridge & ":ScenarioElement"
        sAccountcode = sPrefixDatabridge & ":AccountCode"
        sAccountname = sPrefixDatabridge & ":AccountName"
        sAccountvalue = sPrefixDatabridge & ":AccountValue"
        sFinalize = sPrefixDatabridge & ":Finalize"
        sCommonURL = "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd"
        sDatabridgeURL = "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
        sXsiURL = "http://www.w3.org/2001/XMLSchema-instance"
        sSchemeURL = "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
        sTekstCheckData = ""
        iTellerCheckData = 0
        sTekstCheckElfProef = ""
        sTekstCheckGelijkheid = ""
        sTekstOmschrijvingDataTypeFout = ""
        sVolledigPadSemansysExportXML = ""
        sVolledigPadSemansysMapXML = ""
        ' Dates have two formats: sFormaatDatum for display and entry in the form, and sXbrlDatum
        ' for values written to the XBRL instance.
        sFormaatDatum = "dd-MM-yyyy"
        sXbrlDatum = "yyyy-MM-dd"
        sToolTipTordeLixElement = ""
        sOmschrijvingTordeLixElement = ""
        sBestandsnaamSBRManager = "BRANODEX-SBRManager.exe"
        sBestandsnaamTordeLix = "PM_TordeLix.exe"
        dScrollAlgemeen = 0
        dScrollBalans = 0
        dScrollWenv = 0
        dScrollOverigeToelichtingen = 0
        dScrollOverigeGegevens = 0

        InitializeComponent()
        ' With the window as its own DataContext, XAML bindings resolve against properties such as
        ' HasStatus500 and the item lists above.
        Me.DataContext = Me
        ' The connection string is read from the current configuration, so ConfigService must be
        ' set up before this window is created.
        _database = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMfuncties = New clsFuncties(iRapportageJaar)
        pub_iPersoonID = Application.PersoonID
        sGrondslagenMeervoudigID = "ChangeAccountingPoliciesSpecification"
        sToelichtingWenvMeervoudigID = "OperationSpecification"
        ' Both activity list views share one table. The current-period and previous-period views
        ' show the same rows.
        lvwGrondslagenStelselwijzigingen.DataContext = virtualPMdtGrondslagenMeervoudig
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig
        lvwToelichtingWenvActiviteitenVorigePeriode.DataContext = virtualPMdtToelichtingWenvMeervoudig
        ' Order matters. The send routine first collapses the panel and shows imgVrij because
        ' bVerzonden is True, then ZichtbaarheidAllesVerbergen hides the tabs and both images
        ' until a report is loaded.
        ZichtbaarheidAlgemeenAdres()
        ZichtbaarheidRapportageVerzenden()
        ZichtbaarheidAllesVerbergen()
        currentTabItem = tabAlgemeen
    End Sub

    Private Sub cmdSluiten(sender As Object, e As RoutedEventArgs)
        Close()
    End Sub

    Private Sub cmdHelp(sender As Object, e As RoutedEventArgs)
        PMfuncties.OpenHelp()
    End Sub

    Private Sub cmdOpslaan(sender As Object, e As RoutedEventArgs)
        OpslaanInDatabase()
    End Sub

    ''' <summary>
    ''' The state used when no report is active: the tab control is hidden but keeps its layout
    ''' space, and both lock images and the send panel are removed.
    ''' </summary>
    Private Sub ZichtbaarheidAllesVerbergen()
        tbCtrl.Visibility = Visibility.Hidden
        imgGeblokkeerd.Visibility = Visibility.Collapsed
        imgVrij.Visibility = Visibility.Collapsed
        SbrKnoppenPaneel.Visibility = Visibility.Collapsed
        HasStatus500 = True
    End Sub

    ''' <summary>
    ''' Example: bVerzonden False, bVorigePeriode False and bGecontroleerd False gives a visible
    ''' send panel, an enabled checkbox and imgGeblokkeerd shown. If either of the other two flags
    ''' is True, the checkbox keeps whatever enabled state it already had.
    ''' </summary>
    Private Sub ZichtbaarheidRapportageVerzenden()
        Dim zichtbaarheid As Visibility = Visibility.Visible
        If bVerzonden Then
            zichtbaarheid = Visibility.Collapsed
            chkVorigePeriodeOpnemen.IsEnabled = False
            imgGeblokkeerd.Visibility = Visibility.Collapsed
            imgVrij.Visibility = Visibility.Visible
        Else
            If Not bVorigePeriode And Not bGecontroleerd Then
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If
            imgGeblokkeerd.Visibility = Visibility.Visible
            imgVrij.Visibility = Visibility.Collapsed
        End If
        SbrKnoppenPaneel.Visibility = zichtbaarheid
    End Sub

    ''' <summary>
    ''' Startup runs once the content is first rendered. A relation passed in the startup arguments
    ''' is used directly; without one, the relation picker is shown.
    ''' </summary>
    Private Sub frmKrediet_ContentRendered(sender As Object, e As EventArgs)
        If Application.args_iRelatieID <> 0 Then
            Try
                pub_iRelatieID = Application.args_iRelatieID
                ' A failing name lookup, for example when no tblNAW row exists for that ID, counts
                ' as invalid startup parameters and ends the process.
                pub_sBedrijfsNaam = _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID).ToString()
                pub_GebruikerPersoonID = CStr(pub_iPersoonID)
            Catch ex As Exception
                ' The window is hidden and pending UI work is processed before the error box
                ' appears, so the user sees only the message before the process exits.
                Hide()
                PMmisc.DoEvents()
                PMmisc.msgBoxError("SBR Kredietrapportage heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine & "Het programma kan niet worden geopend.", "", Me)
                Environment.Exit(Environment.ExitCode)
            End Try
        Else
            Try
                pub_GebruikerPersoonID = CStr(pub_iPersoonID)
                ShowEnHaalWaardeUitRelatiePicker()
                ' When the picker was cancelled, it has already called Close and pub_iRelatieID is
                ' still 0, so no client is loaded.
                If pub_iRelatieID = 0 Then
                    Exit Sub
                End If
            Catch ex As Exception
                Environment.Exit(Environment.ExitCode)
            End Try
        End If
        ' Reached only with a nonzero relation ID.
        WijzigenKlant()
    End Sub

    ''' <summary>
    ''' Unsaved changes are only checked while the report is not sent. If CheckOpslaan returns
    ''' False, closing is cancelled and the request to open another report is cleared.
    ''' </summary>
    Private Sub frmKrediet_Closing(sender As Object, e As CancelEventArgs)
        If Not bVerzonden AndAlso Not CheckOpslaan() Then
            sOpstartenAndereKredietrapportage = ""
            e.Cancel = True
        End If
        ' This runs in every case, including a cancelled close, where it receives the empty string
        ' set just above.
        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
    End Sub

    ''' <summary>
    ''' Loads the report for pub_iRelatieID and iRapportageJaar. The report ID from the picker takes
    ''' precedence; when it is 0, the ID is looked up by message type, relation and year.
    ''' </summary>
    Private Sub WijzigenKlant()
        Dim klantNr As String = _database.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID, "").ToString()
        pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & klantNr
        iActieveRapportage = CInt(pub_iRelatiePickerRapportID)
        If iActieveRapportage = 0 Then
            Try
                ' A lookup that finds nothing or fails leaves iActieveRapportage at 0, which sends
                ' control to the new-report branch below.
                iActieveRapportage = CInt(_database.GetValue("RapportID", "tblXbrlRapportage", "BerichtSoort='" & sBerichtsoort & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar))
            Catch ex As Exception
            End Try
        End If
        If iActieveRapportage <> 0 Then
            Try
                HasStatus500 = True
                bVorigePeriodeOpnemen = CBool(_database.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
                bGecontroleerd = CBool(_database.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
                bVerzonden = CBool(_database.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
                tbCtrl.Visibility = Visibility.Visible
                ZichtbaarheidGrids()
                ' Every load starts in the current-period view, with the current balance and
                ' profit-and-loss options checked.
                bVorigePeriode = False
                chkBalansHuidige.IsChecked = True
                chkWenvHuidige.IsChecked = True
                ZichtbaarheidTabbladenVorigePeriode()
                chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
                ZichtbaarheidRapportageVerzenden()
                ' The XML is read into the data tables before the form is filled from them. When
                ' no stored data exists, the import and save run right away, so the new record
                ' gets initial content.
                Dim dataGevonden As Boolean = InlezenDataXML(iActieveRapportage)
                InlezenDataOpFormulierUitDataTables()
                If Not dataGevonden Then
                    ImportRecordEnOfTordeLix(False)
                    OpslaanInDatabase()
                End If
                CheckStatus500()
            Catch ex As Exception
                PMmisc.msgBoxError("De kredietrapportage kon niet volledig worden ingelezen." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try
        Else
            ' New-report path: the screen stays hidden and the popup asks which period data to
            ' import, with the basis of preparation filled in beforehand.
            ZichtbaarheidAllesVerbergen()
            chkPopupBestaand.IsChecked = False
            txtInfoPopupNieuwKlant.Text = CStr(pmWindowHeader.SubTitle)
            LeegmakenTordeLixPerioden()
            Dim rechtsvorm As String = "Besloten vennootschap"
            Dim grondslag As String
            Try
                ' If a lookup throws, the value reached so far is kept. If none succeeds,
                ' rechtsvorm stays "Besloten vennootschap".
                Dim rechtsvormID As Integer = CInt(_database.GetValue("Rechtsvorm", "Klanten", "RelatieID=" & pub_iRelatieID, 0))
                rechtsvorm = CStr(_database.GetValue("Rechtsvorm", "tblRechtsvormen", "RechtsvormID=" & rechtsvormID, ""))
                rechtsvorm = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(rechtsvorm)
            Catch ex As Exception
            End Try
            grondslag = "Commercieel"
            ' Example: "Eenmanszaak" gives Fiscaal. "Besloten vennootschap" stays Commercieel
            ' unless tblPMReport holds "2" in SoortRapport3 for this relation; a missing value
            ' defaults to "1".
            If rechtsvorm <> "Besloten vennootschap" And rechtsvorm <> "Naamloze vennootschap" Then
                grondslag = "Fiscaal"
            Else
                Try
                    If _database.GetValue("SoortRapport3", "tblPMReport", "RelatieID=" & pub_iRelatieID, "1").ToString() = "2" Then
                        grondslag = "Fiscaal"
                    End If
                Catch ex As Exception
                End Try
            End If
            cmbPopupNieuwKlantGrondslagType.Text = grondslag
            ZichtbaarheidPopNieuwTordeLix(True)
            VulComboosTordeLixJaren(CInt(pub_iRelatieID))
            PMmisc.Information("Voor " & pub_sBedrijfsNaam & " is nog geen kredietrapportage aanwezig voor het jaar " & iRapportageJaar.ToString() & "." & Environment.NewLine & Environment.NewLine & "In het volgende venster kunt u aangeven welke financiële gegevens uit TordeLix u eventueel wilt importeren.", Me)
            ' StaysOpen keeps the popup open when the user clicks elsewhere, so it can only be
            ' closed through its own buttons.
            PopupNieuw.Placement = System.Windows.Controls.Primitives.PlacementMode.Center
            PopupNieuw.StaysOpen = True
            PopupNieuw.IsOpen = True
            cmdPopupNieuwBevestigen.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the relation picker modally and copies its filter settings back, so the next call
    ''' reopens it with the same filters. Returns True only when a relation other than the current
    ''' one was picked.
    ''' </summary>
    Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
        Dim gewijzigd As Boolean
        Dim picker As New RelationPicker()
        picker.pubiJaar = pub_iRelatiePickerJaar
        ' The other filters are only passed on when the "customers with" filter is active;
        ' otherwise only the year is set.
        If pub_bRelatiePickerKlantenMet Then
            picker.pubbKlantenMet = pub_bRelatiePickerKlantenMet
            picker.pubiJaar = pub_iRelatiePickerJaar
            picker.pubiVerzonden = pub_iRelatiePickerVerzonden
            picker.pubbVervallen = pub_bRelatiePickerVervallen
            picker.pubbParticulieren = pub_bRelatiePickerParticulieren
        End If
        ' The window is dimmed while the modal picker is open.
        Me.Opacity = 0.8
        picker.ShowDialog()
        Me.Opacity = 1
        pub_bRelatiePickerKlantenMet = picker.pubbKlantenMet
        pub_iRelatiePickerJaar = picker.pubiJaar
        pub_iRelatiePickerVerzonden = picker.pubiVerzonden
        pub_bRelatiePickerVervallen = picker.pubbVervallen
        pub_bRelatiePickerParticulieren = picker.pubbParticulieren
        ' Without a startup relation, cancelling closes this window, and a pick is stored as the
        ' startup relation for later checks.
        If Application.args_iRelatieID = 0 Then
            If picker.pubLngRelatieID = 0 Then
                Close()
            Else
                Application.args_iRelatieID = picker.pubLngRelatieID
            End If
        End If
        If picker.pubLngRelatieID = 0 Then
            gewijzigd = False
        ElseIf picker.pubLngRelatieID = pub_iRelatieID Then
            pub_iRelatiePickerRapportID = picker.pubiRapportID
            gewijzigd = False
        Else
            pub_iRelatieID = picker.pubLngRelatieID
            pub_sBedrijfsNaam = picker.pubsBedrijfsNaam
            pub_iRelatiePickerRapportID = picker.pubiRapportID
            gewijzigd = True
        End If
        Return gewijzigd
    End Function

    ''' <summary>
    ''' Menu state is recalculated each time the pointer enters the menu, so it reflects the current
    ''' report, sent flag and period view.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As MouseEventArgs)
        mnuSymbid.Visibility = Visibility.Collapsed
        If iActieveRapportage <> 0 Then
            Try
                Dim licentieNummer As String = LicentieService.Current.Licentiehouder.LicentieNummer
                ' The extra menu item is shown only for these two licence numbers, and only while
                ' a report is active. Errors while reading the licence leave it hidden.
                If licentieNummer = "2152298" Or licentieNummer = "96000" Then
                    mnuSymbid.Visibility = Visibility.Visible
                End If
            Catch ex As Exception
            End Try
        End If
        PMfuncties.SetHoofdmenuItems(mnuOpslaan, mnuRapportageVerwijderen, mnuRapportageTordeLix, mnuTordeLixPeriode, iActieveRapportage, bVerzonden, bVorigePeriode)
    End Sub

    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        OpslaanInDatabase()
    End Sub

    ''' <summary>
    ''' Dual purpose. For a sent report, it removes the sent mark after confirmation. Otherwise it
    ''' deletes the whole report and lets the user choose a relation again.
    ''' </summary>
    Private Sub mnuRapportageVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        If bVerzonden Then
            ' Any answer other than No counts as confirmation.
            If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & Environment.NewLine & Environment.NewLine & "Mogelijk is de eerder verzonden rapportage nog niet in orde." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then
                Dim waarden As New Hashtable()
                Dim voorwaarden As New Hashtable()
                voorwaarden.Add("RapportID", iActieveRapportage)
                waarden.Add("Verzonden", False)
                _database.UpdateRecords("tblXbrlRapportage", waarden, voorwaarden)
                bVerzonden = False
                ZichtbaarheidRapportageVerzenden()
                HasStatus500 = True
                Return
            End If
        ElseIf PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString() & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then
            Mouse.OverrideCursor = Cursors.Wait
            Try
                Dim voorwaarden As New Hashtable()
                voorwaarden.Add("RapportID", iActieveRapportage)
                ' Deleting by RapportID removes the report record. The dataset is then emptied and
                ' the state is reset, with bVerzonden set to True so the send panel collapses.
                _database.DeleteRecords("tblXbrlRapportage", voorwaarden)
                OpschonenDataSet()
                pub_iRelatieID = 0
                iActieveRapportage = 0
                tbCtrl.Visibility = Visibility.Hidden
                pmWindowHeader.SubTitle = ""
                bVerzonden = True
                ZichtbaarheidRapportageVerzenden()
            Catch ex As Exception
                ' The wait cursor is reset before the error box, so the user does not see a busy
                ' cursor over it.
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("De rapportage kon niet worden verwijderd." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
                Return
            End Try
            Mouse.OverrideCursor = Nothing
            ' pub_iRelatieID was just reset to 0, so any relation picked counts as a change and
            ' WijzigenKlant reloads. Cancelling leaves the window with the tabs hidden.
            If ShowEnHaalWaardeUitRelatiePicker() Then
                WijzigenKlant()
            End If
        End If
    End Sub

    Private Sub mnuRapportageTordeLix_Click(sender As Object, e As RoutedEventArgs)
        ' In VB, And binds tighter than Or. In the current-period view both current year and
        ' period must be nonzero; in the previous-period view both previous values must be.
        ' Example: not previous period, year 2014, period 0 leads to the information message.
        If Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Or bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then
            ' A checked report asks for confirmation first, because the import removes the checked
            ' status and unlocks the tabs again. Answering No stops here.
            If bGecontroleerd Then
                Dim knoppen As MessageBoxButton = MessageBoxButton.YesNo
                Dim vraag As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & Environment.NewLine & Environment.NewLine & "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."
                If PMmisc.Question(vraag, knoppen, Me) = MessageBoxResult.No Then
                    Exit Sub
                End If
            End If
            ImportRecordEnOfTordeLix(True)
            tabBalans.Focus()
        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & Environment.NewLine & Environment.NewLine & "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
        End If
    End Sub
End Class
End Namespace
