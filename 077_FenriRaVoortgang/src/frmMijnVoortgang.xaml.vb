' Drives a WPF progress window whose tabs show deadlines per week, customer, work item, performer
' and plan date, plus notes and overdue items. Each tab is filled from the database only when its
' activation checkbox is checked. The constructor opens two DataBase connections, adjusts the
' Klanten and tblWerkcodegroepen schema, reads display preferences from ConfigService and fills
' the year combos while their SelectionChanged handlers are detached. On ContentRendered, the tabs
' saved as active are restored by checking their boxes and calling their click handlers, and a
' customer handed over through App.pub_iRelatieID is preselected. The search-text properties and
' the navigation buttons re-run the matching fill methods, which share the week, year and
' DataTable fields.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged

    Private PMmisc As New Miscelaneous
    Dim FunctiesLocal As New ClsFuncties
    Private PMfuncties As New Functies

    Dim priv_PMdtMain As New DataTable
    Dim priv_PMdtLijstWerkzaamheden As New DataTable

    Dim priv_PMdtLijstKlanten As New DataTable
    Dim priv_PMdtLijstKlanten_Tab3 As New DataTable

    Dim priv_PMdtAantekeningen As New DataTable
    Dim priv_PMdtLijstAfgevinkt As New DataTable

    Dim priv_PMdtLijstAchterstallig As New DataTable
    Dim priv_PMdtUren As New DataTable
    Dim priv_virtualPMdt As New DataTable
    Dim priv_virtualPMdtAchterstallig As New DataTable
    ''' <summary>
    ''' Counter kept alongside priv_virtualPMdt, whose first column is named virtualID.
    ''' </summary>
    Dim priv_virtualID As Integer = 0
    ''' <summary>
    ''' Week and year currently shown in the week tab. They start at the week containing today and
    ''' are moved by the navigation buttons.
    ''' </summary>
    Dim priv_iWeekNummer As Integer = 0
    Dim priv_iJaar As Integer = 0
    ''' <summary>
    ''' Defaults used when the ConfigService lookup in the constructor fails. The constructor
    ''' otherwise overwrites them from the stored Alleforms settings.
    ''' </summary>
    Public pub_bToonInactieveKlanten As Boolean = False
    Public pub_bToonUitvoerderKlanten As Boolean = True
    ''' <summary>
    ''' Filled once in the constructor from PMfuncties.SGetDatumSyntax, using the PMdb connection.
    ''' </summary>
    Dim priv_sDatumSyntax As String = ""
    Public pub_sOorspronkelijkeTekstUitvoering As String = ""
    Public pub_sAangevuldeTekstUitvoering As String = ""

    ''' <summary>
    ''' Setting this immediately reloads the customer-tab work list, so each assignment costs a
    ''' database round trip.
    ''' </summary>
    Public Property KlantenZoekText As String
        Get
            Return _klantenZoekText
        End Get
        Set(value As String)
            _klantenZoekText = value
            VulWerkzaamhedenLijstTab2()
        End Set
    End Property

    Public Property WerkzaamhedenZoekText As String
        Get
            Return _werkzaamhedenZoekText
        End Get
        Set(value As String)
            _werkzaamhedenZoekText = value
            ' Performer ID passed to the fill method. It stays 0 unless the tab-3 performer filter
            ' is checked, in which case the logged-in App.PersoonID is used.
            Dim intUitvoerderID As Integer = 0
            If chkTab3FilterUitvoerder.IsChecked = True Then
                intUitvoerderID = App.PersoonID
            End If
            VulKlantenDT_Tab3of4of5(cmbJarenWerkzaamheden, cmbWerkzaamheden, lvwWerkzaamhedenVoortgang, intUitvoerderID, "GroupSourceVoortgang", False)
        End Set
    End Property

    Public Property UitvoerdersZoekText As String
        Get
            Return _uitvoerdersZoekText
        End Get
        Set(value As String)
            _uitvoerdersZoekText = value
            Dim intUitvoerderID As Integer = 0
            ' If the performer combo has no selection or its ID cannot be converted, the exception
            ' is swallowed and 0 is passed on.
            Try
                intUitvoerderID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "ID"))
            Catch ex As Exception
            End Try
            VulKlantenDT_Tab3of4of5(cmbJarenUitvoerders, cmbWerkzaamhedenUitvoerders, lvwUitvoerdersVoortgang, intUitvoerderID, "GroupSourceUitvoerders", False)
        End Set
    End Property

    Public Property PlandatumsZoekText As String
        Get
            Return _plandatumsZoekText
        End Get
        Set(value As String)
            _plandatumsZoekText = value
            ' Plan-date tab has no work-item combo, so Nothing and performer 0 are passed, and the
            ' last argument is True instead of the False used by the other tabs.
            VulKlantenDT_Tab3of4of5(cmbJarenPlandatums, Nothing, lvwPlandatumsVoortgang, 0, "GroupSourcePlandatums", True)
        End Set
    End Property

    Public Sub New()
        MyBase.New
        InitializeComponent()
        ' Two separate DataBase instances are opened on the same ODBC connection string from
        ' ConfigService.
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Schema and seed statements run on every construction of the window, and ExecSQL results
        ' are not inspected here.
        Dim strSQL = "ALTER TABLE [dbo].[Klanten] ADD [PlanDatumIBAangifte] [datetime] NULL"
        PMdb.ExecSQL(strSQL)

        strSQL = "ALTER TABLE [dbo].[tblWerkcodegroepen] ADD [IsPlandatum] [bit] DEFAULT 0 NOT NULL"
        PMdb.ExecSQL(strSQL)
        ' The IF NOT EXISTS guard keeps repeated openings from inserting a second
        ' 'Inkomstenbelasting PD' group.
        strSQL = "IF NOT EXISTS (SELECT * FROM tblWerkcodegroepen WHERE Naam = 'Inkomstenbelasting PD') INSERT tblWerkcodegroepen (Naam, Omschrijving, Factuurtekst, IsPlandatum) VALUES ('Inkomstenbelasting PD', 'IB jaarwerkzaamheden op basis van plandatum per klant', 'Werkzaamheden m.b.t. de inkomstenbelasting', 1)"
        PMdb.ExecSQL(strSQL)
        ' Renames the group with ID 1 and flags it as a plan-date group, matching the
        ' IsPlandatum=1 of the group inserted above.
        strSQL = "UPDATE [dbo].[tblWerkcodegroepen] SET Naam='Jaarrekening PD', Omschrijving='Werkzaamheden jaarrekening op basis van plandatum per klant', IsPlandatum=1 WHERE ID=1"
        PMdb.ExecSQL(strSQL)

        ' GetWeekNumber writes the week and year back through the two fields. At a year boundary,
        ' the year can differ from DateTime.Now.Year.
        DateService.GetWeekNumber(DateTime.Now, priv_iWeekNummer, priv_iJaar)
        priv_sDatumSyntax = PMfuncties.SGetDatumSyntax(PMdb)

        ' Stored value is converted with CBool, so "0" gives False and "-1" (as written by
        ' chkToonInactieveKlanten_Click) gives True. A missing or non-numeric value leaves the
        ' field default.
        Try
            pub_bToonInactieveKlanten = CBool(ConfigService.Current.GetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0"))
        Catch ex As Exception
        End Try
        If pub_bToonInactieveKlanten Then
            chkToonInactieveKlanten.IsChecked = True
        End If

        Try
            pub_bToonUitvoerderKlanten = CBool(ConfigService.Current.GetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonUitvoerderKlantenJN", "1"))
        Catch ex As Exception
        End Try
        ' Both performer-filter checkboxes are only cleared here, never set, so their checked
        ' state otherwise comes from the window's markup.
        If pub_bToonUitvoerderKlanten = False Then
            chkTab2FilterUitvoerder.IsChecked = False
            chkTab3FilterUitvoerder.IsChecked = False
        End If

        CleanPeriodeBalk()

        ' Handlers are detached before each combo is filled, so that filling does not fire a
        ' SelectionChanged load. They are re-attached together further down.
        RemoveHandler cmbJarenKlanten.SelectionChanged, AddressOf cmbJarenKlanten_SelectionChanged
        RemoveHandler cmbWerkcodeCategorie.SelectionChanged, AddressOf cmbWerkcodeCategorie_SelectionChanged
        VulJaarcombo(cmbJarenKlanten)
        VulWerkcodegroepCombo()
        ' Every tab starts disabled. The matching activation click handlers, run from
        ' ContentRendered or by the user, are the ones that load data.
        EnableTabKlanten(False)

        RemoveHandler cmbJarenWerkzaamheden.SelectionChanged, AddressOf cmbJarenWerkzaamheden_SelectionChanged
        VulJaarcombo(cmbJarenWerkzaamheden)
        EnableTabWerkzaamheden(False)

        RemoveHandler cmbJarenUitvoerders.SelectionChanged, AddressOf cmbJarenUitvoerders_SelectionChanged
        VulJaarcombo(cmbJarenUitvoerders)
        EnableTabUitvoerders(False)

        RemoveHandler cmbJarenPlandatums.SelectionChanged, AddressOf cmbJarenPlandatums_SelectionChanged
        VulJaarcombo(cmbJarenPlandatums)
        EnableTabPlandatums(False)

        RemoveHandler cmbJarenAantekening.SelectionChanged, AddressOf cmbJarenAantekening_SelectionChanged
        VulJaarcombo(cmbJarenAantekening)
        EnableTabAantekeningen(False)

        RemoveHandler cmbJarenAchterstallig.SelectionChanged, AddressOf CmbJarenAchterstallig_SelectionChanged
        VulJaarcombo(cmbJarenAchterstallig)
        EnableTabAchterstallig(False)

        ' Re-attaching only after all combos are filled means later user selections trigger the
        ' loads, while the initial fill triggers none.
        AddHandler cmbJarenKlanten.SelectionChanged, AddressOf cmbJarenKlanten_SelectionChanged
        AddHandler cmbWerkcodeCategorie.SelectionChanged, AddressOf cmbWerkcodeCategorie_SelectionChanged
        AddHandler cmbJarenWerkzaamheden.SelectionChanged, AddressOf cmbJarenWerkzaamheden_SelectionChanged
        AddHandler cmbJarenUitvoerders.SelectionChanged, AddressOf cmbJarenUitvoerders_SelectionChanged
        AddHandler cmbJarenPlandatums.SelectionChanged, AddressOf cmbJarenPlandatums_SelectionChanged
        AddHandler cmbJarenAantekening.SelectionChanged, AddressOf cmbJarenAantekening_SelectionChanged
        AddHandler cmbJarenAchterstallig.SelectionChanged, AddressOf CmbJarenAchterstallig_SelectionChanged

        ' The manage menu is enabled only for users App.IsBeheerder reports as managers.
        priv_bBeheerder = App.IsBeheerder
        If priv_bBeheerder Then
            mnuBeheerVoortgang.IsEnabled = True
        Else
            mnuBeheerVoortgang.IsEnabled = False
        End If

        ' Shared warning appended to every activation checkbox tooltip, because handling a
        ' deadline refreshes all activated tabs.
        Dim strToliptext = "Waarschuwing: bij het afhandelen van een deadline zal de applicatie alle geactiveerde tabs in dit venster verversen. Om lange laadtijden te voorkomen: activeer alleen de tabs die u ook daadwerkelijk gebruikt!"
        Dim strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer het deadline-weekoverzicht." & System.Environment.NewLine & strToliptext)
        chkActiveerDeactiveerWeeklijst.ToolTip = strSplittex
        lblMijnVoortgang.Visibility = Visibility.Hidden

        strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer het deadline-overzicht per klant." & System.Environment.NewLine & strToliptext)
        chkActiveerKlantenlijst.ToolTip = strSplittex

        strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer het deadline-overzicht per werkzaamheid." & System.Environment.NewLine & strToliptext)
        chkActiveerWerkzaamhedenlijst.ToolTip = strSplittex

        strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer het deadline-overzicht per uitvoerder." & System.Environment.NewLine & strToliptext)
        chkActiveerUitvoerderslijst.ToolTip = strSplittex

        strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer het deadline-overzicht per plandatum (IB of Jrk)." & System.Environment.NewLine & strToliptext)
        chkActiveerPlandatumlijst.ToolTip = strSplittex

        strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer de lijst met achterstallige deadlines." & System.Environment.NewLine & strToliptext)
        chkAchterstalliglijst.ToolTip = strSplittex

        strSplittex = PMfuncties.SplitToolTip("Activeer of deactiveer de lijst met aantekeningen." & System.Environment.NewLine & strToliptext)
        chkAantekeningenlijst.ToolTip = strSplittex
    End Sub

    Private Sub frmMijnVoortgang_ContentRendered(ByVal sender As System.Object, ByVal e As EventArgs)

        ' Builds the schema of the two in-memory tables. Columns.Add without a type creates String
        ' columns, and DataTable throws on a duplicate column name, so this handler must run only
        ' once per window.
        priv_virtualPMdt.Columns.Add("virtualID")
        priv_virtualPMdt.Columns.Add("ProgressID", GetType(Integer))
        priv_virtualPMdt.Columns.Add("Field")

        priv_virtualPMdtAchterstallig.Columns.Add("ID")
        ' Datum is typed DateTime so that values in this column compare and sort as dates rather
        ' than as text.
        Dim nDateType As New DataColumn("Datum")
        nDateType.DataType = System.Type.GetType("System.DateTime")
        priv_virtualPMdtAchterstallig.Columns.Add(nDateType)
        priv_virtualPMdtAchterstallig.Columns.Add("Jaar")
        priv_virtualPMdtAchterstallig.Columns.Add("Achterstallig")
        priv_virtualPMdtAchterstallig.Columns.Add("Werkcode")
        priv_virtualPMdtAchterstallig.Columns.Add("Deadline")
        priv_virtualPMdtAchterstallig.Columns.Add("Cat")
        priv_virtualPMdtAchterstallig.Columns.Add("Fase")
        priv_virtualPMdtAchterstallig.Columns.Add("Zoekcode")
        priv_virtualPMdtAchterstallig.Columns.Add("Uitvoerder1")
        priv_virtualPMdtAchterstallig.Columns.Add("Uitvoerder2")
        priv_virtualPMdtAchterstallig.Columns.Add("Naam")
        Dim intKlantID As Integer = 0
        Dim strLaatstJaar As String = ""

        ' A non-zero App.pub_iRelatieID means another screen asked to open this window on a
        ' specific customer.
        If App.pub_iRelatieID <> 0 Then
            intKlantID = App.pub_iRelatieID
        End If

        ' Each saved tab flag, when true, checks its box and calls its click handler directly with
        ' Nothing, exactly as a user click would. Flags default to "0", so unset tabs stay
        ' inactive.
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangAchterstallig", "0")) Then
            chkAchterstalliglijst.IsChecked = True
            chkActiveerDeactiveerAchterstalliglijst_Click(Nothing, Nothing)
        End If
        ' Shown-completed only restores the checkbox state. No handler is called, so it takes
        ' effect through whichever tab loads next.
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangAfgevinkt", "0")) Then
            chkToonAfgevinkt.IsChecked = True
        End If
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerAantekening", "0")) Then
            chkAantekeningenlijst.IsChecked = True
            chkActiveerDeactiveerAantekeningenlijst_Click(Nothing, Nothing)
        End If
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPlandatum", "0")) Then
            chkActiveerPlandatumlijst.IsChecked = True
            chkActiveerDeactiveerPlandatumlijst_Click(Nothing, Nothing)
        End If
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerUitvoerder", "0")) Then
            chkActiveerUitvoerderslijst.IsChecked = True
            chkActiveerDeactiveerUitvoerderslijst_Click(Nothing, Nothing)
        End If
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerWerkzaamheid", "0")) Then
            chkActiveerWerkzaamhedenlijst.IsChecked = True
            chkActiveerDeactiveerWerkzaamhedenlijst_Click(Nothing, Nothing)
        End If
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerKlant", "0")) Then
            chkActiveerKlantenlijst.IsChecked = True
            chkActiveerDeactiveerKlantenlijst_Click(Nothing, Nothing)
        End If
        ' Week list is restored last, and its handler selects tab 0, so with this tab active the
        ' week tab ends up selected over the others.
        If CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "tabMijnVoortgang", "0")) Then
            chkActiveerDeactiveerWeeklijst.IsChecked = True
            chkActiveerDeactiveerWeeklijst_Click(Nothing, Nothing)
        End If

        ' Preselection happens only when the customer tab was restored as active. Otherwise
        ' App.pub_iRelatieID is left unchanged.
        If intKlantID <> 0 Then
            If chkActiveerKlantenlijst.IsChecked = True Then
                chkActiveerKlantenlijst.IsChecked = True
                EnableTabKlanten(True)

                ' Picks the highest Jaar recorded in tblProgress for this customer. If that yields
                ' an empty string, the previous calendar year is used instead.
                strLaatstJaar = PMdb.GetMax("Jaar", "tblProgress", "RelatieID=" & intKlantID & "").ToString()
                If strLaatstJaar = "" Then
                    strLaatstJaar = (DateTime.Now.Year - 1).ToString
                End If

                tbCtrl.SelectedIndex = 1
                ' The year is set and the performer filter cleared with the handler detached. The
                ' handler is then called once by hand, so the customer list loads a single time
                ' with both changes applied.
                RemoveHandler cmbJarenKlanten.SelectionChanged, AddressOf cmbJarenKlanten_SelectionChanged
                cmbJarenKlanten.Text = strLaatstJaar
                chkTab2FilterUitvoerder.IsChecked = False
                AddHandler cmbJarenKlanten.SelectionChanged, AddressOf cmbJarenKlanten_SelectionChanged
                cmbJarenKlanten_SelectionChanged(Nothing, Nothing)

                ' Selecting the customer by ID happens after the list reload above, which fills
                ' the customer choices for the chosen year.
                cmbKlanten.SelectedValue = intKlantID
                ' Reset so that opening the window again later does not preselect the same
                ' customer.
                App.pub_iRelatieID = 0
            End If
        End If
        ExcelKnopVisibleJN()
    End Sub

    Private Sub tbCtrl_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        PopupCommentaar.IsOpen = False
        ' Tab index 0 is the week overview, which hides the filter options panel. Every other tab
        ' shows it.
        If tbCtrl.SelectedIndex = 0 Then
            stackFilterOpties.Visibility = Visibility.Hidden
            lblFilterOpties.Visibility = Visibility.Hidden
        Else
            stackFilterOpties.Visibility = Visibility.Visible
            lblFilterOpties.Visibility = Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' Writes one "1"/"0" flag per activation checkbox, using the same PM-Record/Voortgang keys
    ''' that ContentRendered reads back. A checkbox in the indeterminate (Nothing) state is saved as
    ''' "0".
    ''' </summary>
    Private Sub cmdSaveTabbladenActief_Click(sender As Object, e As RoutedEventArgs)

        If chkActiveerDeactiveerWeeklijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabMijnVoortgang", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabMijnVoortgang", "0").ToString()
        End If

        If chkActiveerKlantenlijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerKlant", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerKlant", "0").ToString()
        End If

        If chkActiveerWerkzaamhedenlijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerWerkzaamheid", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerWerkzaamheid", "0").ToString()
        End If

        If chkActiveerUitvoerderslijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerUitvoerder", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerUitvoerder", "0").ToString()
        End If

        If chkActiveerPlandatumlijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPlandatum", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPlandatum", "0").ToString()
        End If

        If chkAantekeningenlijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerAantekening", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangPerAantekening", "0").ToString()
        End If

        If chkToonAfgevinkt.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangAfgevinkt", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangAfgevinkt", "0").ToString()
        End If

        If chkAchterstalliglijst.IsChecked = True Then
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangAchterstallig", "1").ToString()
        Else
            ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "tabVoortgangAchterstallig", "0").ToString()
        End If
    End Sub

    ''' <summary>
    ''' Stores the choice as "-1" or "0", both of which the constructor's CBool read accepts, then
    ''' calls every tab's click handler so each list reloads with the new setting.
    ''' </summary>
    Private Sub chkToonInactieveKlanten_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkToonInactieveKlanten.IsChecked = True Then
            pub_bToonInactieveKlanten = True
            ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "-1")
        Else
            pub_bToonInactieveKlanten = False
            ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        End If
        ' Each handler branches on its own checkbox, so inactive tabs are not reloaded. The week
        ' handler, when unchecked, only disables its controls and clears its lists.
        chkActiveerDeactiveerWeeklijst_Click(Nothing, Nothing)
        chkActiveerDeactiveerKlantenlijst_Click(Nothing, Nothing)
        chkActiveerDeactiveerWerkzaamhedenlijst_Click(Nothing, Nothing)
        chkActiveerDeactiveerUitvoerderslijst_Click(Nothing, Nothing)
        chkActiveerDeactiveerPlandatumlijst_Click(Nothing, Nothing)
        chkActiveerDeactiveerAantekeningenlijst_Click(Nothing, Nothing)
        chkActiveerDeactiveerAchterstalliglijst_Click(Nothing, Nothing)
    End Sub

    Private Sub chkActiveerDeactiveerWeeklijst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Activating resets the view to the current week and selects tab 0. It defaults the filter
        ' to optUitvoerder, fills the main table, then builds the day calendars for that week.
        If chkActiveerDeactiveerWeeklijst.IsChecked = True Then
            cmdVorigeMaand.IsEnabled = True
            cmdVolgendeMaand.IsEnabled = True
            cmdNaarHuidigeWeek.IsEnabled = True

            optMonitor.IsEnabled = True
            optUitvoerder.IsEnabled = True
            optUitvoerder.IsChecked = True
            optAlles.IsEnabled = True
            chkOnlyAuditPlan.IsEnabled = True

            lblMijnVoortgang.Visibility = Visibility.Visible
            ' Recomputes today's week, discarding any week reached through the navigation buttons.
            DateService.GetWeekNumber(DateTime.Now, priv_iWeekNummer, priv_iJaar)
            tbCtrl.SelectedIndex = 0
            VulMainDataTable()
            VulWeekKalenders(priv_iWeekNummer, priv_iJaar)
        Else
            cmdVorigeMaand.IsEnabled = False
            cmdVolgendeMaand.IsEnabled = False
            cmdNaarHuidigeWeek.IsEnabled = False

            optUitvoerder.IsChecked = False
            optMonitor.IsChecked = False
            optAlles.IsChecked = False

            optMonitor.IsEnabled = False
            optUitvoerder.IsEnabled = False
            optAlles.IsEnabled = False
            chkOnlyAuditPlan.IsChecked = False
            chkOnlyAuditPlan.IsEnabled = False

            lblMijnVoortgang.Visibility = Visibility.Hidden

            CleanListViewsWeek()
        End If
    End Sub

    Private Sub tabMijnVoortgang_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Clears the selection in all seven day lists, and the period bar, each time the week tab
        ' receives focus.
        lvwMaandag.SelectedIndex = -1
        lvwDinsdag.SelectedIndex = -1
        lvwWoensdag.SelectedIndex = -1
        lvwDonderdag.SelectedIndex = -1
        lvwVrijdag.SelectedIndex = -1
        lvwZaterdag.SelectedIndex = -1
        lvwZondag.SelectedIndex = -1

        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
    End Sub

    Private Sub cmdVorigeMaand_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        ' Steps back one week. When week 0 is reached, it moves to the last week of the previous
        ' year, as given by the maximum Week stored for that year in DatumTabel13.
        priv_iWeekNummer -= 1
        If priv_iWeekNummer = 0 Then
            priv_iJaar -= 1
            ' Navigation stops at week 1 of last year. For example, with the current year Y,
            ' stepping back from week 1 of Y-1 gives year Y-2, so the difference is 2. The year is
            ' then restored to Y-1 and the week held at 1.
            If DateTime.Now.Year - priv_iJaar = 2 Then
                priv_iJaar += 1
                priv_iWeekNummer = 1
            Else
                priv_iWeekNummer = CInt(PMdb.GetMax("Week", "DatumTabel13", "Jaar=" & priv_iJaar & ""))
            End If
        End If
        VulWeekKalenders(priv_iWeekNummer, priv_iJaar)

        ' The wait cursor is set only around the recalculation and calendar fill.
        ' Mouse.OverrideCursor is cleared so that normal cursor handling resumes.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

End Class
