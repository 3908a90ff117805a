' Builds a fifteen-month calendar of day checkboxes, covering January to December of the current
' year plus January to March of the next, and marks period end dates and derived deadlines on it.
' VulMaandKalenders lays out each month through InitieerKalenderPerMaand and stores every real
' day's date in its checkbox Tag. VulDeadlineKalenders then works out the period ends from the
' cmbPeriodes choice. It marks each end through VulPeriodeDatumKalender and each offset deadline
' through BepaalDeadlineDatums and VulDeadlineDatumKalender. The markers find days by comparing
' Tag dates, so the month fill must run first. All lookups depend on the naming convention
' grd<month>, wrap<month> and chkMa<abbreviation><cell> inside grdMaanden.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Fills the fifteen month grids in order, using one pass per month: i 1 to 12 are the current
    ''' year and i 13 to 15 are January to March of the next year.
    ''' </summary>
    Private Sub VulMaandKalenders()
        ' Any exception in a month, such as a missing grid, ends the whole loop silently, and the
        ' remaining months stay as they were.
        Try
            Dim iYear As Integer = 0
            Dim iMonth As Integer = 0
            Dim sMaand As String = ""
            Dim sLaatsteDatum As String = ""
            ' sMaand doubles as the control-name suffix, so the "2" variants select the separate
            ' next-year grids while iMonth restarts at 1.
            For i = 1 To 15
                If i = 1 Then
                    iYear = DateTime.Now.Year
                    ' The first-of-month string is day-month-year, and VB's implicit conversion to
                    ' Date reads it with the current culture, so a day-first culture such as nl-NL
                    ' is assumed.
                    sLaatsteDatum = "1-1-" & iYear
                    sMaand = "Januari"
                    iMonth = 1
                ElseIf i = 2 Then
                    sLaatsteDatum = "1-2-" & iYear
                    sMaand = "Februari"
                    iMonth = 2
                ElseIf i = 3 Then
                    sLaatsteDatum = "1-3-" & iYear
                    sMaand = "Maart"
                    iMonth = 3
                ElseIf i = 4 Then
                    sLaatsteDatum = "1-4-" & iYear
                    sMaand = "April"
                    iMonth = 4
                ElseIf i = 5 Then
                    sLaatsteDatum = "1-5-" & iYear
                    sMaand = "Mei"
                    iMonth = 5
                ElseIf i = 6 Then
                    sLaatsteDatum = "1-6-" & iYear
                    sMaand = "Juni"
                    iMonth = 6
                ElseIf i = 7 Then
                    sLaatsteDatum = "1-7-" & iYear
                    sMaand = "Juli"
                    iMonth = 7
                ElseIf i = 8 Then
                    sLaatsteDatum = "1-8-" & iYear
                    sMaand = "Augustus"
                    iMonth = 8
                ElseIf i = 9 Then
                    sLaatsteDatum = "1-9-" & iYear
                    sMaand = "September"
                    iMonth = 9
                ElseIf i = 10 Then
                    sLaatsteDatum = "1-10-" & iYear
                    sMaand = "Oktober"
                    iMonth = 10
                ElseIf i = 11 Then
                    sLaatsteDatum = "1-11-" & iYear
                    sMaand = "November"
                    iMonth = 11
                ElseIf i = 12 Then
                    sLaatsteDatum = "1-12-" & iYear
                    sMaand = "December"
                    iMonth = 12
                ElseIf i = 13 Then
                    ' iYear only changes here, so the three following months inherit the
                    ' incremented year.
                    iYear = iYear + 1
                    sLaatsteDatum = "1-1-" & iYear
                    sMaand = "Januari2"
                    iMonth = 1
                ElseIf i = 14 Then
                    sLaatsteDatum = "1-2-" & iYear
                    sMaand = "Februari2"
                    iMonth = 2
                ElseIf i = 15 Then
                    sLaatsteDatum = "1-3-" & iYear
                    sMaand = "Maart2"
                    iMonth = 3
                End If

                Dim sDayName As String = ""
                ' The DayOfWeek enum's ToString gives English names regardless of culture, and
                ' InitieerKalenderPerMaand matches on exactly these names.
                sDayName = CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(sLaatsteDatum).ToString
                InitieerKalenderPerMaand(sMaand, sDayName, sLaatsteDatum, iMonth, iYear)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out one month on a 42-cell grid (six weeks of seven) with Monday as the first column:
    ''' cells before the first weekday and after the last day are blanked, and the cells in between
    ''' get day numbers and date Tags.
    ''' </summary>
    Private Sub InitieerKalenderPerMaand(ByVal sWelke As String, ByVal sEersteDag As String, ByVal dDate As Date, ByVal iMonth As Integer, ByVal iYear As Integer)
        Dim iWeekdag As Integer
        ' Converts the English day name to a Monday-based column number from 1 to 7; anything not
        ' listed, in practice Sunday, becomes 7.
        Select Case sEersteDag
            Case "Monday"
                iWeekdag = 1
            Case "Tuesday"
                iWeekdag = 2
            Case "Wednesday"
                iWeekdag = 3
            Case "Thursday"
                iWeekdag = 4
            Case "Friday"
                iWeekdag = 5
            Case "Saturday"
                iWeekdag = 6
            Case Else
                iWeekdag = 7
        End Select

        Dim iMaxDays As Integer = 0
        ' iMaxDays is one past the cell of the last day. For example, a 31-day month starting on
        ' Wednesday gives 31 + 3 = 34, so cells 3 to 33 hold days 1 to 31.
        iMaxDays = CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(iYear, iMonth) + iWeekdag

        ' The checkbox prefix is "chkMa" plus the first three letters of the month name, so
        ' "Maart" would give "chkMaMaa"; that case is renamed to "chkMaMrt" to match the controls.
        Dim sChkBoxName As String = "chkMa" & sWelke.Substring(0, 3)
        If sChkBoxName = "chkMaMaa" Then sChkBoxName = "chkMaMrt"
        ' The next-year months use their own prefixes, ending in an underscore before the cell
        ' number, and these replace the three-letter result.
        If sWelke = "Januari2" Then
            sChkBoxName = "chkMaJan2_"
        ElseIf sWelke = "Februari2" Then
            sChkBoxName = "chkMaFeb2_"
        ElseIf sWelke = "Maart2" Then
            sChkBoxName = "chkMaMa2_"
        End If

        Dim sWrapName As String = "wrap" & sWelke
        Dim grdMaand As Grid = Nothing
        ' If several children match, the last one wins. If none matches, grdMaand stays Nothing
        ' and the loop below throws, which the caller's Catch absorbs.
        For Each grd In grdMaanden.Children
            If TypeOf grd Is Grid Then
                Dim myGrid As Grid = grd
                If myGrid.Name = "grd" & sWelke Then
                    grdMaand = grd
                End If
            End If
        Next

        For Each wrap In grdMaand.Children
            If TypeOf wrap Is WrapPanel Then
                Dim wrapPan As WrapPanel = wrap
                If wrapPan.Name = sWrapName Then

                    ' Leading padding cells are disabled, checked and tagged with an empty string,
                    ' and the later date-matching passes skip them because of that empty Tag.
                    For i = 1 To iWeekdag - 1
                        For Each ch In wrapPan.Children
                            ' Every child of the wrap panel is cast to CheckBox, so the panel must
                            ' contain only checkboxes.
                            Dim chkBox As CheckBox = ch
                            If chkBox.Name = sChkBoxName & i Then
                                chkBox.Content = ""
                                chkBox.IsEnabled = False
                                chkBox.IsChecked = True
                                chkBox.Tag = ""
                            End If
                        Next
                    Next
                    ' Trailing cells from iMaxDays up to 42 get the same blank treatment. In the
                    ' example above, these are cells 34 to 42.
                    For i = iMaxDays To 42
                        For Each ch In wrapPan.Children
                            Dim chkBox As CheckBox = ch
                            If chkBox.Name = sChkBoxName & i Then
                                chkBox.Content = ""
                                chkBox.IsEnabled = False
                                chkBox.IsChecked = True
                                chkBox.Tag = ""
                            End If
                        Next
                    Next
                    ' The day counter starts at zero and rises once per matched cell, so day
                    ' numbers stay correct only if each cell name from iWeekdag upward exists
                    ' exactly once.
                    Dim iVullenDatum As Integer
                    For i = iWeekdag To iMaxDays - 1
                        For Each ch In wrapPan.Children
                            Dim chkBox As CheckBox = ch
                            If chkBox.Name = sChkBoxName & i Then
                                iVullenDatum = iVullenDatum + 1
                                chkBox.IsEnabled = True

                                Dim sDatumkoptekst As String = iVullenDatum
                                ' Single-digit days get a leading space so every label is two
                                ' characters wide.
                                If sDatumkoptekst.Length < 2 Then sDatumkoptekst = " " & sDatumkoptekst

                                chkBox.Foreground = New SolidColorBrush(Colors.Black)
                                chkBox.Content = sDatumkoptekst

                                ' The Tag holds a day-month-year string, for example " 5-3-2025"
                                ' with the padding space, and later passes convert it back with
                                ' CDate to compare dates.
                                chkBox.Tag = sDatumkoptekst & "-" & iMonth & "-" & iYear
                                chkBox.ToolTip = chkBox.Tag.ToString
                                chkBox.IsChecked = False


                            End If
                        Next
                    Next
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Translates the chosen period length into a count of periods per year. It then marks each
    ''' period end and its deadlines in order, so later markings can override the style of earlier
    ''' ones on the same day. Combo text that matches no option leaves the count at 0 and marks
    ''' nothing.
    ''' </summary>
    Private Sub VulDeadlineKalenders()
        Dim iPeriodes As Integer = 0
        If cmbPeriodes.Text = "per jaar" Then
            iPeriodes = 1
        ElseIf cmbPeriodes.Text = "per half jaar" Then
            iPeriodes = 2
        ElseIf cmbPeriodes.Text = "per kwartaal" Then
            iPeriodes = 4
        ElseIf cmbPeriodes.Text = "per maand" Then
            iPeriodes = 12
        ElseIf cmbPeriodes.Text = "per 4 weken" Then
            iPeriodes = 13
        End If

        Dim sThisDate As String = ""
        Dim sPeriodeNaam As String = ""
        Dim sMaandKoptekst As String = ""
        Dim dt As DateTime

        ' A single yearly period ends on 31 December of the current year.
        If iPeriodes = 1 Then
            sThisDate = "31-12-" & DateTime.Now.Year
            sMaandKoptekst = "December"
            sPeriodeNaam = "1 - jaar"
            VulPeriodeDatumKalender(sMaandKoptekst, sThisDate, sPeriodeNaam)
            BepaalDeadlineDatums(sPeriodeNaam, sThisDate)
        End If

        If iPeriodes = 2 Then
            For i = 1 To 2
                If i = 1 Then
                    sThisDate = "30-6-" & DateTime.Now.Year
                    sMaandKoptekst = "Juni"
                    sPeriodeNaam = "1 - eerste halfjaar"
                ElseIf i = 2 Then
                    sThisDate = "31-12-" & DateTime.Now.Year
                    sMaandKoptekst = "December"
                    sPeriodeNaam = "2 - tweede halfjaar"
                End If
                VulPeriodeDatumKalender(sMaandKoptekst, sThisDate, sPeriodeNaam)
                BepaalDeadlineDatums(sPeriodeNaam, sThisDate)
            Next
        End If

        If iPeriodes = 4 Then
            For i = 1 To 4
                If i = 1 Then
                    sThisDate = "31-3-" & DateTime.Now.Year
                    sMaandKoptekst = "Maart"
                    sPeriodeNaam = "1 - eerste kwartaal"
                ElseIf i = 2 Then
                    sThisDate = "30-6-" & DateTime.Now.Year
                    sMaandKoptekst = "Juni"
                    sPeriodeNaam = "2 - tweede kwartaal"
                ElseIf i = 3 Then
                    sThisDate = "30-9-" & DateTime.Now.Year
                    sMaandKoptekst = "September"
                    sPeriodeNaam = "3 - derde kwartaal"
                ElseIf i = 4 Then
                    sThisDate = "31-12-" & DateTime.Now.Year
                    sMaandKoptekst = "December"
                    sPeriodeNaam = "4 - vierde kwartaal"
                End If
                VulPeriodeDatumKalender(sMaandKoptekst, sThisDate, sPeriodeNaam)
                BepaalDeadlineDatums(sPeriodeNaam, sThisDate)
            Next
        End If

        If iPeriodes = 12 Then
            For i = 1 To 12
                If i = 1 Then
                    sThisDate = "31-1-" & DateTime.Now.Year
                    sMaandKoptekst = "Januari"
                ElseIf i = 2 Then
                    ' February's last day comes from the calendar, so it is 29 in a leap year and
                    ' 28 otherwise.
                    sThisDate = CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(DateTime.Now.Year, 2) & "-2-" & DateTime.Now.Year
                    sMaandKoptekst = "Februari"
                ElseIf i = 3 Then
                    sThisDate = "31-3-" & DateTime.Now.Year
                    sMaandKoptekst = "Maart"
                ElseIf i = 4 Then
                    sThisDate = "30-4-" & DateTime.Now.Year
                    sMaandKoptekst = "April"
                ElseIf i = 5 Then
                    sThisDate = "31-5-" & DateTime.Now.Year
                    sMaandKoptekst = "Mei"
                ElseIf i = 6 Then
                    sThisDate = "30-6-" & DateTime.Now.Year
                    sMaandKoptekst = "Juni"
                ElseIf i = 7 Then
                    sThisDate = "31-7-" & DateTime.Now.Year
                    sMaandKoptekst = "Juli"
                ElseIf i = 8 Then
                    sThisDate = "31-8-" & DateTime.Now.Year
                    sMaandKoptekst = "Augustus"
                ElseIf i = 9 Then
                    sThisDate = "30-9-" & DateTime.Now.Year
                    sMaandKoptekst = "September"
                ElseIf i = 10 Then
                    sThisDate = "31-10-" & DateTime.Now.Year
                    sMaandKoptekst = "Oktober"
                ElseIf i = 11 Then
                    sThisDate = "30-11-" & DateTime.Now.Year
                    sMaandKoptekst = "November"
                ElseIf i = 12 Then
                    sThisDate = "31-12-" & DateTime.Now.Year
                    sMaandKoptekst = "December"
                End If
                ' For monthly and four-weekly periods, the period name is just its sequence
                ' number.
                sPeriodeNaam = CStr(i)

                VulPeriodeDatumKalender(sMaandKoptekst, sThisDate, sPeriodeNaam)
                BepaalDeadlineDatums(sPeriodeNaam, sThisDate)
            Next
        End If

        ' Four-week periods are chained in steps of 28 days from 28 January. The thirteenth ends
        ' 336 days later, on 30 December, or on 29 December in a leap year.
        If iPeriodes = 13 Then
            For i = 1 To 13
                If i = 1 Then
                    sThisDate = "28-1-" & DateTime.Now.Year
                    ' The string is converted to Date under the current culture; dt then carries
                    ' over between iterations as the base for the next step.
                    dt = sThisDate
                    sMaandKoptekst = "Januari"
                Else
                    dt = dt.AddDays(28)
                    sThisDate = dt.Day.ToString & "-" & dt.Month.ToString & "-" & dt.Year.ToString
                    ' The header name comes from GetMonthName, and it must equal a grid suffix for
                    ' VulPeriodeDatumKalender to find the month.
                    sMaandKoptekst = GetMonthName(dt.Month)
                End If
                sPeriodeNaam = CStr(i)
                VulPeriodeDatumKalender(sMaandKoptekst, sThisDate, sPeriodeNaam)
                BepaalDeadlineDatums(sPeriodeNaam, sThisDate)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Accepts the day-offset text only if it is a non-zero whole number. On rejection it unchecks
    ''' the matching checkbox, which also switches that deadline type off for every later period in
    ''' the same run.
    ''' </summary>
    Private Function CheckValuesKalender(ByVal ctrl As TextBox, ByVal chk As CheckBox) As Boolean
        ' Under nl-NL, a typed period is rewritten to a comma in the textbox itself, so the comma
        ' check below catches decimals written either way.
        If CultureInfo.CurrentCulture.ToString = "nl-NL" Then
            ctrl.Text = ctrl.Text.Replace(".", ",")
        End If

        If ctrl.Text.Contains(",") Then
            chk.IsChecked = False
            Return False
        End If

        Try
            ' The implicit String-to-Integer conversion throws on non-numeric text and lands in
            ' the rejection branch; negative numbers pass and place the deadline before the period
            ' end.
            Dim i As Integer = ctrl.Text
        Catch ex As Exception
            chk.IsChecked = False
            Return False
        End Try

        Try
            If CInt(ctrl.Text) = 0 Then
                chk.IsChecked = False
                Return False
            End If
        Catch ex As Exception
            chk.IsChecked = False
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Marks one period end date in the named current-year month. The matching day gets white text,
    ''' the PMCheckBoxAgendaStyle style, a checked state and an extra tooltip line.
    ''' </summary>
    Private Sub VulPeriodeDatumKalender(ByVal sMaand As String, ByVal sPeriodeDatum As String, ByVal sPeriodeNaam As String)
        Dim sWrapName As String = "wrap" & sMaand
        Dim grdMaand As Grid = Nothing
        For Each grd In grdMaanden.Children
            If TypeOf grd Is Grid Then
                Dim myGrid As Grid = grd
                If myGrid.Name = "grd" & sMaand Then
                    grdMaand = grd
                End If
            End If
        Next

        ' The month grid must exist here. With no match, grdMaand is Nothing and this loop throws.
        For Each wrap In grdMaand.Children
            If TypeOf wrap Is WrapPanel Then
                Dim wrapPan As WrapPanel = wrap
                If wrapPan.Name = sWrapName Then
                    For Each ch In wrapPan.Children
                        Dim chkBox As CheckBox = ch
                        ' Only cells filled with a date by InitieerKalenderPerMaand have a
                        ' non-empty Tag, so padding cells are never parsed as dates.
                        If chkBox.Tag.ToString <> "" Then
                            ' Both sides go through CDate, so the comparison is by date value, and
                            ' formatting differences such as the padding space or leading zeros do
                            ' not matter.
                            If CDate(chkBox.Tag) = CDate(sPeriodeDatum) Then
                                chkBox.Foreground = New SolidColorBrush(Colors.White)
                                Dim backgroundColor As Style = CType(FindResource("PMCheckBoxAgendaStyle"), Style)
                                chkBox.Style = backgroundColor
                                chkBox.IsChecked = True
                                ' The tooltip grows line by line, so a day that is both a period
                                ' end and a deadline lists every reason, while only the last
                                ' applied style shows.
                                chkBox.ToolTip = chkBox.ToolTip.ToString & Environment.NewLine & "Einde van periode " & sPeriodeNaam
                            End If
                        End If

                    Next


                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles the four deadline types in a fixed order: Ontvangen (yellow), Bespreken (green),
    ''' Behandelen (purple) and Verzenden (blue). Each enabled and valid type is placed its number
    ''' of days after the period end.
    ''' </summary>
    Private Sub BepaalDeadlineDatums(ByVal sPeriodeNaam As String, ByVal sPeriodeDatum As String)
        Dim dt As DateTime
        Dim sDatumMaand, sDatumDatum As String

        ' A type is processed only while its checkbox is ticked; a failed validation unticks it
        ' and jumps to the next type.
        If chkToonOntvangen.IsChecked = True Then
            If Not (CheckValuesKalender(txtDagenNaOntvangen, chkToonOntvangen)) Then
                GoTo skip1
            End If
            ' An empty or blank label falls back to the type's default name.
            Dim sDeadlineNaam As String = ""
            If txtTekstOntvangen.Text.Trim = "" Then
                sDeadlineNaam = "Ontvangen"
            Else
                sDeadlineNaam = txtTekstOntvangen.Text
            End If
            Dim sDagenNa As Integer = CInt(txtDagenNaOntvangen.Text)
            If sDagenNa = 0 Then
                GoTo skip1
            End If
            ' Example: a quarter ending on 31-3 with 14 days gives 14-4. The result is rebuilt as
            ' day-month-year text and the month name is looked up for the grid.
            dt = CDate(sPeriodeDatum)
            dt = dt.AddDays(sDagenNa)
            sDatumDatum = dt.Day.ToString & "-" & dt.Month.ToString & "-" & dt.Year.ToString
            sDatumMaand = GetMonthName(dt.Month)
            VulDeadlineDatumKalender(sDatumMaand, sPeriodeNaam, sDatumDatum, sDeadlineNaam, "Yellow")
        End If
skip1:

        If chkToonBespreken.IsChecked = True Then
            If Not (CheckValuesKalender(txtDagenNaBespreken, chkToonBespreken)) Then
                GoTo skip2
            End If
            Dim sDeadlineNaam As String = ""
            If txtTekstBespreken.Text.Trim = "" Then
                sDeadlineNaam = "Bespreken"
            Else
                sDeadlineNaam = txtTekstBespreken.Text
            End If
            Dim sDagenNa As Integer = CInt(txtDagenNaBespreken.Text)
            If sDagenNa = 0 Then
                GoTo skip2
            End If
            dt = CDate(sPeriodeDatum)
            dt = dt.AddDays(sDagenNa)
            sDatumDatum = dt.Day.ToString & "-" & dt.Month.ToString & "-" & dt.Year.ToString
            sDatumMaand = GetMonthName(dt.Month)
            VulDeadlineDatumKalender(sDatumMaand, sPeriodeNaam, sDatumDatum, sDeadlineNaam, "Green")
        End If
skip2:

        If chkToonBehandelen.IsChecked = True Then
            If Not (CheckValuesKalender(txtDagenNaBehandelen, chkToonBehandelen)) Then
                GoTo skip3
            End If
            Dim sDeadlineNaam As String = ""
            If txtTekstBehandelen.Text.Trim = "" Then
                sDeadlineNaam = "Behandelen"
            Else
                sDeadlineNaam = txtTekstBehandelen.Text
            End If
            Dim sDagenNa As Integer = CInt(txtDagenNaBehandelen.Text)
            If sDagenNa = 0 Then
                GoTo skip3
            End If
            dt = CDate(sPeriodeDatum)
            dt = dt.AddDays(sDagenNa)
            sDatumDatum = dt.Day.ToString & "-" & dt.Month.ToString & "-" & dt.Year.ToString
            sDatumMaand = GetMonthName(dt.Month)
            VulDeadlineDatumKalender(sDatumMaand, sPeriodeNaam, sDatumDatum, sDeadlineNaam, "Purple")
        End If
skip3:

        If chkToonVerzenden.IsChecked = True Then
            If Not (CheckValuesKalender(txtDagenNaVerzenden, chkToonVerzenden)) Then
                GoTo skip4
            End If
            Dim sDeadlineNaam As String = ""
            If txtTekstVerzenden.Text.Trim = "" Then
                sDeadlineNaam = "Verzenden"
            Else
                sDeadlineNaam = txtTekstVerzenden.Text
            End If
            Dim sDagenNa As Integer = CInt(txtDagenNaVerzenden.Text)
            If sDagenNa = 0 Then
                GoTo skip4
            End If
            dt = CDate(sPeriodeDatum)
            dt = dt.AddDays(sDagenNa)
            sDatumDatum = dt.Day.ToString & "-" & dt.Month.ToString & "-" & dt.Year.ToString
            sDatumMaand = GetMonthName(dt.Month)
            VulDeadlineDatumKalender(sDatumMaand, sPeriodeNaam, sDatumDatum, sDeadlineNaam, "Blue")
        End If
skip4:

    End Sub

    ''' <summary>
    ''' Marks one deadline day with the colour style for its type, choosing the next-year grid when
    ''' the deadline falls outside the current year.
    ''' </summary>
    Private Sub VulDeadlineDatumKalender(ByVal sMaand As String, ByVal sPeriodeNaam As String, ByVal sDeadlineDatum As String, ByVal sDeadlineNaam As String, ByVal sColor As String)
        Dim dt As DateTime
        dt = CDate(sDeadlineDatum)
        ' A year other than the current one adds the "2" suffix, which selects the January to
        ' March next-year grids. A later month, or a previous-year date, finds no grid and is
        ' skipped by the Nothing check below.
        If dt.Year.ToString <> DateTime.Now.Year.ToString Then
            sMaand = sMaand & "2"
        End If

        Dim sWrapName As String = "wrap" & sMaand
        Dim grdMaand As Grid = Nothing
        For Each grd In grdMaanden.Children
            If TypeOf grd Is Grid Then
                Dim myGrid As Grid = grd
                If myGrid.Name = "grd" & sMaand Then
                    grdMaand = grd
                End If
            End If
        Next

        If Not grdMaand Is Nothing Then
            Dim sBackgroundStyleResource As String = ""
            ' Maps the colour word from BepaalDeadlineDatums to a style resource; blue uses the
            ' alternate agenda style.
            If sColor = "Yellow" Then
                sBackgroundStyleResource = "PMCheckBoxAgendaStyleYellow"
            ElseIf sColor = "Green" Then
                sBackgroundStyleResource = "PMCheckBoxAgendaStyleGreen"
            ElseIf sColor = "Purple" Then
                sBackgroundStyleResource = "PMCheckBoxAgendaStylePurple"
            ElseIf sColor = "Blue" Then
                sBackgroundStyleResource = "PMCheckBoxAgendaStyle_AlternateColor"
            End If
            For Each wrap In grdMaand.Children
                If TypeOf wrap Is WrapPanel Then
                    Dim wrapPan As WrapPanel = wrap
                    If wrapPan.Name = sWrapName Then
                        For Each ch In wrapPan.Children
                            Dim chkBox As CheckBox = ch
                            If chkBox.Tag.ToString <> "" Then
                                ' As with period ends, matching is by parsed date, and the style
                                ' applied last to a day wins.
                                If CDate(chkBox.Tag) = CDate(sDeadlineDatum) Then
                                    chkBox.Foreground = New SolidColorBrush(Colors.White)
                                    Dim backgroundColor As Style = CType(FindResource(If(sBackgroundStyleResource, "")), Style)
                                    chkBox.Style = backgroundColor
                                    chkBox.IsChecked = True
                                    ' Each deadline adds its own tooltip line with the period name
                                    ' and the deadline label.
                                    chkBox.ToolTip = chkBox.ToolTip.ToString & Environment.NewLine & "Deadline periode " & sPeriodeNaam & ": " & sDeadlineNaam
                                End If
                            End If

                        Next


                    End If
                End If
            Next
        End If
    End Sub

End Class
