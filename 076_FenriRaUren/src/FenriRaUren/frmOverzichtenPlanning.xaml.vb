' Drives a planning-overview window: the user picks a year/week range, optional filters and a
' report node in the tvRapporten tree, and the code turns those choices into SQL text, fetches
' rows through the BRANODEX database wrapper and hands a DataTable to
' FunctiesLocal.GenereerUrenRapportInFrmReport. cmdVerversen_Click sets the FROM clause and the
' period WHERE for the selected node, then refills every filter combo with values that occur
' inside that period. Double-clicking a node validates the period and calls MaakRapport, which
' clears and rebuilds the filter fragments from the current combo selections and either runs one
' query or, for tags A2 to A6, merges day registrations with planned hours in
' SamenstellenVergelijkingsRapport. All SQL pieces live in shared string fields, so the criteria
' lists and the reports depend on what the last refresh or report stored there.
' pub_bPeriodeGewijzigd records whether the lists still match the chosen period and node.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports BRANODEX
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Namespace FenriRaUren
''' <summary>
''' The event handlers in this class carry no Handles clause, so they run only where the XAML markup
''' behind InitializeComponent attaches them; every control referenced here also comes from that
''' markup.
''' </summary>
Public Class OverzichtenPlanningWindow
    ''' <summary>
    ''' Main connection wrapper: every GetData and GetValue call in the class goes through it, for
    ''' the criteria lists as well as the report queries.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Second wrapper on the same connection string, used only for the OdbcDataReader that
    ''' VulWeekLijst opens and closes.
    ''' </summary>
    Private PMdb2 As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Helper object for reading a value out of the row selected in a combo, showing error boxes,
    ''' pumping the message loop and opening help.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous
    Private bBeheerder As Boolean
    Private ReadOnly PMFuncties As New BRANODEX.Functies()
    Private ReadOnly FunctiesLocal As New clsFuncties()
    Private PMdt As DataTable = Nothing
    Private PMdtUren As DataTable = Nothing
    ''' <summary>
    ''' Result set handed to the report generator; MaakRapport resets it on every run and the
    ''' comparison path replaces it with new tables several times.
    ''' </summary>
    Private dtReportQuery As New DataTable
    ''' <summary>
    ''' Highest week number of the year most recently loaded by VulWeekLijst, kept as text; the
    ''' next/previous buttons compare against it and jump to it when crossing a year boundary.
    ''' </summary>
    Private sLaatsteWeek As String = String.Empty
    ''' <summary>
    ''' Period bounds (year and two-digit week as one number) from the last successful InvoerCheck,
    ''' set back to 0 whenever the check fails.
    ''' </summary>
    Private intPeriodeVanTotalen As Long = 0
    Private intPeriodeTotTotalen As Long = 0
    ''' <summary>
    ''' Cleared together with the other period values in CriteriaLegen.
    ''' </summary>
    Private intPeriodeVanWeekOverzicht As Long = 0
    Private intPeriodeTotWeekOverzicht As Long = 0
    ''' <summary>
    ''' True after any change of year, week or report node; cmdVerversen_Click clears it once the
    ''' criteria lists have been rebuilt for the current period.
    ''' </summary>
    Private pub_bPeriodeGewijzigd As Boolean = False
    '------------------------------------------
    Private sqlSELECT As String = ""
    ''' <summary>
    ''' FROM clause for the selected report node; VulCriteriaLijstjes reuses it, so the combos list
    ''' values from the same joined tables the report will read.
    ''' </summary>
    Private sqlFROM As String = ""
    ''' <summary>
    ''' Period condition starting with " WHERE"; every other filter fragment starts with " AND", so
    ''' this one must come first when the pieces are concatenated.
    ''' </summary>
    Private sqlWHEREperiode As String = ""
    ''' <summary>
    ''' Date-range condition used instead of sqlWHEREperiode when the actual registrations are
    ''' queried for tags A2 to A6.
    ''' </summary>
    Private sqlWHEREperiodeDagregistraties As String = ""

    ''' <summary>
    ''' Entity filter from the last MaakRapport run, empty until a report with an entity selected
    ''' has been made; the criteria-list queries append it too.
    ''' </summary>
    Private sqlWHEREentiteit As String = ""
    Private sqlWHEREklant As String = ""
    Private sqlWHEREjaarcode As String = ""
    Private sqlWHEREwerkcode As String = ""
    Private sqlWHEREwerkcodeCategorie As String = ""
    Private sqlWHEREpersoneel As String = ""
    Private sqlGROUPby As String = ""
    ''' <summary>
    ''' Human-readable summary of the period and active filters, built in MaakRapport and passed to
    ''' the report as selection info.
    ''' </summary>
    Private sTab1SelectieInfo As String = ""
    Private sSelectieInfoExternRapport As String = ""

    Private bEersteKeerUrenDetails As Boolean = True

    '-----------------------------------------

