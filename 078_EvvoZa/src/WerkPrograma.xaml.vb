' Code-behind for a WPF window that opens the audit work program of one client relation for one
' year and shows who is responsible for that client. The constructor creates the commands and
' database connections, sets tooltips and defines the column layout of the in-memory tables.
' ContentRendered then works out relation, year and user status from startup arguments or the
' database and calls the window's configuration and fill routines in a fixed order. Sign-in state
' is exposed through INotifyPropertyChanged properties, and the command predicates read those
' properties. If the startup arguments fail, or the user has no status and is not an
' administrator, the whole process is ended.
Imports System.Windows
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Windows.Controls.Primitives
Imports BRANODEX
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.File.DigiRecord.SettingAccessorExtensions
Imports BRANODEX.Configuration

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Database connection used by every query in this window; declared ReadOnly but assigned in
    ''' New, which VB allows inside a constructor.
    ''' </summary>
    Private ReadOnly PMdb As DataBase = Nothing
    Private PMmisc As New Miscelaneous
    Private ReadOnly FunctiesLocal As New ClsFuncties
    Public PMtvRubrieken As New ClsTreeviewRubrieken
    Private ReadOnly ClsDocmanagement As New BRANODEX.File.DocMaker.ClsDocMakerGeneral
    Public virtualPMdt As New DataTable
    Dim priv_PMdtDocumenten As New DataTable 'zie code verderop; bij paginaverandering per geselecteerd item van de treeview wordt opgehaald welke bestanden hierbij horen
    Dim priv_PMdtDeadline As New DataTable 'idem
    Dim priv_PMdtAfrondingsDeadlines As New DataTable   'idem
    Private ReadOnly PMFuncties As New Functies()
    Private ReadOnly PMDossier As New ClsDigitaalDossier
    Private priv_PMdtAantekeningen As New DataTable
    ''' <summary>
    ''' Copied from App.IsBeheerder in New; an administrator passes the status check in
    ''' ContentRendered even with an empty status.
    ''' </summary>
    Private bBeheerder As Boolean
    Private priv_iPersoonID As Long
    Private priv_BBlicentie As Boolean = False
    Private priv_bWPgeaccordeerdJN As Boolean = False
    Private priv_bWPeditableJN As Boolean = False
    Private priv_dAccordeerDatumWP As Date = Nothing
    ''' <summary>
    ''' Set to True in New only when the table bb_LeadsheetSubCodes exists in the connected
    ''' database.
    ''' </summary>
    Private pub_NewLeadSheets As Boolean = False
    Private priv_sDigDos As String = "" 'Locatie digitaal dossier, m.a.w. de netwerkmap waaronder de client directories zijn ondergebracht
    Private dsTreeView As New DataSet
    ''' <summary>
    ''' Public fields that outside code can set before the window renders; ContentRendered
    ''' overwrites the relation, year and name fields when a startup relation is given, and
    ''' FeedUserControl copies them into the forms control.
    ''' </summary>
    Public pub_iRelatieID As Integer = 0
    Public pub_sZoekCode As String = ""
    Public pub_sKlantNr As String = ""
    Public pub_sBedrijfsNaam As String = ""
    ''' <summary>
    ''' Stays 0 if the startup year cannot be assigned and no newest year is found.
    ''' </summary>
    Public pub_iSelectieJaar As Integer = 0
    Public pub_iInstructieID As Integer = 0
    Public pub_iAantekeningsID As Integer = 0
    ''' <summary>
    ''' Status code compared against "UV", "CT", "AW" and "ACN"; an empty string means the user has
    ''' no responsibility status.
    ''' </summary>
    Public pub_GebruikerStatus As String = ""
    Public pub_GebruikerPersoonID As Integer = 0
    ''' <summary>
    ''' A nonzero value makes ContentRendered select the second tab.
    ''' </summary>
    Public pub_iFormulierID As Integer = 0
    Public parentFormSelecties As SelectiesWindow = Nothing
    Private PMTVTab As TreeViewData = Nothing
    Private priv_iMatchTeller As Integer = 1
    Private priv_sWHEREtextSearch As String = ""
    Private priv_sOorspronkelijkeTekstUitvoering As String = ""
    Private priv_sOorspronkelijkeTekstControle As String = ""
    Private priv_sOorspronkelijkeTekstAfwikkeling As String = ""
    Private priv_sAangevuldeTekstUitvoering As String = ""
    Private priv_sAangevuldeTekstControle As String = ""
    Private priv_sAangevuldeTekstAfwikkeling As String = ""

    ''' <summary>
    ''' Time of the last authentication query; Nothing forces the next read of
    ''' IsDigiRecordAuthenticated to query again, which sign-in and sign-out rely on.
    ''' </summary>
    Private _lastCheckedDigiRecordAuthenticated As Date?
    Private _isDigiRecordEnabled As Boolean
    Private _isDigiRecordAuthenticated As Boolean


    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Reads the user setting on every get and passes it through SetProperty, so PropertyChanged is
    ''' raised only when the stored value differs from the last read.
    ''' </summary>
    Public ReadOnly Property IsDigiRecordEnabled As Boolean
        Get
            ' Read config every time it may have been changed, in case the setting were changed in the configuration window (settings)
            SetProperty(_isDigiRecordEnabled, ConfigService.Current.UserSettings.IsDigiRecordEnabled())
            Return _isDigiRecordEnabled
        End Get
    End Property

    Public ReadOnly Property IsDigiRecordAuthenticated As Boolean
        Get
            ' Try not to check authentication too often
            If Not _lastCheckedDigiRecordAuthenticated.HasValue OrElse DateTime.Now.Subtract(TimeSpan.FromSeconds(3)) > _lastCheckedDigiRecordAuthenticated.Value Then
                ' The timestamp is updated before the query runs, so if the query throws, reads in
                ' the next three seconds still return the previous cached value.
                _lastCheckedDigiRecordAuthenticated = DateTime.Now
                ' IsAuthenticated may trigger a login process (asynchronous on some versions of Windows)
                ' When called on the UI thread a deadlock may occur, causing the UI to lock up
                SetProperty(_isDigiRecordAuthenticated, BRANODEX.File.DigiRecord.DigiRecordAccess.IsRegistrationEnabled() AndAlso BRANODEX.File.DigiRecord.DigiRecordAccess.IsAuthenticated())
            End If
            Return _isDigiRecordAuthenticated
        End Get
    End Property

    ''' <summary>
    ''' With CallerMemberName, a call without an argument from inside a property passes that
    ''' property's name.
    ''' </summary>
    Private Sub RaisePropertyChanged(<System.Runtime.CompilerServices.CallerMemberName> Optional propertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Compares with the default equality comparer for the type, and only on a change assigns the
    ''' field and raises PropertyChanged; called from a getter, the event carries that getter's
    ''' property name.
    ''' </summary>
    Private Sub SetProperty(Of TProperty)(ByRef field As TProperty, value As TProperty, <System.Runtime.CompilerServices.CallerMemberName> Optional propertyName As String = Nothing)
        If Not EqualityComparer(Of TProperty).Default.Equals(field, value) Then
            field = value
            RaisePropertyChanged(propertyName)
        End If
    End Sub
    ''' <summary>
    ''' The command property setters raise no PropertyChanged, so a binding that read Nothing before
    ''' this runs would not see the new commands; New calls this directly after InitializeComponent.
    ''' </summary>
    Private Sub CreateCommands()
        SignInDigiRecordCommand = New BRANODEX.RelayCommand(New Action(Of Object)(AddressOf SignInDigiRecord), New Predicate(Of Object)(AddressOf CanSignInDigiRecord))
        SignOutDigiRecordCommand = New BRANODEX.RelayCommand(New Action(Of Object)(AddressOf SignOutDigiRecord), New Predicate(Of Object)(AddressOf CanSignOutDigiRecord))
    End Sub

    Private _SignInDigiRecordCommand As ICommand
    Public Property SignInDigiRecordCommand As ICommand
        Get
            Return _SignInDigiRecordCommand
        End Get
        Set(ByVal value As ICommand)
            _SignInDigiRecordCommand = value
        End Set
    End Property

    ''' <summary>
    ''' Sign-in outcome is reported in a message box; cancellation by the user is silent and any
    ''' other exception is shown in an error dialog.
    ''' </summary>
    Private Sub SignInDigiRecord(parameter As Object)
        Try
            BRANODEX.File.DigiRecord.DigiRecordAccess.SignIn()
            PMmisc.msgBoxInfo("U bent aangemeld bij DigiRecord." & Environment.NewLine & Environment.NewLine &
                              "U kunt nu bestanden registreren en plaatsen in DigiRecord en reeds in DigiRecord geplaatste bestanden openen." & Environment.NewLine & Environment.NewLine &
                              "Let op: indien u een bestand in de DigiRecord-omgeving zelf wilt bekijken zult u (eenmalig) opnieuw in moeten loggen in uw browser. " &
                              "Laat de browser daarna wel open staan, anders dient u dit steeds opnieuw te doen.", MessageBoxButton.OK, Me)
        Catch e As OperationCanceledException
            ' Ignore, user cancelled
        Catch e As Exception
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het inloggen bij DigiRecord", e.ToString, Me)
        Finally
            ' Ensure the UI is updated
            _lastCheckedDigiRecordAuthenticated = Nothing
            RaisePropertyChanged(NameOf(IsDigiRecordAuthenticated))
        End Try
    End Sub
    ''' <summary>
    ''' Reading IsDigiRecordAuthenticated here may start a fresh query when the three-second window
    ''' has passed.
    ''' </summary>
    Private Function CanSignInDigiRecord(parameter As Object) As Boolean
        ' Automatically disables/enables menu item, therefore also dynamically shows/hides the menu via binding
        Return Not IsDigiRecordAuthenticated
    End Function

    Private _SignOutDigiRecordCommand As ICommand
    Public Property SignOutDigiRecordCommand As ICommand
        Get
            Return _SignOutDigiRecordCommand
        End Get
        Set(ByVal value As ICommand)
            _SignOutDigiRecordCommand = value
        End Set
    End Property

    ''' <summary>
    ''' Has no Try block, so an exception from SignOut propagates and the timestamp reset and
    ''' notification below are skipped.
    ''' </summary>
    Private Sub SignOutDigiRecord(parameter As Object)
        BRANODEX.File.DigiRecord.DigiRecordAccess.SignOut()
        ' Ensure the UI is updated
        _lastCheckedDigiRecordAuthenticated = Nothing
        RaisePropertyChanged(NameOf(IsDigiRecordAuthenticated))
    End Sub
    Private Function CanSignOutDigiRecord(parameter As Object) As Boolean
        ' Automatically disables/enables menu item, therefore also dynamically shows/hides the menu
        Return IsDigiRecordAuthenticated
    End Function


    ''' <summary>
    ''' InitializeComponent must run first because the lines below set properties on controls such
    ''' as tabDocumentatie and the check boxes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CreateCommands()

        ' Both connections use the ODBC connection string from the current configuration.
        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(ConfigService.Current.OdbcConnectionString)

        If PMdb.TableExists("bb_LeadsheetSubCodes") Then
            pub_NewLeadSheets = True
        End If
        priv_iPersoonID = App.PersoonID
        bBeheerder = App.IsBeheerder
        priv_sDigDos = ConfigService.Current.DigitaalDossier  'Locatie dossieradministratie centraal aan de hand van inhoud XML-file
        If Not App.LicentieFileJN Then  'Indien geen trekkingsrecht file...
            priv_sDigDos = "" 'Makes sure dossierdocumentatie and ACC files are disabled
            ' Hides the documentation tab together with clearing the dossier location when no
            ' licence file is present.
            tabDocumentatie.Visibility = System.Windows.Visibility.Hidden
        End If
        chkAlleAantekeningenWP.ToolTip = PMFuncties.SplitToolTip("Aanvinken als u niet alleen de aantekeningen bij de geselecteerde werkinstructie wilt zien, maar ook alle overige aantekeningen bij het werkprogramma (rekening houdend met uw verantwoordelijkheidsstatus)")
        chkAlleDocumentatieWP.ToolTip = PMFuncties.SplitToolTip("Aanvinken als u niet alleen de gekoppelde bestanden bij de geselecteerde subrubriek wilt zien, maar ook alle overige documentatie bij het werkprogramma (rekening houdend met uw verantwoordelijkheidsstatus)")

        ' These three tooltips are set as plain multi-line strings, not passed through
        ' SplitToolTip like the ones above.
        chkUitvoeringAfgerond.ToolTip = "Aanvinken als de uitvoering is afgerond - óf om de opgeslagen datum te wissen" & Environment.NewLine & "Met de rechtermuisknop aanklikken indien de uitvoering op een andere datum dan vandaag is afgerond" & Environment.NewLine & "Let op: een reeds opgeslagen datum éérst verwijderen voordat een andere datum kan worden gekozen!"
        chkControleAfgerond.ToolTip = "Aanvinken als de controle is afgerond - óf om de opgeslagen datum te wissen" & Environment.NewLine & "Met de rechtermuisknop aanklikken indien de controle op een andere datum dan vandaag is afgerond" & Environment.NewLine & "Let op: een reeds opgeslagen datum éérst verwijderen voordat een andere datum kan worden gekozen!"
        chkAfwikkelingAfgerond.ToolTip = "Aanvinken als de afwikkeling is afgerond - óf om de opgeslagen datum te wissen" & Environment.NewLine & "Met de rechtermuisknop aanklikken indien de afwikkeling op een andere datum dan vandaag is afgerond" & Environment.NewLine & "Let op: een reeds opgeslagen datum éérst verwijderen voordat een andere datum kan worden gekozen!"
        chkWPGeaccordeerdJN.ToolTip = PMFuncties.SplitToolTip("Het werkprogramma kan alleen door gebruikers met de status 'Accountant' worden geaccordeerd (en daarmee geblokkeerd)." & Environment.NewLine &
                                                              "Reactivering door de Accountant kan gedurende maximaal 65 dagen na de initiële accordering!")

        ' Columns.Add with only a name creates String columns, so every value in these tables is
        ' held as text.
        priv_PMdtAantekeningen.Columns.Add("ID")
        priv_PMdtAantekeningen.Columns.Add("GekoppeldeInstructieID") 'het ID van de User Instructie waar de aantekening mee wordt geassocieerd!
        priv_PMdtAantekeningen.Columns.Add("Voltooid")
        priv_PMdtAantekeningen.Columns.Add("InstructieID")
        priv_PMdtAantekeningen.Columns.Add("Soort")
        priv_PMdtAantekeningen.Columns.Add("Aantekening")
        priv_PMdtAantekeningen.Columns.Add("DatumAantekening")
        priv_PMdtAantekeningen.Columns.Add("DoorAantekening")
        priv_PMdtAantekeningen.Columns.Add("Reactie")
        priv_PMdtAantekeningen.Columns.Add("DoorReactie")

        ' Column layout for the files linked to the selected tree item; rows are filled elsewhere
        ' when the selection changes.
        priv_PMdtDocumenten.Columns.Add("ID")
        priv_PMdtDocumenten.Columns.Add("Bestandsnaam")
        priv_PMdtDocumenten.Columns.Add("Bestandspad") 'vooralsnog niet in gebruik; kan worden opgehaald uit DigiRecord web service
        priv_PMdtDocumenten.Columns.Add("Onderwerp") 'vooralsnog niet in gebruik; kan worden opgehaald uit DigiRecord web service
        priv_PMdtDocumenten.Columns.Add("Referentie")
        priv_PMdtDocumenten.Columns.Add("Opmerkingen") 'vooralsnog niet in gebruik; kan worden opgehaald uit DigiRecord web service
        priv_PMdtDocumenten.Columns.Add("DatumImport")
        priv_PMdtDocumenten.Columns.Add("Door")
        priv_PMdtDocumenten.Columns.Add("LeadSheetCode")
        priv_PMdtDocumenten.Columns.Add("RubriekSjabloon")

        priv_PMdtDocumenten.Columns.Add("Periode")

        'Virtuele tabel, waarin alle data bestemd voor de gebruikers interface wordt verzameld
        'Invoegwaarden zijn columname en tekst
        'Uit dit geheel wordt de DataGrid-rubriekentabel opgebouwd.
        virtualPMdt.Columns.Add("ID")
        virtualPMdt.Columns.Add("DisPlayField")
        virtualPMdt.Columns.Add("SubSubRubriekID")
        virtualPMdt.Columns.Add("SubSubOmschrijving")
        virtualPMdt.Columns.Add("SubRubriekID")
        virtualPMdt.Columns.Add("SubRubriekOmschrijving")
        virtualPMdt.Columns.Add("RubriekID")
        virtualPMdt.Columns.Add("RubriekOmschrijving")
        virtualPMdt.Columns.Add("RubriekSjabloon")
        virtualPMdt.Columns.Add("UitgevoerdJN")
        virtualPMdt.Columns.Add("GecontroleerdJN")
        virtualPMdt.Columns.Add("AfgewikkeldJN")
        virtualPMdt.Columns.Add("UitgevoerdDatum")
        virtualPMdt.Columns.Add("GecontroleerdDatum")
        virtualPMdt.Columns.Add("AfgewikkeldDatum")
        virtualPMdt.Columns.Add("UitgevoerdDoor")
        virtualPMdt.Columns.Add("GecontroleerdDoor")
        virtualPMdt.Columns.Add("AfgewikkeldDoor")
        virtualPMdt.Columns.Add("UitgevoerdCommentaar")
        virtualPMdt.Columns.Add("GecontroleerdCommentaar")
        virtualPMdt.Columns.Add("AfgewikkeldCommentaar")
        virtualPMdt.Columns.Add("AantekeningTekst")
        virtualPMdt.Columns.Add("AantekeningCategorie")
        virtualPMdt.Columns.Add("AantekeningDatum")
        virtualPMdt.Columns.Add("AantekeningDoor")
        virtualPMdt.Columns.Add("AantekeningAfgewikkeldJN")
        virtualPMdt.Columns.Add("ReactieDatum")
        virtualPMdt.Columns.Add("ReactieDoor")
        virtualPMdt.Columns.Add("ReactieTekst")

        'Wijzig cursor
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        ' Clearing the application-wide override lets the window's own arrow cursor take effect.
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Nothing in this handler runs unless VoorControleAP returns True.
    ''' </summary>
    Private Sub frmAuditPlan_ContentRendered(sender As Object, e As EventArgs)

        If VoorControleAP() Then
            ' The result is kept in priv_BBlicentie for the bookkeeper block check elsewhere in
            ' this class.
            If PMtvRubrieken.Check_BBlicentie() = True Then
                priv_BBlicentie = True 'Boekhouderblokkade wordt gecontroleerd middels een sub binnen deze class!
            End If

            ' Startup arguments are applied only when a relation was passed and this is at most
            ' the first opened window.
            If App.args_iRelatieID <> 0 AndAlso App.app_iNumberOfOpenedWindows <= 1 Then
                'frmAPlan laden op basis van opstartparameters
                Try
                    ' If the startup year cannot be assigned to the Integer field, the exception
                    ' is swallowed and the year keeps its earlier value.
                    Try
                        pub_iSelectieJaar = App.args_sJaar
                    Catch ex As Exception
                        'Do nothing
                    End Try
                    ' Without a usable startup year, the newest work program year for the relation
                    ' is taken from the joined control tables.
                    If pub_iSelectieJaar = 0 Then
                        Dim sSQL = " SELECT MAX(tblGeleideAccControle.Jaar) AS JongsteWPjaar FROM tblGeleideAccControle INNER JOIN " &
                                   "tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE RelatieID=" & App.args_iRelatieID & ""
                        Dim dtMaxYear As New DataTable
                        PMdb.GetData(sSQL, dtMaxYear)
                        ' The MAX aggregate yields a single row, so the loop assigns that one
                        ' value.
                        If dtMaxYear.Rows.Count <> 0 Then
                            For Each row As DataRow In dtMaxYear.Rows
                                pub_iSelectieJaar = row.Item("JongsteWPjaar")
                            Next
                        End If
                    End If

                    pub_iRelatieID = App.args_iRelatieID
                    'RegFile naw gegevens ophalen op basis van opstartparameters
                    pub_sZoekCode = PMdb.GetValue("Zoekcode", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                    pub_sKlantNr = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "").ToString
                    pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                    pub_GebruikerPersoonID = priv_iPersoonID
                    'pub_GebruikerStatus is expliciet opgenomen omdat dit de statusbepaling bepaald en voorrang dient te krijgen boven de meer uitputtende BepaalGebruikersstatus-functie!
                    pub_GebruikerStatus = FunctiesLocal.BepaalGebruikersstatus(PMdb, pub_GebruikerPersoonID)

                    'Check of de accordering ongedaan moet worden gemaakt volgens de flag opgenomen in de AP-gegenereerde WP-instantie
                    If pub_GebruikerStatus = "UV" OrElse pub_GebruikerStatus = "CT" OrElse pub_GebruikerStatus = "AW" Then
                        'Laatste controle of de accordering ongedaan moet worden gemaakt
                        CheckOpGeautoriseerdWP()
                    End If

                Catch ex As Exception
                    ' Any failure in the startup path hides the window, lets pending UI events run
                    ' so it disappears, shows the error and then ends the process, so control
                    ' never returns to the caller.
                    Me.Hide()
                    PMmisc.DoEvents()
                    PMmisc.msgBoxError("Audit Plan heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine & "Het werkprogramma kan niet worden geopend.", "", Me)
                    Process.GetCurrentProcess.Kill()
                End Try
            End If

            ' Determines the status here only when the startup path did not already set it.
            If pub_GebruikerStatus = "" Then pub_GebruikerStatus = FunctiesLocal.BepaalGebruikersstatus(PMdb, pub_GebruikerPersoonID)

            ' An administrator with an empty status continues; any other user without a status
            ' ends the process.
            If pub_GebruikerStatus = "" And bBeheerder = False Then
                Me.Hide()
                PMmisc.DoEvents()
                PMmisc.msgBoxError("U heeft geen Audit Plan verantwoordelijkheidsstatus!" & Environment.NewLine & Environment.NewLine & "Het werkprogramma kan niet worden geopend.", "", Nothing)
                Process.GetCurrentProcess.Kill()
            End If

            ' Runs only after relation, year and status are settled, since these routines use
            ' those fields.
            ConfigureerVensterOpBasisVanStatus()
            GetKlantenkaartVeranwoordelijkheden()
            VulWerkprogramma()
            BlokkeerDeblokkeerWP()

            ' Reads the global hide flag from the Systeem row with ID 1 and converts it with
            ' CBool.
            If CBool(PMdb.GetValue("APDocsVerbergen", "Systeem", "ID=1")) Then chkHideAPDocs.IsChecked = True

            ' And binds tighter than OrElse, so the condition is: empty status, or status neither
            ' AW nor ACN for a non-administrator; for example status CT as administrator keeps the
            ' menu enabled, while an empty status disables it even for an administrator.
            If pub_GebruikerStatus = "" OrElse pub_GebruikerStatus <> "AW" And pub_GebruikerStatus <> "ACN" And bBeheerder = False Then
                mnuHideAPDocs.IsEnabled = False 'Verberg de AP docs kan alleen worden uitgevoerd door de Accountant of Assistent Accountant (niet zijnde anderen, m.u.v. beheerder!)
            End If

            ' The handler is attached after the fields are filled, so FeedUserControl hands the
            ' control current values.
            AddHandler usrCtrlJaarekeningForms.GetLoadedUserControl, AddressOf FeedUserControl

            If pub_iFormulierID <> 0 Then
                tbCtrlMain.SelectedIndex = 1
            End If
        End If 'VoorControleAP = True
    End Sub

    ''' <summary>
    ''' Copies the window's context into the forms control only once it is loaded; the instruction
    ''' ID goes to pub_iControleID, and VulComboFormulieren is called last so it sees all copied
    ''' values.
    ''' </summary>
    Public Sub FeedUserControl(sender As Object, e As RoutedEventArgs)
        If usrCtrlJaarekeningForms.IsLoaded Then
            usrCtrlJaarekeningForms.pub_iRelatieID = pub_iRelatieID
            usrCtrlJaarekeningForms.pub_sZoekCode = pub_sZoekCode
            usrCtrlJaarekeningForms.pub_iSelectieJaar = pub_iSelectieJaar
            usrCtrlJaarekeningForms.pub_GebruikerStatus = pub_GebruikerStatus
            usrCtrlJaarekeningForms.pub_iControleFormulierID = pub_iFormulierID
            usrCtrlJaarekeningForms.pub_iControleID = pub_iInstructieID
            usrCtrlJaarekeningForms.VulComboFormulieren()
        End If
    End Sub

    ''' <summary>
    ''' Opens the relation information dialog modally for the current relation; any exception from
    ''' it is ignored.
    ''' </summary>
    Private Sub cmdRelatieInfo_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim frmRelInfo As New frmRelatieInfo With {.pub_iRelatieID = pub_iRelatieID}
            frmRelInfo.ShowDialog()
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    Private Sub PopUpMetaData_MouseLeave(sender As Object, e As MouseEventArgs)
        PopUpMetaData.IsOpen = False
    End Sub

    ''' <summary>
    ''' Builds the responsibilities text from the client record and the labels in
    ''' Verantwoordelijkheden. Each name defaults to "niet vastgelegd" and each label to an empty
    ''' string. LEFT JOINs keep the client row when a role has no linked person, and that role then
    ''' keeps its default.
    ''' </summary>
    Private Sub GetKlantenkaartVeranwoordelijkheden()
        Dim sClientBegeleider = "niet vastgelegd"
        Dim sClientAccountant = "niet vastgelegd"
        Dim sClientFiscaalAdviseur = "niet vastgelegd"
        Dim sClientDeclarant = "niet vastgelegd"
        Dim sClientInternKwaliteitsbeoordelaar = "niet vastgelegd"
        Dim sVerantwoordelijkheidsCodeClientBegeleider = ""
        Dim sVerantwoordelijkheidsCodeClientAccountant = ""
        Dim sVerantwoordelijkheidsCodeClientFiscaalAdviseur = ""
        Dim sVerantwoordelijkheidsCodeClientDeclarant = ""
        Dim sVerantwoordelijkheidsCodeClientInternKwaliteitsbeoordelaar = ""

        Dim sSql As String = String.Format("Select PersoneelClientbegeleider.NaamPersoneel AS Clientbegeleider,
                                  PersoneelAccountant.NaamPersoneel AS ClientAccountant, 
                                  PersoneelFiscaalAdviseur.NaamPersoneel AS ClientFiscaalAdviseur,
                                  PersoneelDeclarant.NaamPersoneel AS ClientDeclarant,
                                  PersoneelKwaliteitsBeoordelaarIntern.NaamPersoneel AS ClientInternKwaliteitsbeoordelaar 
                                  FROM Klanten
                                  LEFT JOIN tblPersoneelEigen AS PersoneelClientbegeleider ON Klanten.[Client begeleider] = PersoneelClientbegeleider.PersoonID
                                  LEFT JOIN tblPersoneelEigen AS PersoneelAccountant ON Klanten.[Accountant] = PersoneelAccountant.PersoonID
                                  LEFT JOIN tblPersoneelEigen AS PersoneelFiscaalAdviseur ON Klanten.[Fiscaal adviseur] = PersoneelFiscaalAdviseur.PersoonID
                                  LEFT JOIN tblPersoneelEigen AS PersoneelDeclarant ON Klanten.[Declarant] = PersoneelDeclarant.PersoonID
                                  LEFT JOIN tblPersoneelEigen AS PersoneelKwaliteitsBeoordelaarIntern ON Klanten.[KwaliteitsBeoordelaarIntern] = PersoneelKwaliteitsBeoordelaarIntern.PersoonID
                                  WHERE RelatieID={0}", pub_iRelatieID)
        ' Yields Nothing when the relation has no client record, in which case all five names keep
        ' their defaults.
        Dim row = PMdb.GetRecord(sSql)

        If row IsNot Nothing Then
            If row.Item("Clientbegeleider") IsNot System.DBNull.Value Then sClientBegeleider = row.Item("Clientbegeleider").ToString
            If row.Item("ClientAccountant") IsNot System.DBNull.Value Then sClientAccountant = row.Item("ClientAccountant").ToString
            If row.Item("ClientFiscaalAdviseur") IsNot System.DBNull.Value Then sClientFiscaalAdviseur = row.Item("ClientFiscaalAdviseur").ToString
            If row.Item("ClientDeclarant") IsNot System.DBNull.Value Then sClientDeclarant = row.Item("ClientDeclarant").ToString
            If row.Item("ClientInternKwaliteitsbeoordelaar") IsNot System.DBNull.Value Then sClientInternKwaliteitsbeoordelaar = row.Item("ClientInternKwaliteitsbeoordelaar").ToString
        End If

        'Maak de header-omschrijvingen aan (ten behoeve van treeviews)
        sSql = "SELECT code, Omschrijving FROM Verantwoordelijkheden"
        Dim dtRubrieken = New DataTable
        PMdb.GetData(sSql, dtRubrieken)
        ' The loop reuses the row variable, so it no longer holds the client record afterwards;
        ' that record is only read above.
        For Each row In dtRubrieken.Rows
            ' A code missing from the table leaves its label empty, so the matching line below
            ' starts with ": ".
            If row.Item("code").ToString = "ACC" Then sVerantwoordelijkheidsCodeClientAccountant = row.Item("Omschrijving").ToString
            If row.Item("code").ToString = "CB" Then sVerantwoordelijkheidsCodeClientBegeleider = row.Item("Omschrijving").ToString
            If row.Item("code").ToString = "DEC" Then sVerantwoordelijkheidsCodeClientDeclarant = row.Item("Omschrijving").ToString
            If row.Item("code").ToString = "FA" Then sVerantwoordelijkheidsCodeClientFiscaalAdviseur = row.Item("Omschrijving").ToString
            If row.Item("code").ToString = "KWB" Then sVerantwoordelijkheidsCodeClientInternKwaliteitsbeoordelaar = row.Item("Omschrijving").ToString
        Next


        ' The lines always appear in the order accountant, client supervisor, declarant, fiscal
        ' adviser, internal quality reviewer, separated by blank lines, with no trailing line
        ' break after the last.
        txtKlantverantwoordelijken.Text = "Algemene klantverantwoordelijken, zoals vastgelegd in de relatiekaart:" & Environment.NewLine & Environment.NewLine
        txtKlantverantwoordelijken.Text += String.Format("{0}: {1}", sVerantwoordelijkheidsCodeClientAccountant, sClientAccountant) & Environment.NewLine & Environment.NewLine
        txtKlantverantwoordelijken.Text += String.Format("{0}: {1}", sVerantwoordelijkheidsCodeClientBegeleider, sClientBegeleider) & Environment.NewLine & Environment.NewLine
        txtKlantverantwoordelijken.Text += String.Format("{0}: {1}", sVerantwoordelijkheidsCodeClientDeclarant, sClientDeclarant) & Environment.NewLine & Environment.NewLine
        txtKlantverantwoordelijken.Text += String.Format("{0}: {1}", sVerantwoordelijkheidsCodeClientFiscaalAdviseur, sClientFiscaalAdviseur) & Environment.NewLine & Environment.NewLine
        txtKlantverantwoordelijken.Text += String.Format("{0}: {1}", sVerantwoordelijkheidsCodeClientInternKwaliteitsbeoordelaar, sClientInternKwaliteitsbeoordelaar)
    End Sub


End Class
