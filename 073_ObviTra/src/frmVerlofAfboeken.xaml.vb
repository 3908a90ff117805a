' Lets a leave manager see which employees still have planned leave that is not fully booked, and
' inspect one of them on a yearly calendar. The constructor loads the four leave work codes and
' the current user's id, prepares an empty booking table, and fills the employee list by comparing
' planned with booked leave hours per weekday. Selecting an employee clears pending checkbox picks
' and shows that person's contract hours for today, with the matching weekday and week-parity cell
' highlighted. It then rebuilds the twelve month calendars for the selected row's year and fills
' them with holiday, planning and booked-hour values. Both list queries are built from the
' work-code fields and the manager id, so those must be loaded before the list is filled.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window


#Region " PUBLIC and PRIVATE vars"
    ''' <summary>
    ''' Second database connection, opened in the constructor on the same ODBC connection string as
    ''' the other two.
    ''' </summary>
    Private PMdb2 As BRANODEX.DataBase = Nothing
    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private PMOnderhoud As New clsOnderhoud
    Private PMfoto As New clsFotoos
    Private PMverlof As New clsVerlofKaartExcel
    ''' <summary>
    ''' In-memory table of days picked for booking. The constructor gives it its columns and no
    ''' rows, and CleanVerlofSchema empties it on each new selection.
    ''' </summary>
    Private virtualPMdtJaar As New DataTable
    ''' <summary>
    ''' Counter for rows in virtualPMdtJaar, reset to zero whenever the selection is cleared.
    ''' </summary>
    Private virtualID As Integer = 0
    ''' <summary>
    ''' Id of the user acting as leave manager, taken from App.PersoonID. Both list queries keep
    ''' only employees whose VerlofVerantw equals it.
    ''' </summary>
    Private pub_iVerlofVerantwoordelijke As Integer = 0
    ''' <summary>
    ''' Calendar year at construction. The employee list covers this year and the one before it.
    ''' </summary>
    Private pub_iJaar As Integer = 0
    ''' <summary>
    ''' Year shown in the month calendars, read from the selected list row's Jaar column, so it can
    ''' be the previous year.
    ''' </summary>
    Private pub_iSelectedJaar As Integer = 0
    ''' <summary>
    ''' Leave work codes read once from the Systeem row with ID=1. All four are matched with OR in
    ''' both list queries, and they stay empty strings until the constructor has read them.
    ''' </summary>
    Private pub_sWerkcodeVV As String = ""
    Private pub_sWerkcodeTvT As String = ""
    Private pub_sWerkcodeBV As String = ""
    Private pub_sWerkcodeSV As String = ""