#Region "Opstartroutine"
    ''' <summary>
    ''' Builds the window, opens both database wrappers and fills the year and week combos so the
    ''' current week is preselected before ContentRendered triggers the first refresh.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        ' Insert code required on object creation below this point.

        Try
            ' Lowers the default animation frame rate for all Timelines to 20; OverrideMetadata
            ' may be applied only once per type per process, so a repeat attempt by a later window
            ' raises and the empty catch ignores it.
            Dim prop As Windows.DependencyProperty = Timeline.DesiredFrameRateProperty
            prop.OverrideMetadata(GetType(Timeline), New FrameworkPropertyMetadata() With {
            .DefaultValue = 20
            })
        Catch ex As Exception
        End Try

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)


        Dim intJaar As Integer = 0
        Dim intWeek As Integer = 0

        ' GetWeekNumber returns the current week and year through its ByRef arguments.
        DateService.GetWeekNumber(DateTime.Now, intWeek, intJaar)

        ' Years must be filled first: VulWeekLijst reads the selected year item of the combo it is
        ' given and fails without one.
        VulJaarLijst()
        VulWeekLijst(Me.cmbJaarVan, Me.cmbWeekVan)
        VulWeekLijst(Me.cmbJaarTot, Me.cmbWeekTot)
        ' Set after both week lists exist, because Text can only select an item that is already in
        ' the list.
        cmbWeekVan.Text = intWeek.ToString
        cmbWeekTot.Text = intWeek.ToString
    End Sub
    ''' <summary>
    ''' Restores the stored client-key choice before the first refresh, so VulKlantenLijstjes
    ''' queries the right column straight away.
    ''' </summary>
    Private Sub frmOverzichtenPlanning_ContentRendered(sender As Object, e As EventArgs)
        'Welke zet je aan bij aanvang?
        Select Case ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString
            ' Only the stored value "KlantNr" selects the client-number mode; the default
            ' "Zoekcode" and any other text select the search-code mode.
            Case "KlantNr"
                chkKlantNr.IsChecked = True
            Case Else
                chkZoekcode.IsChecked = True
        End Select

        ' The handler ignores sender and e, so passing Nothing runs the normal refresh for the
        ' initial period and node.
        cmdVerversen_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Offers five years centred on the current one: for current year Y the items are Y-2, Y-1, Y,
    ''' Y+1 and Y+2, and the navigation buttons refuse to move outside that span.
    ''' </summary>
    Private Sub VulJaarLijst()
        Dim i As Integer
        Dim intJaar As Integer = 0
        Dim dToday As Date = Date.Now
        Dim intWeek As Integer = 0
        DateService.GetWeekNumber(dToday, intWeek, intJaar)

        For i = intJaar - 2 To intJaar + 2
            ' Each combo gets its own ComboBoxItem instances, because a WPF element can have only
            ' one logical parent and cannot sit in two item lists.
            Dim comboBoxItem As New ComboBoxItem()
            comboBoxItem.Content = i
            cmbJaarVan.Items.Add(comboBoxItem)
            Dim comboBoxItem2 As New ComboBoxItem()
            comboBoxItem2.Content = i
            cmbJaarTot.Items.Add(comboBoxItem2)
        Next
        ' Relies on Text selecting the item whose content reads the same, so that SelectedItem is
        ' set when VulWeekLijst runs next.
        cmbJaarVan.Text = intJaar.ToString
        cmbJaarTot.Text = intJaar.ToString

    End Sub
    ''' <summary>
    ''' Rebuilds the week items of cboWeek as 1..N, where N is the highest week stored in
    ''' DatumTabel13 for the year selected in cboJaar; N is also left in sLaatsteWeek for the
    ''' navigation buttons.
    ''' </summary>
    Private Sub VulWeekLijst(cboJaar As ComboBox, cboWeek As ComboBox)
        Try
            ' Throws when cboJaar has no selected item; the empty catch then leaves the old week
            ' items in place.
            Dim iJaar As Integer = CType(CType(cboJaar.SelectedItem, ComboBoxItem).Content.ToString, Integer)

            ' iJaar is an Integer, so the concatenated condition contains only digits.
            Dim sSql As String = "SELECT Max(Week) AS MaxWeek FROM DatumTabel13 WHERE Jaar=" & iJaar & ""
            Dim rdr As OdbcDataReader = PMdb2.GetReader(sSql)
            ' MAX without GROUP BY always returns exactly one row; when the year has no weeks in
            ' DatumTabel13 that row holds NULL, whose ToString is "".
            Do While rdr.Read
                sLaatsteWeek = rdr("MaxWeek").ToString
            Loop
            rdr.Close()

            ' Example: a year missing from DatumTabel13 gives "" and thus 52 items; a year stored
            ' with 53 weeks gives 53 items.
            If sLaatsteWeek = "" Then sLaatsteWeek = "52"

            ' The selected week is lost by the Clear; every caller sets cmbWeekVan or cmbWeekTot
            ' Text again afterwards.
            cboWeek.Items.Clear()
            For i As Integer = 1 To CInt(sLaatsteWeek)
                Dim ci As New ComboBoxItem
                ci.Content = i
                cboWeek.Items.Add(ci)
            Next
        Catch ex As Exception

        End Try


    End Sub
    Private Sub EnableDisableRapport()


    End Sub
    ''' <summary>
    ''' A new start year reloads its weeks and resets the start week to 1, then marks the criteria
    ''' lists as stale.
    ''' </summary>
    Private Sub cmbJaarVan_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        VulWeekLijst(cmbJaarVan, cmbWeekVan)
        cmbWeekVan.Text = "1"
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
    ''' <summary>
    ''' A week change alters the period, so the lists built for the old period no longer match.
    ''' </summary>
    Private Sub cmbWeekVan_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
    Private Sub cmbJaarTot_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        VulWeekLijst(cmbJaarTot, cmbWeekTot)
        cmbWeekTot.Text = "1"
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
    Private Sub cmbWeekTot_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
#End Region
#Region "Navigatieknoppen"
    ''' <summary>
    ''' Steps the start period back one week. Example: week 12 becomes 11; at week 1 of year Y the
    ''' start moves to year Y-1 and its last week, unless Y-1 is below the earliest offered year
    ''' (current minus 2), in which case nothing moves.
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarVan.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim intJaarHuidig As Integer = 0
        Dim intWeekHuidig As Integer = 0
        DateService.GetWeekNumber(DateTime.Now, intWeekHuidig, intJaarHuidig)
        ' Reads the week from Text rather than SelectedItem, so a typed value counts as long as it
        ' is numeric.
        Dim iWeek As Integer = CType(cmbWeekVan.Text, Integer)

        If iWeek <> 1 Then
            iWeek = iWeek - 1
            cmbWeekVan.Text = CStr(iWeek)
        Else
            iJaar = iJaar - 1
            If iJaar >= intJaarHuidig - 2 Then
                cmbJaarVan.Text = CStr(iJaar)
                ' The week list must be rebuilt for the earlier year before sLaatsteWeek holds
                ' that year's highest week.
                VulWeekLijst(cmbJaarVan, cmbWeekVan)
                cmbWeekVan.Text = sLaatsteWeek
            End If
        End If
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
    ''' <summary>
    ''' Steps the start period forward one week; at the last week of the year it moves to week 1 of
    ''' the next year, but not beyond current year + 2.
    ''' </summary>
    Private Sub btnVolgende_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarVan.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim intJaarHuidig As Integer = 0
        Dim intWeekHuidig As Integer = 0
        DateService.GetWeekNumber(DateTime.Now, intWeekHuidig, intJaarHuidig)
        Dim iWeek As Integer = CType(cmbWeekVan.Text, Integer)

        ' sLaatsteWeek holds the week count of whichever year VulWeekLijst loaded last, which is
        ' the start year after a start-year change but the end year after an end-year change.
        If iWeek <> CInt(sLaatsteWeek) Then
            iWeek = iWeek + 1
            cmbWeekVan.Text = CStr(iWeek)
        Else
            iJaar = iJaar + 1
            If iJaar <= intJaarHuidig + 2 Then
                cmbJaarVan.Text = CStr(iJaar)
                VulWeekLijst(cmbJaarVan, cmbWeekVan)
                cmbWeekVan.Text = "1"
            End If
        End If
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
    ''' <summary>
    ''' Same backward step as btnVorige_Click, applied to the end-year and end-week combos.
    ''' </summary>
    Private Sub btnVorigeTM_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarTot.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim intJaarHuidig As Integer = 0
        Dim intWeekHuidig As Integer = 0
        DateService.GetWeekNumber(DateTime.Now, intWeekHuidig, intJaarHuidig)
        Dim iWeek As Integer = CType(cmbWeekTot.Text, Integer)

        If iWeek <> 1 Then
            iWeek = iWeek - 1
            cmbWeekTot.Text = CStr(iWeek)
        Else
            iJaar = iJaar - 1
            If iJaar >= intJaarHuidig - 2 Then
                cmbJaarTot.Text = CStr(iJaar)
                VulWeekLijst(cmbJaarTot, cmbWeekTot)
                cmbWeekTot.Text = sLaatsteWeek
            End If
        End If
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
    ''' <summary>
    ''' Same forward step as btnVolgende_Click, applied to the end-year and end-week combos.
    ''' </summary>
    Private Sub btnVolgendeTM_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarTot.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim intJaarHuidig As Integer = 0
        Dim intWeekHuidig As Integer = 0
        DateService.GetWeekNumber(DateTime.Now, intWeekHuidig, intJaarHuidig)
        Dim iWeek As Integer = CType(cmbWeekTot.Text, Integer)

        If iWeek <> CInt(sLaatsteWeek) Then
            iWeek = iWeek + 1
            cmbWeekTot.Text = CStr(iWeek)
        Else
            iJaar = iJaar + 1
            If iJaar <= intJaarHuidig + 2 Then
                cmbJaarTot.Text = CStr(iJaar)
                VulWeekLijst(cmbJaarTot, cmbWeekTot)
                cmbWeekTot.Text = "1"
            End If
        End If
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()
    End Sub
#End Region
#Region "Criteria Opties"

    ''' <summary>
    ''' Refills all filter combos with values that actually occur in the period: work codes,
    ''' work-code groups, staff IDs, entities, report-year codes and clients. It depends on sqlFROM
    ''' and sqlWHEREperiode having been set by cmdVerversen_Click just before.
    ''' </summary>
    Private Sub VulCriteriaLijstjes()
        Dim sSql As String = ""
        Dim sSELECT As String = ""
        Dim sWHERE As String = ""
        Dim sORDERBY As String = ""

        VulWerkcodeLijstjes()
        VulWerkcodegroepLijstje()

        '-----------------------------------
        'Vul persoon
        sSELECT = " SELECT DISTINCT PersoneelsID"
        sORDERBY = " ORDER BY PersoneelsID"
        ' sqlWHEREperiode already opens the WHERE clause, so the extra conditions are appended
        ' with AND; NULL and empty staff IDs are left out of the list.
        sWHERE = Me.sqlWHEREperiode & " AND (PersoneelsID Is Not Null) AND (PersoneelsID<>'')"
        ' Appending sqlWHEREentiteit means an entity chosen for the previous report also narrows
        ' these lists until the next report clears it.
        sSql = sSELECT & Me.sqlFROM & sWHERE & Me.sqlWHEREentiteit & sORDERBY

        Dim dtPersonen As New DataTable
        PMdb.GetData(sSql, dtPersonen)
        cmbTab1PersoonFilter.DataContext = dtPersonen
        ' Columns("PersoneelsID").ToString yields the column name, so display and selected value
        ' both use the staff ID.
        cmbTab1PersoonFilter.DisplayMemberPath = dtPersonen.Columns("PersoneelsID").ToString
        cmbTab1PersoonFilter.SelectedValuePath = dtPersonen.Columns("PersoneelsID").ToString
        ' -1 leaves the combo empty, which MaakRapport reads as no filter on this criterion.
        cmbTab1PersoonFilter.SelectedIndex = -1
        '-----------------------------------
        'Vul entiteit
        sSELECT = " SELECT DISTINCT tblEntiteiten.ID, tblEntiteiten.Entiteit"
        sORDERBY = " ORDER BY tblEntiteiten.Entiteit"
        sWHERE = Me.sqlWHEREperiode & " AND (tblEntiteiten.Entiteit Is Not Null) AND (tblEntiteiten.Entiteit<>'')"
        sSql = sSELECT & Me.sqlFROM & sWHERE & Me.sqlWHEREentiteit & sORDERBY

        Dim dtEntiteiten As New DataTable
        PMdb.GetData(sSql, dtEntiteiten)
        cmbEntiteit.DataContext = dtEntiteiten
        cmbEntiteit.DisplayMemberPath = dtEntiteiten.Columns("Entiteit").ToString
        ' The entity ID, not its name, is the selected value, because MaakRapport filters on
        ' tblEntiteiten.ID.
        cmbEntiteit.SelectedValuePath = dtEntiteiten.Columns("ID").ToString
        cmbEntiteit.SelectedIndex = -1

        '-----------------------------------
        'Vul jaarcode
        VulVerslagJaarLijstjes()
        '-----------------------------------
        'Vul klant

        VulKlantenLijstjes()


    End Sub
    ''' <summary>
    ''' Fills the client-from and client-to combos with either search codes or client numbers,
    ''' depending on chkKlantNr.
    ''' </summary>
    Private Sub VulKlantenLijstjes()
        Try
            Dim sSql As String = ""
            Dim sSELECT As String = ""
            Dim sWHERE As String = ""
            Dim sORDERBY As String = ""
            Dim dtKlantenVan As DataTable
            Dim dtKlantenTot As DataTable

            ' IsChecked is a nullable Boolean; only an explicit False selects search codes, while
            ' Nothing makes the comparison Nothing, which If treats as false, so an indeterminate
            ' box takes the client-number branch.
            If chkKlantNr.IsChecked = False Then
                ' Both variants alias the key as ZoekWaarde, so the combo bindings and MaakRapport
                ' read one column name whatever mode is active.
                sSELECT = " SELECT DISTINCT ZoekCode AS ZoekWaarde, BedrijfsNaam"
                sORDERBY = " ORDER BY ZoekCode"
                ' The placeholder "-" is excluded along with NULL and empty values.
                sWHERE = Me.sqlWHEREperiode & " AND (ZoekCode Is Not Null) AND (ZoekCode<>'') AND (ZoekCode<>'-')"
            Else
                sSELECT = " SELECT DISTINCT KlantNr AS ZoekWaarde, BedrijfsNaam"
                sORDERBY = " ORDER BY KlantNr"
                sWHERE = Me.sqlWHEREperiode & " AND (KlantNr Is Not Null) AND (KlantNr<>'') AND (KlantNr<>'-')"
            End If
            sSql = sSELECT & Me.sqlFROM & sWHERE & Me.sqlWHEREentiteit & sORDERBY
            dtKlantenVan = New DataTable
            dtKlantenTot = New DataTable

            ' The same query runs twice into separate tables, so the from and to combos are bound
            ' to distinct data objects.
            PMdb.GetData(sSql, dtKlantenVan)
            PMdb.GetData(sSql, dtKlantenTot)

            cmbKlantVan.DataContext = dtKlantenVan
            ' Only SelectedValuePath is set here; how a client is shown in the list is left to the
            ' markup.
            cmbKlantVan.SelectedValuePath = dtKlantenVan.Columns("ZoekWaarde").ToString
            cmbKlantVan.SelectedIndex = -1
            cmbKlantTot.DataContext = dtKlantenTot
            cmbKlantTot.SelectedValuePath = dtKlantenTot.Columns("ZoekWaarde").ToString
            cmbKlantTot.SelectedIndex = -1

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills both work-code combos with the codes planned in the period, together with description
    ''' and group name.
    ''' </summary>
    Private Sub VulWerkcodeLijstjes()

        Try
            Dim sSql As String = ""
            Dim sSELECT As String = ""
            Dim sWHERE As String = ""
            Dim sORDERBY As String = ""
            Dim dtWerkcodesVan As DataTable
            Dim dtWerkcodesTot As DataTable

            sSELECT = " SELECT DISTINCT tblUrenPlanningPerDag.Werkcode, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam AS Categorie"
            sORDERBY = " ORDER BY tblUrenPlanningPerDag.Werkcode"
            sWHERE = Me.sqlWHEREperiode & " AND (tblUrenPlanningPerDag.Werkcode Is Not Null) AND (tblUrenPlanningPerDag.Werkcode<>'')"

            'Controle of werknemer kiest voor directe of indirecte uren
            Select Case DirectCast(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
                ' For these tags the list offers only codes with Indirect = 0, the same
                ' restriction MaakRapport adds to their report query.
                Case "K1", "P1", "K2"
                    'Directe uren
                    sWHERE = sWHERE & " AND (tblWerkcodes.Indirect=0)"

                Case Else
                    'Niks
            End Select

            sSql = sSELECT & Me.sqlFROM & sWHERE & Me.sqlWHEREentiteit & sORDERBY
            dtWerkcodesVan = New DataTable
            dtWerkcodesTot = New DataTable

            PMdb.GetData(sSql, dtWerkcodesVan)
            PMdb.GetData(sSql, dtWerkcodesTot)

            cmbWerkcodeVan.DataContext = dtWerkcodesVan
            cmbWerkcodeVan.SelectedValuePath = dtWerkcodesVan.Columns("Werkcode").ToString
            cmbWerkcodeVan.SelectedIndex = -1
            cmbWerkcodeTot.DataContext = dtWerkcodesTot
            cmbWerkcodeTot.SelectedValuePath = dtWerkcodesTot.Columns("Werkcode").ToString
            cmbWerkcodeTot.SelectedIndex = -1

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the work-code group combo, applying the same period, direct-hours and entity
    ''' restrictions as the work-code list.
    ''' </summary>
    Private Sub VulWerkcodegroepLijstje()

        Try
            Dim sSql As String = ""
            Dim sSELECT As String = ""
            Dim sWHERE As String = ""
            Dim sORDERBY As String = ""

            sSELECT = " SELECT DISTINCT tblWerkcodegroepen.Naam AS Categorie"
            sORDERBY = " ORDER BY tblWerkcodegroepen.Naam"
            sWHERE = Me.sqlWHEREperiode & " AND (tblUrenPlanningPerDag.Werkcode Is Not Null) AND (tblUrenPlanningPerDag.Werkcode<>'')"

            'Controle of werknemer kiest voor directe of indirecte uren
            Select Case DirectCast(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
                Case "K1", "P1", "K2"
                    'Directe uren
                    sWHERE = sWHERE & " AND (tblWerkcodes.Indirect=0)"

                Case Else
                    'Niks
            End Select

            sSql = sSELECT & Me.sqlFROM & sWHERE & Me.sqlWHEREentiteit & sORDERBY
            Dim dtCategorie As New DataTable

            PMdb.GetData(sSql, dtCategorie)
            ' With no groups found, clearing the DataContext removes groups left over from an
            ' earlier period.
            If dtCategorie.Rows.Count > 0 Then
                cmbWerkcodeCategorie.DataContext = dtCategorie
                cmbWerkcodeCategorie.DisplayMemberPath = dtCategorie.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedValuePath = dtCategorie.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedIndex = -1
            Else
                cmbWerkcodeCategorie.DataContext = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills both report-year combos with the distinct Jaarcode values of the period, newest first.
    ''' </summary>
    Private Sub VulVerslagJaarLijstjes()

        Try
            Dim sSql As String = ""
            Dim sSELECT As String = ""
            Dim sWHERE As String = ""
            Dim sORDERBY As String = ""

            sSELECT = " SELECT DISTINCT Jaarcode"
            sORDERBY = " ORDER BY Jaarcode DESC"
            ' Only NULL is excluded here, so a stored 0 still appears as a choice; MaakRapport
            ' treats 0 as no filter.
            sWHERE = Me.sqlWHEREperiode & " AND (Jaarcode IS NOT NULL)"

            sSql = sSELECT & Me.sqlFROM & sWHERE & Me.sqlWHEREentiteit & sORDERBY
            Dim dtVerslagJaarVan As New DataTable
            Dim dtVerslagJaarTot As New DataTable

            PMdb.GetData(sSql, dtVerslagJaarVan)
            PMdb.GetData(sSql, dtVerslagJaarTot)


            cmbTab1VerslagjaarVan.DataContext = dtVerslagJaarVan
            cmbTab1VerslagjaarVan.DisplayMemberPath = dtVerslagJaarVan.Columns("Jaarcode").ToString
            cmbTab1VerslagjaarVan.SelectedValuePath = dtVerslagJaarVan.Columns("Jaarcode").ToString
            cmbTab1VerslagjaarVan.SelectedIndex = -1

            cmbTab1VerslagjaarTot.DataContext = dtVerslagJaarTot
            cmbTab1VerslagjaarTot.DisplayMemberPath = dtVerslagJaarTot.Columns("Jaarcode").ToString
            cmbTab1VerslagjaarTot.SelectedValuePath = dtVerslagJaarTot.Columns("Jaarcode").ToString
            cmbTab1VerslagjaarTot.SelectedIndex = -1

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Switching to search codes reloads the client lists; VulKlantenLijstjes catches its own
    ''' errors, so the wait cursor is always restored.
    ''' </summary>
    Private Sub chkZoekcode_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        VulKlantenLijstjes()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Switching to client numbers reloads the client lists in the same way, dropping any selected
    ''' client.
    ''' </summary>
    Private Sub chkKlantNr_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        VulKlantenLijstjes()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Work codes and work-code group are mutually exclusive: checking optWerkcode enables the code
    ''' range and clears the group, otherwise the code range is cleared and the group enabled.
    ''' </summary>
    Private Sub optWerkcode_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        If optWerkcode.IsChecked Then
            cmbWerkcodeVan.IsEnabled = True
            cmbWerkcodeTot.IsEnabled = True
            cmbWerkcodeCategorie.Text = ""
            cmbWerkcodeCategorie.IsEnabled = False

        Else
            cmbWerkcodeVan.Text = ""
            cmbWerkcodeVan.IsEnabled = False
            cmbWerkcodeTot.Text = ""
            cmbWerkcodeTot.IsEnabled = False
            cmbWerkcodeCategorie.IsEnabled = True

        End If

    End Sub
    ''' <summary>
    ''' When no end client is chosen yet, the start choice is copied into the end combo. Example:
    ''' picking search code ABC with an empty end gives ABC to ABC, which MaakRapport turns into a
    ''' BETWEEN on one value.
    ''' </summary>
    Private Sub cmbKlantVan_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "ZoekWaarde") = "" Then cmbKlantTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "ZoekWaarde")
    End Sub
    Private Sub cmbKlantTot_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub
    ''' <summary>
    ''' Copies the start report year into the empty end combo, as for clients.
    ''' </summary>
    Private Sub cmbTab1VerslagjaarVan_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTab1VerslagjaarTot), "Jaarcode") = "" Then cmbTab1VerslagjaarTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTab1VerslagjaarVan), "Jaarcode")

    End Sub
    Private Sub cmbTab1VerslagjaarTot_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)


    End Sub
    ''' <summary>
    ''' Copies the start work code into the empty end combo, as for clients.
    ''' </summary>
    Private Sub cmbWerkcodeVan_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeTot), "Werkcode") = "" Then cmbWerkcodeTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeVan), "Werkcode")

    End Sub
    Private Sub cmbWerkcodeTot_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    End Sub
