' Builds productivity overviews of registered hours from the day-registration tables, either per
' checked employee over a date range or per calendar month, and charts either result. The date
' pickers and the year, entity and department combos all route into VulPersoneelLijst, which
' derives the period and calls VulLijstPersoneel. VulLijstPersoneel rebuilds the employee list and
' stores SQL filter fragments in private fields, which the two overview builders reuse, so that
' list must be refreshed before cmdZoeken runs either builder. Each builder sums hours per
' category, compares them with contract hours, colours each row and appends a totals row keyed by
' the text " Totalen:". VulGrafiekTab3 copies the chosen result and binds detail rows to column
' series and the totals row to bar and pie series. Change handlers stay detached while the combos
' are first filled and are attached only in ContentRendered.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Globalization
Imports BRANODEX

Namespace FenriRaUren
Class ProductiviteitsOverzichtForm : Inherits System.Windows.Window

    ''' <summary>
    ''' Database wrapper opened in the constructor with the configured ODBC connection string; every
    ''' query in this window goes through it, and VulEntiteitsLijst checks its ErrorCount after a
    ''' read.
    ''' </summary>
    Dim PMdb As DataBase = Nothing

    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly PMFuncties As New Functies
    Private ReadOnly PMDTfiller As New ClsDatatables
    ''' <summary>
    ''' Copy of the parent window's department table, sorted on Naam; it feeds the department combo
    ''' and supplies the AfdelingID list for the filter when no single department is selected.
    ''' </summary>
    Public PMdtAfdelingenProductiviteitsoverzichten As DataTable = Nothing
    ''' <summary>
    ''' Employees with registrations in the period, bound to lvwPersoneel; its text column
    ''' Aangevinkt marks who goes into an overview, and it is replaced on every filter change, so
    ''' earlier checks are lost.
    ''' </summary>
    Private PMdtPersoneel As DataTable = Nothing
    ''' <summary>
    ''' Stays Nothing until a per-employee overview has rows; Nothing versus not Nothing decides
    ''' whether the chart tab offers this result.
    ''' </summary>
    Private PMdtProductiviteitsOverzichtTab1 As DataTable = Nothing
    ''' <summary>
    ''' Created once with a fixed schema in the constructor and only cleared afterwards, so its row
    ''' count, not Nothing, tells whether a per-month result exists.
    ''' </summary>
    Private PMdtProductiviteitsOverzichtTab2 As New DataTable
    ''' <summary>
    ''' Copy of the chosen result reduced to its totals row by VulGrafiekTab3; the bar series and
    ''' the pie chart are fed from it.
    ''' </summary>
    Private PMdtTotalen As New DataTable

    ''' <summary>
    ''' Readable description of the filters used for the last overview, shown above its grid and
    ''' reused as the chart tab caption.
    ''' </summary>
    Private priv_sSelectieInfoTab1 As String = ""
    Private priv_sSelectieInfoTab2 As String = ""

    ''' <summary>
    ''' Period bounds set by VulPersoneelLijst; on the per-month tab the begin is moved to the first
    ''' day of its month before it is stored.
    ''' </summary>
    Private priv_dBeginDatum As DateTime = Nothing
    Private priv_dEindDatum As DateTime = Nothing
    ''' <summary>
    ''' Period bounds as produced by sGetQueryDatumString, pasted between quotes into every period
    ''' condition.
    ''' </summary>
    Private priv_sBeginDatum As String = ""
    Private priv_sEindDatum As String = ""

    ''' <summary>
    ''' Inclusive day count and month count of the period, computed in VulPersoneelLijst and written
    ''' as constant columns into every personnel row.
    ''' </summary>
    Private priv_iAantalDagen As Integer = 0
    Private priv_iAantalMaanden As Integer = 0

    Private priv_sSQLjaarcode As String = "" 'wordt gevuld in VulLijstPersoneel
    Private priv_sSQLentiteit As String = "" 'wordt gevuld in VulLijstPersoneel
    Private priv_sSQLafdeling As String = "" 'wordt gevuld in VulLijstPersoneel en gebruikt bij filteren query
    ''' <summary>
    ''' Holds the department part without the function-period condition, because that condition
    ''' names tblPersoneelEigenFuncties, which only the personnel query joins.
    ''' </summary>
    Private priv_sSQLafdelingContracturenQuery As String = "" 'wordt gevuld in VulLijstPersoneel en gebruikt bij filteren query

    ''' <summary>
    ''' Work codes read from the Systeem table by GetVerlofWerkcodes; they stay empty until the
    ''' window content is rendered and are compared as quoted text with WerkcodeID.
    ''' </summary>
    Private priv_sWerkcodeOveruren As String = ""
    Private priv_sWerkcodeVV As String = ""
    Private priv_sWerkcodeBV As String = ""
    Private priv_sWerkcodeZV As String = ""
    Private priv_sWerkcodeSV As String = ""

    ''' <summary>
    ''' Owner window whose PMdtAfdelingen table is copied by VulAfdelingLijst; it has to be assigned
    ''' before the content is rendered.
    ''' </summary>
    Public parentFormProcuctiviteit As UrenRegistratieWindow = Nothing

    Public pub_bAfdelingshoofdProductiviteit As Boolean = False
    Private priv_bToegangFinancieleGegevens As Boolean

