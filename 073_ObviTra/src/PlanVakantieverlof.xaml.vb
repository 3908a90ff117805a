' Builds a twelve-month leave calendar in a WPF window and then overlays leave data on it. The
' month pointer (pub_iMaand, pub_iJaar) is shared state: VulMaandKalendersPostPeriode moves it
' back six months and then forward one month per grid, filling each grid's 42 day checkboxes
' through InitieerKalenderPerMaand, and finally resets it to today's month. The refresh handler
' clears two tables and runs VulVerlofSchema, which resets checked days, runs the day-value passes
' and then the balance calculations for each displayed year. The holiday pass reads the date
' strings that the calendar setup writes into checkbox Tags, so the calendar must be built before
' it runs.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows

Imports Microsoft.Reporting.WinForms
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Lays out grids 01 to 12 as consecutive months. Case 1 sets the start month six months before
    ''' the pointer, and each later case advances one month, because the cases run in order 1 to 12.
    ''' After each case the current pointer month is drawn into grid sMaand. Example: a pointer of
    ''' month 3 in year Y gives September of Y-1 in grid 01 and August of Y in grid 12.
    ''' </summary>
    Private Sub VulMaandKalendersPostPeriode()
        Dim sMndNaam As String = ""
        Dim sMaand As String = ""
        Dim sEersteDagString As String = ""
        Dim iMaandTeller As Integer = 0
        Try
            For iMaandTeller = 1 To 12
                Select Case iMaandTeller
                    Case 1
                        ' Subtracting 6 from months 1 to 6 gives -5 to 0. These map to months 7 to
                        ' 12 of the previous year. Months 7 to 12 give 1 to 6 and keep the same
                        ' year, so no branch fires. Example: month 3 becomes -3, which maps to 9,
                        ' and the year drops by one.
                        pub_iMaand -= 6
                        If pub_iMaand = -5 Then
                            pub_iMaand = 7
                            pub_iJaar -= 1
                        ElseIf pub_iMaand = -4 Then
                            pub_iMaand = 8
                            pub_iJaar -= 1
                        ElseIf pub_iMaand = -3 Then
                            pub_iMaand = 9
                            pub_iJaar -= 1
                        ElseIf pub_iMaand = -2 Then
                            pub_iMaand = 10
                            pub_iJaar -= 1
                        ElseIf pub_iMaand = -1 Then
                            pub_iMaand = 11
                            pub_iJaar -= 1
                        ElseIf pub_iMaand = 0 Then
                            pub_iMaand = 12
                            pub_iJaar -= 1
                        End If
                        ' Built as day-month-year; the dates themselves are built from
                        ' pub_iMaand and pub_iJaar, whatever the culture.
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        ' pub_dBeginDatum is the first day of the first displayed month.
                        ' VulDagWaardenFeestdagen bounds its holiday query by this year, so it
                        ' must be set before VulVerlofSchema runs.
                        pub_dBeginDatum = New Date(pub_iJaar, pub_iMaand, 1)

                        sMndNaam = GetMonthName(pub_iMaand)
                        lbl01.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "01"
                        ' pub_iJaar1 holds the year of the first grid. Together with pub_iJaar2 it
                        ' bounds the balance loop in VulVerlofSchema and supplies the tab headers.
                        pub_iJaar1 = pub_iJaar

                    Case 2
                        ' Advances the shared pointer by one month. December wraps to January of
                        ' the next year, so a run of twelve grids can span two years.
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        Section02Label.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "02"

                    Case 3
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        Section03Label.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "03"

                    Case 4
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        HeaderLabel.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "04"

                    Case 5
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        Group5Label.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "05"

                    Case 6
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        Group6Label.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "06"

                    Case 7
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        Group07Label.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "07"

                    Case 8
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        Group08Label.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "08"

                    Case 9
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        lbl09.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "09"

                    Case 10
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        HeaderLabel10.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "10"

                    Case 11
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        HeaderLabel11.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "11"

                    Case 12
                        pub_iMaand += 1
                        If pub_iMaand > 12 Then
                            pub_iJaar += 1
                            pub_iMaand = 1
                        End If
                        sEersteDagString = "1-" & pub_iMaand & "-" & pub_iJaar
                        sMndNaam = GetMonthName(pub_iMaand)
                        LeaveLabel12.Content = sMndNaam + " " + pub_iJaar.ToString
                        sMaand = "12"

                        ' pub_iJaar2 is the year of the twelfth grid. It equals pub_iJaar1 only
                        ' when grid 01 is January. In that case the value is bumped by one and the
                        ' second tab is hidden, so the year loop in VulVerlofSchema still covers
                        ' two years.
                        pub_iJaar2 = pub_iJaar
                        If pub_iJaar2 = pub_iJaar1 Then ' -> dit tegengaan tgv werking pmcontrole
                            pub_iJaar2 += 1
                            tabJaar2.Visibility = Windows.Visibility.Hidden
                        Else
                            tabJaar2.Visibility = Windows.Visibility.Visible
                        End If
                End Select
                Dim DagVanWeek As String = ""
                ' DayOfWeek.ToString always gives the English name, whatever the culture.
                ' InitieerKalenderPerMaand matches on exactly those English names, so a localized
                ' day name here would place every month as if it started on Sunday.
                Dim eersteDag As DayOfWeek = CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(New Date(pub_iJaar, pub_iMaand, 1))
                DagVanWeek = eersteDag.ToString
                ' Passing False means no today-offset, so every month starts numbering at day 1 in
                ' the cell of its first weekday.
                InitieerKalenderPerMaand(False, sMaand, DagVanWeek, New Date(pub_iJaar, pub_iMaand, 1), pub_iMaand, pub_iJaar)
            Next iMaandTeller
        Catch ex As Exception

        End Try

        ' The tab headers and year labels are set even when the loop above stopped on an
        ' exception. In that case they show whatever years had been reached.
        tabJaar1.Header = pub_iJaar1.ToString
        lblJaar1.Text = pub_iJaar1.ToString
        tabJaar2.Header = pub_iJaar2.ToString
        lblJaar2.Text = pub_iJaar2.ToString

        ' Puts the pointer back on the current month, so the next call again starts six months
        ' before today.
        pub_iJaar = Date.Now.Year
        pub_iMaand = Date.Now.Month
    End Sub

    ''' <summary>
    ''' Maps 1 to 11 to Dutch month names. Any other value, including 0 or 13, falls to Case Else
    ''' and yields December.
    ''' </summary>
    Private Function GetMonthName(ByVal x As Integer) As String ' tbv volgorde maand rangschikken bij initialiseren kalender
        Dim sMaandNaam As String
        Select Case x
            Case 1
                sMaandNaam = "Januari"
            Case 2
                sMaandNaam = "Februari"
            Case 3
                sMaandNaam = "Maart"
            Case 4
                sMaandNaam = "April"
            Case 5
                sMaandNaam = "Mei"
            Case 6
                sMaandNaam = "Juni"
            Case 7
                sMaandNaam = "Juli"
            Case 8
                sMaandNaam = "Augustus"
            Case 9
                sMaandNaam = "September"
            Case 10
                sMaandNaam = "Oktober"
            Case 11
                sMaandNaam = "November"
            Case Else
                sMaandNaam = "December"
        End Select
        Return sMaandNaam
    End Function

    ''' <summary>
    ''' Fills one month grid whose wrap panel holds checkboxes named chkMa plus the grid slot plus a
    ''' cell number from 1 to 42. iCount is the cell of the first day, with Monday as 1 and Sunday
    ''' as 7. Cells before it and from iAantalDagenMaand on become disabled padding. Example: a
    ''' 30-day month starting on Wednesday gives iCount 3 and iAantalDagenMaand 33. Cells 1 and 2
    ''' are padding, cells 3 to 32 hold days 1 to 30, and cells 33 to 42 are padding.
    ''' </summary>
    Private Sub InitieerKalenderPerMaand(ByVal bDefaultJN As Boolean, ByVal sWelke As String, ByVal sEersteDag As String, ByVal dDate As Date, ByVal iMonth As Integer, ByVal iYear As Integer)
        Dim iCount As Integer = 0
        Select Case sEersteDag
            Case "Monday"
                iCount = 1
            Case "Tuesday"
                iCount = 2
            Case "Wednesday"
                iCount = 3
            Case "Thursday"
                iCount = 4
            Case "Friday"
                iCount = 5
            Case "Saturday"
                iCount = 6
            Case Else
                iCount = 7
        End Select
        ' The sum is one past the cell of the last day, because the first day sits in cell iCount
        ' rather than cell 1.
        Dim iAantalDagenMaand As Integer = CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(iYear, iMonth) + iCount

        Dim iVandaag As Integer = Date.Now.Day

        If bDefaultJN = True Then
            If sWelke = "01" Then
                iCount = iCount + (iVandaag - 1)
            End If
        End If

        Dim sChkBox As String = "chkMa" & sWelke
        Dim sGridWrap As String = "wrap" & sWelke

        Dim myGrid As Grid = Nothing
        ' Finds the month grid named grd plus the slot among the children of grdMaanden. If
        ' several match, the last one wins.
        For Each oItem In grdMaanden.Children
            If TypeOf oItem Is Grid Then
                Dim oGrid As Grid = oItem
                If oGrid.Name = "grd" + sWelke Then ' bepaal grid waarvan children verwerkt worden
                    myGrid = oGrid
                End If
            End If
        Next oItem

        For Each oItem In myGrid.Children
            If TypeOf oItem Is WrapPanel Then
                Dim oWrap As WrapPanel = oItem
                If oWrap.Name = sGridWrap Then
                    Dim oCheckBox As CheckBox
                    ' For each padding cell number, every child is scanned and matched by name.
                    ' The loop variable is typed CheckBox, so the wrap panel is expected to hold
                    ' only checkboxes.
                    For lCount As Integer = 1 To iCount - 1
                        For Each oCheckBox In oWrap.Children
                            If oCheckBox.Name = sChkBox & lCount Then
                                oCheckBox.Content = ""
                                oCheckBox.IsEnabled = False
                                ' Padding is left checked and disabled with an empty Tag.
                                ' CleanVerlofSchema only resets checkboxes that are both checked
                                ' and enabled, and the holiday pass skips empty Tags, so padding
                                ' is untouched by both.
                                oCheckBox.IsChecked = True
                                oCheckBox.Tag = ""
                                oCheckBox.Opacity = 1
                            End If
                        Next
                    Next lCount

                    For lCount As Integer = iAantalDagenMaand To 42
                        For Each oCheckBox In oWrap.Children
                            If oCheckBox.Name = sChkBox & lCount Then
                                oCheckBox.Content = ""
                                oCheckBox.IsEnabled = False
                                oCheckBox.IsChecked = True
                                oCheckBox.Tag = ""
                                oCheckBox.Opacity = 1
                            End If
                        Next
                    Next lCount

                    Dim iEersteDag As Integer
                    If bDefaultJN = True Then
                        If sWelke = "01" Then
                            iEersteDag = iVandaag - 1
                        End If
                    End If

                    ' Covers cells iCount to iAantalDagenMaand - 1, which is exactly the number of
                    ' days in the month. Each matched cell is enabled, numbered and unchecked.
                    For lCount As Integer = iCount To iAantalDagenMaand - 1
                        For Each oCheckBox In oWrap.Children
                            If oCheckBox.Name = sChkBox & lCount Then
                                iEersteDag += 1
                                oCheckBox.IsEnabled = True
                                Dim sContent As String = iEersteDag
                                ' Pads one-digit day numbers with a leading space so the labels
                                ' line up. The same padded text also goes into the Tag, for
                                ' example " 5-3-Y".
                                If sContent.Length < 2 Then sContent = " " + sContent
                                Dim solidColor As SolidColorBrush = New SolidColorBrush(Colors.Black)
                                oCheckBox.Foreground = solidColor
                                oCheckBox.Content = sContent
                                ' Tag holds the date as day-month-year with the padded day, and it
                                ' is parsed back in that order whatever the culture. Padding cells
                                ' keep an empty Tag, and the holiday pass uses that to skip them.
                                oCheckBox.Tag = sContent & "-" & iMonth & "-" & iYear
                                ' Weekend days are dimmed to half opacity and get a "Weekend" line
                                ' above the date in their tooltip. Weekdays get the plain date as
                                ' their tooltip.
                                Select Case clsFuncties.DatumUitDagTag(oCheckBox.Tag).DayOfWeek
                                    Case DayOfWeek.Saturday, DayOfWeek.Sunday
                                        oCheckBox.Opacity = 0.5
                                        oCheckBox.ToolTip = "Weekend" + Environment.NewLine + oCheckBox.Tag.ToString
                                    Case Else
                                        oCheckBox.Opacity = 1
                                        oCheckBox.ToolTip = oCheckBox.Tag.ToString
                                End Select
                                oCheckBox.IsChecked = False
                            End If
                        Next
                    Next lCount
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets a wait cursor on the window and overrides it application-wide while the schedule
    ''' refills. The two virtual tables are emptied first so the refill does not add to old rows.
    ''' Finally restores the arrow cursor and clears the override even if the refill throws.
    ''' </summary>
    Private Sub optAlleUren_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Try
            virtualPMdtJaar1.Rows.Clear()
            virtualPMdtJaar2.Rows.Clear()
            VulVerlofSchema()
        Finally
            Me.Cursor = Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Runs in a fixed order: reset checked days first, then the day-value passes, then entitlement
    ''' and balance data. The virtual balance comes last because it is computed per year after the
    ''' earlier steps have run.
    ''' </summary>
    Private Sub VulVerlofSchema()
        CleanVerlofSchema()
        PMmisc.DoEvents()

        VulDagWaardenFeestdagen()
        VulDagWaardenPlanning()
        VulDagWaardenUren()
        VulDagWaardenInAanvraag()

        VulVerlofRecht()
        VulSaldogegevens()

        ' The loop includes both ends. Because pub_iJaar2 is always greater than pub_iJaar1 after
        ' the calendar is built, at least two years are computed.
        For iJaar As Integer = pub_iJaar1 To pub_iJaar2
            BerekenVirtueelSaldo(iJaar)
        Next iJaar

    End Sub

    ''' <summary>
    ''' Resets only cells that are both checked and enabled, which are days marked by an earlier
    ''' fill. Each one gets a black foreground, the PMCheckBoxAgendaStyle resource and its Tag as
    ''' tooltip. FindResource throws if that style key cannot be found.
    ''' </summary>
    Private Sub CleanVerlofSchema()
        ' reset alle checkboxes default
        For Each oItem In grdMaanden.Children
            If TypeOf oItem Is Grid Then
                Dim oGrid As Grid = oItem
                For Each oWap In oGrid.Children
                    If TypeOf oWap Is WrapPanel Then
                        Dim oWrapPanel As WrapPanel = oWap
                        For Each oCheck As CheckBox In oWrapPanel.Children
                            If oCheck.IsChecked And oCheck.IsEnabled = True Then
                                oCheck.Foreground = New SolidColorBrush(Colors.Black)
                                oCheck.Style = FindResource("PMCheckBoxAgendaStyle")
                                oCheck.ToolTip = oCheck.Tag
                                oCheck.IsChecked = False
                            End If
                        Next oCheck
                    End If
                Next oWap
            End If
        Next oItem

        ' The summary labels show a searching text until the later fill steps in VulVerlofSchema
        ' replace them.
        txtOmschrijving.Text = ""
        lblRechtHuidigJaar1.Text = "Zoeken naar gegevens..."
        lblOpgenomenHuidigJaar1.Text = "Zoeken naar gegevens..."
        lblSaldoHuidigJaar1.Text = "Zoeken naar gegevens..."
        lbGeplandHuidigJaar1.Text = "Zoeken naar gegevens..."
        lblVirtueelSaldoHuidigJaar1.Text = "Zoeken naar gegevens..."
        lblUrenInAanvraagJaar1.Text = "Zoeken naar gegevens..."
        lblSaldoVirtueelJaar1.Text = "Zoeken naar gegevens..."

    End Sub

    ''' <summary>
    ''' Marks public holidays on the day checkboxes by dimming them and adding the holiday name to
    ''' their tooltip. The query keeps rows whose ID is between the first displayed year minus one
    ''' and plus one. Example: first year Y loads IDs Y-1 to Y+1, which covers both displayed years.
    ''' If the query throws, the pass exits and the calendar shows no holidays.
    ''' </summary>
    Private Sub VulDagWaardenFeestdagen()
        Dim sQuery As String = ""
        PMFuncties.sGetQueryDatumString(pub_dBeginDatum)
        sQuery = " SELECT * FROM DatumTabelFeestdagen WHERE ID BETWEEN " &
            pub_dBeginDatum.Year - 1 & " AND " & pub_dBeginDatum.Year + 1 & ""

        ' _dataTable is replaced on each call, so only this pass's holiday rows are in it when
        ' Select runs below.
        _dataTable = New DataTable

        Try
            _database.GetData(sQuery, _dataTable)
        Catch ex As Exception
            Exit Sub ' geen feestdagen vastgelegd -> verder niks mee doen
        End Try

        ' nu vullen in myGrid.Children.Tags = dag-waardeninvullen tooltip
        Dim oGrid As Grid = Nothing
        For Each oItem In grdMaanden.Children
            If TypeOf oItem Is Grid Then ' OK maand-grid
                oGrid = oItem
                For Each oWap In oGrid.Children
                    If TypeOf oWap Is WrapPanel Then ' OK maand-grid wrap
                        Dim oWrapPanel As WrapPanel = oWap
                        For Each oCheck As CheckBox In oWrapPanel.Children
                            ' Skips cells with a Nothing or empty Tag. These are the padding cells
                            ' left by InitieerKalenderPerMaand.
                            If oCheck.Tag Is Nothing Then
                            ElseIf oCheck.Tag.ToString = "" Then
                            Else
                                Dim datum As Date = clsFuncties.DatumUitDagTag(oCheck.Tag)

                                ' While the database object reports errors, no cell gets holiday
                                ' marks.
                                If _database.ErrorCount > 0 Then
                                Else
                                    Dim rows() As DataRow
                                    ' The filter compares each holiday column with the date turned
                                    ' into text by VB string conversion. Each matched row is then
                                    ' checked column by column with CDate. A day that matches
                                    ' several columns gets one name line per match, each new line
                                    ' prepended above the earlier ones.
                                    rows = _dataTable.Select("Nieuwjaarsdag='" & datum & "' OR [1ePaasdag]='" & datum & "' OR [2ePaasdag]='" & datum & "' OR Koninginnedag='" & datum & "' OR " &
                                                            "Bevrijdingsdag='" & datum & "' OR Hemelvaartsdag='" & datum & "' OR [1ePinksterdag]='" & datum & "' OR [2ePinksterdag]='" & datum & "' OR" &
                                                            " [1eKerstdag]='" & datum & "' OR [2eKerstdag]='" & datum & "'")

                                    For Each oDataRow As DataRow In rows
                                        oCheck.Opacity = 0.5

                                        Dim sFeestdag As String
                                        If CDate(oDataRow("Nieuwjaarsdag")) = datum Then
                                            sFeestdag = "Nieuwjaarsdag"
                                            ' Prepending keeps the existing tooltip below the
                                            ' name. Example: a weekend holiday reads the holiday
                                            ' name, then "Weekend", then the date.
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("1ePaasdag")) = datum Then
                                            sFeestdag = "1e Paasdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("2ePaasdag")) = datum Then
                                            sFeestdag = "2e Paasdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("Koninginnedag")) = datum Then
                                            ' The column Koninginnedag is shown to the user as
                                            ' Koningsdag.
                                            sFeestdag = "Koningsdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("Bevrijdingsdag")) = datum Then
                                            sFeestdag = "Bevrijdingsdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("Hemelvaartsdag")) = datum Then
                                            sFeestdag = "Hemelvaartsdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("1ePinksterdag")) = datum Then
                                            sFeestdag = "1e Pinksterdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("2ePinksterdag")) = datum Then
                                            sFeestdag = "2e Pinksterdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("1eKerstdag")) = datum Then
                                            sFeestdag = "1e Kerstdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If

                                        If CDate(oDataRow("2eKerstdag")) = datum Then
                                            sFeestdag = "2e Kerstdag"
                                            oCheck.ToolTip = sFeestdag + Environment.NewLine + oCheck.ToolTip.ToString
                                        End If
                                    Next
                                End If
                            End If
                        Next oCheck
                    End If
                Next oWap
            End If
        Next oItem
    End Sub

End Class
