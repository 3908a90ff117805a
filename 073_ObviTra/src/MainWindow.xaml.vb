' Lets the user plan sick-leave hours, or withdraw them when pub_bIsPlanningVerwijderenJN is set,
' by ticking day checkboxes in a month grid. Each ticked day becomes a row in one of two per-year
' tables, virtualPMdtJaar1 or virtualPMdtJaar2, depending on whether its year equals pub_iJaar1.
' VirtualPMdt_ZV_RegelErbij fills a row's hours from the contract panel (VulContractInfo) and from
' hours already booked or planned, and VirtualPMdt_RegelEraf removes it. TimeUP and TimeDOWN
' adjust a row in quarter-hour steps, and each of these changes ends in BerekenVirtueelSaldo,
' which keeps the year totals and the cmdAanvragen button in step. PlanningBevestigen writes the
' tables whose total is not zero and closes the window.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Class SickLeavePlanningWindow
    Inherits System.Windows.Window

#Region "Private (internal) global variables of form"

    ''' <summary>
    ''' _mainDb serves the table queries, the error count and the week-number lookups; _readerDb is
    ''' used here only for the data reader in VirtualPMdt_ZV_RegelErbij.
    ''' </summary>
    Private _mainDb As BRANODEX.DataBase
    Private _readerDb As BRANODEX.DataBase

    ''' <summary>
    ''' Result of the open-request query; VulDagWaardenInAanvraag replaces it with a new table on
    ''' each call.
    ''' </summary>
    Private _dataTable As DataTable

#End Region

#Region "Public (internal) global variables of form"


#End Region

#Region "Private variables"


#End Region

#Region "Controls"

#End Region

#Region " Gekoppelde Event Handlers ('Handles' evenhandlers)"

