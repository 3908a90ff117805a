' Drives a WPF window for planning sick hours, or withdrawing them, on a twelve-month grid of day
' checkboxes. The grid starts in the month ten days before today. The constructor lays out the
' month calendars and prepares two empty in-memory tables, one per calendar year the grid spans,
' for the two list views. It also loads the work codes from the Systeem row with ID 1. Once
' content is rendered, the withdrawal flag picks titles and tooltips, and then contract info and
' the existing schedule are loaded; checkbox clicks restyle a day and pass it to
' VirtualPMdt_ZV_RegelErbij or VirtualPMdt_RegelEraf, while hour buttons and lost focus work on
' the selected row and recompute the balance.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX
Imports BRANODEX.File.PMMicrosoftDocumentMaker
Imports ObviTra.PMConstantes
Imports System.Globalization
Imports ObviTra.PMFunctions
Imports ObviTra.ACEnumerations
Imports System.Windows.Controls.Primitives

Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window

    Dim PMmisc As New Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Dim PMOnderhoud As New clsOnderhoud
    Dim PMverlof As New clsVerlofKaartExcel
    ''' <summary>
    ''' Per-year tables of planned days, for the first and the second calendar year the grid covers;
    ''' the constructor gives both the same schema and leaves them without rows.
    ''' </summary>
    Dim virtualPMdtJaar1 As New DataTable
    Dim virtualPMdtJaar2 As New DataTable
    Dim virtualID As Integer = 0
    ''' <summary>
    ''' Public switch for withdrawal mode; it is read only in ContentRendered and the checkbox
    ''' handler, so a caller can set it after New as long as that happens before the window renders.
    ''' </summary>
    Public pub_bIsPlanningVerwijderenJN As Boolean = False
    Public pub_sWerkcodeTeVerwijderen As String = ""
    ''' <summary>
    ''' Overwritten with App.PersoonID in the constructor, so only a value assigned after New
    ''' reaches the name lookup in ContentRendered.
    ''' </summary>
    Public pub_iPersoonID As Integer = 0
    Public pub_iVerlofVerantwoordelijke As Integer = 0
    ''' <summary>
    ''' Year and month cursor: VulMaandKalendersDefault advances these one month per panel and then
    ''' resets them to the begin date.
    ''' </summary>
    Dim pub_iJaar As Integer = 0
    Dim pub_iMaand As Integer = 0
    ''' <summary>
    ''' First and last calendar year shown in the grid; they are equal only when the grid starts in
    ''' January.
    ''' </summary>
    Dim pub_iJaar1 As Integer = 0
    Dim pub_iJaar2 As Integer = 0
    Dim pub_iRechtJaar1 As Double = 0
    Dim pub_iRechtJaar2 As Double = 0
    Dim pub_iAanvraagUrenJaar1 As Double = 0
    Dim pub_iAanvraagUrenJaar2 As Double = 0
    ''' <summary>
    ''' Work codes read from the Systeem row with ID=1 at the end of the constructor.
    ''' </summary>
    Dim pub_sWerkcodeVV As String = ""
    Dim pub_sWerkcodeTvT As String = ""
    Dim pub_sWerkcodeBV As String = ""
    Dim pub_sWerkcodeSV As String = ""
    Dim pub_sWerkcodeZV As String = ""
    ''' <summary>
    ''' Start of the grid, ten days before the window is created; when that falls on the first ten
    ''' days of a month, the grid begins in the previous month.
    ''' </summary>
    Dim pub_dBeginDatum As Date = Date.Now.AddDays(-10)

    Public Sub New()
        Dim colDatumJaar1 As DataColumn
        Dim newRow As DataRow
        Dim colDatumJaar2 As DataColumn

        InitializeComponent()

        ' The database wrappers must exist before the work-code lookups at the end of the
        ' constructor, which go through _mainDb.
        _mainDb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        _readerDb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        AddClickEventToAllCheckBoxes()

        ' The month cursor has to be seeded from the begin date before VulMaandKalendersDefault
        ' runs, because that method advances it from there.
        pub_iJaar = pub_dBeginDatum.Year
        pub_iMaand = pub_dBeginDatum.Month
        VulMaandKalendersDefault()

        ' Columns added by name only are String columns; Datum is typed DateTime, so the short
        ' date text assigned below is converted when it is stored.
        virtualPMdtJaar1.Columns.Add("VirtualID")
        virtualPMdtJaar1.Columns.Add("PersoonID")
        virtualPMdtJaar1.Columns.Add("ContracturenDag")
        virtualPMdtJaar1.Columns.Add("UrenZiekGepland")
        virtualPMdtJaar1.Columns.Add("Dag")
        virtualPMdtJaar1.Columns.Add("Week")
        colDatumJaar1 = New DataColumn("Datum")
        colDatumJaar1.DataType = System.Type.GetType("System.DateTime")
        virtualPMdtJaar1.Columns.Add(colDatumJaar1)
        ' A throwaway row is added, accepted, deleted and accepted again, which leaves the schema
        ' in place with zero rows before the table becomes the list view's DataContext.
        newRow = virtualPMdtJaar1.NewRow
        newRow("VirtualID") = 0
        newRow("PersoonID") = App.PersoonID
        newRow("Dag") = ""
        newRow("Week") = 0
        newRow("Datum") = Date.Now.ToShortDateString
        newRow("ContracturenDag") = 0
        newRow("UrenZiekGepland") = 0
        virtualPMdtJaar1.Rows.Add(newRow)
        virtualPMdtJaar1.AcceptChanges()
        For Each row As DataRow In virtualPMdtJaar1.Rows
            row.Delete()
        Next
        virtualPMdtJaar1.AcceptChanges()
        lvwVerlofAanvraagJaar1.DataContext = virtualPMdtJaar1

        ' Same schema and same empty-table setup for the second year.
        virtualPMdtJaar2.Columns.Add("VirtualID")
        virtualPMdtJaar2.Columns.Add("PersoonID")
        virtualPMdtJaar2.Columns.Add("ContracturenDag")
        virtualPMdtJaar2.Columns.Add("UrenZiekGepland")
        virtualPMdtJaar2.Columns.Add("Dag")
        virtualPMdtJaar2.Columns.Add("Week")
        colDatumJaar2 = New DataColumn("Datum")
        colDatumJaar2.DataType = System.Type.GetType("System.DateTime")
        virtualPMdtJaar2.Columns.Add(colDatumJaar2)
        newRow = virtualPMdtJaar2.NewRow
        newRow("VirtualID") = 0
        newRow("PersoonID") = App.PersoonID
        newRow("Dag") = ""
        newRow("Week") = 0
        newRow("Datum") = Date.Now.ToShortDateString
        newRow("ContracturenDag") = 0
        newRow("UrenZiekGepland") = 0
        virtualPMdtJaar2.Rows.Add(newRow)
        virtualPMdtJaar2.AcceptChanges()
        For Each row As DataRow In virtualPMdtJaar2.Rows
            row.Delete()
        Next
        virtualPMdtJaar2.AcceptChanges()
        lvwVerlofAanvraagJaar2.DataContext = virtualPMdtJaar2

        ' Takes the person from App; this replaces anything the caller assigned to pub_iPersoonID
        ' before New.
        pub_iPersoonID = App.PersoonID
        ' Each code is the single Systeem row with ID=1 read through _mainDb, turned into text
        ' with ToString.
        pub_sWerkcodeVV = _mainDb.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = _mainDb.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = _mainDb.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = _mainDb.GetValue("StudieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeZV = _mainDb.GetValue("ZiekteCode", "Systeem", "ID=1").ToString
    End Sub

    ''' <summary>
    ''' Runs after the content is rendered, so flags and IDs set by the caller after construction
    ''' are already in place here.
    ''' </summary>
    Private Sub frmVerlofAanvragen_ContentRendered(sender As Object, e As EventArgs)
        ' In withdrawal mode the window, the header and the confirm button are retitled, and the
        ' info label takes the place of the explanatory text.
        If pub_bIsPlanningVerwijderenJN = True Then
            Me.Title = "Ziekmelding(en) intrekken"
            dHeader.Title = "Ziekmelding(en) intrekken"
            cmdAanvragen.Content = "Intrekken bevestigen"
            lblInfo.Visibility = System.Windows.Visibility.Visible
            lblInfotekst.Visibility = System.Windows.Visibility.Hidden
        End If

        If pub_bIsPlanningVerwijderenJN = False Then
            ' The tooltip explains the colour meaning for the current mode; withdrawal mode only
            ' mentions existing sick hours in green.
            scrollKalender.ToolTip = PMFuncties.SplitToolTip("Reeds geplande verlof- of andere uren in groen (zichtbaar vanaf vandaag), door u te plannen uren in rood, onbeoordeelde uren in aanvraag in geel: klik op een datum")
        Else
            scrollKalender.ToolTip = PMFuncties.SplitToolTip("Reeds geplande ziekte-uren in groen (zichtbaar vanaf vandaag): klik op een datum om in te trekken.")
        End If

        ' The PersoneelsID of the person is what appears in txtNaam.
        txtNaam.Text = _mainDb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID & "").ToString
        ' Contract info for today is loaded before the schedule, and the wait cursor is only
        ' cleared after both have finished.
        VulContractInfo(Date.Today, "")
        VulVerlofSchema()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Handles a click on a day checkbox. WPF has already toggled IsChecked when Click fires, so
    ''' every IsChecked test below sees the new state, and False means the box was just unchecked.
    ''' </summary>
    Private Sub chkMaJan1_Click(sender As Object, e As RoutedEventArgs)
        Dim currentCheckBox As CheckBox
        currentCheckBox = TryCast(e.OriginalSource, CheckBox)

        ' Days in the yellow style cannot be changed: their toggle is reversed at once.
        Dim myStyle As Style = FindResource("PMCheckBoxAgendaStyleYellow")
        If currentCheckBox.Style Is myStyle Then
            If currentCheckBox.IsChecked = False Then
                currentCheckBox.IsChecked = True
            ElseIf currentCheckBox.IsChecked = True Then
                currentCheckBox.IsChecked = False
            End If
        Else
            ' Tooltip text containing Geboekt marks the day as booked; that later decides between
            ' green and the alternate colour when a day is restored.
            Dim dayIsNotPublicHoliday As Boolean = False
            If currentCheckBox.ToolTip.ToString.Contains("Geboekt") Then
                dayIsNotPublicHoliday = True
            End If
            myStyle = FindResource("PMCheckBoxAgendaStyleGreen")
            ' Because = is evaluated left to right, ToolTip = Tag = False means the tooltip
            ' differs from the Tag. A green day whose tooltip holds more than its Tag, just
            ' unchecked, becomes a day being planned: normal style, checked again and passed to
            ' VirtualPMdt_ZV_RegelErbij.
            If (currentCheckBox.ToolTip.ToString = currentCheckBox.Tag.ToString = False AndAlso currentCheckBox.IsChecked = False) AndAlso currentCheckBox.Style Is myStyle Then
                myStyle = FindResource("PMCheckBoxAgendaStyle")
                currentCheckBox.Style = myStyle
                currentCheckBox.IsChecked = True
                VirtualPMdt_ZV_RegelErbij(currentCheckBox)
            Else
                myStyle = FindResource("PMCheckBoxAgendaStyle_AlternateColor")
                ' The same change for a day shown in the alternate colour.
                If (currentCheckBox.ToolTip.ToString = currentCheckBox.Tag.ToString = False AndAlso currentCheckBox.IsChecked = False) AndAlso currentCheckBox.Style Is myStyle Then
                    myStyle = FindResource("PMCheckBoxAgendaStyle")
                    currentCheckBox.Style = myStyle
                    currentCheckBox.IsChecked = True
                    VirtualPMdt_ZV_RegelErbij(currentCheckBox)
                Else
                    ' Weekend and holiday names are stripped, so that those words alone do not
                    ' make the tooltip differ from the Tag. For example, a tooltip of Koningsdag
                    ' followed by the Tag text reduces to the Tag text and falls through to the
                    ' plain toggle at the end.
                    Dim currentCheckBoxToolTip As String = currentCheckBox.ToolTip.ToString.Replace("Weekend", "").TrimStart

                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("Nieuwjaarsdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("1e Paasdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("2e Paasdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("Koningsdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("Bevrijdingsdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("Hemelvaartsdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("1e Pinksterdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("2e Pinksterdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("1e Kerstdag", "").TrimStart
                    currentCheckBoxToolTip = currentCheckBoxToolTip.Replace("2e Kerstdag", "").TrimStart
                    ' A day whose tooltip has other content, just unchecked, goes back to green
                    ' and checked, and is passed to VirtualPMdt_RegelEraf.
                    If (currentCheckBoxToolTip = currentCheckBox.Tag.ToString.TrimStart = False AndAlso currentCheckBox.IsChecked = False) AndAlso dayIsNotPublicHoliday = False Then
                        myStyle = FindResource("PMCheckBoxAgendaStyleGreen")
                        currentCheckBox.Style = myStyle
                        currentCheckBox.IsChecked = True
                        VirtualPMdt_RegelEraf(currentCheckBox)
                    ElseIf (currentCheckBoxToolTip = currentCheckBox.Tag.ToString.TrimStart = False AndAlso currentCheckBox.IsChecked = False) AndAlso dayIsNotPublicHoliday Then
                        myStyle = FindResource("PMCheckBoxAgendaStyle_AlternateColor")
                        currentCheckBox.Style = myStyle

                        currentCheckBox.IsChecked = True
                        VirtualPMdt_RegelEraf(currentCheckBox)
                    ElseIf pub_bIsPlanningVerwijderenJN = True Then
                        If currentCheckBox.IsChecked = True Then
                            currentCheckBox.IsChecked = False
                        End If
                    Else
                        ' Otherwise a plain day toggles: checked shows white text and goes to
                        ' VirtualPMdt_ZV_RegelErbij, and unchecked returns to black and goes to
                        ' VirtualPMdt_RegelEraf.
                        myStyle = FindResource("PMCheckBoxAgendaStyle")
                        currentCheckBox.Style = myStyle
                        If currentCheckBox.IsChecked = True Then
                            Dim myForeground As New SolidColorBrush(Colors.White)
                            currentCheckBox.Foreground = myForeground
                            VirtualPMdt_ZV_RegelErbij(currentCheckBox)
                        Else
                            Dim myForeground As New SolidColorBrush(Colors.Black)
                            currentCheckBox.Foreground = myForeground
                            VirtualPMdt_RegelEraf(currentCheckBox)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecteert in de Listview de rij waarin het aangeklikte element staat
    ''' </summary>
    ''' <param name="sender">aangeklikt element</param>
    ''' <param name="e">click op element</param>
    Private Sub txtColAanvragenJaar1_GotFocus(sender As Object, e As RoutedEventArgs)
        ' Walks up the visual tree from sender to the enclosing ListViewItem, then on to its
        ' ListView. If either is not found, the cast or dereference throws, the exception is
        ' discarded and the selection stays as it was.
        Try
            Dim depObjectDate As DependencyObject = CType(sender, DependencyObject)

            Do While depObjectDate IsNot Nothing AndAlso TypeOf depObjectDate IsNot ListViewItem
                depObjectDate = VisualTreeHelper.GetParent(depObjectDate)
            Loop
            Dim parentContainerDate As ListViewItem = CType(depObjectDate, ListViewItem)
            ' The second walk continues from the ListViewItem, so the ListView found is the one
            ' that holds that item.
            Do While depObjectDate IsNot Nothing AndAlso TypeOf depObjectDate IsNot ListView
                depObjectDate = VisualTreeHelper.GetParent(depObjectDate)
            Loop
            Dim parentListviewDate As ListView = CType(depObjectDate, ListView)
            parentListviewDate.SelectedItem = parentContainerDate.Content
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtColAanvragenJaar1_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Leaving an hours field recomputes the balance for the year of that list.
        BerekenVirtueelSaldo(pub_iJaar1)

    End Sub

    Private Sub txtColAanvragenJaar2_LostFocus(sender As Object, e As RoutedEventArgs)
        BerekenVirtueelSaldo(pub_iJaar2)

    End Sub

    Private Sub cmdUrenUpJaar1_Click(sender As Object, e As RoutedEventArgs)
        ' The button's own row is selected first, because the VirtualID is read from the list
        ' view's selection; without this the hours of another, previously selected row would
        ' change.
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim iVirtualID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar1), "VirtualID")
        TimeUP(virtualPMdtJaar1, iVirtualID, pub_iJaar1)
    End Sub

    Private Sub cmdUrenDownJaar1_Click(sender As Object, e As RoutedEventArgs)
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim iVirtualID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar1), "VirtualID")
        TimeDOWN(virtualPMdtJaar1, iVirtualID, pub_iJaar1)
    End Sub

    Private Sub cmdUrenUpJaar2_Click(sender As Object, e As RoutedEventArgs)
        ' The year-one helper is reused here: it starts the walk from the button, so the row it
        ' selects is in the second-year list.
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim iVirtualID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar2), "VirtualID")
        TimeUP(virtualPMdtJaar2, iVirtualID, pub_iJaar2)
    End Sub

    Private Sub cmdUrenDownJaar2_Click(sender As Object, e As RoutedEventArgs)
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim iVirtualID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar2), "VirtualID")
        TimeDOWN(virtualPMdtJaar2, iVirtualID, pub_iJaar2)
    End Sub

    Private Sub cmdAanvragen_Click(sender As Object, e As RoutedEventArgs)
        PlanningBevestigen()
    End Sub

    Private Sub VulMaandKalendersDefault()
        'Vult de 12 maandkalenders vanaf de maand van de begindatum

        Try
            Dim maandnaam As String = ""
            Dim maand As String = ""
            Dim startdatum As String = ""

            pub_dBeginDatum.AddMonths(12)

            ' Each pass from the second one on advances the cursor by a month, wrapping December
            ' to January of the next year, then labels one panel and builds its calendar. Example:
            ' starting in month 3 of year Y covers month 3 of Y through month 2 of Y+1, so
            ' pub_iJaar1 is Y and pub_iJaar2 is Y+1.
            For c As Integer = 1 To 12 Step 1
                Dim dag As DayOfWeek
                If c = 1 Then
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    lbl01.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "01"
                    ' The first panel's year becomes the first tab's year.
                    pub_iJaar1 = pub_iJaar
                ElseIf c = 2 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Section2Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "02"
                ElseIf c = 3 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Group03Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "03"
                ElseIf c = 4 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Group04Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "04"
                ElseIf c = 5 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Group05Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "05"
                ElseIf c = 6 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Section06Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "06"
                ElseIf c = 7 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Section07Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "07"
                ElseIf c = 8 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Group08Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "08"
                ElseIf c = 9 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    Group09Label.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "09"
                ElseIf c = 10 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    HeaderLabel.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "10"
                ElseIf c = 11 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    lbl11.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "11"
                ElseIf c = 12 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    startdatum = "1-" & pub_iMaand & "-" & pub_iJaar
                    maandnaam = GetMonthName(pub_iMaand)
                    lbl12.Content = maandnaam & " " & pub_iJaar.ToString
                    maand = "12"
                    ' The last panel's year becomes the second tab's year; it equals the first
                    ' only for a January start, and then the second tab is hidden.
                    pub_iJaar2 = pub_iJaar

                    If pub_iJaar2 = pub_iJaar1 Then
                        tabJaar2.Visibility = System.Windows.Visibility.Hidden
                    Else : tabJaar2.Visibility = System.Windows.Visibility.Visible
                    End If
                End If
                Dim myDag As String = ""
                ' The weekday of the first of the month comes from the current culture's calendar.
                ' DayOfWeek.ToString gives the English enum name, such as Monday, whatever the
                ' culture is.
                dag = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(New Date(pub_iJaar, pub_iMaand, 1))
                myDag = dag.ToString

                InitieerKalenderPerMaand(True, maand, myDag, New Date(pub_iJaar, pub_iMaand, 1), pub_iMaand, pub_iJaar)
            Next c
        Catch ex As Exception
        End Try
        ' Runs even when the Try ended early, in which case the panels after the failing month
        ' stay unfilled. The cursor is reset to the begin date so that later code sees the first
        ' month, not the last.
        tabJaar1.Header = pub_iJaar1.ToString
        tabJaar2.Header = pub_iJaar2.ToString
        pub_iJaar = pub_dBeginDatum.Year
        pub_iMaand = pub_dBeginDatum.Month
    End Sub

    ''' <summary>
    ''' Returns the Dutch month name for 1 to 11; every other value, including 0 or 13, gives
    ''' December.
    ''' </summary>
    Private Function GetMonthName(x As Integer) As String
        Dim maandnaam As String
        Select Case x
            Case 1
                maandnaam = "Januari"
            Case 2
                maandnaam = "Februari"
            Case 3
                maandnaam = "Maart"
            Case 4
                maandnaam = "April"
            Case 5
                maandnaam = "Mei"
            Case 6
                maandnaam = "Juni"
            Case 7
                maandnaam = "Juli"
            Case 8
                maandnaam = "Augustus"
            Case 9
                maandnaam = "September"
            Case 10
                maandnaam = "Oktober"
            Case 11
                maandnaam = "November"
            Case Else
                maandnaam = "December"
        End Select
        Return maandnaam
    End Function

End Class