#End Region
#Region "Knoppen"
    ''' <summary>
    ''' Clears every filter combo but leaves the period and the report node untouched, so no refresh
    ''' is needed.
    ''' </summary>
    Private Sub cmdFilterResetten_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        cmbKlantVan.SelectedIndex = -1
        cmbKlantTot.SelectedIndex = -1
        cmbWerkcodeVan.SelectedIndex = -1
        cmbWerkcodeTot.SelectedIndex = -1
        ' The group combo is cleared through Text, while the others use SelectedIndex = -1.
        cmbWerkcodeCategorie.Text = ""
        cmbTab1PersoonFilter.SelectedIndex = -1
        cmbTab1VerslagjaarVan.SelectedIndex = -1
        cmbTab1VerslagjaarTot.SelectedIndex = -1
        cmbEntiteit.SelectedIndex = -1

        '------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Validates the period, stores it, chooses the FROM clause for the selected node, builds the
    ''' period condition and refills the criteria lists.
    ''' </summary>
    Private Sub cmdVerversen_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim intPeriodeVan As Long = 0
        Dim intPeriodeTot As Long = 0

        ' On an invalid period the stored bounds become 0 and the lists keep their previous
        ' contents.
        If Not InvoerCheck(intPeriodeVan, intPeriodeTot) Then
            intPeriodeVanTotalen = 0
            intPeriodeTotTotalen = 0
            Exit Sub
        Else
            intPeriodeVanTotalen = intPeriodeVan
            intPeriodeTotTotalen = intPeriodeTot
        End If
        Dim sPeriodeVan As String = intPeriodeVan.ToString
        Dim sPeriodeTot As String = intPeriodeTot.ToString

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        ' Tags other than these five fall through, so sqlFROM keeps whatever value the previous
        ' refresh or report left in it.
        Select Case CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
            Case "K1", "P1", "A2"
                'Uurverantwoording DIRECTE uren+indirecte uren
                sqlFROM = " FROM ((((((tblUrenPlanningPerDag LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblNAW ON tblUrenPlanningPerDag.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID) INNER JOIN DatumTabel13 ON (tblUrenPlanningPerDag.Week = DatumTabel13.Week) AND (tblUrenPlanningPerDag.Jaar = DatumTabel13.Jaar)"
            ' Right joins keep every planning row even when it has no client or no staff record.
            Case "P2", "K2"
                'Uurverantwoording Directe uren - PLANNING zonder gerealiseerde uren en indirecte uren
                sqlFROM = " FROM (((tblPersoneelEigen RIGHT JOIN (tblNAW RIGHT JOIN tblUrenPlanningPerDag ON tblNAW.RelatieID = tblUrenPlanningPerDag.RelatieID) ON tblPersoneelEigen.PersoonID = tblUrenPlanningPerDag.PersoonID) LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID"
        End Select

        ' Compares year plus zero-padded week as text. Example: week 7 of year Y becomes "Y07", so
        ' it sorts before "Y12"; without the pad "Y7" would sort after "Y12" as text.
        sqlWHEREperiode = " WHERE ((CONVERT(VARCHAR, tblUrenPlanningPerDag.[Jaar]) + (CASE WHEN tblUrenPlanningPerDag.[Week]<10 THEN" _
        & " '0' + CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week])  ELSE CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week]) END)) BETWEEN '" _
        & sPeriodeVan & "' AND '" & sPeriodeTot & "')"

        ' Must run after sqlFROM and sqlWHEREperiode are set above, because every list query
        ' concatenates both.
        VulCriteriaLijstjes()

        ' The lists now match the current period and node, so a following report needs no further
        ' refresh.
        pub_bPeriodeGewijzigd = False
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Full reset: clears all filters, returns both ends of the period to the current week and
    ''' zeroes the stored period bounds.
    ''' </summary>
    Private Sub CriteriaLegen()
        cmbEntiteit.SelectedIndex = -1
        cmbKlantVan.SelectedIndex = -1
        cmbKlantTot.SelectedIndex = -1
        cmbWerkcodeVan.SelectedIndex = -1
        cmbWerkcodeTot.SelectedIndex = -1
        cmbWerkcodeCategorie.SelectedIndex = -1
        cmbTab1PersoonFilter.SelectedIndex = -1
        cmbTab1VerslagjaarVan.SelectedIndex = -1
        cmbTab1VerslagjaarTot.SelectedIndex = -1

        Dim intJaar As Integer = 0
        Dim intWeek As Integer = 0
        DateService.GetWeekNumber(DateTime.Now, intWeek, intJaar)
        ' The year text is set before VulWeekLijst runs, so each week list is built for the
        ' current year.
        cmbJaarVan.Text = intJaar.ToString
        cmbJaarTot.Text = intJaar.ToString

        VulWeekLijst(cmbJaarVan, cmbWeekVan)
        VulWeekLijst(cmbJaarTot, cmbWeekTot)
        cmbWeekVan.Text = intWeek.ToString
        cmbWeekTot.Text = intWeek.ToString

        pub_bPeriodeGewijzigd = True
        intPeriodeVanTotalen = 0
        intPeriodeTotTotalen = 0
        intPeriodeVanWeekOverzicht = 0
        intPeriodeTotWeekOverzicht = 0
        EnableDisableRapport()
    End Sub
    ''' <summary>
    ''' Turns the four period combos into two numbers of the form year followed by a two-digit week
    ''' and returns True only when start is not after end. Example: year Y week 9 to year Y week 14
    ''' gives Y09 and Y14, which passes; week 40 to week 5 of one year gives Y40 &gt; Y05 and fails.
    ''' </summary>
    Private Function InvoerCheck(ByRef intPeriodeVan As Long, ByRef intPeriodeTot As Long) As Boolean
        Dim sPeriodeVan As String
        Dim sPeriodeTot As String
        Dim sInfo As String
        ' All four combos must have text; otherwise the missing-period message is shown.
        If cmbJaarVan.Text = "" Or cmbJaarTot.Text = "" Or cmbWeekVan.Text = "" Or cmbWeekTot.Text = "" Then
            sInfo = "U heeft geen periode-reeks aangegeven. Doet u dit eerst."
        Else

            ' One-digit weeks get a leading zero so the number keeps the year-week layout used by
            ' the SQL period condition.
            If cmbWeekVan.Text.Length = 1 Then
                sInfo = "0" & cmbWeekVan.Text
            Else
                sInfo = cmbWeekVan.Text
            End If
            sPeriodeVan = cmbJaarVan.Text & sInfo

            If cmbWeekTot.Text.Length = 1 Then
                sInfo = "0" & cmbWeekTot.Text
            Else
                sInfo = cmbWeekTot.Text
            End If
            sPeriodeTot = cmbJaarTot.Text & sInfo

            ' The ByRef results are filled before the order check, so a caller receives them even
            ' when False is returned.
            intPeriodeVan = CLng(sPeriodeVan)
            intPeriodeTot = CLng(sPeriodeTot)

            If intPeriodeVan > intPeriodeTot Then
                sInfo = "U heeft een incorrecte periode-reeks aangegeven: de eindperiode ligt voor de beginperiode! Probeert u het opnieuw."
            Else
                Return True
            End If
        End If
        ' Both failure paths reach this message box with their own text in sInfo and then return
        ' False.
        PMmisc.msgBoxError(sInfo, "", Me)
        Return False
    End Function

#End Region
#Region "Doubleclick event handlers"
    ''' <summary>
    ''' Selects the tree item under the mouse on a right click, so the following double-click and
    ''' selection handlers act on that item; a click on empty space throws and the catch ignores it.
    ''' </summary>
    Private Sub tvRapporten_MouseRightButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            Dim ptMouse As Point = e.GetPosition(Me.tvRapporten)
            Dim tvItem As New TreeViewItem
            tvItem = FunctiesLocal.GetTreeViewItem(Me.tvRapporten, ptMouse)
            tvItem.IsSelected = True
            tvItem.Focus()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Changing the node changes the FROM clause and the direct-hours restriction, so the lists are
    ''' marked stale.
    ''' </summary>
    Private Sub tvRapporten_SelectedItemChanged(sender As Object, e As System.Windows.RoutedPropertyChangedEventArgs(Of Object))
        pub_bPeriodeGewijzigd = True
        EnableDisableRapport()

    End Sub
    ''' <summary>
    ''' Builds the report for the double-clicked node after validating the period, then refreshes
    ''' the criteria lists if period or node changed since the last refresh.
    ''' </summary>
    Private Sub tvRapporten_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try

            Dim sTag As String = CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
            ' Exits only for tag "0": for "0" both parts of the OrElse are false and Not makes the
            ' test true; any other tag, including an empty one, continues.
            If Not (sTag <> "0" OrElse sTag = "") Then Exit Sub
            '-----------------------------------
            Dim intPeriodeVan As Long = 0
            Dim intPeriodeTot As Long = 0
            If Not InvoerCheck(intPeriodeVan, intPeriodeTot) Then
                intPeriodeVanTotalen = 0
                intPeriodeTotTotalen = 0
                Exit Sub
            Else
                intPeriodeVanTotalen = intPeriodeVan
                intPeriodeTotTotalen = intPeriodeTot
            End If

            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            ' The report is built first with the filters chosen from the current lists; only
            ' afterwards are the lists rebuilt for a changed period.
            MaakRapport(intPeriodeVan, intPeriodeTot)
            If pub_bPeriodeGewijzigd Then cmdVerversen_Click(Nothing, Nothing)
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Maak rapport"
    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal: a'b becomes a''b, and
    ''' Nothing becomes "".
    ''' </summary>
    Private Function SqlWaarde(ByVal sWaarde As String) As String
        If sWaarde Is Nothing Then Return ""
        Return sWaarde.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Builds the SQL for the selected node from the period and every combo filter, runs it and
    ''' opens the matching report; tags A2 to A6 are handed to SamenstellenVergelijkingsRapport
    ''' instead.
    ''' </summary>
    Private Sub MaakRapport(ByVal intPeriodeVan As Long, ByVal intPeriodeTot As Long)
        ' Reset drops rows and columns, so each query can give the table a new schema.
        dtReportQuery.Reset()

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Uitvoeren van query..."
        frmMsg.txtProcedureInfo.Text = "De applicatie zoekt naar uren op basis van uw selectie. Een ogenblik geduld s.v.p."
        frmMsg.Show()
        ' DoEvents lets the message window paint before the long-running query blocks the UI
        ' thread.
        PMmisc.DoEvents()

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Dim sPeriodeVan As String = intPeriodeVan.ToString
        Dim sPeriodeTot As String = intPeriodeTot.ToString
        ' The selection summary starts with the period; each active filter appends one line below
        ' it.
        sTab1SelectieInfo = "Huidige lijst toont: " & Environment.NewLine & "- Periode " & sPeriodeVan & " t/m " & sPeriodeTot & Environment.NewLine
        Dim dtDatumVan As Date = Nothing
        Dim dtDatumTot As Date = Nothing
        '------------------------------------------
        Dim sqlOrderBy As String = ""

        Me.sqlSELECT = ""
        ' The period condition is rebuilt here, so a report uses the current combos even when no
        ' refresh ran after a period change.
        sqlWHEREperiode = " WHERE ((CONVERT(VARCHAR, tblUrenPlanningPerDag.[Jaar]) + (CASE WHEN tblUrenPlanningPerDag.[Week]<10 THEN" _
        & " '0' + CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week])  ELSE CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week]) END)) BETWEEN '" _
        & sPeriodeVan & "' AND '" & sPeriodeTot & "')"

        ' Every filter fragment is emptied first, so a criterion cleared since the last report
        ' does not survive in the shared fields.
        Me.sqlWHEREentiteit = ""
        Me.sqlWHEREklant = ""
        Me.sqlWHEREjaarcode = ""
        Me.sqlWHEREwerkcode = ""
        Me.sqlWHEREwerkcodeCategorie = ""
        Me.sqlWHEREpersoneel = ""
        Me.sqlGROUPby = ""
        sqlOrderBy = ""

        '------------------------------------------
        'Controle of werknemer kiest voor directe- of indirecte uren 

        Select Case CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
            ' K1 and P1 read individual planning rows with the seven daily plan columns and the
            ' seven calendar dates of the week.
            Case "K1", "P1"
                'Uurverantwoording DIRECTE uren+indirecte uren
                Me.sqlSELECT = " SELECT tblUrenPlanningPerDag.IDUrenPerdag, tblUrenPlanningPerDag.[Week] AS WeekSort, tblUrenPlanningPerDag.Jaar, CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week]) AS Week," _
                & " tblUrenPlanningPerDag.RelatieID, tblNAW.ZoekCode, Klanten.KlantNr, tblNAW.BedrijfsNaam, tblUrenPlanningPerDag.PersoonID, tblPersoneelEigen.PersoneelsId," _
                & " tblPersoneelEigen.NaamPersoneel, tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Omschrijving," _
                & " tblUrenPlanningPerDag.Jaarcode AS Verslagjaar, dbo.DatumTabel13.Van AS DatumMa, dbo.DatumTabel13.Van + 1 AS DatumDi, dbo.DatumTabel13.Van + 2 AS DatumWo," _
                & " dbo.DatumTabel13.Van + 3 AS DatumDo, dbo.DatumTabel13.Van + 4 AS DatumVr, dbo.DatumTabel13.Van + 5 AS DatumZa," _
                & " dbo.DatumTabel13.TM AS DatumZo, Plan1, Plan2, Plan3, Plan4, Plan5, Plan6, Plan7, tblWerkcodes.Direct, tblWerkcodes.Indirect, tblEntiteiten.Entiteit"


                ' The inner join with DatumTabel13 drops planning rows whose year and week are
                ' absent there; Van + 1 to Van + 5 give Tuesday to Saturday and TM gives Sunday.
                sqlFROM = " FROM ((((((tblUrenPlanningPerDag LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblNAW ON tblUrenPlanningPerDag.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID) INNER JOIN DatumTabel13 ON (tblUrenPlanningPerDag.Week = DatumTabel13.Week) AND (tblUrenPlanningPerDag.Jaar = DatumTabel13.Jaar)"

                ' K1 sorts by staff ID then work code; P1 puts the company name between them. Both
                ' put the newest week first.
                If CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "K1" Then
                    sqlOrderBy = " ORDER BY tblUrenPlanningPerDag.Jaar DESC , tblUrenPlanningPerDag.Week DESC , tblPersoneelEigen.PersoneelsId, tblUrenPlanningPerDag.Werkcode"
                ElseIf CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "P1" Then
                    sqlOrderBy = " ORDER BY tblUrenPlanningPerDag.Jaar DESC , tblUrenPlanningPerDag.Week DESC , tblPersoneelEigen.PersoneelsId, tblNAW.BedrijfsNaam, tblUrenPlanningPerDag.Werkcode"
                End If

            ' P2 and K2 produce per-row totals instead of daily columns.
            Case "P2", "K2"
                'Uurverantwoording Directe uren BON PLANNING
                Me.sqlSELECT = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblUrenPlanningPerDag.Jaar, " _
                & "tblUrenPlanningPerDag.Week, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN tblWerkcodes.Indirect<>0 THEN 0 ELSE tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]" _
                & "+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7] END AS GeplandDirect," _
                & " CASE WHEN tblWerkcodes.Indirect=0 THEN 0 ELSE tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]" _
                & "+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7] END AS GeplandIndirect," _
                & " tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]" _
                & "+tblUrenPlanningPerDag.[Plan7] AS GeplandTotaal, tblPersoneelEigen.[PlanMa]+tblPersoneelEigen.[PlanDi]+tblPersoneelEigen.[PlanWoe]+tblPersoneelEigen.[PlanDo]+tblPersoneelEigen.[PlanVrij]+tblPersoneelEigen.[PlanZa]+tblPersoneelEigen.[PlanZo] AS BeschikbaarTotaal"

                sqlFROM = " FROM (((tblPersoneelEigen RIGHT JOIN (tblNAW RIGHT JOIN tblUrenPlanningPerDag ON tblNAW.RelatieID = tblUrenPlanningPerDag.RelatieID) ON tblPersoneelEigen.PersoonID = tblUrenPlanningPerDag.PersoonID) LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID"

                If CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "P2" Then
                    sqlOrderBy = " ORDER BY Jaar DESC, Week DESC, PersoneelsID" '2024-04-22
                ElseIf CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "K2" Then
                    sqlOrderBy = " ORDER BY Jaar DESC, Week DESC, Zoekcode" '2024-04-22
                End If

            ' These tags start from actual day registrations instead of planning rows; planned
            ' hours are merged in later.
            Case "A2", "A3", "A4", "A5", "A6"

                ' SelectedItem is used for the years, while the weeks come from Text.
                Dim iJaarVan As Integer = CType(CType(cmbJaarVan.SelectedItem, ComboBoxItem).Content.ToString, Integer)
                Dim iJaarTot As Integer = CType(CType(cmbJaarTot.SelectedItem, ComboBoxItem).Content.ToString, Integer)

                Dim iWeekVan As Integer = CType(cmbWeekVan.Text, Integer)
                Dim iWeekTot As Integer = CType(cmbWeekTot.Text, Integer)

                ' The range runs from the Van date of the start week to the TM date of the end
                ' week, both looked up in DatumTabel13.
                dtDatumVan = PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & iJaarVan & " AND Week=" & iWeekVan & "")
                dtDatumTot = PMdb.GetValue("TM", "DatumTabel13", "Jaar=" & iJaarTot & " AND Week=" & iWeekTot & "")

                ' The dates are turned into literal text by sGetQueryDatumString before they go
                ' into the SQL.
                Dim sDatumVan = PMFuncties.sGetQueryDatumString(dtDatumVan)
                Dim sDatumTot = PMFuncties.sGetQueryDatumString(dtDatumTot)

                ' DATENAME(dw, ...) supplies the weekday name that dtVulVirtualPlanningPMdt uses
                ' to place each registration's hours in a day column; rows without a client get
                ' placeholders, such as " Indirecte uren" as search code, so they group together.
                Me.sqlSELECT = " SELECT tblDagRegistraties.ID, Datum, DATENAME(dw, Datum) AS Dag, DatumTabel13.Jaar AS Jaar, DatumTabel13.Week AS Week, " _
                & "(CONVERT(VARCHAR,[DatumTabel13].[Jaar]) + (CASE WHEN [DatumTabel13].[Week]<10 THEN '0' + CONVERT(VARCHAR,[DatumTabel13].[Week])  ELSE CONVERT(VARCHAR,[DatumTabel13].[Week]) END)) AS WeekSort, " _
                & "DatumTabel13.Van, DatumTabel13.TM, tblDagRegistraties.RelatieID, CASE WHEN tblDagRegistraties.Jaarcode is NULL OR tblDagRegistraties.Jaarcode=0 THEN '' ELSE tblDagRegistraties.Jaarcode END AS Jaarcode," _
                & " CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE BedrijfsNaam END AS BedrijfsNaam, CASE WHEN tblDagRegistraties.RelatieID Is Null THEN ' Indirecte uren' ELSE Zoekcode END AS Zoekcode, " _
                & "CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE KlantNr END AS KlantNr, tblDagRegistraties.PersoonID, PersoneelsID," _
                & " NaamPersoneel, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE WerkcodeID END AS Werkcode, tblWerkcodes.Omschrijving AS Omschrijving, tblDagRegistraties.Aantal"

                ' DatumTabel13 is joined with a comma, a cross join, and the WHERE below keeps
                ' only the week whose Van..TM span contains the registration date.
                sqlFROM = " FROM ((((((tblDagRegistraties LEFT JOIN tblNAW ON tblDagRegistraties.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblDagRegistraties.RelatieID = Klanten.RelatieID)" _
                      & " LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblWerkcodes ON tblDagRegistraties.WerkcodeID = tblWerkcodes.Werkcode)" _
                      & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID), DatumTabel13"
                ' Combines the week match with the date range; SamenstellenVergelijkingsRapport
                ' uses this instead of sqlWHEREperiode for the registrations query.
                Me.sqlWHEREperiodeDagregistraties = " WHERE (((DatumTabel13.Van)<=tblDagRegistraties.[Datum]) AND ((DatumTabel13.TM)>=tblDagRegistraties.[Datum])) AND (Datum BETWEEN '" & sDatumVan & "' AND '" & sDatumTot & "')"

                Me.sqlGROUPby = ""

                ' A4 sorts oldest week first, the other comparison tags newest first.
                If CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "A4" Then
                    sqlOrderBy = " ORDER BY DatumTabel13.Jaar ASC, DatumTabel13.Week ASC"
                Else
                    sqlOrderBy = " ORDER BY DatumTabel13.Jaar DESC, DatumTabel13.Week DESC, tblNAW.Zoekcode, WerkcodeID, tblDagRegistraties.Jaarcode DESC, tblPersoneelEigen.PersoneelsID"
                End If
        End Select

        '------------------------------------------
        'Entiteit

        Dim lngEntiteitID As Long = 0
        ' A selection that cannot be converted to Long, such as an empty value, lands in the catch
        ' and means no entity filter.
        Try
            lngEntiteitID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
        Catch ex As Exception
            lngEntiteitID = 0
        End Try
        If lngEntiteitID <> 0 Then
            Me.sqlWHEREentiteit = " AND ((tblEntiteiten.ID) = " & lngEntiteitID & ") "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op entiteit: " & cmbEntiteit.Text & Environment.NewLine
        End If

        'Werkcode
        Dim sWerkcodeVan As String = ""
        Dim sWerkcodeTot As String = ""
        Try
            sWerkcodeVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeVan), "Werkcode")
            sWerkcodeTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeTot), "Werkcode")
        Catch ex As Exception

        End Try

        ' Both ends give a BETWEEN range; with only one end the filter is an equality. Example:
        ' start 100 and no end gives Werkcode = '100'.
        If sWerkcodeVan <> "" And sWerkcodeTot <> "" Then
            ' The work code is qualified with tblUrenPlanningPerDag; for the registrations query
            ' that prefix is removed later.
            Me.sqlWHEREwerkcode = " AND ((tblUrenPlanningPerDag.Werkcode) BETWEEN '" & SqlWaarde(sWerkcodeVan) & "' AND '" & SqlWaarde(sWerkcodeTot) & "') "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op werkcodereeks: van " & sWerkcodeVan & " t/m " & sWerkcodeTot & Environment.NewLine
        ElseIf sWerkcodeVan <> "" Then
            Me.sqlWHEREwerkcode = " AND ((tblUrenPlanningPerDag.Werkcode) = '" & SqlWaarde(sWerkcodeVan) & "') "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op werkcode: " & sWerkcodeVan & Environment.NewLine
        ElseIf sWerkcodeTot <> "" Then
            Me.sqlWHEREwerkcode = " AND ((tblUrenPlanningPerDag.Werkcode) = '" & SqlWaarde(sWerkcodeTot) & "') "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op werkcode: " & sWerkcodeTot & Environment.NewLine
        Else
            Me.sqlWHEREwerkcode = ""
        End If

        'Controle of directe/indirecte uren

        Select Case CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
            Case "K1", "P1", "K2"
                'Directe uren
                Me.sqlWHEREwerkcode = Me.sqlWHEREwerkcode & " AND (tblWerkcodes.Indirect=0)"
            Case Else
                'Niks
        End Select

        'Werkcodecategorie
        Dim sWerkcodeCategorie As String = ""
        Try
            sWerkcodeCategorie = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorie), "Categorie")
        Catch ex As Exception
            sWerkcodeCategorie = ""
        End Try

        ' The group filter compares the group name, the value the group combo carries.
        If sWerkcodeCategorie <> "" Then
            Me.sqlWHEREwerkcodeCategorie = " AND (tblWerkcodegroepen.Naam='" & SqlWaarde(sWerkcodeCategorie) & "') "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op werkcodecategorie: " & sWerkcodeCategorie & Environment.NewLine
        End If

        'Medewerker
        '-------------------------------------
        Dim sPersoonID As String = ""
        Try
            sPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTab1PersoonFilter), "PersoneelsID").ToString
        Catch ex As Exception
            sPersoonID = ""
        End Try

        If sPersoonID <> "" Then
            ' PersoneelsID is left unqualified so the fragment works in both the planning and the
            ' registrations queries.
            Me.sqlWHEREpersoneel = " AND ((PersoneelsID) = '" & SqlWaarde(sPersoonID) & "') "
            sTab1SelectieInfo = sTab1SelectieInfo & "- Gefilterd op medewerker: " & sPersoonID & Environment.NewLine
        End If

        'Verslagjaarcode

        Dim lngJaarCodeVan As Long = 0
        Dim lngJaarCodeTot As Long = 0
        ' Both report years are read in one Try, so if the start value fails to convert the end
        ' value is never read and both stay 0.
        Try
            lngJaarCodeVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTab1VerslagjaarVan), "Jaarcode")
            lngJaarCodeTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTab1VerslagjaarTot), "Jaarcode")
        Catch ex As Exception

        End Try

        ' Report years are numeric and go in without quotes, so SqlWaarde is not needed; 0 on
        ' either side means that side is empty.
        If lngJaarCodeVan <> 0 And lngJaarCodeTot <> 0 Then
            Me.sqlWHEREjaarcode = " AND ((Jaarcode) BETWEEN " & lngJaarCodeVan & " AND " & lngJaarCodeTot & ") "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op boekjaarreeks: van " & lngJaarCodeVan.ToString & " t/m " & lngJaarCodeTot.ToString & Environment.NewLine
        ElseIf lngJaarCodeVan <> 0 Then
            Me.sqlWHEREjaarcode = " AND ((Jaarcode) = " & lngJaarCodeVan & ") "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op boekjaar: " & lngJaarCodeVan.ToString & Environment.NewLine
        ElseIf lngJaarCodeTot <> 0 Then
            Me.sqlWHEREjaarcode = " AND ((Jaarcode) = " & lngJaarCodeTot & ") "
            Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op boekjaar: " & lngJaarCodeTot.ToString & Environment.NewLine
        Else
            Me.sqlWHEREjaarcode = ""
        End If

        'Klanten
        Dim sKlantVan As String = ""
        Dim sKlantTot As String = ""
        Try
            sKlantVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "ZoekWaarde")
            sKlantTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "ZoekWaarde")
        Catch ex As Exception

        End Try

        ' The same BETWEEN or equality rules apply to clients, on ZoekCode or on KlantNr depending
        ' on chkKlantNr.
        If chkKlantNr.IsChecked = False Then
            If sKlantVan <> "" And sKlantTot <> "" Then
                Me.sqlWHEREklant = " AND ((ZoekCode) BETWEEN '" & SqlWaarde(sKlantVan) & "' AND '" & SqlWaarde(sKlantTot) & "') "
                Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op klantenreeks: van " & sKlantVan & " t/m " & sKlantTot & Environment.NewLine
            ElseIf sKlantVan <> "" Then
                Me.sqlWHEREklant = " AND ((ZoekCode) = '" & SqlWaarde(sKlantVan) & "') "
                Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op klant: " & sKlantVan & Environment.NewLine
            ElseIf sKlantTot <> "" Then
                Me.sqlWHEREklant = " AND ((ZoekCode) = '" & SqlWaarde(sKlantTot) & "') "
                Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op klant: " & sKlantTot & Environment.NewLine
            Else
                Me.sqlWHEREklant = ""
            End If
        Else
            If sKlantVan <> "" And sKlantTot <> "" Then
                Me.sqlWHEREklant = " AND ((KlantNr) BETWEEN '" & SqlWaarde(sKlantVan) & "' AND '" & SqlWaarde(sKlantTot) & "') "
                Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op klantenreeks: van " & sKlantVan & " t/m " & sKlantTot & Environment.NewLine
            ElseIf sKlantVan <> "" Then
                Me.sqlWHEREklant = " AND ((KlantNr) = '" & SqlWaarde(sKlantVan) & "') "
                Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op klant: " & sKlantVan & Environment.NewLine
            ElseIf sKlantTot <> "" Then
                Me.sqlWHEREklant = " AND ((KlantNr) = '" & SqlWaarde(sKlantTot) & "') "
                Me.sTab1SelectieInfo = Me.sTab1SelectieInfo & "- Gefilterd op klant: " & sKlantTot & Environment.NewLine
            Else
                Me.sqlWHEREklant = ""
            End If
        End If

        '2023-05-16 KW/KN als geen selectie gemaakt op klant, directe uren, planning geen indirecten tonen
        Select Case CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
            ' Without a client filter, K1 and P1 leave out indirect work codes.
            Case "K1", "P1"
                If Me.sqlWHEREklant = "" Then
                    Me.sqlWHEREklant = " AND tblWerkcodes.Indirect=0"
                End If
        End Select

        Me.sSelectieInfoExternRapport = Me.sTab1SelectieInfo

        ' The comparison tags need two queries and a merge, so they go through their own routine.
        If CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "A2" OrElse
            CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "A3" OrElse
            CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "A4" OrElse
            CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "A5" OrElse
            CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "A6" Then
            '2024-04-11 in aparte routine rapporteren.
            '2024-04-22 met sortering

            SamenstellenVergelijkingsRapport(sqlOrderBy, CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString)
        Else
            ' Fragment order matters: the period condition opens the WHERE, the AND fragments
            ' follow, then GROUP BY and ORDER BY; an empty fragment adds nothing.
            Dim sSql As String = Me.sqlSELECT & Me.sqlFROM & Me.sqlWHEREperiode & Me.sqlWHEREentiteit & Me.sqlWHEREklant & Me.sqlWHEREwerkcode & Me.sqlWHEREwerkcodeCategorie & Me.sqlWHEREpersoneel & Me.sqlWHEREjaarcode & Me.sqlGROUPby & sqlOrderBy
            '-----------------------------------------
            PMdb.GetData(sSql, Me.dtReportQuery)

            Try
                ' Each tag selects a report definition and dataset name; K1 and P1 share one
                ' dataset, P2 and K2 another. Report errors are swallowed by the catch.
                If CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "K1" Then
                    'Planning directe uren+indirecte uren per klant
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblPlanningPerKlant", "dsUrenPlanning_tblPlanningPerKlant", "rptUrenPlanningPerKlant", "Overzicht planning per klant", Me.sTab1SelectieInfo, "", Me.dtReportQuery)

                ElseIf CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "P1" Then
                    'Planning directe uren+indirecte uren per persoon
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblPlanningPerKlant", "dsUrenPlanning_tblPlanningPerKlant", "rptUrenPlanningPerPersoon", "Overzicht planning directe uren per persoon", Me.sTab1SelectieInfo, "", Me.dtReportQuery)

                ElseIf CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "P2" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblOverzichtPerPersoonPerWeek", "dsUrenPlanning_tblOverzichtPerPersoonPerWeek", "rptUrenPlanningOverzichtPerPersoonPerWeek", "Geplande uren per week, per persoon", Me.sTab1SelectieInfo, "", Me.dtReportQuery)

                ElseIf CType(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString = "K2" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblOverzichtPerPersoonPerWeek", "dsUrenPlanning_tblOverzichtPerPersoonPerWeek", "rptUrenPlanningOverzichtPerKlantPerWeek", "Geplande uren per week, per klant", Me.sTab1SelectieInfo, "", Me.dtReportQuery)

                End If
            Catch ex As Exception

            End Try

        End If

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        ' The message window opened at the start is closed on both paths, after the report call
        ' has returned.
        frmMsg.Close()
    End Sub
    ''' <summary>
    ''' Produces the planned-versus-actual table for tags A2 to A6: actual registrations are spread
    ''' over weekday columns and grouped per key, planning rows are merged in by the same key, and
    ''' the result goes to the report chosen by sTag.
    ''' </summary>
    Private Sub SamenstellenVergelijkingsRapport(ByVal sqlOrderBy As String, ByVal sTag As String)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''Query met werkelijke uren als uitgangspunt''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim sSQL As String = ""
        ' Uses the date-range condition rather than the week-based one, with the same filter
        ' fragments as the planning query below.
        sSQL = Me.sqlSELECT & Me.sqlFROM & Me.sqlWHEREperiodeDagregistraties & Me.sqlWHEREentiteit & Me.sqlWHEREklant & Me.sqlWHEREwerkcode & Me.sqlWHEREwerkcodeCategorie & Me.sqlWHEREpersoneel & Me.sqlWHEREjaarcode & Me.sqlGROUPby & sqlOrderBy
        ' The registrations query has no tblUrenPlanningPerDag table, so that prefix is stripped
        ' from the shared fragments and the columns are named unqualified.
        sSQL = sSQL.Replace("tblUrenPlanningPerDag.", "")

        '-----------------------------------------
        PMdb.GetData(sSQL, Me.dtReportQuery)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''Maak datatable compleet met planninguren''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.dtReportQuery = dtVulVirtualPlanningPMdt(Me.dtReportQuery)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Vullen uren per week met alle kolommen
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.dtReportQuery = dtLINQGetWeekProductieUren(Me.dtReportQuery)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''Actualiteitenset aanvullen met de planuren''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ht As New Hashtable
        Dim sKey As String = ""
        Dim sJaar As String = ""
        Dim sWeek As String = ""
        Dim sJaarcode As String = ""
        Dim sZoekcode As String = ""
        Dim sPersoneelID As String = ""
        Dim sWerkcode As String = ""

        Dim sKeyPlanningSet As String = ""
        Dim sJaarPlanningSet As String = ""
        Dim sWeekPlanningSet As String = ""
        Dim sJaarcodePlanningSet As String = ""
        Dim sZoekcodePlanningSet As String = ""
        Dim sPersoneelIDPlanningSet As String = ""
        Dim sWerkcodePlanningSet As String = ""

        Dim dr2 As DataRow

        ' Indexes every grouped actuals row by year, week, report year, search code, staff ID and
        ' work code, so planning rows can find their partner.
        For Each dr1 As DataRow In Me.dtReportQuery.Select

            'sKey samenstellen
            sJaar = dr1("Jaar").ToString
            sWeek = dr1("Week").ToString
            ' An empty report year becomes "0" here and in the planning loop, so both sides build
            ' the same key.
            If dr1("Jaarcode").ToString <> "" Then
                sJaarcode = dr1("Jaarcode").ToString
            Else
                sJaarcode = "0"
            End If
            sZoekcode = dr1("Zoekcode").ToString
            sPersoneelID = dr1("PersoneelsID").ToString
            sWerkcode = dr1("Werkcode").ToString
            ' Example key for indirect hours: 7_0_ Indirecte uren_P01_100 after the year, with an
            ' empty report year turned into 0.
            sKey = sJaar & "_" & sWeek & "_" & sJaarcode & "_" & sZoekcode & "_" & sPersoneelID & "_" & sWerkcode
            'toevoegen aan hashtable
            ht.Add(sKey, dr1)
        Next

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''Query met planning uren als uitgangspunt''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.sqlSELECT = " SELECT tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, (CONVERT(VARCHAR,[tblUrenPlanningPerDag].[Jaar]) + (CASE WHEN [tblUrenPlanningPerDag].[Week]<10 THEN '0' + CONVERT(VARCHAR,[tblUrenPlanningPerDag].[Week])  ELSE CONVERT(VARCHAR,[tblUrenPlanningPerDag].[Week]) END)) AS WeekSort, tblUrenPlanningPerDag.RelatieID, CASE WHEN tblUrenPlanningPerDag.Jaarcode IS NULL OR tblUrenPlanningPerDag.Jaarcode='' THEN '' ELSE tblUrenPlanningPerDag.Jaarcode END AS Jaarcode, CASE WHEN tblNAW.BedrijfsNaam IS NULL OR tblNAW.BedrijfsNaam='' THEN '-' ELSE tblNAW.BedrijfsNaam END AS BedrijfsNaam, CASE WHEN tblNAW.ZoekCode IS NULL OR tblNAW.ZoekCode='' THEN ' Indirecte uren' ELSE tblNAW.ZoekCode END AS ZoekCode, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, tblUrenPlanningPerDag.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblWerkcodes.Indirect, tblUrenPlanningPerDag.Werkcode, tblWerkcodes.Omschrijving AS Omschrijving, dbo.DatumTabel13.Van AS DatumMa, dbo.DatumTabel13.Van + 1 AS DatumDi, dbo.DatumTabel13.Van + 2 AS DatumWo, dbo.DatumTabel13.Van + 3 AS DatumDo, dbo.DatumTabel13.Van + 4 AS DatumVr, dbo.DatumTabel13.Van + 5 AS DatumZa, dbo.DatumTabel13.TM AS DatumZo, Sum(tblUrenPlanningPerDag.[Plan1]) AS PlanUrenMa, Sum(tblUrenPlanningPerDag.[Plan2]) AS PlanUrenDi, Sum(tblUrenPlanningPerDag.[Plan3]) AS PlanUrenWo, Sum(tblUrenPlanningPerDag.[Plan4]) AS PlanUrenDo, Sum(tblUrenPlanningPerDag.[Plan5]) AS PlanUrenVr, Sum(tblUrenPlanningPerDag.[Plan6]) AS PlanUrenZa, Sum(tblUrenPlanningPerDag.[Plan7]) AS PlanUrenZo"
        Me.sqlFROM = " FROM ((((((tblUrenPlanningPerDag LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblNAW ON tblUrenPlanningPerDag.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID) INNER JOIN DatumTabel13 ON (tblUrenPlanningPerDag.Week = DatumTabel13.Week) AND (tblUrenPlanningPerDag.Jaar = DatumTabel13.Jaar)"
        Me.sqlGROUPby = " GROUP BY DatumTabel13.Van, DatumTabel13.TM, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Jaarcode, tblUrenPlanningPerDag.RelatieID, tblNAW.ZoekCode, Klanten.KlantNr, tblNAW.BedrijfsNaam, tblUrenPlanningPerDag.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblWerkcodes.Omschrijving, tblWerkcodes.Indirect"
        sqlOrderBy = " ORDER BY tblUrenPlanningPerDag.Jaar DESC, tblUrenPlanningPerDag.Week DESC, tblNAW.Zoekcode, tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Jaarcode DESC, tblPersoneelEigen.PersoneelsID"

        ' The planning query is limited by the week-based period condition and keeps the
        ' tblUrenPlanningPerDag prefix in the filter fragments.
        sSql = Me.sqlSELECT & Me.sqlFROM & Me.sqlWHEREperiode & Me.sqlWHEREentiteit & Me.sqlWHEREklant & Me.sqlWHEREwerkcode & Me.sqlWHEREwerkcodeCategorie & Me.sqlWHEREpersoneel & Me.sqlWHEREjaarcode & Me.sqlGROUPby & sqlOrderBy
        '-----------------------------------------
        Dim dtPlanningSet As New DataTable
        PMdb.GetData(sSql, dtPlanningSet)
        '------------------------------------------------
        For Each dr As DataRow In dtPlanningSet.Select("")
            'sKey samenstellen
            sJaarPlanningSet = dr("Jaar").ToString
            sWeekPlanningSet = dr("Week").ToString
            If dr("Jaarcode").ToString <> "" Then
                sJaarcodePlanningSet = dr("Jaarcode").ToString
            Else
                sJaarcodePlanningSet = "0"
            End If
            ' dr("Zoekcode") finds the ZoekCode alias because DataTable column names match
            ' case-insensitively when unambiguous.
            sZoekcodePlanningSet = dr("Zoekcode").ToString
            sPersoneelIDPlanningSet = dr("PersoneelsID").ToString
            sWerkcodePlanningSet = dr("Werkcode").ToString

            sKeyPlanningSet = sJaarPlanningSet & "_" & sWeekPlanningSet & "_" & sJaarcodePlanningSet & "_" & sZoekcodePlanningSet & "_" & sPersoneelIDPlanningSet & "_" & sWerkcodePlanningSet

            '-----------------------------------
            'Check hashtable of deze regel al bestaat
            If ht.ContainsKey(sKeyPlanningSet) Then
                dr2 = CType(ht(sKeyPlanningSet), DataRow)
                'Geplande uren toekennen
                dr2("PlanUrenMa") = CDec(dr("PlanUrenMa"))
                dr2("PlanUrenDi") = CDec(dr("PlanUrenDi"))
                dr2("PlanUrenWo") = CDec(dr("PlanUrenWo"))
                dr2("PlanUrenDo") = CDec(dr("PlanUrenDo"))
                dr2("PlanUrenVr") = CDec(dr("PlanUrenVr"))
                dr2("PlanUrenZa") = CDec(dr("PlanUrenZa"))
                dr2("PlanUrenZo") = CDec(dr("PlanUrenZo"))
            Else
                'Niet aanwezig: aanvullen
                dr2 = Me.dtReportQuery.NewRow()
                dr2("Jaar") = dr("Jaar")
                dr2("Week") = dr("Week")
                dr2("WeekSort") = dr("WeekSort")
                dr2("Jaarcode") = dr("Jaarcode")
                ' Rows without a client get RelatieID 0 and the " Indirecte uren" search code, the
                ' same normalisation the actuals rows received.
                If dr("Zoekcode").ToString = " Indirecte uren" OrElse dr("Zoekcode").ToString.Trim = "" Then
                    'Geen klant = indirecte uren
                    dr2("RelatieID") = 0
                    dr2("KlantNr") = ""
                    dr2("BedrijfsNaam") = ""
                    dr2("Zoekcode") = " Indirecte uren"
                Else
                    dr2("RelatieID") = dr("RelatieID")
                    dr2("KlantNr") = dr("KlantNr")
                    dr2("BedrijfsNaam") = dr("BedrijfsNaam")
                    dr2("Zoekcode") = sZoekcodePlanningSet
                End If

                dr2("PersoonID") = dr("PersoonID")
                dr2("PersoneelsId") = sPersoneelIDPlanningSet
                dr2("NaamPersoneel") = dr("NaamPersoneel")
                dr2("Werkcode") = sWerkcodePlanningSet
                dr2("Omschrijving") = dr("Omschrijving")
                'Plandatums opstellen
                dr2("DatumMa") = dr("DatumMa")
                dr2("DatumDi") = dr("DatumDi")
                dr2("DatumWo") = dr("DatumWo")
                dr2("DatumDo") = dr("DatumDo")
                dr2("DatumVr") = dr("DatumVr")
                dr2("DatumZa") = dr("DatumZa")
                dr2("DatumZo") = dr("DatumZo")
                'Geplande uren toekennen
                dr2("PlanUrenMa") = dr("PlanUrenMa")
                dr2("PlanUrenDi") = dr("PlanUrenDi")
                dr2("PlanUrenWo") = dr("PlanUrenWo")
                dr2("PlanUrenDo") = dr("PlanUrenDo")
                dr2("PlanUrenVr") = dr("PlanUrenVr")
                dr2("PlanUrenZa") = dr("PlanUrenZa")
                dr2("PlanUrenZo") = dr("PlanUrenZo")
                'Gerealiseerde uren toevoegen
                dr2("UrenMa") = 0
                dr2("UrenDi") = 0
                dr2("UrenWo") = 0
                dr2("UrenDo") = 0
                dr2("UrenVr") = 0
                dr2("UrenZa") = 0
                dr2("UrenZo") = 0
                Me.dtReportQuery.Rows.Add(dr2)
            End If
        Next
        'Controle of door de PlanSet er uren aan de Actualeset zijn toegevoegd'
        Me.dtReportQuery.AcceptChanges()

        '2024-04-11
        If sTag = "A2" Then
            'Summaries
            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblVergelijkingPlanVsGerealiseerd", "dsUrenPlanning_tblVergelijkingPlanVsGerealiseerd", "rptUrenPlanningVsUren", "Geplande uren vs gerealiseerde uren per week", Me.sTab1SelectieInfo, "", Me.dtReportQuery)
        ElseIf sTag = "A3" Then
            'Tabelvorm
            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblVergelijkingPlanVsGerealiseerd", "dsUrenPlanning_tblVergelijkingPlanVsGerealiseerd", "rptUrenPlanningVsUrenTableForm", "Geplande uren vs gerealiseerde uren per week", Me.sTab1SelectieInfo, "", Me.dtReportQuery)
        ElseIf sTag = "A4" Then
            'Grafiek
            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblVergelijkingPlanVsGerealiseerd", "dsUrenPlanning_tblVergelijkingPlanVsGerealiseerd", "rptUrenPlanningChart1", "Grafiek geplande uren vs gerealiseerde uren over gekozen periode", Me.sTab1SelectieInfo, "", Me.dtReportQuery)
        ElseIf sTag = "A5" Then
            'Per periode - tabelvorm
            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblVergelijkingPlanVsGerealiseerd", "dsUrenPlanning_tblVergelijkingPlanVsGerealiseerd", "rptUrenPlanningVsUrenPerPeriode", "Geplande uren vs gerealiseerde uren per periode", Me.sTab1SelectieInfo, "", Me.dtReportQuery)
        ElseIf sTag = "A6" Then
            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblVergelijkingPlanVsGerealiseerd", "dsUrenPlanning_tblVergelijkingPlanVsGerealiseerd", "rptUrenPlanningVsUrenPerPeriodeUitgeklapt", "Geplande uren vs gerealiseerde uren per periode", Me.sTab1SelectieInfo, "", Me.dtReportQuery)
        End If
    End Sub
    ''' <summary>
    ''' Converts each day-registration row into a week-shaped row: the hours go into the column of
    ''' its weekday, all seven dates of that week are derived from the registration date and every
    ''' other hour column is 0.
    ''' </summary>
    Public Function dtVulVirtualPlanningPMdt(ByVal dt As DataTable) As DataTable
        Dim dtPlanning As New DataTable
        Dim col As DataColumn

        Try
            ' Jaar and Week are Int16, and RelatieID and PersoonID Int32, because
            ' dtLINQGetWeekProductieUren reads them with Field(Of Int16) and Field(Of Integer).
            dtPlanning.Columns.Add("Jaar", System.Type.GetType("System.Int16"))
            dtPlanning.Columns.Add("Week", System.Type.GetType("System.Int16"))
            dtPlanning.Columns.Add("Jaarcode")
            dtPlanning.Columns.Add("Dag")
            dtPlanning.Columns.Add("Weeksort")
            dtPlanning.Columns.Add("RelatieID", System.Type.GetType("System.Int32"))
            dtPlanning.Columns.Add("Zoekcode")
            dtPlanning.Columns.Add("KlantNr")
            dtPlanning.Columns.Add("BedrijfsNaam")
            dtPlanning.Columns.Add("PersoneelsId")
            dtPlanning.Columns.Add("PersoonID", System.Type.GetType("System.Int32"))
            dtPlanning.Columns.Add("PersoonIDSort")
            dtPlanning.Columns.Add("NaamPersoneel")
            dtPlanning.Columns.Add("Werkcode")
            dtPlanning.Columns.Add("Omschrijving")

            dtPlanning.Columns.Add("UrenMa", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("UrenDi", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("UrenWo", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("UrenDo", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("UrenVr", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("UrenZa", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("UrenZo", System.Type.GetType("System.Decimal"))

            dtPlanning.Columns.Add("PlanUrenMa", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("PlanUrenDi", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("PlanUrenWo", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("PlanUrenDo", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("PlanUrenVr", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("PlanUrenZa", System.Type.GetType("System.Decimal"))
            dtPlanning.Columns.Add("PlanUrenZo", System.Type.GetType("System.Decimal"))

            ' The date columns are typed DateTime so the grouping step can read them as Date?.
            col = New DataColumn("DatumMa")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("DatumDi")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("DatumWo")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("DatumDo")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("DatumVr")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("DatumZa")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("DatumZo")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)

            col = New DataColumn("Van")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)
            col = New DataColumn("TM")
            col.DataType = System.Type.GetType("System.DateTime")
            dtPlanning.Columns.Add(col)

        Catch ex As Exception
            ' If building the schema fails, Clear removes only rows; the columns already added
            ' stay in place.
            dtPlanning.Clear()
        End Try

        For Each dr As DataRow In dt.Rows
            Dim dr2 As DataRow = dtPlanning.NewRow
            dr2("Jaar") = dr("Jaar")
            dr2("Jaarcode") = dr("Jaarcode")
            dr2("Week") = dr("Week")
            dr2("WeekSort") = dr("WeekSort")

            ' Rows without a client get RelatieID 0 rather than DBNull, because Field(Of Integer)
            ' in the grouping step cannot read DBNull.
            If dr("Zoekcode").ToString = " Indirecte uren" OrElse dr("Zoekcode").ToString.Trim = "" Then
                'Geen klant = indirecte uren
                dr2("RelatieID") = 0
                dr2("KlantNr") = ""
                dr2("BedrijfsNaam") = ""
                dr2("Zoekcode") = " Indirecte uren"
            Else
                dr2("RelatieID") = dr("RelatieID")
                dr2("KlantNr") = dr("KlantNr")
                dr2("BedrijfsNaam") = dr("BedrijfsNaam")
                dr2("Zoekcode") = dr("Zoekcode")
            End If

            dr2("PersoonID") = dr("PersoonID")
            dr2("PersoneelsId") = dr("PersoneelsId")
            dr2("NaamPersoneel") = dr("NaamPersoneel")
            dr2("Werkcode") = dr("Werkcode")
            dr2("Omschrijving") = dr("Omschrijving")

            ' All fourteen hour columns start at 0 so the Sum calls in the grouping step never
            ' meet DBNull.
            dr2("UrenMa") = 0
            dr2("UrenDi") = 0
            dr2("UrenWo") = 0
            dr2("UrenDo") = 0
            dr2("UrenVr") = 0
            dr2("UrenZa") = 0
            dr2("UrenZo") = 0

            dr2("PlanUrenMa") = 0
            dr2("PlanUrenDi") = 0
            dr2("PlanUrenWo") = 0
            dr2("PlanUrenDo") = 0
            dr2("PlanUrenVr") = 0
            dr2("PlanUrenZa") = 0
            dr2("PlanUrenZo") = 0

            dr2("Van") = dr("Van")
            dr2("TM") = dr("TM")
            ' The day name comes from DATENAME and only the English names match. Example:
            ' Wednesday with Aantal 3.5 gives UrenWo 3.5, DatumMa two days earlier and DatumZo
            ' four days later. Any other name leaves hours at 0 and the dates empty.
            If dr("Dag").ToString = "Monday" Then
                dr2("UrenMa") = CDec(dr("Aantal"))
                dr2("DatumMa") = dr("Datum")
                dr2("DatumDi") = CDate(dr("Datum")).AddDays(1)
                dr2("DatumWo") = CDate(dr("Datum")).AddDays(2)
                dr2("DatumDo") = CDate(dr("Datum")).AddDays(3)
                dr2("DatumVr") = CDate(dr("Datum")).AddDays(4)
                dr2("DatumZa") = CDate(dr("Datum")).AddDays(5)
                dr2("DatumZo") = CDate(dr("Datum")).AddDays(6)
            ElseIf dr("Dag").ToString = "Tuesday" Then
                dr2("UrenDi") = dr("Aantal")
                dr2("DatumDi") = dr("Datum")
                dr2("DatumMa") = CDate(dr("Datum")).AddDays(-1)
                dr2("DatumWo") = CDate(dr("Datum")).AddDays(1)
                dr2("DatumDo") = CDate(dr("Datum")).AddDays(2)
                dr2("DatumVr") = CDate(dr("Datum")).AddDays(3)
                dr2("DatumZa") = CDate(dr("Datum")).AddDays(4)
                dr2("DatumZo") = CDate(dr("Datum")).AddDays(5)
            ElseIf dr("Dag").ToString = "Wednesday" Then
                dr2("UrenWo") = dr("Aantal")
                dr2("DatumWo") = dr("Datum")
                dr2("DatumMa") = CDate(dr("Datum")).AddDays(-2)
                dr2("DatumDi") = CDate(dr("Datum")).AddDays(-1)
                dr2("DatumDo") = CDate(dr("Datum")).AddDays(1)
                dr2("DatumVr") = CDate(dr("Datum")).AddDays(2)
                dr2("DatumZa") = CDate(dr("Datum")).AddDays(3)
                dr2("DatumZo") = CDate(dr("Datum")).AddDays(4)
            ElseIf dr("Dag").ToString = "Thursday" Then
                dr2("UrenDo") = dr("Aantal")
                dr2("DatumDo") = dr("Datum")
                dr2("DatumMa") = CDate(dr("Datum")).AddDays(-3)
                dr2("DatumDi") = CDate(dr("Datum")).AddDays(-2)
                dr2("DatumWo") = CDate(dr("Datum")).AddDays(-1)
                dr2("DatumVr") = CDate(dr("Datum")).AddDays(1)
                dr2("DatumZa") = CDate(dr("Datum")).AddDays(2)
                dr2("DatumZo") = CDate(dr("Datum")).AddDays(3)
            ElseIf dr("Dag").ToString = "Friday" Then
                dr2("UrenVr") = dr("Aantal")
                dr2("DatumVr") = dr("Datum")
                dr2("DatumMa") = CDate(dr("Datum")).AddDays(-4)
                dr2("DatumDi") = CDate(dr("Datum")).AddDays(-3)
                dr2("DatumWo") = CDate(dr("Datum")).AddDays(-2)
                dr2("DatumDo") = CDate(dr("Datum")).AddDays(-1)
                dr2("DatumZa") = CDate(dr("Datum")).AddDays(1)
                dr2("DatumZo") = CDate(dr("Datum")).AddDays(2)
            ElseIf dr("Dag").ToString = "Saturday" Then
                dr2("UrenZa") = dr("Aantal")
                dr2("DatumZa") = dr("Datum")
                dr2("DatumMa") = CDate(dr("Datum")).AddDays(-5)
                dr2("DatumDi") = CDate(dr("Datum")).AddDays(-4)
                dr2("DatumWo") = CDate(dr("Datum")).AddDays(-3)
                dr2("DatumDo") = CDate(dr("Datum")).AddDays(-2)
                dr2("DatumVr") = CDate(dr("Datum")).AddDays(-1)
                dr2("DatumZo") = CDate(dr("Datum")).AddDays(1)
            ElseIf dr("Dag").ToString = "Sunday" Then
                dr2("UrenZo") = dr("Aantal")
                dr2("DatumZo") = dr("Datum")
                dr2("DatumMa") = CDate(dr("Datum")).AddDays(-6)
                dr2("DatumDi") = CDate(dr("Datum")).AddDays(-5)
                dr2("DatumWo") = CDate(dr("Datum")).AddDays(-4)
                dr2("DatumDo") = CDate(dr("Datum")).AddDays(-3)
                dr2("DatumVr") = CDate(dr("Datum")).AddDays(-2)
                dr2("DatumZa") = CDate(dr("Datum")).AddDays(-1)
            End If
            dtPlanning.Rows.Add(dr2)
        Next
        dtPlanning.AcceptChanges()

        Return dtPlanning
    End Function
    ''' <summary>
    ''' Groups the week-shaped rows by all descriptive columns, including the seven dates, and sums
    ''' the fourteen hour columns. Example: Monday 4 hours and Tuesday 3 hours for the same person,
    ''' code and week give one row with UrenMa 4 and UrenDi 3.
    ''' </summary>
    Private Function dtLINQGetWeekProductieUren(ByVal dt As DataTable) As DataTable
        'LINQ
        'Samenvoegen gegevens aan de hand van de group by kolommen
        '------------------------------------------------
        'Omzetten naar dataset:
        'https://stackoverflow.com/questions/18910799/linq-to-datatable
        '------------------------------------------------

        Dim LINQQuery = _
            From record As DataRow In dt _
            Group By _
                    Zoekcode = record.Field(Of String)("Zoekcode"), _
                    Bedrijfsnaam = record.Field(Of String)("Bedrijfsnaam"), _
                    KlantNr = record.Field(Of String)("KlantNr"), _
                    RelatieID = record.Field(Of Integer)("RelatieID"), _
                    Jaar = record.Field(Of Int16)("Jaar"), _
                    Jaarcode = record.Field(Of String)("Jaarcode"), _
                    Week = record.Field(Of Int16)("Week"), _
                    WeekSort = record.Field(Of String)("WeekSort"), _
                    DatumMa = record.Field(Of Date?)("DatumMa"), _
                    DatumDi = record.Field(Of Date?)("DatumDi"), _
                    DatumWo = record.Field(Of Date?)("DatumWo"), _
                    DatumDo = record.Field(Of Date?)("DatumDo"), _
                    DatumVr = record.Field(Of Date?)("DatumVr"), _
                    DatumZa = record.Field(Of Date?)("DatumZa"), _
                    DatumZo = record.Field(Of Date?)("DatumZo"), _
                    PersoonID = record.Field(Of Integer)("PersoonID"), _
                    PersoneelsID = record.Field(Of String)("PersoneelsId"), _
                    NaamPersoneel = record.Field(Of String)("NaamPersoneel"), _
                    Werkcode = record.Field(Of String)("Werkcode"), _
                    Omschrijving = record.Field(Of String)("Omschrijving") _
            Into UrenMa = Sum(record.Field(Of Decimal)("UrenMa")), UrenDi = Sum(record.Field(Of Decimal)("UrenDi")), UrenWo = Sum(record.Field(Of Decimal)("UrenWo")), UrenDo = Sum(record.Field(Of Decimal)("UrenDo")), UrenVr = Sum(record.Field(Of Decimal)("UrenVr")), UrenZa = Sum(record.Field(Of Decimal)("UrenZa")), UrenZo = Sum(record.Field(Of Decimal)("UrenZo")), PlanUrenMa = Sum(record.Field(Of Decimal)("PlanUrenMa")), PlanUrenDi = Sum(record.Field(Of Decimal)("PlanUrenDi")), PlanUrenWo = Sum(record.Field(Of Decimal)("PlanUrenWo")), PlanUrenDo = Sum(record.Field(Of Decimal)("PlanUrenDo")), PlanUrenVr = Sum(record.Field(Of Decimal)("PlanUrenVr")), PlanUrenZa = Sum(record.Field(Of Decimal)("PlanUrenZa")), PlanUrenZo = Sum(record.Field(Of Decimal)("PlanUrenZo"))

        ' The projection fixes the column order and names that LINQToDataTable turns into the new
        ' table's schema.
        Dim qryProductieUren As Object = From u In LINQQuery _
        Select u.Zoekcode, u.Bedrijfsnaam, u.KlantNr, u.RelatieID, u.Jaar, u.Jaarcode, u.Week, u.WeekSort, u.DatumMa, u.DatumDi, u.DatumWo, _
        u.DatumDo, u.DatumVr, u.DatumZa, u.DatumZo, u.PersoonID, u.PersoneelsID, u.NaamPersoneel, u.Werkcode, u.Omschrijving, _
        u.UrenMa, u.UrenDi, u.UrenWo, u.UrenDo, u.UrenVr, u.UrenZa, u.UrenZo, u.PlanUrenMa, u.PlanUrenDi, _
        u.PlanUrenWo, u.PlanUrenDo, u.PlanUrenVr, u.PlanUrenZa, u.PlanUrenZo

        dt = LINQToDataTable(qryProductieUren)

        Return dt
    End Function
    ''' <summary>
    ''' Converts a sequence of objects into a DataTable with one column per public property of the
    ''' first element; a Nothing sequence gives an empty table, and so does an empty one, with no
    ''' columns at all.
    ''' </summary>
    Public Shared Function LINQToDataTable(Of T)(ByVal linqList As IEnumerable(Of T)) As DataTable
        Dim table As New DataTable
        Dim fields() As Reflection.PropertyInfo = Nothing
        If linqList Is Nothing Then Return table
        For Each row As T In linqList
            ' The schema is taken from the first element only, so every element must have the same
            ' properties.
            If fields Is Nothing Then
                fields = row.GetType.GetProperties()
                For Each fi As Reflection.PropertyInfo In fields
                    Dim ft As Type = fi.PropertyType
                    ' Nullable(Of T) is unwrapped to T because a DataColumn cannot have a Nullable
                    ' type; a missing value is stored as DBNull instead.
                    If ft.IsGenericType AndAlso ft.GetGenericTypeDefinition() Is GetType(Nullable(Of)) Then
                        ft = ft.GetGenericArguments()(0)
                    End If
                    table.Columns.Add(New DataColumn(fi.Name, ft))
                Next
            End If
            Dim dr As DataRow = table.NewRow
            For Each fi As Reflection.PropertyInfo In fields
                ' A property value of Nothing is written as DBNull.Value, since a DataRow does not
                ' accept Nothing for typed columns.
                dr(fi.Name) = If(fi.GetValue(row, Nothing) Is Nothing, DBNull.Value, fi.GetValue(row, Nothing))
            Next
            table.Rows.Add(dr)
        Next
        Return table
    End Function

#End Region
#Region "Opruimacties"

    ''' <summary>
    ''' Stores the client-key choice for the next opening, decrements the application's open-window
    ''' counter and ends the process when this was the last window.
    ''' </summary>
    Private Sub frmOverzichtenPlanning_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim sZoekcodeOfKlantNr As String = "Zoekcode"
        ' Only an explicit True stores "KlantNr"; unchecked or indeterminate store "Zoekcode".
        If Me.chkKlantNr.IsChecked = True Then sZoekcodeOfKlantNr = "KlantNr"

        ConfigService.Current.SetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", sZoekcodeOfKlantNr)

        ' When the count reaches 0 the process is killed immediately, so no code after this point
        ' in the shutdown runs.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        '2017-05-27
        If App.app_iNumberOfOpenedWindows = 0 Then Process.GetCurrentProcess.Kill()

    End Sub

#End Region
#Region "Help"
    ''' <summary>
    ''' Opens the help page for this window through PMmisc.PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/pm-record/time/handleiding-time/planning/overzichten-planning")
    End Sub
#End Region
#Region "Close form by button"
    Private Sub frmClose()
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
