Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Namespace FenriRaUren
Partial Public Class UrenRegistratieWindow
    ''' <summary>
    ''' Two connections built from the same ODBC connection string. In this class PMdb2 serves the
    ''' queries read through an OdbcDataReader: the week list, the week dates and the plan maxima.
    ''' PMdb serves every other read, count, update and delete.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMdb2 As BRANODEX.DataBase = Nothing


    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies


    Private PMBrushVuller As New clsValueToBrushConverter
    Private PMDTfiller As New ClsDatatables
    Private PMOnderhoud As New clsOnderhoud

    ''' <summary>
    ''' Holds the planning totals built at the end of GetPlanUren_DataAdapter, up to three rows
    ''' tagged A, B and C, bound through its DefaultView to lvwTotaalUrenPlanning.
    ''' </summary>
    Private PMdt As DataTable = Nothing
    ''' <summary>
    ''' People offered in cmbPersoneel for the displayed week, rebuilt by VulPersoneelLijst from up
    ''' to three queries. mnuOverzichtenProcuctie_Click hands a copy of it to the production
    ''' overview window.
    ''' </summary>
    Private PMdtPersoneel As DataTable = Nothing
    ''' <summary>
    ''' The week overview returned by PMDTfiller.dtGetWeekoverzicht. VulRegistratieLijst only sets a
    ''' RowFilter on its DefaultView, so the type checkboxes need no new query. It is set to Nothing
    ''' when the week has no rows, and VulRegistratieLijst checks for that.
    ''' </summary>
    Private PMdtUren As DataTable = Nothing
    ''' <summary>
    ''' Departments the user may see, plus an added " Alle" row with AfdelingID 0. More than one row
    ''' means at least one real department, which switches on the department conditions built in
    ''' VulPersoneelLijst and VulWeekGegevens.
    ''' </summary>
    Public PMdtAfdelingen As DataTable
    ''' <summary>
    ''' Totals table from VulWeekTotalen, kept so VulUrenKalendertjeMedewerker can read the entered
    ''' hours per weekday. It is Nothing when the week has no registrations.
    ''' </summary>
    Private PMdtTotaalGewerkteUrenDezeWeek As DataTable = Nothing
    ''' <summary>
    ''' Planning lines of the displayed week, bound as a DataTable, not through a view, to
    ''' lvwUrenPerWeekPlanning. Edits to the extra description therefore mark rows Modified for
    ''' OpslaanExtraOmschrijvingPlanning.
    ''' </summary>
    Private PMdtPlanUren As DataTable
    ''' <summary>
    ''' Stores and restores the column order of both list views, keyed by assembly name, window name
    ''' and list view.
    ''' </summary>
    Private PMlvwCustomizeColumns As New BRANODEX.clsCustomizeListViewColumnOrder

    ''' <summary>
    ''' PersoneelsID selected in cmbPersoneel, captured at the start of VulPersoneelLijst before the
    ''' combo is rebound. It is used to restore the selection, and compared with priv_sPersoneelsID
    ''' to decide whether the entry actions concern the user's own hours.
    ''' </summary>
    Private priv_sSelectedUser As String = ""
    Private priv_bAlleAfdelingen As Boolean = False
    ''' <summary>
    ''' True for administrators and for users heading at least one department. False locks the
    ''' person choice to the user, and the flag is passed on to the overview windows.
    ''' </summary>
    Private priv_bAfdelingshoofd As Boolean
    Private priv_sPersoneelsID As String
    Private priv_iPersoonID As Integer = 0
    ''' <summary>
    ''' priv_iJaar and priv_iHuidigeWeek hold the week being shown and change with navigation.
    ''' priv_iJaarVandaagNu and priv_iWeekVandaagNu are set once in the constructor and decide which
    ''' planning weeks count as past.
    ''' </summary>
    Private priv_iJaar As Integer = 0
    Private priv_iJaarVandaagNu As Integer
    Private priv_iHuidigeWeek As Integer = 0
    Private priv_iWeekVandaagNu As Integer
    ''' <summary>
    ''' Begin and end dates of the displayed week, read from DatumTabel13 by GetWeekDatums. Every
    ''' registration query in this class uses them as its date range.
    ''' </summary>
    Private priv_dBeginDatumWeek As Date
    Private priv_dEindDatumWeek As Date
    ''' <summary>
    ''' Highest week number of the selected year as text, set by VulWeekLijst. The navigation
    ''' buttons compare against it to wrap into the next year, or to land on the last week of the
    ''' previous year.
    ''' </summary>
    Private priv_sLaatsteWeek As String = String.Empty
    ''' <summary>
    ''' Stays True until GetWeekDatums succeeds once. The year and week handlers skip their refresh
    ''' while it is True, so selection changes raised while the combos are first filled load no
    ''' data.
    ''' </summary>
    Private priv_bEersteKeer As Boolean = True
    Private priv_strSQLRapportQueryWhere As String = ""
    ''' <summary>
    ''' Description of the active filter and week. It is shown above the registration list and
    ''' passed as subtitle to the report in cmdRapport_Click.
    ''' </summary>
    Private priv_strProductieTekstInfo As String = ""
    Private priv_strPlanTekstInfo As String = ""
    ''' <summary>
    ''' Result of the planning authorization check in ContentRendered. Every planning refresh in the
    ''' handlers is guarded by it, so without it the planning tab stays unloaded.
    ''' </summary>
    Private priv_bPlanningslicentie As Boolean



