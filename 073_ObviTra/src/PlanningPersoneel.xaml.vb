' Marks day tiles in this window's month calendar with a person's planned and booked hours.
' VulDagWaardenPlanning loads planning rows from vwPlanningPerDagDatum, and VulDagWaardenUren
' loads registrations from tblDagregistraties. Both load rows for pub_iPersoonID from
' pub_dBeginDatum onward into the shared _dataTable. Each method then walks the month grids under
' grdMaanden down to the check box tiles, reads each tile's date from its Tag and sums that date's
' hours per work code. When the sum qualifies, it checks the tile, restyles it and appends the
' hours to its tooltip. Both methods write the same tile properties, so a day marked by both keeps
' the style of whichever ran last and shows both tooltip blocks.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class SickLeavePlanningWindow
    Inherits Window

#Region "DAGSTANDEN"

    ''' <summary>
    ''' Fills the calendar tiles with planned hours: loads the person's planning rows once, then
    ''' gives each dated tile the sum of the hour columns whose day column equals its date. In
    ''' delete mode (pub_bIsPlanningVerwijderenJN) only ZV hours decide whether a tile is marked.
    ''' </summary>
    Private Sub VulDagWaardenPlanning()

        ' Planning per dag
        Dim strDatum As String = ""
        ' The begin date, formatted by PMFuncties for use in a query, is the lower bound for the
        ' planning rows.
        strDatum = PMFuncties.sGetQueryDatumString(pub_dBeginDatum)

        Dim strQuery As String = ""
        ' Each row of the view carries seven date columns, Ma to Zo, paired with the hour columns
        ' Plan1 to Plan7. Only rows whose Van is on or after the begin date are loaded.
        strQuery = " SELECT * FROM vwPlanningPerDagDatum WHERE PersoonID=" & pub_iPersoonID
        strQuery &= " AND Van>='" & strDatum & "'"

        ' Replaces the shared _dataTable. VulDagWaardenUren replaces it too, so its contents
        ' belong to whichever method filled it last.
        _dataTable = New DataTable
        _mainDb.GetData((strQuery), _dataTable)

        ' Only direct children are searched at each level: Grid under grdMaanden, then WrapPanel
        ' under each Grid. Elements of other types at those two levels are skipped.
        For Each obj As Object In grdMaanden.Children
            If TypeOf obj Is Grid Then
                Dim grdMaand As Grid = TryCast(obj, Grid)
                For Each objGrid As Object In grdMaand.Children
                    If TypeOf objGrid Is WrapPanel Then
                        Dim wpMaand As WrapPanel = TryCast(objGrid, WrapPanel)
                        ' Every child of the WrapPanel is cast to CheckBox by the loop itself, so
                        ' the panels must hold check boxes only, or the cast throws
                        ' InvalidCastException.
                        For Each objChkKnop As CheckBox In wpMaand.Children
                            ' Tiles without a Tag, or with an empty one, have no date and are left
                            ' untouched.
                            If Not objChkKnop.Tag Is Nothing AndAlso objChkKnop.Tag.ToString <> "" Then

                                ' The Tag holds the date in day-month-year order.
                                Dim dStartDatum As Date = clsFuncties.DatumUitDagTag(objChkKnop.Tag)

                                ' Als er geen DB-errors optreden
                                If _mainDb.ErrorCount <= 0 Then

                                    ' datarows selecteren
                                    Dim drRows As DataRow()
                                    ' A row matches when any of its seven day columns equals the
                                    ' tile's date. The filter only narrows the rows; the loop
                                    ' below re-checks each column to find which PlanN column
                                    ' belongs to this date.
                                    drRows = _dataTable.Select("Ma='" & dStartDatum & "' OR Di='" & dStartDatum & "' OR Wo='" & dStartDatum _
                                    & "' OR Do='" & dStartDatum & "' OR Vr='" & dStartDatum & "' OR Za='" & dStartDatum & "' OR Zo='" & dStartDatum & "'" & "")

                                    'Controleren of er  ingeplande uren zijn
                                    Dim dGeplandeUrenVV, dGeplandeUrenBV, dGeplandeUrenTvT, dGeplandeUrenSV, dGeplandeUrenZV As Double
                                    ' Accumulates hours of every code other than ZV, independently
                                    ' of the four counters above.
                                    Dim dGeplandeUrenANDERE As Double
                                    Dim dTotaalIPlanning As Double
                                    dGeplandeUrenVV = 0
                                    dGeplandeUrenBV = 0
                                    dGeplandeUrenTvT = 0
                                    dGeplandeUrenSV = 0
                                    dGeplandeUrenZV = 0
                                    dGeplandeUrenANDERE = 0

                                    ' The seven day blocks run independently. For a tile on a
                                    ' Wednesday, only the Wo test passes for that week's row, so
                                    ' Plan3 is the column that gets added.
                                    For Each drLijn As DataRow In drRows
                                        ' CDate runs on each day column of a matched row, so all
                                        ' seven date columns must hold dates for every row the
                                        ' filter returns.
                                        If CDate(drLijn("Ma")) = dStartDatum Then
                                            ' In delete mode the VV, BV, TvT and SV counters stay
                                            ' at zero; only the ZV/ANDERE split below runs.
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                ' The first matching code wins. A code that is none
                                                ' of the four adds nothing in this chain.
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan1"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan1"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan1"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan1"), 0))
                                                End If
                                            End If
                                            ' This split runs in both modes and regardless of the
                                            ' chain above. A Monday VV row with Plan1 = 8
                                            ' therefore adds 8 to VV and 8 to ANDERE.
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan1"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan1"), 0))
                                            End If
                                        End If
                                        ' Same two-step classification as the Monday block,
                                        ' pairing Di with Plan2. The blocks below repeat it for
                                        ' Wo/Plan3 through Zo/Plan7, so a change to one block has
                                        ' to be made in all seven.
                                        If CDate(drLijn("Di")) = dStartDatum Then
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan2"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan2"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan2"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan2"), 0))
                                                End If
                                            End If
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan2"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan2"), 0))
                                            End If
                                        End If
                                        If CDate(drLijn("Wo")) = dStartDatum Then
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan3"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan3"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan3"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan3"), 0))
                                                End If
                                            End If
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan3"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan3"), 0))
                                            End If
                                        End If
                                        If CDate(drLijn("Do")) = dStartDatum Then
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan4"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan4"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan4"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan4"), 0))
                                                End If
                                            End If
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan4"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan4"), 0))
                                            End If
                                        End If
                                        If CDate(drLijn("Vr")) = dStartDatum Then
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan5"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan5"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan5"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan5"), 0))
                                                End If
                                            End If
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan5"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan5"), 0))
                                            End If
                                        End If
                                        If CDate(drLijn("Za")) = dStartDatum Then
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan6"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan6"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan6"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan6"), 0))
                                                End If
                                            End If
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan6"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan6"), 0))
                                            End If
                                        End If
                                        If CDate(drLijn("Zo")) = dStartDatum Then
                                            If Not pub_bIsPlanningVerwijderenJN Then
                                                If drLijn("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    dGeplandeUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan7"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    dGeplandeUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan7"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    dGeplandeUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan7"), 0))
                                                ElseIf drLijn("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    dGeplandeUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan7"), 0))
                                                End If
                                            End If
                                            If drLijn("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dGeplandeUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan7"), 0))
                                            Else
                                                dGeplandeUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Plan7"), 0))
                                            End If
                                        End If
                                    Next

                                    ' Only whether the total is nonzero is used below. Opposite
                                    ' signs can cancel: +4 VV and −4 ANDERE give 0, and the tile
                                    ' stays unmarked.
                                    dTotaalIPlanning = dGeplandeUrenVV + dGeplandeUrenBV + dGeplandeUrenTvT + dGeplandeUrenSV + dGeplandeUrenZV + dGeplandeUrenANDERE

                                    ' Normal mode marks any day with a nonzero total. Delete mode
                                    ' marks only days with ZV hours. For example, with 6 ANDERE
                                    ' hours and 0 ZV, the tile is marked in normal mode but not in
                                    ' delete mode.
                                    If (Not pub_bIsPlanningVerwijderenJN AndAlso dTotaalIPlanning <> 0) OrElse (pub_bIsPlanningVerwijderenJN AndAlso dGeplandeUrenZV <> 0) Then

                                        ' Enkel de planning tonen
                                        ' A locally set Foreground takes precedence over a
                                        ' Foreground setter in the style assigned next, so the
                                        ' text stays white.
                                        objChkKnop.Foreground = New SolidColorBrush(Colors.White)
                                        ' FindResource throws if the key cannot be resolved from
                                        ' this window's resources. Assigning the style replaces
                                        ' any earlier one, including one set by VulDagWaardenUren.
                                        objChkKnop.Style = DirectCast(FindResource("PMCheckBoxAgendaStyleGreen"), Style)
                                        ' Setting IsChecked raises the Checked event, so any
                                        ' handler attached to the tile runs at this point as well.
                                        objChkKnop.IsChecked = True

                                        If Not pub_bIsPlanningVerwijderenJN Then
                                            ' The existing tooltip is converted to text and
                                            ' extended, so ToolTip must already be set on every
                                            ' dated tile. Each call adds another block, and the
                                            ' TvT sum appears under the label ATV.
                                            objChkKnop.ToolTip = objChkKnop.ToolTip.ToString & Environment.NewLine _
                                                & "Gepland uren VV: " & dGeplandeUrenVV.ToString & Environment.NewLine _
                                                & "Gepland uren ATV: " & dGeplandeUrenTvT.ToString & Environment.NewLine _
                                                & "Gepland uren BV: " & dGeplandeUrenBV.ToString & Environment.NewLine _
                                                & "Gepland uren SV: " & dGeplandeUrenSV.ToString & Environment.NewLine _
                                                & "Gepland uren ZV: " & dGeplandeUrenZV.ToString & Environment.NewLine _
                                                & "Gepland andere uren: " & dGeplandeUrenANDERE.ToString
                                        Else
                                            ' In delete mode only the ZV line is appended,
                                            ' matching the ZV-only condition above.
                                            objChkKnop.ToolTip = objChkKnop.ToolTip.ToString & Environment.NewLine _
                                                & "Gepland uren ZV: " & dGeplandeUrenZV.ToString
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
    ''' Fills the calendar tiles with booked hours: loads the person's daily registrations from the
    ''' begin date up to now, then sums the Aantal values per tile date and work code. Any date with
    ''' a nonzero sum is marked in the alternate style.
    ''' </summary>
    Private Sub VulDagWaardenUren()

        'Geboekte uren per dag
        Dim dVanDatum As Date
        Dim sVanDatum As String
        dVanDatum = pub_dBeginDatum
        ' Same lower bound as the planning pass, formatted the same way for the query.
        sVanDatum = PMFuncties.sGetQueryDatumString(dVanDatum)
        Dim dTotDatum As Date
        Dim sTotDatum As String
        ' The upper bound is the current moment, so tiles dated after now find no rows and stay as
        ' they are.
        dTotDatum = DateTime.Now
        sTotDatum = PMFuncties.sGetQueryDatumString(dTotDatum)

        Dim strQuery As String = ""
        strQuery = " SELECT * FROM tblDagregistraties WHERE PersoonID=" & pub_iPersoonID
        ' BETWEEN includes both bounds, so registrations on the begin date itself are loaded.
        strQuery &= " AND (tblDagregistraties.Datum BETWEEN '" & sVanDatum & "' AND '" & sTotDatum & "')"
        ' Registrations without a work code are excluded, so every row below has a WerkcodeID to
        ' compare.
        strQuery &= " AND WerkcodeID Is Not Null"

        ' Overwrites the shared table, dropping any planning rows loaded into it earlier.
        _dataTable = New DataTable
        _mainDb.GetData((strQuery), _dataTable)

        For Each obj As Object In grdMaanden.Children
            If TypeOf obj Is Grid Then
                Dim grdMaand As Grid = TryCast(obj, Grid)
                For Each objGrid As Object In grdMaand.Children
                    If TypeOf objGrid Is WrapPanel Then
                        Dim wpMaand As WrapPanel = TryCast(objGrid, WrapPanel)
                        For Each objChkKnop As CheckBox In wpMaand.Children
                            If Not objChkKnop.Tag Is Nothing AndAlso objChkKnop.Tag.ToString <> "" Then

                                ' The Tag holds the date in day-month-year order.
                                Dim dStartDatum As Date = clsFuncties.DatumUitDagTag(objChkKnop.Tag)

                                ' Als er geen DB-errors optreden
                                If _mainDb.ErrorCount <= 0 Then

                                    ' datarows selecteren
                                    Dim drRows As DataRow()
                                    ' Several registrations on the same date all match and are
                                    ' summed. A tile whose date has no registration gets an empty
                                    ' array and no change.
                                    drRows = _dataTable.Select("Datum='" & dStartDatum & "'")

                                    'Controleren of er geboekte uren zijn
                                    Dim dGeboekteUrenVV, dGeboekteUrenBV, dGeboekteUrenTvT, dGeboekteUrenSV, dGeboekteUrenZV As Double
                                    Dim dGeboekteUrenANDERE As Double
                                    Dim dTotaalIUren As Double
                                    dGeboekteUrenVV = 0
                                    dGeboekteUrenBV = 0
                                    dGeboekteUrenTvT = 0
                                    dGeboekteUrenSV = 0
                                    dGeboekteUrenZV = 0
                                    dGeboekteUrenANDERE = 0

                                    For Each drLijn As DataRow In drRows

                                        ' The code is trimmed before each comparison, so
                                        ' surrounding spaces do not prevent a match. ZV is part of
                                        ' this single chain, so each row lands in exactly one
                                        ' counter. For example, two rows of 3 VV and 5 ZV give VV
                                        ' 3, ZV 5 and a total of 8.
                                        If drLijn("WerkcodeID").ToString.Trim = pub_sWerkcodeVV Then
                                            dGeboekteUrenVV += Convert.ToDouble(PMmisc.NullValue(drLijn("Aantal"), 0))
                                        ElseIf drLijn("WerkcodeID").ToString.Trim = pub_sWerkcodeBV Then
                                            dGeboekteUrenBV += Convert.ToDouble(PMmisc.NullValue(drLijn("Aantal"), 0))
                                        ElseIf drLijn("WerkcodeID").ToString.Trim = pub_sWerkcodeTvT Then
                                            dGeboekteUrenTvT += Convert.ToDouble(PMmisc.NullValue(drLijn("Aantal"), 0))
                                        ElseIf drLijn("WerkcodeID").ToString.Trim = pub_sWerkcodeSV Then
                                            dGeboekteUrenSV += Convert.ToDouble(PMmisc.NullValue(drLijn("Aantal"), 0))
                                        ElseIf drLijn("WerkcodeID").ToString.Trim = pub_sWerkcodeZV Then
                                            dGeboekteUrenZV += Convert.ToDouble(PMmisc.NullValue(drLijn("Aantal"), 0))
                                        Else
                                            dGeboekteUrenANDERE += Convert.ToDouble(PMmisc.NullValue(drLijn("Aantal"), 0))
                                        End If

                                    Next

                                    ' Each row was counted once, so this total equals the sum of
                                    ' Aantal over the day's rows.
                                    dTotaalIUren = dGeboekteUrenVV + dGeboekteUrenBV + dGeboekteUrenTvT + dGeboekteUrenSV + dGeboekteUrenZV + dGeboekteUrenANDERE

                                    ' A nonzero total marks the day. Rows summing to zero, such as
                                    ' +2 and −2, leave the tile unmarked.
                                    If (dTotaalIUren <> 0) Then
                                        objChkKnop.Foreground = New SolidColorBrush(Colors.White)
                                        ' This alternate style differs from the green planning
                                        ' style, so booked days can be told apart. It replaces
                                        ' whatever style the tile had before.
                                        objChkKnop.Style = DirectCast(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), Style)
                                        objChkKnop.IsChecked = True
                                        ' Appends to the current tooltip text, so ToolTip must not
                                        ' be Nothing. A day also marked by the planning pass shows
                                        ' both blocks, and the TvT sum is again labelled ATV.
                                        objChkKnop.ToolTip = objChkKnop.ToolTip.ToString & Environment.NewLine _
                                            & "Geboekt uren VV: " & dGeboekteUrenVV.ToString & Environment.NewLine _
                                            & "Geboekt uren ATV: " & dGeboekteUrenTvT.ToString & Environment.NewLine _
                                            & "Geboekt uren BV: " & dGeboekteUrenBV.ToString & Environment.NewLine _
                                            & "Geboekt uren SV: " & dGeboekteUrenSV.ToString & Environment.NewLine _
                                            & "Geboekt uren ZV: " & dGeboekteUrenZV.ToString & Environment.NewLine _
                                            & "Geboekt andere uren: " & dGeboekteUrenANDERE.ToString
                                    End If

                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub

#End Region

End Class
