' Dialog for creating a new weekly plan-hours row in tblUrenPlanningPerDag, optionally repeated
' over a range of weeks, or for editing an existing row. The row belongs to the logged-in user or,
' when allowed, to another employee picked in the parent UrenRegistratieWindow. ContentRendered
' does the setup: it reads the parent's selections to decide direct versus indirect hours, year,
' week and person, fills the customer and work-code lists, loads the edited row if there is one,
' and compares per-day totals with the parent's daily maxima. Every change to a day box, whether
' typed or stepped with the up/down buttons, reruns CountUrenAnaloog, CountAlleWeekUren and
' CountSaldo in that order, so the hours-and-minutes labels, the row total and the per-day balance
' stay in step. Saving validates the input, warns when a daily maximum would be exceeded, writes
' one insert per week or a single update, and returns the saved ID and a "new row next" flag
' through two shared properties.
Imports System.Data.Odbc
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaUren
''' <summary>
''' Interaction logic for frmPopUpPlanUrenBewerken.xaml
''' </summary>
Partial Public Class PlanHoursEditWindow
    ''' <summary>
    ''' Must be assigned by the opener before the window renders. ContentRendered, the list fillers,
    ''' saving and closing all read the parent's combos, check boxes, planning list views and daily
    ''' maxima through this field, so a Nothing value fails on first use.
    ''' </summary>
    Public parentForm As UrenRegistratieWindow = Nothing

    ''' <summary>
    ''' Created in the constructor from the configured ODBC connection string. Every query, insert
    ''' and update in this window goes through this one instance, and saving reads its ErrorCount
    ''' and GetErrorText right after each write.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Holds the customer table built by GetKlanten; its DefaultView is what cmbKlant is bound to.
    ''' </summary>
    Dim PMdt As DataTable = Nothing
    Dim PMDTfiller As New ClsDatatables
	''' <summary>
	''' Replaced with a new table each time VulComboWerkcode runs, so switching between direct and
	''' indirect hours rebinds a fresh list instead of adding to the old one.
	''' </summary>
	Dim PMdtWerkcodes As New DataTable

    ''' <summary>
    ''' Shared, so the value outlives this window instance and can be read by the opener after the
    ''' dialog closes to reselect the saved row. Every successful pass through saving overwrites it.
    ''' </summary>
    Public Shared Property iSelectedIDUrenPerDag As Long
        Get
            Return iIDUrenPerDag
        End Get
        Set(value As Long)
            iIDUrenPerDag = value
        End Set
    End Property

    ''' <summary>
    ''' Shared flag that tells the opener whether to start another new row straight away. Saving
    ''' sets it from chkNaOpslaanNweRegel, and cancelling clears it.
    ''' </summary>
    Public Shared Property bMeteenEenNieuwe As Boolean
        Get
            Return blMeteenEenNieuweRegel
        End Get
        Set(value As Boolean)
            blMeteenEenNieuweRegel = value
        End Set
    End Property


    ''' <summary>
    ''' Set by the caller before the window is shown: True opens the dialog for a new row (possibly
    ''' a series of weeks), False edits the row selected in the parent's planning list. Almost every
    ''' branch in setup, totals and saving depends on it, so it cannot be changed after rendering.
    ''' </summary>
    Public blNweWeekregel As Boolean = False
    Dim blIsGeblokkeerd As Boolean

    Dim bDirect As Boolean 'True = directe uren; False = indirecte uren
    Dim iGeselecteerdJaar As Integer 'choice in the combo
    Dim iGeselecteerdeWeek As Integer 'choice in the combo
    ''' <summary>
    ''' iPersoonId is the numeric PersoonID written into inserted rows. sPersoonID holds a
    ''' PersoneelsID string that is used in the header text and compared against
    ''' tblPersoneelEigen.PersoneelsID in the weekly sum queries.
    ''' </summary>
    Dim iPersoonId As Long
    Dim sPersoonID As String
    Dim sGeselecteerdPersoneelsID As String = ""
    Dim sPersoneelsID As String
    Dim pub_dDatumEindVanDeWeek As DateTime 'Einde van de geselecteerde week
    ''' <summary>
    ''' Backing field of iSelectedIDUrenPerDag. It also serves as the edited row's key when loading,
    ''' as the row excluded from the weekly sums, and as the WHERE value of the update.
    ''' </summary>
    Private Shared iIDUrenPerDag As Long
    Dim bOpstartProcedure As Boolean 'om te voorkomen dat de systeemstart de GotFocus en LostFocus events triggert

    Private Shared blMeteenEenNieuweRegel As Boolean
    ''' <summary>
    ''' Per-day sums of the person's other plan rows in the selected week, filled by
    ''' CountAllesReedsGeplandDezeWeek. They start at 0 and keep their previous values when the
    ''' query returns no rows or fails.
    ''' </summary>
    Dim iAllesReedsGeplandMa As Double
    Dim iAllesReedsGeplandDi As Double
    Dim iAllesReedsGeplandWo As Double
    Dim iAllesReedsGeplandDo As Double
    Dim iAllesReedsGeplandVr As Double
    Dim iAllesReedsGeplandZa As Double
    Dim iAllesReedsGeplandZo As Double
    Dim iAllesReedsGeplandTotaal As Double
    ''' <summary>
    ''' Per-day balance: the parent's daily maximum minus (the other rows plus this row's entered
    ''' value), recomputed by CountSaldo. A negative value marks an overrun, and
    ''' DoorgaanNaOverschrijdenDagSaldo checks these fields for the selected week.
    ''' </summary>
    Dim iSaldoMa As Double
    Dim iSaldoDi As Double
    Dim iSaldoWo As Double
    Dim iSaldoDo As Double
    Dim iSaldoVr As Double
    Dim iSaldoZa As Double
    Dim iSaldoZo As Double
    Dim iSaldoTotaal As Double

    ''' <summary>
    ''' Loaded from Fakturering.TariefCodeKeuze in ContentRendered. Only the value "Werkcode"
    ''' changes behaviour, and only for new direct rows, where it switches the work-code list and
    ''' the search dialog to their alternative mode.
    ''' </summary>
    Dim pub_sStandaardTariefKeuze As String = ""
	
	''' <summary>
	''' Defaults the row owner to the logged-in user. Setup that needs the parent waits for
	''' ContentRendered, because parentForm is a public field and can only be assigned after this
	''' constructor has returned.
	''' </summary>
	Public Sub New()

		' Dit aanroep is vereist door designer.
		InitializeComponent()
		iPersoonId = App.PersoonID
		sPersoneelsID = App.PersoneelsID
		PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

	End Sub

	Private Sub frmPopUpPlanUrenBewerken_Loaded(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Runs the setup in a fixed order. The person and tariff choice are resolved first; the lists
    ''' are filled next; the edited row is loaded into the filled lists; then the labels, maxima,
    ''' other rows' sums and balances are computed. Each step reads fields that the earlier ones
    ''' set.
    ''' </summary>
    Private Sub frmPopUpPlanUrenBewerken_ContentRendered(sender As Object, e As EventArgs)

        sGeselecteerdPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(parentForm.cmbPersoneel), "PersoneelsID").ToString
        ' Plans for someone else only when all four conditions hold: the employee picked in the
        ' parent differs from the logged-in one, this is a new row, the parent is not showing all
        ' users, and entry for third parties is allowed. Otherwise the row stays with the
        ' logged-in user. Edit mode takes its owner from the selected row when saving.
        If sGeselecteerdPersoneelsID <> sPersoneelsID And blNweWeekregel And parentForm.chkAllUsers.IsChecked = False And App.IsInvoerDerdenAllowed = True Then
            sPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(parentForm.cmbPersoneel), "PersoneelsID").ToString
            ' Looks up the numeric PersoonID for the chosen staff code so that inserts are stored
            ' under that person; single quotes are doubled to keep the SQL literal intact.
            iPersoonId = PMdb.GetValue("PersoonID", "tblPersoneelEigen", "PersoneelsID='" + Replace(sPersoneelsID, "'", "''") + "'")
            Me.ToolTip = "Pas op: u gaat uren plannen voor een ander dan uzelf!"
        End If
        pub_sStandaardTariefKeuze = PMdb.GetValue("TariefCodeKeuze", "Fakturering").ToString

        ' VulComboBoxes must come first. It decides bDirect and sets the year, the week,
        ' sPersoonID and the week date that VulComboWerkcode, the focus choice and the sum queries
        ' below rely on.
        VulComboBoxes() 'vul de jaarcodes, klanten, weeknummer en koptekst
        VulComboWerkcode() 'fill combobox cmbWerkcode with the work codes
        If bDirect Then
            Me.cmbKlant.Focus()
        Else
            Me.cmbWerkcode.Focus()
        End If
        ' In edit mode the series controls are hidden because an edit touches exactly one row. The
        ' row is loaded only after both lists are bound, so that its RelatieID and Werkcode can be
        ' matched through SelectedValue.
        If blNweWeekregel = False Then
            bOpstartProcedure = True 'GotFocus and LostFocus events of Time textboxes may not be performed!
            txtPlanReeksInfo.Visibility = Windows.Visibility.Hidden
            txtPlanReeksWeken.Visibility = Windows.Visibility.Hidden
            txtPlanReeksInfoTotaal.Visibility = Windows.Visibility.Hidden
            cmdUrenUpPlanReeksWeken.Visibility = Windows.Visibility.Hidden
            cmdUrenDownPlanReeksWeken.Visibility = Windows.Visibility.Hidden
            GetPlanUrenRecord()
        Else
            ' In new-row mode both hour-type boxes stay enabled so the user can switch types
            ' (handled in chkDirecteUren_Click). Direct rows start with no customer and no work
            ' code selected.
            chkDirecteUren.IsEnabled = True
            chkIndirecteUren.IsEnabled = True
            If bDirect = True Then
                chkDirecteUren.IsChecked = True
                cmbKlant.SelectedIndex = -1
                cmbWerkcode.SelectedIndex = -1
            Else
                chkIndirecteUren.IsChecked = True
            End If

        End If
        'As bDirecte uren is true, then set bIsGeblockeerd
        If bDirect And blIsGeblokkeerd Then
            cmbKlant.IsEnabled = False
            chkZoekcode.IsChecked = False
            chkKlantNr.IsChecked = False
            chkZoekcode.IsEnabled = False
            chkKlantNr.IsEnabled = False

            cmbWerkcode.IsEnabled = False
            imgWerkcodeZoeken.IsEnabled = False
        End If
        ' Refreshes the hours-and-minutes labels from whatever the day boxes now hold: the loaded
        ' row's values when editing, or the zeroed defaults from VulComboBoxes.
        CountUrenAnaloog(txtAnaloogMa, txtMa)
        CountUrenAnaloog(txtAnaloogDi, txtDi)
        CountUrenAnaloog(txtAnaloogWo, txtWo)
        CountUrenAnaloog(txtAnaloogDo, txtDo)
        CountUrenAnaloog(txtAnaloogVr, txtVr)
        CountUrenAnaloog(txtAnaloogZa, txtZa)
        CountUrenAnaloog(txtAnaloogZo, txtZo)
        CountAlleWeekUren()

        ' The parent's daily maxima are shown with two decimals. For later weeks of a series,
        ' DoorgaanNaOverschrijdenDagSaldo parses these text boxes back with CDec, so their format
        ' matters there.
        txtMaxPlanMa.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanMa)))
        txtMaxPlanDi.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanDi)))
        txtMaxPlanWo.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanWo)))
        txtMaxPlanDo.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanDo)))
        txtMaxPlanVr.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanVr)))
        txtMaxPlanZa.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanZa)))
        txtMaxPlanZo.Text = String.Format("{0:#0.00}", (Convert.ToDouble(parentForm.iMaxPlanZo)))
        ' The other rows' sums must be loaded before CountSaldo, since each daily balance adds
        ' them to the day box value.
        CountAllesReedsGeplandDezeWeek()
        CountSaldo()


        '***************Set the radiobuttons right:
		Dim format_choice As Integer = 15
		' The minute step comes from the "Minuten" configuration value with "15" as default. A
		' value that cannot be converted to an integer leaves format_choice at 15.
		Try
			format_choice = CInt(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)(
				"PM-Record",
				"frmDagRegistratie",
				"Minuten",
				"15"
			))
		Catch ex As Exception
            'program works further with the default number of minutes, as that is already set.
        End Try
		' 6 selects 6-minute steps, 15 selects 15-minute steps, and any other number selects
		' 1-minute steps. Saving writes back 15, 6 or 1, so the next opening restores the same
		' choice.
		If format_choice = 6 Then
			chk6Min.IsChecked = True
		ElseIf format_choice = 15 Then
			chk15Min.IsChecked = True
		Else
			chk1Min.IsChecked = True
		End If
    End Sub

    ''' <summary>
    ''' Decides the hour type. For a new row it follows the parent's direct/indirect check boxes.
    ''' When editing, or when neither parent box is checked, a ZoekCode of "-" on the selected
    ''' planning row means indirect and anything else means direct. It then prepares the customer
    ''' and jaarcode controls, zeroes the day boxes, and reads year, week, week date and owner from
    ''' the parent.
    ''' </summary>
    Private Sub VulComboBoxes() 'configureren combobox jaartal en weeknummer
        If parentForm.chkDirecteUren.IsChecked = True And blNweWeekregel Then
            bDirect = True
        ElseIf parentForm.chkIndirecteUren.IsChecked = True And blNweWeekregel Then
            bDirect = False
        Else
            If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentForm.lvwUrenPerWeekPlanning), "ZoekCode") = "-" Then
                bDirect = False
            Else
                bDirect = True
            End If
        End If
        If bDirect = True Then
            chkZoekcode.IsEnabled = True
            chkKlantNr.IsEnabled = True
            ' The configuration value ZoekcodeOfKlantNr picks which customer key check box starts
            ' checked. Anything other than "KlantNr", including the default, checks Zoekcode.
            If BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString = "KlantNr" Then
                chkKlantNr.IsChecked = True
            Else
                chkZoekcode.IsChecked = True
            End If
            cmbKlant.IsEnabled = True
            GetKlanten()
        Else
            cmbKlant.IsEnabled = False
            chkZoekcode.IsChecked = False
            chkKlantNr.IsChecked = False
            chkZoekcode.IsEnabled = False
            chkKlantNr.IsEnabled = False
        End If

        'all weekdays are initiated as 0 in the beginning:
        txtMa.Text = "0,00"
        txtDi.Text = "0,00"
        txtWo.Text = "0,00"
        txtDo.Text = "0,00"
        txtVr.Text = "0,00"
        txtZa.Text = "0,00"
        txtZo.Text = "0,00"
        Dim iCurrentWeekNummer As Integer = 0
        Dim iD As Integer
        BRANODEX.Services.DateService.GetWeekNumber(DateTime.Now, iD, iCurrentWeekNummer)
        If bDirect = True Then
            ' Direct rows get a jaarcode list of ten years, from the current year minus 7 through
            ' the current year plus 2. With current year Y the items read Y-7 … Y+2. Saving reads
            ' the selected item's Content back as text.
            Dim jaar As New System.Windows.Controls.ComboBoxItem
            jaar.Content = DateTime.Now.Year - 7
            cmbJaarcode.Items.Add(jaar)
            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year - 6
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year - 5
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year - 4
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year - 3
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year - 2
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year - 1
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year.ToString
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year + 1
            cmbJaarcode.Items.Add(jaar)

            jaar = New ComboBoxItem
            jaar.Content = DateTime.Now.Year + 2
            cmbJaarcode.Items.Add(jaar)

            cmbJaarcode.Text = iCurrentWeekNummer.ToString
        Else
            ' Indirect rows have no jaarcode, so on save iJaarcode keeps its default of 0.
            cmbJaarcode.IsEnabled = False
        End If

        'vul jaartal en weeknummerhouder
        Dim ComboItemJaartal As ComboBoxItem = CType(parentForm.cmbJaar.SelectedItem, ComboBoxItem)
        ' Year and week are taken from the parent's cmbJaar and cmbWeek. When the selected week is
        ' not a ComboBoxItem or nothing is selected, the Catch falls back to the parent's typed
        ' week text.
        iGeselecteerdJaar = CInt(ComboItemJaartal.Content.ToString)
        Dim ComboItemWeeknummer As ComboBoxItem = CType(parentForm.cmbWeek.SelectedItem, ComboBoxItem)
        Try
            iGeselecteerdeWeek = CInt(ComboItemWeeknummer.Content.ToString)
        Catch ex As Exception
            iGeselecteerdeWeek = CInt(parentForm.cmbWeek.Text)

        End Try
        ' Reads the TM value for the chosen year and week from DatumTabel13. It is turned into the
        ' date filter string for the customer and work-code lists and the search dialog.
        pub_dDatumEindVanDeWeek = PMdb.GetValue("TM", "DatumTabel13", "Jaar=" & iGeselecteerdJaar & " AND Week=" & iGeselecteerdeWeek & "")
        ' sPersoonID follows the row owner. A new row uses sPersoneelsID, which may already point
        ' to another employee; an edit uses the PersoneelsID of the selected planning row, so the
        ' sums and the header describe that row's owner.
        If blNweWeekregel Then
            sPersoonID = sPersoneelsID
        Else
            sPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentForm.lvwUrenPerWeekPlanning), "PersoneelsID")
        End If

        Dim strDirectIndirect As String = ""
        If bDirect Then
            strDirectIndirect = "directe"
        Else
            strDirectIndirect = "indirecte"
        End If
        ' New mode starts the series at the selected week with the end week equal to it, i.e. one
        ' week, until the user steps the end week up.
        If blNweWeekregel Then
            dHeader.Title = "Nieuwe " & strDirectIndirect & " planregel van " & sPersoonID & " in week " & iGeselecteerdeWeek.ToString & " van " & iGeselecteerdJaar.ToString
            txtPlanReeksInfo.Text = "Deze planregel laten gelden van week " & iGeselecteerdeWeek.ToString & " van " & iGeselecteerdJaar.ToString & " tot en met week"
            txtPlanReeksWeken.Text = iGeselecteerdeWeek.ToString

        Else
            ' The "new row after save" box is hidden in edit mode. Saving checks its visibility as
            ' well as its check state, so in edit mode it can never request a follow-up row.
            chkNaOpslaanNweRegel.Visibility = Windows.Visibility.Hidden
            dHeader.Title = "Bewerken van bestaande " & strDirectIndirect & " planregel van " & sPersoonID & " in week " & iGeselecteerdeWeek.ToString & " van " & iGeselecteerdJaar.ToString
        End If
    End Sub

    ''' <summary>
    ''' Builds the work-code list for the current mode. Rows of an edited leave type are pinned to
    ''' their own code, direct rows use the tariff-aware helper, and indirect rows get a fixed
    ''' query. The result is bound to cmbWerkcode with the code as selected value.
    ''' </summary>
    Private Sub VulComboWerkcode()
        'Fill work code (the 'code' that defines what type of work was performed, as listed in the table 'tblWerkcodes').

        Dim strWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentForm.lvwUrenPerWeekPlanning), "Werkcode")
        ' Date filter string derived from the week's TM value and passed to the helper so that the
        ' code list matches that week.
        Dim strDatumQuery As String = PMFuncties.sGetQueryDatumString(pub_dDatumEindVanDeWeek)
        Dim strQuery As String = ""
        PMdtWerkcodes = New DataTable
        ' When editing a row whose code equals one of the five codes in the Systeem table
        ' (VakantieCode, BijzonderCode, ZiekteCode, ATVcode, StudieCode), the list gets only that
        ' code under category 'Verlofcode'. The GoTo skips the normal lists, so the code cannot be
        ' changed.
        If blNweWeekregel = False Then
			'voorkomen dat men een werkcode kiest waar de speciale tarieven nu niet aan gelinkt zijn. Daarom wordt in dit geval geen keuze gegeven tussen de 2 werkcodekeuzes.
			If strWerkcode = PMdb.GetValue("VakantieCode", "Systeem").ToString OrElse strWerkcode = PMdb.GetValue("BijzonderCode", "Systeem").ToString OrElse strWerkcode = PMdb.GetValue("ZiekteCode", "Systeem").ToString OrElse strWerkcode = PMdb.GetValue("ATVcode", "Systeem").ToString OrElse strWerkcode = PMdb.GetValue("StudieCode", "Systeem").ToString Then
				strQuery = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, 'Verlofcode' AS Categorie FROM tblWerkcodes WHERE tblWerkcodes.Werkcode='" & Replace(strWerkcode, "'", "''") & "'"
				PMdb.GetData(strQuery, PMdtWerkcodes)
				GoTo Verder
			End If
		End If

		If bDirect Then
            'geef de keuze tussen alleen werkcodes of alleen artikelen, als blNweWeekregel = True EN pub_sStandaardTariefkeuze = Werkcode
            If blNweWeekregel = True Then
                ' The helper's last argument is True only for a new direct row while
                ' TariefCodeKeuze is "Werkcode". Edits of direct rows always use False.
                If pub_sStandaardTariefKeuze = "Werkcode" Then
                    PMdtWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(PMdb, strDatumQuery, 1, True)
                Else
                    PMdtWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(PMdb, strDatumQuery, 1, False)
                End If

            Else
                PMdtWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(PMdb, strDatumQuery, 1, False)

            End If
        Else
            ' Indirect list: active codes flagged indirect and not direct, minus any code that
            ' matches one of the five Systeem codes. Each left join yields Null when there is no
            ' match, and the Is Null tests keep only those unmatched codes. The result is sorted
            ' by code.
            strQuery = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam AS Categorie, '1' AS HasSubs FROM (((((tblWerkcodes LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN Systeem ON tblWerkcodes.Werkcode = Systeem.VakantieCode) LEFT JOIN Systeem AS Systeem_1 ON tblWerkcodes.Werkcode = Systeem_1.ATVCode) LEFT JOIN Systeem AS Systeem_2 ON tblWerkcodes.Werkcode = Systeem_2.ZiekteCode) LEFT JOIN Systeem AS Systeem_3 ON tblWerkcodes.Werkcode = Systeem_3.BijzonderCode) LEFT JOIN Systeem AS Systeem_4 ON tblWerkcodes.Werkcode = Systeem_4.StudieCode WHERE (tblWerkcodes.ActiefJN<>0) AND (tblWerkcodes.Indirect<>0) AND (tblWerkcodes.Direct=0) AND ((Systeem.VakantieCode) Is Null) AND ((Systeem_1.ATVCode) Is Null) AND ((Systeem_2.ZiekteCode) Is Null) AND ((Systeem_3.BijzonderCode) Is Null) AND ((Systeem_4.StudieCode) Is Null) ORDER BY tblWerkcodes.Werkcode"
            PMdb.GetData(strQuery, PMdtWerkcodes)

        End If
        'load combobox
Verder:
        ' SelectedValuePath is the Werkcode column, so loading a row and taking the search
        ' dialog's result can both select by code. The index is then reset so nothing is
        ' preselected.
        cmbWerkcode.DataContext = PMdtWerkcodes
        cmbWerkcode.SelectedValuePath = PMdtWerkcodes.Columns("Werkcode").ToString

        'selected the correct code:
        cmbWerkcode.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Fills cmbKlant for direct rows with the helper's customer table for the week's date filter.
    ''' Indirect rows get an empty selection and a disabled combo.
    ''' </summary>
    Private Sub GetKlanten()
        'Fill NAW-customer list of HRM-user: those managed by this user:
        If bDirect = True Then
            cmbKlant.IsEnabled = True
            PMdt = New DataTable
            Dim strSortering As String = "Zoekcode"
            strSortering = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString
            Dim strDatumQuery As String = PMFuncties.sGetQueryDatumString(pub_dDatumEindVanDeWeek)
            ' "Bedrijfsnaam" is not accepted as a sort key here and is mapped to Zoekcode before
            ' the helper is called.
            If strSortering = "Bedrijfsnaam" Then strSortering = "Zoekcode"
            PMdt = PMDTfiller.dtGetKLanten(PMdb, strSortering, 0, True, strDatumQuery)
            ' The combo is bound to the view sorted on colFirst, so the visible order follows that
            ' column whatever key the helper used.
            PMdt.DefaultView.Sort = "colFirst"
            cmbKlant.DataContext = PMdt.DefaultView
			' RelatieID is the selected value, which GetPlanUrenRecord uses to select the stored
			' customer. Tag only stores the text of the BedrijfsNaam column name.
			cmbKlant.SelectedValuePath = PMdt.Columns("RelatieID").ToString
			cmbKlant.Tag = PMdt.Columns("BedrijfsNaam").ToString

            'select the correct klant
            cmbKlant.SelectedIndex = -1
        Else
            cmbKlant.SelectedIndex = -1
            cmbKlant.IsEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Edit mode only. Reads the row whose ID is on the parent's selected planning line, copies its
    ''' fields into the controls, then puts focus on a day box. Any failure, such as a Null
    ''' RelatieID or Null plan value, lands in the Catch, which shows the error. bOpstartProcedure
    ''' is reset after the Try in every case.
    ''' </summary>
    Private Sub GetPlanUrenRecord()
        Try
            iIDUrenPerDag = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentForm.lvwUrenPerWeekPlanning), "PlanIDUrenPerDag")

            ' Selects by IDUrenPerDag. If several rows came back, the loop would leave the last
            ' one's values. If none come back, the day boxes keep their "0,00" defaults.
            Dim strQuery As String = " SELECT tblUrenPlanningPerDag.IDUrenPerDag, tblUrenPlanningPerDag.PersoonID, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, tblUrenPlanningPerDag.RelatieID, tblNAW.ZoekCode, tblUrenPlanningPerDag.Jaarcode, tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.[Plan1], tblUrenPlanningPerDag.[Plan2], tblUrenPlanningPerDag.[Plan3], tblUrenPlanningPerDag.[Plan4], tblUrenPlanningPerDag.[Plan5], tblUrenPlanningPerDag.[Plan6], tblUrenPlanningPerDag.[Plan7], tblUrenPlanningPerDag.[Omschrijving] FROM tblUrenPlanningPerDag LEFT JOIN tblNAW ON tblUrenPlanningPerDag.RelatieID = tblNAW.RelatieID WHERE (IDUrenPerDag=" & iIDUrenPerDag & ")"

            Using readerPlanningsRegels As OdbcDataReader = PMdb.GetReader(strQuery)
            While readerPlanningsRegels.Read()
                If bDirect = True Then
                    ' Customer and jaarcode are restored only for direct rows; for indirect rows
                    ' those controls are disabled and stay empty.
                    cmbKlant.SelectedValue = CLng(readerPlanningsRegels("RelatieID"))
                    cmbJaarcode.Text = readerPlanningsRegels("Jaarcode").ToString
                End If
                txtID.Text = iIDUrenPerDag.ToString
                txtJaar.Text = iGeselecteerdJaar.ToString
                txtWeek.Text = iGeselecteerdeWeek.ToString
                cmbWerkcode.SelectedValue = readerPlanningsRegels("Werkcode").ToString
                ' Each PlanN column is shown with two decimals in the current culture, e.g. 7.5
                ' becomes "7,50" under nl-NL.
                txtMa.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan1"))))
                txtDi.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan2"))))
                txtWo.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan3"))))
                txtDo.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan4"))))
                txtVr.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan5"))))
                txtZa.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan6"))))
                txtZo.Text = String.Format("{0:#0.00}", (Convert.ToDouble(readerPlanningsRegels("Plan7"))))
                txtExtraOmschr.Text = readerPlanningsRegels("Omschrijving").ToString
            End While
            End Using
            cmbKlant.Focus()

            ' Focus choice: when the shown week differs from the week value GetWeekNumber returns
            ' here, focus goes to the first day still at exactly "0,00". Otherwise it goes to
            ' today's weekday box. If no day is "0,00" in another week, focus stays on cmbKlant.
            Dim iHuidigeWeek As Integer = 0
            Dim tmpDatum As DateTime = DateTime.Now
            Dim iD As Integer = 0
            BRANODEX.Services.DateService.GetWeekNumber(tmpDatum, iHuidigeWeek, iD)
            If CInt(txtWeek.Text) <> iHuidigeWeek Then
                If txtMa.Text = "0,00" Then
                    txtMa.Focus()
                    txtMa.SelectAll()
                ElseIf txtDi.Text = "0,00" Then
                    txtDi.Focus()
                    txtDi.SelectAll()
                ElseIf txtWo.Text = "0,00" Then
                    txtWo.Focus()
                    txtWo.SelectAll()
                ElseIf txtDo.Text = "0,00" Then
                    txtDo.Focus()
                    txtDo.SelectAll()
                ElseIf txtVr.Text = "0,00" Then
                    txtVr.Focus()
                    txtVr.SelectAll()
                ElseIf txtZa.Text = "0,00" Then
                    txtZa.Focus()
                    txtZa.SelectAll()
                ElseIf txtZo.Text = "0,00" Then
                    txtZo.Focus()
                    txtZo.SelectAll()
                End If
            Else
                ' DayOfWeek.ToString returns the English enum name in every culture, so comparing
                ' against "Monday"…"Sunday" works regardless of language settings.
                Dim strDayNow As String = DateTime.Now.DayOfWeek.ToString
                If strDayNow = "Monday" Then
                    txtMa.Focus()
                    txtMa.SelectAll()
                ElseIf strDayNow = "Tuesday" Then
                    txtDi.Focus()
                    txtDi.SelectAll()
                ElseIf strDayNow = "Wednesday" Then
                    txtWo.Focus()
                    txtWo.SelectAll()
                ElseIf strDayNow = "Thursday" Then
                    txtDo.Focus()
                    txtDo.SelectAll()
                ElseIf strDayNow = "Friday" Then
                    txtVr.Focus()
                    txtVr.SelectAll()
                ElseIf strDayNow = "Saturday" Then
                    txtZa.Focus()
                    txtZa.SelectAll()
                ElseIf strDayNow = "Sunday" Then
                    txtZo.Focus()
                    txtZo.SelectAll()
                End If
            End If
        Catch ex As Exception


            ' The message includes the .NET exception text. The dialog stays open with whatever
            ' was loaded before the failure.
            PMmisc.msgBoxError("Fout bij het ophalen van de betreffende planurenregel. Mogelijk is een van de velden leeg of heeft een ongeldige waarde." &
                                    vbNewLine & vbNewLine &
                                    "Neem contact op met de systeembeheerder!" & vbNewLine & vbNewLine &
                                    ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try

        bOpstartProcedure = False 'GotFocus and LostFocus events of Time textboxes may be performed again
    End Sub

    ''' <summary>
    ''' The tooltip is rebuilt on each mouse move from the currently selected customer row, so it
    ''' always shows the current company name.
    ''' </summary>
    Private Sub cmbKlant_MouseMove(sender As Object, e As System.Windows.Input.MouseEventArgs)
        Dim strBedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "BedrijfsNaam")
        cmbKlant.ToolTip = "Bedrijfsnaam: '" & strBedrijfsNaam & "'"
    End Sub

    ''' <summary>
    ''' Mirrors the selected customer's company name in the label next to the combo; with no
    ''' selection the label is cleared.
    ''' </summary>
    Private Sub cmbKlant_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        'Klantnaam naast combobox plaatsen:
        Dim strBedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "BedrijfsNaam")

        If strBedrijfsNaam <> "" Then
            txtKlantBedrijfsNaam.Text = strBedrijfsNaam
        Else
            txtKlantBedrijfsNaam.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the customer tooltip: the selected code's description is re-read on each
    ''' mouse move.
    ''' </summary>
    Private Sub cmbWerkcode_MouseMove(sender As Object, e As System.Windows.Input.MouseEventArgs)
        Dim strOmschrijving As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Omschrijving")
        cmbWerkcode.ToolTip = "Omschrijving: '" & strOmschrijving & "'"
    End Sub

    ''' <summary>
    ''' Opens the work-code search dialog modally with the same mode rules as VulComboWerkcode: the
    ''' date filter and direct flag for direct rows, and the validity flag only for a new direct row
    ''' with TariefCodeKeuze "Werkcode". The wait cursor stays on until the dialog returns.
    ''' </summary>
    Private Sub cmdWerkcodeZoeken_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim frmPopUp As New WerkcodeSelectionWindow
        frmPopUp.parentFormKiesWerkcodesVoorPlanning = Me
        If bDirect Then
            Dim strDatumQuery As String = PMFuncties.sGetQueryDatumString(pub_dDatumEindVanDeWeek)
            frmPopUp.pub_sGeselecteerdeDatum = strDatumQuery
            frmPopUp.pub_bDirect = True
            If blNweWeekregel Then
                If pub_sStandaardTariefKeuze = "Werkcode" Then
                    frmPopUp.pub_bDirectWerkcodeGeldigheid = True
                Else
                    frmPopUp.pub_bDirectWerkcodeGeldigheid = False
                End If
            Else
                frmPopUp.pub_bDirectWerkcodeGeldigheid = False
            End If

        Else
            frmPopUp.pub_bDirect = False

        End If
        Me.ShowInTaskbar = True
        frmPopUp.ShowDialog()
        ' Only a non-empty result changes the selection, so closing the search dialog without a
        ' choice keeps the current work code.
        If frmPopUp.pub_sWerkcode <> "" Then cmbWerkcode.SelectedValue = frmPopUp.pub_sWerkcode
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub cmbWerkcode_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        'Werkcodeomschrijving naast combobox plaatsen:
        Dim strWerkcodeOmschrijving As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Omschrijving")

        If strWerkcodeOmschrijving <> "" Then
            txtWerkcodeOmschrijving.Text = strWerkcodeOmschrijving
        Else
            txtWerkcodeOmschrijving.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each up/down button hands its day box and matching label to TimeUp or TimeDown, which also
    ''' refresh the totals.
    ''' </summary>
    Private Sub cmdUrenUpMa_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtMa, txtAnaloogMa)
    End Sub

    Private Sub cmdUrenUpDi_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtDi, txtAnaloogDi)
    End Sub

    Private Sub cmdUrenUpWo_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtWo, txtAnaloogWo)
    End Sub

    Private Sub cmdUrenUpDo_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtDo, txtAnaloogDo)
    End Sub

    Private Sub cmdUrenUpVr_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtVr, txtAnaloogVr)
    End Sub

    Private Sub cmdUrenUpZa_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtZa, txtAnaloogZa)
    End Sub

    Private Sub cmdUrenUpZo_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtZo, txtAnaloogZo)
    End Sub

    Private Sub cmdUrenDownMa_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtMa, txtAnaloogMa)
    End Sub

    Private Sub cmdUrenDownDi_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtDi, txtAnaloogDi)
    End Sub

    Private Sub cmdUrenDownWo_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtWo, txtAnaloogWo)
    End Sub

    Private Sub cmdUrenDownDo_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtDo, txtAnaloogDo)
    End Sub

    Private Sub cmdUrenDownVr_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtVr, txtAnaloogVr)

    End Sub
    Private Sub cmdUrenDownZa_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtZa, txtAnaloogZa)

    End Sub
    Private Sub cmdUrenDownZo_Click(sender As Object, e As RoutedEventArgs)
		TimeDown(txtZo, txtAnaloogZo)
    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets a typed value replace the old one instead of appending to
    ''' it.
    ''' </summary>
    Private Sub txtMa_GotFocus(sender As Object, e As RoutedEventArgs)
        txtMa.SelectAll()
    End Sub

    Private Sub txtDi_GotFocus(sender As Object, e As RoutedEventArgs)
        txtDi.SelectAll()
    End Sub

    Private Sub txtWo_GotFocus(sender As Object, e As RoutedEventArgs)
        txtWo.SelectAll()
    End Sub

    Private Sub txtDo_GotFocus(sender As Object, e As RoutedEventArgs)
        txtDo.SelectAll()
    End Sub

    Private Sub txtVr_GotFocus(sender As Object, e As RoutedEventArgs)
        txtVr.SelectAll()
    End Sub

    Private Sub txtZa_GotFocus(sender As Object, e As RoutedEventArgs)
        txtZa.SelectAll()
    End Sub

    Private Sub txtZo_GotFocus(sender As Object, e As RoutedEventArgs)
        txtZo.SelectAll()
    End Sub

    ''' <summary>
    ''' Leaving a day box reruns the same chain as the step buttons: the label for that day, the row
    ''' total, then the balances.
    ''' </summary>
    Private Sub txtMa_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogMa, txtMa)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID

        CountSaldo()
    End Sub

    Private Sub txtDi_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogDi, txtDi)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID

        CountSaldo()
    End Sub
    Private Sub txtWo_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogWo, txtWo)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID

        CountSaldo()
    End Sub

    Private Sub txtDo_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogDo, txtDo)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID

        CountSaldo()
    End Sub

    Private Sub txtVr_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogVr, txtVr)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID

        CountSaldo()
    End Sub
    Private Sub txtZa_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogZa, txtZa)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID

        CountSaldo()
    End Sub

    ''' <summary>
    ''' Besides the usual recalculation, leaving the Sunday box moves focus on to the extra
    ''' description box.
    ''' </summary>
    Private Sub txtZo_LostFocus(sender As Object, e As RoutedEventArgs)
        CountUrenAnaloog(txtAnaloogZo, txtZo)
        CountAlleWeekUren()
        'Calculate amount of planhours of this day:
        'Actual selected year, week, relatie, werkcode or planuren-ID
        txtExtraOmschr.Focus()

        CountSaldo()
    End Sub

	''' <summary>
	''' Adds one step to the day value: 0.1 hour for 6 minutes, 0.25 for 15 minutes, or 1/60 for one
	''' minute. The result is written back with two decimals, so rounding carries into the next
	''' step; e.g. two 1-minute steps from 0 give "0,02" and then "0,04".
	''' </summary>
	Private Sub TimeUp(UrenDagBox As TextBox, UrenAnaloogBox As TextBlock)
		Try
			' The text is converted to Double using the current culture. Non-numeric text jumps to
			' the Catch.
			Dim iUren As Double = UrenDagBox.Text
			' Only a value of exactly 24 blocks the step; 23,90 plus 0,25 still becomes "24,15".
			If iUren = 24 Then Exit Sub ' No plan hours anymore possible
			If chk6Min.IsChecked Then
				iUren = iUren + 0.1
			ElseIf chk15Min.IsChecked Then
				iUren = iUren + 0.25
			Else
				iUren = iUren + 0.016666666666666666 '1/60
			End If
			UrenDagBox.text = String.Format("{0:#0.00}", iUren)

        Catch ex As Exception
            UrenDagBox.text = "###"
            UrenDagBox.Focus()
            UrenDagBox.SelectAll()
		End Try
		CountUrenAnaloog(UrenAnaloogBox, UrenDagBox)
		CountAlleWeekUren()
		CountSaldo()
	End Sub

	''' <summary>
	''' Subtracts one step, using the same sizes as TimeUp. There is no lower limit, so "0,00"
	''' stepped down by 15 minutes becomes "-0,25".
	''' </summary>
	Private Sub TimeDown(UrenDagBox As TextBox, UrenAnaloogBox As TextBlock)
		Try
			Dim iUren As Double = UrenDagBox.Text

			If chk6Min.IsChecked Then
				iUren = iUren - 0.1
			ElseIf chk15Min.IsChecked Then
				iUren = iUren - 0.25
			Else
				iUren = iUren - 0.016666666666666666 '1/60
			End If
			UrenDagBox.text = String.Format("{0:#0.00}", iUren)
        Catch ex As Exception
            UrenDagBox.text = "###"
            UrenDagBox.Focus()
            UrenDagBox.SelectAll()
		End Try
		CountUrenAnaloog(UrenAnaloogBox, UrenDagBox)
		CountAlleWeekUren()
		'Calculate amount of planhours of this day:
		'Actual selected year, week, relatie, werkcode or planuren-ID

		CountSaldo()
	End Sub

    ''' <summary>
    ''' Writes "H u, M m" into a label from either a day box's text or, when no box is given, a
    ''' number formatted in the current culture. The text is split at its decimal separator and the
    ''' fraction is converted to minutes. Example: "7,50" gives hours "7" and fraction "0,50", which
    ''' becomes 30, so the label shows "7 u, 30 m".
    ''' </summary>
    Private Sub CountUrenAnaloog(UrenAnaloogBox As TextBlock, Optional UrenDagBox As TextBox = Nothing, Optional iUrenVariable As Double = 0)
        'transform the uren in decimale formaat naar uren + minuten
        'ook bijhouden van de eventuele cel waar er een fout stond (string)
        Dim strUrenIn As String = ""
        If UrenDagBox IsNot Nothing Then
            strUrenIn = UrenDagBox.Text
        Else
            strUrenIn = iUrenVariable.ToString
        End If
        Try
            ' Splits at the last comma, or at the last dot if there is no comma, so both "7,25"
            ' and "7.25" give hours "7" and fraction "25".
            Dim position As Integer = strUrenIn.LastIndexOf(",")
            Dim strUren As String = ""
            Dim strMinuten As String = ""
            If position = -1 Then
                position = strUrenIn.LastIndexOf(".")
            End If
            If position <> -1 Then
                strUren = strUrenIn.Substring(0, position)
                strMinuten = strUrenIn.Substring(position + 1)
            Else
                ' A whole number has no separator; CInt validates it and the minutes become 0.
                ' Text such as "###" fails here and reaches the Catch.
                strUren = CInt(strUrenIn).ToString
                strMinuten = "0"
            End If

            ' The fraction is rebuilt with the separator of nl-NL or en-US/en-EN. In any other
            ' culture the method exits and leaves the label's previous text.
            Dim strCultureInfo As String = System.Globalization.CultureInfo.CurrentCulture.ToString
            If strCultureInfo = "nl-NL" Then
                strMinuten = "0," & strMinuten
            ElseIf strCultureInfo = "en-US" Or strCultureInfo = "en-EN" Then
                strMinuten = "0." & strMinuten
            Else
                Exit Sub
            End If
            Dim dblMinuten As Double = CDbl(strMinuten)
            ' The fraction is rounded to two decimals before multiplying, e.g. "7,33" gives 0.33 ×
            ' 60 = 19.8, which rounds to 20 minutes.
            dblMinuten = Math.Round(dblMinuten, 2) * 60
            Dim iMinuten As Integer = Math.Round(dblMinuten, 0)

            UrenAnaloogBox.Text = strUren & " u, " & iMinuten.ToString & " m"

        Catch ex As Exception
            UrenAnaloogBox.Text = "-"

        End Try

    End Sub

    ''' <summary>
    ''' Adds up the seven day boxes and shows the row total as decimal hours plus hours and minutes.
    ''' For a new row it also shows the total over the chosen week range. A day that fails to parse
    ''' adds nothing, and any later failure sets the total label to "-".
    ''' </summary>
    Private Sub CountAlleWeekUren()
        'totaal uren in de week

        Dim dbUrenTotaal As Double = 0
        Dim txtUrenBox As TextBox = Nothing

        For i As Integer = 1 To 7
            Try
                If i = 1 Then
                    txtUrenBox = txtMa
                ElseIf i = 2 Then
                    txtUrenBox = txtDi
                ElseIf i = 3 Then
                    txtUrenBox = txtWo
                ElseIf i = 4 Then
                    txtUrenBox = txtDo
                ElseIf i = 5 Then
                    txtUrenBox = txtVr
                ElseIf i = 6 Then
                    txtUrenBox = txtZa
                ElseIf i = 7 Then
                    txtUrenBox = txtZo
                End If
                ' Converts dots to commas in the day box text itself, so the user sees the change,
                ' before the text is added to the Double total.
                txtUrenBox.Text = txtUrenBox.Text.Replace(".", ",")
                dbUrenTotaal = dbUrenTotaal + txtUrenBox.Text
            Catch ex As Exception
            End Try
        Next

        Try

            'transform the uren in decimale formaat naar uren + minuten
            Dim strUren As String = ""
            Dim strMinuten As String = ""
            ' The total is split at the comma of its string form and the fraction is multiplied by
            ' 60 without rounding, e.g. 7.5 gives 7 hours and 30 minutes and 7.25 gives 7 hours
            ' and 15 minutes.
            Dim position As Integer = dbUrenTotaal.ToString.LastIndexOf(",")
            If position <> -1 Then
                strUren = dbUrenTotaal.ToString.Substring(0, position)
                strMinuten = dbUrenTotaal.ToString.Substring(position + 1)
            Else
                strUren = dbUrenTotaal.ToString
                strMinuten = "0"
            End If

            Dim strCultureInfo As String = System.Globalization.CultureInfo.CurrentCulture.ToString
            If strCultureInfo = "nl-NL" Then
                strMinuten = "0," & strMinuten
            ElseIf strCultureInfo = "en-US" Or strCultureInfo = "en-EN" Then
                strMinuten = "0." & strMinuten
            Else
                txtAnaloogTotaal.text = "-"
                Exit Sub
            End If

            Dim dblMinuten As Double = CDbl(strMinuten)
            dblMinuten = dblMinuten * 60
            txtAnaloogTotaal.text = "Totaal deze regel: " & String.Format("{0:#0.00}", dbUrenTotaal) & "  (= " & strUren & " uur, " & dblMinuten.ToString & " minuten)"
            txtAnaloogTotaal.ToolTip = "Totaal aantal planuren in deze regel: " & String.Format("{0:#0.00}", dbUrenTotaal) & "  (= " & strUren & " uur, " & dblMinuten.ToString & " minuten)"

            ' Series total for a new row: the number of weeks is end week minus start week plus
            ' one. Example: start week 10, end week 13 and 8 hours per row give 4 weeks and 32
            ' planned hours.
            If blNweWeekregel Then
                Dim dbTotaal As Double = 0
                Try
                    Dim iTeller As Integer = CInt(txtPlanReeksWeken.Text) - iGeselecteerdeWeek + 1
                    dbTotaal = dbUrenTotaal * iTeller
                    'transform the uren in decimale formaat naar uren + minuten
                    strUren = ""
                    strMinuten = ""
                    position = dbTotaal.ToString.LastIndexOf(",")
                    If position <> -1 Then
                        strUren = dbTotaal.ToString.Substring(0, position)
                        strMinuten = dbTotaal.ToString.Substring(position + 1)
                    Else
                        strUren = dbTotaal.ToString
                        strMinuten = "0"
                    End If

                    If strCultureInfo = "nl-NL" Then
                        strMinuten = "0," & strMinuten
                    ElseIf strCultureInfo = "en-US" Or strCultureInfo = "en-EN" Then
                        strMinuten = "0." & strMinuten
                    Else
                        txtPlanReeksInfoTotaal.Text = ""
                        Exit Sub
                    End If

                    dblMinuten = CDbl(strMinuten)
                    dblMinuten = dblMinuten * 60
                    If iTeller = 1 Then
                        txtPlanReeksInfoTotaal.Text = "De ingevoerde waarden leiden tot: " & String.Format("{0:#0.00}", dbTotaal) & "  planuren (= " & strUren & " uur, " & dblMinuten.ToString & " minuten) in 1 week"
                    Else
                        txtPlanReeksInfoTotaal.Text = "De ingevoerde waarden leiden tot: " & String.Format("{0:#0.00}", dbTotaal) & "  planuren (= " & strUren & " uur, " & dblMinuten.ToString & " minuten) in " & iTeller & " weken"
                    End If
                Catch ex As Exception
                    ' Shown when the end-week text is not a number.
                    txtPlanReeksInfoTotaal.Text = "De ingevoerde waarden leiden tot 0 planuren over 1 week"
                End Try

            End If
        Catch ex As Exception
            txtAnaloogTotaal.text = "-"
        End Try
    End Sub

    ''' <summary>
    ''' Loads the per-day sums of the person's other plan rows in the selected year and week into
    ''' the iAllesReedsGepland fields. CountSaldo adds the on-screen values to these sums.
    ''' </summary>
    Private Sub CountAllesReedsGeplandDezeWeek() 'Count all items already planned this week for this employee
        Dim strSqlquery As String = ""
        Try
            strSqlquery = " SELECT Sum(tblUrenPlanningPerDag.[Plan1]) AS Ma, Sum(tblUrenPlanningPerDag.[Plan2]) AS Di, Sum(tblUrenPlanningPerDag.[Plan3]) AS Wo, Sum(tblUrenPlanningPerDag.[Plan4]) AS Do, Sum(tblUrenPlanningPerDag.[Plan5]) AS Vr, Sum(tblUrenPlanningPerDag.[Plan6]) AS Za, Sum(tblUrenPlanningPerDag.[Plan7]) AS Zo, Sum(tblUrenPlanningPerDag.[Plan1]+tblUrenPlanningPerDag.[Plan2]+tblUrenPlanningPerDag.[Plan3]+tblUrenPlanningPerDag.[Plan4]+tblUrenPlanningPerDag.[Plan5]+tblUrenPlanningPerDag.[Plan6]+tblUrenPlanningPerDag.[Plan7]) AS Totaal FROM tblUrenPlanningPerDag LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID WHERE (Jaar=" & iGeselecteerdJaar & ") AND (Week=" & iGeselecteerdeWeek & ") AND (tblPersoneelEigen.PersoneelsID='" & Replace(sPersoonID, "'", "''") & "')"
            If blNweWeekregel = False Then
                ' When editing, the row being edited is excluded so that its stored values are not
                ' counted together with the on-screen values that CountSaldo adds.
                If iIDUrenPerDag <> 0 Then
                    strSqlquery = strSqlquery & " AND (IDUrenPerDag<>" & iIDUrenPerDag & ")"
                End If
            End If
            strSqlquery = strSqlquery & " GROUP BY tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week"

            ' The GROUP BY on year and week yields at most one row. With no rows the fields keep
            ' their current values; Null sums make the assignment fail, and the empty Catch leaves
            ' any remaining fields unchanged.
            Using readerEigenUren As OdbcDataReader = PMdb.GetReader(strSqlquery)
            While readerEigenUren.Read()
                iAllesReedsGeplandMa = readerEigenUren("Ma")
                iAllesReedsGeplandDi = readerEigenUren("Di")
                iAllesReedsGeplandWo = readerEigenUren("Wo")
                iAllesReedsGeplandDo = readerEigenUren("Do")
                iAllesReedsGeplandVr = readerEigenUren("Vr")
                iAllesReedsGeplandZa = readerEigenUren("Za")
                iAllesReedsGeplandZo = readerEigenUren("Zo")
                iAllesReedsGeplandTotaal = readerEigenUren("Totaal")
            End While
            End Using
        Catch ex As Exception
            'Geen planuren = prima
        End Try

    End Sub


    ''' <summary>
    ''' For each day: already planned = other rows + this box, and balance = parent maximum −
    ''' already planned. Both are shown as hours and minutes, and the balance is coloured by sign.
    ''' Example: maximum 8, other rows 5 and this box "4,00" give 9 planned and a balance of −1,
    ''' shown as "-1 u, 0 m".
    ''' </summary>
    Private Sub CountSaldo() 'Count planhours reeds ingevuld deze week
        'Zet de totalen van de reeds ingevulde planuren deze week en het saldo per dag
        Dim dblDagTotaal As Double
        Try
            ' Adding the box text converts it to a number. One unparsable day stops the
            ' calculation for that day and every later day, because the whole sequence shares one
            ' Try.
            dblDagTotaal = iAllesReedsGeplandMa + txtMa.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandMa, , dblDagTotaal)
            iSaldoMa = parentForm.iMaxPlanMa - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoMa, , iSaldoMa)
            SetColorOfText(txtAnaloogSaldoMa, iSaldoMa)

            dblDagTotaal = iAllesReedsGeplandDi + txtDi.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandDi, , dblDagTotaal)
            iSaldoDi = parentForm.iMaxPlanDi - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoDi, , iSaldoDi)
            SetColorOfText(txtAnaloogSaldoDi, iSaldoDi)

            dblDagTotaal = iAllesReedsGeplandWo + txtWo.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandWo, , dblDagTotaal)
            iSaldoWo = parentForm.iMaxPlanWo - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoWo, , iSaldoWo)
            SetColorOfText(txtAnaloogSaldoWo, iSaldoWo)

            dblDagTotaal = iAllesReedsGeplandDo + txtDo.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandDo, , dblDagTotaal)
            iSaldoDo = parentForm.iMaxPlanDo - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoDo, , iSaldoDo)
            SetColorOfText(txtAnaloogSaldoDo, iSaldoDo)


            dblDagTotaal = iAllesReedsGeplandVr + txtVr.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandVr, , dblDagTotaal)
            iSaldoVr = parentForm.iMaxPlanVr - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoVr, , iSaldoVr)
            SetColorOfText(txtAnaloogSaldoVr, iSaldoVr)

            dblDagTotaal = iAllesReedsGeplandZa + txtZa.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandZa, , dblDagTotaal)
            iSaldoZa = parentForm.iMaxPlanZa - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoZa, , iSaldoZa)
            SetColorOfText(txtAnaloogSaldoZa, iSaldoZa)


            dblDagTotaal = iAllesReedsGeplandZo + txtZo.Text
            CountUrenAnaloog(txtAnaloogReedsGeplandZo, , dblDagTotaal)
            iSaldoZo = parentForm.iMaxPlanZo - dblDagTotaal
            CountUrenAnaloog(txtAnaloogSaldoZo, , iSaldoZo)
            SetColorOfText(txtAnaloogSaldoZo, iSaldoZo)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Negative balances get one foreground colour and zero or positive balances another, so
    ''' overruns stand out.
    ''' </summary>
    Private Sub SetColorOfText(UrenAnaloogBox As TextBlock, iValue As Double)
		Dim mConvFromString As New System.Windows.Media.BrushConverter
		If iValue < 0 Then
			UrenAnaloogBox.Foreground = mConvFromString.ConvertFrom("#FF97315A")
		Else
			UrenAnaloogBox.Foreground = mConvFromString.ConvertFrom("#FF1F4467")
		End If
	End Sub

    ''' <summary>
    ''' Only acts for a new row. Checking the box switches to direct hours: it enables the customer
    ''' controls, reloads customers and resets the customer, work-code and jaarcode choices.
    ''' Unchecking switches to indirect hours and disables them. In both cases the header and the
    ''' work-code list are rebuilt, and the parent's chkAlleUren is checked.
    ''' </summary>
    Private Sub chkDirecteUren_Click(sender As Object, e As RoutedEventArgs)
        Dim iHuidigeWeek As Integer = 0
        Dim tmpDatum As DateTime = DateTime.Now
        Dim iD As Integer = 0
        BRANODEX.Services.DateService.GetWeekNumber(tmpDatum, iD, iHuidigeWeek)
        If blNweWeekregel Then
            If chkDirecteUren.IsChecked = True Then
                bDirect = True
                chkZoekcode.IsEnabled = True
                chkKlantNr.IsEnabled = True
                If BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString = "KlantNr" Then
                    chkKlantNr.IsChecked = True
                Else
                    chkZoekcode.IsChecked = True
                End If
                cmbKlant.IsEnabled = True
                GetKlanten()
                cmbKlant.SelectedIndex = -1
                cmbWerkcode.SelectedIndex = -1
                cmbJaarcode.IsEnabled = True
                cmbJaarcode.Text = iHuidigeWeek.ToString
                dHeader.Title = "Nieuwe directe planregel van " & sPersoonID & " in week " & iGeselecteerdeWeek.ToString & " van " & iGeselecteerdJaar.ToString
            Else
                bDirect = False
                cmbKlant.SelectedIndex = -1
                cmbWerkcode.SelectedIndex = -1
				cmbJaarcode.SelectedIndex = -1
				cmbKlant.IsEnabled = False
                chkZoekcode.IsChecked = False
                chkKlantNr.IsChecked = False
                chkZoekcode.IsEnabled = False
                chkKlantNr.IsEnabled = False
                cmbJaarcode.IsEnabled = False
                dHeader.Title = "Nieuwe indirecte planregel van " & sPersoonID & " in week " & iGeselecteerdeWeek.ToString & " van " & iGeselecteerdJaar.ToString

            End If
            VulComboWerkcode()

            parentForm.chkAlleUren.IsChecked = True
        End If

    End Sub

    ''' <summary>
    ''' Raises the series end week by one, up to the highest week that DatumTabel13 lists for the
    ''' selected year, so a series never crosses into the next year. Non-numeric text leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub cmdUrenUpPlanReeksWeken_Click(sender As Object, e As RoutedEventArgs)
        Dim iWeekTot As Integer = 0
        Try
            iWeekTot = txtPlanReeksWeken.Text

        Catch ex As Exception
            Exit Sub
        End Try
        Dim iMaxWeken As Integer = PMdb.GetMax("Week", "DatumTabel13", "Jaar =" & iGeselecteerdJaar)
        If iWeekTot < iMaxWeken Then
            iWeekTot = iWeekTot + 1
            txtPlanReeksWeken.Text = iWeekTot.ToString()
            CountAlleWeekUren()
        End If
    End Sub
    ''' <summary>
    ''' Lowers the end week by one but never below the start week; e.g. start 10 and end 10 stays
    ''' 10.
    ''' </summary>
    Private Sub cmdUrenDownPlanReeksWeken_Click(sender As Object, e As RoutedEventArgs)
        Dim iWeekTot As Integer = 0
        Try
            iWeekTot = txtPlanReeksWeken.Text

        Catch ex As Exception
            Exit Sub
        End Try

        iWeekTot = iWeekTot - 1
        If iWeekTot >= iGeselecteerdeWeek Then
            txtPlanReeksWeken.Text = iWeekTot.ToString()
            CountAlleWeekUren()

        End If
    End Sub

    ''' <summary>
    ''' Saves in stages: it validates customer, jaarcode and work code; normalises the decimal
    ''' separators; rejects an all-zero row; fixes the owner; asks for confirmation if a daily
    ''' maximum is exceeded; and only then writes. The window closes only after the user confirms,
    ''' and the Yes/No question appears only when some daily maximum is exceeded.
    ''' </summary>
    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)
        'Eerst controleren of de invoer klopt. Alleen de uurwaarden per dag mogen 0 zijn.
        If bDirect = True Then
            ' bIsValueOK treats only an empty RelatieID as missing, so a direct row needs a
            ' customer selected from the list.
            If bIsValueOK(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")) = False Then
                OnvolledigIngevoerd(cmbKlant, "Klant")
                Exit Sub
            Else
                Try
                    ' Checks that a selected jaarcode item converts to an integer. With no
                    ' selection the current year is used later.
                    Dim ComboItemJaartal As ComboBoxItem = CType(cmbJaarcode.SelectedItem, ComboBoxItem)
                    Dim iHuidigJaar As Integer = DateTime.Now.Year
                    If ComboItemJaartal IsNot Nothing Then
                        iHuidigJaar = CInt(ComboItemJaartal.Content.ToString)
                    End If
                Catch ex As Exception
                    OnvolledigIngevoerd(cmbJaarcode, "Jaarcode")
                    Exit Sub
                End Try
            End If
        End If
        If bIsValueOK(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")) = False Then
            OnvolledigIngevoerd(cmbWerkcode, "Werkcode")
            Exit Sub
        End If

        Dim strCultureInfo As String = System.Globalization.CultureInfo.CurrentCulture.ToString
        If strCultureInfo = "nl-NL" Then
            txtMa.text = txtMa.text.Replace(".", ",")
            txtDi.text = txtDi.text.Replace(".", ",")
            txtWo.text = txtWo.text.Replace(".", ",")
            txtDo.text = txtDo.text.Replace(".", ",")
            txtVr.text = txtVr.text.Replace(".", ",")
            txtZa.text = txtZa.text.Replace(".", ",")
            txtZo.text = txtZo.text.Replace(".", ",")
        ElseIf strCultureInfo = "en-US" Or strCultureInfo = "en-EN" Then
            txtMa.text = txtMa.text.Replace(",", ".")
            txtDi.text = txtDi.text.Replace(",", ".")
            txtWo.text = txtWo.text.Replace(",", ".")
            txtDo.text = txtDo.text.Replace(",", ".")
            txtVr.text = txtVr.text.Replace(",", ".")
            txtZa.text = txtZa.text.Replace(",", ".")
            txtZo.text = txtZo.text.Replace(",", ".")
        End If

        Dim dbUrenTotaal As Double
        Try
            dbUrenTotaal = Convert.ToDouble(txtMa.Text)
            dbUrenTotaal = dbUrenTotaal + Convert.ToDouble(txtDi.Text)
            dbUrenTotaal = dbUrenTotaal + Convert.ToDouble(txtWo.Text)
            dbUrenTotaal = dbUrenTotaal + Convert.ToDouble(txtDo.Text)
            dbUrenTotaal = dbUrenTotaal + Convert.ToDouble(txtVr.Text)
            dbUrenTotaal = dbUrenTotaal + Convert.ToDouble(txtZa.Text)
            dbUrenTotaal = dbUrenTotaal + Convert.ToDouble(txtZo.Text)
        Catch ex As Exception
            OnvolledigIngevoerd(txtMa, "uren (Ma - Zo)")
            Exit Sub
        End Try

        ' A row whose days add up to exactly 0 is rejected.
        If dbUrenTotaal = 0 Then

            PMmisc.msgBoxError("Het totaal van alle uurwaarden is 0 (nul)!" & vbNewLine & vbNewLine &
                                    "Lege weekregels worden niet opgeslagen. Voer een aantal uren in.", "", Me)
            Exit Sub

        End If

        ' In edit mode the owner's PersoonID is taken from the PersoneelsID selected in the
        ' parent's lvwUrenPerWeek list. In new mode iPersoonId keeps the value from the
        ' constructor or from the switch in ContentRendered.
        If blNweWeekregel = False Then
            Dim juistePersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentForm.lvwUrenPerWeek), "PersoneelsID").ToString
            Dim iJuistePersonenID As Long = PMdb.GetValue("PersoonID", "tblPersoneelEigen", "PersoneelsID='" & Replace(juistePersoneelsID, "'", "''") & "'")
            If Not iPersoonId = iJuistePersonenID Then iPersoonId = iJuistePersonenID
        End If

        Dim strWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode").ToString

        Dim strOmschrijving As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Omschrijving").ToString
        If strOmschrijving.Length > 75 Then
            strOmschrijving = strOmschrijving.Substring(0, 73)
        End If

        Dim lngRelatieID As Long
        Dim iJaarcode As Integer
        ' For direct rows RelatieID comes from the customer combo and Jaarcode from the jaarcode
        ' combo, or the current year when none is selected. Indirect rows keep both at 0.
        If bDirect = True Then
            lngRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
            Dim ComboItemJaartal As ComboBoxItem = CType(cmbJaarcode.SelectedItem, ComboBoxItem)
            iJaarcode = DateTime.Now.Year
            If ComboItemJaartal IsNot Nothing Then
                iJaarcode = ComboItemJaartal.Content.ToString
            End If
        End If

        ' If the user answers No to the overrun warning, nothing is written and the dialog stays
        ' open.
        If DoorgaanNaOverschrijdenDagSaldo() = True Then
			Me.Cursor = Cursors.Wait
			Mouse.OverrideCursor = Me.Cursor
			Dim iTeller As Integer
            If blNweWeekregel Then
                Dim sFouten As String = ""
                ' Inserts one row for each week from the start week to the end week inclusive, all
                ' in the selected year and with the same day values. Example: weeks 10 to 12 give
                ' three inserts. Only the first insert's ID is kept, so the parent reselects the
                ' start week's row.
                For iTeller = iGeselecteerdeWeek To txtPlanReeksWeken.Text
                    Dim htUpdatePlanUren As New Hashtable
                    htUpdatePlanUren.Add("RelatieID", lngRelatieID)
                    htUpdatePlanUren.Add("Jaar", iGeselecteerdJaar)
                    htUpdatePlanUren.Add("Week", iTeller)
                    htUpdatePlanUren.Add("Jaarcode", iJaarcode)
                    htUpdatePlanUren.Add("Werkcode", strWerkcode)
                    htUpdatePlanUren.Add("PersoonID", iPersoonId)
                    htUpdatePlanUren.Add("Plan1", Convert.ToDouble(txtMa.Text))
                    htUpdatePlanUren.Add("Plan2", Convert.ToDouble(txtDi.Text))
                    htUpdatePlanUren.Add("Plan3", Convert.ToDouble(txtWo.Text))
                    htUpdatePlanUren.Add("Plan4", Convert.ToDouble(txtDo.Text))
                    htUpdatePlanUren.Add("Plan5", Convert.ToDouble(txtVr.Text))
                    htUpdatePlanUren.Add("Plan6", Convert.ToDouble(txtZa.Text))
                    htUpdatePlanUren.Add("Plan7", Convert.ToDouble(txtZo.Text))
                    htUpdatePlanUren.Add("Omschrijving", txtExtraOmschr.Text)
                    If iTeller = iGeselecteerdeWeek Then
                        iIDUrenPerDag = PMdb.InsertRecord("tblUrenPlanningPerDag", htUpdatePlanUren)
                    Else
                        PMdb.InsertRecord("tblUrenPlanningPerDag", htUpdatePlanUren)
                    End If
                    ' Errors are collected per week and reported in one message after the loop,
                    ' and the remaining weeks are still attempted.
                    If PMdb.ErrorCount > 0 Then sFouten &= PMdb.GetErrorText(1) & vbNewLine
                Next
                If sFouten <> "" Then PMmisc.msgBoxError("De planuren konden niet worden vastgelegd!" & vbNewLine & vbNewLine & sFouten, sFouten, Me)
            Else
                ' An edit updates only customer, jaarcode, work code, day values and description
                ' for the row's ID. Owner, year and week stay as stored.
                Dim htWhereConditions As New Hashtable
                htWhereConditions.Add("IDUrenPerDag", iIDUrenPerDag)
                Dim htUpdateField As New Hashtable
                htUpdateField.Add("RelatieID", lngRelatieID)
                htUpdateField.Add("Jaarcode", iJaarcode)
                htUpdateField.Add("Werkcode", strWerkcode)
                htUpdateField.Add("Plan1", Convert.ToDouble(txtMa.Text))
                htUpdateField.Add("Plan2", Convert.ToDouble(txtDi.Text))
                htUpdateField.Add("Plan3", Convert.ToDouble(txtWo.Text))
                htUpdateField.Add("Plan4", Convert.ToDouble(txtDo.Text))
                htUpdateField.Add("Plan5", Convert.ToDouble(txtVr.Text))
                htUpdateField.Add("Plan6", Convert.ToDouble(txtZa.Text))
                htUpdateField.Add("Plan7", Convert.ToDouble(txtZo.Text))
                htUpdateField.Add("Omschrijving", txtExtraOmschr.Text)
                PMdb.UpdateRecords("tblUrenPlanningPerDag", htUpdateField, htWhereConditions)
                If PMdb.ErrorCount > 0 Then PMmisc.msgBoxError("De planuren konden niet worden vastgelegd!" & vbNewLine & vbNewLine & PMdb.GetErrorText(1), PMdb.GetErrorText(1), Me)


            End If
			'This information is used to select the correct line and focus when coming back in the urenperweek view
			iSelectedIDUrenPerDag = iIDUrenPerDag
			' A follow-up row is requested only when the box is both checked and visible, which is
			' possible only in new mode.
			If chkNaOpslaanNweRegel.IsChecked And chkNaOpslaanNweRegel.Visibility = Visibility.Visible Then
                blMeteenEenNieuweRegel = True
            Else
                blMeteenEenNieuweRegel = False
            End If
            bMeteenEenNieuwe = blMeteenEenNieuweRegel
            ' Stores the chosen step as 15, 6 or 1 minutes, matching the values ContentRendered
            ' maps back to the radio buttons.
            Dim iMinuten As Integer = 1
            If chk15Min.IsChecked = True Then
                iMinuten = 15
            ElseIf chk6Min.IsChecked = True Then
                iMinuten = 6
            End If
			BRANODEX.Configuration.ConfigService.Current.SetVariable(
				"PM-Record",
				"frmDagRegistratie",
				"Minuten",
				iMinuten
			)

            ' Stores which customer key is checked, so the next opening and VulComboBoxes start
            ' with the same choice.
            Dim zoekcodeoknr As String = "Zoekcode"
            If chkKlantNr.IsChecked = True Then
                zoekcodeoknr = "KlantNr"
            End If
            BRANODEX.Configuration.ConfigService.Current.SetVariable(
				"PM-Record",
				"frmDagRegistratie",
				"ZoekcodeOfKlantNr",
				zoekcodeoknr
			)

            Me.Close()
        End If


    End Sub


    ''' <summary>
    ''' Returns False only for an empty string; any other text, including whitespace, passes.
    ''' </summary>
    Private Function bIsValueOK(strValue As String) As Boolean
        bIsValueOK = True
        If strValue = "" Then bIsValueOK = False
    End Function

    ''' <summary>
    ''' Shows the input error for the named field, including the explanation about decimal
    ''' separators, then puts focus on the offending control.
    ''' </summary>
    Private Sub OnvolledigIngevoerd(ctrl As Control, strField As String)
        PMmisc.msgBoxError("Foutieve waarde in het veld '" & strField & "'!" & vbNewLine & vbNewLine &
                                    "Selecteer in de keuzelijstjes alleen een bestaande waarde en voer boekjaar en uren in met een correcte numerieke waarde (dus zonder alfanumerieke tekens). Wees zorgvuldig in het gebruik van het scheidingsteken voor decimalen: bij een Nederlandse configuratie worden evt. punten in komma's gewijzigd; heeft u een computer met engelstalige configuratie, dan worden komma's vervangen door punten.", "", Me)

        ctrl.Focus()
    End Sub

    ''' <summary>
    ''' Collects one warning line per day on which the plan would exceed the maximum, first for the
    ''' selected week using the iSaldo fields, then for each later week of a new series. Returns
    ''' True when nothing exceeds or the user chooses Yes, and False when the user chooses No.
    ''' </summary>
    Private Function DoorgaanNaOverschrijdenDagSaldo() As Boolean
        'Als de ingevulde waarden het vastgelegde maximum overschrijden voor een dag, kan deze functie dat aangeven en de gebruiker de keuze geven om het opslaan te stoppen
        Dim strDag As String = ""
        Dim dblDagMaxPlantijd As Decimal = 0
        Dim i As Integer = 0
        Dim strGeldigheidFouteWaardesInfo As String = ""
        For i = 1 To 7
            If i = 1 Then
                strDag = "maandag"
                dblDagMaxPlantijd = iSaldoMa
            End If
            If i = 2 Then
                strDag = "dinsdag"
                dblDagMaxPlantijd = iSaldoDi
            End If
            If i = 3 Then
                strDag = "woensdag"
                dblDagMaxPlantijd = iSaldoWo
            End If
            If i = 4 Then
                strDag = "donderdag"
                dblDagMaxPlantijd = iSaldoDo
            End If
            If i = 5 Then
                strDag = "vrijdag"
                dblDagMaxPlantijd = iSaldoVr
            End If
            If i = 6 Then
                strDag = "zaterdag"
                dblDagMaxPlantijd = iSaldoZa
            End If
            If i = 7 Then
                strDag = "zondag"
                dblDagMaxPlantijd = iSaldoZo
            End If
            ' A negative balance means the maximum is exceeded; the message states the overrun as
            ' a positive number of hours.
            If dblDagMaxPlantijd < 0 Then
                strGeldigheidFouteWaardesInfo = strGeldigheidFouteWaardesInfo & "- Als u deze planningsregel zou opslaan wordt het vastgelegde maximum aantal planuren in week " & iGeselecteerdeWeek.ToString & " op " & strDag & " met " & Math.Abs(dblDagMaxPlantijd).ToString & " uren overschreden." & vbNewLine & vbNewLine
            End If
        Next

        If blNweWeekregel Then
            Dim strSqlquery As String = ""
            ' Later weeks are checked only for a new series whose end week lies beyond the start
            ' week; their balances are not on screen, so they are computed here.
            If CInt(txtPlanReeksWeken.Text) > iGeselecteerdeWeek Then
                Dim dblMaPlanTijd As Decimal = 0
                Dim dblDiPlanTijd As Decimal = 0
                Dim dblWoPlanTijd As Decimal = 0
                Dim dblDoPlanTijd As Decimal = 0
                Dim dblVrPlanTijd As Decimal = 0
                Dim dblZaPlanTijd As Decimal = 0
                Dim dblZoPlanTijd As Decimal = 0

                For iTeller As Integer = iGeselecteerdeWeek + 1 To txtPlanReeksWeken.Text
                    Try
                        strSqlquery = " SELECT Sum(tblUrenPlanningPerDag.[Plan1]) AS Ma, Sum(tblUrenPlanningPerDag.[Plan2]) AS Di, Sum(tblUrenPlanningPerDag.[Plan3]) AS Wo, Sum(tblUrenPlanningPerDag.[Plan4]) AS Do, Sum(tblUrenPlanningPerDag.[Plan5]) AS Vr, Sum(tblUrenPlanningPerDag.[Plan6]) AS Za, Sum(tblUrenPlanningPerDag.[Plan7]) AS Zo FROM tblUrenPlanningPerDag LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID WHERE (Jaar=" & iGeselecteerdJaar & ") AND (Week =" & iTeller & ") AND (tblPersoneelEigen.PersoneelsID='" & Replace(sPersoonID, "'", "''") & "')"
                        strSqlquery &= " GROUP BY tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week"

                        Using readerEigenUren As OdbcDataReader = PMdb.GetReader(strSqlquery)
                        If readerEigenUren.HasRows Then
                            While readerEigenUren.Read()

                                ' For weeks that already have rows: maximum − (existing sum +
                                ' entered value), in Decimal. Example: maximum 8, existing 6 and
                                ' entered 3 give −1. A Null sum makes CDec fail, and the Catch
                                ' skips that week without a warning.
                                dblMaPlanTijd = CDec(txtMaxPlanMa.Text) - (CDec(readerEigenUren("Ma")) + CDec(txtMa.Text))
                                dblDiPlanTijd = CDec(txtMaxPlanDi.Text) - (CDec(readerEigenUren("Di")) + CDec(txtDi.Text))
                                dblWoPlanTijd = CDec(txtMaxPlanWo.Text) - (CDec(readerEigenUren("Wo")) + CDec(txtWo.Text))
                                dblDoPlanTijd = CDec(txtMaxPlanDo.Text) - (CDec(readerEigenUren("Do")) + CDec(txtDo.Text))
                                dblVrPlanTijd = CDec(txtMaxPlanVr.Text) - (CDec(readerEigenUren("Vr")) + CDec(txtVr.Text))
                                dblZaPlanTijd = CDec(txtMaxPlanZa.Text) - (CDec(readerEigenUren("Za")) + CDec(txtZa.Text))
                                dblZoPlanTijd = CDec(txtMaxPlanZo.Text) - (CDec(readerEigenUren("Zo")) + CDec(txtZo.Text))

                                For i = 1 To 7
                                    If i = 1 Then
                                        strDag = "maandag"
                                        dblDagMaxPlantijd = dblMaPlanTijd
                                    End If
                                    If i = 2 Then
                                        strDag = "dinsdag"
                                        dblDagMaxPlantijd = dblDiPlanTijd
                                    End If
                                    If i = 3 Then
                                        strDag = "woensdag"
                                        dblDagMaxPlantijd = dblWoPlanTijd
                                    End If
                                    If i = 4 Then
                                        strDag = "donderdag"
                                        dblDagMaxPlantijd = dblDoPlanTijd
                                    End If
                                    If i = 5 Then
                                        strDag = "vrijdag"
                                        dblDagMaxPlantijd = dblVrPlanTijd
                                    End If
                                    If i = 6 Then
                                        strDag = "zaterdag"
                                        dblDagMaxPlantijd = dblZaPlanTijd
                                    End If
                                    If i = 7 Then
                                        strDag = "zondag"
                                        dblDagMaxPlantijd = dblZoPlanTijd
                                    End If
                                    If dblDagMaxPlantijd < 0 Then
                                        strGeldigheidFouteWaardesInfo = strGeldigheidFouteWaardesInfo & "- Als u deze planningsregel zou opslaan wordt het vastgelegde maximum aantal planuren in week " & iTeller.ToString & " op " & strDag & " met " & Math.Abs(dblDagMaxPlantijd).ToString & " uren overschreden." & vbNewLine & vbNewLine
                                    End If
                                Next
                            End While
                        Else
                            ' A week without existing rows compares the entered value with the
                            ' maximum only.
                            dblMaPlanTijd = CDec(txtMaxPlanMa.Text) - CDec(txtMa.Text)
                            dblDiPlanTijd = CDec(txtMaxPlanDi.Text) - CDec(txtDi.Text)
                            dblWoPlanTijd = CDec(txtMaxPlanWo.Text) - CDec(txtWo.Text)
                            dblDoPlanTijd = CDec(txtMaxPlanDo.Text) - CDec(txtDo.Text)
                            dblVrPlanTijd = CDec(txtMaxPlanVr.Text) - CDec(txtVr.Text)
                            dblZaPlanTijd = CDec(txtMaxPlanZa.Text) - CDec(txtZa.Text)
                            dblZoPlanTijd = CDec(txtMaxPlanZo.Text) - CDec(txtZo.Text)

                            For i = 1 To 7
                                If i = 1 Then
                                    strDag = "maandag"
                                    dblDagMaxPlantijd = dblMaPlanTijd
                                End If
                                If i = 2 Then
                                    strDag = "dinsdag"
                                    dblDagMaxPlantijd = dblDiPlanTijd
                                End If
                                If i = 3 Then
                                    strDag = "woensdag"
                                    dblDagMaxPlantijd = dblWoPlanTijd
                                End If
                                If i = 4 Then
                                    strDag = "donderdag"
                                    dblDagMaxPlantijd = dblDoPlanTijd
                                End If
                                If i = 5 Then
                                    strDag = "vrijdag"
                                    dblDagMaxPlantijd = dblVrPlanTijd
                                End If
                                If i = 6 Then
                                    strDag = "zaterdag"
                                    dblDagMaxPlantijd = dblZaPlanTijd
                                End If
                                If i = 7 Then
                                    strDag = "zondag"
                                    dblDagMaxPlantijd = dblZoPlanTijd
                                End If
                                If dblDagMaxPlantijd < 0 Then
                                    strGeldigheidFouteWaardesInfo = strGeldigheidFouteWaardesInfo & "- Als u deze planningsregel zou opslaan wordt het vastgelegde maximum aantal planuren in week " & iTeller.ToString & " op " & strDag & " met " & Math.Abs(dblDagMaxPlantijd).ToString & " uren overschreden." & vbNewLine & vbNewLine
                                End If
                            Next
                        End If
                        End Using
                    Catch ex As Exception
                        'Geen planuren = prima
                    End Try
                Next
            End If
        End If

        ' With warnings present, the user decides; without warnings, saving proceeds without a
        ' question.
        If strGeldigheidFouteWaardesInfo <> "" Then
            If PMmisc.msgBoxInfo("Analyse van uw planning:" & vbNewLine & vbNewLine & strGeldigheidFouteWaardesInfo & "Wilt u toch doorgaan?", System.Windows.MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No Then
                DoorgaanNaOverschrijdenDagSaldo = False
            Else
                DoorgaanNaOverschrijdenDagSaldo = True
            End If
        Else
            DoorgaanNaOverschrijdenDagSaldo = True
        End If
    End Function

    ''' <summary>
    ''' Clears the follow-up flag so the opener does not start a new row after a cancel, then closes
    ''' without saving.
    ''' </summary>
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        blMeteenEenNieuweRegel = False
        bMeteenEenNieuwe = blMeteenEenNieuweRegel
		Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the parent's opacity to 1 if the parent is still loaded; any exception while doing
    ''' so is ignored so that closing is never blocked.
    ''' </summary>
    Private Sub frmPopUpPlanUrenBewerken_Closing(sender As Object, e As ComponentModel.CancelEventArgs)
        Try
            If parentForm.IsLoaded Then
                parentForm.Opacity = 1
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
