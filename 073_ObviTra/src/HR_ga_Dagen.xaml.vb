' Marks the day checkboxes of a year calendar with the leave planned for one person and the hours
' that person has already booked, using two separate passes over the same control tree. Each pass
' loads rows for the person and pub_iSelectedJaar into the shared PMdt table. It then walks the
' Grid children of grdMaanden, the WrapPanels inside them and those panels' CheckBoxes, turning
' each non-empty Tag into a date through clsFuncties.DatumUitDagTag. Hours for that date are
' summed per work code, and a non-zero total gives the box a white foreground, a resource style, a
' check mark and extra tooltip lines appended to the existing tooltip text.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Database object both passes load their rows through; the planning pass also reads its
    ''' ErrorCount before it marks each box.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase
    ''' <summary>
    ''' Scratch table shared by both passes, and each pass replaces it with a new DataTable before
    ''' loading. After a call it holds only that pass's rows, and the other pass's rows are gone.
    ''' </summary>
    Private PMdt As DataTable

    ''' <summary>
    ''' Root of the calendar. Only its direct Grid children are searched, then the WrapPanels inside
    ''' those, and every child of such a WrapPanel is taken as a CheckBox, so any other child type
    ''' there makes the typed For Each loop throw on the cast.
    ''' </summary>
    Friend WithEvents grdMaanden As Grid