#End Region 'PUBLIC and PRIVATE vars

    ''' <summary>
    ''' Shows the PersoneelsId of the employee selected in the list.
    ''' </summary>
    Friend WithEvents txtNaam As System.Windows.Controls.TextBlock

    Friend WithEvents txtVerlofVerantwoordelijke As System.Windows.Controls.TextBlock

    Friend WithEvents scrollKalender As System.Windows.Controls.ScrollViewer

    Friend WithEvents lbl01 As System.Windows.Controls.Label

    Friend WithEvents Section2Label As System.Windows.Controls.Label

    Friend WithEvents Section3Label As System.Windows.Controls.Label

    Friend WithEvents Section4Label As System.Windows.Controls.Label

    Friend WithEvents SectionFiveLabel As System.Windows.Controls.Label

    Friend WithEvents SectionSixLabel As System.Windows.Controls.Label

    Friend WithEvents lbl07 As System.Windows.Controls.Label

    Friend WithEvents lbl08 As System.Windows.Controls.Label

    Friend WithEvents SectionTenLabel As System.Windows.Controls.Label

    Friend WithEvents SectionElevenLabel As System.Windows.Controls.Label

    Friend WithEvents lbl12 As System.Windows.Controls.Label

    ''' <summary>
    ''' Bound to the contract-hours table. Its textboxes are found by names built as txt plus the
    ''' day prefix plus Even or Oneven.
    ''' </summary>
    Friend WithEvents grdContractUren As System.Windows.Controls.Grid

    ''' <summary>
    ''' Builds the leave-type choices in the fixed order VV, BV, ATV, SV, each pairing a loaded work
    ''' code with its short label; the ATV label carries the TvT code. The loop and its branches
    ''' only add the four entries in sequence.
    ''' </summary>
    Public Function GetVerlofTypeList() As ObservableCollection(Of VerlofTypen)
        Dim arr As New ObservableCollection(Of VerlofTypen)
        Dim i As Integer
        For i = 1 To 4
            If i = 1 Then
                arr.Add(New VerlofTypen(pub_sWerkcodeVV, "VV"))
            ElseIf i = 2 Then
                arr.Add(New VerlofTypen(pub_sWerkcodeBV, "BV"))
            ElseIf i = 3 Then
                arr.Add(New VerlofTypen(pub_sWerkcodeTvT, "ATV"))
            ElseIf i = 4 Then
                arr.Add(New VerlofTypen(pub_sWerkcodeSV, "SV"))
            End If
        Next
        Return arr
    End Function 'GetVerlofTypeList

    ''' <summary>
    ''' Order matters here: the work codes and the manager id must be read before
    ''' VulLijstOpenstaandeVerlofPlanDagen runs, because its SQL is built from them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb3 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Wires the shared click handler before any data is loaded. It is called once only,
        ' because a second call would attach every handler twice.
        AddClickEventToAllCheckBoxes()

        scrollKalender.ToolTip = PMFuncties.SplitToolTip("Geplande verlofuren in groen, reeds geboekte uren in blauw." & Environment.NewLine & "Let op: u kunt geen geplande verlofuren in de toekomst afboeken!")
        pub_iVerlofVerantwoordelijke = App.PersoonID
        txtVerlofVerantwoordelijke.Text = PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & pub_iVerlofVerantwoordelijke).ToString()
        pub_sWerkcodeVV = PMdb.GetValue("VakantieCode", "Systeem", "ID=1").ToString()
        pub_sWerkcodeTvT = PMdb.GetValue("ATVCode", "Systeem", "ID=1").ToString()
        pub_sWerkcodeBV = PMdb.GetValue("BijzonderCode", "Systeem", "ID=1").ToString()
        pub_sWerkcodeSV = PMdb.GetValue("StudieCode", "Systeem", "ID=1").ToString()

        ' Both years start as the current year. Later, only pub_iSelectedJaar changes, on each
        ' list selection.
        pub_iJaar = Date.Now.Year
        pub_iSelectedJaar = Date.Now.Year
        ' Columns added without a type hold strings; only Datum is given the DateTime type.
        virtualPMdtJaar.Columns.Add("VirtualID")
        virtualPMdtJaar.Columns.Add("PersoonID")
        virtualPMdtJaar.Columns.Add("UrenGepland")
        virtualPMdtJaar.Columns.Add("UrenGerealiseerd")
        virtualPMdtJaar.Columns.Add("UrenSaldo")
        virtualPMdtJaar.Columns.Add("UrenBoeken")
        virtualPMdtJaar.Columns.Add("Dag")
        virtualPMdtJaar.Columns.Add("Week")
        virtualPMdtJaar.Columns.Add("Verlof_TypeID")
        Dim col As DataColumn = New DataColumn("Datum")
        col.DataType = System.Type.GetType("System.DateTime")
        virtualPMdtJaar.Columns.Add(col)
        ' A throwaway row is added, committed, deleted and committed again. The table ends with
        ' its full column set and zero rows before it is bound to lvwVerlofAanvraagJaar.
        Dim r As DataRow
        r = virtualPMdtJaar.NewRow()
        r("VirtualID") = 0
        r("PersoonID") = App.PersoonID
        r("Dag") = ""
        r("Week") = 0
        r("Datum") = Date.Now.ToShortDateString()
        r("UrenGepland") = 0
        r("UrenGerealiseerd") = 0
        r("UrenSaldo") = 0
        r("UrenBoeken") = 0
        r("Verlof_TypeID") = "9901"
        virtualPMdtJaar.Rows.Add(r)
        virtualPMdtJaar.AcceptChanges()
        For Each dr As DataRow In virtualPMdtJaar.Rows
            dr.Delete()
        Next
        virtualPMdtJaar.AcceptChanges()
        lvwVerlofAanvraagJaar.DataContext = virtualPMdtJaar
        VulLijstOpenstaandeVerlofPlanDagen()
    End Sub 'New

    Private Sub frmVerlofAfboeken_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Walks grdMaanden down two levels, month Grid then WrapPanel, and hooks every CheckBox found
    ''' to the same chkMa011_Click handler. Each WrapPanel must hold only CheckBoxes, because the
    ''' typed For Each casts every child and throws on anything else.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()
        Dim obj As Object
        Dim c As Object
        Dim gd As Grid = Nothing

        For Each obj In grdMaanden.Children
            If TypeOf obj Is Grid Then
                gd = DirectCast(obj, Grid)

                For Each c In gd.Children
                    If TypeOf c Is WrapPanel Then
                        Dim wp As WrapPanel = DirectCast(c, WrapPanel)

                        For Each chk As CheckBox In wp.Children
                            AddHandler chk.Click, AddressOf chkMa011_Click
                        Next
                    End If
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' Takes the employee from the selected list row, shows their PersoneelsId and loads their
    ''' contract hours valid on dDate. It then highlights the textbox for that weekday in the
    ''' matching even or odd week and returns it, or Nothing if no child of grdContractUren has the
    ''' built name. When sDatum is given, it replaces the query date string built from dDate.
    ''' </summary>
    Private Function VulContractInfo(ByVal dDate As Date, Optional ByVal sDatum As String = "") As TextBox
        Dim PersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMedewerkersMetGeplandVerlof), "PersoonID")
        txtNaam.Text = PMdb.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID=" & PersoonID).ToString()

        If sDatum = "" Then
            sDatum = PMFuncties.sGetQueryDatumString(dDate)
        End If
        ' Uren oneven/even toegevoegd
        Dim sSql As String = " SELECT SUM(MaEven) As MaEven, SUM(DiEven) As DiEven, SUM(WoEven) " & _
                             "As WoEven, SUM(DoEven) As DoEven, SUM(VrEven) As VrEven, SUM(ZaEven) " & _
                             "As ZaEven, SUM(ZoEven) As ZoEven, SUM(MaEven + DiEven + WoEven + " & _
                             "DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven, SUM(MaOneven) As " & _
                             "MaOneven, SUM(DiOneven) As DiOneven, SUM(WoOneven) As WoOneven, SUM(" & _
                             "DoOneven) As DoOneven, SUM(VrOneven) As VrOneven, SUM(ZaOneven) As " & _
                             "ZaOneven, SUM(ZoOneven) As ZoOneven, SUM(MaOneven + DiOneven + " & _
                             "WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven) AS " & _
                             "TotaalOneven, SUM((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + " & _
                             "ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven +" & _
                             " ZoOneven))/2 AS Weekgemiddelde FROM tblPersoneelEigenFuncties " & _
                             "WHERE persoonID=" & PersoonID & " AND (('" & sDatum & "' BETWEEN BeginDatum " & _
                             "AND EindDatum) OR (BeginDatum<='" & sDatum & "' AND EindDatum Is Null))"
        ' The query sums over every function record active on the date: either the date falls
        ' between BeginDatum and EindDatum, or the record started on or before it and has no
        ' EindDatum. Weekgemiddelde is (even-week total + odd-week total) / 2, so totals of 36 and
        ' 40 give 38.
        Dim dt As New DataTable
        PMdb.GetData(sSql, dt)
        grdContractUren.DataContext = dt

        ' DayOfWeek.ToString gives the English enum name whatever the culture, so one of the seven
        ' branches below always matches.
        Dim sDag As String = dDate.DayOfWeek.ToString()
        Dim iWeek As Integer = PMFuncties.GetWeekNumber(PMdb, dDate)
        Dim sEvenOneven As String = ""
        Dim sControl As String = ""
        ' A nonzero remainder counts as True, so an odd week number picks the Oneven column: week
        ' 7 on a Wednesday gives txtWoOneven, and week 8 gives txtWoEven.
        If iWeek Mod 2 Then sEvenOneven = "Oneven" Else sEvenOneven = "Even"
        If sDag = "Monday" Then
            sControl = "txtMa" & sEvenOneven
        ElseIf sDag = "Tuesday" Then
            sControl = "txtDi" & sEvenOneven
        ElseIf sDag = "Wednesday" Then
            sControl = "txtWo" & sEvenOneven
        ElseIf sDag = "Thursday" Then
            sControl = "txtDo" & sEvenOneven
        ElseIf sDag = "Friday" Then
            sControl = "txtVr" & sEvenOneven
        ElseIf sDag = "Saturday" Then
            sControl = "txtZa" & sEvenOneven
        ElseIf sDag = "Sunday" Then
            sControl = "txtZo" & sEvenOneven
        End If

        Dim UseBrushConverter As New System.Windows.Media.BrushConverter()
        Dim txtGevonden As TextBox = Nothing
        ' Every textbox is restyled, not just the one found, so the highlight left by an earlier
        ' call is removed.
        For Each obj In grdContractUren.Children
            If TypeOf obj Is TextBox Then
                Dim txt As TextBox = DirectCast(obj, TextBox)

                If txt.Name = sControl Then
                    txt.FontWeight = FontWeights.UltraBold
                    txt.FontSize = 12
                    txt.Background = TryCast(UseBrushConverter.ConvertFrom("#FFEFEFEF"), Brush)
                    txtGevonden = txt
                Else
                    txt.FontWeight = FontWeights.Normal
                    txt.FontSize = 11
                    txt.Background = TryCast(UseBrushConverter.ConvertFrom("White"), Brush)
                End If
            End If
        Next
        Return txtGevonden
    End Function 'VulContractInfo


    Private Sub VulLijstOpenstaandeVerlofPlanDagen()
        ' Produces one row per employee per year, for last year and this year, so an employee can
        ' appear twice. The SUM(0.0) columns only create the booked-hour columns at zero, as
        ' decimals, so the fractional hours added from the second query are not rounded.
        Dim sSql As String = " SELECT vwPlanningPerDagDatum.PersoonID, tblPersoneelEigen.PersoneelsId, " & _
                             "Jaar, SUM(Plan1) AS GeplandeUrenMa, SUM(Plan2) AS GeplandeUrenDi, SUM(Plan3) AS" & _
                             " GeplandeUrenWo, SUM(Plan4) AS GeplandeUrenDo, SUM(Plan5) AS GeplandeUrenVr" & _
                             ", SUM(Plan6) AS GeplandeUrenZa, SUM(Plan7) AS GeplandeUrenZo, SUM(0.0) AS " & _
                             "GeboekteUrenMa, SUM(0.0) AS GeboekteUrenDi, SUM(0.0) AS GeboekteUrenWo, SUM(0.0) " & _
                             "AS GeboekteUrenDo, SUM(0.0) AS GeboekteUrenVr, SUM(0.0) AS GeboekteUrenZa, SUM(0.0" & _
                             ") AS GeboekteUrenZo FROM vwPlanningPerDagDatum LEFT JOIN tblPersoneelEigen " & _
                             "ON (tblPersoneelEigen.PersoonID = vwPlanningPerDagDatum.PersoonID) WHERE " & _
                             "VerlofVerantw=" & pub_iVerlofVerantwoordelijke & " AND (Werkcode='" & _
                             pub_sWerkcodeVV & "' OR Werkcode='" & pub_sWerkcodeTvT & "' OR Werkcode='" & _
                             pub_sWerkcodeBV & "' OR Werkcode='" & pub_sWerkcodeSV & "') AND (Jaar BETWEEN " & _
                             (pub_iJaar - 1) & " AND " & pub_iJaar & ") GROUP BY vwPlanningPerDagDatum.PersoonID, " & _
                             "tblPersoneelEigen.PersoneelsId, Jaar ORDER BY tblPersoneelEigen.PersoneelsId, " & _
                             "Jaar"
        Dim dt As New DataTable
        PMdb.GetData(sSql, dt)

        ' Indexes the planned rows by year and person id joined with an underscore, so one
        ' employee's two years stay separate. A duplicate key is swallowed by the empty Catch and
        ' the first row kept. The hashtable holds dt's own rows, so updates made through it change
        ' dt.
        Dim htPersoonJaarData As New Hashtable()
        Dim sJaar As String = ""
        Dim sPersoonId As String = ""
        For Each dr As DataRow In dt.Rows
            Try
                sJaar = dr("Jaar").ToString()
                sPersoonId = dr("PersoonID").ToString()
            Catch ex As Exception
            End Try
            Dim sKey As String = sJaar & "_" & sPersoonId
            Try
                htPersoonJaarData.Add(sKey, dr)
            Catch ex As Exception
            End Try
        Next

        ' Booked hours come back per person per date, labelled with the weekday name and the year.
        ' Each amount is added to the weekday column of the matching planned row.
        sSql = " SELECT tblDagRegistraties.PersoonID, SUM(tblDagRegistraties.[Aantal]) AS GeboekteUren" & _
               ", DATENAME(dw, tblDagRegistraties.Datum) AS Dag, YEAR(tblDagRegistraties.Datum) AS Jaar " & _
               "FROM tblDagRegistraties LEFT JOIN tblPersoneelEigen ON (tblPersoneelEigen.PersoonID = " & _
               "tblDagRegistraties.PersoonID) WHERE VerlofVerantw=" & pub_iVerlofVerantwoordelijke & " " & _
               "AND (WerkcodeID='" & pub_sWerkcodeVV & "' OR WerkcodeID='" & pub_sWerkcodeTvT & "' OR " & _
               "WerkcodeID='" & pub_sWerkcodeBV & "' OR WerkcodeID='" & pub_sWerkcodeSV & "') AND YEAR(" & _
               "tblDagRegistraties.Datum) BETWEEN " & (pub_iJaar - 1) & " AND " & pub_iJaar & " GROUP BY " & _
               "tblDagRegistraties.PersoonID, tblDagRegistraties.Datum ORDER BY YEAR(tblDagRegistraties." & _
               "Datum)"
        Dim dt2 As New DataTable
        PMdb.GetData(sSql, dt2)

        For Each drD As DataRow In dt2.Rows
            Try
                sJaar = drD("Jaar").ToString()
                sPersoonId = drD("PersoonID").ToString()
            Catch ex As Exception
            End Try
            Dim sKey As String = sJaar & "_" & sPersoonId
            Dim drR As DataRow = Nothing
            ' Bookings for a person and year with no planned row find no key and are dropped. A
            ' Dag value other than the seven English day names adds nothing.
            If htPersoonJaarData.ContainsKey(sKey) Then
                drR = TryCast(htPersoonJaarData(sKey), DataRow)
                If drD("Dag").ToString() = "Monday" Then
                    drR("GeboekteUrenMa") = CDec(drR("GeboekteUrenMa")) + CDec(drD("GeboekteUren"))
                ElseIf drD("Dag").ToString() = "Tuesday" Then
                    drR("GeboekteUrenDi") = CDec(drR("GeboekteUrenDi")) + CDec(drD("GeboekteUren"))
                ElseIf drD("Dag").ToString() = "Wednesday" Then
                    drR("GeboekteUrenWo") = CDec(drR("GeboekteUrenWo")) + CDec(drD("GeboekteUren"))
                ElseIf drD("Dag").ToString() = "Thursday" Then
                    drR("GeboekteUrenDo") = CDec(drR("GeboekteUrenDo")) + CDec(drD("GeboekteUren"))
                ElseIf drD("Dag").ToString() = "Friday" Then
                    drR("GeboekteUrenVr") = CDec(drR("GeboekteUrenVr")) + CDec(drD("GeboekteUren"))
                ElseIf drD("Dag").ToString() = "Saturday" Then
                    drR("GeboekteUrenZa") = CDec(drR("GeboekteUrenZa")) + CDec(drD("GeboekteUren"))
                ElseIf drD("Dag").ToString() = "Sunday" Then
                    drR("GeboekteUrenZo") = CDec(drR("GeboekteUrenZo")) + CDec(drD("GeboekteUren"))
                End If
            End If
        Next

        ' Committing first makes Delete only mark each row, so the rows collection is not changed
        ' while it is being enumerated. The second AcceptChanges then removes the marked rows
        ' before binding.
        dt.AcceptChanges()
        For Each dr As DataRow In dt.Rows
            ' A row is dropped only when booked hours reach planned hours on all seven weekdays.
            ' For example, planned 16 against booked 8 on Mondays alone keeps the employee in the
            ' list.
            If CDec(dr("GeplandeUrenMa")) <= CDec(dr("GeboekteUrenMa")) AndAlso _
               CDec(dr("GeplandeUrenDi")) <= CDec(dr("GeboekteUrenDi")) AndAlso _
               CDec(dr("GeplandeUrenWo")) <= CDec(dr("GeboekteUrenWo")) AndAlso _
               CDec(dr("GeplandeUrenDo")) <= CDec(dr("GeboekteUrenDo")) AndAlso _
               CDec(dr("GeplandeUrenVr")) <= CDec(dr("GeboekteUrenVr")) AndAlso _
               CDec(dr("GeplandeUrenZa")) <= CDec(dr("GeboekteUrenZa")) AndAlso _
               CDec(dr("GeplandeUrenZo")) <= CDec(dr("GeboekteUrenZo")) Then
                dr.Delete()
            End If
        Next
        dt.AcceptChanges()
        lvwMedewerkersMetGeplandVerlof.DataContext = dt
    End Sub 'VulLijstOpenstaandeVerlofPlanDagen


    ''' <summary>
    ''' Pending picks are cleared first, and DoEvents lets the wait cursor and the cleared calendar
    ''' render. The contract panel uses today's date, and the year is read from the row before the
    ''' calendars are rebuilt. The three day-value fills then run for the person in that same row.
    ''' </summary>
    Private Sub lvwMedewerkersMetGeplandVerlof_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Me.Cursor = Cursors.Wait
        ' Mouse.OverrideCursor applies the wait cursor across the whole application until it is
        ' set back to Nothing below.
        Mouse.OverrideCursor = Me.Cursor
        CleanVerlofSchema()
        PMmisc.DoEvents()
        VulContractInfo(Date.Today)
        pub_iSelectedJaar = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMedewerkersMetGeplandVerlof), "Jaar")
        VulMaandKalenders()
        VulDagWaardenFeestdagen()
        Dim lngPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMedewerkersMetGeplandVerlof), "PersoonID")
        VulDagWaardenPlanning(lngPersoonID)
        VulDagWaardenUren(lngPersoonID)
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub 'lvwMedewerkersMetGeplandVerlof_SelectionChanged


    ''' <summary>
    ''' Resets only boxes that are both checked and enabled: black text, the default agenda style,
    ''' the tooltip restored from Tag, and unchecked. Checked boxes that are disabled keep their
    ''' state.
    ''' </summary>
    Private Sub CleanVerlofSchema()
        Dim obj As Object
        Dim c As Object
        Dim gd As Grid = Nothing

        For Each obj In grdMaanden.Children
            If TypeOf obj Is Grid Then
                gd = DirectCast(obj, Grid)
                For Each c In gd.Children
                    If TypeOf c Is WrapPanel Then
                        Dim wp As WrapPanel = DirectCast(c, WrapPanel)

                        For Each chk As CheckBox In wp.Children
                            If chk.IsChecked And chk.IsEnabled Then
                                chk.Foreground = New SolidColorBrush(Colors.Black)
                                chk.Style = DirectCast(FindResource("PMCheckBoxAgendaStyle"), Style)
                                chk.ToolTip = chk.Tag
                                chk.IsChecked = False
                            End If
                        Next
                    End If
                Next
            End If
        Next 'obj

        ' Discarding the booking rows, restarting virtualID and disabling cmdBevestigen means
        ' nothing can be confirmed until new days are picked.
        virtualPMdtJaar.Clear()
        virtualID = 0
        cmdBevestigen.IsEnabled = False
    End Sub 'CleanVerlofSchema


    ''' <summary>
    ''' For each month, builds the first day as a day-month-year string and labels the month header
    ''' with its name and the year. It then passes the two-digit month, the weekday name of that
    ''' first day, the date, the month number and the year to InitieerKalenderPerMaand.
    ''' </summary>
    Private Sub VulMaandKalenders()
        ' The whole loop sits inside one Try, so an exception in any month stops the remaining
        ' months and is swallowed without notice.
        Try
            ' bereken de eerste weekdagen van elke maand.
            Dim sStartDate As String = ""
            Dim sMaand As String = ""
            Dim iM As Integer = 0
            Dim sM As String = ""
            Dim iW As Integer = 0
            For iW = 1 To 12
                If iW = 1 Then
                    sStartDate = "1-1-" & pub_iSelectedJaar
                    sMaand = "Januari"
                    iM = 1
                    lbl01.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "01"
                ElseIf iW = 2 Then
                    sStartDate = "1-2-" & pub_iSelectedJaar
                    sMaand = "Februari"
                    iM = 2
                    Section2Label.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "02"
                ElseIf iW = 3 Then
                    sStartDate = "1-3-" & pub_iSelectedJaar
                    sMaand = "Maart"
                    iM = 3
                    Section3Label.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "03"
                ElseIf iW = 4 Then
                    sStartDate = "1-4-" & pub_iSelectedJaar
                    sMaand = "April"
                    iM = 4
                    Section4Label.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "04"
                ElseIf iW = 5 Then
                    sStartDate = "1-5-" & pub_iSelectedJaar
                    sMaand = "Mei"
                    iM = 5
                    SectionFiveLabel.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "05"
                ElseIf iW = 6 Then
                    sStartDate = "1-6-" & pub_iSelectedJaar
                    sMaand = "Juni"
                    iM = 6
                    SectionSixLabel.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "06"
                ElseIf iW = 7 Then
                    sStartDate = "1-7-" & pub_iSelectedJaar
                    sMaand = "Juli"
                    iM = 7
                    lbl07.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "07"
                ElseIf iW = 8 Then
                    sStartDate = "1-8-" & pub_iSelectedJaar
                    sMaand = "Augustus"
                    iM = 8
                    lbl08.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "08"
                ElseIf iW = 9 Then
                    sStartDate = "1-9-" & pub_iSelectedJaar
                    sMaand = "September"
                    iM = 9
                    lbl09.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "09"
                ElseIf iW = 10 Then
                    sStartDate = "1-10-" & pub_iSelectedJaar
                    sMaand = "Oktober"
                    iM = 10
                    SectionTenLabel.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "10"
                ElseIf iW = 11 Then
                    sStartDate = "1-11-" & pub_iSelectedJaar
                    sMaand = "November"
                    iM = 11
                    SectionElevenLabel.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "11"
                ElseIf iW = 12 Then
                    sStartDate = "1-12-" & pub_iSelectedJaar
                    sMaand = "December"
                    iM = 12
                    lbl12.Content = sMaand & " " & pub_iSelectedJaar.ToString()
                    sM = "12"
                End If
                Dim sDag As String = ""
                ' CDate reads the string with the current culture, so "1-2-" plus the year is the
                ' first of February only where dates put the day first.
                sDag = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(CDate(sStartDate)).ToString()
                InitieerKalenderPerMaand(True, sM, sDag, CDate(sStartDate), iM, pub_iSelectedJaar)
            Next
        Catch ex As Exception
        End Try
    End Sub 'VulMaandKalenders

End Class
