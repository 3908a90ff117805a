' Runs a WPF window for editing one client's credit report for the year in iRapportageJaar. After
' the first render it gets a relation from the startup arguments or from a modal relation picker.
' WijzigenKlant then loads that relation's report row from tblXbrlRapportage, or hides the editor
' and opens a popup for creating one from imported periods. The flags bVerzonden, bGecontroleerd
' and bVorigePeriode are state shared by the visibility methods, the menu handlers and the closing
' check, so handlers update them before calling a Zichtbaarheid method. The window is its own
' DataContext, so the XAML binds to its choice lists and to HasStatus500.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.ComponentModel
Imports BRANODEX
Imports BRANODEX.Services
Imports System.Windows.Threading
Imports System.Xml.Schema

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private _HasStatus500 As Boolean
    ''' <summary>
    ''' Raising PropertyChanged with a null property name tells WPF that every property of the
    ''' window changed, so each set refreshes all bindings, not only this one. The event is raised
    ''' even when the new value equals the old one.
    ''' </summary>
    Public Property HasStatus500 As Boolean
        Get
            Return _HasStatus500
        End Get
        Set(ByVal value As Boolean)
            _HasStatus500 = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    ''' <summary>
    ''' Each choice list is built anew on every get, so a binding receives a fresh list whenever it
    ''' reads. Other code compares these texts literally, for example "Fiscaal" and "Commercieel" in
    ''' mnuTordeLixPeriode_Click, so a renamed entry must be renamed there too.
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

    Public ReadOnly Property ContactTypeItems As List(Of String)
        Get
            Return New List(Of String) From {"Intermediair", "Ondernemer"}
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
    Public ReadOnly Property LegalEntityLegalFormItems As List(Of String)
        Get
            Return New List(Of String) From {"Besloten vennootschap", "Naamloze vennootschap", "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"}
        End Get
    End Property
    Public ReadOnly Property LegalSizeCriteriaItems As List(Of String)
        Get
            Return New List(Of String) From {"Klein", "Middelgroot", "Groot"}
        End Get
    End Property

    ''' <summary>
    ''' Unlike the fixed lists, this one depends on iRapportageJaar and is fetched from clsFuncties
    ''' on each read.
    ''' </summary>
    Public ReadOnly Property DestinationBankItems As List(Of String)
        Get
            Return clsFuncties.GetDestinationBankItems(iRapportageJaar)
        End Get
    End Property

    Public ReadOnly Property IntermediaryReportTypeItems As List(Of String)
        Get
            Return New List(Of String) From {"Samenstel", "Controle", "Beoordeling", "Overig"}
        End Get
    End Property

    Dim PMmisc As New Miscelaneous
    Dim _database As DataBase = Nothing
    ''' <summary>
    ''' Relation currently open; 0 means none, which makes startup exit and makes
    ''' mnuAndereKlant_Click skip its reload.
    ''' </summary>
    Dim pub_iRelatieID As Int64 = 0
    Dim pub_sBedrijfsNaam As String = ""
    Dim pub_GebruikerPersoonID As String = ""
    ''' <summary>
    ''' Relation picker filters kept between openings. ShowEnHaalWaardeUitRelatiePicker copies them
    ''' back after every dialog but passes them in again only when pub_bRelatiePickerKlantenMet is
    ''' True.
    ''' </summary>
    Dim pub_bRelatiePickerKlantenMet As Boolean = False
    Dim pub_iRelatiePickerJaar As Int32 = 2015
    Dim pub_iRelatiePickerVerzonden As Int32 = 0
    Dim pub_bRelatiePickerVervallen As Boolean = False
    Dim pub_bRelatiePickerParticulieren As Boolean = False
    Dim sModule As String = "RECXBRLKRED"

    ''' <summary>
    ''' Reporting year used to build clsFuncties, to look up the report row, for the bank list and
    ''' in user messages.
    ''' </summary>
    Dim iRapportageJaar As Int32 = 2015
    ''' <summary>
    ''' RapportID of the open row in tblXbrlRapportage. 0 means no report, and several checks test
    ''' it directly as a Boolean, where nonzero counts as True.
    ''' </summary>
    Dim iActieveRapportage As Int32 = 0
    Dim bVorigePeriodeOpnemen As Boolean = True
    Dim bVorigePeriode As Boolean = False
    Dim bGecontroleerd As Boolean = False
    ''' <summary>
    ''' Starts True, so before any report is loaded the window acts as read-only: SBR buttons
    ''' hidden, the previous-period checkbox disabled and no save prompt on closing.
    ''' </summary>
    Dim bVerzonden As Boolean = True
    Dim bKeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean = False

    Dim sActieveRechtsvorm As String = ""
    Dim sActieveJaarrekeningType As String = ""
    Dim sActieveGrondslagType As String = ""
    ''' <summary>
    ''' Handed to PMfuncties.EventueelOpstartenAnderJaar when the window closes, and cleared when
    ''' the close is cancelled.
    ''' </summary>
    Dim sOpstartenAndereKredietrapportage As String = ""

    ''' <summary>
    ''' Year and period chosen for import, for the current and the previous period. 0 means not
    ''' chosen yet, and mnuRapportageTordeLix_Click refuses to import in that case.
    ''' </summary>
    Dim iTordeLixJaar As Int32 = 0
    Dim iTordeLixPeriode As Int32 = 0
    Dim iTordeLixJaarVorig As Int32 = 0
    Dim iTordeLixPeriodeVorig As Int32 = 0
    Dim bTordeLixGrondslagFiscaal As Boolean = False
    ''' <summary>
    ''' These copies are taken once at construction, while the sources are still 0 and False. They
    ''' do not follow later changes, so mnuTordeLixPeriode_Click copies the values again before
    ''' each use.
    ''' </summary>
    Dim iJaarTemp As Int32 = iTordeLixJaar
    Dim iPeriodeTemp As Int32 = iTordeLixPeriode
    Dim iJaarVorigTemp As Int32 = iTordeLixJaarVorig
    Dim iPeriodeVorigTemp As Int32 = iTordeLixPeriodeVorig
    Dim bGrondslagFiscaalTemp As Boolean = bTordeLixGrondslagFiscaal

    ''' <summary>
    ''' Fields are initialised in declaration order, so PMdsXbrl must stay above the table fields
    ''' below, each of which takes a reference to one of its tables.
    ''' </summary>
    Dim PMdsXbrl As New DataSetKredietrapportage2015
    Dim PMfuncties As clsFuncties

    Dim virtualPMdtKrediet As DataSetKredietrapportage2015.virtualPMdtKredietDataTable = PMdsXbrl.virtualPMdtKrediet
    Dim virtualPMdtAlgemeen As DataSetKredietrapportage2015.virtualPMdtAlgemeenDataTable = PMdsXbrl.virtualPMdtAlgemeen
    Dim virtualPMdtBalans As DataSetKredietrapportage2015.virtualPMdtBalansDataTable = PMdsXbrl.virtualPMdtBalans
    Dim virtualPMdtWenv As DataSetKredietrapportage2015.virtualPMdtWenvDataTable = PMdsXbrl.virtualPMdtWenv
    Dim virtualPMdtGrondslagen As DataSetKredietrapportage2015.virtualPMdtGrondslagenDataTable = PMdsXbrl.virtualPMdtGrondslagen
    Dim virtualPMdtToelichtingBalans As DataSetKredietrapportage2015.virtualPMdtToelichtingBalansDataTable = PMdsXbrl.virtualPMdtToelichtingBalans
    Dim virtualPMdtToelichtingWenv As DataSetKredietrapportage2015.virtualPMdtToelichtingWenvDataTable = PMdsXbrl.virtualPMdtToelichtingWenv
    Dim virtualPMdtOverigeToelichtingen As DataSetKredietrapportage2015.virtualPMdtOverigeToelichtingenDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Dim virtualPMdtOverigeGegevens As DataSetKredietrapportage2015.virtualPMdtOverigeGegevensDataTable = PMdsXbrl.virtualPMdtOverigeGegevens
    Dim virtualPMdtToelichtingBalansMeervoudig As DataSetKredietrapportage2015.virtualPMdtToelichtingBalansMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataSetKredietrapportage2015.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataSetKredietrapportage2015.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataSetKredietrapportage2015.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Dim virtualPMdtToelichtingWenvMeervoudig As DataSetKredietrapportage2015.virtualPMdtToelichtingWenvMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Dim virtualPMdtOverigeToelichtingenMeervoudig As DataSetKredietrapportage2015.virtualPMdtOverigeToelichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig

    Dim sToelichtingBalansMeervoudigID As String = ""
    Dim sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Dim sToelichtingWenvMeervoudigID As String = ""
    Dim sOverigeToelichtingenMeervoudigID As String = ""

    Dim currentID As String = ""
    Dim currentListView As ListView = Nothing
    Dim currentDataTable As DataTable = Nothing
    Dim currentTextBox As TextBox = Nothing
    Dim currentTabItem As TabItem = Nothing
    Dim grdToEnable As Grid = Nothing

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
    Dim iTellerCheckData As Int32 = 0
    Dim sTekstCheckElfProef As String = ""
    Dim sTekstCheckGelijkheid As String = ""
    Dim sTekstOmschrijvingDataTypeFout As String = ""

    Dim sVolledigPadExportXML As String = ""

    Dim sFormaatDatum As String = "dd-MM-yyyy"
    ''' <summary>
    ''' Display format (day-month-year) versus the year-month-day format used for report data. The
    ''' same date therefore appears as 05-03-yyyy on screen and yyyy-03-05 in the data.
    ''' </summary>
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


    Public Sub New()
        InitializeComponent()
        DataContext = Me    'Nodig voor binding van view-properties

        'Initializatie
        _database = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        ' Relies on iRapportageJaar already holding its initialiser value, which field
        ' initialisers guarantee before the constructor body runs.
        PMfuncties = New clsFuncties(iRapportageJaar)
        pub_iPersoonID = Application.PersoonID

        'Toelichting Grootste respecificatie en Activiteiten
        'Noodzakelijk omdat deze items niet in de respectievelijke klassen zijn opgenomen, welke om performancereden een beperkt aantal properties van Toelichting bevatten. Dit voorkomt ook compilerwaarschuwingen.
        sToelichtingWenvMeervoudigID = "OperationSpecification"
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig                'Vanwege Output-parameter DataTable sDataTableCaption
        lvwToelichtingWenvActiviteitenVorigePeriode.DataContext = virtualPMdtToelichtingWenvMeervoudig

        ' With bVerzonden still True, ZichtbaarheidRapportageVerzenden collapses the SBR buttons
        ' and disables the checkbox. ZichtbaarheidAllesVerbergen then hides the tabs and both lock
        ' images, so nothing can be edited until ContentRendered loads a report.
        ZichtbaarheidAlgemeenAdres()
        ZichtbaarheidRapportageVerzenden()
        ZichtbaarheidAllesVerbergen()

        ' The general tab is the starting tab.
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
    ''' Brings the window back to the empty state. The HasStatus500 set refreshes every binding.
    ''' </summary>
    Private Sub ZichtbaarheidAllesVerbergen()
        tbCtrl.Visibility = Visibility.Collapsed
        imgGeblokkeerd.Visibility = Visibility.Hidden
        imgVrij.Visibility = Visibility.Hidden
        SbrKnoppenPaneel.Visibility = Visibility.Hidden
        HasStatus500 = True
    End Sub

    ''' <summary>
    ''' Both branches set the lock images, but only the sent branch turns the previous-period
    ''' checkbox off. When the report is unsent and bVorigePeriode or bGecontroleerd is True, the
    ''' checkbox keeps whatever enabled state it already had.
    ''' </summary>
    Private Sub ZichtbaarheidRapportageVerzenden()
        Dim VisibilityVerstuurd As Visibility = Visibility.Visible

        If bVerzonden Then                                  'Verzonden: 'gebruikers blokkades'-grid niet of niet actief en SBR-knoppen onzichtbaar
            VisibilityVerstuurd = Visibility.Collapsed

            chkVorigePeriodeOpnemen.IsEnabled = False

            imgGeblokkeerd.Visibility = Visibility.Hidden
            imgVrij.Visibility = Visibility.Visible

        Else                                                'Nog niet verzonden
            If Not bVorigePeriode And Not bGecontroleerd Then       'Niet verzonden, geen vorige periode en ook niet gecontroleerd: optie 'vorige periode opnemen' mogelijk
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If

            imgGeblokkeerd.Visibility = Visibility.Visible
            imgVrij.Visibility = Visibility.Hidden
        End If

        ' Visible for an unsent report, collapsed for a sent one.
        SbrKnoppenPaneel.Visibility = VisibilityVerstuurd
    End Sub

    ''' <summary>
    ''' A nonzero startup relation ID is used directly; otherwise the modal picker has to supply
    ''' one. Both paths end in WijzigenKlant, and both failure paths end the process.
    ''' </summary>
    Private Sub frmKrediet_ContentRendered(sender As Object, e As EventArgs)
        ' The Int64 is tested as a Boolean, so any nonzero ID takes this branch.
        If Application.args_iRelatieID Then
            Try                                 'Als alle opstartparameters zijn opgegeven

                pub_iRelatieID = Application.args_iRelatieID
                '...probeer de klantnaam te bepalen
                pub_sBedrijfsNaam = _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                pub_GebruikerPersoonID = pub_iPersoonID

            Catch ex As Exception
                ' The window is hidden before the error box, so only the message stays on screen
                ' before the exit.
                Hide()                      'Window ontzichtbaar
                PMmisc.DoEvents()
                PMmisc.msgBoxError("SBR Kredietrapportage heeft niet de juiste opstartparameters meegekregen!" & System.Environment.NewLine & System.Environment.NewLine & "Het programma kan niet worden geopend.", "", Me)
                System.Environment.Exit(System.Environment.ExitCode)

            End Try
        Else                                    'Toon de relatie-picker
            Try
                'Met het sluiten van de relatie-picker wordt het onderstaande programmagedeelte verder uitgevoerd
                pub_GebruikerPersoonID = pub_iPersoonID
                ' The picker is modal, so execution waits here. If it returns no relation,
                ' pub_iRelatieID stays 0 and the process exits.
                ShowEnHaalWaardeUitRelatiePicker()
                If pub_iRelatieID = 0 Then
                    System.Environment.Exit(System.Environment.ExitCode)
                End If

            Catch ex As Exception
                System.Environment.Exit(System.Environment.ExitCode)
            End Try
        End If


        WijzigenKlant()
    End Sub

    ''' <summary>
    ''' Only an unsent report gets the save check. If CheckOpslaan returns False, the close is
    ''' cancelled and the pending start of another report is dropped. EventueelOpstartenAnderJaar is
    ''' still called in that case, with the cleared string.
    ''' </summary>
    Private Sub frmKrediet_Closing(sender As Object, e As CancelEventArgs)
        If Not bVerzonden Then
            If Not CheckOpslaan() Then
                sOpstartenAndereKredietrapportage = ""
                e.Cancel = True
            End If
        End If

        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
    End Sub

    ''' <summary>
    ''' Loads the report of pub_iRelatieID for iRapportageJaar into the form, or prepares the
    ''' new-report popup when no report exists.
    ''' </summary>
    Private Sub WijzigenKlant()
        Dim sKlantNummer As String = _database.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString
        pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & sKlantNummer

        ' A report chosen in the picker wins. Only when it is 0 is the report looked up by message
        ' type, relation and year, and a failed lookup leaves it at 0.
        iActieveRapportage = pub_iRelatiePickerRapportID

        If iActieveRapportage = 0 Then
            Try
                iActieveRapportage = CInt(_database.GetValue("RapportID", "tblXbrlRapportage", "BerichtSoort='" & sBerichtsoort & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar))
            Catch ex As Exception
            End Try
        End If

        If iActieveRapportage <> 0 Then             'Rapportage is bekend 

            Try
                ' Set before the reads, so every binding refreshes.
                HasStatus500 = True
                ' The last GetValue argument is used when nothing is found, so including the
                ' previous period defaults to True while checked and sent default to False.
                bVorigePeriodeOpnemen = CBool(_database.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
                bGecontroleerd = CBool(_database.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
                bVerzonden = CBool(_database.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))

                tbCtrl.Visibility = Visibility.Visible
                ZichtbaarheidGrids()
                ' Reset before the checkboxes and ZichtbaarheidTabbladenVorigePeriode, so the
                ' current period is what gets shown first.
                bVorigePeriode = False
                chkBalansHuidige.IsChecked = True                           'Constructie is nodig in verband met het tijdens rendering van het hoofd-form maken in plaats van bind-en van het vensteronderdeel voor de balans en wenv
                chkWenvHuidige.IsChecked = True
                ZichtbaarheidTabbladenVorigePeriode()                       'Vorige periode tbv balans en wenv, en ook het kolomhoofd
                chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
                ZichtbaarheidRapportageVerzenden()


                ' The form is filled from the data tables whether or not the XML read succeeded.
                ' On failure the data is imported without prompting (False) and saved at once.
                Dim bXmlSucces As Boolean = InlezenDataXML(iActieveRapportage)

                InlezenDataOpFormulierUitDataTables()

                If bXmlSucces = False Then
                    ImportRecordEnOfTordeLix(False)
                    OpslaanInDatabase()
                End If

                ' Runs last, after the data and visibility are in place.
                CheckStatus500()

            Catch ex As Exception
                ' Any failure hides the editor and marks the report as sent. This keeps the SBR
                ' buttons hidden and makes closing skip the save prompt.
                ZichtbaarheidAllesVerbergen()
                bVerzonden = True
                PMmisc.msgBoxError("De kredietrapportage kon niet worden ingelezen." & System.Environment.NewLine & System.Environment.NewLine & ex.Message, "", Me)
            End Try

        Else                                        'Rapportage is nog niet bekend

            ZichtbaarheidAllesVerbergen()
            chkPopupBestaand.IsChecked = False

            txtInfoPopupNieuwKlant.Text = pmWindowHeader.SubTitle
            ' Period choices are cleared, so an import can only use periods picked in the popup
            ' for this client.
            LeegmakenTordeLixPerioden()

            'Maak de SBR-rapportage wel klaar voor TordeLix
            'Bepaal eerst de rechtsvorm en daaruit volgend het grondslagtype
            Dim sLegalForm As String = "Besloten vennootschap"

            Try
                Dim iRechtsvormID As Int32 = CInt(_database.GetValue("Rechtsvorm", "Klanten", "RelatieID=" & pub_iRelatieID, 0))
                sLegalForm = CStr(_database.GetValue("Rechtsvorm", "tblRechtsvormen", "RechtsvormID=" & iRechtsvormID, ""))
                sLegalForm = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sLegalForm)
            Catch ex As Exception
            End Try

            Dim sGrondslagType As String = "Commercieel"

            ' Example: "Eenmanszaak" is neither BV nor NV, so the basis becomes Fiscaal without a
            ' lookup. For a BV, the tblPMReport value decides: "2" gives Fiscaal, while any other
            ' value, the "1" default or an error keeps Commercieel.
            If Not sLegalForm = "Besloten vennootschap" And Not sLegalForm = "Naamloze vennootschap" Then
                sGrondslagType = "Fiscaal"                 'Voor andere rechtsvormen dan bv of nv standaard grondslag fiscaal
            Else
                Try
                    Select Case _database.GetValue("SoortRapport3", "tblPMReport", "RelatieID=" & pub_iRelatieID, "1").ToString
                        Case "2" : sGrondslagType = "Fiscaal"     'Geheel fiscaal
                    End Select
                Catch ex As Exception                                   'Dan maar geheel commercieel
                End Try
            End If

            cmbPopupNieuwKlantGrondslagType.Text = sGrondslagType

            ' Called with True here and with False when mnuTordeLixPeriode_Click edits the periods
            ' of an existing report.
            ZichtbaarheidPopNieuwTordeLix(True)
            VulComboosTordeLixJaren(pub_iRelatieID)

            PMmisc.Information("Voor " & pub_sBedrijfsNaam & " is nog geen kredietrapportage aanwezig voor het jaar " & (iRapportageJaar).ToString & "." & System.Environment.NewLine & System.Environment.NewLine & "In het volgende venster kunt u aangeven welke financiële gegevens uit TordeLix u eventueel wilt importeren.", Me)

            ' Centred and kept open here, unlike the period editor, which opens at the mouse and
            ' closes when the user clicks outside it.
            PopupNieuw.Placement = Primitives.PlacementMode.Center
            PopupNieuw.StaysOpen = True
            PopupNieuw.IsOpen = True
            cmdPopupNieuwBevestigen.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the picker yields a nonzero relation that differs from
    ''' pub_iRelatieID. Re-selecting the same relation just records its chosen report ID and returns
    ''' False, and 0 also returns False.
    ''' </summary>
    Private Function ShowEnHaalWaardeUitRelatiePicker() As Boolean
        Dim pickRelatie As RelationPicker = New RelationPicker      'Het relatiepicker scherm
        ' The year is always passed in; the other filters only when pub_bRelatiePickerKlantenMet
        ' is set.
        pickRelatie.pubiJaar = pub_iRelatiePickerJaar

        If pub_bRelatiePickerKlantenMet Then
            pickRelatie.pubbKlantenMet = pub_bRelatiePickerKlantenMet
            pickRelatie.pubiJaar = pub_iRelatiePickerJaar
            pickRelatie.pubiVerzonden = pub_iRelatiePickerVerzonden
            pickRelatie.pubbVervallen = pub_bRelatiePickerVervallen
            pickRelatie.pubbParticulieren = pub_bRelatiePickerParticulieren
        End If

        ' The window is dimmed only while the modal picker is open.
        Me.Opacity = 0.8            'Maak het huidige scherm een beetje vaag
        pickRelatie.ShowDialog()    'Toon de relatie-picker
        Me.Opacity = 1

        pub_bRelatiePickerKlantenMet = pickRelatie.pubbKlantenMet
        pub_iRelatiePickerJaar = pickRelatie.pubiJaar
        pub_iRelatiePickerVerzonden = pickRelatie.pubiVerzonden
        pub_bRelatiePickerVervallen = pickRelatie.pubbVervallen
        pub_bRelatiePickerParticulieren = pickRelatie.pubbParticulieren

        ' While no startup relation is set, an empty pick closes this window and the first real
        ' pick is stored as the startup relation. After that, empty picks no longer close it.
        ' After Close the method still returns False.
        If Application.args_iRelatieID = 0 Then            'Afsluiten relatie-picker
            If pickRelatie.pubLngRelatieID = 0 Then
                Close()
            Else
                Application.args_iRelatieID = pickRelatie.pubLngRelatieID         'Relatie-picker in ieder geval één keer geopend
            End If
        End If

        If pickRelatie.pubLngRelatieID = 0 Then                         'Geen relatie beschikbaar om te tonen.
            Return False
        ElseIf pickRelatie.pubLngRelatieID = pub_iRelatieID Then
            pub_iRelatiePickerRapportID = pickRelatie.pubiRapportID
            Return False
        Else                                                            'Nieuwe relatie-id geselecteerd
            pub_iRelatieID = pickRelatie.pubLngRelatieID
            pub_sBedrijfsNaam = pickRelatie.pubsBedrijfsNaam
            pub_iRelatiePickerRapportID = pickRelatie.pubiRapportID
            Return True
        End If
    End Function

    ''' <summary>
    ''' Recomputed on every mouse entry. mnuSymbid is hidden first and shown only when a report is
    ''' open and the licence number matches one of the two listed. Any error reading the licence
    ''' keeps it hidden.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        mnuSymbid.Visibility = Visibility.Hidden             'Tooltip-menu voorlopig alleen zichtbaar maken voor de foutopsporing in Kredietrapportage
        If iActieveRapportage Then
            Try
                Select Case BRANODEX.Services.LicentieService.Current.Licentiehouder.LicentieNummer
                    Case "2152298", "96000"
                        mnuSymbid.Visibility = Visibility.Visible
                End Select
            Catch ex As Exception
            End Try
        End If

        ' The enabled state of the main menu items is derived anew from the open report, the sent
        ' flag and the shown period.
        PMfuncties.SetHoofdmenuItems(mnuOpslaan, mnuRapportageVerwijderen, mnuRapportageTordeLix, mnuTordeLixPeriode, iActieveRapportage, bVerzonden, bVorigePeriode)
    End Sub

    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        OpslaanInDatabase()
    End Sub

    ''' <summary>
    ''' Does two things depending on bVerzonden. For a sent report it only clears Verzonden in the
    ''' database; for an unsent one it deletes the report row and clears the data set.
    ''' </summary>
    Private Sub mnuRapportageVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        If bVerzonden Then                  'Klant is reeds verzonden, wellicht terug naar status niet-verzonden.
            Dim VraagVoorVerwijderen As MessageBoxResult
            VraagVoorVerwijderen = PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & System.Environment.NewLine & System.Environment.NewLine &
              "Mogelijk is de eerder verzonden rapportage nog niet in orde." & System.Environment.NewLine & System.Environment.NewLine &
              "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me)

            If Not VraagVoorVerwijderen = Forms.DialogResult.No Then
                Dim hshUpdate, hshAssert As New Hashtable

                hshAssert.Add("RapportID", iActieveRapportage)
                hshUpdate.Add("Verzonden", False)
                _database.UpdateRecords("tblXbrlRapportage", hshUpdate, hshAssert)
                ' The local flag follows the database, and the visibility update then shows the
                ' SBR buttons again.
                bVerzonden = False

                ZichtbaarheidRapportageVerzenden()
                HasStatus500 = True
            End If

        Else                                        'Klant niet verzonden en verwijder dus alle gegevens
            Dim VraagVoorVerwijderen As MessageBoxResult
            VraagVoorVerwijderen = PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & (iRapportageJaar).ToString & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & System.Environment.NewLine & System.Environment.NewLine &
            "U kunt deze handeling achteraf niet meer ongedaan maken." & System.Environment.NewLine & System.Environment.NewLine &
              "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me)

            If Not VraagVoorVerwijderen = Forms.DialogResult.No Then

                Mouse.OverrideCursor = Cursors.Wait

                Try
                    Dim hshAssert As New Hashtable
                    hshAssert.Add("RapportID", iActieveRapportage)
                    _database.DeleteRecords("tblXbrlRapportage", hshAssert)
                    ' The database row is deleted first and the in-memory tables second, so a
                    ' delete error leaves the loaded data untouched.
                    OpschonenDataSet()

                    ' Back to the nothing-loaded state. With bVerzonden True the SBR buttons stay
                    ' hidden and closing asks nothing.
                    pub_iRelatieID = 0
                    iActieveRapportage = 0

                    tbCtrl.Visibility = Visibility.Collapsed
                    pmWindowHeader.SubTitle = ""
                    bVerzonden = True
                    ZichtbaarheidRapportageVerzenden()
                Catch ex As Exception
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("De rapportage kon niet worden verwijderd." & System.Environment.NewLine & System.Environment.NewLine & ex.Message, "", Me)
                    Exit Sub
                End Try

                ' This runs after a successful delete. The Catch above clears the wait cursor
                ' itself before it leaves.
                Mouse.OverrideCursor = Nothing

                ' If the picker yields no new relation, the window stays empty with its tabs
                ' collapsed.
                If ShowEnHaalWaardeUitRelatiePicker() Then      'Toon de relatie-picker en haal de geselecteerde waardes op naar lokale variabelen
                    WijzigenKlant()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Import is allowed only when both the year and the period are set for the period currently
    ''' shown. Example: with bVorigePeriode False, a set iTordeLixJaar but iTordeLixPeriode 0, the
    ''' information message appears instead.
    ''' </summary>
    Private Sub mnuRapportageTordeLix_Click(sender As Object, e As RoutedEventArgs)
        If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) _
          Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
            ' Answering No leaves the report and its checked status unchanged.
            If bGecontroleerd Then                                      'Rapportage is reeds gecontroleerd daarom eerst de vraag stellen om de gecontroleerde status op te heffen
                Dim VraagVoorVerwijderen As MessageBoxResult
                Dim MsgBoxStyle As MessageBoxButton = MessageBoxButton.YesNo

                Dim varQuestion As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & System.Environment.NewLine & System.Environment.NewLine &
                "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."
                VraagVoorVerwijderen = PMmisc.Question(varQuestion, MsgBoxStyle, Me)
                If VraagVoorVerwijderen = MessageBoxResult.No Then Exit Sub
            End If

            ' True here, against False for the automatic import in WijzigenKlant.
            ImportRecordEnOfTordeLix(True)           'Gebruik de opgegeven perioden om nieuw te importeren vanuit TordeLix
            tabBalans.Focus()
        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & System.Environment.NewLine & System.Environment.NewLine &
             "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
        End If
    End Sub

    Private Sub mnuTordeLixPeriode_Click(sender As Object, e As RoutedEventArgs)               'Keuze van de speelperiodes. Dit zijn de te importeren periodes vanuit TordeLix.
        ' The temp copies are refreshed from the current choices before the popup opens, replacing
        ' values that were stale since construction.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal

        chkPopupBestaand.IsChecked = True

        txtInfoPopupNieuwKlant.Text = pmWindowHeader.SubTitle       'Vul het pop-up menu vast met bestaande speelperioden

        Try
            VulComboosTordeLixJaren(pub_iRelatieID)
            Dim sGrondslagTypeSbr As String = cmbAlgemeenGrondslagType.Text
            ' This only warns. Example: with the general tab on Fiscaal and
            ' bTordeLixGrondslagFiscaal False, the message appears, yet the popup combo is still
            ' set from the stored flag, not from the tab.
            If (sGrondslagTypeSbr = "Fiscaal" And Not bTordeLixGrondslagFiscaal) Or
              (sGrondslagTypeSbr = "Commercieel" And bTordeLixGrondslagFiscaal) Then
                PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & sGrondslagTypeSbr & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
            End If
            cmbPopupNieuwKlantGrondslagType.Text = IIf(bTordeLixGrondslagFiscaal = True, "Fiscaal", "Commercieel")

            ' Nonzero years only. The period combos are set only together with their year.
            If iTordeLixJaar Then
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iTordeLixJaar.ToString)               'Speelperiode(s) in TordeLix
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iTordeLixPeriode.ToString)
            End If
            If iTordeLixJaarVorig Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iTordeLixJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iTordeLixPeriodeVorig.ToString)
            End If
        Catch ex As Exception
        End Try

        ZichtbaarheidPopNieuwTordeLix(False)
        ' Opens at the mouse; with StaysOpen False it closes when the user clicks elsewhere.
        PopupNieuw.Placement = Primitives.PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False
    End Sub

    ''' <summary>
    ''' An unsent report must pass CheckOpslaan before the picker opens; a sent one goes straight to
    ''' it. Both branches then decide about reloading in the same way.
    ''' </summary>
    Private Sub mnuAndereKlant_Click(sender As Object, e As RoutedEventArgs)
        If bVerzonden Then                  'Om gewijzigde items op te slaan geldt de keuze
            If ShowEnHaalWaardeUitRelatiePicker() Then      'Toon de relatie-picker en haal de geselecteerde waardes op naar lokale variabelen
                WijzigenKlant()
            Else
                ' The picker gave no new relation. When it chose another report of the client, that
                ' report is loaded; when neither it nor the window has a report, reloading the
                ' current client brings the new-report popup back.
                If pub_iRelatiePickerRapportID <> 0 AndAlso pub_iRelatiePickerRapportID <> iActieveRapportage OrElse pub_iRelatiePickerRapportID = 0 And iActieveRapportage = 0 Then
                    ' Only with a relation open. After a report is deleted, pub_iRelatieID is 0
                    ' and nothing reloads.
                    If pub_iRelatieID Then
                        WijzigenKlant()
                    End If
                End If
            End If

        ElseIf CheckOpslaan() Then         'Opslaan van de nog niet verzonden rapportage
            If ShowEnHaalWaardeUitRelatiePicker() Then      'Toon de relatie-picker en haal de geselecteerde waardes op naar lokale variabelen
                WijzigenKlant()
            Else
                ' And and AndAlso bind before OrElse. Example: with report 7 open, a picker result
                ' of 9 reloads; a result of 0 while 7 is open does not reload.
                If pub_iRelatiePickerRapportID <> 0 AndAlso pub_iRelatiePickerRapportID <> iActieveRapportage OrElse pub_iRelatiePickerRapportID = 0 And iActieveRapportage = 0 Then
                    If pub_iRelatieID Then
                        WijzigenKlant()
                    End If
                End If
            End If

        End If
    End Sub

End Class
End Namespace
