' Shows one person's hour planning. Three month calendars of check boxes mark the days that have
' planned hours, a left list compares planned and registered hours for the selected day, and five
' right lists do the same for Monday to Friday of the chosen week. The constructor fills the year,
' week and personnel combos while their handlers are detached. ContentRendered reattaches the
' handlers and selects the logged-in person, which runs the first full load. The field
' pub_dSelectedDate is shared by all paths: SelectDate highlights it, GetDagGegevens loads its
' day, and SelectWeek moves the week combo, whose handler runs GetWeekGegevens.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Services

Namespace FenriRaUren
Public Class MijnPlanningWindow
    ''' <summary>
    ''' Created in the constructor from the configured ODBC connection string; every query in this
    ''' window goes through it, so it must exist before any fill method runs.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    ''' <summary>
    ''' Supplies the registered-hours table that SamenstellenVergelijkingsQuery matches against the
    ''' planning.
    ''' </summary>
    Private PMDTfiller As New ClsDatatables
    ''' <summary>
    ''' Shared by VulComboPersoneel and VulDagWaardenPlanning. Both assign a new table to this
    ''' field. The personnel combo keeps its own reference to the table it was given, so a later
    ''' assignment here does not change that combo.
    ''' </summary>
    Private PMdt As DataTable = Nothing

    ''' <summary>
    ''' The day the user has selected. The calendar highlight, the left day list and the week combo
    ''' are all derived from it. It is set to today at the end of the constructor, and
    ''' InitieerMaandKalender also falls back to today while it is unset.
    ''' </summary>
    Public pub_dSelectedDate As Date
    ''' <summary>
    ''' pub_iJaar and pub_iWeek are passed to DateService.GetWeekNumber together with the selected
    ''' date and read afterwards. RefreshFromOpslaanUren compares its arguments against them.
    ''' </summary>
    Public pub_iJaar As Integer = 0
    Public pub_iWeek As Integer = 0
    Public pub_iSelectedPersoonID As Integer = 0
    ''' <summary>
    ''' The next three fields are set by the double-click handler just before the registration
    ''' window opens. They are Public, so code outside this class can read them.
    ''' </summary>
    Public pub_iSelectedRelatieID As Integer = 0
    Public pub_sSelectedWerkcode As String
    ''' <summary>
    ''' Holds a Decimal despite the prefix: planned hours minus registered hours for the chosen row.
    ''' For example, 8 planned and 5.5 registered gives 2.5.
    ''' </summary>
    Public pub_iUrenTeRegistreren As Decimal = 0

    Public Sub New()
        InitializeComponent()

        ' The connection is created before the fill calls below, because each of them queries the
        ' database.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Runs once, so every calendar cell has exactly one Click handler.
        AddClickEventToAllCheckBoxes()

        ' The handlers are detached so that the Text and list assignments below do not start the
        ' load routines before the window is shown and a person is known. RemoveHandler does
        ' nothing for a handler that is not attached.
        RemoveHandler cmbJaren.SelectionChanged, AddressOf cmbJaren_SelectionChanged
        RemoveHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged
        RemoveHandler cmbWeken.SelectionChanged, AddressOf cmbWeken_SelectionChanged
        RemoveHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged

        ' The month text is set before the year list exists. VulVerlofSchema reads the selected
        ' item of both combos, so both must be filled before it runs.
        cmbMaanden.Text = GetMonthName(Date.Now.Month)
        VulJaarLijst()
        VulWekenLijst()
        VulPersoneelLijst()

        ' Only the date is stored here. The calendars are built later, once the handlers fire
        ' after rendering.
        pub_dSelectedDate = Date.Today
    End Sub

    ''' <summary>
    ''' Hides the window while the first load runs and shows it again at the end. The personnel
    ''' value is set before that combo's handler is attached, and the handler is then called
    ''' directly. This way the initial load happens once, and it happens even when setting the value
    ''' raised no change.
    ''' </summary>
    Private Sub frmMijnPlanning_ContentRendered(sender As Object, e As System.EventArgs)
        Me.Visibility = Windows.Visibility.Collapsed

        ' Lets the pending UI work, including the collapse, be processed before the handlers are
        ' attached.
        PMmisc.DoEvents()

        AddHandler cmbJaren.SelectionChanged, AddressOf cmbJaren_SelectionChanged
        AddHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged
        AddHandler cmbWeken.SelectionChanged, AddressOf cmbWeken_SelectionChanged

        cmbPersoneel.SelectedValue = App.PersoonID
        AddHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged
        ' The handler reads neither sender nor e, so passing Nothing for both is enough.
        cmbPersoneel_SelectionChanged(Nothing, Nothing)

        ' When entering for others is not allowed, the combo stays fixed on the logged-in person.
        If Not App.IsInvoerDerdenAllowed Then
            cmbPersoneel.IsEnabled = False
        End If

        Me.Visibility = Windows.Visibility.Visible
    End Sub

    ''' <summary>
    ''' Tries up to three text forms of today's date for the personnel query. Each nested Catch
    ''' moves to the next form only when the previous step throws out to this level. If all three
    ''' throw, the list stays empty and no message is shown. For day 5 of month 3, the second
    ''' attempt sends 5-3-year and the third sends 3-5-year, both without leading zeros.
    ''' </summary>
    Private Sub VulPersoneelLijst()

        Dim dToday As Date = Date.Today

        Dim sToday As String = ""
        Try
            sToday = PMFuncties.sGetQueryDatumString(dToday)
            VulComboPersoneel(sToday)
        Catch exQuery As Exception
            'Nederlandse datumformat (european datetime format = dd-MM-yyyy)
            Try
                sToday = dToday.Day.ToString & "-" & dToday.Month.ToString & "-" & dToday.Year.ToString
                VulComboPersoneel(sToday)
            Catch exQuery2 As Exception
                'Amerikaanse datumformat (american datetime format = MM-dd-yyyy)
                Try
                    sToday = dToday.Month.ToString & "-" & dToday.Day.ToString & "-" & dToday.Year.ToString
                    VulComboPersoneel(sToday)
                Catch exQuery3 As Exception

                End Try
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Lists staff who have a staff number and no exit date, or an exit date after sToday. The date
    ''' is pasted into the SQL as a quoted literal, so the database has to accept its format. Items
    ''' show PersoneelsID and carry PersoonID as their value.
    ''' </summary>
    Private Sub VulComboPersoneel(ByVal sToday As String)
        Dim sQuery As String = " SELECT PersoonID, CONVERT(VARCHAR, PersoneelsID) AS PersoneelsID, NaamPersoneel " &
                               "FROM tblPersoneelEigen " &
                               "WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & sToday & "') AND PersoneelsID Is Not Null " &
                               "ORDER BY PersoneelsID"

        Try
            PMdt = New System.Data.DataTable
            ' Any query or binding error is reported in a message box and is not rethrown to
            ' VulPersoneelLijst.
            PMdb.GetData(sQuery, PMdt)

            Dim lstPersoneel = cmbPersoneel
            lstPersoneel.DataContext = PMdt
            ' For these plain columns, DataColumn.ToString returns the column name, so both paths
            ' are set to column names.
            lstPersoneel.DisplayMemberPath = PMdt.Columns("PersoneelsID").ToString
            lstPersoneel.SelectedValuePath = PMdt.Columns("PersoonID").ToString

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van personeelsgegevens." & Environment.NewLine &
                               Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds six years, from four years back to one year ahead. For current year Y the items run
    ''' from Y-4 to Y+1. These same bounds limit the month buttons and the blank edge calendars in
    ''' VulVerlofSchema.
    ''' </summary>
    Private Sub VulJaarLijst()
        Dim iHuidigeJaar As Integer = Date.Now.Year
        Dim iTotJaar As Integer = iHuidigeJaar - 4
        Dim iJaar As Integer
        For iJaar = iTotJaar To iHuidigeJaar + 1
            Dim item As New ComboBoxItem()
            item.Content = iJaar
            cmbJaren.Items.Add(item)
        Next

        cmbJaren.Text = iHuidigeJaar.ToString
    End Sub

    Private Sub VulWekenLijst()
        ' Builds week keys as year, hyphen and a two-digit week, so week 3 of year Y becomes
        ' "Y-03". Zero padding makes text order match time order, and it lets GetWeekGegevens cut
        ' the year at position 0 and the week at position 5. The year range matches VulJaarLijst.
        Dim sQuery As String = " SELECT CONVERT(VARCHAR, DatumTabel13.Jaar) + '-' + CASE WHEN LEN(DatumTabel13.Week)=1 THEN '0' + CONVERT(VARCHAR, DatumTabel13.Week) ELSE CONVERT(VARCHAR, DatumTabel13.Week) END AS Week " &
                               " FROM DatumTabel13 " &
                               "WHERE (DatumTabel13.Jaar BETWEEN " & Date.Now.Year - 4 & " AND " & Date.Now.Year + 1 & ") " &
                               "ORDER BY CONVERT(VARCHAR, DatumTabel13.Jaar) + '-' + CASE WHEN LEN(DatumTabel13.Week)=1 THEN '0' + CONVERT(VARCHAR, DatumTabel13.Week) ELSE CONVERT(VARCHAR, DatumTabel13.Week) END ASC"

        ' This local table hides the field of the same name and is bound only to the week combo.
        Dim PMdt As New System.Data.DataTable
        PMdb.GetData(sQuery, PMdt)

        Dim lstWeken = cmbWeken
        lstWeken.DataContext = PMdt
        lstWeken.DisplayMemberPath = PMdt.Columns("Week").ToString
        lstWeken.SelectedValuePath = PMdt.Columns("Week").ToString
    End Sub

    ''' <summary>
    ''' A month change rebuilds the three calendars and then re-highlights the selected date if it
    ''' falls within them.
    ''' </summary>
    Private Sub cmbMaanden_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        VulVerlofSchema()
        SelectDate(pub_dSelectedDate)
    End Sub

    Private Sub cmbJaren_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        VulVerlofSchema()
        SelectDate(pub_dSelectedDate)
    End Sub

    ''' <summary>
    ''' Within a year, steps one item back, which relies on the month combo items being in calendar
    ''' order. In January it moves to December of the previous year, unless the year is already the
    ''' earliest one listed. The combo changes fire the selection handlers, which rebuild the
    ''' calendars; the calls at the end repeat that work.
    ''' </summary>
    Private Sub cmdVorigeMaand_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim iMonthNr As Integer = GetMonthNumber(cmbMaanden.Text)
        ' The combo text is converted to Integer implicitly.
        Dim iYear As Integer = cmbJaren.Text
        If iMonthNr > 1 Then
            cmbMaanden.SelectedIndex = cmbMaanden.SelectedIndex - 1
        ElseIf iMonthNr = 1 Then
            ' Same lower bound as the first entry of VulJaarLijst, so no year outside the list is
            ' ever set.
            If iYear = Date.Now.Year - 4 Then
                Return
            Else
                cmbJaren.Text = iYear - 1
                cmbMaanden.Text = "December"
            End If
        End If
        VulVerlofSchema()
        SelectDate(pub_dSelectedDate)
    End Sub

    ''' <summary>
    ''' Mirror of cmdVorigeMaand_Click. From December it moves to January of the next year, but it
    ''' stops at the last listed year, current year plus one.
    ''' </summary>
    Private Sub cmdVolgendeMaand_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim iMonthNr As Integer = GetMonthNumber(cmbMaanden.Text)
        Dim iYear As Integer = cmbJaren.Text
        If iMonthNr < 12 Then
            cmbMaanden.SelectedIndex = cmbMaanden.SelectedIndex + 1
        ElseIf iMonthNr = 12 Then
            If iYear = Date.Now.Year + 1 Then
                Return
            Else
                cmbJaren.Text = iYear + 1
                cmbMaanden.Text = "Januari"
            End If
        End If
        VulVerlofSchema()
        SelectDate(pub_dSelectedDate)
    End Sub

    ''' <summary>
    ''' A week change reloads the five weekday lists on the right.
    ''' </summary>
    Private Sub cmbWeken_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        GetWeekGegevens()
    End Sub

    ''' <summary>
    ''' Reads the chosen PersoonID, rebuilds the calendars with that person's planned days marked,
    ''' re-highlights the date, and loads the day list. It then syncs the week combo, which fires
    ''' GetWeekGegevens only if the value changes. The explicit GetWeekGegevens call makes the week
    ''' lists refresh even when the week stays the same.
    ''' </summary>
    Private Sub cmbPersoneel_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            pub_iSelectedPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneel), "PersoonID")

            VulVerlofSchema()
            SelectDate(pub_dSelectedDate)

            GetDagGegevens()
            SelectWeek()
            GetWeekGegevens()
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van de planning van de geselecteerde persoon." & Environment.NewLine &
                               Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every child of each WrapPanel in grdMaanden must be a CheckBox, because CType throws on
    ''' anything else. All cells share the one handler chkMaLin1_Click.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()
        For Each element As Object In grdMaanden.Children
            If TypeOf element Is WrapPanel Then
                Dim wp As WrapPanel = element
                For Each element2 As Object In wp.Children
                    AddHandler CType(element2, CheckBox).Click, AddressOf chkMaLin1_Click
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans the cells of all three month panels and styles the first one whose Tag parses to
    ''' dSelectDate, then leaves the scan through GoTo. Each panel holds only its own month's days,
    ''' so at most one cell can match. Filler cells have an empty Tag, which fails to parse; the Try
    ''' skips them.
    ''' </summary>
    Private Sub SelectDate(ByVal dSelectDate As Date)
        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim chk As CheckBox
        Dim brushWhite As New SolidColorBrush(Colors.White)
        Dim stylePM = Me.FindResource("PMCheckBoxAgendaStyle")
        For Each element As Object In grdMaanden.Children
            If TypeOf element Is WrapPanel Then
                Dim wp As WrapPanel = element
                For Each element2 As Object In wp.Children
                    chk = element2
                    Try
                        ' Tags are written by InitieerMaandKalender as day-month-year text and are
                        ' parsed here with the current culture.
                        If Convert.ToDateTime(chk.Tag) = dSelectDate Then
                            chk.Style = stylePM
                            chk.Foreground = brushWhite
                            chk.IsChecked = True
                            GoTo Gevonden
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
        Next
Gevonden:
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Clears the selection styling from all cells, styles the clicked cell, stores its date, loads
    ''' the day list and syncs the week combo. Disabled filler cells raise no Click, so the Tag here
    ''' always holds a date.
    ''' </summary>
    Private Sub chkMaLin1_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        'Remove old selection formatting
        HerstelOorspronkelijkeWaarden()

        ' OriginalSource is used because every calendar cell shares this one handler.
        Dim chk As CheckBox = TryCast(e.OriginalSource, CheckBox)
        pub_dSelectedDate = chk.Tag

        Dim stylePM = Me.FindResource("PMCheckBoxAgendaStyle")
        chk.Style = stylePM
        ' Click fires after the box has toggled, so a click on a checked cell would leave it
        ' unchecked. Setting IsChecked here keeps the selected cell checked.
        chk.IsChecked = True

        Dim brushWhite As New SolidColorBrush(Colors.White)
        chk.Foreground = brushWhite

        GetDagGegevens()

        SelectWeek()

        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing when today is already selected. Otherwise it resets the styling, selects and
    ''' loads today, and then sets the year combo from pub_iJaar as GetDagGegevens left it, plus the
    ''' current month name. Those Text changes fire the combo handlers, which rebuild the calendars.
    ''' </summary>
    Private Sub cmdToday_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        If pub_dSelectedDate <> Date.Today Then
            HerstelOorspronkelijkeWaarden()

            pub_dSelectedDate = Date.Today
            SelectDate(pub_dSelectedDate)

            GetDagGegevens()

            cmbJaren.Text = pub_iJaar.ToString
            cmbMaanden.Text = GetMonthName(Date.Now.Month)
        End If
    End Sub

    Private Sub cmdToonWeek_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        SelectWeek()
    End Sub

    ''' <summary>
    ''' Derives the week key from the selected date in the same form VulWekenLijst uses; week 7 of
    ''' year Y becomes "Y-07". Setting SelectedValue fires cmbWeken_SelectionChanged when the
    ''' selection actually changes.
    ''' </summary>
    Private Sub SelectWeek()
        Dim sWeekNr As String
        DateService.GetWeekNumber(pub_dSelectedDate, pub_iWeek, pub_iJaar)
        sWeekNr = pub_iWeek.ToString
        If sWeekNr.Length = 1 Then
            sWeekNr = "0" & sWeekNr
        End If
        Dim sSelectedWeek As String = pub_iJaar.ToString & "-" & sWeekNr
        cmbWeken.SelectedValue = sSelectedWeek
    End Sub

    ''' <summary>
    ''' Restores the per-cell styling before a new selection is made. A cell with no tooltip, or a
    ''' checked cell whose tooltip differs from its Tag, gets the green style. Every other cell is
    ''' reset to the plain unchecked style. VulDagWaardenPlanning appends a planned-hours line to
    ''' the tooltip, so a planned day keeps green while an unplanned selected day is cleared. Errors
    ''' on a single cell are swallowed, and the scan continues.
    ''' </summary>
    Private Sub HerstelOorspronkelijkeWaarden()
        Dim stylePM = Me.FindResource("PMCheckBoxAgendaStyleGreen")
        For Each element As Object In grdMaanden.Children
            If TypeOf element Is WrapPanel Then
                Dim wp As WrapPanel = element
                For Each element2 As Object In wp.Children
                    Dim chk As CheckBox = element2
                    Try
                        If chk.ToolTip = Nothing Then

                        ElseIf chk.ToolTip.ToString = chk.Tag.ToString Then
                            ' The tooltip equals the tag only when no planned-hours line was
                            ' added, so this day has no planning.
                            GoTo Herstellen
                        ElseIf chk.IsChecked = True Then

                        Else
                            GoTo Herstellen
                        End If

                        stylePM = Me.FindResource("PMCheckBoxAgendaStyleGreen")
                        chk.Style = stylePM
                        chk.IsChecked = True

                        Dim brushWhite As New SolidColorBrush(Colors.White)
                        chk.Foreground = brushWhite

                        GoTo Volgende
Herstellen:
                        stylePM = Me.FindResource("PMCheckBoxAgendaStyle")
                        chk.Style = stylePM
                        chk.IsChecked = False

                        Dim brushBlack As New SolidColorBrush(Colors.Black)
                        chk.Foreground = brushBlack
Volgende:
                    Catch ex As Exception

                    End Try
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the left day view for pub_dSelectedDate. DayOfWeek.ToString yields English enum names
    ''' whatever the culture. These are mapped to a Dutch label and to the tblPersoneelEigen column
    ''' that holds the maximum hours for that weekday.
    ''' </summary>
    Public Sub GetDagGegevens()
        Dim sDayOfWeek As String = pub_dSelectedDate.DayOfWeek.ToString
        Dim sDaySelector As String = ""

        If sDayOfWeek = "Monday" Then
            sDayOfWeek = "maandag"
            sDaySelector = "PlanMa"
        ElseIf sDayOfWeek = "Tuesday" Then
            sDayOfWeek = "dinsdag"
            sDaySelector = "PlanDi"
        ElseIf sDayOfWeek = "Wednesday" Then
            sDayOfWeek = "woensdag"
            sDaySelector = "PlanWoe"
        ElseIf sDayOfWeek = "Thursday" Then
            sDayOfWeek = "donderdag"
            sDaySelector = "PlanDo"
        ElseIf sDayOfWeek = "Friday" Then
            sDayOfWeek = "vrijdag"
            sDaySelector = "PlanVrij"
        ElseIf sDayOfWeek = "Saturday" Then
            sDayOfWeek = "zaterdag"
            sDaySelector = "PlanZa"
        ElseIf sDayOfWeek = "Sunday" Then
            sDayOfWeek = "zondag"
            sDaySelector = "PlanZo"
        End If

        ' The DayOfWeek value numbers Monday 1 through Saturday 6, matching the Plan1 to Plan6
        ' columns used by the query. Sunday is 0 and is mapped to Plan7.
        Dim iDagNr As Integer = pub_dSelectedDate.DayOfWeek
        ' With Sunday moved to 7, the day numbers run from 1 (Monday) to 7 (Sunday).
        If iDagNr = 0 Then iDagNr = 7
        ' The hyphens are literal in this custom format, so the label reads dd-MM-yyyy in every
        ' culture.
        Dim sDatum As String = pub_dSelectedDate.ToString("dd-MM-yyyy")

        Call DateService.GetWeekNumber(pub_dSelectedDate, pub_iWeek, pub_iJaar)

        'Maximaal te plannen uren... 
        Dim dMaxUrenP As Double = PMdb.GetValue(sDaySelector, "tblPersoneelEigen", "PersoonID=" & pub_iSelectedPersoonID & "")
        ' The staff number is shown in the info line in place of the internal PersoonID.
        Dim sPersoneelsID As String = PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & pub_iSelectedPersoonID & "").ToString()

        ' For example: "Planning voor <staff number> op maandag dd-MM-yyyy (week 7 van Y)".
        txtInfo.Text = "Planning voor " & sPersoneelsID & " op " & sDayOfWeek & " " & sDatum & " (week " & pub_iWeek.ToString & " van " & pub_iJaar.ToString & ")"
        txtMaxTePlannenUrenOpXDag.Text = "Maximaal te plannen uren op " & sDayOfWeek
        lblMaxPlanUren.Text = dMaxUrenP.ToString("N2")

        ' Fills the left list with this day's plan column, so Sunday reads Plan7.
        SamenstellenVergelijkingsQuery(pub_iJaar.ToString, pub_iWeek.ToString, iDagNr, pub_dSelectedDate, "KalenderLinks")
    End Sub

    ''' <summary>
    ''' Reads the selected week key and splits it, so "Y-07" gives year Y and week 7. It looks up
    ''' the week's first date (Van) in DatumTabel13 and loads one list per workday.
    ''' </summary>
    Public Sub GetWeekGegevens()
        Dim sWeek As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWeken), "Week").ToString
        Dim iJaar As Integer = sWeek.Substring(0, 4)
        Dim iWeek As Integer = sWeek.Substring(5, 2)

        'Bepaal 1e dag van de geselecteerde week.....
        Dim dEersteDagSelectedWeek As Date = PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & iJaar & " AND Week=" & iWeek & "")

        'Initieer de weekdagen op de planning..
        For iDagNr = 0 To 4
            ' Offsets 0 to 4 from Van give day numbers 1 to 5. This treats Van as Monday, the same
            ' way VulDagWaardenPlanning does.
            Dim dDate As Date = dEersteDagSelectedWeek.AddDays(iDagNr)
            SamenstellenVergelijkingsQuery(iJaar.ToString, iWeek.ToString, iDagNr + 1, dDate, "WeeklijstRechts")
        Next
    End Sub

    ''' <summary>
    ''' Acts only when the given year and week equal those of the selected date. It walks the seven
    ''' days from Van to find the selected date's position and reloads only the left day list. For
    ''' example, if the selected date is Van plus 2, day number 3 is used, which reads Plan3. The
    ''' right week lists are not refreshed here.
    ''' </summary>
    Public Sub RefreshFromOpslaanUren(ByVal iJaar As Integer, ByVal iWeek As Integer)
        If iJaar = pub_iJaar AndAlso iWeek = pub_iWeek Then
            'Bepaal 1e dag van de geselecteerde week.....
            Dim dEersteDagSelectedWeek As Date = PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & pub_iJaar & " AND Week=" & pub_iWeek & "")

            'Initieer de weekdagen op de planning..
            For iDagNr = 0 To 6
                Dim dDate As Date = dEersteDagSelectedWeek.AddDays(iDagNr)
                If dDate = pub_dSelectedDate Then
                    SamenstellenVergelijkingsQuery(pub_iJaar.ToString, pub_iWeek.ToString, iDagNr + 1, dDate, "KalenderLinks")
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the planned hours of the selected person for one year-week and one weekday column,
    ''' grouped per work code, relation and year code. It then adds the hours registered on dDate
    ''' and binds the result to the left list or to one weekday list, depending on the caller tag.
    ''' </summary>
    Public Sub SamenstellenVergelijkingsQuery(ByVal sGeselecteerdJaar As String, ByVal sGeselecteerdeWeek As String, ByVal iDagNr As Integer, ByVal dDate As Date, ByVal sFunctieAangeroepenDoor As String)
        Dim sQuery As String = ""
        ' Pads the week so that year Y, week 7 gives "Y07". This matches the year-week text the
        ' WHERE clause builds from each table row.
        If sGeselecteerdeWeek.Length = 1 Then
            sGeselecteerdeWeek = "0" & sGeselecteerdeWeek
        End If
        Dim sJaarWeek As String = sGeselecteerdJaar & sGeselecteerdeWeek

        'Query opbouwen
        Dim sSelect As String = " SELECT tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, tblUrenPlanningPerDag.RelatieID, " &
                                     "CASE WHEN tblUrenPlanningPerDag.Jaarcode IS NULL OR tblUrenPlanningPerDag.Jaarcode='' OR tblUrenPlanningPerDag.Jaarcode='0' THEN '-' ELSE CONVERT(VarChar, tblUrenPlanningPerDag.Jaarcode) END AS Jaarcode, " &
                                     "CASE WHEN tblNAW.BedrijfsNaam IS NULL OR tblNAW.BedrijfsNaam='' THEN '-' ELSE tblNAW.BedrijfsNaam END AS BedrijfsNaam, " &
                                     "CASE WHEN tblNAW.ZoekCode IS NULL OR tblNAW.ZoekCode='' THEN ' Indirecte uren' ELSE tblNAW.ZoekCode END AS ZoekCode, " &
                                     "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " &
                                        "tblUrenPlanningPerDag.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, " &
                                        "tblWerkcodes.Indirect, tblUrenPlanningPerDag.Werkcode, tblWerkcodes.Omschrijving AS Omschrijving, " &
                                        "Sum(tblUrenPlanningPerDag.[Plan" & iDagNr.ToString & "]) AS PlanUren, Sum(0.00) AS Uren, Sum(0.00) AS Verschil"

        Dim sJoins As String = " FROM (((((tblUrenPlanningPerDag " & vbCrLf &
                                            "LEFT JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode) " & vbCrLf &
                                            "LEFT JOIN tblPersoneelEigen ON tblUrenPlanningPerDag.PersoonID = tblPersoneelEigen.PersoonID) " & vbCrLf &
                                            "LEFT JOIN tblNAW ON tblUrenPlanningPerDag.RelatieID = tblNAW.RelatieID) " & vbCrLf &
                                            "LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) " & vbCrLf &
                                            "LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID)"
        ' Both BETWEEN bounds are the same year-week text, so this works as an equality test.
        Dim sWhere As String = " WHERE ((CONVERT(VARCHAR, tblUrenPlanningPerDag.[Jaar]) + (CASE WHEN tblUrenPlanningPerDag.[Week]<10 THEN '0' + CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week])  ELSE CONVERT(VARCHAR, tblUrenPlanningPerDag.[Week]) END)) BETWEEN '" & sJaarWeek & "' AND '" & sJaarWeek & "')"
        ' Rows with no hours planned on this weekday are left out.
        Dim sWhere2 As String = " AND tblUrenPlanningPerDag.PersoonID=" & pub_iSelectedPersoonID & " AND tblUrenPlanningPerDag.[Plan" & iDagNr.ToString & "]<>0"
        Dim sGroupBy As String = " GROUP BY tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Jaarcode, tblUrenPlanningPerDag.RelatieID, tblNAW.ZoekCode, Klanten.KlantNr, tblNAW.BedrijfsNaam, tblUrenPlanningPerDag.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblWerkcodes.Omschrijving, tblWerkcodes.Indirect"
        Dim sOrderBy As String = " ORDER BY tblUrenPlanningPerDag.Werkcode, tblNAW.Zoekcode, tblUrenPlanningPerDag.Jaarcode DESC"

        sQuery = sSelect & sJoins & sWhere & sWhere2 & sGroupBy & sOrderBy

        'Copy all records from the datarow into a new datatable..
        Dim PMdt As New System.Data.DataTable
        PMdb.GetData(sQuery, PMdt)

        ' Maps a key of year, week, year code, search code, staff number and work code to a
        ' planned row. The placeholders the SQL puts in for empty values, "-" and " Indirecte
        ' uren" with its leading space, must be built the same way for the registrations below.
        Dim htTable As New Hashtable

        Dim sJaar As String = ""
        Dim sWeek As String = ""
        Dim sJaarcode As String = ""
        Dim sZoekcode As String = ""
        Dim sPersoneelsID As String = ""
        Dim sWerkcode As String = ""

        Dim dtr As DataRow
        For Each dtr In PMdt.Select
            sJaar = dtr.Item("Jaar").ToString
            sWeek = dtr.Item("Week").ToString
            ' An empty year code becomes "-", so the key matches the registration side.
            If dtr.Item("Jaarcode").ToString <> "" Then
                sJaarcode = dtr.Item("Jaarcode").ToString
            Else
                sJaarcode = "-"
            End If
            sZoekcode = dtr.Item("Zoekcode").ToString
            sPersoneelsID = dtr.Item("PersoneelsID").ToString
            sWerkcode = dtr.Item("Werkcode").ToString
            Dim sKey4DHTsearch As String = sJaar & "_" & sWeek & "_" & sJaarcode & "_" & sZoekcode & "_" & sPersoneelsID & "_" & sWerkcode
            ' When two planning rows produce the same key, only the first is kept. The stored values
            ' are references to rows of PMdt, so writing through the table updates PMdt itself.
            If Not htTable.ContainsKey(sKey4DHTsearch) Then
                htTable.Add(CType(sKey4DHTsearch, Object), CType(dtr, Object))
            End If
        Next

        '#####################################################################

        sWhere2 = " AND tblDagRegistraties.PersoonID=" & pub_iSelectedPersoonID & " AND WerkcodeID Is Not Null"
        Dim PMdtRegistraties As New DataTable
        ' Asks for the registered hours of the single day dDate, limited by sWhere2 to this person
        ' and to rows that have a work code.
        PMdtRegistraties = PMDTfiller.dtGetWeekoverzicht(PMdb, dDate, dDate, CInt(sGeselecteerdJaar), CInt(sGeselecteerdeWeek), sWhere2, False, True)

        Dim dtr2 As DataRow
        For Each dtr2 In PMdtRegistraties.Rows
            sJaar = dtr2.Item("Jaar").ToString
            sWeek = dtr2.Item("Week").ToString
            If dtr2.Item("Jaarcode").ToString <> "" Then
                sJaarcode = dtr2.Item("Jaarcode").ToString
            Else
                sJaarcode = "-"
            End If
            sZoekcode = dtr2.Item("Zoekcode").ToString
            ' A registration without a search code arrives as "-". It is rewritten to the planned
            ' side's " Indirecte uren" placeholder, leading space included, so the keys can match.
            If sZoekcode = "-" Then
                sZoekcode = " Indirecte uren"
            End If
            sPersoneelsID = dtr2.Item("PersoneelsID").ToString
            ' The registration's WerkcodeID fills the key slot where the planned side uses
            ' Werkcode.
            sWerkcode = dtr2.Item("WerkcodeID").ToString

            Dim sKey4DHTsearch As String = sJaar & "_" & sWeek & "_" & sJaarcode & "_" & sZoekcode & "_" & sPersoneelsID & "_" & sWerkcode
            ' Registrations with no matching planned row are ignored. If two registrations share a
            ' key, each one assigns rather than adds, so the last one read sets Uren.
            If htTable.ContainsKey(sKey4DHTsearch) Then
                CType(htTable(CType(sKey4DHTsearch, Object)), DataRow).Item("Uren") = CDec(dtr2.Item("TotaalAantal"))
            End If
        Next

        'Bereken verschil en toon voortgang..
        Dim dTotaalVanPlanning As Double = 0
        Dim dTotaalVanRealisatie As Double = 0
        ' Verschil keeps only a shortfall: 8 planned and 5.5 registered gives -2.5, while 9
        ' registered gives 0. Both totals are summed here for the day labels.
        For Each dtr3 As DataRow In PMdt.Select
            Dim dPlan As Double = dtr3.Item("PlanUren")
            Dim dReal As Double = CDbl(dtr3.Item("Uren")) - dPlan
            If dReal >= 0 Then
                dtr3.Item("Verschil") = 0
            Else
                dtr3.Item("Verschil") = dReal
            End If
            dTotaalVanPlanning = dTotaalVanPlanning + CDbl(dtr3.Item("PlanUren"))
            dTotaalVanRealisatie = dTotaalVanRealisatie + CDbl(dtr3.Item("Uren"))
        Next

        ' Marks all the edits made above as unchanged rows in the table.
        PMdt.AcceptChanges()

        If sFunctieAangeroepenDoor = "KalenderLinks" Then
            ' Cleared first, so that when there is no planning the list keeps no table from an
            ' earlier day.
            lvwGeplandeUren.DataContext = Nothing
            If PMdt.Rows.Count = 0 Then
                txtGeenPlanning.Visibility = Windows.Visibility.Visible
                lvwGeplandeUren.Visibility = Windows.Visibility.Hidden
                txtGeplandVandaag.Text = "Geen uren gepland"
                lblGeplandVandaag.Text = ""
                txtGerealiseerdVandaag.Text = ""
                lblGerealiseerdVandaag.Text = ""
            Else
                txtGeenPlanning.Visibility = Windows.Visibility.Hidden
                lvwGeplandeUren.DataContext = PMdt
                lvwGeplandeUren.Visibility = Windows.Visibility.Visible
                txtGeplandVandaag.Text = "Totaal aantal uren gepland deze dag"
                lblGeplandVandaag.Text = dTotaalVanPlanning.ToString("N2")
                txtGerealiseerdVandaag.Text = "Totaal aantal uren geregistreerd deze dag"
                lblGerealiseerdVandaag.Text = dTotaalVanRealisatie.ToString("N2")

                Dim dTotaalVerschil As Double = dTotaalVanRealisatie - dTotaalVanPlanning
            End If
        ElseIf sFunctieAangeroepenDoor = "WeeklijstRechts" Then
            ' Only day numbers 1 to 5 are handled; they come from GetWeekGegevens.
            If iDagNr = 1 Then
                lblDateMa.Text = dDate.ToString("dd-MM")
                lblJaarMa.Text = dDate.ToString("yyyy")
                lvwMa.DataContext = Nothing
                lvwMa.DataContext = PMdt
            ElseIf iDagNr = 2 Then
                lblDateDi.Text = dDate.ToString("dd-MM")
                lblJaarDi.Text = dDate.ToString("yyyy")
                lvwDi.DataContext = Nothing
                lvwDi.DataContext = PMdt
            ElseIf iDagNr = 3 Then
                lblDateWo.Text = dDate.ToString("dd-MM")
                lblJaarWo.Text = dDate.ToString("yyyy")
                lvwWo.DataContext = Nothing
                lvwWo.DataContext = PMdt
            ElseIf iDagNr = 4 Then
                lblDateDo.Text = dDate.ToString("dd-MM")
                lblJaarDo.Text = dDate.ToString("yyyy")
                lvwDo.DataContext = Nothing
                lvwDo.DataContext = PMdt
            ElseIf iDagNr = 5 Then
                lblDateVr.Text = dDate.ToString("dd-MM")
                lblJaarVr.Text = dDate.ToString("yyyy")
                lvwVr.DataContext = Nothing
                lvwVr.DataContext = PMdt
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds three month calendars: the month before the selection, the selected month, and the
    ''' month after. At the lower edge (January of the earliest listed year) the left panel is
    ''' blanked and disabled; at the upper edge (December of the latest year) the right panel is.
    ''' Any exception is swallowed, and the cursor is restored in either case.
    ''' </summary>
    Private Sub VulVerlofSchema()
        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            ' Both combos need a selected ComboBoxItem. Otherwise the cast or the Content read
            ' throws, and nothing is rebuilt.
            Dim item As ComboBoxItem = cmbMaanden.SelectedItem
            Dim iMaandNr As Integer = GetMonthNumber(item.Content.ToString)
            item = cmbJaren.SelectedItem
            Dim iJaar As Integer = CInt(item.Content.ToString)

            Dim sDahmeLinks As String = ""
            Dim sDahmeMidden As String = ""
            Dim sDahmeRechts As String = ""

            If iMaandNr = 1 And iJaar = Date.Now.Year - 4 Then
                lblMaandLinks.Content = ""
                For Each element As Object In wrapMaandLinks.Children
                    Dim chk As CheckBox = element
                    chk.Content = ""
                    chk.IsChecked = True
                    chk.IsEnabled = False
                Next
                ' Jumps past the left month so that sDahmeLinks stays empty and the left panel is
                ' not filled below.
                GoTo MiddenMaanden
            End If

            If iMaandNr = 1 Then
                lblMaandLinks.Content = "December"
                ' For January of year Y, the left month starts on 1-12-(Y-1).
                sDahmeLinks = "1-12-" & iJaar - 1
            Else
                lblMaandLinks.Content = GetMonthName(iMaandNr - 1)
                ' Subtraction binds tighter than &, so May of year Y gives "1-4-Y".
                sDahmeLinks = "1-" & iMaandNr - 1 & "-" & iJaar
            End If

MiddenMaanden:
            lblMaandMidden.Content = GetMonthName(iMaandNr)
            sDahmeMidden = "1-" & iMaandNr & "-" & iJaar

            If iMaandNr = 12 And iJaar = Date.Now.Year + 1 Then
                lblMaandRechts.Content = ""
                For Each element As Object In wrapMaandRechts.Children
                    Dim chk As CheckBox = element
                    chk.Content = ""
                    chk.IsChecked = True
                    chk.IsEnabled = False
                Next
                ' Skips the right month so that sDahmeRechts stays empty.
                GoTo Vullen
            End If

            If iMaandNr = 12 Then
                lblMaandRechts.Content = "Januari"
                sDahmeRechts = "1-1-" & iJaar + 1
            Else
                lblMaandRechts.Content = GetMonthName(iMaandNr + 1)
                sDahmeRechts = "1-" & iMaandNr + 1 & "-" & iJaar
            End If

Vullen:
            Dim sDay As String = ""
            ' GetDayOfWeek returns the enum value, and its English name is what
            ' InitieerMaandKalender matches on. CDate reads the day-first string under the current
            ' culture.
            Dim oCalendar As Globalization.Calendar = Globalization.CultureInfo.CurrentCulture.Calendar
            If sDahmeLinks <> "" Then
                sDay = oCalendar.GetDayOfWeek(CDate(sDahmeLinks)).ToString
                InitieerMaandKalender("Links", sDay, CDate(sDahmeLinks))
            End If
            If sDahmeMidden <> "" Then
                sDay = oCalendar.GetDayOfWeek(CDate(sDahmeMidden)).ToString
                InitieerMaandKalender("Midden", sDay, CDate(sDahmeMidden))
            End If
            If sDahmeRechts <> "" Then
                sDay = oCalendar.GetDayOfWeek(CDate(sDahmeRechts)).ToString
                InitieerMaandKalender("Rechts", sDay, CDate(sDahmeRechts))
            End If
        Catch ex As Exception

        End Try

        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Accepts only the Dutch month names used in the combos. Any other text throws
    ''' NotSupportedException.
    ''' </summary>
    Private Function GetMonthNumber(ByVal sMaand As String) As Integer
        Select Case sMaand
            Case "Januari"
                Return 1
            Case "Februari"
                Return 2
            Case "Maart"
                Return 3
            Case "April"
                Return 4
            Case "Mei"
                Return 5
            Case "Juni"
                Return 6
            Case "Juli"
                Return 7
            Case "Augustus"
                Return 8
            Case "September"
                Return 9
            Case "Oktober"
                Return 10
            Case "November"
                Return 11
            Case "December"
                Return 12
            Case Else
                Throw New NotSupportedException($"Maand {sMaand} niet ondersteund")
        End Select
    End Function

    ''' <summary>
    ''' Any number outside 1 to 11, including 0 or 13, returns "December".
    ''' </summary>
    Private Function GetMonthName(ByVal x As Integer) As String
        Select Case x
            Case 1
                Return "Januari"
            Case 2
                Return "Februari"
            Case 3
                Return "Maart"
            Case 4
                Return "April"
            Case 5
                Return "Mei"
            Case 6
                Return "Juni"
            Case 7
                Return "Juli"
            Case 8
                Return "Augustus"
            Case 9
                Return "September"
            Case 10
                Return "Oktober"
            Case 11
                Return "November"
            Case Else
                Return "December"
        End Select
    End Function

    ''' <summary>
    ''' Blanks the caption of every cell in the three month panels. Each child must be a CheckBox.
    ''' </summary>
    Private Sub CleanVerlofSchema()
        For Each element As Object In wrapMaandLinks.Children
            Dim chk As CheckBox = element
            chk.Content = ""
        Next

        For Each element As Object In wrapMaandMidden.Children
            Dim chk As CheckBox = element
            chk.Content = ""
        Next

        For Each element As Object In wrapMaandRechts.Children
            Dim chk As CheckBox = element
            chk.Content = ""
        Next
    End Sub

    ''' <summary>
    ''' Each panel has 42 cells (six rows of seven) named prefix plus 1 to 42. iLoop is the cell of
    ''' day 1 in a Monday-first week, and Case Else makes Sunday 7. For a 30-day month starting on
    ''' Wednesday, iLoop is 3 and iTotOm is 33. Cells 1 and 2 and cells 33 to 42 become disabled
    ''' filler, and cells 3 to 32 get days 1 to 30.
    ''' </summary>
    Private Sub InitieerMaandKalender(ByVal sWelke As String, ByVal sEersteDag As String, ByVal dDate As Date)
        Dim iLoop As Integer = 0
        Select Case sEersteDag
            Case "Monday"
                iLoop = 1
            Case "Tuesday"
                iLoop = 2
            Case "Wednesday"
                iLoop = 3
            Case "Thursday"
                iLoop = 4
            Case "Friday"
                iLoop = 5
            Case "Saturday"
                iLoop = 6
            Case Else
                iLoop = 7
        End Select

        Dim oCalendar As Globalization.Calendar = Globalization.CultureInfo.CurrentCulture.Calendar
        Dim iMaand As Integer = dDate.Month
        Dim iJaar As Integer = dDate.Year
        Dim iTotOm As Integer = oCalendar.GetDaysInMonth(iJaar, iMaand) + iLoop
        Dim iDag As Integer = 0

        Dim sCheckName As String = ""
        Dim sWrapPanelName As String = ""
        If sWelke = "Links" Then
            sCheckName = ("chkMaLin")
            sWrapPanelName = "wrapMaandLinks"
        ElseIf sWelke = "Midden" Then
            sCheckName = ("chkMaMid")
            sWrapPanelName = "wrapMaandMidden"
        ElseIf sWelke = "Rechts" Then
            sCheckName = ("chkMaRe")
            sWrapPanelName = "wrapMaandRechts"
        End If

        ' The target panel is found by name among the grid's children. Each numbered cell is then
        ' found by scanning that panel's children.
        For Each element As Object In grdMaanden.Children
            If TypeOf element Is WrapPanel Then
                Dim wp As WrapPanel = element
                If wp.Name = sWrapPanelName Then
                    For iLoop2 = 1 To iLoop - 1
                        For Each element2 As Object In wp.Children
                            Dim chk As CheckBox = element2
                            If chk.Name = sCheckName & iLoop2 Then
                                chk.Content = ""
                                chk.IsEnabled = False
                                chk.IsChecked = True
                                ' An empty Tag marks a filler cell, which SelectDate and
                                ' VulDagWaardenPlanning skip.
                                chk.Tag = ""
                            End If
                        Next
                    Next

                    For iLoop3 = iTotOm To 42
                        For Each element2 As Object In wp.Children
                            Dim chk As CheckBox = element2
                            If chk.Name = sCheckName & iLoop3 Then
                                chk.Content = ""
                                chk.IsEnabled = False
                                chk.IsChecked = True
                                chk.Tag = ""
                            End If
                        Next
                    Next

                    For iLoop4 = iLoop To iTotOm - 1
                        For Each element2 As Object In wp.Children
                            Dim chk As CheckBox = element2
                            If chk.Name = sCheckName & iLoop4 Then
                                iDag = iDag + 1
                                chk.IsEnabled = True
                                Dim sDag As String = iDag
                                If sDag.Length < 2 Then
                                    ' Single-digit days get a leading space for alignment, and the
                                    ' Tag keeps that space, so day 5 of month 3 is tagged "
                                    ' 5-3-Y".
                                    sDag = " " & sDag
                                End If
                                Dim oBrush As New SolidColorBrush(Colors.Black)
                                chk.Foreground = oBrush
                                chk.Content = sDag
                                chk.Tag = sDag & "-" & iMaand & "-" & iJaar
                                ' Parsed with the current culture and compared with the selected
                                ' date so the matching cell starts checked and white.
                                Dim dTagDate As Date = Convert.ToDateTime(sDag & "/" & iMaand & "/" & iJaar)
                                ' A Date compared with Nothing tests for the default value, so an
                                ' unset selection falls back to today.
                                If pub_dSelectedDate = Nothing Then
                                    pub_dSelectedDate = Date.Today
                                End If
                                If dTagDate = pub_dSelectedDate Then
                                    chk.IsChecked = True
                                    oBrush = New SolidColorBrush(Colors.White)
                                    chk.Foreground = oBrush
                                Else
                                    chk.IsChecked = False
                                End If
                                ' The tooltip starts equal to the Tag.
                                ' HerstelOorspronkelijkeWaarden relies on that to tell planned
                                ' days from unplanned ones.
                                chk.ToolTip = chk.Tag.ToString
                            End If
                        Next
                    Next
                End If
            End If
        Next

        VulDagWaardenPlanning(sWrapPanelName)
    End Sub

    ''' <summary>
    ''' Loads every planning row of the person joined to DatumTabel13 without a date range. Each row
    ''' gets the real date of each weekday: Van through Van plus 5 for Monday to Saturday, and TM
    ''' for Sunday. For each dated cell in the named panel it sums the hours of every weekday column
    ''' whose date equals the cell, then marks the cell green and appends the total to its tooltip.
    ''' </summary>
    Private Sub VulDagWaardenPlanning(ByVal sWrapPanelName As String)
        Dim sQuery As String = ""
        sQuery = " SELECT dbo.DatumTabel13.Jaar, dbo.DatumTabel13.Week, dbo.DatumTabel13.Van, dbo.DatumTabel13.TM, " & vbCrLf &
                  "dbo.DatumTabel13.Van AS Ma, dbo.tblUrenPlanningPerDag.Plan1, dbo.DatumTabel13.Van + 1 AS Di, " & vbCrLf &
                  "dbo.tblUrenPlanningPerDag.Plan2, dbo.DatumTabel13.Van + 2 AS Wo, dbo.tblUrenPlanningPerDag.Plan3, dbo.DatumTabel13.Van + 3 AS Do, " & vbCrLf &
                  "dbo.tblUrenPlanningPerDag.Plan4, dbo.DatumTabel13.Van + 4 AS Vr, dbo.tblUrenPlanningPerDag.Plan5, dbo.DatumTabel13.Van + 5 AS Za, " & vbCrLf &
                  "dbo.tblUrenPlanningPerDag.Plan6, dbo.DatumTabel13.TM AS Zo, dbo.tblUrenPlanningPerDag.Plan7, " & vbCrLf &
                  "dbo.tblUrenPlanningPerDag.IDUrenPerdag, " & vbCrLf &
                  "dbo.tblUrenPlanningPerDag.Werkcode, dbo.tblUrenPlanningPerDag.Jaarcode, " & vbCrLf &
                  "dbo.tblUrenPlanningPerDag.RelatieID, dbo.tblUrenPlanningPerDag.PersoonID " & vbCrLf &
                  "FROM dbo.DatumTabel13 " & vbCrLf &
                  "INNER JOIN dbo.tblUrenPlanningPerDag ON dbo.DatumTabel13.Week = dbo.tblUrenPlanningPerDag.Week AND dbo.DatumTabel13.Jaar = dbo.tblUrenPlanningPerDag.Jaar" &
                  " WHERE PersoonID=" & pub_iSelectedPersoonID & ""

        ' Assigns a new table to the shared field; the personnel combo keeps the table it was
        ' bound to earlier.
        PMdt = New DataTable
        PMdb.GetData(sQuery, PMdt)

        For Each element As Object In grdMaanden.Children
            If TypeOf element Is WrapPanel Then
                Dim wp As WrapPanel = element
                If wp.Name = sWrapPanelName Then
                    For Each element2 As Object In wp.Children
                        Dim chk As CheckBox = element2
                        If chk.Tag.ToString <> "" Then
                            Dim dCheckDate As Date = chk.Tag
                            ' When the database layer reports errors, every dated cell is skipped
                            ' and left unmarked.
                            If PMdb.ErrorCount > 0 Then
                                Continue For
                            End If
                            ' Keeps the rows in which any weekday date equals the cell's date. The
                            ' checks below then add only the plan column whose date matched, so a
                            ' Monday match adds Plan1 and nothing else.
                            Dim dtr As DataRow() = PMdt.Select("Ma='" & dCheckDate & "' OR Di='" & dCheckDate & "' OR Wo='" & dCheckDate & "' OR Do='" & dCheckDate & "' OR Vr='" & dCheckDate & "' OR Za='" & dCheckDate & "' OR Zo='" & dCheckDate & "'")
                            Dim dGeplandeUren As Double = 0
                            For Each dr2 As DataRow In dtr
                                If dr2.Item("Ma") = dCheckDate Then
                                    ' Each match adds its plan value through PMmisc.NullValue,
                                    ' with 0 as the fallback argument.
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan1"), 0))
                                End If
                                If dr2.Item("Di") = dCheckDate Then
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan2"), 0))
                                End If
                                If dr2.Item("Wo") = dCheckDate Then
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan3"), 0))
                                End If
                                If dr2.Item("Do") = dCheckDate Then
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan4"), 0))
                                End If
                                If dr2.Item("Vr") = dCheckDate Then
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan5"), 0))
                                End If
                                If dr2.Item("Za") = dCheckDate Then
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan6"), 0))
                                End If
                                If dr2.Item("Zo") = dCheckDate Then
                                    dGeplandeUren = dGeplandeUren + CDbl(PMmisc.NullValue(dr2.Item("Plan7"), 0))
                                End If
                            Next
                            ' For example, two Monday rows of 4 and 3.5 give 7.5, and the tooltip
                            ' becomes the tag plus "Geplande uren: 7.5".
                            If dGeplandeUren <> 0 Then
                                Dim brushWhite As New SolidColorBrush(Colors.White)
                                chk.Foreground = brushWhite
                                Dim stylePM As Style = Me.FindResource("PMCheckBoxAgendaStyleGreen")
                                chk.Style = stylePM
                                chk.IsChecked = True
                                chk.ToolTip = chk.ToolTip.ToString & Environment.NewLine & "Geplande uren: " & dGeplandeUren.ToString
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens time registration for the selected planned row, but only for the logged-in person and
    ''' only while planned hours exceed registered hours. The remaining hours, relation and work
    ''' code are stored in the public fields, and the new window gets this window as its parent. The
    ''' open-window counter is then raised by one.
    ''' </summary>
    Private Sub lvwGeplandeUren_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        If pub_iSelectedPersoonID <> App.PersoonID Then Exit Sub

        Dim dPlanUren As Decimal = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeplandeUren), "PlanUren")
        Dim dUren As Decimal = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeplandeUren), "Uren")
        If dPlanUren <= dUren Then
            Exit Sub
        End If
        pub_iUrenTeRegistreren = dPlanUren - dUren

        pub_iSelectedRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeplandeUren), "RelatieID")
        pub_sSelectedWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeplandeUren), "Werkcode").ToString

        Dim fUrenRegistratie As New TimeRegistrationWindow
        fUrenRegistratie.parentFormDagPlanning = Me
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        fUrenRegistratie.Show()
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
    End Sub

    ''' <summary>
    ''' When a text box inside a list row gets focus, this walks up the visual tree to its
    ''' ListViewItem and then to the ListView, and selects that row. The selected row then matches
    ''' the one being edited. Failures, such as a sender outside a list, are swallowed.
    ''' </summary>
    Private Sub txtColExtraOmschrijving_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            Dim current As DependencyObject = CType(sender, DependencyObject)
            While current IsNot Nothing AndAlso Not TypeOf current Is ListViewItem
                current = VisualTreeHelper.GetParent(current)
            End While
            Dim container As ListViewItem = CType(current, ListViewItem)
            While current IsNot Nothing AndAlso Not TypeOf current Is ListView
                current = VisualTreeHelper.GetParent(current)
            End While
            Dim lvwParent As ListView = CType(current, ListView)
            lvwParent.SelectedItem = container.Content
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens this window's page of the help manual through PMmisc.PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/pm-record/time/handleiding-time/planning/mijn-planning")
    End Sub


    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does nothing, so closing is never cancelled here.
    ''' </summary>
    Private Sub frmMijnPlanning_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Return
    End Sub
End Class
End Namespace