#Region "Form And Object Events And Methods"
    ''' <summary>
    ''' Sets up the database connection, the fixed schema of the per-month table and the year and
    ''' entity combos; dates, departments and the employee list wait for ContentRendered.
    ''' </summary>
    Public Sub New()
        ' dit aanroep is vereist voor de Windows form-ontwerpfunctionaliteit.
        InitializeComponent()

        ' Must be created before VulJaarCombo and VulEntiteitsLijst, which both query through it.
        PMdb = New DataBase(PM.Configuration.ConfigService.Current.OdbcConnectionString)

        ' The column names match those the personnel query produces for the per-employee table, so
        ' the grids, the totals code and the chart bindings can use the same names for both
        ' results.
        PMdtProductiviteitsOverzichtTab2.Columns.Add("Maand")
        ' JaarMaand holds yyyyMM text; VulGrafiekTab3 sorts on it, and zero-padding the month
        ' keeps text order chronological.
        PMdtProductiviteitsOverzichtTab2.Columns.Add("JaarMaand")
        PMdtProductiviteitsOverzichtTab2.Columns.Add("Aangevinkt", Type.GetType("System.Boolean"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("AantalDagen", Type.GetType("System.Int16"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("AantalMaanden", Type.GetType("System.Int16"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("ContractUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("ContractUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("DirecteUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("DirecteUrenBedrag", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("DirecteUrenBedragGrafiek", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("DirecteUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("IndirecteUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("IndirecteUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("ZVUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("ZVUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("VVUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("VVUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("BVUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("BVUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("SVUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("SVUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("OverUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("OverUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("TotaalUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("TotaalUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("VerantwoordUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("VerantwoordUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("VerschilUrenAantal", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("VerschilUrenPerc", Type.GetType("System.Decimal"))
        PMdtProductiviteitsOverzichtTab2.Columns.Add("Kleur")

        ' A date set from code before the window is ready would otherwise reload the employee list
        ' through VulPersoneelLijst.
        RemoveHandler dpDatumVan.SelectedDateChanged, AddressOf dpDatumVan_SelectedDateChanged 'onderdrukken tijdens vullen

        ' Both fill routines detach their combo's SelectionChanged handler; ContentRendered
        ' attaches all handlers only once every control has its starting value.
        VulJaarCombo()

        VulEntiteitsLijst()

        ' Users without tariff permission see no Omzet column in either grid and no amount series
        ' in the column chart.
        If Not App.IsTarievenZichtbaarAllowed Then
            HideFinancialColumns(dgProductiviteitPerMedewerker)
            HideFinancialColumns(dgProductiviteitPerMaand)
            ChartColumnSeries3.Visibility = Visibility.Collapsed
        End If

        ' Visibility of the leave columns follows the current state of chkSplitsIndirecteUren, so
        ' the columns start out hidden when the box starts unchecked.
        ShowHideVerlofColumns(False) 'bij starten even aanduiden dat split verlofcodes niet gewenst is

    End Sub

    ''' <summary>
    ''' Runs after the window content is drawn: reads the leave work codes, sets the default period
    ''' to the week so far, fills the department combo, attaches all change handlers and loads the
    ''' employee list once.
    ''' </summary>
    Private Sub frmProductiviteitsOverzicht_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)

        'ContentRendered alternatief voor shown event...

        GetVerlofWerkcodes()

        ' Day-picking mode for both pickers, matching the per-employee tab that is active at
        ' start; tabCtrl_SelectionChanged switches the same properties to True for the per-month
        ' tab.
        dpDatumVan.SetValue(clsDatePickerCalendarFirstDay.IsMonthYearPropertyFirstDay, False)
        dpDatumTot.SetValue(clsDatePickerCalendarLastDay.IsMonthYearPropertyLastDay, False)

        RemoveHandler dpDatumVan.SelectedDateChanged, AddressOf dpDatumVan_SelectedDateChanged 'onderdrukken tijdens vullen
        ' Each picker's handler is detached just before its date is set, so neither assignment
        ' triggers a reload.
        dpDatumVan.SelectedDate = dGetFirstDayOfThisWeek(Date.Today)
        RemoveHandler dpDatumTot.SelectedDateChanged, AddressOf dpDatumTot_SelectedDateChanged 'onderdrukken tijdens vullen
        dpDatumTot.SelectedDate = Date.Today

        dpDatumVan.Focus()

        ' Needs parentFormProcuctiviteit to be assigned; otherwise the swallowed exception leaves
        ' the department combo unfilled.
        VulAfdelingLijst()

        ' Attached only after every combo and picker has its starting value; from here on each
        ' change reloads the employee list.
        AddHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        AddHandler cmbEntiteit.SelectionChanged, AddressOf cmbEntiteit_SelectionChanged
        AddHandler cmbAfdeling.SelectionChanged, AddressOf cmbAfdeling_SelectionChanged
        AddHandler dpDatumVan.SelectedDateChanged, AddressOf dpDatumVan_SelectedDateChanged
        AddHandler dpDatumTot.SelectedDateChanged, AddressOf dpDatumTot_SelectedDateChanged


        'alles staat gepland...

        VulPersoneelLijst()
    End Sub

    ''' <summary>
    ''' Shows or hides the four leave columns, then reruns the overview of the active tab, because
    ''' the totals and percentages depend on whether leave is split off; on the chart tab
    ''' cmdZoeken_Click builds nothing.
    ''' </summary>
    Private Sub chkSplitsIndirecteUren_Click(sender As Object, e As RoutedEventArgs)
        If chkSplitsIndirecteUren.IsChecked = True Then
            ShowHideVerlofColumns(True)
        Else
            ShowHideVerlofColumns(False)
        End If

        'automatisch nieuw overzicht initieren...
        cmdZoeken_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Finds columns by header text, so a column whose header is no longer exactly Omzet stays
    ''' visible.
    ''' </summary>
    Private Sub HideFinancialColumns(ByVal dg As PM.Controls.DataGrid)
        For Each col As DataGridColumn In dg.Columns
            If col.Header IsNot Nothing Then
                If col.Header.ToString = "Omzet" Then
                    ' Hidden, unlike Collapsed, keeps the column's space in the grid layout.
                    col.Visibility = Visibility.Hidden
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows or hides the ZV, VV, BV and SV columns of both grids, matched by header text,
    ''' according to chkSplitsIndirecteUren.
    ''' </summary>
    Private Sub ShowHideVerlofColumns(bTonenJN As Boolean)
        'laatst alle verlofcodes zien in dag en maand overzicht

        For i As Integer = 1 To 2
            Dim dg As New PM.Controls.DataGrid
            ' Loop index 1 stands for the per-employee grid and 2 for the per-month grid.
            If i = 1 Then dg = dgProductiviteitPerMedewerker
            If i = 2 Then dg = dgProductiviteitPerMaand

            For Each col As DataGridColumn In dg.Columns
                If col.Header IsNot Nothing Then
                    If col.Header.ToString = "ZV" Or col.Header.ToString = "VV" Or col.Header.ToString = "BV" Or col.Header.ToString = "SV" Then
                        If chkSplitsIndirecteUren.IsChecked = True Then
                            col.Visibility = Visibility.Visible
                        Else
                            col.Visibility = Visibility.Hidden
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns the Van date of the DatumTabel13 row whose Van to TM range, both ends inclusive,
    ''' contains the given date; the result goes through CDate, so a row covering the date is
    ''' needed.
    ''' </summary>
    Private Function dGetFirstDayOfThisWeek(ByVal dCurrentDate As DateTime) As DateTime

        Dim sCurrentDate As String = PMFuncties.sGetQueryDatumString(dCurrentDate)

        Return CDate(PMdb.GetValue("Van", "DatumTabel13", "Van<=" + "'" + sCurrentDate + "'" + " AND TM>=" + "'" + sCurrentDate + "'"))

    End Function

#End Region

#Region "Initialisatie Procedures"

    Private Sub VulJaarCombo()
        ' Adds a literal ' Alle' option to the year codes; UNION also drops the duplicates that
        ' selecting the literal once per registration produces.
        Dim sOpdrachtJaren As String = " SELECT ' Alle' AS Jaarcode FROM tblDagregistraties UNION SELECT DISTINCT CONVERT(Varchar, Jaarcode) AS Jaarcode FROM tblDagregistraties WHERE Jaarcode Is Not Null ORDER BY Jaarcode DESC"

        Dim dtJaren As New DataTable
        PMdb.GetData(sOpdrachtJaren, dtJaren)

        RemoveHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged

        ' With no registrations at all, the combo is left unbound and no year is selected.
        If Not dtJaren.Rows.Count = 0 Then
            cmbJaar.DataContext = dtJaren
            cmbJaar.DisplayMemberPath = dtJaren.Columns("Jaarcode").ToString
            cmbJaar.SelectedValuePath = dtJaren.Columns("Jaarcode").ToString

            ' The leading space has to match the literal in the query; later CInt(" Alle") fails
            ' and the year filter stays off.
            cmbJaar.SelectedValue = " Alle"
        End If

    End Sub

    ''' <summary>
    ''' Fills the entity combo with an ' Alle' option of ID 0 plus every entity; ID 0 later means no
    ''' entity filter.
    ''' </summary>
    Private Sub VulEntiteitsLijst()
        Dim sOpdrachtEntiteiten As String = ""
        sOpdrachtEntiteiten = " SELECT 0 AS ID, ' Alle' AS Entiteit, '' AS Plaats FROM tblEntiteiten UNION SELECT tblEntiteiten.ID, tblEntiteiten.Entiteit, tblEntiteiten.Plaats  FROM tblEntiteiten ORDER BY [Entiteit]"

        Try
            Dim dtEntiteiten As New DataTable
            PMdb.GetData(sOpdrachtEntiteiten, dtEntiteiten)
            ' A database error reported by the wrapper shows a message and leaves the combo
            ' unbound.
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
                Exit Sub
            End If

            RemoveHandler cmbEntiteit.SelectionChanged, AddressOf cmbEntiteit_SelectionChanged

            ' No item is selected here; the selected row is read later by VulLijstPersoneel.
            cmbEntiteit.DataContext = dtEntiteiten
            cmbEntiteit.DisplayMemberPath = dtEntiteiten.Columns("Entiteit").ToString
            cmbEntiteit.SelectedValuePath = dtEntiteiten.Columns("ID").ToString

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Fills the department combo from a copy of the parent's table, so sorting and the later
    ''' changes do not touch the parent's data.
    ''' </summary>
    Private Sub VulAfdelingLijst()
        Try
            ' Throws when parentFormProcuctiviteit is Nothing; the empty Catch then leaves the
            ' combo empty and this field Nothing.
            PMdtAfdelingenProductiviteitsoverzichten = parentFormProcuctiviteit.PMdtAfdelingen.Copy
            PMdtAfdelingenProductiviteitsoverzichten.DefaultView.Sort = "Naam"

            RemoveHandler cmbAfdeling.SelectionChanged, AddressOf cmbAfdeling_SelectionChanged

            ' Binding the DefaultView makes the combo show the rows in Naam order.
            cmbAfdeling.DataContext = PMdtAfdelingenProductiviteitsoverzichten.DefaultView
            cmbAfdeling.SelectedValuePath = PMdtAfdelingenProductiviteitsoverzichten.Columns("AfdelingID").ToString
            ' The first row in Naam order is selected; the overview captions read index 0 as all
            ' departments.
            cmbAfdeling.SelectedIndex = 0

            ' With a single department there is nothing to choose, so the combo is locked.
            If PMdtAfdelingenProductiviteitsoverzichten.Rows.Count < 2 Then
                cmbAfdeling.IsEnabled = False
            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Derives the period from the pickers, snaps it to whole months on the per-month tab, computes
    ''' the day and month counts and query strings, then rebuilds the employee list.
    ''' </summary>
    Private Sub VulPersoneelLijst()

        ' Without both dates there is no period, so the list is emptied and no query runs.
        If dpDatumVan.SelectedDate Is Nothing OrElse dpDatumTot.SelectedDate Is Nothing Then
            lvwPersoneel.DataContext = Nothing
            Exit Sub
        End If

        'ook gebruikt bij filteren op entiteit en in cmbJaar selectionchanged
        priv_dBeginDatum = CDate(dpDatumVan.SelectedDate)

        ' On the per-month tab the period has to begin on day 1, because
        ' VulProductiviteitsOverzichtPerMaand steps month by month from the begin date.
        If tabCtrl.SelectedIndex = 1 Then 'per maand
            If priv_dBeginDatum.Day <> 1 Then
                Dim iSelectieMaand As Integer = priv_dBeginDatum.Month
                Dim iSelectieJaar As Integer = priv_dBeginDatum.Year
                ' Builds day 1 of the same month with an invariant-culture parse; for example, day
                ' 17 of month 3 becomes day 1 of month 3 of the same year.
                Dim dt As Date = Date.ParseExact("01-" + iSelectieMaand.ToString("00") + "-" + iSelectieJaar.ToString, "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None)

                ' Once the handlers are attached, this assignment fires
                ' dpDatumVan_SelectedDateChanged, which calls this method again; on that pass the
                ' day is 1, so the nesting stops after one level.
                dpDatumVan.SelectedDate = dt 'maak maanlijning
                priv_dBeginDatum = dpDatumVan.SelectedDate.Value
            End If

        End If

        priv_dEindDatum = CDate(dpDatumTot.SelectedDate)

        ' Inclusive count: from day 1 to day 31 of one month TotalDays is 30, giving 31; an end
        ' before the begin gives zero or less.
        priv_iAantalDagen = CInt((priv_dEindDatum - priv_dBeginDatum).TotalDays) + 1
        ' Counts calendar months touched, inclusive: begin month 11 and end month 2 of the next
        ' year give 11 - 2 + 12 * -1 = -3, absolute value 3, plus 1 is 4.
        priv_iAantalMaanden = Math.Abs(priv_dBeginDatum.Month - priv_dEindDatum.Month + 12 * (priv_dBeginDatum.Year - priv_dEindDatum.Year)) + 1

        If priv_iAantalMaanden = 0 Then priv_iAantalMaanden = 1

        ' These strings are pasted into every period condition of this window, including the ones
        ' in both overview builders.
        priv_sBeginDatum = PMFuncties.sGetQueryDatumString(priv_dBeginDatum)
        priv_sEindDatum = PMFuncties.sGetQueryDatumString(priv_dEindDatum)

        VulLijstPersoneel()
    End Sub

    ''' <summary>
    ''' Builds and runs the personnel query for the current filters and keeps the filter fragments
    ''' in fields, so the overview builders apply the same entity, year and department limits.
    ''' </summary>
    Private Sub VulLijstPersoneel()

        'contracturen puur vanuit personeelsbestand, niet vanuit dagregistratie voor DirecteUrenPerc
        Dim sOpdrachtLijstPersoneel As String = " SELECT tblDagregistraties.PersoonID, PersoneelsId, NaamPersoneel, 'False' AS Aangevinkt, " + CStr(priv_iAantalDagen) + " AS AantalDagen, " + CStr(priv_iAantalMaanden) + " AS AantalMaanden," +
            " 0.0 AS ContractUrenAantal, 100.0 AS ContractUrenPerc," +
            " 0.0 AS DirecteUrenAantal, 0.0 AS DirecteUrenBedrag, 0.0 AS DirecteUrenBedragGrafiek, 0.0 AS DirecteUrenPerc," +
            " 0.0 AS IndirecteUrenAantal, 0.0 AS IndirecteUrenPerc," +
            " 0.0 AS VVUrenAantal, 0.0 AS VVUrenPerc," +
            " 0.0 AS ZVUrenAantal, 0.0 AS ZVUrenPerc," +
            " 0.0 AS BVUrenAantal, 0.0 AS BVUrenPerc," +
            " 0.0 AS SVUrenAantal, 0.0 AS SVUrenPerc," +
            " 0.0 AS TotaalUrenAantal, 0.0 AS TotaalUrenPerc," +
            " 0.0 AS OverUrenAantal, 0.0 AS OverUrenPerc," +
            " 0.0 AS VerantwoordUrenAantal, 0.0 AS VerantwoordUrenPerc," +
            " 0.0 AS VerschilUrenAantal, '' AS Kleur" +
            " FROM (tblPersoneelEigen INNER JOIN tblDagregistraties ON tblPersoneelEigen.PersoonID=tblDagregistraties.PersoonID) LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID" +
            " WHERE (tblDagregistraties.Datum BETWEEN '" + priv_sBeginDatum + "' AND '" + priv_sEindDatum + "') AND (PersoneelsId Is Not Null AND Inlognaam<>'Admin')"


        '-------------------------------------------------------------------------------
        ' Entiteit
        '-------------------------------------------------------------------------------
        priv_sSQLentiteit = ""

        ' The ' Alle' row has ID 0; for an Integer, comparing with Nothing tests for 0, so 0
        ' leaves the entity filter off.
        Dim iEntiteitsID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID"))
        ' The query text above returns one row per employee with every overview column set to a
        ' placeholder, so CopyToDataTable later yields a table the builders can fill in place;
        ' Aangevinkt is text 'False', not a Boolean.
        If Not iEntiteitsID = Nothing Then
            priv_sSQLentiteit = " AND (tblDagregistraties.EntiteitID=" + CStr(iEntiteitsID) + ")"
        End If


        '-------------------------------------------------------------------------------
        ' Jaarcode
        '-------------------------------------------------------------------------------
        priv_sSQLjaarcode = ""
        ' 0 means no year filter; it stays 0 when the selected value is ' Alle', since CInt("
        ' Alle") throws and the Catch keeps 0.
        Dim iJaarcode As Integer = 0
        Try
            iJaarcode = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaarcode"))
        Catch ex As Exception
        End Try

        If Not iJaarcode = Nothing Then
            priv_sSQLjaarcode = " AND (tblDagregistraties.Jaarcode=" + CStr(iJaarcode) + ")"
        End If

        '-------------------------------------------------------------------------------
        ' Afdeling
        '-------------------------------------------------------------------------------
        Dim lngAfdelID As Long = 0
        Try
            ' A failed conversion also falls back to 0, which then means no single department.
            lngAfdelID = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID"))
        Catch ex As Exception
            lngAfdelID = Nothing
        End Try

        priv_sSQLafdeling = ""
        ' A selected department ID other than 0 filters the registrations to that department.
        If Not lngAfdelID = Nothing Then
            priv_sSQLafdeling += " AND (tblDagregistraties.AfdelingID = " + CStr(lngAfdelID) + ")"
        ElseIf PMdtAfdelingenProductiviteitsoverzichten.Rows.Count > 1 Then

            ' Starts the IN list of all non-zero department IDs of this window's department table.
            priv_sSQLafdeling += " AND ((tblDagregistraties.AfdelingID In ("
            For Each row As DataRow In PMdtAfdelingenProductiviteitsoverzichten.Rows
                ' IDs of 0 are skipped; with IDs 3, 0 and 7 the text becomes "In (3,7,))", and the
                ' Replace below turns it into "In (3,7))".
                If Not CInt(row("AfdelingID")) = Nothing Then
                    priv_sSQLafdeling += CInt(row("AfdelingID")) & ","
                End If
            Next
            priv_sSQLafdeling += "))"
            'comma'tjes weghalen
            priv_sSQLafdeling = priv_sSQLafdeling.Replace(",))", "))")

            ' Appends the NOT IN list built from the same department IDs, trailing comma removed
            ' the same way.
            priv_sSQLafdeling += " OR ((tblDagregistraties.AfdelingID Not In ("
            For Each row As DataRow In PMdtAfdelingenProductiviteitsoverzichten.Rows
                If Not CInt(row("AfdelingID")) = Nothing Then
                    priv_sSQLafdeling += CInt(row("AfdelingID")) & ","
                End If
            Next
            priv_sSQLafdeling += "))"
            'comma'tjes weghalen
            priv_sSQLafdeling = priv_sSQLafdeling.Replace(",))", "))")

            ' Leaves one parenthesis open, so the PersoonID condition below is added inside the
            ' department group.
            priv_sSQLafdeling += " OR tblDagregistraties.AfdelingID Is Null)" 'beide relaties incl nulls optellen

            If Not App.IsAlleAfdelingen Then
                priv_sSQLafdeling += " AND (tblDagregistraties.PersoonID=" + CStr(App.PersoonID) + ")"
            End If

            ' With IDs 3 and 7 and user 5 without IsAlleAfdelingen the fragment reads: AND
            ' ((AfdelingID In (3,7)) OR ((AfdelingID Not In (3,7)) OR AfdelingID Is Null) AND
            ' (PersoonID=5)), table prefixes omitted.
            priv_sSQLafdeling += ")" ' haakje wegwerken
        ElseIf Not App.IsAlleAfdelingen Then
            ' Reached with no single department and at most one department row; needs the
            ' department table to exist, because the branch above reads its Rows first.
            priv_sSQLafdeling += " AND (tblDagregistraties.PersoonID=" + CStr(App.PersoonID) + ")"
        End If

        ' Copied before the function condition is appended; the contract-hour and direct-hour
        ' queries use this copy because they do not join tblPersoneelEigenFuncties.
        priv_sSQLafdelingContracturenQuery = priv_sSQLafdeling 'aanhaken bij sqlafdeling voor DirecteUren% om te controleren kan iemand cfr DT1 1045 ook watt gewerltk boeken bij andere afdeling

        ' Keeps people with a function that starts on or before the end and ends after the begin
        ' or has no end; since a missing function row fails the BeginDatum test, people without
        ' one drop out.
        priv_sSQLafdeling += " AND ((tblPersoneelEigenFuncties.BeginDatum<='" + priv_sEindDatum + "') AND ((tblPersoneelEigenFuncties.EindDatum >'" + priv_sBeginDatum + "') OR tblPersoneelEigenFuncties.EindDatum Is Null))"

        ' The join yields one row per registration; grouping collapses them to one row per
        ' employee, and the ordering shows the list by PersoneelsId.
        Dim sOpdrachtSorteringGroepering As String = " GROUP BY tblDagregistraties.PersoonID, PersoneelsId, NaamPersoneel ORDER BY PersoneelsId"
        Dim sOpdracht As String = sOpdrachtLijstPersoneel + priv_sSQLentiteit + priv_sSQLjaarcode + priv_sSQLafdeling + sOpdrachtSorteringGroepering

        ' A new table on every call, so all earlier checks disappear and a new overview needs a
        ' new selection.
        PMdtPersoneel = New DataTable
        PMdb.GetData(sOpdracht, PMdtPersoneel)

        ' Replacing the list's source also drops any check made under the old filters.
        lvwPersoneel.DataContext = PMdtPersoneel

        ' The grid of the active tab is cleared because it no longer matches the new list.
        CleanTabs()

        ' With no employees there is nothing to select, so both select buttons are disabled.
        If PMdtPersoneel.Rows.Count = 0 Then
            cmdSelectAll.IsEnabled = False
            cmdDeSelectAll.IsEnabled = False
        Else
            cmdSelectAll.IsEnabled = True
            cmdDeSelectAll.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reads five work codes from Systeem: overtime, and the four leave kinds that can be split off
    ''' as separate columns.
    ''' </summary>
    Private Sub GetVerlofWerkcodes()
        priv_sWerkcodeOveruren = PMdb.GetValue("ATVCode", "Systeem").ToString
        priv_sWerkcodeVV = PMdb.GetValue("VakantieCode", "Systeem").ToString
        priv_sWerkcodeBV = PMdb.GetValue("BijzonderCode", "Systeem").ToString
        priv_sWerkcodeZV = PMdb.GetValue("ZiekteCode", "Systeem").ToString
        priv_sWerkcodeSV = PMdb.GetValue("StudieCode", "Systeem").ToString
    End Sub


#End Region

#Region "Form Interaction Events"

    ''' <summary>
    ''' Resets the criteria controls, adapts the date pickers to the chosen tab and, on the chart
    ''' tab, locks the criteria and offers the available results as chart sources.
    ''' </summary>
    Private Sub tabCtrl_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim dtBeginDatum As DateTime = Nothing
        Dim dtEindDatum As DateTime = Nothing

        ' Re-enables the criteria that the chart tab disables; cmdZoeken is not re-enabled here,
        ' only by checking employees.
        lvwPersoneel.IsHitTestVisible = True
        grdCriteria.IsEnabled = True
        cmdSelectAll.IsEnabled = True
        cmdDeSelectAll.IsEnabled = True

        ' Per-employee tab: pickers return to choosing any day.
        If tabCtrl.SelectedIndex = 0 Then 'per werknemer
            dpDatumVan.SetValue(clsDatePickerCalendarFirstDay.IsMonthYearPropertyFirstDay, False)
            dpDatumTot.SetValue(clsDatePickerCalendarLastDay.IsMonthYearPropertyLastDay, False)

        ElseIf tabCtrl.SelectedIndex = 1 Then 'per maand

            ' Both pickers need a date here, because SelectedDate.Value throws on an empty picker.
            dtBeginDatum = dpDatumVan.SelectedDate.Value
            dtEindDatum = New DateTime(dtBeginDatum.Year, dtBeginDatum.Month, 1)
            dpDatumVan.SelectedDate = dtEindDatum
            dpDatumVan.SetValue(clsDatePickerCalendarFirstDay.IsMonthYearPropertyFirstDay, True)

            dtBeginDatum = dpDatumTot.SelectedDate.Value
            ' The end moves to the last day of its month: day 10 of a 30-day month becomes day 30;
            ' the assignment fires the date handler, so the list reloads and the checks are lost.
            dtEindDatum = New DateTime(dtBeginDatum.Year, dtBeginDatum.Month, DateTime.DaysInMonth(dtBeginDatum.Year, dtBeginDatum.Month))
            dpDatumTot.SelectedDate = dtEindDatum
            dpDatumTot.SetValue(clsDatePickerCalendarLastDay.IsMonthYearPropertyLastDay, True)

        Else 'grafieken
            ' The chart tab shows stored results only, so the criteria, selection and search are
            ' locked until another tab is chosen.
            lvwPersoneel.IsHitTestVisible = False
            grdCriteria.IsEnabled = False
            cmdSelectAll.IsEnabled = False
            cmdDeSelectAll.IsEnabled = False
            cmdZoeken.IsEnabled = False

            optTab1.IsChecked = False
            optTab2.IsChecked = False
            optTab1.IsEnabled = False
            optTab2.IsEnabled = False

            ' The per-employee result is preferred as the chart source; the per-month option is
            ' enabled next to it when that result has rows too.
            If Not PMdtProductiviteitsOverzichtTab1 Is Nothing Then
                optTab1.IsEnabled = True
                optTab1.IsChecked = True
                If PMdtProductiviteitsOverzichtTab2.Rows.Count > 0 Then
                    optTab2.IsEnabled = True
                End If
            ElseIf PMdtProductiviteitsOverzichtTab2.Rows.Count > 0 Then
                optTab2.IsEnabled = True
                optTab2.IsChecked = True
                If Not PMdtProductiviteitsOverzichtTab1 Is Nothing Then
                    optTab1.IsEnabled = True
                End If
            End If

            ' tabGrafieken is enabled by the overview builders only after a result exists, so this
            ' runs with at least one source available.
            VulGrafiekTab3()
        End If


    End Sub

    ''' <summary>
    ''' Any change of period invalidates the selection, so search is disabled until employees are
    ''' checked again in the reloaded list.
    ''' </summary>
    Private Sub dpDatumVan_SelectedDateChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        ' The calendar dropdown is closed before the reload.
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts
        dpDatumVan.IsDropDownOpen = False
        PMmisc.DoEvents()
        VulPersoneelLijst()
    End Sub

    Private Sub dpDatumTot_SelectedDateChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts
        dpDatumTot.IsDropDownOpen = False
        PMmisc.DoEvents()
        VulPersoneelLijst()
    End Sub

    ''' <summary>
    ''' Year, entity and department changes all rebuild the employee list the same way as a date
    ''' change.
    ''' </summary>
    Private Sub cmbJaar_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts
        VulPersoneelLijst()
    End Sub

    Private Sub cmbEntiteit_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts

        VulPersoneelLijst()
    End Sub

    Private Sub cmbAfdeling_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts
        VulPersoneelLijst()
    End Sub

    ''' <summary>
    ''' Enables search when at least one employee is checked, except on the chart tab, and clears
    ''' the shown result because the selection changed.
    ''' </summary>
    Private Sub chkAangevinkt_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts

        ' CBool converts the text values 'True' and 'False' stored in the Aangevinkt column.
        For Each row As DataRow In PMdtPersoneel.Rows
            If CBool(row("Aangevinkt")) Then
                If Not tabCtrl.SelectedIndex = 2 Then 'niet als grafieken
                    cmdZoeken.IsEnabled = True 'iets geselecteerd, klaar om te zoeken
                Else
                    cmdZoeken.IsEnabled = False
                End If
            End If
        Next

        ' Only the active tab's grid and caption are cleared; the stored result tables stay
        ' available for the charts.
        CleanTabs()

    End Sub

    ''' <summary>
    ''' Checks every employee, enables search outside the chart tab and clears the shown result.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Try
            ' Select with an empty filter returns all rows.
            Dim drNewRows() As DataRow = PMdtPersoneel.Select("")

            For Each row As DataRow In drNewRows
                ' Aangevinkt is a text column, so True is stored as "True", the value the builders
                ' filter on.
                row("Aangevinkt") = True
            Next
        Catch ex As Exception
        End Try

        ' Rebinding the same table refreshes the list.
        lvwPersoneel.DataContext = PMdtPersoneel

        If Not tabCtrl.SelectedIndex = 2 Then 'niet als grafieken
            cmdZoeken.IsEnabled = True 'iets geselecteerd, klaar om te zoeken
        Else
            cmdZoeken.IsEnabled = False
        End If
        CleanTabs()
    End Sub

    Private Sub cmdDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Try
            Dim drNewRows() As DataRow = PMdtPersoneel.Select("")

            For Each row As DataRow In drNewRows
                row("Aangevinkt") = False
            Next
        Catch ex As Exception
        End Try

        ' With nobody checked there is nothing to search for.
        cmdZoeken.IsEnabled = False 'kan niet selecteren als selectiecriterium wordt aangepasts

        CleanTabs()
    End Sub

    ''' <summary>
    ''' Only the per-employee and per-month tabs build an overview; on the chart tab nothing
    ''' happens.
    ''' </summary>
    Private Sub cmdZoeken_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If tabCtrl.SelectedIndex = 0 Then
            VulProductiviteitsOverzichtMedewerkers()

        ElseIf tabCtrl.SelectedIndex = 1 Then
            VulProductiviteitsOverzichtPerMaand()

        End If
    End Sub

    ''' <summary>
    ''' Clears only the grid and caption of the active tab, leaving the other tab's result and the
    ''' stored tables untouched.
    ''' </summary>
    Private Sub CleanTabs()
        If tabCtrl.SelectedIndex = 0 Then
            dgProductiviteitPerMedewerker.DataContext = Nothing
            txtSelectieInfoTab1.Text = "-"
        ElseIf tabCtrl.SelectedIndex = 1 Then
            dgProductiviteitPerMaand.DataContext = Nothing
            txtSelectieInfoTab2.Text = "-"
        End If
    End Sub

#End Region

#Region "Overzichten"

    ''' <summary>
    ''' Builds the per-employee overview: copies the checked employees, fills contract, direct,
    ''' indirect, overtime and optional leave hours per person, computes percentages and colours,
    ''' then appends the totals row.
    ''' </summary>
    Private Sub VulProductiviteitsOverzichtMedewerkers()

        ' Progress window shown during the build and closed at the end.
        Dim dBijziteVenster As New frmMsgBox
        dBijziteVenster.txtMsg.Text = "Bezig met initialisatie..."
        dBijziteVenster.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht"
        dBijziteVenster.Show()
        PMmisc.DoEvents()

        ' Maps PersoonID text to that person's row in the result, so each grouped query result can
        ' be written straight into the matching row.
        Dim htWerkdagenPerMedewerker As New Hashtable

        ' Cleared first, so with nobody checked no older per-employee result stays available for
        ' the charts.
        PMdtProductiviteitsOverzichtTab1 = Nothing

        ' Caption built from the stored period and the filter fields set by VulLijstPersoneel.
        priv_sSelectieInfoTab1 = "Periode: van " + priv_dBeginDatum.ToShortDateString + " tot en met " + priv_dEindDatum.ToShortDateString + ""

        '-------------------------------------------------------------------------------
        ' Jaarcode
        '-------------------------------------------------------------------------------
        If Not priv_sSQLjaarcode = "" Then
            Dim sJaarcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaarcode").ToString
            priv_sSelectieInfoTab1 += "; gefilterd op boekjaar '" + sJaarcode + Chr(34)
        Else
            priv_sSelectieInfoTab1 += "; alle boekjaren"
        End If

        '-------------------------------------------------------------------------------
        ' Entiteit
        '-------------------------------------------------------------------------------
        If Not priv_sSQLentiteit = "" Then
            Dim sEntiteit As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "Entiteit").ToString
            priv_sSelectieInfoTab1 += "; gefilterd op entiteit '" + sEntiteit + Chr(34)
        Else
            priv_sSelectieInfoTab1 += "; alle entiteiten"
        End If

        ' Index 0 is read as all departments; any other index puts the combo's text into the
        ' caption.
        If Not cmbAfdeling.SelectedIndex = 0 Then
            Dim sAfdeling As String = cmbAfdeling.Text
            priv_sSelectieInfoTab1 += "; gefilterd op afdeling '" + sAfdeling + Chr(34)
        Else
            priv_sSelectieInfoTab1 += "; alle afdelingen"
        End If

        txtSelectieInfoTab1.Text = priv_sSelectieInfoTab1

        Dim drSelecteerbaar() As DataRow
        ' Quoted comparison because Aangevinkt holds text.
        drSelecteerbaar = PMdtPersoneel.Select("Aangevinkt='True'")

        If Not drSelecteerbaar.Length = 0 Then
            ' CopyToDataTable keeps every placeholder column of the personnel query, so the
            ' following steps only overwrite values.
            PMdtProductiviteitsOverzichtTab1 = drSelecteerbaar.CopyToDataTable

            For Each row As DataRow In PMdtProductiviteitsOverzichtTab1.Rows
                dBijziteVenster.txtMsg.Text = "Bezig met verzamelen van gegevens van " + row.Item("PersoneelsId").ToString + "..."
                PMmisc.DoEvents()

                Dim sPersoonsID As String = row.Item("PersoonID").ToString
                Try
                    ' Contract hours per person come from GetSUMContractUrenPersoneelOverPeriode
                    ' with the period begin, its inclusive day count and the contract-hours
                    ' department fragment.
                    row.Item("ContractUrenAantal") = PMDTfiller.GetSUMContractUrenPersoneelOverPeriode(PMdb, priv_dBeginDatum, priv_iAantalDagen, priv_sSQLafdelingContracturenQuery, CInt(sPersoonsID))
                    ' An exception in the contract-hour lookup keeps the person out of this map,
                    ' so that row keeps its placeholder zeros for every hour category.
                    htWerkdagenPerMedewerker.Add(sPersoonsID, row)

                Catch ex As Exception
                End Try
            Next

            PMdtProductiviteitsOverzichtTab1.AcceptChanges()

            ' Direct hours are registrations with a relation and no article; the amount is summed
            ' too, and its value divided by 100 is used for the chart series.
            Dim sOpdracht As String = " SELECT tblDagregistraties.PersoonID, SUM(tblDagregistraties.Aantal) AS DirecteUrenAantal, SUM(tblDagregistraties.Bedrag) AS DirecteUrenBedrag, SUM(tblDagregistraties.Bedrag/100) AS DirecteUrenBedragGrafiek"
            sOpdracht += " FROM tblDagregistraties"
            ' Direct hours use the department, entity and year fragments; the indirect, overtime
            ' and leave queries below filter only on period and work code and reach the result
            ' only through this map.
            sOpdracht += " WHERE (tblDagregistraties.Datum BETWEEN '" + priv_sBeginDatum + "' AND '" + priv_sEindDatum + "') AND (RelatieID Is Not Null And ArtikelID is Null)" + priv_sSQLafdelingContracturenQuery + priv_sSQLentiteit + priv_sSQLjaarcode
            sOpdracht += " GROUP BY tblDagregistraties.PersoonID"

            Dim dtDirecteUren As New DataTable
            PMdb.GetData(sOpdracht, dtDirecteUren)

            ' Rows for people who were not checked, or whose lookup failed, find no map entry and
            ' are ignored.
            For Each row As DataRow In dtDirecteUren.Rows
                Dim sPersoonsID As String = row.Item("PersoonID").ToString
                If htWerkdagenPerMedewerker.ContainsKey(sPersoonsID) Then
                    Dim drPersoneelsworkrecord As DataRow = TryCast(htWerkdagenPerMedewerker(sPersoonsID), DataRow)
                    drPersoneelsworkrecord.Item("DirecteUrenAantal") = row.Item("DirecteUrenAantal")
                    drPersoneelsworkrecord.Item("DirecteUrenBedrag") = row.Item("DirecteUrenBedrag")
                    drPersoneelsworkrecord.Item("DirecteUrenBedragGrafiek") = row.Item("DirecteUrenBedragGrafiek")
                End If
            Next

            PMdtProductiviteitsOverzichtTab1.AcceptChanges()

            ' Indirect hours are registrations without relation or article and not coded as
            ' overtime; when leave is split, the four leave codes are also excluded here and
            ' summed into their own columns below.
            If chkSplitsIndirecteUren.IsChecked = False Then
                sOpdracht = " SELECT PersoonID, SUM(Aantal) AS IndirecteUrenAantal FROM tblDagregistraties WHERE (tblDagregistraties.Datum BETWEEN '" + priv_sBeginDatum + "' AND '" + priv_sEindDatum + "') AND (RelatieID Is Null And ArtikelID is Null) AND (WerkcodeID<>'" + priv_sWerkcodeOveruren + "' And ArtikelID is Null) GROUP BY PersoonID"
            Else
                sOpdracht = " SELECT PersoonID, SUM(Aantal) AS IndirecteUrenAantal FROM tblDagregistraties WHERE (tblDagregistraties.Datum BETWEEN '" + priv_sBeginDatum + "' AND '" + priv_sEindDatum + "') AND (RelatieID Is Null And ArtikelID is Null) AND (WerkcodeID<>'" + priv_sWerkcodeOveruren + "' AND WerkcodeID<>'" + priv_sWerkcodeVV + "'  AND WerkcodeID<>'" + priv_sWerkcodeZV + "'  AND WerkcodeID<>'" + priv_sWerkcodeBV + "'  AND WerkcodeID<>'" + priv_sWerkcodeSV + "' And ArtikelID is Null) GROUP BY PersoonID"
            End If

            Dim dtIndirecteUren As New DataTable
            PMdb.GetData(sOpdracht, dtIndirecteUren)

            For Each row As DataRow In dtIndirecteUren.Rows
                Dim sPersoonsID As String = row.Item("PersoonID").ToString
                If htWerkdagenPerMedewerker.ContainsKey(sPersoonsID) Then
                    Dim drPersoneelsworkrecord As DataRow = TryCast(htWerkdagenPerMedewerker(sPersoonsID), DataRow)
                    drPersoneelsworkrecord.Item("IndirecteUrenAantal") = row.Item("IndirecteUrenAantal")
                End If
            Next

            PMdtProductiviteitsOverzichtTab1.AcceptChanges()

            ' Overtime is every registration with the overtime code, whatever its relation or
            ' article.
            sOpdracht = " SELECT PersoonID, SUM(Aantal) AS OverUrenAantal FROM tblDagregistraties WHERE (tblDagregistraties.Datum BETWEEN '" + priv_sBeginDatum + "' AND '" + priv_sEindDatum + "') AND (WerkcodeID='" + priv_sWerkcodeOveruren + "') GROUP BY PersoonID"
            Dim dtOverUren As New DataTable
            PMdb.GetData(sOpdracht, dtOverUren)

            For Each row As DataRow In dtOverUren.Rows
                Dim sPersoonsID As String = row.Item("PersoonID").ToString
                If htWerkdagenPerMedewerker.ContainsKey(sPersoonsID) Then
                    Dim drPersoneelsworkrecord As DataRow = TryCast(htWerkdagenPerMedewerker(sPersoonsID), DataRow)
                    drPersoneelsworkrecord.Item("OverUrenAantal") = row.Item("OverUrenAantal")
                End If
            Next

            PMdtProductiviteitsOverzichtTab1.AcceptChanges()

            If chkSplitsIndirecteUren.IsChecked = True Then

                ' Passes 1 to 4 map to the VV, ZV, BV and SV codes; each query names its sum after
                ' the target column, so one assignment fills it.
                For i As Integer = 1 To 4
                    Dim sColNaam As String
                    Dim sWerkcodeCode As String

                    If i = 1 Then
                        sColNaam = "VVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeVV
                    ElseIf i = 2 Then
                        sColNaam = "ZVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeZV
                    ElseIf i = 3 Then
                        sColNaam = "BVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeBV
                    Else
                        sColNaam = "SVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeSV
                    End If

                    sOpdracht = " SELECT PersoonID, SUM(Aantal) AS " + sColNaam
                    sOpdracht += " FROM tblDagregistraties"
                    sOpdracht += " WHERE (tblDagregistraties.Datum BETWEEN '" + priv_sBeginDatum + "' AND '" + priv_sEindDatum + "') AND (WerkcodeID='" + sWerkcodeCode + "')"
                    sOpdracht += " GROUP BY PersoonID"

                    Dim dt As New DataTable
                    PMdb.GetData(sOpdracht, dt)

                    For Each row As DataRow In dt.Rows
                        Dim sPersoonsID As String = row.Item("PersoonID").ToString
                        If htWerkdagenPerMedewerker.ContainsKey(sPersoonsID) Then
                            Dim drPersoneelsworkrecord As DataRow = TryCast(htWerkdagenPerMedewerker(sPersoonsID), DataRow)
                            drPersoneelsworkrecord.Item(sColNaam) = row.Item(sColNaam)
                        End If
                    Next

                    PMdtProductiviteitsOverzichtTab1.AcceptChanges()
                Next

            End If

            ' Running totals for the totals row, summed over the per-person values after rounding.
            Dim decTotContractUren As Decimal = 0
            Dim decTotDirecteUrenAantal As Decimal = 0
            Dim decTotDirecteUrenBedrag As Decimal = 0
            Dim decTotDirecteUrenBedragGrafiek As Decimal = 0
            Dim decTotIndirecteUren As Decimal = 0
            Dim decTotalVVUren As Decimal = 0
            Dim decTotalZVUren As Decimal = 0
            Dim decTotalBVUren As Decimal = 0
            Dim decTotalSVUren As Decimal = 0
            Dim decTotalTotaalUren As Decimal = 0
            Dim decTotalOverUren As Decimal = 0
            Dim decTotalVerantwoordeUren As Decimal = 0
            Dim decTotalVerschilUren As Decimal = 0

            For Each row As DataRow In PMdtProductiviteitsOverzichtTab1.Rows

                dBijziteVenster.txtMsg.Text = "Bezig met berekenen..."
                PMmisc.DoEvents()

                ' Example without split: 100 direct and 20 indirect give 120 total hours; with
                ' split the four leave sums are added as well.
                If chkSplitsIndirecteUren.IsChecked = True Then
                    row.Item("TotaalUrenAantal") = Math.Round(CDec(row("DirecteUrenAantal")) + CDec(row("IndirecteUrenAantal")) + CDec(row("VVUrenAantal")) + CDec(row("ZVUrenAantal")) + CDec(row("BVUrenAantal")) + CDec(row("SVUrenAantal")), 2)
                Else
                    row.Item("TotaalUrenAantal") = Math.Round(CDec(row("DirecteUrenAantal")) + CDec(row("IndirecteUrenAantal")), 2)
                End If

                ' Accounted hours add overtime to the total: 120 + 8 = 128; the difference further
                ' down is accounted minus contract, 128 - 152 = -24, and is filled even when
                ' contract is 0.
                row.Item("VerantwoordUrenAantal") = Math.Round(CDec(row("TotaalUrenAantal")) + CDec(row("OverUrenAantal")), 2)

                ' Every percentage divides by contract hours, so with 0 contract hours all
                ' percentages become empty and Kleur keeps the empty text from the query.
                If Not CDec(row.Item("ContractUrenAantal")) = 0 Then
                    If Not row.Item("DirecteUrenAantal") Is DBNull.Value Then
                        row.Item("DirecteUrenPerc") = Math.Round(CDec(row.Item("DirecteUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                    Else
                        row.Item("DirecteUrenPerc") = 0
                    End If

                    If Not row.Item("IndirecteUrenAantal") Is DBNull.Value Then
                        row.Item("IndirecteUrenPerc") = Math.Round(CDec(row.Item("IndirecteUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                    Else
                        row.Item("IndirecteUrenPerc") = 0
                    End If

                    If Not row.Item("VVUrenAantal") Is DBNull.Value Then
                        row.Item("VVUrenPerc") = Math.Round(CDec(row.Item("VVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                    Else
                        row.Item("VVUrenPerc") = 0
                    End If

                    If Not row.Item("ZVUrenAantal") Is DBNull.Value Then
                        row.Item("ZVUrenPerc") = Math.Round(CDec(row.Item("ZVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                    Else
                        row.Item("ZVUrenPerc") = 0
                    End If

                    If Not row.Item("BVUrenAantal") Is DBNull.Value Then
                        row.Item("BVUrenPerc") = Math.Round(CDec(row.Item("BVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                    Else
                        row.Item("BVUrenPerc") = 0
                    End If

                    If Not row.Item("SVUrenAantal") Is DBNull.Value Then
                        row.Item("SVUrenPerc") = Math.Round(CDec(row.Item("SVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                    Else
                        row.Item("SVUrenPerc") = 0
                    End If

                    ' Summing the rounded part percentages can differ from rounding the total:
                    ' 33.33 and 33.33 give 33.3 + 33.3 = 66.6, not 66.7.
                    If chkSplitsIndirecteUren.IsChecked = True Then
                        row.Item("TotaalUrenPerc") = Math.Round(CDec(row.Item("DirecteUrenPerc")) + CDec(row.Item("IndirecteUrenPerc")) + CDec(row.Item("VVUrenPerc")) + CDec(row.Item("ZVUrenPerc")) + CDec(row.Item("BVUrenPerc")) + CDec(row.Item("SVUrenPerc")), 1)
                    Else
                        row.Item("TotaalUrenPerc") = Math.Round(CDec(row.Item("DirecteUrenPerc")) + CDec(row.Item("IndirecteUrenPerc")), 1)
                    End If
                    ' Continuing the example: 8 overtime hours against 152 contract hours give
                    ' 5.3, and 128 accounted hours give 84.2.
                    row.Item("OverUrenPerc") = Math.Round(CDec(row.Item("OverUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)

                    row.Item("VerantwoordUrenPerc") = Math.Round(CDec(row.Item("VerantwoordUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)

                    ' Colour is chosen on the rounded accounted percentage: 0 red, above 0 and
                    ' below 100 yellow, exactly 100 green, above 100 blue; 84.2 gives yellow, and
                    ' 99.96 rounds to 100.0 and gives green.
                    If CDec(row.Item("VerantwoordUrenPerc")) = 0 Then
                        row.Item("Kleur") = "Rood"
                    ElseIf CDec(row.Item("VerantwoordUrenPerc")) > 0 AndAlso CDec(row.Item("VerantwoordUrenPerc")) < 100 Then
                        row.Item("Kleur") = "Geel"
                    ElseIf CDec(row.Item("VerantwoordUrenPerc")) = 100 Then
                        row.Item("Kleur") = "Groen"
                    ElseIf CDec(row.Item("VerantwoordUrenPerc")) > 100 Then
                        row.Item("Kleur") = "Blauw"
                    End If
                Else
                    ' DBNull rather than 0 keeps the grid cells empty for people without contract
                    ' hours.
                    row.Item("DirecteUrenPerc") = DBNull.Value
                    row.Item("IndirecteUrenPerc") = DBNull.Value
                    row.Item("VVUrenPerc") = DBNull.Value
                    row.Item("ZVUrenPerc") = DBNull.Value
                    row.Item("BVUrenPerc") = DBNull.Value
                    row.Item("SVUrenPerc") = DBNull.Value
                    row.Item("TotaalUrenPerc") = DBNull.Value
                    row.Item("OverUrenPerc") = DBNull.Value
                    row.Item("VerantwoordUrenPerc") = DBNull.Value
                End If

                'verschil is altijd te berekenen...
                row.Item("VerschilUrenAantal") = Math.Round(CDec(row("VerantwoordUrenAantal")) - CDec(row("ContractUrenAantal")), 2)

                ' Empty values are skipped, so they add nothing to the totals.
                If Not row.Item("ContractUrenAantal") Is DBNull.Value Then
                    decTotContractUren += CDec(row.Item("ContractUrenAantal"))
                End If
                If Not row.Item("DirecteUrenAantal") Is DBNull.Value Then
                    decTotDirecteUrenAantal += CDec(row.Item("DirecteUrenAantal"))
                End If
                If Not row.Item("DirecteUrenBedrag") Is DBNull.Value Then
                    decTotDirecteUrenBedrag += CDec(row.Item("DirecteUrenBedrag"))
                End If
                If Not row.Item("DirecteUrenBedragGrafiek") Is DBNull.Value Then
                    decTotDirecteUrenBedragGrafiek += CDec(row.Item("DirecteUrenBedragGrafiek"))
                End If
                If Not row.Item("IndirecteUrenAantal") Is DBNull.Value Then
                    decTotIndirecteUren += CDec(row.Item("IndirecteUrenAantal"))
                End If
                If Not row.Item("VVUrenAantal") Is DBNull.Value Then
                    decTotalVVUren += CDec(row.Item("VVUrenAantal"))
                End If
                If Not row.Item("ZVUrenAantal") Is DBNull.Value Then
                    decTotalZVUren += CDec(row.Item("ZVUrenAantal"))
                End If
                If Not row.Item("BVUrenAantal") Is DBNull.Value Then
                    decTotalBVUren += CDec(row.Item("BVUrenAantal"))
                End If
                If Not row.Item("SVUrenAantal") Is DBNull.Value Then
                    decTotalSVUren += CDec(row.Item("SVUrenAantal"))
                End If
                If Not row.Item("TotaalUrenAantal") Is DBNull.Value Then
                    decTotalTotaalUren += CDec(row.Item("TotaalUrenAantal"))
                End If
                If Not row.Item("OverUrenAantal") Is DBNull.Value Then
                    decTotalOverUren += CDec(row.Item("OverUrenAantal"))
                End If
                If Not row.Item("VerantwoordUrenAantal") Is DBNull.Value Then
                    decTotalVerantwoordeUren += CDec(row.Item("VerantwoordUrenAantal"))
                End If
                If Not row.Item("VerschilUrenAantal") Is DBNull.Value Then
                    decTotalVerschilUren += CDec(row.Item("VerschilUrenAantal"))
                End If
            Next

            PMdtProductiviteitsOverzichtTab1.AcceptChanges()

            ' The totals row is added after all per-person rows and carries the same columns.
            Dim newTotalRow As DataRow = PMdtProductiviteitsOverzichtTab1.NewRow

            newTotalRow("PersoonID") = 0
            ' " Totalen:" with its leading space is how VulGrafiekTab3 finds the totals row, so
            ' both places must keep the same text.
            newTotalRow("PersoneelsId") = " Totalen:"
            newTotalRow("NaamPersoneel") = "Totalen:"

            newTotalRow("ContractUrenAantal") = decTotContractUren
            newTotalRow("DirecteUrenAantal") = decTotDirecteUrenAantal
            newTotalRow("DirecteUrenBedrag") = decTotDirecteUrenBedrag
            newTotalRow("DirecteUrenBedragGrafiek") = decTotDirecteUrenBedragGrafiek
            newTotalRow("IndirecteUrenAantal") = decTotIndirecteUren

            newTotalRow("VVUrenAantal") = decTotalVVUren
            newTotalRow("ZVUrenAantal") = decTotalZVUren
            newTotalRow("BVUrenAantal") = decTotalBVUren
            newTotalRow("SVUrenAantal") = decTotalSVUren

            newTotalRow("TotaalUrenAantal") = decTotalTotaalUren
            newTotalRow("OverUrenAantal") = decTotalOverUren
            newTotalRow("VerantwoordUrenAantal") = decTotalVerantwoordeUren
            newTotalRow("VerschilUrenAantal") = decTotalVerschilUren

            ' Totals percentages are computed from summed hours, not averaged: person A with 80
            ' direct of 100 contract and person B with 10 direct and 0 contract give 90 / 100 =
            ' 90%.
            If Not decTotContractUren = 0 Then
                newTotalRow("DirecteUrenPerc") = Math.Round(decTotDirecteUrenAantal / decTotContractUren * 100, 1)
                newTotalRow("IndirecteUrenPerc") = Math.Round(decTotIndirecteUren / decTotContractUren * 100, 1)

                newTotalRow("VVUrenPerc") = Math.Round(decTotalVVUren / decTotContractUren * 100, 1)
                newTotalRow("ZVUrenPerc") = Math.Round(decTotalZVUren / decTotContractUren * 100, 1)
                newTotalRow("BVUrenPerc") = Math.Round(decTotalBVUren / decTotContractUren * 100, 1)
                newTotalRow("SVUrenPerc") = Math.Round(decTotalSVUren / decTotContractUren * 100, 1)

                If chkSplitsIndirecteUren.IsChecked = True Then
                    ' Unlike the per-person rows, the parts are added unrounded and rounded once,
                    ' so this total can differ slightly from the sum of the shown part
                    ' percentages.
                    newTotalRow("TotaalUrenPerc") = Math.Round(decTotDirecteUrenAantal / decTotContractUren * 100 + decTotIndirecteUren / decTotContractUren * 100 + decTotalVVUren / decTotContractUren * 100 + decTotalZVUren / decTotContractUren * 100 + decTotalBVUren / decTotContractUren * 100 + decTotalSVUren / decTotContractUren * 100, 1)
                Else
                    newTotalRow("TotaalUrenPerc") = Math.Round(decTotDirecteUrenAantal / decTotContractUren * 100 + decTotIndirecteUren / decTotContractUren * 100, 1)
                End If

                newTotalRow("OverUrenPerc") = Math.Round(decTotalOverUren / decTotContractUren * 100, 1)
                newTotalRow("VerantwoordUrenPerc") = Math.Round(decTotalVerantwoordeUren / decTotContractUren * 100, 1)

                If CDec(newTotalRow("VerantwoordUrenPerc")) = 0 Then
                    newTotalRow("Kleur") = "Rood"
                ElseIf CDec(newTotalRow("VerantwoordUrenPerc")) > 0 AndAlso CDec(newTotalRow("VerantwoordUrenPerc")) < 100 Then
                    newTotalRow("Kleur") = "Geel"
                ElseIf CDec(newTotalRow("VerantwoordUrenPerc")) = 100 Then
                    newTotalRow("Kleur") = "Groen"
                ElseIf CDec(newTotalRow("VerantwoordUrenPerc")) > 100 Then
                    newTotalRow("Kleur") = "Blauw"
                End If
            Else
                newTotalRow("DirecteUrenPerc") = DBNull.Value
                newTotalRow("IndirecteUrenPerc") = DBNull.Value
                newTotalRow("VVUrenPerc") = DBNull.Value
                newTotalRow("ZVUrenPerc") = DBNull.Value
                newTotalRow("BVUrenPerc") = DBNull.Value
                newTotalRow("SVUrenPerc") = DBNull.Value

                newTotalRow("TotaalUrenPerc") = DBNull.Value
                newTotalRow("OverUrenPerc") = DBNull.Value
                newTotalRow("VerantwoordUrenPerc") = DBNull.Value
            End If

            ' The totals row is the last row of the result.
            PMdtProductiviteitsOverzichtTab1.Rows.Add(newTotalRow)
            PMdtProductiviteitsOverzichtTab1.AcceptChanges()

            ' Binding the finished table shows it in the per-employee grid.
            dgProductiviteitPerMedewerker.DataContext = PMdtProductiviteitsOverzichtTab1

            If Not PMdtProductiviteitsOverzichtTab1 Is Nothing Then
                tabGrafieken.IsEnabled = True
            End If
        Else
            ' With nobody checked this result stays Nothing, and the chart tab is enabled only
            ' when a per-month result exists.
            tabGrafieken.IsEnabled = PMdtProductiviteitsOverzichtTab2.Rows.Count > 0
        End If

        dBijziteVenster.Close()

    End Sub

    ''' <summary>
    ''' Builds one row per calendar month of the period for the checked employees, then computes
    ''' percentages and colours and, for more than one month, a totals row; the table is cleared
    ''' first so a rebuild does not stack rows.
    ''' </summary>
    Private Sub VulProductiviteitsOverzichtPerMaand()

        Dim dBijzondereVenster As New frmMsgBox
        dBijzondereVenster.txtMsg.Text = "Bezig met initialisatie..."
        dBijzondereVenster.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht, even geduld a.u.b."
        dBijzondereVenster.Show()
        PMmisc.DoEvents()

        'kaal maken om stapelvulling te voorkomen bij herlaad...
        PMdtProductiviteitsOverzichtTab2.Clear()

        ' Month names use the current culture; a single month gets a shorter caption without a
        ' month count.
        If priv_iAantalMaanden = 1 Then
            priv_sSelectieInfoTab2 = "Periode: " + priv_dBeginDatum.ToString("MMMM yyyy")
        Else
            priv_sSelectieInfoTab2 = "Periode: van " + priv_dBeginDatum.ToString("MMMM yyyy") + " tot en met " + priv_dEindDatum.ToString("MMMM yyyy") + " (" + priv_iAantalMaanden.ToString + " maanden)"
        End If

        '-------------------------------------------------------------------------------
        ' Jaarcode
        '-------------------------------------------------------------------------------
        If Not priv_sSQLjaarcode = "" Then
            Dim sJaarcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaarcode").ToString
            priv_sSelectieInfoTab2 += "; gefilterd op boekjaar '" + sJaarcode + Chr(34)
        Else
            priv_sSelectieInfoTab2 += "; alle boekjaren"
        End If

        '-------------------------------------------------------------------------------
        ' Entiteit
        '-------------------------------------------------------------------------------
        If Not priv_sSQLentiteit = "" Then
            Dim sEntiteit As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "Entiteit").ToString
            priv_sSelectieInfoTab2 += "; gefilterd op entiteit '" + sEntiteit + Chr(34)
        Else
            priv_sSelectieInfoTab2 += "; alle entiteiten"
        End If

        If Not cmbAfdeling.SelectedIndex = 0 Then
            Dim sAfdeling As String = cmbAfdeling.Text
            priv_sSelectieInfoTab2 += "; gefilterd op afdeling '" + sAfdeling + Chr(34)
        Else
            priv_sSelectieInfoTab2 += "; alle afdelingen"
        End If


        txtSelectieInfoTab2.Text = priv_sSelectieInfoTab2

        Dim iTeller As Integer = 0
        ' Starts on the begin date, which VulPersoneelLijst puts on day 1 on this tab; each
        ' month's end date below is computed from this start.
        Dim dMonth As Date = priv_dBeginDatum

        ' A month is included when its first day is not after the end date, so an end in the
        ' middle of a month still counts that whole month.
        Do While dMonth <= priv_dEindDatum
            iTeller = iTeller + 1

            Dim sMonthName As String = dMonth.ToString("MMMM")

            ' The month is padded to two digits so JaarMaand sorts as text in time order: month 3
            ' gives "03".
            Dim sMonth As String = dMonth.Month.ToString
            If sMonth.Length = 1 Then
                sMonth = "0" + sMonth
            End If

            Dim sJaarMaand As String = dMonth.ToString("yyyy") + sMonth


            ' Last day of the month: day 1 plus the month's length minus 1, so a 30-day month ends
            ' on day 30.
            Dim dMaandEindDatum As Date = dMonth.AddDays(DateTime.DaysInMonth(dMonth.Year, dMonth.Month) - 1)

            Dim sMaandBeginDatum As String = PMFuncties.sGetQueryDatumString(dMonth)
            Dim sMaandEindDatum As String = PMFuncties.sGetQueryDatumString(dMaandEindDatum)

            Dim newRow As DataRow = PMdtProductiviteitsOverzichtTab2.NewRow

            ' Label is the month name and the last two digits of the year.
            newRow("Maand") = sMonthName + " '" + dMonth.Year.ToString.Substring(2)
            newRow("JaarMaand") = sJaarMaand


            ' Restricts each monthly query to the checked employees; for IDs 12 and 15 it becomes
            ' " AND tblDagregistraties.PersoonID IN ( 12, 15)".
            Dim strMedewerkerFilterPerMaand As String = " AND tblDagregistraties.PersoonID IN ("

            Dim dblSumContractUren As Decimal = 0

            Dim drSelecteerbaar() As DataRow
            ' The checked rows are read again for every month; the same people are used for each
            ' month.
            drSelecteerbaar = PMdtPersoneel.Select("Aangevinkt='True'")

            ' With nobody checked the build stops with an empty per-month table, and the chart tab
            ' depends only on the per-employee result.
            If drSelecteerbaar.Length = 0 Then
                tabGrafieken.IsEnabled = Not PMdtProductiviteitsOverzichtTab1 Is Nothing
                dBijzondereVenster.Close()
                Exit Sub
            End If

            ' Contract hours for the month are summed over all checked employees, each over the
            ' month's full day count.
            For rind As Integer = 0 To drSelecteerbaar.Length - 1
                Dim row As DataRow = drSelecteerbaar(rind)
                dBijzondereVenster.txtMsg.Text = "Bezig met verzamelen van gegevens over " + sMonthName + " '" + dMonth.Year.ToString.Substring(2) + "..." + Environment.NewLine + Environment.NewLine + "- Berekenen werkbare uren van medewerker " + row("PersoneelsId").ToString + "..."

                PMmisc.DoEvents()

                strMedewerkerFilterPerMaand += " " + row("PersoonID").ToString + ","

                dblSumContractUren += PMDTfiller.GetSUMContractUrenPersoneelOverPeriode(PMdb, dMonth, Date.DaysInMonth(dMonth.Year, dMonth.Month), priv_sSQLafdelingContracturenQuery, CInt(row("PersoonID")))
            Next

            ' Removes the trailing comma before the list is closed.
            strMedewerkerFilterPerMaand = strMedewerkerFilterPerMaand.Substring(0, strMedewerkerFilterPerMaand.Length - 1)

            strMedewerkerFilterPerMaand += ")"

            ' Per-month rows hold group sums, not per-employee values.
            newRow("ContractUrenAantal") = dblSumContractUren


            dBijzondereVenster.txtMsg.Text = "Bezig met verzamelen van gegevens over " + sMonthName + " '" + dMonth.Year.ToString.Substring(2) + "..." + Environment.NewLine + Environment.NewLine + "- Berekenen aantal directe uren..."
            PMmisc.DoEvents()

            ' Same direct-hour definition as the per-employee overview, but without GROUP BY, so
            ' the result is a single sum row for the whole selection.
            Dim sOpdracht As String = " SELECT SUM(tblDagregistraties.Aantal) AS DirecteUrenAantal, SUM(tblDagregistraties.Bedrag) AS DirecteUrenBedrag, SUM(tblDagregistraties.Bedrag/100) AS DirecteUrenBedragGrafiek"
            sOpdracht += " FROM tblDagregistraties"
            ' Direct hours use the department, entity and year fragments in addition to the
            ' employee list; the indirect, overtime and leave queries below use only period, work
            ' code and employee list.
            sOpdracht += " WHERE (tblDagregistraties.Datum BETWEEN '" + sMaandBeginDatum + "' AND '" + sMaandEindDatum + "') AND (RelatieID Is Not Null And ArtikelID is Null)" + priv_sSQLafdelingContracturenQuery + priv_sSQLentiteit + priv_sSQLjaarcode + strMedewerkerFilterPerMaand

            Dim dtDirecteUren As New DataTable
            PMdb.GetData(sOpdracht, dtDirecteUren)

            If dtDirecteUren.Rows.Count = 0 Then
                dBijzondereVenster.Close()
                Exit Sub
            End If

            Dim row0 As DataRow = dtDirecteUren.Rows(0)
            ' SUM over no matching rows gives DBNull, stored here as 0.
            If Not row0.Item("DirecteUrenAantal") Is DBNull.Value Then
                newRow("DirecteUrenAantal") = CDec(row0.Item("DirecteUrenAantal"))
                newRow("DirecteUrenBedrag") = CDec(row0.Item("DirecteUrenBedrag"))
                newRow("DirecteUrenBedragGrafiek") = CDec(row0.Item("DirecteUrenBedragGrafiek"))
            Else
                newRow("DirecteUrenAantal") = 0
                newRow("DirecteUrenBedrag") = 0
                newRow("DirecteUrenBedragGrafiek") = 0
            End If

            dBijzondereVenster.txtMsg.Text = "Bezig met verzamelen van gegevens over " + sMonthName + " '" + dMonth.Year.ToString.Substring(2) + "..." + Environment.NewLine + Environment.NewLine + "- Berekenen aantal indirecte uren..."
            PMmisc.DoEvents()

            ' Indirect hours as in the per-employee overview: no relation, no article, not
            ' overtime, and when split, none of the four leave codes.
            If chkSplitsIndirecteUren.IsChecked = False Then
                sOpdracht = " SELECT SUM(Aantal) AS IndirecteUrenAantal FROM tblDagregistraties WHERE (tblDagregistraties.Datum BETWEEN '" + sMaandBeginDatum + "' AND '" + sMaandEindDatum + "') AND (RelatieID Is Null And ArtikelID is Null) AND (WerkcodeID<>'" + priv_sWerkcodeOveruren + "')" + strMedewerkerFilterPerMaand
            Else
                sOpdracht = " SELECT SUM(Aantal) AS IndirecteUrenAantal FROM tblDagregistraties WHERE (tblDagregistraties.Datum BETWEEN '" + sMaandBeginDatum + "' AND '" + sMaandEindDatum + "') AND (RelatieID Is Null And ArtikelID is Null) AND (WerkcodeID<>'" + priv_sWerkcodeOveruren + "' AND WerkcodeID<>'" + priv_sWerkcodeVV + "'  AND WerkcodeID<>'" + priv_sWerkcodeZV + "'  AND WerkcodeID<>'" + priv_sWerkcodeBV + "'  AND WerkcodeID<>'" + priv_sWerkcodeSV + "')" + strMedewerkerFilterPerMaand
            End If

            Dim dtIndirecteUren As New DataTable
            PMdb.GetData(sOpdracht, dtIndirecteUren)

            ' A SUM without GROUP BY returns one row, so Rows(0) is read directly.
            row0 = dtIndirecteUren.Rows(0)
            If Not row0.Item("IndirecteUrenAantal") Is DBNull.Value Then
                newRow("IndirecteUrenAantal") = CDec(row0.Item("IndirecteUrenAantal"))
            Else
                newRow("IndirecteUrenAantal") = 0
            End If


            dBijzondereVenster.txtMsg.Text = "Bezig met verzamelen van gegevens over " + sMonthName + " '" + dMonth.Year.ToString.Substring(2) + "..." + Environment.NewLine + Environment.NewLine + "- Berekenen aantal overuren..."
            PMmisc.DoEvents()

            ' The same local table variable is reused for the overtime sum; a new DataTable is
            ' created first so the earlier columns do not carry over.
            sOpdracht = " SELECT SUM(Aantal) AS OverUrenAantal FROM tblDagregistraties WHERE (tblDagregistraties.Datum BETWEEN '" + sMaandBeginDatum + "' AND '" + sMaandEindDatum + "') AND (WerkcodeID='" + priv_sWerkcodeOveruren + "')" + strMedewerkerFilterPerMaand
            dtIndirecteUren = New DataTable
            PMdb.GetData(sOpdracht, dtIndirecteUren)

            row0 = dtIndirecteUren.Rows(0)
            If Not row0.Item("OverUrenAantal") Is DBNull.Value Then
                newRow("OverUrenAantal") = CDec(row0.Item("OverUrenAantal"))
            Else
                newRow("OverUrenAantal") = 0
            End If

            ' Leave hours per kind, in the same order and column names as the per-employee
            ' overview.
            If chkSplitsIndirecteUren.IsChecked = True Then

                For i As Integer = 1 To 4
                    Dim sColNaam As String
                    Dim sWerkcodeCode As String

                    If i = 1 Then
                        sColNaam = "VVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeVV
                    ElseIf i = 2 Then
                        sColNaam = "ZVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeZV
                    ElseIf i = 3 Then
                        sColNaam = "BVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeBV
                    Else
                        sColNaam = "SVUrenAantal"
                        sWerkcodeCode = priv_sWerkcodeSV
                    End If

                    ' The sum is named after the target column so the same name reads the result
                    ' and writes the row.
                    sOpdracht = " SELECT SUM(Aantal) AS " + sColNaam
                    sOpdracht += " FROM tblDagregistraties"
                    sOpdracht += " WHERE (tblDagregistraties.Datum BETWEEN '" + sMaandBeginDatum + "' AND '" + sMaandEindDatum + "') AND (WerkcodeID='" + sWerkcodeCode + "')" + strMedewerkerFilterPerMaand

                    dtIndirecteUren = New DataTable
                    PMdb.GetData(sOpdracht, dtIndirecteUren)

                    row0 = dtIndirecteUren.Rows(0)

                    If Not row0.Item(sColNaam) Is DBNull.Value Then
                        newRow(sColNaam) = CDec(row0.Item(sColNaam))
                    Else
                        newRow(sColNaam) = 0
                    End If

                Next
            End If

            ' The month row is added before moving on, so the second pass below sees every month.
            PMdtProductiviteitsOverzichtTab2.Rows.Add(newRow)

            ' Adding one month to day 1 of a month gives day 1 of the next month.
            dMonth = dMonth.AddMonths(1)
        Loop

        ' Totals over all months, used only when more than one month was built.
        Dim decTotContractUren As Decimal = 0
        Dim decTotDirecteUrenAantal As Decimal = 0
        Dim decTotDirecteUrenBedrag As Decimal = 0
        Dim decTotDirecteUrenBedragGrafiek As Decimal = 0
        Dim decTotIndirecteUren As Decimal = 0
        Dim decTotalVVUren As Decimal = 0
        Dim decTotalZVUren As Decimal = 0
        Dim decTotalBVUren As Decimal = 0
        Dim decTotalSVUren As Decimal = 0
        Dim decTotalTotaalUren As Decimal = 0
        Dim decTotalOverUren As Decimal = 0
        Dim decTotalVerantwoordeUren As Decimal = 0
        Dim decTotalVerschilUren As Decimal = 0

        dBijzondereVenster.txtMsg.Text = "Berekenen totalen per maand..."
        PMmisc.DoEvents()

        ' Same totals, percentages and colour rules as the per-employee overview, applied to each
        ' month row.
        For Each row As DataRow In PMdtProductiviteitsOverzichtTab2.Rows

            'de uren berekenen en vullen
            If chkSplitsIndirecteUren.IsChecked = True Then
                row.Item("TotaalUrenAantal") = Math.Round(CDec(row("DirecteUrenAantal")) + CDec(row("IndirecteUrenAantal")) + CDec(row("VVUrenAantal")) + CDec(row("ZVUrenAantal")) + CDec(row("BVUrenAantal")) + CDec(row("SVUrenAantal")), 2)
            Else
                row.Item("TotaalUrenAantal") = Math.Round(CDec(row("DirecteUrenAantal")) + CDec(row("IndirecteUrenAantal")), 2)
            End If

            row.Item("VerantwoordUrenAantal") = Math.Round(CDec(row("TotaalUrenAantal")) + CDec(row("OverUrenAantal")), 2)

            ' Zero contract hours in a month leave all its percentages empty instead of dividing
            ' by zero.
            If Not CDec(row.Item("ContractUrenAantal")) = 0 Then
                If Not row.Item("DirecteUrenAantal") Is DBNull.Value Then
                    row.Item("DirecteUrenPerc") = Math.Round(CDec(row.Item("DirecteUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                Else
                    row.Item("DirecteUrenPerc") = 0
                End If

                If Not row.Item("IndirecteUrenAantal") Is DBNull.Value Then
                    row.Item("IndirecteUrenPerc") = Math.Round(CDec(row.Item("IndirecteUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                Else
                    row.Item("IndirecteUrenPerc") = 0
                End If

                If Not row.Item("VVUrenAantal") Is DBNull.Value Then
                    row.Item("VVUrenPerc") = Math.Round(CDec(row.Item("VVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                Else
                    row.Item("VVUrenPerc") = 0
                End If

                If Not row.Item("ZVUrenAantal") Is DBNull.Value Then
                    row.Item("ZVUrenPerc") = Math.Round(CDec(row.Item("ZVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                Else
                    row.Item("ZVUrenPerc") = 0
                End If

                If Not row.Item("BVUrenAantal") Is DBNull.Value Then
                    row.Item("BVUrenPerc") = Math.Round(CDec(row.Item("BVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                Else
                    row.Item("BVUrenPerc") = 0
                End If

                If Not row.Item("SVUrenAantal") Is DBNull.Value Then
                    row.Item("SVUrenPerc") = Math.Round(CDec(row.Item("SVUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)
                Else
                    row.Item("SVUrenPerc") = 0
                End If

                ' Sums rounded part percentages, with the same small rounding differences as in
                ' the per-employee overview.
                If chkSplitsIndirecteUren.IsChecked = True Then
                    row.Item("TotaalUrenPerc") = Math.Round(CDec(row.Item("DirecteUrenPerc")) + CDec(row.Item("IndirecteUrenPerc")) + CDec(row.Item("VVUrenPerc")) + CDec(row.Item("ZVUrenPerc")) + CDec(row.Item("BVUrenPerc")) + CDec(row.Item("SVUrenPerc")), 1)
                Else
                    row.Item("TotaalUrenPerc") = Math.Round(CDec(row.Item("DirecteUrenPerc")) + CDec(row.Item("IndirecteUrenPerc")), 1)
                End If

                row.Item("OverUrenPerc") = Math.Round(CDec(row.Item("OverUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)

                row.Item("VerantwoordUrenPerc") = Math.Round(CDec(row.Item("VerantwoordUrenAantal")) / CDec(row.Item("ContractUrenAantal")) * 100, 1)

                ' Same colour thresholds on the rounded accounted percentage as the per-employee
                ' rows.
                If CDec(row.Item("VerantwoordUrenPerc")) = 0 Then
                    row.Item("Kleur") = "Rood"
                ElseIf CDec(row.Item("VerantwoordUrenPerc")) > 0 AndAlso CDec(row.Item("VerantwoordUrenPerc")) < 100 Then
                    row.Item("Kleur") = "Geel"
                ElseIf CDec(row.Item("VerantwoordUrenPerc")) = 100 Then
                    row.Item("Kleur") = "Groen"
                ElseIf CDec(row.Item("VerantwoordUrenPerc")) > 100 Then
                    row.Item("Kleur") = "Blauw"
                End If
            Else
                row.Item("DirecteUrenPerc") = DBNull.Value
                row.Item("IndirecteUrenPerc") = DBNull.Value
                row.Item("VVUrenPerc") = DBNull.Value
                row.Item("ZVUrenPerc") = DBNull.Value
                row.Item("BVUrenPerc") = DBNull.Value
                row.Item("SVUrenPerc") = DBNull.Value
                row.Item("TotaalUrenPerc") = DBNull.Value
                row.Item("OverUrenPerc") = DBNull.Value
                row.Item("VerantwoordUrenPerc") = DBNull.Value
            End If

            'verschil is altijd te berekenen...
            row.Item("VerschilUrenAantal") = Math.Round(CDec(row("VerantwoordUrenAantal")) - CDec(row("ContractUrenAantal")), 2)

            If Not row.Item("ContractUrenAantal") Is DBNull.Value Then
                decTotContractUren += CDec(row.Item("ContractUrenAantal"))
            End If
            If Not row.Item("DirecteUrenAantal") Is DBNull.Value Then
                decTotDirecteUrenAantal += CDec(row.Item("DirecteUrenAantal"))
            End If
            If Not row.Item("DirecteUrenBedrag") Is DBNull.Value Then
                decTotDirecteUrenBedrag += CDec(row.Item("DirecteUrenBedrag"))
            End If
            If Not row.Item("DirecteUrenBedragGrafiek") Is DBNull.Value Then
                decTotDirecteUrenBedragGrafiek += CDec(row.Item("DirecteUrenBedragGrafiek"))
            End If
            If Not row.Item("IndirecteUrenAantal") Is DBNull.Value Then
                decTotIndirecteUren += CDec(row.Item("IndirecteUrenAantal"))
            End If
            If Not row.Item("VVUrenAantal") Is DBNull.Value Then
                decTotalVVUren += CDec(row.Item("VVUrenAantal"))
            End If
            If Not row.Item("ZVUrenAantal") Is DBNull.Value Then
                decTotalZVUren += CDec(row.Item("ZVUrenAantal"))
            End If
            If Not row.Item("BVUrenAantal") Is DBNull.Value Then
                decTotalBVUren += CDec(row.Item("BVUrenAantal"))
            End If
            If Not row.Item("SVUrenAantal") Is DBNull.Value Then
                decTotalSVUren += CDec(row.Item("SVUrenAantal"))
            End If
            If Not row.Item("TotaalUrenAantal") Is DBNull.Value Then
                decTotalTotaalUren += CDec(row.Item("TotaalUrenAantal"))
            End If
            If Not row.Item("OverUrenAantal") Is DBNull.Value Then
                decTotalOverUren += CDec(row.Item("OverUrenAantal"))
            End If
            If Not row.Item("VerantwoordUrenAantal") Is DBNull.Value Then
                decTotalVerantwoordeUren += CDec(row.Item("VerantwoordUrenAantal"))
            End If
            If Not row.Item("VerschilUrenAantal") Is DBNull.Value Then
                decTotalVerschilUren += CDec(row.Item("VerschilUrenAantal"))
            End If
        Next

        ' With a single month no totals row is added; VulGrafiekTab3 then finds no " Totalen:" row
        ' and uses that month's row for the bar and pie charts.
        If iTeller > 1 Then 'toon enkel de totaalrij terwijl er meerdere maanden zijn...

            dBijzondereVenster.txtMsg.Text = "Berekenen totalen over alle maanden..."
            PMmisc.DoEvents()

            Dim newTotalRow As DataRow = PMdtProductiviteitsOverzichtTab2.NewRow

            ' Only Maand carries the " Totalen:" marker; JaarMaand stays empty for this row.
            newTotalRow("Maand") = " Totalen:"

            newTotalRow("ContractUrenAantal") = decTotContractUren
            newTotalRow("DirecteUrenAantal") = decTotDirecteUrenAantal
            newTotalRow("DirecteUrenBedrag") = decTotDirecteUrenBedrag
            newTotalRow("DirecteUrenBedragGrafiek") = decTotDirecteUrenBedragGrafiek
            newTotalRow("IndirecteUrenAantal") = decTotIndirecteUren

            newTotalRow("VVUrenAantal") = decTotalVVUren
            newTotalRow("ZVUrenAantal") = decTotalZVUren
            newTotalRow("BVUrenAantal") = decTotalBVUren
            newTotalRow("SVUrenAantal") = decTotalSVUren

            newTotalRow("TotaalUrenAantal") = decTotalTotaalUren
            newTotalRow("OverUrenAantal") = decTotalOverUren
            newTotalRow("VerantwoordUrenAantal") = decTotalVerantwoordeUren
            newTotalRow("VerschilUrenAantal") = decTotalVerschilUren

            ' Totals percentages again come from summed hours, not from averaging the month
            ' percentages.
            If Not decTotContractUren = 0 Then
                newTotalRow("DirecteUrenPerc") = Math.Round(decTotDirecteUrenAantal / decTotContractUren * 100, 1)
                newTotalRow("IndirecteUrenPerc") = Math.Round(decTotIndirecteUren / decTotContractUren * 100, 1)

                newTotalRow("VVUrenPerc") = Math.Round(decTotalVVUren / decTotContractUren * 100, 1)
                newTotalRow("ZVUrenPerc") = Math.Round(decTotalZVUren / decTotContractUren * 100, 1)
                newTotalRow("BVUrenPerc") = Math.Round(decTotalBVUren / decTotContractUren * 100, 1)
                newTotalRow("SVUrenPerc") = Math.Round(decTotalSVUren / decTotContractUren * 100, 1)

                If chkSplitsIndirecteUren.IsChecked = True Then
                    ' Parts are added unrounded and rounded once.
                    newTotalRow("TotaalUrenPerc") = Math.Round(decTotDirecteUrenAantal / decTotContractUren * 100 + decTotIndirecteUren / decTotContractUren * 100 + decTotalVVUren / decTotContractUren * 100 + decTotalZVUren / decTotContractUren * 100 + decTotalBVUren / decTotContractUren * 100 + decTotalSVUren / decTotContractUren * 100, 1)
                Else
                    newTotalRow("TotaalUrenPerc") = Math.Round(decTotDirecteUrenAantal / decTotContractUren * 100 + decTotIndirecteUren / decTotContractUren * 100, 1)
                End If

                newTotalRow("OverUrenPerc") = Math.Round(decTotalOverUren / decTotContractUren * 100, 1)
                newTotalRow("VerantwoordUrenPerc") = Math.Round(decTotalVerantwoordeUren / decTotContractUren * 100, 1)

                If CDec(newTotalRow("VerantwoordUrenPerc")) = 0 Then
                    newTotalRow("Kleur") = "Rood"
                ElseIf CDec(newTotalRow("VerantwoordUrenPerc")) > 0 AndAlso CDec(newTotalRow("VerantwoordUrenPerc")) < 100 Then
                    newTotalRow("Kleur") = "Geel"
                ElseIf CDec(newTotalRow("VerantwoordUrenPerc")) = 100 Then
                    newTotalRow("Kleur") = "Groen"
                ElseIf CDec(newTotalRow("VerantwoordUrenPerc")) > 100 Then
                    newTotalRow("Kleur") = "Blauw"
                End If
            Else
                newTotalRow("DirecteUrenPerc") = DBNull.Value
                newTotalRow("IndirecteUrenPerc") = DBNull.Value
                newTotalRow("VVUrenPerc") = DBNull.Value
                newTotalRow("ZVUrenPerc") = DBNull.Value
                newTotalRow("BVUrenPerc") = DBNull.Value
                newTotalRow("SVUrenPerc") = DBNull.Value

                newTotalRow("TotaalUrenPerc") = DBNull.Value
                newTotalRow("OverUrenPerc") = DBNull.Value
                newTotalRow("VerantwoordUrenPerc") = DBNull.Value
            End If

            ' Rows are accepted after the totals row is added.
            PMdtProductiviteitsOverzichtTab2.Rows.Add(newTotalRow)
            PMdtProductiviteitsOverzichtTab2.AcceptChanges()
        End If

        ' Binding the finished table shows it in the per-month grid.
        dgProductiviteitPerMaand.DataContext = PMdtProductiviteitsOverzichtTab2

        If Not PMdtProductiviteitsOverzichtTab2 Is Nothing Then
            tabGrafieken.IsEnabled = True
        End If

        dBijzondereVenster.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds all chart series from the result chosen by the radio buttons: detail rows for the
    ''' column chart, the totals row for the bar and pie charts and the ellipse behind the pie.
    ''' </summary>
    Private Sub VulGrafiekTab3()

        'eerst alle objecten leegmaken
        ChartColumnSeries1.ItemsSource = Nothing
        ' All sources are cleared first, so a series that is not rebound, such as the amount
        ' series without tariff permission, shows nothing from an earlier run.
        ChartColumnSeries2.ItemsSource = Nothing
        ChartColumnSeries3.ItemsSource = Nothing

        ChartPieSeries1.ItemsSource = Nothing

        ChartBarSeries1.ItemsSource = Nothing
        ChartBarSeries3.ItemsSource = Nothing
        ChartBarSeries4.ItemsSource = Nothing
        ChartBarSeries5.ItemsSource = Nothing


        'onderstaande omwille van vastzetten data bij herinitialiseren data.

        Dim dtChartSource As New DataTable
        Dim strIndependentValue As String = ""
        Dim dtPieChartSource As DataTable
        Dim drPieChartTotals As DataRow

        ' Exactly one option is checked by tabCtrl_SelectionChanged when a result exists.
        If optTab1.IsChecked Then

            ' Copies are used so the deletions below do not change the tables bound to the grids.
            PMdtTotalen = PMdtProductiviteitsOverzichtTab1.Copy

            ' The column chart shows people or months side by side, so the totals row is removed
            ' from this copy.
            dtChartSource = PMdtProductiviteitsOverzichtTab1.Copy
            For Each row As DataRow In dtChartSource.Rows
                If row.Item("PersoneelsId").ToString = " Totalen:" Then
                    ' Delete only marks the row; the AcceptChanges below removes it before
                    ' binding, and Exit For ends the loop after the single totals row.
                    row.Delete()
                    Exit For
                End If
            Next

            ' Employees appear on the category axis by PersoneelsId.
            strIndependentValue = "PersoneelsId"
            txtSelectieInfoTab3.Text = priv_sSelectieInfoTab1

        ElseIf optTab2.IsChecked Then

            ' Same approach for the per-month result, whose totals row is marked in Maand.
            PMdtTotalen = PMdtProductiviteitsOverzichtTab2.Copy

            dtChartSource = PMdtProductiviteitsOverzichtTab2.Copy
            For Each row As DataRow In dtChartSource.Rows
                If row.Item("Maand").ToString = " Totalen:" Then
                    row.Delete()
                    Exit For
                End If
            Next

            strIndependentValue = "JaarMaand"
            txtSelectieInfoTab3.Text = priv_sSelectieInfoTab2
            ' Sorting on yyyyMM text puts the months in time order on the axis.
            dtChartSource.DefaultView.Sort = "JaarMaand"
        End If

        'verwijder onderste regel, anders staat die in diagram (moet ook mee gedelete worden in bronTotalen, anders blijft data staan na herinitialisereen via 'vul Grafiekdiagrammen')


        dtChartSource.AcceptChanges()

        ' Column series compare contract hours, accounted hours and, with permission, the amount
        ' divided by 100, per employee or month.
        ChartColumnSeries1.IndependentValueBinding = New Binding(strIndependentValue & "")
        ChartColumnSeries1.DependentValueBinding = New Binding("ContractUrenAantal")
        ChartColumnSeries1.ItemsSource = dtChartSource.DefaultView
        ChartColumnSeries1.Title = "Contracturen"

        ChartColumnSeries2.IndependentValueBinding = New Binding(strIndependentValue & "")
        ChartColumnSeries2.DependentValueBinding = New Binding("VerantwoordUrenAantal")
        ChartColumnSeries2.ItemsSource = dtChartSource.DefaultView
        ChartColumnSeries2.Title = "Totaal alle uren" + Environment.NewLine + "(incl. overwerk/TvT)"


        ' Without tariff permission only the title is blanked; the series keeps the empty source
        ' set at the top.
        If Not App.IsTarievenZichtbaarAllowed Then
            'empty dummies
            ChartColumnSeries3.Title = ""
        Else
            ChartColumnSeries3.IndependentValueBinding = New Binding(strIndependentValue & "")
            ' Reads the amount divided by 100 computed in the builders' SQL, not the amount
            ' itself.
            ChartColumnSeries3.DependentValueBinding = New Binding("DirecteUrenBedragGrafiek") 'aantal gedeeld door 100 voor mooiere weergave staaflengtes
            ChartColumnSeries3.ItemsSource = dtChartSource.DefaultView
            ChartColumnSeries3.Title = "Omzet/100"
        End If

        ' The per-employee table has a PersoneelsId column and the per-month table does not, which
        ' tells which column carries the totals marker.
        strIndependentValue = "Maand"

        For Each col As DataColumn In PMdtTotalen.Columns
            If col.ColumnName = "PersoneelsId" Then strIndependentValue = "PersoneelsId"
        Next

        Try
            ' When a totals row exists, every other row is marked deleted so only totals remain;
            ' the empty Catch also covers a Select on a missing column.
            If PMdtTotalen.Select(strIndependentValue + " = ' Totalen:'").Length > 0 Then
                For Each row As DataRow In PMdtTotalen.Rows
                    If Not row.Item(strIndependentValue).ToString = " Totalen:" Then
                        row.Delete()
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        ' Removes the rows marked above, leaving the totals row or, for a single-month result, the
        ' month row at index 0.
        PMdtTotalen.AcceptChanges()

        dtPieChartSource = New DataTable
        dtPieChartSource.Columns.Add("TypeUren")
        dtPieChartSource.Columns.Add("Aantal")

        ' The remaining first row supplies the bar and pie values.
        drPieChartTotals = PMdtTotalen.Rows(0)

        ' Blanks the marker label so the bars show no " Totalen:" category text; this changes the
        ' copy only.
        If strIndependentValue = "PersoneelsId" Then
            drPieChartTotals("PersoneelsId") = ""
        ElseIf strIndependentValue = "Maand" Then
            drPieChartTotals("Maand") = ""
        End If

        ' Bar series read contract, direct, indirect and overtime hours from the single remaining
        ' row.
        ChartBarSeries1.IndependentValueBinding = New Binding(strIndependentValue & "")
        ChartBarSeries1.DependentValueBinding = New Binding("ContractUrenAantal")
        ChartBarSeries1.ItemsSource = PMdtTotalen.DefaultView
        ChartBarSeries1.Title = "Contracturen"

        ChartBarSeries3.IndependentValueBinding = New Binding(strIndependentValue & "")
        ChartBarSeries3.DependentValueBinding = New Binding("DirecteUrenAantal")
        ChartBarSeries3.ItemsSource = PMdtTotalen.DefaultView
        ChartBarSeries3.Title = "Directe uren"

        ChartBarSeries4.IndependentValueBinding = New Binding(strIndependentValue & "")
        ChartBarSeries4.DependentValueBinding = New Binding("IndirecteUrenAantal")
        ChartBarSeries4.ItemsSource = PMdtTotalen.DefaultView
        ChartBarSeries4.Title = "Indirecte uren"

        ChartBarSeries5.IndependentValueBinding = New Binding(strIndependentValue & "")
        ChartBarSeries5.DependentValueBinding = New Binding("OverUrenAantal")
        ChartBarSeries5.ItemsSource = PMdtTotalen.DefaultView
        ChartBarSeries5.Title = "Overuren/TvT"

        'achtergrond van de cirkel bepalen
        If Not drPieChartTotals("VerantwoordUrenPerc") Is DBNull.Value Then
            ' At or above 100% the difference is set to 0, so the pie shows only the accounted
            ' slice and the ellipse marks the full circle.
            If CDec(drPieChartTotals("VerantwoordUrenPerc")) >= 100 Then
                drPieChartTotals("VerschilUrenAantal") = 0
                ellipseBackgroundContractUren.Visibility = Visibility.Visible
                ' The ellipse is drawn at 120 when above 100% and at 130 at exactly 100%.
                If CDec(drPieChartTotals("VerantwoordUrenPerc")) > 100 Then
                    ellipseBackgroundContractUren.Height = 120
                    ellipseBackgroundContractUren.Width = 120
                Else
                    ellipseBackgroundContractUren.Height = 130
                    ellipseBackgroundContractUren.Width = 130
                End If
            Else
                ' Below 100% no ellipse is drawn.
                ellipseBackgroundContractUren.Visibility = Visibility.Hidden
            End If
        Else
            ' Without a percentage, meaning zero contract hours, the difference slice is set to 0
            ' and no ellipse is drawn.
            drPieChartTotals("VerschilUrenAantal") = 0
            ellipseBackgroundContractUren.Visibility = Visibility.Hidden
        End If


        ' Picks the accounted and difference columns by name; column order puts accounted before
        ' difference in both result schemas, giving the pie its two slices in that order.
        For Each col As DataColumn In PMdtTotalen.Columns
            If col.ColumnName.Contains("VerantwoordUrenAantal") OrElse col.ColumnName.Contains("VerschilUrenAantal") Then
                Dim dr As DataRow = dtPieChartSource.NewRow
                If col.ColumnName.Contains("VerantwoordUrenAantal") Then
                    dr("TypeUren") = "Verantwoord deel" + Environment.NewLine + "(incl. overwerk/TvT)"
                ElseIf col.ColumnName.Contains("VerschilUrenAantal") Then
                    dr("TypeUren") = "Bereik"
                End If
                ' Aantal was added without a type, so it holds text.
                dr("Aantal") = drPieChartTotals(col.ColumnName.ToString & "")
                dtPieChartSource.Rows.Add(dr)
            End If
        Next

        ' The pie is bound to a copy of the two-row table.
        Dim dtTaartTotalen As New DataTable
        dtTaartTotalen = dtPieChartSource.Copy

        ' Slices are labelled by TypeUren and sized by Aantal.
        ChartPieSeries1.IndependentValueBinding = New Binding("TypeUren")
        ChartPieSeries1.DependentValueBinding = New Binding("Aantal")
        ChartPieSeries1.ItemsSource = dtTaartTotalen.DefaultView

    End Sub


#End Region

End Class
End Namespace
