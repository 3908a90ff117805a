' Marks the days in a leave-request calendar that already have planned hours for the current
' person. VulDagWaardenPlanning loads that person's weekly planning rows into the shared
' _dataTable field. It then walks the day check boxes nested in grdMaanden and, for each box's
' date, sums the planned hours per work-code bucket from every row and day column that falls on
' that date. Days with hours are restyled green, checked and given an hour breakdown in their
' tooltip. If sick-leave hours are found, the tooltip instead says leave cannot be requested for
' that day. pub_dBeginDatum, pub_iPersoonID and the pub_sWerkcode values must be set before the
' call.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class LeaveRequestWindow
    Inherits Window

    ''' <summary>
    ''' Reads the planning data and then changes only those day boxes that have planned hours. A box
    ''' with no hours keeps its current style, check state and tooltip, because the method never
    ''' resets a box. Each call appends another breakdown block to the tooltips of boxes it marks.
    ''' </summary>
    Private Sub VulDagWaardenPlanning()
        Dim sVanstring As String = ""
        'first do selection query
        Dim dVan As Date = pub_dBeginDatum.AddDays(-6)
        sVanstring = PMFuncties.sGetQueryDatumString(dVan)
        Dim sSqlSelect As String = ""

        ' The person id and the formatted date are joined straight into the SQL text, so the
        ' query's meaning depends on what those two values contain.
        sSqlSelect = " SELECT * FROM vwPlanningPerDagDatum WHERE PersoonID=" & pub_iPersoonID & " AND Van>='" & sVanstring & "'"

        ' A fresh table replaces whatever _dataTable held before, so any other code that reads
        ' that field afterwards sees only this person's rows from the new query.
        _dataTable = New DataTable
        _database.GetData(sSqlSelect, _dataTable)

        Dim objChild, objChild2 As Object
        Dim oGrid1 As Grid = Nothing
        Dim oChildWrappanel As WrapPanel
        Dim oChild As CheckBox
        Dim dDatum As Date
        Dim PMDataRow As DataRow

        ' The walk goes three levels deep: grdMaanden, then each child Grid, then each WrapPanel
        ' inside it, then the boxes in that panel. Children of other types are skipped at the
        ' first two levels only.
        For Each objChild In grdMaanden.Children
            If TypeOf (objChild) Is Grid Then
                oGrid1 = DirectCast(objChild, Grid)
                For Each objChild2 In oGrid1.Children
                    If TypeOf (objChild2) Is WrapPanel Then
                        oChildWrappanel = DirectCast(objChild2, WrapPanel)
                        ' The loop variable is typed CheckBox, so every child of these wrap panels
                        ' must be a CheckBox. Any other element would fail the implicit cast at
                        ' run time.
                        For Each oChild In oChildWrappanel.Children
                            ' Only check boxes with a non-empty Tag stand for a day. That Tag holds
                            ' the date in day-month-year order.
                            If oChild.Tag IsNot Nothing AndAlso oChild.Tag.ToString <> "" Then
                                dDatum = clsFuncties.DatumUitDagTag(oChild.Tag)
                                ' The load's error count is checked per box. If the query reported
                                ' any error, the boxes are left exactly as they were.
                                If _database.ErrorCount <= 0 Then
                                    ' Keeps only the rows in which at least one of the seven day
                                    ' columns equals this date. The date is embedded in the filter
                                    ' text by string concatenation, and each column is then
                                    ' compared again below with CDate.
                                    Dim PMDataRows() As DataRow = _dataTable.Select("Ma='" & dDatum & "' OR Di='" & dDatum & "' OR Wo='" & dDatum & "' OR Do='" & dDatum & "' OR Vr='" & dDatum & "' OR Za='" & dDatum & "' OR Zo='" & dDatum & "'" & "")

                                    ' There are six hour buckets, one per known work code plus one
                                    ' for every other code. They are reset for each day box, so
                                    ' totals never carry over between days.
                                    Dim dPlanneduurenVV As Double = 0
                                    Dim dPlanneduurenBV As Double = 0
                                    Dim dPlanneduurenTvT As Double = 0
                                    Dim dPlanneduurenSV As Double = 0
                                    Dim dPlanneduurenZV As Double = 0
                                    Dim dPlanneduurenAV As Double = 0
                                    ' Within one row, every day column equal to dDatum adds its
                                    ' own hours: Ma uses Plan1, Di uses Plan2, and so on up to Zo
                                    ' with Plan7. A row can count more than once only if several
                                    ' of its day columns hold the same date. A null hours value
                                    ' counts as 0.
                                    For Each PMDataRow In PMDataRows
                                        If CDate(PMDataRow("Ma")) = dDatum Then
                                            ' Work codes are tested in the fixed order VV, BV,
                                            ' TvT, SV, ZV, and the first match wins. If two of
                                            ' these codes were equal, the later bucket would never
                                            ' be filled.
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan1"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan1"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan1"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan1"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan1"), 0))
                                            Else
                                                ' Any work code that matches none of the five known
                                                ' codes lands in the other-hours bucket. Such hours
                                                ' still count towards the total that marks the day.
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan1"), 0))
                                            End If
                                        End If
                                        ' This block has the same structure as the Monday block.
                                        ' Only the day column and its paired Plan column change,
                                        ' here Di with Plan2.
                                        If CDate(PMDataRow("Di")) = dDatum Then
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan2"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan2"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan2"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan2"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan2"), 0))
                                            Else
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan2"), 0))
                                            End If
                                        End If
                                        If CDate(PMDataRow("Wo")) = dDatum Then
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan3"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan3"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan3"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan3"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan3"), 0))
                                            Else
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan3"), 0))
                                            End If
                                        End If
                                        If CDate(PMDataRow("Do")) = dDatum Then
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan4"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan4"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan4"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan4"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan4"), 0))
                                            Else
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan4"), 0))
                                            End If
                                        End If
                                        If CDate(PMDataRow("Vr")) = dDatum Then
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan5"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan5"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan5"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan5"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan5"), 0))
                                            Else
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan5"), 0))
                                            End If
                                        End If
                                        If CDate(PMDataRow("Za")) = dDatum Then
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan6"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan6"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan6"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan6"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan6"), 0))
                                            Else
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan6"), 0))
                                            End If
                                        End If
                                        ' This is the last day column, Zo with Plan7, and its
                                        ' hours are added to the buckets in the same way as the
                                        ' six blocks above.
                                        If CDate(PMDataRow("Zo")) = dDatum Then
                                            If PMDataRow("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dPlanneduurenVV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan7"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dPlanneduurenBV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan7"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dPlanneduurenTvT += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan7"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dPlanneduurenSV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan7"), 0))
                                            ElseIf PMDataRow("Werkcode").ToString = pub_sWerkcodeZV Then
                                                dPlanneduurenZV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan7"), 0))
                                            Else
                                                dPlanneduurenAV += Convert.ToDouble(PMmisc.NullValue(PMDataRow("Plan7"), 0))
                                            End If
                                        End If
                                    Next
                                    ' Worked example for one date. One row has Ma equal to the
                                    ' date, the VV code and a Plan1 of 4. A second row has Ma
                                    ' equal to the date, an unknown code and a Plan1 of 2.5. The
                                    ' buckets end as VV 4 and AV 2.5, giving a total of 6.5.
                                    Dim dTotaaluren As Double = dPlanneduurenVV + dPlanneduurenBV + dPlanneduurenTvT + dPlanneduurenSV + dPlanneduurenZV + dPlanneduurenAV
                                    ' A day is marked only when the summed hours are non-zero.
                                    ' Positive and negative entries that cancel out to exactly 0
                                    ' leave the box unchanged.
                                    If dTotaaluren <> 0 Then
                                        oChild.Foreground = New Media.SolidColorBrush(Media.Colors.White)
                                        ' FindResource throws if the PMCheckBoxAgendaStyleGreen
                                        ' resource cannot be found from this window. The style is
                                        ' looked up again for every marked day.
                                        Dim oStyleDay As Style = DirectCast(Me.FindResource("PMCheckBoxAgendaStyleGreen"), Style)
                                        oChild.Style = oStyleDay
                                        ' The box is checked in code to show that the day already
                                        ' has planned hours. Other handlers of the check state may
                                        ' react to this.
                                        oChild.IsChecked = True
                                        ' Sick-leave hours decide which tooltip is shown. Because
                                        ' the breakdown branch runs only when ZV is 0, its ZV line
                                        ' always reads 0.
                                        If dPlanneduurenZV = 0 Then
                                            ' The breakdown is appended to the existing tooltip
                                            ' text, so every box that gets here must already have
                                            ' a tooltip. Calling ToString on a missing tooltip
                                            ' would throw.
                                            oChild.ToolTip = oChild.ToolTip.ToString & Environment.NewLine & "Gepland uren VV: " & dPlanneduurenVV.ToString & Environment.NewLine & "Gepland uren ATV: " & dPlanneduurenTvT.ToString & Environment.NewLine & "Gepland uren BV: " & dPlanneduurenBV.ToString _
                                                    & Environment.NewLine & "Gepland uren SV: " & dPlanneduurenSV.ToString & Environment.NewLine & "Gepland uren ZV: " & dPlanneduurenZV.ToString _
                                                    & Environment.NewLine & "Gepland andere uren: " & dPlanneduurenAV.ToString
                                        Else
                                            ' Here the whole tooltip is replaced rather than
                                            ' extended, so the date text the box had before is
                                            ' lost. The day stays green and checked, like any
                                            ' other day with planned hours.
                                            oChild.ToolTip = "Deze dag bevat ziekteverzuim die reeds in de planning is opgenomen! U kunt voor deze datum geen verlof aanvragen."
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
End Class