#Region "Roosterkalender"

    ''' <summary>
    ''' Adds planned hours for the four codes pub_sWerkcodeVV, pub_sWerkcodeTvT, pub_sWerkcodeBV and
    ''' pub_sWerkcodeSV to the matching day boxes. It reads rows of vwPlanningPerDagDatum, each of
    ''' which carries seven dates with seven hour columns beside them.
    ''' </summary>
    Private Sub VulDagWaardenPlanning(ByVal iMedewerkerID As Integer)

        ' Vult de dagvelden met de planning per dag

        Dim sPlanningSQL As String = ""
        ' Person and year are numbers and go into the SQL unquoted. Each code goes into a quoted
        ' SQL literal with its single quotes doubled, so a code written as A'B becomes 'A''B'.
        sPlanningSQL = " SELECT * FROM vwPlanningPerDagDatum WHERE PersoonID=" & iMedewerkerID & " AND Jaar=" & pub_iSelectedJaar
        sPlanningSQL = sPlanningSQL & " AND (Werkcode='" & Replace(pub_sWerkcodeVV, "'", "''") & "' OR Werkcode='" & Replace(pub_sWerkcodeTvT, "'", "''") & "' OR Werkcode='" & Replace(pub_sWerkcodeBV, "'", "''") & "' OR Werkcode='" & Replace(pub_sWerkcodeSV, "'", "''") & "')"
        PMdt = New DataTable
        PMdb.GetData(sPlanningSQL, PMdt)

        Dim oUIElement As Object
        Dim oGrid As Grid = Nothing
        Dim oWrappanel As WrapPanel
        Dim oBox As CheckBox

        For Each oUIElement In grdMaanden.Children

            If TypeOf (oUIElement) Is Grid Then

                oGrid = DirectCast(oUIElement, Grid)

                For Each oItem In oGrid.Children

                    If TypeOf (oItem) Is WrapPanel Then

                        oWrappanel = DirectCast(oItem, WrapPanel)

                        For Each oBox In oWrappanel.Children

                            If Not oBox.Tag Is Nothing Then

                                ' Boxes without a tag, or with an empty tag, are skipped.
                                ' Every other tag holds a date in day-month-year order.
                                If oBox.Tag.ToString <> "" Then

                                    Dim DT As DateTime = clsFuncties.DatumUitDagTag(oBox.Tag)

                                    ' Boxes are skipped while PMdb.ErrorCount is above zero.
                                    ' Because nothing in this loop touches PMdb, that count
                                    ' depends on the load done before the loop.
                                    If PMdb.ErrorCount <= 0 Then

                                        ' A row is selected when any of its seven date columns, Ma
                                        ' through Zo, equals DT. DT is placed in the filter in its
                                        ' default string form. Several rows can match the same
                                        ' day, for example one per code.
                                        Dim OpdrachtRowsPlanning() As DataRow = PMdt.Select("Ma='" & (DT) & "' OR Di='" & (DT) & "' OR Wo='" & (DT) & "' OR Do='" & (DT) & "' OR Vr='" & (DT) & "' OR Za='" & (DT) & "' OR Zo='" & (DT) & "'")

                                        ' Running totals per code for this one box; they start
                                        ' again at zero for every box.
                                        Dim iUrenVV As Double = 0
                                        Dim iUrenBV As Double = 0
                                        Dim iUrenTVT As Double = 0
                                        Dim iUrenSV As Double = 0

                                        ' Each date column is paired with the hours column at the
                                        ' same position: Ma with Plan1, Di with Plan2, and so on
                                        ' up to Zo with Plan7. A row whose Wo equals DT adds its
                                        ' Plan3 to the bucket for its Werkcode, so two such rows
                                        ' with VV hours of 4 and 3 give iUrenVV a total of 7.
                                        For Each row In OpdrachtRowsPlanning

                                            ' CType needs a date value in every matched row,
                                            ' because a null in any of the seven date columns
                                            ' makes the conversion throw. The ElseIf chain puts
                                            ' each row into at most one bucket, tested in the
                                            ' order VV, BV, TvT, SV, so if two of those codes were
                                            ' equal the earlier one would take the hours.
                                            If CType(row("Ma"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan1"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan1"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan1"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan1"), 0))
                                                End If
                                            End If

                                            If CType(row("Di"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan2"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan2"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan2"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan2"), 0))
                                                End If
                                            End If

                                            If CType(row("Wo"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan3"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan3"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan3"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan3"), 0))
                                                End If
                                            End If

                                            If CType(row("Do"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan4"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan4"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan4"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan4"), 0))
                                                End If
                                            End If

                                            If CType(row("Vr"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan5"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan5"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan5"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan5"), 0))
                                                End If
                                            End If

                                            If CType(row("Za"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan6"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan6"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan6"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan6"), 0))
                                                End If
                                            End If

                                            If CType(row("Zo"), Date) = DT Then
                                                If row("Werkcode").ToString = pub_sWerkcodeVV Then
                                                    iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Plan7"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeBV Then
                                                    iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Plan7"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                    iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Plan7"), 0))
                                                ElseIf row("Werkcode").ToString = pub_sWerkcodeSV Then
                                                    iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Plan7"), 0))
                                                End If
                                            End If

                                        Next

                                        ' Only the sum is tested, so totals that cancel leave the
                                        ' box unmarked: VV 4 and SV -4 add up to 0. A box with no
                                        ' matching rows keeps its style, check state and tooltip.
                                        If iUrenVV + iUrenBV + iUrenTVT + iUrenSV <> 0 Then

                                            oBox.Foreground = New SolidColorBrush(Colors.White)

                                            Dim sText As String = oBox.Tag.ToString
                                            ' FindResource throws if the style key cannot be
                                            ' resolved from this window.
                                            oBox.Style = CType(FindResource("PMCheckBoxAgendaStyleGreen"), Style)
                                            oBox.IsChecked = True

                                            ' Appends four lines to the tooltip the box already
                                            ' has, so a tagged box with no tooltip would fail on
                                            ' ToString. The ATV line shows the TvT total, and
                                            ' totals are printed with Double.ToString in the
                                            ' current culture, so 7.5 may appear as 7,5.
                                            oBox.ToolTip = oBox.ToolTip.ToString & Environment.NewLine & "Gepland uren VV: " & iUrenVV.ToString & _
                                                Environment.NewLine & "Gepland uren ATV: " & iUrenTVT.ToString & Environment.NewLine & "Gepland uren BV: " & iUrenBV.ToString & _
                                                Environment.NewLine & "Gepland uren SV: " & iUrenSV.ToString

                                            sText = Nothing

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
    ''' Adds the hours already registered in tblDagregistraties for the person and year, split over
    ''' the four leave codes, the sickness code and everything else. Unlike the planning pass, it
    ''' does no ErrorCount check, and each row has a single Datum rather than seven date columns.
    ''' </summary>
    Private Sub VulDagWaardenUren(ByVal iMedewerkerID As Integer)

        ' The sickness code comes from the ZiekteCode column of the Systeem row with ID 1 and is
        ' read once per call. It is tested after the four leave codes, so if it equals one of
        ' them, those hours never reach iUrenZV.
        Dim sZiekteWerkcode As String = PMdb.GetValue("ZiekteCode", "Systeem", "ID=1").ToString

        Dim sDagRegSQL As String = ""
        ' Rows without a WerkcodeID are excluded in SQL, so every loaded row lands in exactly one
        ' of the six buckets below.
        sDagRegSQL = " SELECT * FROM tblDagregistraties WHERE PersoonID=" & iMedewerkerID & " AND YEAR(tblDagRegistraties.Datum)=" & pub_iSelectedJaar & " AND WerkcodeID Is Not Null"
        PMdt = New DataTable
        PMdb.GetData(sDagRegSQL, PMdt)

        Dim oUIElement As Object
        Dim oGrid As Grid = Nothing
        Dim oWrappanel As WrapPanel
        Dim oBox As CheckBox

        For Each oUIElement In grdMaanden.Children

            If TypeOf (oUIElement) Is Grid Then

                oGrid = DirectCast(oUIElement, Grid)

                For Each oItem In oGrid.Children

                    If TypeOf (oItem) Is WrapPanel Then

                        oWrappanel = DirectCast(oItem, WrapPanel)

                        For Each oBox In oWrappanel.Children

                            If Not oBox.Tag Is Nothing Then

                                If oBox.Tag.ToString <> "" Then

                                    Dim DT As DateTime = clsFuncties.DatumUitDagTag(oBox.Tag)

                                    ' Rows are matched on the Datum column against the default
                                    ' string form of DT. Every matching row is summed, so several
                                    ' registrations on one day add up.
                                    Dim OpdrachtRowsDagreg() As DataRow = PMdt.Select("Datum='" & (DT) & "'")

                                    Dim iUrenVV As Double = 0
                                    Dim iUrenBV As Double = 0
                                    Dim iUrenTVT As Double = 0
                                    Dim iUrenSV As Double = 0
                                    Dim iUrenZV As Double = 0
                                    Dim iUrenANDER As Double = 0

                                    ' WerkcodeID is trimmed before each comparison, so a stored
                                    ' value with trailing spaces still matches its code. The
                                    ' comparison is case-sensitive, and a code that matches none
                                    ' of the five goes to iUrenANDER.
                                    For Each row In OpdrachtRowsDagreg
                                        If row("WerkcodeID").ToString.Trim = pub_sWerkcodeVV Then
                                            iUrenVV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                        ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeBV Then
                                            iUrenBV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                        ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeTvT Then
                                            iUrenTVT += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                        ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeSV Then
                                            iUrenSV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                        ElseIf row("WerkcodeID").ToString.Trim = sZiekteWerkcode Then
                                            iUrenZV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                        Else
                                            iUrenANDER += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                        End If
                                    Next

                                    ' Because iUrenANDER is part of the sum, hours under any code
                                    ' mark the day, not only leave or sickness hours.
                                    If iUrenVV + iUrenBV + iUrenTVT + iUrenSV + iUrenZV + iUrenANDER <> 0 Then
                                        ' A box whose tooltip text equals its tag text is left
                                        ' unmarked here even when hours are booked. A box is
                                        ' marked only when the two differ, which is the case, for
                                        ' instance, once the planning pass has appended its lines
                                        ' to a tooltip that started equal to the tag.
                                        If oBox.Tag.ToString <> oBox.ToolTip.ToString Then

                                            oBox.Foreground = New SolidColorBrush(Colors.White)

                                            ' Voeg achtergrond toe
                                            ' This style replaces any style set earlier,
                                            ' including the green planning style. The
                                            ' planned-hours lines stay in the tooltip.
                                            oBox.Style = CType(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), Style)
                                            ' Neither pass ever clears IsChecked, so boxes without
                                            ' hours keep whatever check state they already had.
                                            oBox.IsChecked = True

                                            ' Six lines are appended, one per bucket, including
                                            ' buckets whose total is zero. As in the planning
                                            ' pass, the box must already have a tooltip for
                                            ' ToString to succeed.
                                            oBox.ToolTip = oBox.ToolTip.ToString & Environment.NewLine & "Reeds geboekte uren VV: " & iUrenVV.ToString & _
                                                Environment.NewLine & "Reeds geboekte uren ATV: " & iUrenTVT.ToString & Environment.NewLine & "Reeds geboekte uren BV: " & iUrenBV.ToString & _
                                                Environment.NewLine & "Reeds geboekte uren SV: " & iUrenSV.ToString & Environment.NewLine & "Reeds geboekte uren ZV: " & iUrenZV.ToString & _
                                                Environment.NewLine & "Reeds geboekte andere uren: " & iUrenANDER.ToString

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

#End Region

End Class
