' Marks the day checkboxes of a month-by-month calendar with holiday names and planned hours read
' from the database. Both methods load rows into the shared _dataTable field through
' _dataBase.GetData. They then walk the same nesting in grdMaanden: each Grid child, each
' WrapPanel inside it, and each CheckBox inside that, turning a non-empty Tag into a date with
' clsFuncties.DatumUitDagTag. VulDagWaardenFeestdagen dims holiday boxes and puts the holiday
' names at the top of the tooltip. VulDagWaardenPlanning colours and checks boxes with planned
' hours and adds hour totals at the bottom of the tooltip; neither method resets boxes it does not
' match, so earlier markings stay.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Dims every day checkbox whose date is one of the ten holidays stored per row in
    ''' DatumTabelFeestdagen and puts each matching holiday name at the top of its tooltip. Each
    ''' tagged box must already have a tooltip, because its text is read with ToString.
    ''' </summary>
    Private Sub VulDagWaardenFeestdagen()
        Dim sSelect As String = ""
        ' Takes the rows whose ID lies from one below to one above pub_iJaar. For example,
        ' pub_iJaar = 2024 selects IDs 2023 to 2025, so a date in any of those three rows can
        ' match.
        sSelect = " SELECT * FROM DatumTabelFeestdagen WHERE ID BETWEEN " + CStr(pub_iJaar - 1) + " AND " + CStr(pub_iJaar + 1) + ""

        ' A fresh table replaces whatever the previous fill left in the shared field, so holiday
        ' matching never sees planning rows.
        _dataTable = New DataTable
        Try
            _dataBase.GetData(sSelect, _dataTable)
        Catch ex As Exception
            ' A failed query leaves the method silently, and no checkbox is changed.
            Exit Sub
        End Try

        Dim grdMonth As Grid = Nothing

        ' Only Grid children of grdMaanden are treated as months, and only WrapPanel children of a
        ' month are treated as days; other children are skipped.
        For Each grdObj In grdMaanden.Children
            If TypeOf grdObj Is Grid Then
                grdMonth = grdObj

                For Each panelObj In grdMonth.Children
                    If TypeOf panelObj Is WrapPanel Then
                        Dim panelDay As WrapPanel = panelObj

                        ' Every child of a day panel is taken as a CheckBox by the typed loop
                        ' variable.
                        For Each checkboxObj As CheckBox In panelDay.Children
                            ' Checkboxes with an empty Tag are skipped; any other Tag holds the date
                            ' in day-month-year order.
                            If checkboxObj.Tag IsNot Nothing AndAlso checkboxObj.Tag.ToString <> "" Then
                                Dim datumWaarde As Date = clsFuncties.DatumUitDagTag(checkboxObj.Tag)

                                ' The error count is read once per box, so when GetData recorded
                                ' errors without throwing, no box is marked.
                                If _dataBase.ErrorCount <= 0 Then
                                    ' A row matches when any of its ten holiday columns equals the
                                    ' date as written by CStr. Column names starting with a digit
                                    ' are bracketed, because DataTable filter expressions need
                                    ' that for such names.
                                    Dim dataRijen() As DataRow = _dataTable.Select("Nieuwjaarsdag='" + CStr(datumWaarde) + "' OR [1ePaasdag]='" + CStr(datumWaarde) + "' OR [2ePaasdag]='" + CStr(datumWaarde) + "' OR Koninginnedag='" + CStr(datumWaarde) + "' OR Bevrijdingsdag='" + CStr(datumWaarde) + "' OR Hemelvaartsdag='" + CStr(datumWaarde) + "' OR [1ePinksterdag]='" + CStr(datumWaarde) + "' OR [2ePinksterdag]='" + CStr(datumWaarde) + "' OR [1eKerstdag]='" + CStr(datumWaarde) + "' OR [2eKerstdag]='" + CStr(datumWaarde) + "'" + "")
                                    For Each dataRij As DataRow In dataRijen
                                        ' The same opacity is set for every matching row, so a
                                        ' date found in two rows is dimmed no further.
                                        checkboxObj.Opacity = 0.5
                                        ' Each hit puts its label in front of the current tooltip,
                                        ' so later checks end up on top. A date that is both
                                        ' Bevrijdingsdag and Hemelvaartsdag reads
                                        ' "Hemelvaartsdag", then "Bevrijdingsdag", then the
                                        ' original text.
                                        If CDate(dataRij.Item("Nieuwjaarsdag")) = datumWaarde Then checkboxObj.ToolTip = "Nieuwjaarsdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("1ePaasdag")) = datumWaarde Then checkboxObj.ToolTip = "1e Paasdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("2ePaasdag")) = datumWaarde Then checkboxObj.ToolTip = "2e Paasdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        ' The Koninginnedag column is shown with the label
                                        ' "Koningsdag".
                                        If CDate(dataRij.Item("Koninginnedag")) = datumWaarde Then checkboxObj.ToolTip = "Koningsdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("Bevrijdingsdag")) = datumWaarde Then checkboxObj.ToolTip = "Bevrijdingsdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("Hemelvaartsdag")) = datumWaarde Then checkboxObj.ToolTip = "Hemelvaartsdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("1ePinksterdag")) = datumWaarde Then checkboxObj.ToolTip = "1e Pinksterdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("2ePinksterdag")) = datumWaarde Then checkboxObj.ToolTip = "2e Pinksterdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("1eKerstdag")) = datumWaarde Then checkboxObj.ToolTip = "1e Kerstdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                        If CDate(dataRij.Item("2eKerstdag")) = datumWaarde Then checkboxObj.ToolTip = "2e Kerstdag" + Environment.NewLine + checkboxObj.ToolTip.ToString
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks the days on which the given person has planned hours, from today up to 7 January of
    ''' the year after pub_iJaar. With optAlleUren checked it sums every work code; otherwise it
    ''' sums only the Werkcode of the selected leave request. Boxes with hours turn green, are
    ''' checked and get hour lines added at the bottom of their tooltip.
    ''' </summary>
    Private Sub VulDagWaardenPlanning(ByVal iMedewerkerID As Integer)
        Dim sStartDatum As String = ""
        ' The start is today rather than a date derived from pub_iJaar, so days before today get
        ' no planning marks.
        Dim dtNu As DateTime = DateTime.Now()
        Dim sEindDatum As String = ""

        ' Both branches name 7 January of pub_iJaar + 1; only the order of month and day differs.
        ' The start date is not zero-padded: 3 April 2024 gives "4-3-2024" in MM-DD-YYYY order and
        ' "3-4-2024" otherwise.
        If App.pub_sDatumSyntax = "MM-DD-YYYY" Then
            sStartDatum = dtNu.Month.ToString + "-" + dtNu.Day.ToString + "-" + dtNu.Year.ToString
            sEindDatum = "01-07-" + (pub_iJaar + 1).ToString
        Else
            sStartDatum = dtNu.Day.ToString + "-" + dtNu.Month.ToString + "-" + dtNu.Year.ToString
            sEindDatum = "07-01-" + (pub_iJaar + 1).ToString
        End If

        Dim sSelect As String = ""
        ' The Werkcode of the selected leave request is read and trimmed even in all-hours mode,
        ' but it only filters the query and picks the tooltip line when optAlleUren is not
        ' checked.
        Dim sIDlisting As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Werkcode").ToString.Trim

        ' Rows must start on or after the start date and end on or before the end date, so a row
        ' that runs past 7 January is left out.
        If optAlleUren.IsChecked = True Then
            sSelect = " SELECT * FROM vwPlanningPerDagDatum WHERE PersoonID=" + CStr(iMedewerkerID) + " AND Van>='" + sStartDatum + "' AND TM<='" + sEindDatum + "'"
        Else
            ' Single quotes in the work code are doubled so they stay inside the SQL string
            ' literal.
            sSelect = " SELECT * FROM vwPlanningPerDagDatum WHERE PersoonID=" + CStr(iMedewerkerID) + " AND Van>='" + sStartDatum + "' AND TM<='" + sEindDatum + "' AND Werkcode='" + sIDlisting.Replace("'", "''") + "'"
        End If

        _dataTable = New DataTable
        ' Unlike the holiday fill, this call has no Try, so an exception from GetData leaves the
        ' method.
        _dataBase.GetData(sSelect, _dataTable)

        Dim grdMonth As Grid = Nothing

        For Each grdObj In grdMaanden.Children
            If TypeOf grdObj Is Grid Then
                grdMonth = grdObj

                For Each panelObj In grdMonth.Children
                    If TypeOf panelObj Is WrapPanel Then
                        Dim panelDay As WrapPanel = panelObj

                        For Each checkboxObj As CheckBox In panelDay.Children
                            If checkboxObj.Tag IsNot Nothing AndAlso checkboxObj.Tag.ToString <> "" Then
                                Dim datumWaarde As Date = clsFuncties.DatumUitDagTag(checkboxObj.Tag)

                                If _dataBase.ErrorCount <= 0 Then
                                    ' Each row spans a week with one date column per weekday, Ma
                                    ' to Zo. A row is picked when any of those dates equals the
                                    ' box's date.
                                    Dim dataRijen() As DataRow = _dataTable.Select("Ma='" + CStr(datumWaarde) + "' OR Di='" + CStr(datumWaarde) + "' OR Wo='" + CStr(datumWaarde) + "' OR Do='" + CStr(datumWaarde) + "' OR Vr='" + CStr(datumWaarde) + "' OR Za='" + CStr(datumWaarde) + "' OR Zo='" + CStr(datumWaarde) + "'" + "")
                                    ' Despite their weekday names, these five totals hold hours
                                    ' per work code: dblPlanMa for pub_sWerkcodeVV, dblPlanDi for
                                    ' pub_sWerkcodeBV, dblPlanWo for pub_sWerkcodeTvT, dblPlanDo
                                    ' for pub_sWerkcodeSV and dblPlanVr for every other code. They
                                    ' restart at zero for each box.
                                    Dim dblPlanMa As Double = 0
                                    Dim dblPlanDi As Double = 0
                                    Dim dblPlanWo As Double = 0
                                    Dim dblPlanDo As Double = 0
                                    Dim dblPlanVr As Double = 0
                                    For Each dataRij As DataRow In dataRijen
                                        ' Day column n pairs with hour column Plan n, Ma with
                                        ' Plan1 through Zo with Plan7. The row's Werkcode picks
                                        ' which total receives the hours, and PMmisc.NullValue is
                                        ' given 0 for a missing value.
                                        If CDate(dataRij.Item("Ma")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan1"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan1"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan1"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan1"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan1"), 0))
                                            End If
                                        End If
                                        ' Di pairs with Plan2; the work-code branching is the same
                                        ' as for Ma.
                                        If CDate(dataRij.Item("Di")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan2"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan2"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan2"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan2"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan2"), 0))
                                            End If
                                        End If
                                        ' Wo pairs with Plan3. For example, a BV row with 4 in
                                        ' Plan3 adds 4 to dblPlanDi, and a row with an unlisted
                                        ' code and 2 in Plan3 adds 2 to dblPlanVr.
                                        If CDate(dataRij.Item("Wo")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan3"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan3"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan3"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan3"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan3"), 0))
                                            End If
                                        End If
                                        If CDate(dataRij.Item("Do")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan4"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan4"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan4"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan4"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan4"), 0))
                                            End If
                                        End If
                                        If CDate(dataRij.Item("Vr")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan5"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan5"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan5"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan5"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan5"), 0))
                                            End If
                                        End If
                                        If CDate(dataRij.Item("Za")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan6"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan6"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan6"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan6"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan6"), 0))
                                            End If
                                        End If
                                        ' Zo pairs with Plan7. Several rows can hit the same date,
                                        ' one per work code or overlapping week, and their hours
                                        ' add up in the totals.
                                        If CDate(dataRij.Item("Zo")) = datumWaarde Then
                                            If dataRij.Item("Werkcode").ToString = pub_sWerkcodeVV Then
                                                dblPlanMa += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan7"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeBV Then
                                                dblPlanDi += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan7"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeTvT Then
                                                dblPlanWo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan7"), 0))
                                            ElseIf dataRij.Item("Werkcode").ToString = pub_sWerkcodeSV Then
                                                dblPlanDo += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan7"), 0))
                                            Else
                                                dblPlanVr += Convert.ToDouble(PMmisc.NullValue(dataRij.Item("Plan7"), 0))
                                            End If
                                        End If
                                    Next

                                    ' Als er uren ingepland zijn kleur de datumvakjes groen
                                    If dblPlanMa + dblPlanDi + dblPlanWo + dblPlanDo + dblPlanVr <> 0 Then
                                        ' The test is on the sum, so hours that cancel out, such
                                        ' as 4 and -4, leave the box unmarked. Boxes without hours
                                        ' are never reset, so a style set earlier stays.
                                        Dim brushCheckBoxForeground As SolidColorBrush = New SolidColorBrush(Colors.White)
                                        checkboxObj.Foreground = brushCheckBoxForeground
                                        ' The foreground is a local value and so still wins over
                                        ' anything the green style sets for it.
                                        Dim styleCheckBox As Style = FindResource("PMCheckBoxAgendaStyleGreen")
                                        checkboxObj.Style = styleCheckBox
                                        checkboxObj.IsChecked = True
                                        If optAlleUren.IsChecked = True Then
                                            ' Five lines are added in the order VV, ATV, BV, SV
                                            ' and other hours. The ATV line shows dblPlanWo, the
                                            ' total for pub_sWerkcodeTvT.
                                            checkboxObj.ToolTip = checkboxObj.ToolTip.ToString + Environment.NewLine + "Gepland uren VV: " + dblPlanMa.ToString + Environment.NewLine + "Gepland uren ATV: " + dblPlanWo.ToString + Environment.NewLine + "Gepland uren BV: " + dblPlanDi.ToString + Environment.NewLine + "Gepland uren SV: " + dblPlanDo.ToString + Environment.NewLine + "Gepland andere uren: " + dblPlanVr.ToString
                                        Else
                                            ' Only the line for the selected work code is added.
                                            ' If that code is none of the four, its hours go to
                                            ' dblPlanVr: the box still turns green and checked,
                                            ' but no hour line is added.
                                            If sIDlisting = pub_sWerkcodeVV Then
                                                checkboxObj.ToolTip = checkboxObj.ToolTip.ToString + Environment.NewLine + "Gepland uren VV: " + dblPlanMa.ToString
                                            ElseIf sIDlisting = pub_sWerkcodeBV Then
                                                checkboxObj.ToolTip = checkboxObj.ToolTip.ToString + Environment.NewLine + "Gepland uren BV: " + dblPlanDi.ToString
                                            ElseIf sIDlisting = pub_sWerkcodeTvT Then
                                                checkboxObj.ToolTip = checkboxObj.ToolTip.ToString + Environment.NewLine + "Gepland uren ATV: " + dblPlanWo.ToString
                                            ElseIf sIDlisting = pub_sWerkcodeSV Then
                                                checkboxObj.ToolTip = checkboxObj.ToolTip.ToString + Environment.NewLine + "Gepland uren SV: " + dblPlanDo.ToString
                                            End If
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
