' Shows a WPF window in which the logged-in person reviews the open leave requests assigned to
' them, against a twelve-month calendar of day checkboxes and the requester's contract hours. The
' constructor opens the database, hooks one click handler onto every day checkbox, reads the
' responsible person and four system work codes, and lays out the calendars for the current year.
' After the first render the list of unhandled requests is loaded, and the window closes when that
' list is empty. Each selection in the list clears the calendar, shows contract hours, rebuilds
' the calendars when the request falls in another year, and then fills day and balance data in a
' fixed order. Clicking a day only refreshes the contract hours for that date.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class ChecklistWindow
    Inherits Window

    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties

    Private PMOnderhoud As New clsOnderhoud
    Private PMfoto As New clsFotoos
    Private PMverlof As New clsVerlofKaartExcel

    ''' <summary>
    ''' PersoonID of the logged-in user; requests are listed only where their VerlofVerantw column
    ''' equals this value.
    ''' </summary>
    Private pub_iVerlofVerantwoordelijke As Integer = 0

    ''' <summary>
    ''' Het jaar waarvoor een verlofaanvraag wordt gemaakt
    ''' </summary>
    Private pub_iJaar As Integer = 0

    Private pub_iRechtJaar As Double = 0

    Private pub_iAanvraagUrenJaar As Double = 0

#Region "pub_Saldo"
    Private pub_iVirtueelSaldoJaar As Double = 0
#End Region
    ''' <summary>
    ''' Work codes for the four leave kinds, read once in the constructor from the single Systeem
    ''' row with ID=1.
    ''' </summary>
    Private pub_sWerkcodeVV As String = ""
    Private pub_sWerkcodeTvT As String = ""
    Private pub_sWerkcodeBV As String = ""
    Private pub_sWerkcodeSV As String = ""

    Public Sub New()
        InitializeComponent()

        ' Both database objects are built from the same ODBC connection string; every query in
        ' this window goes through _dataBase.
        _dataBase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Must run after InitializeComponent, because it walks the checkboxes that the XAML
        ' created.
        Call AddClickEventToAllCheckBoxes()

        scrollKalender.ToolTip = PMFuncties.SplitToolTip("Reeds geplande verlof- of andere uren in groen (zichtbaar vanaf vandaag), reeds geboekte uren in blauw (zichtbaar tot vandaag), aan te vragen verlofuren in rood")

        pub_iVerlofVerantwoordelijke = App.PersoonID
        ' The name box shows the PersoneelsID of the responsible person, not the numeric
        ' PersoonID.
        txtVerlofVerantwoordelijke.Text = _dataBase.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & pub_iVerlofVerantwoordelijke & "").ToString

        pub_sWerkcodeVV = _dataBase.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = _dataBase.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = _dataBase.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = _dataBase.GetValue("StudieCode", "Systeem", "ID=1").ToString

        ' The calendars start on the current year. The selection handler rebuilds them only when
        ' the selected request's Jaar differs from this value.
        pub_iJaar = Now.Year
        Call VulMaandKalenders()
    End Sub


#Region "Subs&Functions"

    ''' <summary>
    ''' The request list is loaded here rather than in the constructor. An empty list therefore
    ''' closes a window that has already been shown.
    ''' </summary>
    Private Sub frmVerlofBeoordelen_ContentRendered(sender As Object, e As EventArgs)
        Call VulLijstOpenstaandeAanvragen()
    End Sub

    ''' <summary>
    ''' Walks grdMaanden, then each child Grid, then each WrapPanel in it. Every child of such a
    ''' WrapPanel is cast to CheckBox, so any other control placed there throws. Every day checkbox
    ''' of every month gets the same click handler.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()
        For Each oControl In grdMaanden.Children
            If TypeOf oControl Is Grid Then
                Dim subGrid As Grid = CType(oControl, Grid)

                For Each o2Control In subGrid.Children
                    If TypeOf o2Control Is WrapPanel Then
                        Dim subPanel As WrapPanel = CType(o2Control, WrapPanel)

                        For Each chkValue As CheckBox In subPanel.Children
                            AddHandler chkValue.Click, AddressOf chkMa011_Click
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the contract-hours grid for the person on the selected request, using the contracts
    ''' valid on dDate. It then highlights the text box for dDate's weekday in the week type (even
    ''' or odd) that matches dDate's week number.
    ''' </summary>
    Private Sub VulContractInfo(dDate As Date, Optional sDatum As String = "")
        ' Requires a selected row in lvwVerlofAanvragen, because PersoonID is read from it.
        Dim iPersoonID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "PersoonID"), Integer)
        txtNaam.Text = _dataBase.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID=" & iPersoonID & "").ToString

        ' Callers that already have the query date string pass it in. Otherwise it is built from
        ' dDate, so the two must describe the same day.
        If sDatum = "" Then sDatum = PMFuncties.sGetQueryDatumString(dDate)
        ' Sums each weekday column over all contract rows of the person that cover sDatum, either
        ' inside BeginDatum..EindDatum or open-ended with EindDatum null. Weekgemiddelde averages
        ' the even and odd week totals; for example, even 38 and odd 30 give (38+30)/2 = 34.
        Dim sSQL As String = " " _
        & "SELECT" _
        & " SUM(MaEven) As MaEven," _
        & " SUM(DiEven) As DiEven," _
        & " SUM(WoEven) As WoEven," _
        & " SUM(DoEven) As DoEven," _
        & " SUM(VrEven) As VrEven," _
        & " SUM(ZaEven) As ZaEven," _
        & " SUM(ZoEven) As ZoEven," _
        & " SUM(MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven," _
        & " SUM(MaOneven) As MaOneven," _
        & " SUM(DiOneven) As DiOneven," _
        & " SUM(WoOneven) As WoOneven," _
        & " SUM(DoOneven) As DoOneven," _
        & " SUM(VrOneven) As VrOneven," _
        & " SUM(ZaOneven) As ZaOneven," _
        & " SUM(ZoOneven) As ZoOneven," _
        & " SUM(MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven) AS TotaalOneven," _
        & " SUM((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven))/2 AS Weekgemiddelde" _
        & " FROM tblPersoneelEigenFuncties" _
        & " WHERE persoonID=" & iPersoonID & " AND (('" & sDatum & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sDatum & "' AND EindDatum Is Null))"

        Dim dtVerlofGegevens As New DataTable
        _dataBase.GetData(sSQL, dtVerlofGegevens)

        ' The grid's text boxes take their values by binding to this DataTable; no values are
        ' copied by hand here.
        grdContractUren.DataContext = dtVerlofGegevens
        ' DayOfWeek.ToString yields the English enum name whatever the culture, which is why the
        ' comparisons below use English day names.
        Dim sDagUitgewerkt As String = dDate.DayOfWeek.ToString
        Dim iWeekNummer As Integer = PMFuncties.GetWeekNumber(_dataBase, dDate)
        Dim sEvenOfOneven As String = ""
        Dim sTxtboxNaam As String = ""

        ' Odd week numbers select the "Oneven" columns and even ones the "Even" columns. For
        ' example, a Tuesday in week 15 gives the box name "txtDiOneven".
        If iWeekNummer Mod 2 <> 0 Then
            sEvenOfOneven = "Oneven"
        Else
            sEvenOfOneven = "Even"
        End If

        If sDagUitgewerkt = "Monday" Then
            sTxtboxNaam = "txtMa" & sEvenOfOneven
        ElseIf sDagUitgewerkt = "Tuesday" Then
            sTxtboxNaam = "txtDi" & sEvenOfOneven
        ElseIf sDagUitgewerkt = "Wednesday" Then
            sTxtboxNaam = "txtWo" & sEvenOfOneven
        ElseIf sDagUitgewerkt = "Thursday" Then
            sTxtboxNaam = "txtDo" & sEvenOfOneven
        ElseIf sDagUitgewerkt = "Friday" Then
            sTxtboxNaam = "txtVr" & sEvenOfOneven
        ElseIf sDagUitgewerkt = "Saturday" Then
            sTxtboxNaam = "txtZa" & sEvenOfOneven
        ElseIf sDagUitgewerkt = "Sunday" Then
            sTxtboxNaam = "txtZo" & sEvenOfOneven
        End If

        Dim bc As New BrushConverter()

        ' Exactly one text box, the one whose name matches, gets the bold, larger, grey look. All
        ' others are reset to normal, which clears any highlight from an earlier call.
        For Each o In grdContractUren.Children
            If TypeOf o Is TextBox Then
                Dim txtBox As TextBox = CType(o, TextBox)
                If txtBox.Name = sTxtboxNaam Then
                    txtBox.FontWeight = FontWeights.UltraBold
                    txtBox.FontSize = 12
                    txtBox.Background = TryCast(bc.ConvertFrom("#FFEFEFEF"), Brush)
                Else
                    txtBox.FontWeight = FontWeights.Normal
                    txtBox.FontSize = 11
                    txtBox.Background = TryCast(bc.ConvertFrom("White"), Brush)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Bij het klikken op de checkbox de vorige waarde omzetten naar de omgekeerde
    ''' </summary>
    Private Sub chkMa011_Click(sender As Object, e As RoutedEventArgs)
        ' Reads the date back from the day checkbox's Tag. Only enabled day boxes can raise Click;
        ' the disabled filler boxes have an empty Tag.
        Dim chkBox As CheckBox
        chkBox = TryCast(e.OriginalSource, CheckBox)

        Dim QueryDatum As Date = clsFuncties.DatumUitDagTag(chkBox.Tag)
        Dim sQueryDatum As String = PMFuncties.sGetQueryDatumString(QueryDatum)
        ' Shows the contract hours valid on the clicked date.
        Call VulContractInfo(QueryDatum, sQueryDatum)

        ' WPF's CheckBox has already toggled IsChecked before raising Click, so this flip restores
        ' the state it had before the click. Clicking a day therefore never changes its checked
        ' state. A null (indeterminate) state matches neither branch and is left as is.
        If chkBox.IsChecked = False Then
            chkBox.IsChecked = True
        ElseIf chkBox.IsChecked = True Then
            chkBox.IsChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every request for this responsible person that has Afgehandeld=0, oldest request date
    ''' first. The left join adds PersoneelsID, and Jaar is the year of IngangsDatum, which the
    ''' selection handler uses to pick the calendar year.
    ''' </summary>
    Private Sub VulLijstOpenstaandeAanvragen()
        Dim sSQL As String = " " _
     & "SELECT" _
     & " tblPersoneelEigen.PersoonID," _
     & " tblPersoneelEigen.PersoneelsID," _
     & " AanvraagID," _
     & " Werkcode," _
     & " AantalUren," _
     & " DatumAanvraag," _
     & " YEAR(tblPersoneelEigenVerlofAanvragen.IngangsDatum) AS Jaar" _
     & " FROM tblPersoneelEigenVerlofAanvragen" _
     & " LEFT JOIN tblPersoneelEigen ON (tblPersoneelEigen.PersoonID = tblPersoneelEigenVerlofAanvragen.PersoonID)" _
     & " WHERE VerlofVerantw=" & pub_iVerlofVerantwoordelijke _
     & " AND Afgehandeld=0" _
     & " ORDER BY DatumAanvraag ASC"

        _dataTable = New DataTable
        'Deze tabel dient ook als parent datasource
        _dataBase.GetData(sSQL, _dataTable)

        ' With no open requests, the cursor is reset and the window is closed.
        If _dataTable.Rows.Count = 0 Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            Close()
        End If
        lvwVerlofAanvragen.DataContext = _dataTable

    End Sub

    ''' <summary>
    ''' Re-runs the full selection refresh. The handler reads neither sender nor e, so passing
    ''' Nothing is allowed.
    ''' </summary>
    Private Sub optAlleUren_Click(sender As Object, e As RoutedEventArgs)
        Call lvwVerlofAanvragen_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole right-hand side for the selected request. Order matters: the old marks
    ''' and texts are cleared first, and the calendars are rebuilt for a new year before any day
    ''' values are written. Only after that do the day, entitlement, balance and date-list fills
    ''' run. The wait cursor is set at the start and reset at the end.
    ''' </summary>
    Private Sub lvwVerlofAanvragen_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        PMmisc.DoEvents()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Na de selectieverandering moeten eerst alle gegevens gewist worden.
        CleanVerlofSchema()

        PMmisc.DoEvents()

        'De contractgegevens vinden
        Call VulContractInfo(Date.Today)

        'Het jaar van de selectieverandering - beginnen met het controleren of het
        'jaar van de Kalendermaanden nog wel het correcte jaar is.
        Dim iJaarNieuw As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Jaar"), Integer)
        ' The calendars are rebuilt only when the year changes, because laying out twelve months
        ' is a full pass over every checkbox.
        If iJaarNieuw <> pub_iJaar Then
            pub_iJaar = iJaarNieuw

            Call VulMaandKalenders()
        End If


        ' The same selected row supplies the person for all of the fills below.
        Dim iPersoonID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "PersoonID"), Integer)

        Call VulDagWaardenFeestdagen()

        'Ophalen en uitzetten van Verlof,Compensatie,Andere alle aanvragen
        Call VulDagWaardenPlanning(iPersoonID)

        'Ophalen en uitzetten van Verlof,Compensatie,Andere uren die reeds verbruikt zijn
        Call VulDagWaardenUren(iPersoonID)

        Call VulDagWaardenInAanvraag()

        'Ophalen en uitzetten van rechtOpVerlof, KenmerkContract
        Call VulVerlofRecht(iPersoonID)

        Call VulSaldogegevens(iPersoonID)

        'Een lijst opvullen met de datum(s) waarop in de weergegeven maand verlof is opgenomen
        Call VulListViewAanvraagDatums()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Resets only checkboxes that are both checked and enabled. The filler boxes outside each
    ''' month are checked but disabled, so they keep their blank state. Each reset day box gets a
    ''' black foreground, the PMCheckBoxAgendaStyle style, its Tag as tooltip and an unchecked
    ''' state.
    ''' </summary>
    Private Sub CleanVerlofSchema()
        For Each oControl In grdMaanden.Children
            If TypeOf oControl Is Grid Then
                Dim subGrid As Grid = CType(oControl, Grid)

                For Each o2Control In subGrid.Children
                    If TypeOf o2Control Is WrapPanel Then
                        Dim subPanel As WrapPanel = CType(o2Control, WrapPanel)

                        For Each o3Control In subPanel.Children
                            Dim chkValue As CheckBox = CType(o3Control, CheckBox)

                            If (chkValue.IsChecked And chkValue.IsEnabled) Then
                                'De achtergrond
                                chkValue.Foreground = New SolidColorBrush(Colors.Black)

                                Dim chkStyle As Style = FindResource("PMCheckBoxAgendaStyle")
                                chkValue.Style = chkStyle

                                chkValue.ToolTip = chkValue.Tag
                                chkValue.IsChecked = False
                            End If
                        Next
                    End If
                Next
            End If
        Next

        'Teksten op het scherm terugzetten naar een beginwaarde
        txtOmschrijving.Text = ""
        ' These placeholder texts stay visible until the later fills in the selection handler
        ' replace them.
        txtVerlofType.Text = "Zoeken naar gegevens..."
        lvwVerlofAanvraag.DataContext = Nothing
        txtJaar.Text = "Zoeken naar gegevens..."
        lblRechtHuidigJaar.Text = "Zoeken naar gegevens..."
        lblOpgenomenHuidigJaar.Text = "Zoeken naar gegevens..."
        lblSaldoHuidigJaar.Text = "Zoeken naar gegevens..."
        lbGeplandHuidigJaar.Text = "Zoeken naar gegevens..."
        lblVirtueelSaldoHuidigJaar.Text = "Zoeken naar gegevens..."
        lblUrenInAanvraagJaar.Text = "Zoeken naar gegevens..."
        lblSaldoVirtueelJaar.Text = "Zoeken naar gegevens..."
    End Sub


    ''' <summary>
    ''' Lays out all twelve month calendars for pub_iJaar. Each month sets its header label, uses a
    ''' two-digit code "01".."12" to find that month's grid, panel and checkboxes, and passes the
    ''' weekday of the 1st to InitieerKalenderPerMaand.
    ''' </summary>
    Private Sub VulMaandKalenders()
        Try
            Dim sMaand As String = ""
            Dim iMonth As Integer = 0
            Dim sWelke As String = ""
            Dim sFirstDate As String = ""

            For i As Integer = 1 To 12
                If i = 1 Then
                    sFirstDate = "1-1-" & pub_iJaar
                    sMaand = "Januari"
                    iMonth = 1
                    Section1Label.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "01"
                ElseIf i = 2 Then
                    sFirstDate = "1-2-" & pub_iJaar
                    sMaand = "Februari"
                    iMonth = 2
                    Section2Label.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "02"
                ElseIf i = 3 Then
                    sFirstDate = "1-3-" & pub_iJaar
                    sMaand = "Maart"
                    iMonth = 3
                    lbl03.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "03"
                ElseIf i = 4 Then
                    sFirstDate = "1-4-" & pub_iJaar
                    sMaand = "April"
                    iMonth = 4
                    SectionLabel04.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "04"
                ElseIf i = 5 Then
                    sFirstDate = "1-5-" & pub_iJaar
                    sMaand = "Mei"
                    iMonth = 5
                    SectionLabel05.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "05"
                ElseIf i = 6 Then
                    sFirstDate = "1-6-" & pub_iJaar
                    sMaand = "Juni"
                    iMonth = 6
                    lbl06.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "06"
                ElseIf i = 7 Then
                    sFirstDate = "1-7-" & pub_iJaar
                    sMaand = "Juli"
                    iMonth = 7
                    lbl07.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "07"
                ElseIf i = 8 Then
                    sFirstDate = "1-8-" & pub_iJaar
                    sMaand = "Augustus"
                    iMonth = 8
                    lbl08.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "08"
                ElseIf i = 9 Then
                    sFirstDate = "1-9-" & pub_iJaar
                    sMaand = "September"
                    iMonth = 9
                    lbl09.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "09"
                ElseIf i = 10 Then
                    sFirstDate = "1-10-" & pub_iJaar
                    sMaand = "Oktober"
                    iMonth = 10
                    lbl10.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "10"
                ElseIf i = 11 Then
                    sFirstDate = "1-11-" & pub_iJaar
                    sMaand = "November"
                    iMonth = 11
                    SectionOneLabel.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "11"
                ElseIf i = 12 Then
                    sFirstDate = "1-12-" & pub_iJaar
                    sMaand = "December"
                    iMonth = 12
                    SectionTwoLabel.Content = sMaand & " " & pub_iJaar.ToString
                    sWelke = "12"
                End If

                'Per datum de dagnaam bepalen
                Dim sDayName As String = ""
                ' GetDayOfWeek returns a DayOfWeek value whose ToString is the English name, which
                ' is what InitieerKalenderPerMaand's Select Case expects.
                sDayName = CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(New Date(pub_iJaar, iMonth, 1)).ToString

                Call InitieerKalenderPerMaand(True, sWelke, sDayName, New Date(pub_iJaar, iMonth, 1), iMonth, pub_iJaar)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each month panel holds 42 checkboxes named chkMa{MM}1..chkMa{MM}42: six rows of seven,
    ''' Monday first. A grid named "grd" &amp; sWelke must exist, or gridMetAlleMaanden stays
    ''' Nothing and the loop below throws.
    ''' </summary>
    Private Sub InitieerKalenderPerMaand(bDefaultJN As Boolean, sWelke As String, sEersteDag As String, dDate As Date, iMonth As Integer, iYear As Integer)
        Dim iDayCorrection2 As Integer = 0
        Dim iDayCorrection As Integer = 0

        ' iDayCorrection2 is the 1-based slot of the month's first day: Monday 1 through Sunday 7.
        ' Any name not listed, including Sunday, falls to 7.
        Select Case sEersteDag
            Case "Monday"
                iDayCorrection2 = 1
            Case "Tuesday"
                iDayCorrection2 = 2
            Case "Wednesday"
                iDayCorrection2 = 3
            Case "Thursday"
                iDayCorrection2 = 4
            Case "Friday"
                iDayCorrection2 = 5
            Case "Saturday"
                iDayCorrection2 = 6
            Case Else
                iDayCorrection2 = 7
        End Select

        ' iDayCorrection is the first slot after the month's last day. For example, February 2024
        ' starts on a Thursday (slot 4) and has 29 days, so the value is 33. Slots 1-3 are then
        ' filler, slots 4-32 hold days 1-29, and slots 33-42 are filler. The largest value, a
        ' 31-day month starting on Sunday, is 38, so the month always fits in 42 slots.
        iDayCorrection = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(iYear, iMonth) + iDayCorrection2


        Dim chkName As String = "chkMa" & sWelke
        Dim wrapPanelName As String = "wrap" & sWelke

        Dim iDagTeller As Integer = 0

        Dim dayInMonth As Integer

        'De grid in het verbruikVenster met alle maanden
        Dim gridMetAlleMaanden As Grid = Nothing

        For Each oControl In grdMaanden.Children
            'Elk subgrid onderzoeken
            If TypeOf oControl Is Grid Then
                Dim subGrid As Grid = CType(oControl, Grid)

                If subGrid.Name = "grd" & sWelke Then
                    'Dit is het gezochte grid, dus...
                    gridMetAlleMaanden = subGrid
                End If
            End If
        Next

        For Each oControl In gridMetAlleMaanden.Children
            'Een subgrid in het grid  met de maanden onderzoeken
            If TypeOf oControl Is WrapPanel Then
                Dim subPanel As WrapPanel = CType(oControl, WrapPanel)

                'Kijkt welke' maand'
                If subPanel.Name = wrapPanelName Then

                    'Voor de dagen die betrekking tot de vorige maand
                    Dim chkControl As CheckBox
                    ' Slots before the 1st become filler: empty, disabled, checked and with an
                    ' empty Tag. CleanVerlofSchema and the click handler rely on this disabled
                    ' state to leave them alone.
                    For dayInMonth = 1 To iDayCorrection2 - 1
                        For Each chkControl In subPanel.Children
                            If chkControl.Name = chkName & dayInMonth Then
                                chkControl.Content = ""
                                chkControl.IsEnabled = False
                                chkControl.IsChecked = True
                                chkControl.Tag = ""
                                chkControl.Opacity = 1
                            End If
                        Next
                    Next

                    'Voor de dagen die t.b.v de volgende maand
                    For dayInMonth = iDayCorrection To 42
                        For Each chkControl In subPanel.Children
                            If chkControl.Name = chkName & dayInMonth Then
                                chkControl.Content = ""
                                chkControl.IsEnabled = False
                                chkControl.IsChecked = True
                                chkControl.Tag = ""
                                chkControl.Opacity = 1
                            End If
                        Next
                    Next

                    'Initieer nu alle dagen van de maand
                    For dayInMonth = iDayCorrection2 To iDayCorrection - 1
                        For Each chkControl In subPanel.Children
                            If chkControl.Name = chkName & dayInMonth Then
                                iDagTeller += 1

                                chkControl.IsEnabled = True

                                Dim sContent As String = iDagTeller
                                ' Single-digit days get a leading space, so the content is always
                                ' two characters. For example, day 7 becomes " 7".
                                If sContent.Length < 2 Then sContent = " " & sContent

                                chkControl.Foreground = New SolidColorBrush(Colors.Black)

                                chkControl.Content = sContent
                                ' The Tag is a day-month-year string. chkMa011_Click parses it
                                ' back in that order, whatever the culture.
                                chkControl.Tag = sContent & "-" & iMonth & "-" & iYear

                                ' Weekend days are drawn at half opacity and get "Weekend" above
                                ' the date in their tooltip. Weekdays show only the Tag as
                                ' tooltip.
                                If New Date(iYear, iMonth, iDagTeller).DayOfWeek = DayOfWeek.Saturday Or New Date(iYear, iMonth, iDagTeller).DayOfWeek = DayOfWeek.Sunday Then
                                    chkControl.Opacity = 0.5
                                    chkControl.ToolTip = "Weekend" & System.Environment.NewLine & chkControl.Tag.ToString
                                Else
                                    chkControl.Opacity = 1
                                    chkControl.ToolTip = chkControl.Tag.ToString
                                End If

                                ' Every real day starts unchecked; later marking is left to the
                                ' day-value fills called from the selection handler.
                                chkControl.IsChecked = False
                            End If
                        Next
                    Next
                End If
            End If
        Next
    End Sub
#End Region

End Class
