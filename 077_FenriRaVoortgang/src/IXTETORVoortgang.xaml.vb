' Computes per-period deadlines for a grid of buttons in a progress window and shows them in each
' button's tooltip. There is one button per period number (1 to 13) in each of four groups, and
' each group is tied to one offset column: LimietDatumVerzenden, LimietDatumBehandelen,
' LimietDatumBespreken or LimietDatumOntvangen. A Click handler passes its button, its period
' number and its column name to BerekenDeadLine. BerekenDeadLine reads the progress row named by
' the button's Tag and derives a date either from the period end supplied by GetPeriodeDeadLine or
' from the client's plan date. Double-click and right-button handlers forward the same buttons to
' DeadlineAfvinken, and results reach the user only through ToolTip.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Interop
Imports Microsoft.Reporting.WinForms
Imports ClassesPM
Imports PM.AppSettings
Imports PM.PM

Partial Public Class ProgressWindow2
    Inherits Window

    '********************************
    Private Sub Per2Ver_Click(sender As Object, e As RoutedEventArgs)
        ' Click handlers of the LimietDatumVerzenden group: each passes its own button, the period
        ' number from its name and that column name. The number must agree with the button,
        ' because BerekenDeadLine uses it to choose which period end to count from.
        Call BerekenDeadLine(Per2Ver, 2, "LimietDatumVerzenden")
    End Sub

    Private Sub Per3Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per3Ver, 3, "LimietDatumVerzenden")
    End Sub

    Private Sub Per4Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per4Ver, 4, "LimietDatumVerzenden")
    End Sub

    Private Sub Per5Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per5Ver, 5, "LimietDatumVerzenden")
    End Sub

    Private Sub Per6Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per6Ver, 6, "LimietDatumVerzenden")
    End Sub

    Private Sub Per7Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per7Ver, 7, "LimietDatumVerzenden")
    End Sub

    Private Sub Per8Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per8Ver, 8, "LimietDatumVerzenden")
    End Sub

    Private Sub Per9Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per9Ver, 9, "LimietDatumVerzenden")
    End Sub

    Private Sub Per10Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per10Ver, 10, "LimietDatumVerzenden")
    End Sub

    Private Sub Per11Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per11Ver, 11, "LimietDatumVerzenden")
    End Sub

    Private Sub Per12Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per12Ver, 12, "LimietDatumVerzenden")
    End Sub

    Private Sub Per13Ver_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per13Ver, 13, "LimietDatumVerzenden")
    End Sub

    '********************************
    Private Sub Per1Ger_Click(sender As Object, e As RoutedEventArgs)
        ' Same pattern with LimietDatumBehandelen as the offset column, so these buttons start
        ' from the same base date but get that column's number of days.
        Call BerekenDeadLine(Per1Ger, 1, "LimietDatumBehandelen")
    End Sub

    Private Sub Per2Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per2Ger, 2, "LimietDatumBehandelen")
    End Sub

    Private Sub Per3Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per3Ger, 3, "LimietDatumBehandelen")
    End Sub

    Private Sub Per4Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per4Ger, 4, "LimietDatumBehandelen")
    End Sub

    Private Sub Per5Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per5Ger, 5, "LimietDatumBehandelen")
    End Sub

    Private Sub Per6Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per6Ger, 6, "LimietDatumBehandelen")
    End Sub

    Private Sub Per7Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per7Ger, 7, "LimietDatumBehandelen")
    End Sub

    Private Sub Per8Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per8Ger, 8, "LimietDatumBehandelen")
    End Sub

    Private Sub Per9Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per9Ger, 9, "LimietDatumBehandelen")
    End Sub

    Private Sub Per10Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per10Ger, 10, "LimietDatumBehandelen")
    End Sub

    Private Sub Per11Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per11Ger, 11, "LimietDatumBehandelen")
    End Sub

    Private Sub Per12Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per12Ger, 12, "LimietDatumBehandelen")
    End Sub

    Private Sub Per13Ger_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per13Ger, 13, "LimietDatumBehandelen")
    End Sub

    '********************************
    Private Sub Per1Bespreken_Click(sender As Object, e As RoutedEventArgs)
        ' Same pattern with LimietDatumBespreken as the offset column.
        Call BerekenDeadLine(Per1Bespreken, 1, "LimietDatumBespreken")
    End Sub

    Private Sub Per2Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per2Bespreken, 2, "LimietDatumBespreken")
    End Sub

    Private Sub Per3Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per3Bespreken, 3, "LimietDatumBespreken")
    End Sub

    Private Sub Per4Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per4Bespreken, 4, "LimietDatumBespreken")
    End Sub

    Private Sub Per5Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per5Bespreken, 5, "LimietDatumBespreken")
    End Sub

    Private Sub Per6Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per6Bespreken, 6, "LimietDatumBespreken")
    End Sub

    Private Sub Per7Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per7Bespreken, 7, "LimietDatumBespreken")
    End Sub

    Private Sub Per8Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per8Bespreken, 8, "LimietDatumBespreken")
    End Sub

    Private Sub Per9Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per9Bespreken, 9, "LimietDatumBespreken")
    End Sub

    Private Sub Per10Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per10Bespreken, 10, "LimietDatumBespreken")
    End Sub

    Private Sub Per11Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per11Bespreken, 11, "LimietDatumBespreken")
    End Sub

    Private Sub Per12Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per12Bespreken, 12, "LimietDatumBespreken")
    End Sub

    Private Sub Per13Bespreken_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per13Bespreken, 13, "LimietDatumBespreken")
    End Sub

    '********************************
    Private Sub Per1Ontv_Click(sender As Object, e As RoutedEventArgs)
        ' Same pattern with LimietDatumOntvangen as the offset column.
        Call BerekenDeadLine(Per1Ontv, 1, "LimietDatumOntvangen")
    End Sub

    Private Sub Per2Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per2Ontv, 2, "LimietDatumOntvangen")
    End Sub

    Private Sub Per3Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per3Ontv, 3, "LimietDatumOntvangen")
    End Sub

    Private Sub Per4Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per4Ontv, 4, "LimietDatumOntvangen")
    End Sub

    Private Sub Per5Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per5Ontv, 5, "LimietDatumOntvangen")
    End Sub

    Private Sub Per6Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per6Ontv, 6, "LimietDatumOntvangen")
    End Sub

    Private Sub Per7Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per7Ontv, 7, "LimietDatumOntvangen")
    End Sub

    Private Sub Per8Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per8Ontv, 8, "LimietDatumOntvangen")
    End Sub

    Private Sub Per9Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per9Ontv, 9, "LimietDatumOntvangen")
    End Sub

    Private Sub Per10Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per10Ontv, 10, "LimietDatumOntvangen")
    End Sub

    Private Sub Per11Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per11Ontv, 11, "LimietDatumOntvangen")
    End Sub

    Private Sub Per12Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per12Ontv, 12, "LimietDatumOntvangen")
    End Sub

    Private Sub Per13Ontv_Click(sender As Object, e As RoutedEventArgs)
        Call BerekenDeadLine(Per13Ontv, 13, "LimietDatumOntvangen")
    End Sub

    '********************************
    Private Sub BerekenDeadLine(btn As Button, iPeriode As Integer, sTypeDeadLine As String)
        ' Builds the tooltip for one deadline button and returns nothing. A zero offset leaves the
        ' old tooltip untouched, a missing plan date writes a message instead of a date, and
        ' otherwise the computed date is shown.
        Dim sDeadlineCompleet As String = ""
        ' Any open calendar popup is shut before the deadline is recalculated, so it does not stay
        ' over the button whose tooltip is being rebuilt.
        PopupDatePicker.StaysOpen = False
        PopupDatePicker.IsOpen = False

        Dim sNaam As String = btn.Name
        ' The Tag must hold the tblProgress ID in a form convertible to Integer; an empty or
        ' non-numeric Tag makes this implicit conversion throw.
        Dim iProgressID As Integer = btn.Tag
        ' The inner joins mean no row comes back when the progress record lacks a matching check,
        ' client or work code, and the tooltip is then left as it was. The left join keeps the row
        ' with a null Categorie when the work code has no group.
        Dim sSql As String = " SELECT *,  tblWerkcodegroepen.Naam AS Categorie FROM " _
                             & "((((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid) " _
                             & "INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " _
                             & "INNER JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) " _
                             & "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " _
                             & "WHERE tblProgress.ID=" & iProgressID & ""
        Dim dt As New DataTable
        PMdb.GetData(sSql, dt)
        ' Each row overwrites the tooltip, so if the joins yield several rows the last one wins. A
        ' Return or Exit Sub on any row stops all rows after it.
        For Each dr As DataRow In dt.Rows
            Dim dEindeJaarDeadline As Date = Date.MinValue
            ' Periodes, the offset column and Jaar are converted implicitly, so a DBNull in any of
            ' them throws an InvalidCastException here.
            Dim iPeriodes As Integer = dr("Periodes")
            Dim iLimietDatum As Integer = dr(sTypeDeadLine)
            ' An offset of 0 means no deadline of this kind, so the method returns before any
            ' tooltip is written.
            If iLimietDatum = 0 Then Return
            Dim iJaar As Integer = dr("Jaar")
            Dim dDeadLine As Date = Date.MinValue
            'Als Voortgang.PlanDatum NIET gebruikt moet worden....
            If Not CBool(dr("IsPlanDatum")) Then
                ' Period-end path: GetPeriodeDeadLine fills dEindeJaarDeadline with the last day
                ' of the chosen period, and the offset is added forward. For example, with
                ' Periodes 4, button period 6 maps to quarter 2, giving 30 June of Jaar; an offset
                ' of 30 then yields 30 July.
                Call GetPeriodeDeadLine(iPeriodes, iJaar, iPeriode, dEindeJaarDeadline)
                dDeadLine = dEindeJaarDeadline.AddDays(iLimietDatum)
            Else 'Als Voortgang.PlanDatum WEL gebruikt moet worden....
                Dim sDag As String
                Dim sMaand As String
                Dim sNieuwJaar As String
                Try
                    ' Only the categories "Jaarrekening PD" and "Inkomstenbelasting PD" look up a
                    ' plan-date column in Klanten; any other category leaves the date at MinValue.
                    ' CDate throws on a null or unreadable value, and the Catch turns that into
                    ' the no-plan-date message.
                    If dr("Categorie").ToString = "Jaarrekening PD" Then dEindeJaarDeadline = CDate(PMdb.GetValue("PlanDatumJaarrekening", "Klanten", "RelatieID=" & CInt(dr("RelatieID")) & "", ""))
                    If dr("Categorie").ToString = "Inkomstenbelasting PD" Then dEindeJaarDeadline = CDate(PMdb.GetValue("PlanDatumIBAangifte", "Klanten", "RelatieID=" & CInt(dr("RelatieID")) & "", ""))
                Catch ex As Exception
                    sDeadlineCompleet = "Voor deze klant is geen plandatum ingevoerd! Deadline kan niet worden berekend."
                    btn.ToolTip = sDeadlineCompleet
                    Exit Sub
                End Try
                ' Reached for categories without a plan-date lookup, or when the lookup gives
                ' MinValue. The same message is shown because there is no base date to count back
                ' from.
                If dEindeJaarDeadline = Date.MinValue Then
                    sDeadlineCompleet = "Voor deze klant is geen plandatum ingevoerd! Deadline kan niet worden berekend."
                    btn.ToolTip = sDeadlineCompleet
                    Exit Sub
                Else
                    ' Only the day and month of the plan date are kept; the year is replaced by
                    ' Jaar + 1, so this deadline always lies in the year after the one being
                    ' processed.
                    sDag = dEindeJaarDeadline.Day.ToString
                    sMaand = dEindeJaarDeadline.Month.ToString
                    sNieuwJaar = (iJaar + 1).ToString
                    ' 29 February does not exist in a non-leap year, so it is moved to the 28th.
                    ' For example, Jaar 2024 gives target year 2025, which is not a leap year, so
                    ' the date becomes 28-2-2025.
                    If sMaand = "2" AndAlso sDag = "29" AndAlso Not Date.IsLeapYear(iJaar + 1) Then sDag = "28"
                    ' The date is rebuilt as day-month-year text and parsed by CDate under the
                    ' current culture. The offset is then subtracted, counting back from the plan
                    ' date. Example: a plan date of 15 March with Jaar 2023 gives 15-3-2024, and
                    ' an offset of 10 gives 5 March 2024.
                    dEindeJaarDeadline = CDate(sDag & "-" & sMaand & "-" & sNieuwJaar)
                    dDeadLine = dEindeJaarDeadline.AddDays(-iLimietDatum)
                End If
            End If
            ' An empty button, or one showing "...", gets the hint about double-click and
            ' right-click added below the date; a button with any other content shows the date
            ' alone. Or evaluates both comparisons, which has no side effect here.
            If Object.Equals(btn.Content, "") Or Object.Equals(btn.Content, "...") Then
                sDeadlineCompleet = "Datum deadline: " _
                    & dDeadLine.ToLongDateString _
                    & Environment.NewLine & "(dubbelklik om de datum van vandaag in te voeren," _
                    & Environment.NewLine & "óf rechtsklik om de kalender te openen en een andere datum in te voeren)"
            Else
                sDeadlineCompleet = "Datum deadline: " & dDeadLine.ToLongDateString
            End If
            btn.ToolTip = sDeadlineCompleet
        Next
    End Sub

    ''' <summary>
    ''' Sets dEindDatumPeriode to the last day of period intPeriode in year intJaar, for a year
    ''' split into intPeriodes parts. Only splits of 1, 2, 4, 12 and 13 are handled; for any other
    ''' split the ByRef date is left as passed in, which from BerekenDeadLine is Date.MinValue. Each
    ''' loop walks a counter from 1, assigning that period's end date, and stops when the counter
    ''' equals intPeriode; if it never does, the last date assigned remains. All dates are parsed
    ''' from day-month-year strings under the current culture.
    ''' </summary>
    Private Sub GetPeriodeDeadLine(intPeriodes As Integer, intJaar As Integer, intPeriode As Integer, ByRef dEindDatumPeriode As Date)
        Dim intTeller As Integer = 0
        '***************************************************
        If intPeriodes = 1 Then
            ' A single-period year always ends on 31 December. The counter is 0 here, so the Exit
            ' fires only for period 0; in every other case no later block matches and the date
            ' stands.
            dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
            If intTeller = intPeriode Then Exit Sub
        End If
        '***************************************************
        If intPeriodes = 2 Then
            '****************
            If intPeriode = 6 Then intPeriode = 1
            ' Button periods 6 and 12 are aliases for half-years 1 and 2; values 1 and 2 pass
            ' through unchanged.
            If intPeriode = 12 Then intPeriode = 2
            '****************
            intTeller = 1
            ' Counter 1 sets 30 June and counter 2 sets 31 December. A period still above 2 after
            ' the alias mapping runs both steps and ends with 31 December.
            Do
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-6-" & intJaar)
                ElseIf intTeller = 2 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
                End If
                If intTeller = intPeriode Then Exit Sub
                intTeller = intTeller + 1
            Loop Until intTeller > 2
        End If
        '***************************************************
        If intPeriodes = 4 Then
            '****************
            If intPeriode = 3 Then intPeriode = 1
            ' Button periods 3, 6, 9 and 12 map to quarters 1 to 4, so button 3 gets 31 March.
            ' Values 1 and 2 pass through as quarters 1 and 2.
            If intPeriode = 6 Then intPeriode = 2
            If intPeriode = 9 Then intPeriode = 3
            If intPeriode = 12 Then intPeriode = 4
            '****************
            intTeller = 1
            ' A value outside 1 to 4 after mapping, such as 5, runs all four steps and leaves 31
            ' December.
            Do
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-3-" & intJaar)
                ElseIf intTeller = 2 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-6-" & intJaar)
                ElseIf intTeller = 3 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-9-" & intJaar)
                ElseIf intTeller = 4 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
                End If
                If intTeller = intPeriode Then Exit Sub
                intTeller = intTeller + 1
            Loop Until intTeller > 4
        End If
        '***************************************************
        If intPeriodes = 12 Then
            intTeller = 1
            Do
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-1-" & intJaar)
                ElseIf intTeller = 2 Then
                    ' February's last day comes from the current culture's calendar, so leap years
                    ' are covered: 2024 gives 29-2-2024 and 2023 gives 28-2-2023.
                    Dim intLastdayFeb = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(intJaar, 2)
                    dEindDatumPeriode = Convert.ToDateTime(intLastdayFeb & "-2-" & intJaar)
                ElseIf intTeller = 3 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-3-" & intJaar)
                ElseIf intTeller = 4 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-4-" & intJaar)
                ElseIf intTeller = 5 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-5-" & intJaar)
                ElseIf intTeller = 6 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-6-" & intJaar)
                ElseIf intTeller = 7 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-7-" & intJaar)
                ElseIf intTeller = 8 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-8-" & intJaar)
                ElseIf intTeller = 9 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-9-" & intJaar)
                ElseIf intTeller = 10 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-10-" & intJaar)
                ElseIf intTeller = 11 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-11-" & intJaar)
                ElseIf intTeller = 12 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
                End If
                ' A period above 12 runs the full loop and leaves 31 December.
                If intTeller = intPeriode Then Exit Sub
                intTeller = intTeller + 1
            Loop Until intTeller > 12
        End If
        '***************************************************
        If intPeriodes = 13 Then
            intTeller = 1
            Do
                If intTeller = 1 Then
                    ' Thirteen four-week periods: the first ends on 28 January, and each later one
                    ' adds 28 days to the previous end. So period 3 ends on 25 March in a non-leap
                    ' year (24 March in a leap year), and period 13 ends on 30 December in a
                    ' non-leap year.
                    dEindDatumPeriode = Convert.ToDateTime("28-1-" & intJaar)
                Else
                    dEindDatumPeriode = dEindDatumPeriode.AddDays(28)
                End If
                ' Exit Do leaves only the loop, but nothing follows it in the method, so the
                ' effect is the same as Exit Sub in the other blocks.
                If intTeller = intPeriode Then Exit Do
                intTeller = intTeller + 1
            Loop Until intTeller > 13
        End If
        '***************************************************
    End Sub

    '********************************
    Private Sub Per1Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Double-click handlers of the LimietDatumVerzenden group: each passes its button and the
        ' literal gesture name "MouseDoubleClick", so one routine serves every button. The tooltip
        ' built by BerekenDeadLine names double-click as the way to enter today's date.
        Call DeadlineAfvinken(Per1Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per2Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per2Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per3Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per3Ver, "MouseDoubleClick")
    End Sub
    Private Sub Per4Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per4Ver, "MouseDoubleClick")
    End Sub
    Private Sub Per5Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per5Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per6Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per6Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per7Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per7Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per8Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per8Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per9Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per9Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per10Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per10Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per11Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per11Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per12Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per12Ver, "MouseDoubleClick")
    End Sub

    Private Sub Per13Ver_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per13Ver, "MouseDoubleClick")
    End Sub

    '********************************
    Private Sub Per1Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Same double-click forwarding for the LimietDatumBehandelen buttons.
        Call DeadlineAfvinken(Per1Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per2Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per2Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per3Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per3Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per4Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per4Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per5Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per5Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per6Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per6Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per7Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per7Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per8Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per8Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per9Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per9Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per10Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per10Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per11Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per11Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per12Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per12Ger, "MouseDoubleClick")
    End Sub

    Private Sub Per13Ger_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per13Ger, "MouseDoubleClick")
    End Sub

    '********************************
    Private Sub Per1Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Same double-click forwarding for the LimietDatumBespreken buttons.
        Call DeadlineAfvinken(Per1Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per2Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per2Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per3Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per3Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per4Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per4Bespreken, "MouseDoubleClick")
    End Sub
    Private Sub Per5Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per5Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per6Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per6Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per7Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per7Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per8Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per8Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per9Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per9Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per10Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per10Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per11Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per11Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per12Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per12Bespreken, "MouseDoubleClick")
    End Sub

    Private Sub Per13Bespreken_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per13Bespreken, "MouseDoubleClick")
    End Sub

    '********************************
    Private Sub Per1Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Same double-click forwarding for the LimietDatumOntvangen buttons.
        Call DeadlineAfvinken(Per1Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per2Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per2Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per3Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per3Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per4Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per4Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per5Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per5Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per6Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per6Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per7Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per7Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per8Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per8Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per9Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per9Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per10Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per10Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per11Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per11Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per12Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per12Ontv, "MouseDoubleClick")
    End Sub

    Private Sub Per13Ontv_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per13Ontv, "MouseDoubleClick")
    End Sub

    '********************************** Rechter muisknop ingedrukt
    Private Sub Per1Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Right-button-down handlers pass "MouseRightButtonDown" instead, the gesture that the
        ' tooltip from BerekenDeadLine points to for opening the calendar and choosing another
        ' date.
        Call DeadlineAfvinken(Per1Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per2Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per2Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per3Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per3Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per4Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per4Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per5Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per5Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per6Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per6Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per7Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Call DeadlineAfvinken(Per7Ver, "MouseRightButtonDown")
    End Sub
End Class
