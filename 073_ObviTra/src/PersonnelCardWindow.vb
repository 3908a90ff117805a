' Shows and edits the personnel card of one staff member in a WPF window, with access set by the
' user's role. The constructor opens two database objects, decides whether the user is an
' administrator or a department head, runs database adjustment routines, fills the personnel list,
' reads leave work codes from the Systeem table and enables menus by role. Window_ContentRendered
' then attaches the personnel selection handler, picks the starting person, fills the card, and
' starts a background thread that hands maintenance back to the UI dispatcher. The two radio
' button routines attach and detach chkMan_Click over the same two grids and are meant to be used
' as a pair.
Imports System.Windows
Imports System.Windows.Controls
Imports PM.Miscelaneous
Imports System.Data.Odbc
Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration

Partial Public Class PersonnelCardWindow
    Inherits Window

    ''' <summary>
    ''' Set from App.IsBeheerder in the constructor. When it is True the department-head check is
    ''' skipped, so pub_bAfdelingshoofd stays False for administrators.
    ''' </summary>
    Dim pub_bBeheerder As Boolean = False
    Dim pub_bAfdelingshoofd As Boolean = False
    Dim PMOnderhoud As New clsOnderhoud
    Dim pub_sContractID As String = ""
    Dim pub_sOpleidingsID As String = ""
    Dim pub_sFunctieID As String = ""
    Dim pub_iDocID As Integer = 0
    Dim PMfoto As New clsFotoos
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New ObviTra.clsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    Dim PMverlof As New clsVerlofKaartExcel

    ''' <summary>
    ''' Dossier folder taken from configuration. The constructor replaces it with an empty string
    ''' when the folder does not exist, and the dossier maintenance step tests for that empty value.
    ''' </summary>
    Dim pub_sPersDos As String = ""
    ''' <summary>
    ''' Captured once when the field is initialised, so it keeps that day's date for the whole life
    ''' of the window.
    ''' </summary>
    Dim pub_dToday As Date = Date.Today
    Dim pub_sToday As String = ""
    Dim pub_bTabIDEersteKeerGotFocus As Boolean = True
    Dim pub_bTabVerlofEersteKeerGotFocus As Boolean = True
    Dim pub_bTabDossierEersteKeerGotFocus As Boolean = True

    Dim pub_bWijzigingsCheckBeoordeeld As Boolean = False

    Dim pub_sPadPDFpaspoort As String = ""
    Dim pub_sPadPDFidentiteitsBewijs As String = ""

    ''' <summary>
    ''' The six work codes below are filled in the constructor from the Systeem row with ID=1, one
    ''' column each.
    ''' </summary>
    Dim pub_iTabVerlofVerlofVerantwoordelijke As Integer = 0
    Dim pub_sWerkcodeVV As String = ""
    Dim pub_sWerkcodeTvT As String = ""
    Dim pub_sWerkcodeBV As String = ""
    Dim pub_sWerkcodeSV As String = ""
    Dim pub_sWerkcodeZV As String = ""
    Dim pub_sWerkcodeFV As String = ""

    Dim PMWerkcodesWijzigen As New clsWerkcodesWijzigen

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' In December the holiday image and text are made visible. In other months they keep
        ' whatever visibility they start with.
        If Date.Today.Month = 12 Then
            imgFeestdagen.Visibility = Visibility.Visible
            txtFeestdagen.Visibility = Visibility.Visible
        End If

        ' Both objects use the same ODBC connection string. All queries in this file go through
        ' _database.
        _database = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        SecondDatabase = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        pub_bBeheerder = App.IsBeheerder
        ' Department-head status is only looked up for non-administrators.
        If Not pub_bBeheerder Then pub_bAfdelingshoofd = IsAfdelingshoofd(App.PersoonID)
        pub_sPersDos = ConfigService.Current.PersoneelsDossier
        ' A missing folder also disables the repair menu for file registrations.
        If Not IO.Directory.Exists(pub_sPersDos) Then
            pub_sPersDos = ""
            mnuRepareerBestandsRegistraties.IsEnabled = False
        End If

        If pub_sPersDos <> "" Then
            ''dit is de map waarin de personeelsdossiers opstaan
            If pub_bBeheerder Then
                ' Folder and path normalisation runs only for administrators, and only when the
                ' dossier folder exists.
                PMOnderhoud.MaakJuisteMapNamenEnBestandsPadenInDossier(_database, pub_sPersDos)
            End If
        End If

        pub_sToday = PMfuncties.sGetQueryDatumString(pub_dToday)

        ' These adjustment routines run on every construction, before the personnel list is filled
        ' and the Systeem codes are read.
        PMOnderhoud.AanpassenDB_v10(_database)
        PMOnderhoud.AanpassenDB_v10_tblDagregistraties(_database)

        VulPersoneelLijst()

        pub_sWerkcodeVV = _database.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = _database.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = _database.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = _database.GetValue("StudieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeZV = _database.GetValue("ZiekteCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeFV = _database.GetValue("FeestCode", "Systeem", "ID=1").ToString

        chkNationaliteitGeboorteland.ToolTip = "Aangevinkt: bij wijzigen van geboorteland of nationaliteit worden beide automatisch gematcht" &
                                               Environment.NewLine &
                                               "Niet aangevinkt: maak onderscheid tussen geboorteland en nationaliteit"

        If pub_bBeheerder Then
            mnuBeheer.IsEnabled = True
            imgZoekPDFpaspoort.IsEnabled = True
            imgZoekPDFid.IsEnabled = True
            mnuFTE.IsEnabled = True
            mnuVerlofJaarOverzicht.IsEnabled = True
            mnuExpiratieData.IsEnabled = True
        Else
            ' Department heads and other users take identical steps here. The difference between
            ' them is applied inside ZetAlleVeldenOpReadOnly through pub_bAfdelingshoofd.
            If pub_bAfdelingshoofd Then
                mnuOverzichten.IsEnabled = False
                ZetAlleVeldenOpReadOnly()
            Else
                mnuOverzichten.IsEnabled = False
                ZetAlleVeldenOpReadOnly()
            End If
        End If

        ' This can enable the yearly leave overview for non-administrators as well. Nothing here
        ' disables it.
        If EnableDisableJaaroverzichtverlof() Then
            mnuVerlofJaarOverzicht.IsEnabled = True
        End If

        If Not EnableDisableMenuOpenstaandeAanvragen() Then
            mnuVerlofBeoordelen.IsEnabled = False
        Else
            mnuVerlofBeoordelen.IsEnabled = True
        End If

        If Not EnableDisableMenuVerlofAfboeken() Then
            mnuVerlofBoeken.IsEnabled = False
        Else
            mnuVerlofBoeken.IsEnabled = True
        End If

        ' The handlers are detached while the month text and year list are set in code, so filling
        ' them does not fire the selection handlers. They are attached again right after.
        RemoveHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged
        RemoveHandler cmbJaren.SelectionChanged, AddressOf cmbJaren_SelectionChanged
        cmbMaanden.Text = GetMonthName(Date.Now.Month)
        VulJaarLijst()

        AddHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged
        AddHandler cmbJaren.SelectionChanged, AddressOf cmbJaren_SelectionChanged

    End Sub

    Private Sub Window_ContentRendered(sender As Object, e As EventArgs)
        ' Attached only after rendering, so the list filled in the constructor does not fire the
        ' handler. The SelectedValue and SelectedIndex assignments below do fire it.
        AddHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged
        Try
            ' With no active staff in the list, an error is shown and the process is ended.
            If cmbPersoneel.Items.Count = 0 Then
                PMmisc.msgBoxError("De module 'Personeelskaarten' kan niet worden gestart. Er zijn geen actieve personeelsleden aangetroffen!", "", Nothing)
                Process.GetCurrentProcess.Kill()
            End If
        Catch ex As Exception
            ' If the check above throws, the first entry is selected instead.
            cmbPersoneel.SelectedIndex = 0
        End Try

        If App.PersoneelsID <> "Admin" Then
            cmbPersoneel.SelectedValue = App.PersoneelsID
            ' If the user's own record is at index 0, the card is filled directly. If the
            ' selection does not match the user's ID, for example when the ID is absent and
            ' SelectedValue gives Nothing, it falls back to the first entry. When a later entry
            ' matches, no explicit VulPersoneelsKaart call is made here.
            If cmbPersoneel.SelectedIndex = 0 Then
                VulPersoneelsKaart()
            ElseIf cmbPersoneel.SelectedIndex <> 0 AndAlso CStr(cmbPersoneel.SelectedValue) <> App.PersoneelsID Then
                cmbPersoneel.SelectedIndex = 0
                VulPersoneelsKaart()
            End If
        Else
            cmbPersoneel.SelectedIndex = 0
            VulPersoneelsKaart()
        End If

        ' Users without planning rights see the planning week grid dimmed to half opacity and
        ' disabled.
        If Not App.IsPlanning Then
            Me.grdPlanweek.Opacity = 0.5
            Me.grdPlanweek.IsEnabled = False
        End If

        Try
            ' Onderhoud en Controle creëren en starten
            Dim ONDERHOUD_THREAD As New System.Threading.Thread(AddressOf BG_Onderhoud)
            ' Marked as background so this thread does not keep the process alive after the window
            ' closes.
            ONDERHOUD_THREAD.IsBackground = True
            ONDERHOUD_THREAD.Start()

        Catch ex As Exception

        End Try


        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+++++++++++++++++++++++ Start Opstartroutines ++++++++++++++++++++++++++++++++++++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If pub_bBeheerder Then VulVerlofWerkcodesLijsten()

        'Checkboxen vullen op startvoorkeur
        Dim sInitNationaliteitGeboorteland As String = ConfigService.Current.GetVariable(Of String)(My.Application.Info.AssemblyName, "frmPersoneelskaart", "AutomatischMatchenNationaliteitJN", "Ja").ToString
        ' The stored preference defaults to "Ja". Any other stored value leaves the box unchecked.
        If sInitNationaliteitGeboorteland = "Ja" Then
            chkNationaliteitGeboorteland.IsChecked = True
        Else
            chkNationaliteitGeboorteland.IsChecked = False
        End If

        ' Tab indices are zero-based, so a start tab of "3" selects the sixth tab.
        If App.sStartTAB = "3" Then tbCtrl.SelectedIndex = 5

        AddClickEventToAllCheckBoxes()

        'bij de eerste keer opstarten van het programma,
        'gaat een leeg event-argument naar de mouseleave, doch is niet deze van de datepicker maar van de stackpanel
        'de eerste keer opstarten van het programma zal dus niet automatisch de labels gezet worden voor overlijdensdatum
        'dmv de volgende regel, zullen deze dan wel automatisch ingevuld zijn
        '******************************************************************************
        txtDatumOverlijden_MouseLeave(Nothing, Nothing)
        txtDatumOverlijdenPartner_MouseLeave(Nothing, Nothing)
        dpDatumScheiden_MouseLeave(Nothing, Nothing)
        '******************************************************************************

        frmHeader.SubTitle = txtNaamPersoneel.Text
        txtNaamPersoneel.Focus()
    End Sub

    ''' <summary>
    ''' Returns True only when both hold: at least one row in tblAfdelingen has this person as
    ''' Afdelingshoofd, and the authorization service grants toegangAfdelingshoofd. The selected
    ''' columns are not read; only the row count matters.
    ''' </summary>
    Private Function IsAfdelingshoofd(ByVal iPersoonID As Integer) As Boolean
        'dit is een controle om na te kijken of de huidige gebruiker een afdelingshoofd is
        Dim SQLquery As String = "SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen WHERE Afdelingshoofd=" & iPersoonID &
          " ORDER BY Naam"
        Dim dt As New DataTable
        _database.GetData(SQLquery, dt)
        If dt.Rows.Count <> 0 Then
            If BRANODEX.Services.AuthorizationService.Current.HeeftToegang(BRANODEX.Domain.AutorisatieObjectID.toegangAfdelingshoofd) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Called from the constructor before any card is filled, so chkActief still holds its initial
    ''' state when the active/inactive pair is locked. Department heads keep person navigation and
    ''' the child grid. All other restricted users lose them and stay on the card that was first
    ''' selected.
    ''' </summary>
    Private Sub ZetAlleVeldenOpReadOnly()
        If Not pub_bAfdelingshoofd Then
            cmbPersoneel.IsEnabled = False
            btnVolgende.IsEnabled = False
            btnVorige.IsEnabled = False

            grdKindGegevens.IsEnabled = False
            grdKindGegevens.Opacity = 0.5
        End If

        ' Whichever status box is checked stays visible but ignores clicks, and the other one is
        ' disabled, so the status can be seen but not changed.
        If chkActief.IsChecked Then
            chkActief.IsHitTestVisible = False
            chkInactief.IsEnabled = False
        Else
            chkInactief.IsHitTestVisible = False
            chkActief.IsEnabled = False
        End If

        ' Turning off hit testing blocks mouse input while keeping the controls' normal look,
        ' unlike IsEnabled.
        imgZoekPDFpaspoort.IsHitTestVisible = False
        imgZoekPDFid.IsHitTestVisible = False
        cmdNieuwContract.IsHitTestVisible = False
        cmdVerwijderenContract.IsHitTestVisible = False
        cmdNieuweOpleiding.IsHitTestVisible = False
        cmdVerwijderenOpleiding.IsHitTestVisible = False
        cmdNieuweFunctie.IsHitTestVisible = False
        cmdVerwijderenFunctie.IsHitTestVisible = False
        cmbVerlofVerantw.IsEnabled = False
        tabDossier.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Walks only the direct StackPanel children of the two grids, and the radio buttons directly
    ''' inside them. Deeper nesting is not reached. The four named buttons are excluded. Calling
    ''' this twice without RemoveClickEventFromAllRadioButtons in between attaches chkMan_Click
    ''' twice. The late-bound ctrl.Children access relies on Option Strict being off.
    ''' </summary>
    Private Sub AddClickEventToAllRadioButtons()
        Dim ctrl As Object
        Dim ctrlRad As Object
        Dim gridobj As Grid = Nothing
        For iGrid As Integer = 1 To 2
            If iGrid = 1 Then gridobj = grdTabNAW
            If iGrid = 2 Then gridobj = grdTabVrouwEnKinderen
            For Each ctrl In gridobj.Children
                If TypeOf (ctrl) Is StackPanel Then
                    For Each ctrlRad In ctrl.Children
                        If TypeOf ctrlRad Is RadioButton Then
                            If DirectCast(ctrlRad, RadioButton).Name <> "optFormeel" AndAlso
                                     DirectCast(ctrlRad, RadioButton).Name <> "optInformeel" AndAlso
                                     DirectCast(ctrlRad, RadioButton).Name <> "optSingle" AndAlso
                                     DirectCast(ctrlRad, RadioButton).Name <> "optPlusPartner" Then
                                AddHandler DirectCast(ctrlRad, RadioButton).Click, AddressOf chkMan_Click
                            End If
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Mirrors AddClickEventToAllRadioButtons over the same buttons. It also clears their IsChecked
    ''' state, while the four excluded buttons keep theirs.
    ''' </summary>
    Private Sub RemoveClickEventFromAllRadioButtons()
        Dim ctrl As Object
        Dim ctrlRad As Object
        Dim gridobj As Grid = Nothing
        For iGrid As Integer = 1 To 2
            If iGrid = 1 Then gridobj = grdTabNAW
            If iGrid = 2 Then gridobj = grdTabVrouwEnKinderen
            For Each ctrl In gridobj.Children
                If TypeOf (ctrl) Is StackPanel Then
                    For Each ctrlRad In ctrl.Children
                        If TypeOf ctrlRad Is RadioButton Then
                            If DirectCast(ctrlRad, RadioButton).Name <> "optFormeel" AndAlso
                                     DirectCast(ctrlRad, RadioButton).Name <> "optInformeel" AndAlso
                                     DirectCast(ctrlRad, RadioButton).Name <> "optSingle" AndAlso
                                     DirectCast(ctrlRad, RadioButton).Name <> "optPlusPartner" Then
                                RemoveHandler DirectCast(ctrlRad, RadioButton).Click, AddressOf chkMan_Click
                                DirectCast(ctrlRad, RadioButton).IsChecked = False
                            End If
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Started with no argument, so Arguments is Nothing. Dispatcher.Invoke runs
    ''' OnderhoudEnControle synchronously on the UI thread. The maintenance work therefore occupies
    ''' the UI thread, while this thread just waits for it to finish.
    ''' </summary>
    Private Sub BG_Onderhoud(ByVal Arguments As Object)
        Try
            Me.Dispatcher.Invoke(New VoidAction(AddressOf OnderhoudEnControle))

        Catch ex As Exception

        End Try

    End Sub

End Class