#Region "Declarations Planning"

    ''' <summary>
    ''' Weekly plan maxima of one person, written by MaxPlanRegelsAkoord just before a plan line
    ''' editor opens. They are Double but filled through CInt, so fractions are rounded to whole
    ''' numbers with banker's rounding: 6.5 becomes 6 and 7.5 becomes 8.
    ''' </summary>
    Public iMaxPlanMa As Double
    Public iMaxPlanDi As Double
    Public iMaxPlanWo As Double
    Public iMaxPlanDo As Double
    Public iMaxPlanVr As Double
    Public iMaxPlanZa As Double
    Public iMaxPlanZo As Double

#End Region

    ''' <summary>
    ''' Order matters here. Database maintenance runs first, then the combos are filled, then the
    ''' current week is selected and its dates read. The department handler is detached so that
    ''' selecting its first item does not load people before the week dates exist; ContentRendered
    ''' reattaches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        Dim sSQL As String = ""
        ' Maintenance calls on the shared database, run each time the window is created and before
        ' any registration is read.
        PMOnderhoud.SetDateFieldOnZeroHour(PMdb, "tblDagregistraties", "Datum")
        PMOnderhoud.SetDateFieldOnZeroHour(PMdb, "tblPersoneelEigenFuncties", "BeginDatum")
        PMOnderhoud.AanpassenDB_v10_tblDagregistraties(PMdb)
        PMOnderhoud.AanpassenDB_v10_DefaultAfdelingOpvoeren(PMdb)
        PMOnderhoud.AanpassenDB_v10_BNPExtraIndexes(PMdb)

        ' Replaces null values with 0 in seven columns of tblPersoneelEigen, one UPDATE per
        ' column, on every opening of the window.
        sSQL = " UPDATE tblPersoneelEigen SET Ma=0 WHERE Ma Is Null"
        PMdb.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Di=0 WHERE Di Is Null"
        PMdb.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Woe=0 WHERE Woe Is Null"
        PMdb.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Don=0 WHERE Don Is Null"
        PMdb.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Vrij=0 WHERE Vrij Is Null"
        PMdb.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Zat=0 WHERE Zat Is Null"
        PMdb.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Zo=0 WHERE Zo Is Null"
        PMdb.ExecSQL(sSQL)

        ' Called after the maintenance statements above and before any registration is queried.
        PMDTfiller.VulAlleEntiteitsVeldenInDagregistraties(PMdb)

        ' Starts from the logged-in person taken from App. Later, when no earlier selection
        ' exists, VulPersoneelLijst also falls back to App.PersoneelsID.
        cmbPersoneel.SelectedValue = App.PersoneelsID
        cmbPersoneel.Text = App.PersoneelsID
        priv_sPersoneelsID = App.PersoneelsID
        priv_iPersoonID = App.PersoonID
        priv_bAlleAfdelingen = App.IsAlleAfdelingen

        ' Reattached in frmUrenRegistratie_ContentRendered, which then calls the handler once by
        ' hand to perform the first load.
        RemoveHandler cmbAfdeling.SelectionChanged, AddressOf cmbAfdeling_SelectionChanged
        VulAfdelingLijst_en_Autorisatie(priv_iPersoonID)
        VulJaarLijst()
        VulWeekLijst()

        ' The first call fills the navigated week and year, which change later. The second fixes
        ' today's week and year for the past-week checks in the planning handlers.
        DateService.GetWeekNumber(Date.Now.Date, priv_iHuidigeWeek, priv_iJaar)
        DateService.GetWeekNumber(Date.Now.Date, priv_iWeekVandaagNu, priv_iJaarVandaagNu)
        ' Selects the current week by text. GetWeekDatums reads the selected item and falls back
        ' to this text when no item is selected.
        cmbWeek.Text = priv_iHuidigeWeek.ToString
        GetWeekDatums()

        ' Restores stored column orders for both lists, passing "ID" as the column name.
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeek, "ID")
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeekPlanning, "ID")
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal by doubling each quote, so O'X becomes
    ''' O''X; Nothing becomes an empty string. Every PersoneelsID and totals label placed in a
    ''' quoted literal in this class passes through it.
    ''' </summary>
    Private Shared Function SqlTekst(ByVal sWaarde As String) As String
        If sWaarde Is Nothing Then Return ""
        Return sWaarde.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs after the window is first drawn. It unlocks planning only when both the App flag and
    ''' the authorization check allow it, and opens the registration tab. It then reattaches the
    ''' department handler and calls it directly, which loads people and hours for the first time.
    ''' </summary>
    Private Sub frmUrenRegistratie_ContentRendered(sender As Object, e As EventArgs)
        If App.IsPlanning Then
            priv_bPlanningslicentie = AuthorizationService.Current.HeeftToegang(CType(11001, BRANODEX.Domain.AutorisatieObjectID))
            If priv_bPlanningslicentie = True Then
                tabPlanning.IsEnabled = True
                If App.IsToegangOverzichtenAllowed Then
                    btnPlanningOverzichten.Visibility = Windows.Visibility.Visible
                End If
                GetPlanUren_DataAdapter()
            End If
        End If
        ' Index 1 is the registration tab; index 0 is the tab for which
        ' tabCtrlMain_SelectionChanged shows the planning help button.
        tabCtrlMain.SelectedIndex = 1

        AddHandler cmbAfdeling.SelectionChanged, AddressOf cmbAfdeling_SelectionChanged
        cmbAfdeling_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub frmUrenRegistratie_Activated(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' A year change rebuilds the week list for that year and moves to week 1. After the first load
    ''' it also reloads the dates and people, and with a planning license the plan lines too.
    ''' </summary>
    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWeekLijst()
        cmbWeek.Text = "1"
        If priv_bEersteKeer = False Then
            GetWeekDatums()
            VulPersoneelLijst()
            If priv_bPlanningslicentie Then
                GetPlanUren_DataAdapter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Skipped during the constructor's first fill because priv_bEersteKeer is still True then.
    ''' </summary>
    Private Sub cmbWeek_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If priv_bEersteKeer = False Then
            GetWeekDatums()
            VulPersoneelLijst()
            If priv_bPlanningslicentie Then
                GetPlanUren_DataAdapter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps one week back. The week handler is detached meanwhile, so changing the week combo here
    ''' cannot start a second refresh; the refresh runs once at the end. From week 1 it moves to the
    ''' last week of the previous year, but only while that year stays within the five years back
    ''' offered by VulJaarLijst.
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)
        RemoveHandler cmbWeek.SelectionChanged, AddressOf cmbWeek_SelectionChanged

        ' Ophalen jaarwaarde combo
        Dim iJaarHuidig As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        ' Ophalen huidig jaar en weeknummer
        Dim iHuidigJaarTemp As Integer = 0
        Dim dToday As Date = Date.Now
        Dim iHuidigWeekCombo As Integer
        Dim iHuidigeWeekTemp As Integer = 0

        DateService.GetWeekNumber(dToday, iHuidigeWeekTemp, iHuidigJaarTemp)

        ' Ophalen huidig geselecteerd weeknummer (combo)
        iHuidigWeekCombo = CInt(cmbWeek.Text)
        ' Weeks are numbered from 1, so only week 1 needs the year change.
        If iHuidigWeekCombo <> 1 Then
            ' Lager stellen weeknummer van combo
            iHuidigWeekCombo = iHuidigWeekCombo - 1
            cmbWeek.Text = iHuidigWeekCombo
        Else
            ' Eerste week, lager stellen jaarwaarde
            iJaarHuidig = iJaarHuidig - 1

            ' Example: in current year Y, stepping back from week 1 of Y-5 gives Y-6, which fails
            ' this test. The combos keep week 1 of Y-5 and that same week is reloaded below.
            If iJaarHuidig >= iHuidigJaarTemp - 5 Then
                cmbJaar.Text = iJaarHuidig
                VulWeekLijst()
                ' The previous year's last week comes from priv_sLaatsteWeek, which VulWeekLijst
                ' has just set for the year now selected.
                cmbWeek.Text = Me.priv_sLaatsteWeek
            End If
        End If

        GetWeekDatums()
        VulPersoneelLijst()
        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If

        AddHandler cmbWeek.SelectionChanged, AddressOf cmbWeek_SelectionChanged
    End Sub

    ''' <summary>
    ''' Mirrors btnVorige_Click. It steps forward one week, and from the year's last week
    ''' (priv_sLaatsteWeek) into week 1 of the next year, allowed up to one year past the current
    ''' one, the top of the year list.
    ''' </summary>
    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)
        RemoveHandler cmbWeek.SelectionChanged, AddressOf cmbWeek_SelectionChanged

        ' Ophalen jaarwaarde combo
        Dim iJaarHuidig As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        ' Ophalen huidig jaar en weeknummer
        Dim iHuidigJaarTemp As Integer = 0
        Dim dToday As Date = Date.Now
        Dim iHuidigWeekCombo As Integer
        Dim iHuidigeWeekTemp As Integer = 0
        DateService.GetWeekNumber(dToday, iHuidigeWeekTemp, iHuidigJaarTemp)

        ' Ophalen huidig geselecteerd weeknummer (combo)
        iHuidigWeekCombo = CInt(cmbWeek.Text)
        ' CInt on priv_sLaatsteWeek works because VulWeekLijst replaces an empty value with "52".
        If iHuidigWeekCombo <> CInt(Me.priv_sLaatsteWeek) Then
            ' Hoger stellen weeknummer van combo
            iHuidigWeekCombo = iHuidigWeekCombo + 1
            cmbWeek.Text = iHuidigWeekCombo
        Else
            ' Laatste week, hoger stellen jaarwaarde
            iJaarHuidig = iJaarHuidig + 1
            ' Example: in current year Y, the last wrap allowed is into Y+1. From the last week of
            ' Y+1 the test fails, so the week stays and its data is reloaded.
            If iJaarHuidig <= (iHuidigJaarTemp + 1) Then
                cmbJaar.Text = iJaarHuidig
                VulWeekLijst()
                cmbWeek.Text = "1"
            End If
        End If

        GetWeekDatums()
        VulPersoneelLijst()
        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If
        AddHandler cmbWeek.SelectionChanged, AddressOf cmbWeek_SelectionChanged
    End Sub

    ''' <summary>
    ''' Shows the help button belonging to the selected tab; any other index leaves both buttons as
    ''' they are.
    ''' </summary>
    Private Sub tabCtrlMain_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If tabCtrlMain.SelectedIndex = 0 Then
            cmdHelpUren.Visibility = Windows.Visibility.Collapsed
            cmdHelpPlanning.Visibility = Windows.Visibility.Visible
        ElseIf tabCtrlMain.SelectedIndex = 1 Then
            cmdHelpUren.Visibility = Windows.Visibility.Visible
            cmdHelpPlanning.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    ''' <summary>
    ''' Acts only while chkAllUsers is enabled. VulAfdelingLijst_en_Autorisatie disables it for
    ''' users who are neither administrator nor department head, so for them a click changes
    ''' nothing. Checking returns the combo to the user's own id before the hours are reloaded.
    ''' </summary>
    Private Sub chkUser_Click(sender As Object, e As RoutedEventArgs)
        If chkAllUsers.IsEnabled Then
            If chkUser.IsChecked = True Then
                chkAllUsers.IsChecked = False
                cmbPersoneel.IsEnabled = True
                cmbPersoneel.SelectedValue = App.PersoneelsID
            End If
            VulWeekGegevens()
            ' Without the right to enter for others, the entry button is enabled only when the
            ' selected person is the user and the user may enter hours at all. The same rule is
            ' repeated in cmbPersoneel_SelectionChanged and in the list's double-click handler.
            If Not App.IsInvoerDerdenAllowed Then
                Try
                    If priv_sSelectedUser <> priv_sPersoneelsID Then
                        btnDagregistraties.IsEnabled = False
                    Else
                        If App.IsInvoerAllowed Then
                            btnDagregistraties.IsEnabled = True
                        Else
                            btnDagregistraties.IsEnabled = False
                        End If
                    End If
                Catch ex As Exception
                    ' niets
                End Try
            End If
            If priv_bPlanningslicentie Then
                GetPlanUren_DataAdapter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching to all users disables the person combo. VulWeekGegevens then adds no person
    ''' condition, because chkUser is off.
    ''' </summary>
    Private Sub chkAllUsers_Click(sender As Object, e As RoutedEventArgs)
        If chkAllUsers.IsChecked = True Then
            chkUser.IsChecked = False
            cmbPersoneel.IsEnabled = False
        End If
        VulWeekGegevens()
        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the hours for the newly chosen person and reapplies the entry-button rule of
    ''' chkUser_Click.
    ''' </summary>
    Private Sub cmbPersoneel_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWeekGegevens()
        If Not App.IsInvoerDerdenAllowed Then
            If priv_sSelectedUser <> priv_sPersoneelsID Then
                btnDagregistraties.IsEnabled = False
            Else
                If App.IsInvoerAllowed Then
                    btnDagregistraties.IsEnabled = True
                Else
                    btnDagregistraties.IsEnabled = False
                End If
            End If
        End If

        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If
    End Sub

    ''' <summary>
    ''' A type change requeries the week and the plan lines, because the planning side applies the
    ''' type filters in SQL.
    ''' </summary>
    Private Sub chkAlleUren_Click(sender As Object, e As RoutedEventArgs)
        VulWeekGegevens()
        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If
    End Sub

    ''' <summary>
    ''' This checkbox only reapplies the RowFilter on the loaded week table through
    ''' VulRegistratieLijst, without a new registration query.
    ''' </summary>
    Private Sub chkAlles_Click(sender As Object, e As RoutedEventArgs)
        VulRegistratieLijst()
        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If
    End Sub

    ''' <summary>
    ''' Sets both combos by text to today's year and week, then reloads dates, people and plan
    ''' lines.
    ''' </summary>
    Private Sub cmdTerugNaarHuidigeWeek_Click(sender As Object, e As RoutedEventArgs)
        Dim iJaar As Integer = 0
        Dim iWeek As Integer = 0
        DateService.GetWeekNumber(Date.Now, iWeek, iJaar)
        cmbJaar.Text = iJaar.ToString
        cmbWeek.Text = iWeek.ToString
        GetWeekDatums()
        VulPersoneelLijst()
        If priv_bPlanningslicentie Then
            GetPlanUren_DataAdapter()
        End If
    End Sub

    ''' <summary>
    ''' Loads the departments and sets the authorization text and button access. Administrators
    ''' (App.IsAlleAfdelingen) get every department; others get the departments whose Afdelingshoofd
    ''' is their PersoonID. A non-administrator with none found counts as an ordinary user, and
    ''' person selection is locked to themselves.
    ''' </summary>
    Private Sub VulAfdelingLijst_en_Autorisatie(iPersoonID As Integer)
        Dim sSQLafd As String
        Dim sAutorisatie As String = ""
        txtAutorisatie.Text = ""
        Try
            If priv_bAlleAfdelingen Then
                sSQLafd = " SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen ORDER BY Naam"
                sAutorisatie = "beheerder; u ziet alle registraties van alle afdelingen"
            Else
                sSQLafd = "SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen WHERE Afdelingshoofd=" & iPersoonID & " ORDER BY Naam"
                sAutorisatie = "afdelingshoofd/gebruiker; u ziet alle registraties van uw afdeling(en) en van uzelf"
            End If
            PMdtAfdelingen = New DataTable
            PMdb.GetData(sSQLafd, PMdtAfdelingen)

            ' An administrator with an empty department table still counts as department head
            ' here.
            If PMdtAfdelingen.Rows.Count = 0 AndAlso priv_bAlleAfdelingen = False Then
                priv_bAfdelingshoofd = False
                sAutorisatie = "gebruiker; u ziet alle registraties van uzelf"
            Else
                priv_bAfdelingshoofd = True
            End If

            ' The " Alle" row with AfdelingID 0 stands for no single department. Its leading space
            ' sorts it before department names under the Naam sort, so SelectedIndex 0 normally
            ' selects it.
            Dim dtaRow As DataRow = Me.PMdtAfdelingen.NewRow
            dtaRow.Item("Naam") = " Alle"
            dtaRow.Item("AfdelingID") = 0
            PMdtAfdelingen.Rows.Add(dtaRow)
            PMdtAfdelingen.DefaultView.Sort = "Naam"
            cmbAfdeling.DataContext = PMdtAfdelingen.DefaultView
            cmbAfdeling.SelectedValuePath = PMdtAfdelingen.Columns("AfdelingID").ToString
            cmbAfdeling.SelectedIndex = 0

            'De combo met afdelingen en het bijbehorende label worden verborgen als er maar 1 item is.

            If PMdtAfdelingen.Rows.Count < 2 Then
                lblAfdeling.Visibility = Windows.Visibility.Hidden
                cmbAfdeling.Visibility = Windows.Visibility.Hidden
            Else
                lblAfdeling.Visibility = Windows.Visibility.Visible
                cmbAfdeling.Visibility = Windows.Visibility.Visible
            End If

            ' Ordinary users see only their own hours: the checkbox label names them, and
            ' switching to all users or to another person is disabled.
            If priv_bAfdelingshoofd = False Then
                chkUser.Content = "uren van " & App.PersoneelsID
                chkAllUsers.IsEnabled = False
                cmbPersoneel.IsEnabled = False
            End If

            If Not App.IsInvoerAllowed Then
                btnDagregistraties.IsEnabled = False
            End If

            If Not App.IsBeheerAccorderingenAllowed Then
                btnDagAccorderingen.IsEnabled = False
                btnHerberekenen.IsEnabled = False
            End If

            txtAutorisatie.Text = "U bent geautoriseerd als " & sAutorisatie

        Catch ex As Exception
        End Try
        ' These overview and billing restrictions sit outside the Try, so they apply even when the
        ' department query fails.
        If Not App.IsToegangOverzichtenAllowed Then
            btnProductieOverzichten.IsEnabled = False
            btnPlanningOverzichten.IsEnabled = False
            btnProductiviteitsOverzicht.IsEnabled = False
        End If
        If Not App.IsToegangFacturatieAllowed Then
            btnAfspraakControle.IsEnabled = False
        End If
    End Sub


    ''' <summary>
    ''' Runs for each department change and once from ContentRendered. It rebuilds the person list
    ''' for the department, then reapplies the own-hours settings through chkUser_Click.
    ''' </summary>
    Private Sub cmbAfdeling_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        VulPersoneelLijst()
        chkUser_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds the person list for the displayed week by merging up to three sources, deduplicated
    ''' on PersoneelsId through a Hashtable. The sources are: people with registrations in the week
    ''' under the department condition; people whose registrations carry no department
    ''' (administrators with " Alle" only); and people whose function records overlap the week in
    ''' the same departments. It then rebinds cmbPersoneel and calls VulWeekGegevens.
    ''' </summary>
    Private Sub VulPersoneelLijst()
        Dim sSQL As String
        Dim sDatumVanaf As String
        Dim sDatumTot As String

        Try
            ' Captured before rebinding. When nothing is selected the exception is swallowed and
            ' the earlier value stays.
            priv_sSelectedUser = cmbPersoneel.SelectedValue.ToString
        Catch ex As Exception
            'niets
        End Try
        sDatumVanaf = PMfuncties.sGetQueryDatumString(priv_dBeginDatumWeek)
        sDatumTot = PMfuncties.sGetQueryDatumString(priv_dEindDatumWeek)
        Dim iAfdelingID As Long = 0
        Try
            ' A failure reading the selected department counts as 0, the " Alle" case.
            iAfdelingID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID")
        Catch ex As Exception
            iAfdelingID = 0
        End Try
        ' A person qualifies with a registration dated within the week who was not out of service
        ' before the week's begin date; DatumUitDienst must be null or later than that date.
        sSQL = " SELECT CONVERT(VARCHAR, PersoneelsId) AS PersoneelsId, NaamPersoneel " &
               "FROM (tblPersoneelEigen INNER JOIN tblDagregistraties ON tblPersoneelEigen.PersoonID=tblDagregistraties.PersoonID) " &
               "WHERE (tblDagregistraties.Datum BETWEEN '" & sDatumVanaf & "' AND '" & sDatumTot & "') " &
               "AND (DatumUitDienst Is Null OR (DatumUitDienst>'" & sDatumVanaf & "')) " &
               "AND PersoneelsID Is Not Null"

        Dim sAlleAfdelingen As String = ""

        ' With one department chosen, only its registrations count. With " Alle" and real
        ' departments, registrations in the listed departments count, and elsewhere only the
        ' user's own. With only the " Alle" row, no department condition is added.
        If iAfdelingID <> 0 Then
            sAlleAfdelingen = sAlleAfdelingen & " AND (AfdelingID = " & iAfdelingID & ")"
        Else
            If PMdtAfdelingen.Rows.Count > 1 Then
                sAlleAfdelingen = sAlleAfdelingen & " AND ((tblDagregistraties.AfdelingID In ("
                For Each dtar As DataRow In PMdtAfdelingen.Rows
                    If CInt(dtar.Item("AfdelingID")) <> 0 Then
                        sAlleAfdelingen = sAlleAfdelingen & CInt(dtar.Item("AfdelingID")) & ","
                    End If
                Next
                sAlleAfdelingen = sAlleAfdelingen & "))"
                ' The loop leaves a trailing comma, "In (3,7,))", which this turns into "In
                ' (3,7))".
                sAlleAfdelingen = sAlleAfdelingen.Replace(",))", "))")
                sAlleAfdelingen = sAlleAfdelingen & " OR (tblDagregistraties.AfdelingID Not In ("
                For Each dtar As DataRow In PMdtAfdelingen.Rows
                    If CInt(dtar.Item("AfdelingID")) <> 0 Then
                        sAlleAfdelingen = sAlleAfdelingen & CInt(dtar.Item("AfdelingID")) & ","
                    End If
                Next
                sAlleAfdelingen = sAlleAfdelingen & "))"
                sAlleAfdelingen = sAlleAfdelingen.Replace(",))", "))")
                ' Traced for departments 3 and 7 and user u, the condition reads " AND
                ' ((tblDagregistraties.AfdelingID In (3,7)) OR (tblDagregistraties.AfdelingID Not
                ' In (3,7)) AND (PersoneelsId='u'))". Because AND binds tighter than OR, the
                ' own-id test restricts only the Not In part.
                sAlleAfdelingen = sAlleAfdelingen & " AND (PersoneelsId='" & SqlTekst(App.PersoneelsID) & "')"
                sAlleAfdelingen = sAlleAfdelingen & ")"
            End If
        End If

        Dim sGroupBy As String = " GROUP BY PersoneelsID, NaamPersoneel"
        Dim sOrderBy As String = " ORDER BY PersoneelsID"

        sSQL = sSQL & sAlleAfdelingen & sGroupBy & sOrderBy

        Try
            PMdtPersoneel = New DataTable
            PMdb.GetData(sSQL, PMdtPersoneel)

            ' Keys are PersoneelsId strings. Add throws on a duplicate key and that is caught, so
            ' the first row for an id is kept.
            Dim dict = New Hashtable

            For Each dtarow As DataRow In PMdtPersoneel.Rows
                Dim sPersID As String = dtarow("PersoneelsId").ToString
                Try
                    dict.Add(sPersID, dtarow)
                Catch exDict As Exception
                    'niets
                End Try
            Next

            Dim dtAlleUrenEigenPersonen As DataTable = Nothing
            ' Extra source only for administrators viewing all departments: people with
            ' registrations in the week whose AfdelingID is null or 0. In SQL a null AfdelingID
            ' satisfies neither In nor Not In, so the first query misses those rows when the
            ' department condition is present.
            If priv_bAlleAfdelingen Then
                If iAfdelingID = 0 Then
                    sSQL = " SELECT CONVERT(VARCHAR, PersoneelsId) AS PersoneelsId, NaamPersoneel " &
                           "FROM (tblPersoneelEigen INNER JOIN tblDagregistraties ON tblPersoneelEigen.PersoonID=tblDagregistraties.PersoonID) " &
                           "WHERE (tblDagregistraties.Datum BETWEEN '" & sDatumVanaf & "' AND '" & sDatumTot & "') " &
                           "AND (AfdelingID Is NULL OR AfdelingID=0) AND PersoneelsID Is Not Null"
                    dtAlleUrenEigenPersonen = New DataTable
                    sSQL = sSQL & sGroupBy & sOrderBy
                    PMdb.GetData(sSQL, dtAlleUrenEigenPersonen)
                    For Each dtarow As DataRow In dtAlleUrenEigenPersonen.Rows
                        Dim sPersID As String = dtarow("PersoneelsId").ToString
                        If Not dict.ContainsKey(sPersID) Then
                            Try
                                dict.Add(sPersID, dtarow)
                            Catch exDict As Exception
                                'niets
                            End Try
                            Dim dtaNieuweRij As DataRow = PMdtPersoneel.NewRow
                            dtaNieuweRij("PersoneelsId") = dtarow("PersoneelsId")
                            dtaNieuweRij("NaamPersoneel") = dtarow("NaamPersoneel")
                            PMdtPersoneel.Rows.Add(dtaNieuweRij)
                        End If
                    Next
                    ' Marks the appended rows Unchanged, so the table carries no pending changes.
                    PMdtPersoneel.AcceptChanges()
                End If
            End If

            sSQL = " SELECT CONVERT(VARCHAR, PersoneelsID) AS PersoneelsId, NaamPersoneel " &
                   "FROM tblPersoneelEigen INNER JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID"

            ' Reuses the department condition for function records by swapping the table name. It
            ' then requires the function period to overlap the week: it starts on or before the
            ' week's end and ends after the week's begin date, or has no end.
            sAlleAfdelingen = sAlleAfdelingen.Replace("tblDagregistraties", "tblPersoneelEigenFuncties")
            sAlleAfdelingen = sAlleAfdelingen & " AND ((tblPersoneelEigenFuncties.BeginDatum<='" & sDatumTot & "') " &
                                                "AND ((tblPersoneelEigenFuncties.EindDatum >'" & sDatumVanaf & "') " &
                                                "OR tblPersoneelEigenFuncties.EindDatum Is Null))"

            Dim dtIngevuldePersonen As New DataTable
            sSQL = sSQL & sAlleAfdelingen & sGroupBy & sOrderBy
            PMdb.GetData(sSQL, dtIngevuldePersonen)

            For Each dtarow As DataRow In dtIngevuldePersonen.Rows
                Dim sPersID As String = dtarow("PersoneelsId").ToString
                If Not dict.ContainsKey(sPersID) Then
                    Try
                        dict.Add(sPersID, dtarow)
                    Catch exDict As Exception
                        'niets
                    End Try
                    Dim dtaNieuweRij As DataRow = PMdtPersoneel.NewRow
                    dtaNieuweRij("PersoneelsId") = dtarow("PersoneelsId")
                    dtaNieuweRij("NaamPersoneel") = dtarow("NaamPersoneel")
                    PMdtPersoneel.Rows.Add(dtaNieuweRij)
                End If
            Next
            PMdtPersoneel.AcceptChanges()

            ' Makes sure the user can select themselves under " Alle", even without registrations
            ' or functions in the week; the name is looked up by PersoonID. With a single
            ' department chosen the user is not added.
            Dim bPersoonID As Boolean = False
            For Each dtaRowCheck As DataRow In PMdtPersoneel.Rows
                If dtaRowCheck.Item("PersoneelsId").ToString = priv_sPersoneelsID Then
                    bPersoonID = True
                End If
            Next

            If bPersoonID = False AndAlso iAfdelingID = 0 Then
                Dim dtaRow As DataRow = PMdtPersoneel.NewRow
                dtaRow("PersoneelsId") = priv_sPersoneelsID
                dtaRow("NaamPersoneel") = PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & priv_iPersoonID & "").ToString
                PMdtPersoneel.Rows.Add(dtaRow)
            End If

            PMdtPersoneel.DefaultView.Sort = "PersoneelsId"
            ' Detached so binding the new view does not fire VulWeekGegevens for intermediate
            ' selections. It is reattached only when the list has rows, and the explicit
            ' VulWeekGegevens call at the end loads the hours.
            RemoveHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged

            cmbPersoneel.DataContext = PMdtPersoneel.DefaultView
            cmbPersoneel.SelectedValuePath = PMdtPersoneel.Columns("PersoneelsId").ToString

            ' An empty list hides the person controls, the week calendar, the type filters and the
            ' entry button.
            If PMdtPersoneel.Rows.Count = 0 Then
                txtToon.Visibility = Windows.Visibility.Hidden
                chkUser.Visibility = Windows.Visibility.Hidden
                cmbPersoneel.Visibility = Windows.Visibility.Hidden
                chkAllUsers.Visibility = Windows.Visibility.Hidden
                grdWeekVullingMedewerker.Visibility = Windows.Visibility.Hidden
                lblTypen.Visibility = Windows.Visibility.Hidden
                stackRegistratieTypen.Visibility = Windows.Visibility.Hidden
                btnDagregistraties.Visibility = Windows.Visibility.Hidden
            Else
                txtToon.Visibility = Windows.Visibility.Visible
                chkUser.Visibility = Windows.Visibility.Visible
                cmbPersoneel.Visibility = Windows.Visibility.Visible
                AddHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged

                ' Reselects the person captured at the start, or the user when nothing was
                ' selected. This runs after the handler is reattached.
                If priv_sSelectedUser <> "" Then
                    cmbPersoneel.SelectedValue = priv_sSelectedUser
                Else
                    cmbPersoneel.SelectedValue = App.PersoneelsID
                End If

                chkAllUsers.Visibility = Windows.Visibility.Visible
                grdWeekVullingMedewerker.Visibility = Windows.Visibility.Visible
                lblTypen.Visibility = Windows.Visibility.Visible
                stackRegistratieTypen.Visibility = Windows.Visibility.Visible
                btnDagregistraties.Visibility = Windows.Visibility.Visible
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van personeelsgegevens." &
                  Environment.NewLine &
                  Environment.NewLine & ".NET foutmelding: " & ex.Message,
                  ex.Message, Me)
        End Try

        ' Runs whether or not the person query succeeded.
        VulWeekGegevens()
    End Sub

    ''' <summary>
    ''' Offers seven years, from five before the current year to one after. These are the same
    ''' bounds the navigation buttons enforce. Item contents are Integers, and the current year is
    ''' selected by its text.
    ''' </summary>
    Private Sub VulJaarLijst()
        Dim iHuidigJaar As Integer = 0
        Dim iHuidigeWeek As Integer = 0
        DateService.GetWeekNumber(Date.Now, iHuidigeWeek, iHuidigJaar)
        Dim iJaarStart As Integer = iHuidigJaar - 5
        Dim iJaarEind As Integer = iHuidigJaar + 1

        For i As Integer = iJaarStart To iJaarEind
            Dim Item As New ComboBoxItem
            Item.Content = i
            cmbJaar.Items.Add(Item)
        Next
        cmbJaar.Text = iHuidigJaar.ToString

    End Sub

    ''' <summary>
    ''' Rebuilds the week combo for the selected year, from week 1 up to the highest week in
    ''' DatumTabel13 for that year, kept in priv_sLaatsteWeek. A year without rows makes Max return
    ''' null, whose text is empty, and 52 is used instead.
    ''' </summary>
    Private Sub VulWeekLijst()
        Dim iJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        Dim iLaatsteWeek As Integer
        Dim iCounter As Integer

        Try
            Dim sSQL As String = "SELECT Max(Week) AS MaxWeek FROM DatumTabel13 " &
                                 "WHERE Jaar=" & iJaar & ""
            Dim objReader As OdbcDataReader = PMdb2.GetReader(sSQL)
            Do While objReader.Read()
                priv_sLaatsteWeek = objReader.Item("MaxWeek").ToString
            Loop
            objReader.Close()
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van weeklijst." &
                  Environment.NewLine &
                  Environment.NewLine & ".NET foutmelding: " & ex.Message,
                  ex.Message, Me)
        End Try

        If priv_sLaatsteWeek = "" Then
            priv_sLaatsteWeek = "52"
        End If
        cmbWeek.Items.Clear()
        iLaatsteWeek = CInt(priv_sLaatsteWeek)
        For iCounter = 1 To iLaatsteWeek
            Dim ItemWeek As New ComboBoxItem
            ItemWeek.Content = iCounter
            cmbWeek.Items.Add(ItemWeek)
        Next

    End Sub

    ''' <summary>
    ''' Reads the selected year and week into priv_iJaar and priv_iHuidigeWeek, then the week's
    ''' begin and end dates from DatumTabel13, and shows them as the period text. Success clears
    ''' priv_bEersteKeer. It must run before VulPersoneelLijst and VulWeekGegevens, which query by
    ''' these dates.
    ''' </summary>
    Private Sub GetWeekDatums()
        Dim ItemJaar As ComboBoxItem = CType(cmbJaar.SelectedItem, ComboBoxItem)
        priv_iJaar = CInt(ItemJaar.Content.ToString)
        Dim ItemWeek As ComboBoxItem = CType(cmbWeek.SelectedItem, ComboBoxItem)
        Try
            priv_iHuidigeWeek = CInt(ItemWeek.Content.ToString)
        Catch ex As Exception
            ' Fallback for when no week item is selected.
            priv_iHuidigeWeek = CInt(cmbWeek.Text)
        End Try

        Dim sSQL As String
        Dim sTotSelectie As String

        Try
            sSQL = " SELECT Van, TM FROM DatumTabel13 WHERE Jaar=" & priv_iJaar & " AND Week=" & priv_iHuidigeWeek & ""
            Dim objReader As OdbcDataReader = PMdb2.GetReader(sSQL)
            Dim sMaandEersteWeekdag As String
            Dim sMaandLaasteWeekdag As String
            Do While objReader.Read()
                ' The column text is assigned to a Date through implicit conversion. When no row
                ' exists for the year and week, the dates from the previous week stay.
                priv_dBeginDatumWeek = objReader.Item("Van").ToString
                priv_dEindDatumWeek = objReader.Item("TM").ToString
            Loop
            objReader.Close()
            sMaandEersteWeekdag = priv_dBeginDatumWeek.ToString("d MMMM yyyy")
            sMaandLaasteWeekdag = priv_dEindDatumWeek.ToString("d MMMM yyyy")
            sTotSelectie = "Van ma " & sMaandEersteWeekdag & " tot zo " & sMaandLaasteWeekdag
            txtPeriode.Text = sTotSelectie
            priv_bEersteKeer = False
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van weekdatums." &
                  Environment.NewLine &
                  Environment.NewLine & ".NET foutmelding: " & ex.Message,
                  ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the registrations of the displayed week into PMdtUren with a condition built here. It
    ''' then fills the list and totals, or clears them when nothing is found, and finally colors the
    ''' weekday calendar. The wait cursor is reset after the Try, so errors do not leave it on.
    ''' </summary>
    Public Sub VulWeekGegevens()
        lvwUrenPerWeek.DataContext = Nothing
        lvwTotaalUren.DataContext = Nothing
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try
            Dim sPersoneelsID As String = ""
            Dim sWhere As String = ""

            If chkUser.IsChecked = True Then
                ' With nothing selected, this throws a NullReferenceException. That exception is
                ' caught below without a message, leaving the lists cleared.
                sPersoneelsID = cmbPersoneel.SelectedValue.ToString
                sWhere = sWhere & "AND (PersoneelsID='" & SqlTekst(sPersoneelsID) & "')"
            End If
            Dim iAfdelingID As Long = 0
            Try
                iAfdelingID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID")
            Catch ex As Exception
                iAfdelingID = 0
            End Try

            ' Same shape as in VulPersoneelLijst, but registrations without a department join the
            ' "other" side, and administrators skip the own-id test. For departments 3 and 7 and
            ' non-administrator u it reads " AND ((tblDagregistraties.AfdelingID In (3,7)) OR
            ' ((tblDagregistraties.AfdelingID Not In (3,7)) OR tblDagregistraties.AfdelingID Is
            ' Null) AND (PersoneelsID='u'))".
            If iAfdelingID <> 0 Then
                sWhere = sWhere & " AND (tblDagregistraties.AfdelingID = " & iAfdelingID & ")"
            Else
                If PMdtAfdelingen.Rows.Count > 1 Then
                    sWhere = sWhere & " AND ((tblDagregistraties.AfdelingID In ("
                    For Each dtar As DataRow In PMdtAfdelingen.Rows
                        If CInt(dtar.Item("AfdelingID")) <> 0 Then
                            sWhere = sWhere & CInt(dtar.Item("AfdelingID")) & ","
                        End If
                    Next
                    sWhere = sWhere & "))"
                    sWhere = sWhere.Replace(",))", "))")
                    sWhere = sWhere & " OR ((tblDagregistraties.AfdelingID Not In ("
                    For Each dtar As DataRow In PMdtAfdelingen.Rows
                        If CInt(dtar.Item("AfdelingID")) <> 0 Then
                            sWhere = sWhere & CInt(dtar.Item("AfdelingID")) & ","
                        End If
                    Next
                    sWhere = sWhere & "))"
                    sWhere = sWhere.Replace(",))", "))")
                    sWhere = sWhere & " OR tblDagregistraties.AfdelingID Is Null)"
                    If App.IsAlleAfdelingen = True Then
                    Else
                        sWhere = sWhere & " AND (PersoneelsID='" & SqlTekst(App.PersoneelsID) & "')"
                    End If
                    sWhere = sWhere & ")"
                Else
                    ' With no real department, a non-administrator is limited to their own
                    ' registrations; an administrator gets no condition.
                    If App.IsAlleAfdelingen = True Then
                    Else
                        sWhere = sWhere & " AND (PersoneelsID='" & SqlTekst(App.PersoneelsID) & "')"
                    End If
                End If
            End If

            Me.PMdtUren = New System.Data.DataTable

            ' The two calls differ only in the flag taken from chkToonToelichtingen, so toggling
            ' that checkbox needs this new query rather than a view filter.
            If chkToonToelichtingen.IsChecked = False Then
                PMdtUren = PMDTfiller.dtGetWeekoverzicht(PMdb, priv_dBeginDatumWeek, priv_dEindDatumWeek, priv_iJaar, priv_iHuidigeWeek, sWhere, False, False)
            Else
                PMdtUren = PMDTfiller.dtGetWeekoverzicht(PMdb, priv_dBeginDatumWeek, priv_dEindDatumWeek, priv_iJaar, priv_iHuidigeWeek, sWhere, True, False)
            End If

            ' Order matters. VulWeekTotalen reads PMdtUren and fills
            ' PMdtTotaalGewerkteUrenDezeWeek, which VulUrenKalendertjeMedewerker reads afterwards.
            If PMdtUren.Rows.Count > 0 Then

                VulRegistratieLijst()
                VulWeekTotalen()

            Else
                'Geen urenregels op deze datum voor geselecteerde gebruiker.
                lvwTotaalUren.DataContext = Nothing
                lvwTotaalAlleUren.DataContext = Nothing
                PMdtUren = Nothing
                PMdtTotaalGewerkteUrenDezeWeek = Nothing
                txtProductieWeekInfo.Text = "Geen registraties in week " & priv_iHuidigeWeek & " van " & priv_iJaar
            End If
            ' Receives an empty id when chkUser is off.
            VulUrenKalendertjeMedewerker(sPersoneelsID)

        Catch exNull As NullReferenceException

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het genereren van de weeklijst." &
                  Environment.NewLine &
                  Environment.NewLine & ".NET foutmelding: " & ex.Message,
                  ex.Message, Me)
        End Try
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Applies the type filter to the loaded PMdtUren through its DefaultView, without a query.
    ''' Checkboxes are tested in a fixed order and the first checked one wins; none checked shows
    ''' hour and article rows together. For chkIndirecteUren the expression becomes "(UrenJN=TRUE
    ''' AND Zoekcode='-')" once the leading "AND " is cut, since a RowFilter cannot start with it.
    ''' </summary>
    Private Sub VulRegistratieLijst()
        If PMdtUren IsNot Nothing Then
            Try
                Dim sWhere As String = ""

                If chkDirecteUren.IsChecked = True Then
                    sWhere = sWhere & "AND (UrenJN=TRUE AND Zoekcode<>'-')"
                    priv_strProductieTekstInfo = "Urenregistraties directe uren"
                ElseIf chkIndirecteUren.IsChecked = True Then
                    sWhere = sWhere & "AND (UrenJN=TRUE AND Zoekcode='-')"
                    priv_strProductieTekstInfo = "Urenregistraties indirecte uren"
                ElseIf chkAlleUren.IsChecked = True Then
                    sWhere = sWhere & "AND (UrenJN=TRUE)"
                    priv_strProductieTekstInfo = "Urenregistraties alle uren"
                ElseIf chkStuks.IsChecked = True Then
                    sWhere = sWhere & "AND (UrenJN=FALSE)"
                    priv_strProductieTekstInfo = "Artikelregistraties"
                Else
                    priv_strProductieTekstInfo = "Uren- én artikelregistraties"
                End If

                If sWhere <> "" Then
                    If sWhere.Substring(0, 4) = "AND " Then
                        sWhere = sWhere.Substring(4)
                    End If
                End If

                PMdtUren.DefaultView.RowFilter = sWhere
                PMdtUren.DefaultView.Sort = "Zoekcode"

                lvwUrenPerWeek.DataContext = PMdtUren.DefaultView
                ' The week and year are appended to the description used by the info text and the
                ' report.
                priv_strProductieTekstInfo = priv_strProductieTekstInfo & " in week " & priv_iHuidigeWeek & " van " & priv_iJaar

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                PMmisc.msgBoxError("Fout bij het filteren van de weeklijst." &
                      Environment.NewLine &
                      Environment.NewLine & ".NET foutmelding: " & ex.Message,
                      ex.Message, Me)
                Exit Sub
            End Try
            txtProductieWeekInfo.Text = priv_strProductieTekstInfo

        End If
    End Sub

    ''' <summary>
    ''' Derives two totals tables from PMdtUren: one split by direct and indirect hours, and one
    ''' over all hours. The second is kept for the weekday calendar.
    ''' </summary>
    Private Sub VulWeekTotalen()
        Try
            lvwTotaalUren.DataContext = PMDTfiller.dtLINQGetWeekTotalenUrenDirectIndirect(PMdtUren)
            Dim dt As New DataTable
            dt = PMDTfiller.dtLINQGetWeekTotalenUrenAlles(PMdtUren)
            lvwTotaalAlleUren.DataContext = dt
            PMdtTotaalGewerkteUrenDezeWeek = dt

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het genereren van de totalenlijst." &
                  Environment.NewLine &
                  Environment.NewLine & ".NET foutmelding: " & ex.Message,
                  ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Colors five weekday rectangles from contract hours against entered hours, and puts both
    ''' figures in the rectangles' and labels' tooltips. Tooltips are cleared first, so a failure
    ''' below leaves no stale text. sPersoonID is a PersoneelsID; its login name is looked up only
    ''' to recognise the "Admin" account.
    ''' </summary>
    Private Sub VulUrenKalendertjeMedewerker(sPersoonID As String)
        ' daarmee wordt bedoeld: de werkweek Ma, Di, Wo, Do, Vr, uren en ingevoerde uren in een kalender.

        Dim sPersoneelsID As String = ""

        If sPersoonID <> "" Then
            sPersoneelsID = PMdb.GetValue("Inlognaam", "tblPersoneelEigen", "PersoneelsID ='" & SqlTekst(sPersoonID) & "'").ToString
        End If

        Dim tooltipMa As String = ""
        Dim tooltipDi As String = ""
        Dim tooltipWo As String = ""
        Dim tooltipDo As String = ""
        Dim tooltipVr As String = ""

        Dim iContractUrenMa As Decimal = 0
        Dim iContractUrenDi As Decimal = 0
        Dim iContractUrenWo As Decimal = 0
        Dim iContractUrenDo As Decimal = 0
        Dim iContractUrenVr As Decimal = 0

        Dim iIngevuldeUrenMa As Decimal = 0
        Dim iIngevuldeUrenDi As Decimal = 0
        Dim iIngevuldeUrenWo As Decimal = 0
        Dim iIngevuldeUrenDo As Decimal = 0
        Dim iIngevuldeUrenVr As Decimal = 0

        recMa.ToolTip = tooltipMa
        recDi.ToolTip = tooltipDi
        recWo.ToolTip = tooltipWo
        recDo.ToolTip = tooltipDo
        recVr.ToolTip = tooltipVr

        lblMa.ToolTip = tooltipMa
        lblDi.ToolTip = tooltipDi
        lblWo.ToolTip = tooltipWo
        lblDo.ToolTip = tooltipDo
        lblVr.ToolTip = tooltipVr

        ' Op "Admin" heb je geen werkweek ingevuld. Dus.
        If sPersoneelsID = "Admin" OrElse chkAllUsers.IsChecked Then
            PMBrushVuller.BepaalRectangleKleur(recMa, 0, 0)
            PMBrushVuller.BepaalRectangleKleur(recDi, 0, 0)
            PMBrushVuller.BepaalRectangleKleur(recWo, 0, 0)
            PMBrushVuller.BepaalRectangleKleur(recDo, 0, 0)
            PMBrushVuller.BepaalRectangleKleur(recVr, 0, 0)
        Else

            ' Any failure in this block leaves all contract hours at 0 and no contract line in the
            ' tooltips.
            Try
                ' Contract hours depend on week parity: an odd week reads columns ending in
                ' "Oneven", an even week columns ending in "Even". For example, week 7 with index
                ' 0 sums "MaOneven" as "Ma", and week 8 with index 2 sums "WoEven" as "Wo". Each
                ' day is queried with its own date, because function records can start or end
                ' within the week.
                Dim dBeginDatumWeek As Date = PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & priv_iJaar & " AND Week=" & priv_iHuidigeWeek & "")
                Dim sVan As String = ""
                Dim sDag As String = ""
                Dim sDagType As String = ""
                If priv_iHuidigeWeek Mod 2 <> 0 Then 'Week is oneven
                    sDagType = "Oneven"
                Else
                    sDagType = "Even"
                End If

                ' Eerst de vaste contracturen ophalen.
                For index = 0 To 4
                    If index = 0 Then sDag = "Ma"
                    If index = 1 Then sDag = "Di"
                    If index = 2 Then sDag = "Wo"
                    If index = 3 Then sDag = "Do"
                    If index = 4 Then sDag = "Vr"
                    sVan = PMfuncties.sGetQueryDatumString(dBeginDatumWeek.AddDays(index))

                    ' Alleen de actuele personeelsgegevens ophalen.
                    Dim sSQLQueryUrenContract As String = " SELECT tblPersoneelEigen.persoonID, tblPersoneelEigen.personeelsID, SUM(" & sDag & sDagType & ") AS " & sDag &
                                                          " FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID" &
                                                          " WHERE ('" & sVan & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sVan & "' AND EindDatum Is Null)" &
                                                          " GROUP BY tblPersoneelEigen.persoonID, tblPersoneelEigen.personeelsID" &
                                                          " HAVING tblPersoneelEigen.personeelsID='" & SqlTekst(sPersoonID) & "'"

                    Dim dtContractUren As New DataTable
                    PMdb.GetData(sSQLQueryUrenContract, dtContractUren)
                    For Each dtaRow As DataRow In dtContractUren.Rows
                        If index = 0 Then iContractUrenMa = dtaRow.Item(sDag & "")
                        If index = 1 Then iContractUrenDi = dtaRow.Item(sDag & "")
                        If index = 2 Then iContractUrenWo = dtaRow.Item(sDag & "")
                        If index = 3 Then iContractUrenDo = dtaRow.Item(sDag & "")
                        If index = 4 Then iContractUrenVr = dtaRow.Item(sDag & "")
                    Next

                Next

                tooltipMa = "- contracturen: " & iContractUrenMa.ToString("0.00")
                tooltipDi = "- contracturen: " & iContractUrenDi.ToString("0.00")
                tooltipWo = "- contracturen: " & iContractUrenWo.ToString("0.00")
                tooltipDo = "- contracturen: " & iContractUrenDo.ToString("0.00")
                tooltipVr = "- contracturen: " & iContractUrenVr.ToString("0.00")
            Catch ex As Exception
                ' do nothing
            End Try

            ' De ingevulde uren ophalen.
            Try
                ' Each totals row adds one line to every tooltip, but the numeric values come from
                ' the last row read. When the week has no registrations the table is Nothing, the
                ' loop throws, and the catch adds "0,00" lines instead.
                For Each datarow As DataRow In Me.PMdtTotaalGewerkteUrenDezeWeek.Rows
                    iIngevuldeUrenMa = datarow.Item("MaAantal")
                    iIngevuldeUrenDi = datarow.Item("DiAantal")
                    iIngevuldeUrenWo = datarow.Item("WoAantal")
                    iIngevuldeUrenDo = datarow.Item("DoAantal")
                    iIngevuldeUrenVr = datarow.Item("VrAantal")

                    tooltipMa = tooltipMa & Environment.NewLine & "- ingevoerde uren: " & CDec(datarow.Item("MaAantal")).ToString("0.00")
                    tooltipDi = tooltipDi & Environment.NewLine & "- ingevoerde uren: " & CDec(datarow.Item("DiAantal")).ToString("0.00")
                    tooltipWo = tooltipWo & Environment.NewLine & "- ingevoerde uren: " & CDec(datarow.Item("WoAantal")).ToString("0.00")
                    tooltipDo = tooltipDo & Environment.NewLine & "- ingevoerde uren: " & CDec(datarow.Item("DoAantal")).ToString("0.00")
                    tooltipVr = tooltipVr & Environment.NewLine & "- ingevoerde uren: " & CDec(datarow.Item("VrAantal")).ToString("0.00")
                Next
            Catch ex As Exception
                tooltipMa = tooltipMa & Environment.NewLine & "- ingevoerde uren: 0,00"
                tooltipDi = tooltipDi & Environment.NewLine & "- ingevoerde uren: 0,00"
                tooltipWo = tooltipWo & Environment.NewLine & "- ingevoerde uren: 0,00"
                tooltipDo = tooltipDo & Environment.NewLine & "- ingevoerde uren: 0,00"
                tooltipVr = tooltipVr & Environment.NewLine & "- ingevoerde uren: 0,00"
            End Try

            ' Each day is colored from its contract value and its entered value, converted to
            ' Double.
            PMBrushVuller.BepaalRectangleKleur(recMa, CDbl(iContractUrenMa), CDbl(iIngevuldeUrenMa))
            PMBrushVuller.BepaalRectangleKleur(recDi, CDbl(iContractUrenDi), CDbl(iIngevuldeUrenDi))
            PMBrushVuller.BepaalRectangleKleur(recWo, CDbl(iContractUrenWo), CDbl(iIngevuldeUrenWo))
            PMBrushVuller.BepaalRectangleKleur(recDo, CDbl(iContractUrenDo), CDbl(iIngevuldeUrenDo))
            PMBrushVuller.BepaalRectangleKleur(recVr, CDbl(iContractUrenVr), CDbl(iIngevuldeUrenVr))

            recMa.ToolTip = tooltipMa
            recDi.ToolTip = tooltipDi
            recWo.ToolTip = tooltipWo
            recDo.ToolTip = tooltipDo
            recVr.ToolTip = tooltipVr

            lblMa.ToolTip = tooltipMa
            lblDi.ToolTip = tooltipDi
            lblWo.ToolTip = tooltipWo
            lblDo.ToolTip = tooltipDo
            lblVr.ToolTip = tooltipVr
        End If
    End Sub

    ''' <summary>
    ''' Opens the relation information dialog modally for the Zoekcode of the selected week row.
    ''' </summary>
    Private Sub mnuKlantGegevens_Click(sender As Object, e As RoutedEventArgs)
        Dim sRelatieID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeek), "Zoekcode").ToString
        Dim frmRelInfo As New BRANODEX.frmRelatieInfo
        frmRelInfo.pub_sZoekcode = sRelatieID
        frmRelInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each child window shown from here gets a reference to this window and raises
    ''' App.app_iNumberOfOpenedWindows. This window's Closing handler lowers that counter and ends
    ''' the process at zero; without the increment, closing this window could end the process while
    ''' the child is still open.
    ''' </summary>
    Private Sub mnuBeheerAccorderingen_Click(sender As Object, e As RoutedEventArgs)
        If DagregelsAanwezigJN() Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            Dim frmAccoord As New DayApprovalWindow
            frmAccoord.parentFormUren = Me
            frmAccoord.priv_iJaar = priv_iJaar
            frmAccoord.priv_iHuidigeWeek = priv_iHuidigeWeek
            frmAccoord.txtAutorisatie.Text = txtAutorisatie.Text
            frmAccoord.Show()
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Same pattern: guarded by the registration check, given a back reference, and counted.
    ''' </summary>
    Private Sub btnHerberekenen_Click(sender As Object, e As RoutedEventArgs)
        If DagregelsAanwezigJN() Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            Dim frmHerbereken As New TariffRecalcWindow
            frmHerbereken.parentFormUrenregistratie = Me
            frmHerbereken.Show()
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the entry window without the empty-table check used by the other buttons, and counts
    ''' it.
    ''' </summary>
    Private Sub btnDagregistraties_Click(sender As Object, e As RoutedEventArgs)
        Dim frmInvoer As New TimeRegistrationWindow
        frmInvoer.parentFormUrenReg = Me
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        frmInvoer.Show()
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
    End Sub

    ''' <summary>
    ''' Hands the production overview the department-head flag and a copy of the current person
    ''' list. Later rebuilds of PMdtPersoneel here therefore do not alter the overview's data.
    ''' </summary>
    Private Sub mnuOverzichtenProcuctie_Click(sender As Object, e As RoutedEventArgs)
        If DagregelsAanwezigJN() Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            Dim frmOverzichtenProductie As New ProductionOverviewWindow
            frmOverzichtenProductie.parentFormUren = Me
            frmOverzichtenProductie.pub_bAfdelingshoofdProductieoverzichten = priv_bAfdelingshoofd
            frmOverzichtenProductie.PMdtPersoneelProductieoverzichten = PMdtPersoneel.Copy
            frmOverzichtenProductie.Show()
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If

    End Sub
    Private Sub btnProductiviteitsOverzicht_Click(sender As Object, e As RoutedEventArgs)
        If DagregelsAanwezigJN() Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            Dim frmOverzichtenProductie As New ProductiviteitsOverzichtForm
            frmOverzichtenProductie.parentFormProcuctiviteit = Me
            frmOverzichtenProductie.pub_bAfdelingshoofdProductiviteit = priv_bAfdelingshoofd
            frmOverzichtenProductie.txtAutorisatie.Text = txtAutorisatie.Text
            frmOverzichtenProductie.Show()
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Guard used before opening several overview windows. It returns False and shows a message
    ''' when PMdb.GetCount reports no rows in tblDagregistraties, and resets the cursor first so the
    ''' message is not shown under a wait cursor.
    ''' </summary>
    Private Function DagregelsAanwezigJN() As Boolean

        If PMdb.GetCount("tblDagregistraties") = 0 Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Er zijn nog geen registraties vastgelegd! Het productiviteitsvenster wordt niet geopend.", MessageBoxButton.OK, Me)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checked means hidden. The columns with header "Za" or "Zo" get width 0 in all three lists,
    ''' otherwise width 50. frmUrenRegistratie_SizeChanged applies the same rule by position for the
    ''' main list, so resizing keeps them hidden.
    ''' </summary>
    Private Sub chkToonWeekendJN_Click(sender As Object, e As RoutedEventArgs)
        Dim oGriView As GridView = TryCast(lvwUrenPerWeek.View, GridView)
        For Each gvc As GridViewColumn In oGriView.Columns
            If gvc.Header.ToString = "Za" OrElse gvc.Header.ToString = "Zo" Then
                If chkToonWeekendJN.IsChecked = True Then
                    gvc.Width = 0
                    chkToonWeekendJN.ToolTip = "Toon weekendkolommen"
                Else
                    gvc.Width = 50
                    chkToonWeekendJN.ToolTip = "Verberg weekendkolommen"
                End If
            End If
        Next

        oGriView = TryCast(lvwTotaalUren.View, GridView)
        For Each gvc As GridViewColumn In oGriView.Columns
            If gvc.Header.ToString = "Za" OrElse gvc.Header.ToString = "Zo" Then
                If chkToonWeekendJN.IsChecked = True Then
                    gvc.Width = 0
                Else
                    gvc.Width = 50
                End If
            End If
        Next

        oGriView = TryCast(lvwTotaalAlleUren.View, GridView)
        For Each gvc As GridViewColumn In oGriView.Columns
            If gvc.Header.ToString = "Za" OrElse gvc.Header.ToString = "Zo" Then
                If chkToonWeekendJN.IsChecked = True Then
                    gvc.Width = 0
                Else
                    gvc.Width = 50
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' While checked, the Toelichting column is shown at width 100 and the report is disabled. The
    ''' method then requeries, because dtGetWeekoverzicht takes the explanation flag.
    ''' </summary>
    Private Sub chkToonToelichtingen_Click(sender As Object, e As RoutedEventArgs)

        Dim oGridView As GridView = TryCast(lvwUrenPerWeek.View, GridView)

        For Each gridcolumn As GridViewColumn In oGridView.Columns
            If gridcolumn.Header.ToString = "Toelichting" Then
                If chkToonToelichtingen.IsChecked = True Then
                    gridcolumn.Width = 100
                    chkToonToelichtingen.ToolTip = "Verberg toelichtingen"
                    cmdRapport.IsEnabled = False
                Else
                    gridcolumn.Width = 0
                    chkToonToelichtingen.ToolTip = "Toon toelichtingen"
                    cmdRapport.IsEnabled = True
                End If
            End If
        Next

        VulWeekGegevens()
    End Sub

    ''' <summary>
    ''' Mirrors the list by switching its FlowDirection; the tooltip names the opposite action.
    ''' </summary>
    Private Sub chkDraaiLijst_Click(sender As Object, e As RoutedEventArgs)
        'Draai de ListView
        If chkDraaiLijst.IsChecked = True Then
            lvwUrenPerWeek.FlowDirection = FlowDirection.RightToLeft
            chkDraaiLijst.ToolTip = "Lijst ontspiegelen"
        Else
            lvwUrenPerWeek.FlowDirection = FlowDirection.LeftToRight
            chkDraaiLijst.ToolTip = "Lijst spiegelen"
        End If

    End Sub

    ''' <summary>
    ''' No menu opens on an empty list. The customer-data entry is disabled for a row whose ZoekCode
    ''' is "-".
    ''' </summary>
    Private Sub lvwUrenPerWeek_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim cntxMnu As ContextMenu = FindResource("ListViewContextMenuUren")
        Dim itemKlantgegevens As MenuItem = cntxMnu.Items.Item(0)
        If lvwUrenPerWeek.Items.Count = 0 Then
            e.Handled = True
        Else
            If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeek), "ZoekCode") = "-" Then
                itemKlantgegevens.IsEnabled = False
            Else
                itemKlantgegevens.IsEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A double click opens the entry window only when it lands inside a ListViewItem: the loop
    ''' walks up the visual tree from the clicked element, so clicks on headers or empty space do
    ''' nothing. Without the right to enter for others, it is also limited to the user's own hours
    ''' with entry rights.
    ''' </summary>
    Private Sub lvwUrenPerWeek_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        If lvwUrenPerWeek.Items.Count <> 0 Then
            If Not App.IsInvoerDerdenAllowed Then
                Try
                    If priv_sSelectedUser <> priv_sPersoneelsID Then
                        'niets
                        Exit Sub
                    Else
                        If Not App.IsInvoerAllowed Then
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    ' niets
                End Try
            End If
            Dim dep As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
            If dep IsNot Nothing Then
                While (dep IsNot Nothing)
                    If (TypeOf (dep) Is ListViewItem) Then
                        btnDagregistraties_Click(Nothing, Nothing)
                        Exit While
                    End If
                    dep = VisualTreeHelper.GetParent(dep)
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the name of the selected person as the combo's tooltip.
    ''' </summary>
    Private Sub cmbPersoneel_MouseMove(sender As Object, e As MouseEventArgs)
        Dim sPersoonID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneel), "NaamPersoneel")
        cmbPersoneel.ToolTip = "Naam: '" & sPersoonID & "'"
    End Sub

    ''' <summary>
    ''' Repeats the empty-table guard with its own message, then opens and counts the appointment
    ''' control window.
    ''' </summary>
    Private Sub btnAfspraakControle_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim aantalRegels As Long = PMdb.GetCount("tblDagregistraties")

        If aantalRegels = 0 Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Er zijn nog geen registraties vastgelegd! Het controlevenster wordt niet geopend.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        Dim frmFacturatieControleren As New AppointmentControlWindow
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        frmFacturatieControleren.Show()
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
        Dim iAantalOpenvensters As Integer = App.app_iNumberOfOpenedWindows

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub


#Region "Rapportage"
    ''' <summary>
    ''' Sends the rows currently visible to the report generator, i.e. PMdtUren.DefaultView with its
    ''' filter and sort, turned into a table, together with the filter description. Errors are
    ''' swallowed, and the cursor is reset either way.
    ''' </summary>
    Private Sub cmdRapport_Click(sender As Object, e As RoutedEventArgs)
        If lvwUrenPerWeek.Items.Count = 0 Then Exit Sub

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblAantallenPerPersoonPerWeek", "dsUren_tblAantallenPerPersoonPerWeek", "rptAantallenStaatMedewerker", "Weekoverzicht per medewerker", priv_strProductieTekstInfo, "", PMdtUren.DefaultView.ToTable)

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
#End Region

    ''' <summary>
    ''' Only the registration tab, index 1, exports; the planning tab returns without action.
    ''' </summary>
    Private Sub cmdExcelStream_Click(sender As Object, e As RoutedEventArgs)

        If tabCtrlMain.SelectedIndex = 0 Then
            Exit Sub
        ElseIf tabCtrlMain.SelectedIndex = 1 Then
            Execute_ExcelStream()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Saves the current column order of the main list under assembly and window name. The next two
    ''' handlers load the saved order or the default order.
    ''' </summary>
    Private Sub mnuSetCustomIndex_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeek)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuShowCustomizedIndex_Click(sender As Object, e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeek)
    End Sub

    Private Sub mnuShowDefaultIndex_Click(sender As Object, e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeek)
    End Sub

    ''' <summary>
    ''' After confirmation, removes the stored column orders and closes this window. The Closing
    ''' handler ends the process when this was the last counted window, which is what the warning
    ''' announces.
    ''' </summary>
    Private Sub mnuCleanCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)
        Dim result As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("Waarschuwing: bij verwijdering van alle kolomindelingen wordt de applicatie gesloten. U dient deze daarna weer zelf op te starten." & Environment.NewLine _
                                                       & Environment.NewLine & "Weet u zeker, dat u de huidige kolomindelingen wilt verwijderen?", MessageBoxButton.YesNo, Me)
        If result = System.Windows.Forms.DialogResult.Yes Then

            PMlvwCustomizeColumns.VerwijderenListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeek, "ID")

            Me.Close()
        End If
    End Sub

    '----------- PLANNING ------------

    Private Sub mnuSetCustomIndexPlanning_Click(sender As Object, e As RoutedEventArgs)
        ' Planning counterparts of the column-order handlers, working on lvwUrenPerWeekPlanning.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeekPlanning)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuShowCustomizedIndexPlanning_Click(sender As Object, e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeekPlanning)

    End Sub

    Private Sub mnuShowDefaultIndexPlanning_Click(sender As Object, e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUrenPerWeekPlanning)
    End Sub

    Private Sub chkDraaiLijstPlanning_Click(sender As Object, e As RoutedEventArgs)
        'Draai ListView
        If chkDraaiLijstPlanning.IsChecked = True Then
            lvwUrenPerWeekPlanning.FlowDirection = FlowDirection.RightToLeft
            chkDraaiLijstPlanning.ToolTip = "Lijst ontspiegelen"
        Else
            lvwUrenPerWeekPlanning.FlowDirection = FlowDirection.LeftToRight
            chkDraaiLijstPlanning.ToolTip = "Lijst spiegelen"
        End If
    End Sub

#Region "TEST VERWIJSKNOP"

    ''' <summary>
    ''' Selects a row when a text box inside it gets focus. It climbs the visual tree to the
    ''' enclosing ListViewItem, then further to its ListView, and sets SelectedItem to the item's
    ''' data. If either is not found, the cast or member access throws and the exception is ignored.
    ''' </summary>
    Private Sub txtColExtraOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim sPanel As DependencyObject = Nothing
            Dim lstVWItem As ListViewItem = Nothing
            sPanel = CType(sender, DependencyObject)

            ' iterate up the visual tree to get the ListViewItem 
            While (sPanel IsNot Nothing) AndAlso (TypeOf (sPanel) IsNot ListViewItem)
                sPanel = VisualTreeHelper.GetParent(sPanel)
            End While

            lstVWItem = CType(sPanel, ListViewItem)

            ' iterate further to get the ListView 
            While (sPanel IsNot Nothing) AndAlso (TypeOf (sPanel) IsNot ListView)
                sPanel = VisualTreeHelper.GetParent(sPanel)
            End While

            DirectCast(sPanel, ListView).SelectedItem = lstVWItem.Content

        Catch ex As Exception

        End Try

    End Sub

