' Sets up the window where an employee requests or plans leave. The constructor builds a
' twelve-month calendar from the current month and binds two empty year tables to the request
' lists. It also reads five work codes (VakantieCode, ATVCode, BijzonderCode, StudieCode,
' ZiekteCode) from the Systeem row with ID 1. Once content is rendered, the window switches to
' planning wording when pub_bIsPlanning is set, shows the person's and the supervisor's
' PersoneelsID, highlights today's contracted hours and fills the leave schema. The post-period
' checkbox empties both year tables and rebuilds the calendars in either mode. pub_iJaar and
' pub_iMaand act as a month cursor that the default fill advances and then resets to today.
Imports BRANODEX
Imports BRANODEX.Controls
Imports BRANODEX.Configuration
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Provides DoEvents, which lets the progress window paint before the calendar rebuild blocks
    ''' the UI thread.
    ''' </summary>
    Private PMmisc As New Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private PMOnderhoud As New clsOnderhoud
    Private PMverlof As New clsVerlofKaartExcel
    Private _dataTable As DataTable = Nothing
    ''' <summary>
    ''' Two tables with one schema, bound to the year 1 and year 2 request lists; they start empty,
    ''' and chkPostPeriodeJN_Click clears them on every mode switch.
    ''' </summary>
    Private virtualPMdtJaar1 As New DataTable
    Private virtualPMdtJaar2 As New DataTable
    Private virtualID As Integer = 0

    ''' <summary>
    ''' Person whose leave is shown. The constructor sets it from App.PersoonID, and it stays public
    ''' so a caller can overwrite it before the window renders, when ContentRendered and
    ''' VulContractInfo read it.
    ''' </summary>
    Public pub_iPersoonID As Integer = 0
    ''' <summary>
    ''' Person ID of the leave supervisor, turned into a PersoneelsID on render; if that lookup
    ''' throws, the window shows Niet aangewezen.
    ''' </summary>
    Public pub_iVerlofVerantwoordelijke As Integer = 0
    ''' <summary>
    ''' Month cursor: VulMaandKalendersDefault advances these through twelve months and then puts
    ''' them back to the current year and month.
    ''' </summary>
    Dim pub_iJaar As Integer = 0
    Dim pub_iMaand As Integer = 0

    ''' <summary>
    ''' Work codes read in the constructor, each from its own column of the Systeem row with ID 1.
    ''' </summary>
    Dim pub_sWerkcodeVV As String = ""
    Dim pub_sWerkcodeTvT As String = ""
    Dim pub_sWerkcodeBV As String = ""
    Dim pub_sWerkcodeSV As String = ""
    Dim pub_sWerkcodeZV As String = ""
    Dim pub_dBeginDatum As Date = Nothing

    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing
    ''' <summary>
    ''' When True, ContentRendered swaps the request wording for planning wording, so it has to be
    ''' set before the window renders.
    ''' </summary>
    Public pub_bIsPlanning As Boolean = False

    ''' <summary>
    ''' Opens both database handles before anything queries and wires the checkboxes before the
    ''' first calendar fill. That fill runs before pub_iPersoonID and the work codes further down
    ''' are set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        _database = New DataBase(ConfigService.Current.OdbcConnectionString)
        _secondaryDatabase = New DataBase(ConfigService.Current.OdbcConnectionString)
        AddClickEventToAllCheckBoxes()

        ' Seeds the month cursor with today so the default fill starts at the current month.
        pub_iJaar = Date.Now.Year
        pub_iMaand = Date.Now.Month
        VulMaandKalendersDefault()

        ' Columns added by name alone are string columns; only Datum is typed as DateTime.
        virtualPMdtJaar1.Columns.Add("VirtualID")
        virtualPMdtJaar1.Columns.Add("PersoonID")
        virtualPMdtJaar1.Columns.Add("UrenGepland")
        virtualPMdtJaar1.Columns.Add("UrenSaldo")
        virtualPMdtJaar1.Columns.Add("UrenAanvraag")
        virtualPMdtJaar1.Columns.Add("Dag")
        virtualPMdtJaar1.Columns.Add("Week")
        Dim virtualColDatum1 As New DataColumn("Datum")
        virtualColDatum1.DataType() = Type.GetType("System.DateTime")
        virtualPMdtJaar1.Columns.Add(virtualColDatum1)
        ' The seed row is added, committed, deleted and committed again, so the table reaches the
        ' list empty but with all eight columns in place.
        Dim drJaar1 As DataRow = virtualPMdtJaar1.NewRow()
        drJaar1("VirtualID") = 0
        drJaar1("PersoonID") = App.PersoonID
        drJaar1("Dag") = ""
        drJaar1("Week") = 0
        drJaar1("Datum") = Date.Now.ToShortDateString
        drJaar1("UrenGepland") = 0
        drJaar1("UrenSaldo") = 0
        drJaar1("UrenAanvraag") = 0
        virtualPMdtJaar1.Rows.Add(drJaar1)
        virtualPMdtJaar1.AcceptChanges()

        For Each dr As DataRow In virtualPMdtJaar1.Rows
            dr.Delete()
        Next
        virtualPMdtJaar1.AcceptChanges()
        lvwVerlofAanvraagJaar1.DataContext = virtualPMdtJaar1

        ' Same schema and same empty seeding as the year 1 table.
        virtualPMdtJaar2.Columns.Add("VirtualID")
        virtualPMdtJaar2.Columns.Add("PersoonID")
        virtualPMdtJaar2.Columns.Add("UrenGepland")
        virtualPMdtJaar2.Columns.Add("UrenSaldo")
        virtualPMdtJaar2.Columns.Add("UrenAanvraag")
        virtualPMdtJaar2.Columns.Add("Dag")
        virtualPMdtJaar2.Columns.Add("Week")
        Dim virtualColDatum2 As New DataColumn("Datum")
        virtualColDatum2.DataType() = Type.GetType("System.DateTime")
        virtualPMdtJaar2.Columns.Add(virtualColDatum2)
        Dim drJaar2 As DataRow = virtualPMdtJaar2.NewRow()
        drJaar2("VirtualID") = 0
        drJaar2("PersoonID") = App.PersoonID
        drJaar2("Dag") = ""
        drJaar2("Week") = 0
        drJaar2("Datum") = Date.Now.ToShortDateString
        drJaar2("UrenGepland") = 0
        drJaar2("UrenSaldo") = 0
        drJaar2("UrenAanvraag") = 0
        virtualPMdtJaar2.Rows.Add(drJaar2)
        virtualPMdtJaar2.AcceptChanges()

        For Each dr As DataRow In virtualPMdtJaar2.Rows
            dr.Delete()
        Next
        virtualPMdtJaar2.AcceptChanges()
        lvwVerlofAanvraagJaar2.DataContext = virtualPMdtJaar2

        scrollKalender.ToolTip = PMFuncties.SplitToolTip("Reeds geplande verlof- of andere uren in groen (zichtbaar vanaf vandaag), reeds geboekte uren in blauw (zichtbaar tot vandaag), aan te vragen verlofuren in rood, onbeoordeelde uren in aanvraag in geel: klik op een datum")
        chkPostPeriodeJN.ToolTip = PMFuncties.SplitToolTip("Aanvinken als u - om administratieve redenen - achteraf verlof wilt aanvragen of plannen (de lijst gaat dan 6 maanden terug en toont tevens de gerealiseerde uren tot en met de datum van vandaag)")

        pub_iPersoonID = App.PersoonID
        ' No Try guards these reads, so ToString on a missing value would throw here and end
        ' construction.
        pub_sWerkcodeVV = _database.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = _database.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = _database.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = _database.GetValue("StudieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeZV = _database.GetValue("ZiekteCode", "Systeem", "ID=1").ToString
    End Sub

    ''' <summary>
    ''' Runs after the window has drawn, so values a caller sets after construction (person,
    ''' supervisor, planning flag) are already in place.
    ''' </summary>
    Private Sub frmVerlofAanvragen_ContentRendered(sender As Object, e As EventArgs)
        If pub_bIsPlanning Then
            Title = "Verlof plannen"
            dHeader.Title = "Verlof plannen"
            lblVerlofVan.Text = "Verlofplanning voor:"
            txtVerlofInfo.Text = "Te plannen verlof:"
            cmdAanvragen.Content = "Planning vastleggen"
            colSaldo.Header = "Plansaldo"
            celAanvragenJaar1.Header = "Plannen"
        End If
        txtNaam.Text = _database.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID).ToString
        ' Only the supervisor lookup is guarded; any exception there, such as ToString on an
        ' absent value, shows Niet aangewezen instead.
        Try
            txtVerlofVerantwoordelijke.Text = _database.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & pub_iVerlofVerantwoordelijke).ToString
        Catch ex As Exception
            txtVerlofVerantwoordelijke.Text = "Niet aangewezen"
        End Try
        ' Highlights today's cell in the contract grid; the returned TextBox is not used here.
        VulContractInfo(Date.Today)
        VulVerlofSchema()
        ' Clears any application-wide wait cursor so the window is usable once loading is done.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Walks grdMaanden two levels down: each Grid child, then each WrapPanel inside it, and
    ''' attaches chkMaJan1_Click to every item of that panel. Every item in those panels must be a
    ''' CheckBox, or CType throws. Running this twice would attach the handler twice, so it belongs
    ''' in one-time setup.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()
        Dim childGrid As Grid = Nothing
        For Each Child As Object In grdMaanden.Children
            If TypeOf Child Is Grid Then
                childGrid = CType(Child, Grid)
                For Each Child2 As Object In childGrid.Children
                    If TypeOf Child2 Is WrapPanel Then
                        Dim wrap As WrapPanel = CType(Child2, WrapPanel)
                        For Each Child3 As Object In wrap.Children
                            AddHandler CType(Child3, CheckBox).Click, AddressOf chkMaJan1_Click
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sums the person's contracted hours per weekday for even and odd weeks over every function
    ''' row that covers the date. It binds that one-row result to grdContractUren and marks the cell
    ''' for the date's weekday and week parity. A supplied sDatum replaces dDate in the query only;
    ''' dDate still picks the highlighted cell.
    ''' </summary>
    Private Function VulContractInfo(ByVal dDate As Date, Optional ByVal sDatum As String = "") As TextBox
        If sDatum = "" Then
            sDatum = PMFuncties.sGetQueryDatumString(dDate)
        End If
        ' Doubling single quotes keeps a quote inside sDatum from closing the SQL string literal.
        sDatum = Replace(sDatum, "'", "''")
        ' A row counts when the date lies between its begin and end, or when it has begun and has
        ' no end date. Weekgemiddelde halves the two week totals added together: 40 hours in even
        ' weeks and 32 in odd weeks give 36.
        Dim sSql As String = " SELECT" & _
                                     " SUM(MaEven) As MaEven," & _
                                     " SUM(DiEven) As DiEven," & _
                                     " SUM(WoEven) As WoEven," & _
                                     " SUM(DoEven) As DoEven," & _
                                     " SUM(VrEven) As VrEven," & _
                                     " SUM(ZaEven) As ZaEven," & _
                                     " SUM(ZoEven) As ZoEven," & _
                                     " SUM(MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven," & _
                                     " SUM(MaOneven) As MaOneven," & _
                                     " SUM(DiOneven) As DiOneven," & _
                                     " SUM(WoOneven) As WoOneven," & _
                                     " SUM(DoOneven) As DoOneven," & _
                                     " SUM(VrOneven) As VrOneven," & _
                                     " SUM(ZaOneven) As ZaOneven," & _
                                     " SUM(ZoOneven) As ZoOneven," & _
                                     " SUM(MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven) AS TotaalOneven," & _
                                     " SUM((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven))/2 AS Weekgemiddelde" & _
                                     " FROM tblPersoneelEigenFuncties" & _
                                     " WHERE persoonID=" & pub_iPersoonID & _
                                     " AND (('" & sDatum & "' BETWEEN BeginDatum AND EindDatum)" & _
                                     " OR (BeginDatum<='" & sDatum & "' AND EindDatum Is Null))"
        Dim PMdt As New DataTable
        _database.GetData(sSql, PMdt)
        grdContractUren.DataContext = PMdt

        ' DayOfWeek.ToString yields the English enum name whatever the culture, which is what the
        ' comparisons below expect.
        Dim sDag As String = dDate.DayOfWeek.ToString
        Dim iWeek As Integer = PMFuncties.GetWeekNumber(_database, dDate)
        Dim sEvenOneven As String = ""
        Dim sTextBoxName As String = ""
        ' Odd week numbers select the Oneven column: a Wednesday in week 15 gives txtWoOneven, and
        ' in week 16 txtWoEven.
        If iWeek Mod 2 <> 0 Then
            sEvenOneven = "Oneven"
        Else
            sEvenOneven = "Even"
        End If
        If sDag = "Monday" Then
            sTextBoxName = "txtMa" & sEvenOneven
        ElseIf sDag = "Tuesday" Then
            sTextBoxName = "txtDi" & sEvenOneven
        ElseIf sDag = "Wednesday" Then
            sTextBoxName = "txtWo" & sEvenOneven
        ElseIf sDag = "Thursday" Then
            sTextBoxName = "txtDo" & sEvenOneven
        ElseIf sDag = "Friday" Then
            sTextBoxName = "txtVr" & sEvenOneven
        ElseIf sDag = "Saturday" Then
            sTextBoxName = "txtZa" & sEvenOneven
        ElseIf sDag = "Sunday" Then
            sTextBoxName = "txtZo" & sEvenOneven
        End If
        Dim bc As New System.Windows.Media.BrushConverter
        ' The matching text box is styled and returned at once; only the text boxes visited before
        ' it are reset to the normal style.
        For Each Child As Object In grdContractUren.Children
            If TypeOf Child Is TextBox Then
                Dim txtBox As TextBox = CType(Child, TextBox)
                If txtBox.Name = sTextBoxName Then
                    txtBox.FontWeight = FontWeights.UltraBold
                    txtBox.FontSize = 12
                    txtBox.Background = TryCast(bc.ConvertFrom("#FFEFEFEF"), Media.Brush)
                    Return txtBox
                Else
                    txtBox.FontWeight = FontWeights.Normal
                    txtBox.FontSize = 11
                    txtBox.Background = TryCast(bc.ConvertFrom("White"), Media.Brush)
                End If
            End If
        Next
        ' Nothing is returned when no text box in the grid carries the built name.
        Return Nothing
    End Function

    ''' <summary>
    ''' Switching between post-period and default mode discards every row in both year tables, so
    ''' dates picked before the switch are not kept.
    ''' </summary>
    Private Sub chkPostPeriodeJN_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        virtualPMdtJaar1.Rows.Clear()
        virtualPMdtJaar2.Rows.Clear()
        Dim sProcedure As String = "Bezig met herinitiëren van kalender"
        Dim sMessage As String = "De applicatie analyseert datums en geregistreerde uren. Een ogenblik geduld svp..."
        Dim msgWindow As New frmMsgBox
        msgWindow.txtProcedureInfo.Text = sProcedure
        msgWindow.txtMsg.Text = sMessage
        msgWindow.Show()
        ' Lets the message window paint before the long rebuild blocks the UI thread.
        PMmisc.DoEvents()

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor


        ' IsChecked is nullable; a Nothing value counts as unchecked and takes the default fill.
        If chkPostPeriodeJN.IsChecked Then
            VulMaandKalendersPostPeriode()
        Else
            VulMaandKalendersDefault()
        End If
        VulVerlofSchema()
        msgWindow.Close()

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Fills the twelve month panels starting at the cursor month and labels each with its month
    ''' name and year. The years of the first and last panel become the two year tabs.
    ''' </summary>
    Private Sub VulMaandKalendersDefault()
        Try
            Dim sMaand As String = ""
            Dim sEventName As String = ""
            Dim sDatumString As String = ""
            Dim iMaand As Integer = 0
            Dim dEindDatum As Date = Date.Now().AddMonths(12)
            ' Records the moment the default calendar was built.
            pub_dBeginDatum = Date.Now

            ' Months 2 to 12 each advance the cursor by one, rolling December over to January of
            ' the next year. Starting in month 11 of year Y, the panels show months 11 and 12 of Y
            ' and then months 1 to 10 of Y+1.
            For iMaand = 1 To 12
                If iMaand = 1 Then
                    ' The "1-m-yyyy" string names the first of the month; the date itself is built
                    ' from pub_iMaand and pub_iJaar, whatever the culture.
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    lbl01.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "01"
                    ' The year of the first panel becomes the first tab.
                    pub_iJaar1 = pub_iJaar
                ElseIf iMaand = 2 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    Section02Label.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "02"
                ElseIf iMaand = 3 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    Section03Label.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "03"
                ElseIf iMaand = 4 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    HeaderLabel.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "04"
                ElseIf iMaand = 5 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    Group5Label.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "05"
                ElseIf iMaand = 6 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    Group6Label.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "06"
                ElseIf iMaand = 7 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    Group07Label.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "07"
                ElseIf iMaand = 8 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    Group08Label.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "08"
                ElseIf iMaand = 9 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    lbl09.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "09"
                ElseIf iMaand = 10 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    HeaderLabel10.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "10"
                ElseIf iMaand = 11 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    HeaderLabel11.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "11"
                ElseIf iMaand = 12 Then
                    pub_iMaand += 1
                    If pub_iMaand > 12 Then
                        pub_iJaar += 1
                        pub_iMaand = 1
                    End If
                    sDatumString = "1-" & pub_iMaand & "-" & pub_iJaar
                    sMaand = GetMonthName(pub_iMaand)
                    LeaveLabel12.Content = sMaand & " " & pub_iJaar.ToString
                    sEventName = "12"
                    ' The year of the last panel becomes the second tab. Starting in January, all
                    ' twelve months share one year and that tab is hidden.
                    pub_iJaar2 = pub_iJaar
                    If pub_iJaar2 = pub_iJaar1 Then
                        tabJaar2.Visibility = Visibility.Hidden
                    Else
                        tabJaar2.Visibility = Visibility.Visible
                    End If
                End If

                Dim sDag As String = ""
                ' The weekday of the first of the month, as its English enum name, is passed on
                ' together with the panel number, that date and the cursor month and year.
                sDag = Globalization.CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(New Date(pub_iJaar, pub_iMaand, 1)).ToString
                InitieerKalenderPerMaand(True, sEventName, sDag, New Date(pub_iJaar, pub_iMaand, 1), pub_iMaand, pub_iJaar)
            Next
        Catch ex As Exception

        End Try

        ' An exception inside the loop ends it at that month without a message; the tab labels
        ' here are still set from the years recorded so far.
        tabJaar1.Header = pub_iJaar1.ToString
        lblJaar1.Text = pub_iJaar1.ToString
        tabJaar2.Header = pub_iJaar2.ToString
        lblJaar2.Text = pub_iJaar2.ToString

        ' Restores the cursor, which the loop left eleven months ahead, so the next fill starts
        ' from the current month again.
        pub_iJaar = Date.Now.Year
        pub_iMaand = Date.Now.Month
    End Sub

End Class
