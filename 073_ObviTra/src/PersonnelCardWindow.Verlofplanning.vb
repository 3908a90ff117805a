' Marks the leave days of one person in a month calendar by summing their planned hours per leave
' type for each day checkbox. Five leave codes come from the Systeem row with ID=1, and the
' checked option button picks which of them filter the query. That query pairs each week's seven
' dates with the hours planned for those days and loads the result into the shared PersonnelTable
' field. The rows are then matched by date against the checkboxes of one named WrapPanel inside
' grdMaanden. Any checkbox whose day has hours is restyled, ticked and given a tooltip with the
' totals.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports BRANODEX

Partial Public Class PersonnelCardWindow
    Inherits Window

    ''' <summary>
    ''' sWrapPanelName picks the one WrapPanel in grdMaanden whose checkboxes are filled in; all
    ''' other panels are left alone. Each run replaces PersonnelTable and reads txtPersoonID and the
    ''' six leave-type option buttons, so the caller should set these first.
    ''' </summary>
    Private Sub VulDagWaardenPlanning(ByVal sWrapPanelName As String)

        ' The literal text "PersoonID" in the person field means no person is loaded, so the
        ' method stops before any database call and before that text would be converted to an
        ' Integer further down.
        If txtPersoonID.Text = "PersoonID" Then
            Exit Sub
        End If

        Dim sSqlSysteem As String
        Dim sVakantieCode As String
        Dim sATVCode As String
        Dim sBijzonderCode As String
        Dim sStudieCode As String
        Dim sZiekteCode As String
        Dim sSQL1 As String

        Dim obj As Object
        'haal eerst de verlofcodes uit Systeem
        sSqlSysteem = "ID=1"
        obj = _database.GetValue("VakantieCode", "Systeem", sSqlSysteem)
        sVakantieCode = obj.ToString
        obj = _database.GetValue("ATVCode", "Systeem", sSqlSysteem)
        sATVCode = obj.ToString
        obj = _database.GetValue("BijzonderCode", "Systeem", sSqlSysteem)
        sBijzonderCode = obj.ToString
        obj = _database.GetValue("StudieCode", "Systeem", sSqlSysteem)
        sStudieCode = obj.ToString
        obj = _database.GetValue("ZiekteCode", "Systeem", sSqlSysteem)
        sZiekteCode = obj.ToString

        ' Each DatumTabel13 week row supplies Van and TM, and the query builds the seven day
        ' columns from them: Ma is Van, Di through Za are Van + 1 to Van + 5, and Zo is TM rather
        ' than Van + 6. Each day column sits next to its hours column, so Ma goes with Plan1 and
        ' Zo with Plan7. The inner join on both Week and Jaar lines each planning row up with the
        ' dates of its own week.
        sSQL1 = "Select DatumTabel13.Jaar, DatumTabel13.Week, DatumTabel13.Van, DatumTabel13.TM, DatumTabel13.Van As Ma, tblUrenPlanningPerDag.Plan1, DatumTabel13.Van + 1 As Di, " & _
                "tblUrenPlanningPerDag.Plan2, DatumTabel13.Van + 2 As Wo, tblUrenPlanningPerDag.Plan3, DatumTabel13.Van + 3 As Do, tblUrenPlanningPerDag.Plan4, DatumTabel13.Van + 4 As Vr, " & _
                "tblUrenPlanningPerDag.Plan5, DatumTabel13.Van + 5 As Za, tblUrenPlanningPerDag.Plan6, DatumTabel13.TM As Zo, tblUrenPlanningPerDag.Plan7, tblUrenPlanningPerDag.IDUrenPerdag," & _
                "tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Jaarcode, tblUrenPlanningPerDag.RelatieID, tblUrenPlanningPerDag.PersoonID " & _
                "From DatumTabel13 " &
                "INNER Join tblUrenPlanningPerDag ON DatumTabel13.Week = tblUrenPlanningPerDag.Week And DatumTabel13.Jaar = tblUrenPlanningPerDag.Jaar"

        ' Only one of the option branches below fills sSQL; if none of the six options is checked,
        ' sSQL is still an empty string when it reaches GetData.
        Dim sSQL As String = ""
        ' Every branch filters on the person, converted from txtPersoonID to Integer, and on
        ' Werkcode. The all-types option joins all five codes with OR, and each other option keeps
        ' only one code. The codes are placed in the SQL as quoted text literals.
        If optAlleVerlofTypen.IsChecked = True Then
            sSQL = sSQL1 & " WHERE PersoonID=" & CType(txtPersoonID.Text, Integer) & " AND ( (Werkcode='" & sVakantieCode & "') OR (Werkcode='" & sATVCode & "') OR (Werkcode='" & sBijzonderCode & "') OR (Werkcode='" & sStudieCode & "') OR (Werkcode='" & sZiekteCode & "') )"
        ElseIf optVV.IsChecked = True Then
            sSQL = sSQL1 & " WHERE PersoonID=" & CType(txtPersoonID.Text, Integer) & " AND ( (Werkcode='" & sVakantieCode & "') )"
        ElseIf optATV.IsChecked = True Then
            sSQL = sSQL1 & " WHERE PersoonID=" & CType(txtPersoonID.Text, Integer) & " AND ( (Werkcode='" & sATVCode & "') )"
        ElseIf optBV.IsChecked = True Then
            sSQL = sSQL1 & " WHERE PersoonID=" & CType(txtPersoonID.Text, Integer) & " AND ( (Werkcode='" & sBijzonderCode & "') )"
        ElseIf optSV.IsChecked = True Then
            sSQL = sSQL1 & " WHERE PersoonID=" & CType(txtPersoonID.Text, Integer) & " AND ( (Werkcode='" & sStudieCode & "') )"
        ElseIf optZV.IsChecked = True Then
            sSQL = sSQL1 & " WHERE PersoonID=" & CType(txtPersoonID.Text, Integer) & " AND ( (Werkcode='" & sZiekteCode & "') )"
        End If
        ' A new DataTable is made on every call, so rows from an earlier person or leave type
        ' never reach the date lookup below.
        PersonnelTable = New DataTable
        _database.GetData(sSQL, PersonnelTable)

        ' Only the WrapPanel whose Name equals sWrapPanelName is processed. Each of its children
        ' is cast straight to CheckBox, so that panel is expected to hold checkboxes only.
        For Each obj1 As Object In grdMaanden.Children
            If TypeOf obj1 Is WrapPanel Then
                Dim WrapPanel As WrapPanel = CType(obj1, WrapPanel)
                If WrapPanel.Name = sWrapPanelName Then
                    For Each obj2 As Object In WrapPanel.Children
                        Dim CheckBox As CheckBox = CType(obj2, CheckBox)
                        ' A checkbox with an empty Tag has no day to match; it is skipped and
                        ' keeps its current look.
                        If CheckBox.Tag.ToString <> "" Then
                            ' The Tag is turned into a date by clsFuncties.DatumUitDagTag. After
                            ' that, the error counter of _database is checked, and a nonzero count
                            ' skips this checkbox.
                            Dim dDate As Date = clsFuncties.DatumUitDagTag(CheckBox.Tag)
                            If _database.ErrorCount > 0 Then
                                Continue For
                            End If
                            ' The filter finds every loaded row whose week holds dDate in any of
                            ' its seven day columns, with dDate put into the expression as quoted
                            ' text. Several rows can match the same week, for example one per
                            ' leave code, and all of them are added up below.
                            Dim Rows As DataRow() = PersonnelTable.Select("Ma='" & dDate & "' OR Di='" & dDate & "' OR Wo='" & dDate & "' OR Do='" & dDate & "' OR Vr='" & dDate & "' OR Za='" & dDate & "' OR Zo='" & dDate & "'" & "")
                            ' The five totals start at zero for each checkbox, so hours never
                            ' carry over from one day to the next.
                            Dim sngUrenVV As Double = 0
                            Dim sngUrenBV As Double = 0
                            Dim sngUrenATV As Double = 0
                            Dim sngUrenSV As Double = 0
                            Dim sngUrenZV As Double = 0
                            'Ga alle gevonden regels af
                            For Each Row As DataRow In Rows
                                ' Each day column of the row is compared with dDate, and a match
                                ' adds that day's PlanN hours to the total of the leave type whose
                                ' code equals Werkcode. A null Plan value counts as 0 through
                                ' PMmisc.NullValue. Example: if dDate is the Wednesday of a week
                                ' and the row has the ATV code with Plan3 = 8, then sngUrenATV
                                ' grows by 8. If two codes in Systeem are equal, the first branch
                                ' wins, in the order vacation, special, ATV, study, sickness.
                                If DateTime.Compare(CType(Row("Ma"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan1"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan1"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan1"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan1"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan1"), 0))
                                    End If
                                End If
                                If DateTime.Compare(CType(Row("Di"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan2"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan2"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan2"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan2"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan2"), 0))
                                    End If
                                End If
                                If DateTime.Compare(CType(Row("Wo"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan3"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan3"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan3"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan3"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan3"), 0))
                                    End If
                                End If
                                If DateTime.Compare(CType(Row("Do"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan4"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan4"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan4"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan4"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan4"), 0))
                                    End If
                                End If
                                If DateTime.Compare(CType(Row("Vr"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan5"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan5"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan5"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan5"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan5"), 0))
                                    End If
                                End If
                                If DateTime.Compare(CType(Row("Za"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan6"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan6"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan6"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan6"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan6"), 0))
                                    End If
                                End If
                                ' The Sunday check compares against TM, so it matches only when TM
                                ' is the date six days after Van.
                                If DateTime.Compare(CType(Row("Zo"), Date), dDate) = 0 Then
                                    If Row("Werkcode").ToString = sVakantieCode Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(Row("Plan7"), 0))
                                    ElseIf Row("Werkcode").ToString = sBijzonderCode Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(Row("Plan7"), 0))
                                    ElseIf Row("Werkcode").ToString = sATVCode Then
                                        sngUrenATV = sngUrenATV + Convert.ToDouble(PMmisc.NullValue(Row("Plan7"), 0))
                                    ElseIf Row("Werkcode").ToString = sStudieCode Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(Row("Plan7"), 0))
                                    ElseIf Row("Werkcode").ToString = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(Row("Plan7"), 0))
                                    End If
                                End If
                            Next Row
                            ' Only a nonzero total changes the checkbox. A zero total leaves it
                            ' exactly as it was, so this method never clears marking set by an
                            ' earlier call.
                            If sngUrenVV + sngUrenBV + sngUrenATV + sngUrenSV + sngUrenZV <> 0 Then
                                CheckBox.Foreground = New SolidColorBrush(Colors.White)
                                ' FindResource searches this window's resources and then the
                                ' application's for the green agenda style.
                                CheckBox.Style = FindResource("PMCheckBoxAgendaStyleGreen")
                                CheckBox.IsChecked = True
                                ' The totals are appended to the existing tooltip text, so running
                                ' this again on the same panel adds another block. All five totals
                                ' are listed even when some are zero, and the ATV total is shown
                                ' with the label "Overwerk/TvT".
                                CheckBox.ToolTip = CheckBox.ToolTip.ToString & Environment.NewLine & "Gepland uren VV: " & sngUrenVV.ToString & Environment.NewLine &
                                    "Gepland uren Overwerk/TvT: " & sngUrenATV.ToString & Environment.NewLine &
                                    "Gepland uren BV: " & sngUrenBV.ToString & Environment.NewLine &
                                    "Gepland uren SV: " & sngUrenSV.ToString & Environment.NewLine &
                                    "Gepland uren ZV: " & sngUrenZV.ToString
                            End If
                        End If
                    Next
                End If
            End If
        Next

    End Sub

End Class