#Region " Ziekteverzuim Plannen"

    ''' <summary>
    ''' Marks every dated day checkbox that already has hours in an open request (Afgehandeld=0)
    ''' starting on or after pub_dBeginDatum: it sums that date's hours per work code, then colours,
    ''' ticks and extends the tooltip of the box. Rows whose work code matches none of the four
    ''' codes are ignored, so a date with only such rows stays unmarked.
    ''' </summary>
    Private Sub VulDagWaardenInAanvraag()

        Dim sSQL As String
        Dim sIngangsDatum As String


        ' The date is turned into the text form PMFuncties uses for SQL literals, so it can be
        ' placed between quotes in the query.
        sIngangsDatum = PMFuncties.sGetQueryDatumString(pub_dBeginDatum)

        'Vulling van de grid met reeds aangevraag verlof bij de huidige aanvraag
        sSQL = " SELECT " &
        "DatumVerlof, " &
        "Werkcode, " &
        "Uren " &
        "FROM tblPersoneelEigenVerlofAanvragen " &
        "LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums " &
        "ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) " &
        "WHERE PersoonID=" & pub_iPersoonID &
        " AND IngangsDatum>='" & sIngangsDatum & "'" &
        " AND Afgehandeld=0" &
        " AND Uren Is Not Null"

        _dataTable = New DataTable
        _mainDb.GetData(sSQL, _dataTable)

        Dim obj, obj1 As Object
        Dim subGrid As Grid = Nothing


        ' Walks grdMaanden, then each child Grid, each WrapPanel in it and each CheckBox in that;
        ' the typed inner loop casts every WrapPanel child to CheckBox, so any other element there
        ' raises an exception.
        For Each obj In grdMaanden.Children

            If TypeOf obj Is Grid Then

                subGrid = DirectCast(obj, Grid)

                For Each obj1 In subGrid.Children

                    If TypeOf obj1 Is System.Windows.Controls.WrapPanel Then

                        Dim itemsArray As WrapPanel = CType(obj1, WrapPanel)

                        For Each chkBox As CheckBox In itemsArray.Children


                            ' Boxes without a Tag or with an empty Tag carry no date and are
                            ' skipped.
                            If Not chkBox.Tag Is Nothing Then
                                If Not chkBox.Tag.ToString = "" Then
                                    Dim itemDate As Date = clsFuncties.DatumUitDagTag(chkBox.Tag)

                                    ' While _mainDb reports errors (ErrorCount above zero), no box
                                    ' is marked.
                                    If _mainDb.ErrorCount <= 0 Then
                                        ' The filter compares DatumVerlof with itemDate converted
                                        ' to text using the current culture.
                                        Dim drS As DataRow() = _dataTable.Select("DatumVerlof='" & itemDate & "'")

                                        Dim VVUren As Double = 0
                                        Dim BVUren As Double = 0
                                        Dim ATVUren As Double = 0
                                        Dim SVUren As Double = 0
                                        ' Example: rows of 4 hours under pub_sWerkcodeVV and 2
                                        ' under pub_sWerkcodeSV give VVUren 4 and SVUren 2; codes
                                        ' are trimmed before comparing, and a null Uren counts as
                                        ' 0.
                                        For Each dr As DataRow In drS
                                            If dr.Item("Werkcode").ToString.Trim = pub_sWerkcodeVV Then
                                                VVUren += Convert.ToDouble(PMmisc.NullValue(dr.Item("Uren"), 0))
                                            ElseIf dr.Item("Werkcode").ToString.Trim = pub_sWerkcodeBV Then
                                                BVUren += Convert.ToDouble(PMmisc.NullValue(dr.Item("Uren"), 0))
                                            ElseIf dr.Item("Werkcode").ToString.Trim = pub_sWerkcodeTvT Then
                                                ATVUren += Convert.ToDouble(PMmisc.NullValue(dr.Item("Uren"), 0))
                                            ElseIf dr.Item("Werkcode").ToString.Trim = pub_sWerkcodeSV Then
                                                SVUren += Convert.ToDouble(PMmisc.NullValue(dr.Item("Uren"), 0))
                                            End If
                                        Next
                                        ' A total of zero, e.g. 4 and -4, leaves the box
                                        ' unchanged.
                                        If (VVUren + BVUren + ATVUren + SVUren) <> 0 Then
                                            chkBox.Foreground = New SolidColorBrush(System.Windows.Media.Colors.White)
                                            chkBox.Style = Me.FindResource("PMCheckBoxAgendaStyleYellow")
                                            chkBox.IsChecked = True
                                            ' The existing tooltip is extended rather than
                                            ' replaced, so every call of this routine appends
                                            ' another block of lines.
                                            chkBox.ToolTip = chkBox.ToolTip.ToString & Environment.NewLine &
                                                             "Uren reeds in aanvraag VV: " & VVUren.ToString & Environment.NewLine &
                                                             "Uren reeds in aanvraag ATV: " & ATVUren.ToString & Environment.NewLine &
                                                             "Uren reeds in aanvraag BV: " & BVUren.ToString & Environment.NewLine &
                                                             "Uren reeds in aanvraag SV: " & SVUren.ToString & Environment.NewLine &
                                                             Environment.NewLine & "Onafgehandeld: op deze datum kunt u nu geen ziekteverzuim plannen! Annuleer eerst de verlofaanvraag of wijs deze af."
                                        End If
                                    End If
                                End If

                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Attaches chkMaJan1_Click to each day checkbox, walking the same Grid, WrapPanel and CheckBox
    ''' tree; AddHandler adds a new attachment on each call, so calling this twice makes one click
    ''' run the handler twice.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()

        Dim obj, obj1 As Object

        Dim subGrid As Grid = Nothing

        For Each obj In grdMaanden.Children

            If TypeOf obj Is Grid Then

                subGrid = DirectCast(obj, Grid)

                For Each obj1 In subGrid.Children

                    If TypeOf obj1 Is WrapPanel Then

                        Dim itemsArray As WrapPanel = CType(obj1, WrapPanel)

                        For Each chkBox As CheckBox In itemsArray.Children


                            AddHandler chkBox.Click, AddressOf chkMaJan1_Click

                        Next

                    End If

                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Loads the summed contract hours per weekday for even and odd weeks from the function rows
    ''' active on the date, binds them to grdContractUren and highlights the TextBox for that date's
    ''' weekday and week parity, which it returns. It returns Nothing when no TextBox has the
    ''' expected name.
    ''' </summary>
    Private Function VulContractInfo(ByVal dDate As Date, Optional ByVal sDatum As String = "") As TextBox

        ' Callers that already hold the query date text pass it in; an empty sDatum means it is
        ' built here from dDate.
        If sDatum = "" Then
            sDatum = PMFuncties.sGetQueryDatumString(dDate)
        End If

        Dim lblFunctie As TextBox = Nothing

        ' A row counts when the date lies between BeginDatum and EindDatum, or when it is on or
        ' after BeginDatum and EindDatum is empty. Weekgemiddelde is the two week totals divided
        ' by 2, e.g. even 36 and odd 40 gives 38.
        Dim sSQL As String = " SELECT SUM(MaEven) As MaEven, SUM(DiEven) As DiEven, SUM(WoEven) As WoEven, SUM(DoEven) As DoEven, SUM(VrEven) As VrEven, SUM(ZaEven) As ZaEven, SUM(ZoEven) As ZoEven, SUM(MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven, SUM(MaOneven) As MaOneven, SUM(DiOneven) As DiOneven, SUM(WoOneven) As WoOneven, SUM(DoOneven) As DoOneven, SUM(VrOneven) As VrOneven, SUM(ZaOneven) As ZaOneven, SUM(ZoOneven) As ZoOneven, SUM(MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven) AS TotaalOneven, SUM((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven))/2 AS Weekgemiddelde FROM tblPersoneelEigenFuncties WHERE persoonID=" & pub_iPersoonID & " AND (('" & sDatum & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sDatum & "' AND EindDatum Is Null))"
        Dim dt As New DataTable

        _mainDb.GetData(sSQL, dt)
        grdContractUren.DataContext = dt

        Dim sWeekDagNaam As String = dDate.DayOfWeek.ToString
        Dim iWeekNr As Integer = PMFuncties.GetWeekNumber(_mainDb, dDate)

        Dim sOnEven As String = ""
        Dim sDag As String = ""

        ' Example: week 37 on a Wednesday gives "Oneven" and so the name "txtWoOneven";
        ' DayOfWeek.ToString yields the English enum names whatever the culture.
        If iWeekNr Mod 2 <> 0 Then
            sOnEven = "Oneven"
        Else
            sOnEven = "Even"
        End If

        Select Case sWeekDagNaam
            Case "Monday"
                sDag = "txtMa" & sOnEven
            Case "Tuesday"
                sDag = "txtDi" & sOnEven
            Case "Wednesday"
                sDag = "txtWo" & sOnEven
            Case "Thursday"
                sDag = "txtDo" & sOnEven
            Case "Friday"
                sDag = "txtVr" & sOnEven
            Case "Saturday"
                sDag = "txtZa" & sOnEven
            Case "Sunday"
                sDag = "txtZo" & sOnEven
        End Select

        Dim bc As New System.Windows.Media.BrushConverter

        Dim tb As TextBox


        For Each obj As Object In grdContractUren.Children

            If TypeOf obj Is TextBox Then

                tb = CType(obj, TextBox)

                ' Only the matching box gets bold 12pt on light grey; every other TextBox is set
                ' back to normal 11pt on white, which clears the previous day's highlight.
                If tb.Name = sDag Then
                    tb.FontWeight = FontWeights.UltraBold
                    tb.FontSize = 12
                    tb.Background = TryCast(bc.ConvertFrom("#FFEFEFEF"), System.Windows.Media.Brush)
                    lblFunctie = tb
                Else
                    tb.FontWeight = FontWeights.Normal
                    tb.FontSize = 11
                    tb.Background = TryCast(bc.ConvertFrom("White"), System.Windows.Media.Brush)
                End If

            End If

        Next

        Return lblFunctie

    End Function

    ''' <summary>
    ''' Check of een dag al in de aanvraag/lijst (=datatable) staat, toevoegen tijd en regelijst sorteren
    ''' </summary>
    ''' <param name="chkBox">De checkbox van de geklikte tag</param>
    ''' <remarks></remarks>
    Private Sub VirtualPMdt_ZV_RegelErbij(ByVal chkBox As CheckBox)

        ' Reads the day's contract hours from the highlighted contract box, then subtracts hours
        ' already booked or, in withdraw mode, takes the negative of the found hours. It appends
        ' the row to the table for its year, recomputes that year's total and selects the new row
        ' in the list.
        Dim vdate As Date = clsFuncties.DatumUitDagTag(chkBox.Tag)
        Dim vjaar As Integer = vdate.Year

        Dim sDagNaam As String = vdate.DayOfWeek.ToString
        Dim sWeekDag As String = ""
        Dim sPlanDag As String = ""
        Dim dTotaleWerkuren As Double = 0
        Dim iWeek As Integer = PMFuncties.GetWeekNumber(_mainDb, vdate)
        Dim sSQL As String = ""
        Dim dBoekUren As Double = 0
        Dim dPlanUren As Double = 0
        Dim sDatum As String = PMFuncties.sGetQueryDatumString(vdate)
        Dim lblFunctie As TextBox = VulContractInfo(vdate, sDatum)

        ' When the date has no function row, or the box text is not a number, a message is shown
        ' and dTotaleWerkuren stays 0; the routine still continues and adds the row.
        Try
            dTotaleWerkuren = Convert.ToDouble(lblFunctie.Text)
        Catch ex As Exception
            PMmisc.msgBoxInfo("U hebt een datum gekozen die buiten uw functieperiode ligt. Controleer de functiegeschiedenis in de tab 'Dienst' van uw personeelskaart.", MessageBoxButton.OK, Me)
        End Try

        ' The wait cursor is set here, so both exits below (the duplicate-date exit and the normal
        ' end) reset it.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' sPlanDag picks the view column Plan1 to Plan7 (Monday to Sunday), and sWeekDag names the
        ' view's date column for that day, e.g. Thursday gives SUM(Plan4) with Do='date'.
        Select Case sDagNaam
            Case "Monday"
                sDagNaam = "Maandag"
                sWeekDag = "Ma"
                sPlanDag = "Plan1"
            Case "Tuesday"
                sDagNaam = "Dinsdag"
                sWeekDag = "Di"
                sPlanDag = "Plan2"
            Case "Wednesday"
                sDagNaam = "Woensdag"
                sWeekDag = "Wo"
                sPlanDag = "Plan3"
            Case "Thursday"
                sDagNaam = "Donderdag"
                sWeekDag = "Do"
                sPlanDag = "Plan4"
            Case "Friday"
                sDagNaam = "Vrijdag"
                sWeekDag = "Vr"
                sPlanDag = "Plan5"
            Case "Saturday"
                sDagNaam = "Zaterdag"
                sWeekDag = "Za"
                sPlanDag = "Plan6"
            Case "Sunday"
                sDagNaam = "Zondag"
                sWeekDag = "Zo"
                sPlanDag = "Plan7"
        End Select

        ' A date already present in its year's list is not added again. The cursor is reset before
        ' leaving, because the wait cursor is already set.
        For Each row As DataRow In If(vjaar = pub_iJaar1, virtualPMdtJaar1, virtualPMdtJaar2).Rows
            If CDate(row("Datum")) = vdate Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            End If
        Next

        Dim bGeboekt As Boolean = False

        ' A tooltip containing "Geboekt" means the day is already booked: hours are then summed
        ' from tblDagregistraties rows without an ArtikelID, otherwise from the planned hours
        ' under pub_sWerkcodeZV.
        If chkBox.ToolTip.ToString.Contains("Geboekt") Then
            bGeboekt = True
        End If

        If bGeboekt Then
            sSQL = " SELECT SUM(Aantal) AS Uren FROM tblDagregistraties WHERE PersoonID=" & pub_iPersoonID & _
                   " AND Datum='" & sDatum & "'" & " AND ArtikelID Is Null"

        Else
            sSQL = " SELECT SUM(" & sPlanDag & ") AS Uren FROM vwPlanningPerDagDatum WHERE PersoonID=" & pub_iPersoonID & _
                   " AND Werkcode='" & pub_sWerkcodeZV & "' AND " & sWeekDag & "='" & sDatum & "'"
        End If

        ' The SUM query returns one row; a NULL sum fails conversion, the error is swallowed and
        ' dBoekUren stays 0.
        Dim dr As Odbc.OdbcDataReader = _readerDb.GetReader(sSQL)

        If dr.HasRows Then
            While dr.Read
                Try
                    dBoekUren = Convert.ToDouble(dr("Uren"))
                Catch vEx As Exception
                End Try

            End While
        End If
        dr.Close()

        ' Plan mode: booked gives contract minus booked, e.g. 8 - 5.5 = 2.5, unbooked gives the
        ' full contract hours, and a negative result such as 6 - 7 is raised to 0. Withdraw mode:
        ' the found hours are negated, e.g. 8 becomes -8, and any positive result becomes 0.
        If Not pub_bIsPlanningVerwijderenJN Then
            If bGeboekt Then
                dPlanUren = Math.Round(dTotaleWerkuren - dBoekUren, 2)
            Else
                dPlanUren = Math.Round(dTotaleWerkuren, 2)
            End If
            If dPlanUren < 0 Then
                dPlanUren = 0
            End If
        Else
            dPlanUren = Math.Round(-dBoekUren, 2)
            If dPlanUren > 0 Then dPlanUren = 0
        End If

        ' virtualID is one counter shared by both years, so IDs stay unique across the two tables;
        ' TimeUP, TimeDOWN and the list selection find rows by it.
        virtualID += 1

        ' Any year other than pub_iJaar1 goes to the year-2 table.
        If vjaar = pub_iJaar1 Then
            'jaar 1
            Dim rijNieuw As DataRow = virtualPMdtJaar1.NewRow

            rijNieuw("VirtualID") = virtualID
            rijNieuw("PersoonID") = pub_iPersoonID
            rijNieuw("Dag") = sDagNaam

            rijNieuw("Datum") = vdate
            rijNieuw("Week") = iWeek
            ' Hours are stored as text in the "#0.00" format, e.g. 7.5 becomes "7.50"; the
            ' routines that sum or adjust them convert the text back to numbers.
            rijNieuw("ContracturenDag") = String.Format("{0:#0.00}", dTotaleWerkuren)

            rijNieuw("UrenZiekGepland") = String.Format("{0:#0.00}", dPlanUren)

            virtualPMdtJaar1.Rows.Add(rijNieuw)
            ' AcceptChanges commits the new row, and the view sort keeps the list in date order,
            ' whatever order the days were clicked in.
            virtualPMdtJaar1.AcceptChanges()
            virtualPMdtJaar1.DefaultView.Sort = "Datum ASC"

            BerekenVirtueelSaldo(pub_iJaar1)

            ' Switches to the tab of the row's year; the list selection runs only when that list
            ' has items.
            tabCtrl.SelectedIndex = 0

            If lvwVerlofAanvraagJaar1.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwVerlofAanvraagJaar1, "VirtualID", virtualID.ToString)

                lvwVerlofAanvraagJaar1.ScrollIntoView(lvwVerlofAanvraagJaar1.Items(lvwVerlofAanvraagJaar1.SelectedIndex))

            End If

        Else
            'jaar 2
            Dim rijNieuw As DataRow = virtualPMdtJaar2.NewRow

            rijNieuw("VirtualID") = virtualID
            rijNieuw("PersoonID") = pub_iPersoonID
            rijNieuw("Dag") = sDagNaam
            rijNieuw("Datum") = vdate
            rijNieuw("Week") = iWeek
            rijNieuw("ContracturenDag") = String.Format("{0:#0.00}", dTotaleWerkuren)
            rijNieuw("UrenZiekGepland") = String.Format("{0:#0.00}", dPlanUren)
            virtualPMdtJaar2.Rows.Add(rijNieuw)
            virtualPMdtJaar2.AcceptChanges()

            virtualPMdtJaar2.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar2)

            tabCtrl.SelectedIndex = 1

            If lvwVerlofAanvraagJaar2.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwVerlofAanvraagJaar2, "VirtualID", virtualID.ToString)

                lvwVerlofAanvraagJaar2.ScrollIntoView(lvwVerlofAanvraagJaar2.Items(lvwVerlofAanvraagJaar2.SelectedIndex))

            End If

        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Check of een dag al in de aanvraag/lijst (=datatable) staat, verwijderen tijd en regelijst sorteren
    ''' </summary>
    ''' <param name="chk">De checkbox van de dag</param>
    ''' <remarks></remarks>
    Private Sub VirtualPMdt_RegelEraf(ByVal chk As CheckBox)

        ' Refreshes the contract panel for the date, deletes every row of that date from its
        ' year's table, commits the deletion and recomputes the total.
        Dim vdate As Date = clsFuncties.DatumUitDagTag(chk.Tag)
        Dim vjaar As Integer = vdate.Year

        VulContractInfo(vdate)

        If vjaar = pub_iJaar1 Then

            ' The filter compares Datum with vdate converted to text using the current culture.
            Dim drS As DataRow() = virtualPMdtJaar1.Select("Datum='" & vdate.ToString & "'")

            For i As Integer = 0 To drS.Length - 1
                drS(i).Delete()
            Next
            virtualPMdtJaar1.AcceptChanges()
            virtualPMdtJaar1.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar1)
        Else

            Dim drS As DataRow() = virtualPMdtJaar2.Select("Datum='" & vdate.ToString & "'")

            For i As Integer = 0 To drS.Length - 1
                drS(i).Delete()
            Next
            virtualPMdtJaar2.AcceptChanges()
            virtualPMdtJaar2.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar2)
        End If
    End Sub

    ''' <summary>
    ''' Adds a quarter hour to the row with the given VirtualID; in withdraw mode the value is
    ''' capped at 0, e.g. -0.25 becomes 0.00 and then stays 0.00. Conversion errors are swallowed,
    ''' and the total is recomputed in every case.
    ''' </summary>
    Private Sub TimeUP(ByVal dt As DataTable, ByVal iID As Integer, ByVal iJaar As Integer)


        Dim drs As DataRow() = dt.Select("VirtualID=" & iID & "")

        Try
            For Each dr As DataRow In drs
                ' The stored text, e.g. "7.50", is converted implicitly to Double.
                Dim dUren As Double = dr("UrenZiekGepland")
                dUren = dUren + 0.25
                If pub_bIsPlanningVerwijderenJN Then
                    If dUren > 0 Then dUren = 0
                End If
                dr("UrenZiekGepland") = String.Format("{0:#0.00}", Convert.ToDouble(dUren))
            Next

            dt.AcceptChanges()

        Catch ex As Exception

        End Try


        BerekenVirtueelSaldo(iJaar)

    End Sub

    ''' <summary>
    ''' Subtracts a quarter hour from the row with the given VirtualID; in plan mode the value
    ''' cannot go below 0, e.g. 0.25 becomes 0.00, while in withdraw mode it can go further below
    ''' zero.
    ''' </summary>
    Private Sub TimeDOWN(ByVal dt As DataTable, ByVal iID As Integer, ByVal iJaar As Integer)


        Dim drs As DataRow() = dt.Select("VirtualID=" & iID & "")

        Try
            For Each dr As DataRow In drs
                Dim dUren As Double = dr("UrenZiekGepland")
                dUren = dUren - 0.25
                If Not pub_bIsPlanningVerwijderenJN Then
                    If dUren < 0 Then dUren = 0
                End If
                dr("UrenZiekGepland") = String.Format("{0:#0.00}", Convert.ToDouble(dUren))

            Next
            dt.AcceptChanges()

        Catch ex As Exception

        End Try


        BerekenVirtueelSaldo(iJaar)

    End Sub

    ''' <summary>
    ''' Sums UrenZiekGepland over every row of the year's table, rewrites each value as "#0.00",
    ''' shows the total with a mode-specific text and stores it in pub_iAanvraagUrenJaar1 or
    ''' pub_iAanvraagUrenJaar2. A value that cannot be converted sets that year's total to 0 and
    ''' shows "Foute invoer!".
    ''' </summary>
    Private Sub BerekenVirtueelSaldo(ByVal iJaar As Integer)
        Dim dUren As Double = 0

        If iJaar = pub_iJaar1 Then
            Try
                For Each dr As DataRow In virtualPMdtJaar1.Rows
                    dUren += dr("UrenZiekGepland")
                    dr("UrenZiekGepland") = String.Format("{0:#0.00}", CDbl(dr("UrenZiekGepland")))
                Next
                virtualPMdtJaar1.AcceptChanges()
                If pub_bIsPlanningVerwijderenJN = False Then
                    lblUrenInAanvraagJaar1.Text = "Uren in ziekmelding: " & String.Format("{0:#0.00}", Convert.ToDouble(dUren))
                Else
                    lblUrenInAanvraagJaar1.Text = "In te trekken uren: " & String.Format("{0:#0.00}", Convert.ToDouble(dUren))
                End If
                pub_iAanvraagUrenJaar1 = dUren
            Catch ex As Exception
                pub_iAanvraagUrenJaar1 = 0
                lblUrenInAanvraagJaar1.Text = "Foute invoer!"
                FunctiesLocal.SetColorOfText(lblUrenInAanvraagJaar1, -1)
            End Try
        Else
            Try
                For Each dr As DataRow In virtualPMdtJaar2.Rows
                    dUren += dr("UrenZiekGepland")
                    dr("UrenZiekGepland") = String.Format("{0:#0.00}", CDbl(dr("UrenZiekGepland")))
                Next
                virtualPMdtJaar2.AcceptChanges()
                If pub_bIsPlanningVerwijderenJN = False Then
                    lblUrenInAanvraagJaar2.Text = "Uren in ziekmelding: " & String.Format("{0:#0.00}", Convert.ToDouble(dUren))
                Else
                    lblUrenInAanvraagJaar2.Text = "In te trekken uren: " & String.Format("{0:#0.00}", Convert.ToDouble(dUren))
                End If
                pub_iAanvraagUrenJaar2 = dUren
            Catch ex As Exception
                pub_iAanvraagUrenJaar2 = 0
                lblUrenInAanvraagJaar2.Text = "Foute invoer!"
                FunctiesLocal.SetColorOfText(lblUrenInAanvraagJaar2, -1)
            End Try
        End If

        ' The button looks at both years: plan mode needs a positive total in either year,
        ' withdraw mode a negative one. For example, year 1 at 3.00 and year 2 at 0 enables it in
        ' plan mode.
        If Not pub_bIsPlanningVerwijderenJN Then
            If pub_iAanvraagUrenJaar1 > 0 OrElse pub_iAanvraagUrenJaar2 > 0 Then
                cmdAanvragen.IsEnabled = True
            Else
                cmdAanvragen.IsEnabled = False
            End If
        Else
            If pub_iAanvraagUrenJaar1 < 0 OrElse pub_iAanvraagUrenJaar2 < 0 Then 'moeten negatief zijn!
                cmdAanvragen.IsEnabled = True
            Else
                cmdAanvragen.IsEnabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes each year's table under pub_sWerkcodeZV through PlanningZVWegschrijven, restores the
    ''' cursor, shows the message that fits the mode and closes the window.
    ''' </summary>
    Private Sub PlanningBevestigen()
        ' wegschrijven van de aanvraag

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim sWerkcode As String = pub_sWerkcodeZV

        ' A year whose total is 0 is not written, even when its table holds rows, e.g. rows that
        ' are all at 0.00.
        If pub_iAanvraagUrenJaar1 <> 0 Then
            PlanningZVWegschrijven(sWerkcode, virtualPMdtJaar1)
            For Each dr As DataRow In virtualPMdtJaar1.Rows
                Dim dDatum As Date = CDate(dr.Item("Datum"))
                Dim sDatum As String = dDatum.ToString("dd-MM-yyyy")
            Next
        End If

        If pub_iAanvraagUrenJaar2 <> 0 Then
            PlanningZVWegschrijven(sWerkcode, virtualPMdtJaar2)
            For Each dr As DataRow In virtualPMdtJaar2.Rows
                Dim dDatum As Date = CDate(dr.Item("Datum"))
                Dim sDatum As String = dDatum.ToString("dd-MM-yyyy")
            Next
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        If Not pub_bIsPlanningVerwijderenJN Then
            PMmisc.msgBoxInfo("Het (verwachte) ziekteverzuim is vastgelegd in de planning.", MessageBoxButton.OK, Me)
        Else
            PMmisc.msgBoxInfo("Het geplande ziekteverzuim is ongedaan gemaakt.", MessageBoxButton.OK, Me)
        End If

        ' Closing the window ends the planning session.
        Me.Close()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub


#End Region

#End Region

End Class