#End Region


    Private Sub txtColPlanExtraOmschrijving_TextChanged(sender As Object, e As TextChangedEventArgs)

    End Sub

#Region "Declarations Planning"

    ''' <summary>
    ''' Loads the planning lines and totals of the selected year and week; nothing happens while no
    ''' person is selected. Null relation fields come back as '-', null day values as 0, and a
    ''' Jaarcode that is null or 0 as '-'. Direct and indirect filters work in SQL through
    ''' tblWerkcodes.Indirect, and the person filter applies only with chkUser.
    ''' </summary>
    Private Sub GetPlanUren_DataAdapter()

        Dim sSQL As String
        Dim strZichtbareTekstDeelString1 As String = String.Empty
        Dim iJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        Dim iWeek As Integer
        Dim item As ComboBoxItem = CType(cmbWeek.SelectedItem, ComboBoxItem)

        If cmbPersoneel.SelectedValue IsNot Nothing Then
            Dim sPersoneelsID As String = cmbPersoneel.SelectedValue.ToString

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Try
                iWeek = CInt(item.Content.ToString)
            Catch ex As Exception
                ' Fallback when no week item is selected.
                iWeek = CInt(cmbWeek.Text)
            End Try

            sSQL = " SELECT tblUrenPlanningPerDag.IDUrenPerdag AS PlanIDUrenPerdag, tblUrenPlanningPerDag.PersoonID, tblPersoneelEigen.PersoneelsID, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, " &
                   "CASE WHEN tblUrenPlanningPerDag.RelatieID IS NULL THEN '-' ELSE tblUrenPlanningPerDag.RelatieID END AS RelatieID, " &
                   "CASE WHEN tblNAW.Zoekcode IS NULL THEN '-' ELSE tblNAW.Zoekcode END AS Zoekcode, " &
                   "CASE WHEN tblNAW.Bedrijfsnaam IS NULL THEN '-' ELSE tblNAW.Bedrijfsnaam END AS Bedrijfsnaam, " &
                   "CASE WHEN Klanten.KlantNr IS NULL THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " &
                   "CASE WHEN tblUrenPlanningPerDag.Jaarcode IS NOT NULL AND tblUrenPlanningPerDag.Jaarcode <>0 THEN tblUrenPlanningPerDag.Jaarcode ELSE '-' END AS Verslagjaar, " &
                   "tblUrenPlanningPerDag.Werkcode, tblWerkcodes.Omschrijving AS PlanOmschrijving, tblUrenPlanningPerDag.Omschrijving AS PlanExtraOmschrijving, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan1) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan1) END AS PlanMa, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan2) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan2) END AS PlanDi, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan3) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan3) END AS PlanWo, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan4) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan4) END AS PlanDo, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan5) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan5) END AS PlanVr, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan6) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan6) END AS PlanZa, " &
                   "CASE WHEN CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan7) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), tblUrenPlanningPerDag.Plan7) END AS PlanZo, " &
                   "CASE WHEN ([Plan1]+[Plan2]+[Plan3]+[Plan4]+[Plan5]+[Plan6]+[Plan7]) Is Null THEN 0 ELSE ([Plan1]+[Plan2]+[Plan3]+[Plan4]+[Plan5]+[Plan6]+[Plan7]) END AS PlanTotaal " &
                   "FROM (((tblUrenPlanningPerDag INNER JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblNAW ON tblUrenPlanningPerDag.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID"

            sSQL = sSQL & " WHERE Jaar=" & iJaar & " AND Week=" & iWeek
            If chkUser.IsChecked = True Then
                sSQL = sSQL & " AND PersoneelsID='" & SqlTekst(sPersoneelsID) & "'"
            End If

            Me.priv_strPlanTekstInfo = ""
            If chkDirecteUren.IsChecked = True Then
                sSQL = sSQL & " AND Indirect=0"
                priv_strPlanTekstInfo = "Planning directe uren"

            End If
            If chkIndirecteUren.IsChecked = True Then
                sSQL = sSQL & " AND Indirect<>0"
                priv_strPlanTekstInfo = "Planning indirecte uren"
            End If
            If chkAlleUren.IsChecked = True Then
                priv_strPlanTekstInfo = "Planning alle uren"
            End If
            ' Planning holds no article rows, so the article filter empties the list and returns
            ' before querying. The totals and info text keep their previous content.
            If chkStuks.IsChecked = True Then
                PMdtPlanUren.Clear()
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            End If

            ' Newest line id first.
            sSQL = sSQL & " ORDER BY IDUrenPerDag DESC"

            'In dit bericht staat de geselecteerde medewerker of van "allemaal" sprake is.
            If chkUser.IsChecked = True Then
                strZichtbareTekstDeelString1 = " van " & sPersoneelsID
                priv_strPlanTekstInfo = priv_strPlanTekstInfo & " van " & sPersoneelsID
            End If

            Try
                PMdtPlanUren = New DataTable
                PMdb.GetData(sSQL, PMdtPlanUren)
                Dim iAantalRijen As Integer = PMdtPlanUren.Rows.Count
                ' Bound to the DataTable itself, so edits in the list mark rows Modified for
                ' OpslaanExtraOmschrijvingPlanning.
                lvwUrenPerWeekPlanning.DataContext = PMdtPlanUren

            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij het ophalen van weekregels." & Environment.NewLine _
                    & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                       ex.Message, Me)
            End Try

            ' Becomes a text such as " van u in week 7, " followed by the year, embedded through
            ' SqlTekst in each totals label below.
            strZichtbareTekstDeelString1 = strZichtbareTekstDeelString1 & " in week " & iWeek & ", " & iJaar
            priv_strPlanTekstInfo = priv_strPlanTekstInfo & " in week " & iWeek & " van " & iJaar

            'Totaalregels ophalen

            sSQL = " SELECT 'Totaal directe planuren" & SqlTekst(strZichtbareTekstDeelString1) & "' AS Tekst, 'A' AS Nr, CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1])) END AS Ma, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan2])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan2])) END AS Di, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan3])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan3])) END AS Wo, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan4])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan4])) END AS Do, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan5])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan5])) END AS Vr, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan6])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan6])) END AS Za, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan7])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan7])) END AS Zo, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7])) IS NULL" &
                    " THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7])) END AS Totaal, Count(tblUrenPlanningPerDag.IDUrenPerDag) AS AantalRegels" &
                    " FROM (tblUrenPlanningPerDag LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID" &
                    " WHERE (Jaar=" & iJaar & ") AND (Week=" & iWeek & ") AND (tblWerkcodes.Indirect=0)"

            ' Each part of the UNION gets the person condition separately, so the three totals
            ' cover the same person.
            If chkUser.IsChecked = True Then
                sSQL = sSQL & " AND (tblPersoneelEigen.PersoneelsID='" & SqlTekst(sPersoneelsID) & "')"
            End If

            sSQL = sSQL & " UNION SELECT 'Totaal indirecte planuren" & SqlTekst(strZichtbareTekstDeelString1) & "' AS Tekst, 'B' AS Nr, CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1])) END AS Ma, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan2])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan2])) END AS Di, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan3])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan3])) END AS Wo, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan4])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan4])) END AS Do, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan5])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan5])) END AS Vr, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan6])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan6])) END AS Za, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan7])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan7])) END AS Zo, " &
                    "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7])) IS NULL" &
                    " THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7])) END AS Totaal, Count(tblUrenPlanningPerDag.IDUrenPerDag) AS AantalRegels" &
                    " FROM (tblUrenPlanningPerDag LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID" &
                    " WHERE (Jaar=" & iJaar & ") AND (Week=" & iWeek & ") AND (tblWerkcodes.Indirect<>0)"

            If chkUser.IsChecked = True Then
                sSQL = sSQL & " AND (tblPersoneelEigen.PersoneelsID='" & SqlTekst(sPersoneelsID) & "')"
            End If

            sSQL = sSQL & " UNION SELECT 'Totaal alle planuren" & SqlTekst(strZichtbareTekstDeelString1) & "' AS Tekst, 'C' AS Nr, CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1])) END AS Ma, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan2])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan2])) END AS Di, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan3])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan3])) END AS Wo, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan4])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan4])) END AS Do, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan5])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan5])) END AS Vr, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan6])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan6])) END AS Za, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan7])) IS NULL THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan7])) END AS Zo, " &
                "CASE WHEN CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7])) IS NULL" &
                " THEN 0 ELSE CONVERT(NUMERIC(10,2), Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7])) END AS Totaal, Count(tblUrenPlanningPerDag.IDUrenPerDag) AS AantalRegels" &
                " FROM (tblUrenPlanningPerDag LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID" &
                " WHERE (Jaar=" & iJaar & ") AND (Week=" & iWeek & ")"

            If chkUser.IsChecked = True Then
                sSQL = sSQL & " AND (tblPersoneelEigen.PersoneelsID='" & SqlTekst(sPersoneelsID) & "')"
            End If

            ' This GROUP BY belongs only to the last SELECT of the UNION. The first two aggregate
            ' without grouping and return one row even when nothing matches; the third returns no
            ' row for a week without lines. Three rows, sorted A direct, B indirect, C all,
            ' therefore mean the week has lines, and the all-hours row at index 2 gets selected;
            ' two rows leave nothing selected.
            sSQL = sSQL & " GROUP BY tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week"

            'Kunnen verschillende medewerkers zijn

            Try
                PMdt = New DataTable
                PMdb.GetData(sSQL, PMdt)
                Try
                    ' Sorting on Nr keeps the order A, B, C, so index 2 is the all-hours total.
                    PMdt.DefaultView.Sort = "Nr ASC"
                Catch ex As Exception
                End Try
                lvwTotaalUrenPlanning.DataContext = PMdt.DefaultView
                If PMdt.Rows.Count = 3 Then
                    lvwTotaalUrenPlanning.SelectedIndex = 2
                Else
                    lvwTotaalUrenPlanning.SelectedIndex = -1
                End If
            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij het ophalen van weektotalen." & Environment.NewLine _
                & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                       ex.Message, Me)
            End Try

            txtPlanWeekInfo.Text = priv_strPlanTekstInfo

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Like the registration list's menu item, but skipped when the Zoekcode is empty.
    ''' </summary>
    Private Sub mnuKlantGegevensPlanning_Click(sender As Object, e As RoutedEventArgs)
        Dim sRelatieID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeekPlanning), "Zoekcode").ToString
        If sRelatieID <> "" Then
            Dim frmRelInfo As New BRANODEX.frmRelatieInfo
            frmRelInfo.pub_sZoekcode = sRelatieID
            frmRelInfo.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Enables the planning menu items by week and by selected row. A week before the week of
    ''' window creation, compared as year-week numbers from MaakJaarWeekNummer, allows no new, edit
    ''' or delete. In other weeks, a line with one of five work codes read from Systeem may be
    ''' edited or deleted only when VerlofVerantw of the line's person equals the logged-in
    ''' PersoonID.
    ''' </summary>
    Private Sub lvwUrenPerWeekPlanning_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim cntxMnu As ContextMenu = FindResource("ListViewContextMenuPlanning")
        Dim itemNieuw As MenuItem = cntxMnu.Items.Item(0)
        Dim itemBewerken As MenuItem = cntxMnu.Items.Item(1)
        Dim itemVerwijderen As MenuItem = cntxMnu.Items.Item(2)
        Dim itemKlantgegevens As MenuItem = cntxMnu.Items.Item(4)
        Dim iWeeknummer As Integer = MaakJaarWeekNummer(priv_iJaar, priv_iHuidigeWeek)
        Dim iHuidigeWeek As Integer = MaakJaarWeekNummer(priv_iJaarVandaagNu, priv_iWeekVandaagNu)
        Dim bVerleden As Boolean = False
        If iWeeknummer < iHuidigeWeek Then
            bVerleden = True
        End If

        If bVerleden = True Then
            itemNieuw.IsEnabled = False
        Else
            itemNieuw.IsEnabled = True
        End If

        If lvwUrenPerWeekPlanning.Items.Count = 0 Then
            itemBewerken.IsEnabled = False
            itemVerwijderen.IsEnabled = False
            itemKlantgegevens.IsEnabled = False
        Else
            Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeekPlanning), "ZoekCode")
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeekPlanning), "Werkcode")
            If bVerleden = True Then
                itemBewerken.IsEnabled = False
                itemVerwijderen.IsEnabled = False
            ElseIf bVerleden = False Then

                ' Each opening reads the codes from Systeem again, one GetValue per code, stopping
                ' at the first match because OrElse short-circuits.
                If sWerkcode = PMdb.GetValue("VakantieCode", "Systeem").ToString OrElse sWerkcode = PMdb.GetValue("BijzonderCode", "Systeem").ToString _
                    OrElse sWerkcode = PMdb.GetValue("ZiekteCode", "Systeem").ToString OrElse sWerkcode = PMdb.GetValue("ATVcode", "Systeem").ToString _
                    OrElse sWerkcode = PMdb.GetValue("StudieCode", "Systeem").ToString Then
                    Dim iPersoonIDAanvrager As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeekPlanning), "PersoonID")
                    If CLng(PMdb.GetValue("VerlofVerantw", "tblPersoneelEigen", "PersoonID=" & iPersoonIDAanvrager & "")) <> App.PersoonID Then
                        itemBewerken.IsEnabled = False
                        itemVerwijderen.IsEnabled = False
                    Else
                        itemBewerken.IsEnabled = True
                        itemVerwijderen.IsEnabled = True
                    End If
                Else
                    itemBewerken.IsEnabled = True
                    itemVerwijderen.IsEnabled = True
                End If
            End If

            If sZoekcode = "-" Then
                itemKlantgegevens.IsEnabled = False
            Else
                itemKlantgegevens.IsEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A double click on a row, found by walking up the visual tree, opens the editor through
    ''' PlanningRegelBewerken, which runs its own past-week and plan-maximum checks.
    ''' </summary>
    Private Sub lvwUrenPerWeekPlanning_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        If lvwUrenPerWeekPlanning.Items.Count <> 0 Then
            Dim dep As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
            If dep IsNot Nothing Then
                While (dep IsNot Nothing)
                    If (TypeOf (dep) Is ListViewItem) Then
                        PlanningRegelBewerken()
                        Exit While
                    End If
                    dep = VisualTreeHelper.GetParent(dep)
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the planning list with the mouse writes edited extra descriptions to the database.
    ''' </summary>
    Private Sub lvwUrenPerWeekPlanning_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
        OpslaanExtraOmschrijvingPlanning()
    End Sub

    ''' <summary>
    ''' Writes back only the extra description of changed rows. GetChanges returns Nothing when
    ''' nothing changed; for each Modified row, Omschrijving in tblUrenPlanningPerDag is updated by
    ''' IDUrenPerDag. AcceptChanges runs only after every row succeeded; on an error reported by
    ''' PMdb the method returns first, so the rows stay Modified and are written again on the next
    ''' call.
    ''' </summary>
    Private Sub OpslaanExtraOmschrijvingPlanning()

        Try
            Dim dt As DataTable = PMdtPlanUren.GetChanges()
            If dt Is Nothing Then Exit Sub

            If dt.Rows.Count > 0 Then
                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                For Each dr As DataRow In dt.Rows
                    If dr.RowState = DataRowState.Modified Then
                        Dim iIDUrenPerDag As Long = CLng(dr.Item("PlanIDUrenPerdag"))
                        Dim strOmschrijving As String = dr.Item("PlanExtraOmschrijving").ToString
                        Dim hwIDUrenPerDag As New Hashtable
                        hwIDUrenPerDag.Add("IDUrenPerDag", iIDUrenPerDag)
                        Dim hwPlanOmschrijving As New Hashtable
                        hwPlanOmschrijving.Add("Omschrijving", strOmschrijving)
                        PMdb.UpdateRecords("tblUrenPlanningPerDag", hwPlanOmschrijving, hwIDUrenPerDag)
                        If PMdb.ErrorCount > 0 Then
                            PMdb.GetErrorText(1)
                            Exit Sub
                        End If
                    End If
                Next
                PMdtPlanUren.AcceptChanges()
            End If

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Opens the plan line editor for a new line, repeating while
    ''' PlanHoursEditWindow.bMeteenEenNieuwe is set when the dialog closes. After each dialog the
    ''' list is reloaded, and the line whose id the editor left in
    ''' PlanHoursEditWindow.iSelectedIDUrenPerDag is selected and scrolled into view.
    ''' </summary>
    Private Sub PlanningRegelNieuw()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Do

            'De planning-invoervenster wordt handmatig geopend.

            If chkAlleUren.IsChecked = True Then
                chkDirecteUren.IsChecked = True
            End If

            Me.Opacity = 0.8
            ' naar het planningsvenster (geopend op het urenregistratie-invoervenster)
            Dim frmPlanUrenInvoer As New PlanHoursEditWindow
            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneel), "PersoneelsID").ToString

            ' The selected person is kept only when entry for others is allowed, the all-users
            ' view is off, and someone else is selected; otherwise the line is for the user.
            ' Example: with others allowed, all users off and "x" selected, "x" stays; with all
            ' users on, the user's own id is used.
            If Not (App.IsInvoerDerdenAllowed AndAlso Not chkAllUsers.IsChecked) OrElse sPersoneelsID = priv_sPersoneelsID Then
                sPersoneelsID = priv_sPersoneelsID
            End If

            ' A failed maximum check leaves both the loop and the method without opening the
            ' editor.
            If Not MaxPlanRegelsAkoord(sPersoneelsID) Then Exit Sub

            frmPlanUrenInvoer.parentForm = Me 'Deze regel is nodig voor huidige werkweek etc. in de het invoervenster
            frmPlanUrenInvoer.blNweWeekregel = True
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            frmPlanUrenInvoer.ShowDialog()
            'In het venster zelf worden de huidige verlofstatusgegevens vastgelegd.
            GetPlanUren_DataAdapter()

            ' Shared members of PlanHoursEditWindow carry its results back, read after ShowDialog
            ' has returned.
            Dim iActieveLijnGefilterd As Long = PlanHoursEditWindow.iSelectedIDUrenPerDag

            If lvwUrenPerWeekPlanning.Items.Count > 0 Then
                Me.PMmisc.SelectDataRowInListView(lvwUrenPerWeekPlanning, "PlanIDUrenPerDag", iActieveLijnGefilterd.ToString())
                lvwUrenPerWeekPlanning.ScrollIntoView(lvwUrenPerWeekPlanning.Items(lvwUrenPerWeekPlanning.SelectedIndex))
            End If

        Loop While PlanHoursEditWindow.bMeteenEenNieuwe
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Edits the selected line for the line's own person, not the combo selection; in a past week
    ''' nothing opens. After the dialog the list is reloaded and the edited line is selected again.
    ''' </summary>
    Private Sub PlanningRegelBewerken()
        Dim iWeeknummer As Integer = MaakJaarWeekNummer(priv_iJaar, priv_iHuidigeWeek)
        Dim iHuidigeWeek As Integer = MaakJaarWeekNummer(priv_iJaarVandaagNu, priv_iWeekVandaagNu)
        Dim bVerleden As Boolean = False
        If iWeeknummer < iHuidigeWeek Then
            bVerleden = True
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        If bVerleden = False Then
            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeekPlanning), "PersoneelsID").ToString
            If MaxPlanRegelsAkoord(sPersoneelsID) Then

                Me.Opacity = 0.8
                Dim frmPlanUrenInvoer As New PlanHoursEditWindow
                frmPlanUrenInvoer.parentForm = Me
                frmPlanUrenInvoer.blNweWeekregel = False 'Dan komt de vorige geselecteerde plandatum automatisch in beeld. In nieuw-modus gaat de datumkiezer standaard naar systeemdatum.

                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                frmPlanUrenInvoer.ShowDialog()

                'In het venster zelf worden de huidige verlofstatusgegevens vastgelegd.
                GetPlanUren_DataAdapter()

                Dim iActieveLijnGefilterd As Long = PlanHoursEditWindow.iSelectedIDUrenPerDag

                If lvwUrenPerWeekPlanning.Items.Count > 0 Then
                    Me.PMmisc.SelectDataRowInListView(lvwUrenPerWeekPlanning, "PlanIDUrenPerDag", iActieveLijnGefilterd.ToString())
                    lvwUrenPerWeekPlanning.ScrollIntoView(lvwUrenPerWeekPlanning.Items(lvwUrenPerWeekPlanning.SelectedIndex))
                End If
            End If

        End If
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    ''' <summary>
    ''' Deletes the selected plan line after confirmation, only in the current or a future week; any
    ''' answer other than No deletes. The id comes from PlanIDUrenPerDag, the alias of IDUrenPerDag
    ''' in the planning query, and the list is reloaded afterwards.
    ''' </summary>
    Private Sub PlanningRegelVerwijderen()
        Dim iPlanIDUrenPerdag As Long
        If lvwUrenPerWeekPlanning.Items.Count <> 0 Then
            Dim iWeeknummer As Integer = MaakJaarWeekNummer(priv_iJaar, priv_iHuidigeWeek)
            Dim iHuidigeWeek As Integer = MaakJaarWeekNummer(priv_iJaarVandaagNu, priv_iWeekVandaagNu)
            Dim bVerleden As Boolean = False
            If iWeeknummer < iHuidigeWeek Then
                bVerleden = True
            End If
            If bVerleden = False Then
                Try
                    iPlanIDUrenPerdag = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUrenPerWeekPlanning), "PlanIDUrenPerDag")
                Catch ex As Exception
                    PMmisc.msgBoxError("Fout bij het lezen van de betreffende urenregel. Mogelijk is een van de cellen leeg of heeft een ongeldige waarde." & Environment.NewLine _
                                       & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                           ex.Message, Me)
                    Exit Sub
                End Try

                Dim result As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo(" Waarschuwing: u kunt deze handeling achteraf NIET meer herstellen!" & Environment.NewLine _
                                               & Environment.NewLine & "Weet u zeker, dat u de geselecteerde planregel wilt verwijderen?", MessageBoxButton.YesNo, Me)
                If result = System.Windows.Forms.DialogResult.No Then 'derhalve nog een beetje 'zekerheidskontrole' als dit dan toch echt is wat je wilt.
                Else
                    Dim sSQL As String = "DELETE FROM tblUrenPlanningPerDag WHERE IDUrenPerDag=" & iPlanIDUrenPerdag & ""
                    PMdb.ExecSQL(sSQL)
                    'En nu opnieuw de lijst samenstellen.
                    GetPlanUren_DataAdapter()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a comparable year-week number by padding the week to two digits. Year Y with week 7
    ''' becomes Y*100+7, while week 52 of year Y-1 becomes (Y-1)*100+52, which is smaller, so plain
    ''' integer comparison orders weeks across years.
    ''' </summary>
    Private Function MaakJaarWeekNummer(iJaarNr As Integer, iWeekNr As Integer) As Integer
        Dim sString As String = iWeekNr.ToString
        If sString.Length = 1 Then
            sString = "0" & sString
        End If

        Return CInt(iJaarNr.ToString & sString)

    End Function

    ''' <summary>
    ''' Checks that the person has planned hours per week on record. It reads seven plan columns of
    ''' tblPersoneelEigen into the public maxima and refuses, with a message, when their sum is 0.
    ''' When sID matches the user's own id ignoring case, priv_sPersoneelsID is queried. Any
    ''' exception, such as CInt on a null column, returns False without a message.
    ''' </summary>
    Private Function MaxPlanRegelsAkoord(ByVal sID As String) As Boolean

        Try

            Dim sSQL As String = ""

            If sID.ToLower <> priv_sPersoneelsID.ToLower Then
                sSQL = " SELECT PlanMa, PlanDi, PlanWoe, PlanDo, PlanVrij, PlanZa, PlanZo FROM tblPersoneelEigen WHERE PersoneelsID='" & SqlTekst(sID) & "'"
            Else
                sSQL = " SELECT PlanMa, PlanDi, PlanWoe, PlanDo, PlanVrij, PlanZa, PlanZo FROM tblPersoneelEigen WHERE PersoneelsID='" & SqlTekst(priv_sPersoneelsID) & "'"
            End If

            Dim objReader As OdbcDataReader = PMdb2.GetReader(sSQL)

            While objReader.Read()
                Me.iMaxPlanMa = CInt(objReader.Item("PlanMa"))
                Me.iMaxPlanDi = CInt(objReader.Item("PlanDi"))
                Me.iMaxPlanWo = CInt(objReader.Item("PlanWoe"))
                Me.iMaxPlanDo = CInt(objReader.Item("PlanDo"))
                Me.iMaxPlanVr = CInt(objReader.Item("PlanVrij"))
                Me.iMaxPlanZa = CInt(objReader.Item("PlanZa"))
                Me.iMaxPlanZo = CInt(objReader.Item("PlanZo"))

            End While
            objReader.Close()

            ' The values are already rounded by CInt, so a person with only 0.4 planned hours on a
            ' single day sums to 0 and is refused.
            If Me.iMaxPlanMa + Me.iMaxPlanDi + Me.iMaxPlanWo + Me.iMaxPlanDo + Me.iMaxPlanVr + Me.iMaxPlanZa + Me.iMaxPlanZo = 0 Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("Het aantal te plannen uren per week van de medewerker (dat bent u ofwel zelf, als u een nieuwe planregel wilt invoeren, ofwel degene die de reeds bestaande planregel heeft ingevoerd) is niet vastgelegd in de personeelskaart! De regel kan niet worden aangemaakt of bijgewerkt!", MessageBoxButton.OK, Me)
                Return False

            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the planning overviews only when tblUrenPlanningPerDag has rows, and counts the new
    ''' window.
    ''' </summary>
    Private Sub mnuOverzichtenPlanning_Click(sender As Object, e As RoutedEventArgs)
        Dim aantalRegels As Long = PMdb.GetCount("tblUrenPlanningPerDag")

        If aantalRegels = 0 Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Er zijn nog geen geregistreerde planurenregels vastgelegd! Het overzichtenvenster wordt niet geopend.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmOverzichtenPlanning As New OverzichtenPlanningWindow
        frmOverzichtenPlanning.Show()
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/time/handleiding-time/registratieoverzichten/weekoverzicht-urenregistraties")
    End Sub

    Private Sub frmHelpPlanning(sender As Object, e As RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/time/handleiding-time/planning")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes the main list's columns by position, as fractions of the new width. At width 1200,
    ''' columns 8 to 12, 18 and 19 get 60 each, column 15 gets 72 and column 16 gets 120. Columns 13
    ''' and 14 follow the weekend checkbox and column 17 the explanation checkbox: 0 when hidden,
    ''' otherwise 60 and 120.
    ''' </summary>
    Private Sub frmUrenRegistratie_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        Dim oGriView As GridView = TryCast(lvwUrenPerWeek.View, GridView)
        oGriView.Columns(8).Width = e.NewSize.Width * 0.05

        oGriView.Columns(9).Width = e.NewSize.Width * 0.05

        oGriView.Columns(10).Width = e.NewSize.Width * 0.05

        oGriView.Columns(11).Width = e.NewSize.Width * 0.05

        oGriView.Columns(12).Width = e.NewSize.Width * 0.05
        If chkToonWeekendJN.IsChecked = True Then
            oGriView.Columns(13).Width = 0
            oGriView.Columns(14).Width = 0
        Else
            oGriView.Columns(13).Width = e.NewSize.Width * 0.05
            oGriView.Columns(14).Width = e.NewSize.Width * 0.05

        End If
        oGriView.Columns(15).Width = e.NewSize.Width * 0.06

        oGriView.Columns(16).Width = e.NewSize.Width * 0.1

        If chkToonToelichtingen.IsChecked = False Then
            oGriView.Columns(17).Width = 0
        Else
            oGriView.Columns(17).Width = e.NewSize.Width * 0.1
        End If

        oGriView.Columns(18).Width = e.NewSize.Width * 0.05

        oGriView.Columns(19).Width = e.NewSize.Width * 0.05

    End Sub

    ''' <summary>
    ''' This window lowers the shared counter. At zero the current process is killed, which ends the
    ''' application at once without the normal shutdown sequence.
    ''' </summary>
    Private Sub frmUrenRegistratie_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            Dim clprms As Process = Process.GetCurrentProcess()
            clprms.Kill()
        End If
    End Sub

End Class
End Namespace
