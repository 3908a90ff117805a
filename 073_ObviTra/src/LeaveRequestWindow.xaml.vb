' Marks the day checkboxes of a month calendar with hours already booked or already requested, and
' decides what each click on a day does. Each fill method loads the rows for pub_iPersoonID into
' the shared _dataTable, using either every work code or only the one for the checked option
' button. It then walks grdMaanden, its Grids, their WrapPanels and their CheckBoxes, and sums
' hours per day by work code. Days with booked hours get the alternate-color style and days with
' open requests get the yellow style. The click handler reads those styles and the tooltip text to
' pick the day's next style and to call VirtualPMdt_RegelErbij or VirtualPMdt_RegelEraf.
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window


#Region " Methodes "
    ''' <summary>
    ''' Marks every day checkbox that has hours registered in tblDagregistraties between
    ''' pub_dBeginDatum and now. The checkbox is restyled, checked and given the totals in its
    ''' tooltip.
    ''' </summary>
    Private Sub VulDagWaardenUren()

        ' sBaseQuery holds the sickness work code, not a query. Rows matching it are counted as
        ' ZV.
        Dim sBaseQuery As String = Me._database.GetValue("ZiekteCode", "Systeem", "ID=1").ToString 'Haal de sleutel op van de (hoofd)ziekte code
        ' Both bounds are formatted by sGetQueryDatumString and spliced into a BETWEEN, so the
        ' range includes both ends.
        Dim sDateFrom As String = Me.PMFuncties.sGetQueryDatumString(pub_dBeginDatum)
        Dim sDateTo As String = Me.PMFuncties.sGetQueryDatumString(Date.Now)

        Dim sQuery As String = ""
        Dim sWerkcode As String = ""
        'Aangepast 28-01-2024 Ook alle uren tonen welke niet exact op het Agenda datumbereik vallen.
        If Me.optAlleUren.IsChecked = True Then
            ' All-hours mode accepts any row that has a work code. Rows whose code matches none of
            ' the five known codes are summed as ANDERS further down.
            sQuery = " SELECT * FROM tblDagregistraties WHERE PersoonID=" & pub_iPersoonID & " AND (tblDagregistraties.Datum BETWEEN '" & sDateFrom & "' AND '" & sDateTo & "') AND WerkcodeID Is Not Null"
        Else
            ' The option buttons are tested in this order and the first checked one wins. If none
            ' is checked, sWerkcode stays empty and the query filters on an empty code.
            If Me.optVV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeVV
            ElseIf Me.optBV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeBV
            ElseIf Me.optATV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeTvT
            ElseIf Me.optSV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeSV
            End If
            ' Single quotes in the code are doubled so the value stays inside its SQL string
            ' literal.
            sQuery = " SELECT * FROM tblDagregistraties WHERE PersoonID=" & pub_iPersoonID & " AND (tblDagregistraties.Datum BETWEEN '" & sDateFrom & "' AND '" & sDateTo & "') AND WerkcodeID='" & Replace(sWerkcode, "'", "''") & "'"
        End If
        ' _dataTable is replaced rather than cleared. Each fill method leaves only its own result
        ' in this shared field.
        _dataTable = New DataTable
        _database.GetData(sQuery, _dataTable)

        ' Alle aanwezige WrapPanels vullen...
        Dim wpPanel As System.Windows.Controls.WrapPanel
        Dim chkTemp As System.Windows.Controls.CheckBox

        Dim tabTemp As System.Windows.Controls.Grid = Nothing
        ' Only CheckBoxes two levels down are visited: Grid children of grdMaanden, then WrapPanel
        ' children of those Grids.
        For Each control In grdMaanden.Children
            If TypeOf control Is System.Windows.Controls.Grid Then
                tabTemp = DirectCast(control, System.Windows.Controls.Grid)
                For Each tabtemp2Control In tabTemp.Children
                    If TypeOf tabtemp2Control Is System.Windows.Controls.WrapPanel Then
                        wpPanel = DirectCast(tabtemp2Control, System.Windows.Controls.WrapPanel)
                        ' The loop variable is typed as CheckBox, so every child of these
                        ' WrapPanels must be a CheckBox or the cast fails at run time.
                        For Each chkTemp In wpPanel.Children
                            ' Children without a Tag are skipped, because the day date is read
                            ' from the Tag.
                            If chkTemp.Tag IsNot Nothing AndAlso chkTemp.Tag.ToString <> "" Then
                                ' Dagsoorten vullen...
                                Dim dTempDag As Date = clsFuncties.DatumUitDagTag(chkTemp.Tag)

                                ' If the database reported errors, no day is marked. The loop
                                ' still visits every checkbox.
                                If Me._database.ErrorCount <= 0 Then
                                    ' Dan de databewerkingen
                                    Dim dtRows() As DataRow = _dataTable.Select("Datum='" & dTempDag & "'")
                                    Dim dUrenVV As Double = 0 'VV Uren
                                    Dim dUrenBV As Double = 0 'BV Uren
                                    Dim dUrenATV As Double = 0 'ATV Uren
                                    Dim dUrenSV As Double = 0 'SV Uren
                                    Dim dUrenZV As Double = 0 'ZV Uren
                                    Dim dUrenANDERS As Double = 0 'ANDERS Uren

                                    ' The codes are compared after trimming and in this order, so
                                    ' a row goes only to the first bucket whose code equals its
                                    ' own. A null Aantal counts as 0.
                                    For Each drTemp As DataRow In dtRows
                                        If drTemp.Item("WerkcodeID").ToString.Trim = pub_sWerkcodeVV Then
                                            dUrenVV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Aantal"), 0)) ' Eventueel nodig
                                        ElseIf drTemp.Item("WerkcodeID").ToString.Trim = pub_sWerkcodeBV Then
                                            dUrenBV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Aantal"), 0)) ' Eventueel nodig
                                        ElseIf drTemp.Item("WerkcodeID").ToString.Trim = pub_sWerkcodeTvT Then
                                            dUrenATV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Aantal"), 0)) ' Eventueel nodig
                                        ElseIf drTemp.Item("WerkcodeID").ToString.Trim = pub_sWerkcodeSV Then
                                            dUrenSV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Aantal"), 0)) ' Eventueel nodig
                                        ElseIf drTemp.Item("WerkcodeID").ToString.Trim = sBaseQuery Then
                                            dUrenZV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Aantal"), 0)) ' Eventueel nodig
                                        Else
                                            dUrenANDERS += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Aantal"), 0)) ' Eventueel nodig
                                        End If
                                    Next

                                    ' The test is on the sum, so hours that cancel out leave the
                                    ' day unmarked. For example, +4 and -4 give 0.
                                    If dUrenVV + dUrenBV + dUrenATV + dUrenSV + dUrenZV + dUrenANDERS <> 0 Then
                                        ' White text and the alternate-color style mark a day with
                                        ' booked hours. The click handler finds these days by the
                                        ' word "Geboekt" that this method puts in the tooltip.
                                        chkTemp.Foreground = New System.Windows.Media.SolidColorBrush(Media.Colors.White)
                                        Dim styleAgenda As Style = FindResource("PMCheckBoxAgendaStyle_AlternateColor")
                                        chkTemp.Style = styleAgenda
                                        chkTemp.IsChecked = True

                                        If Me.optAlleUren.IsChecked = True Then
                                            ' The totals are appended to the existing tooltip, so
                                            ' the ToolTip must already be set. Calling this method
                                            ' again appends another block.
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Geboekt uren VV: " & dUrenVV.ToString & Environment.NewLine & "Geboekt uren ATV: " & dUrenATV.ToString & Environment.NewLine & "Geboekt uren BV: " & dUrenBV.ToString & Environment.NewLine & "Geboekt uren SV: " & dUrenSV.ToString & Environment.NewLine & "Geboekt uren ZV: " & dUrenZV.ToString & Environment.NewLine & "Geboekt andere uren: " & dUrenANDERS.ToString

                                        ElseIf sWerkcode = pub_sWerkcodeVV Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Geboekt uren VV: " & dUrenVV.ToString
                                        ElseIf sWerkcode = pub_sWerkcodeBV Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Geboekt uren BV: " & dUrenBV.ToString
                                        ElseIf sWerkcode = pub_sWerkcodeTvT Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Geboekt uren ATV: " & dUrenATV.ToString
                                        ElseIf sWerkcode = pub_sWerkcodeSV Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Geboekt uren SV: " & dUrenSV.ToString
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
    ''' Marks every day that appears in an unhandled leave request (Afgehandeld=0) of the person.
    ''' Those days are shown in the yellow style, which the click handler treats as locked.
    ''' </summary>
    Private Sub VulDagWaardenInAanvraag()
        Dim sDateBegin As String = ""
        ' The lower bound starts six days before pub_dBeginDatum. For example, a begin date on the
        ' 10th includes requests starting on the 4th. The filter is on IngangsDatum, while the
        ' days themselves come from DatumVerlof.
        Dim dBeginDatum As Date = pub_dBeginDatum.AddDays(-6)
        sDateBegin = Me.PMFuncties.sGetQueryDatumString(dBeginDatum)


        Dim sQuery As String = ""
        Dim sWerkcode As String = ""
        If Me.optAlleUren.IsChecked = True Then
            ' The dates table is joined through GekoppeldeAanvraagID. Only rows with a non-null
            ' Uren are kept.
            sQuery = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) WHERE PersoonID=" & pub_iPersoonID & " AND IngangsDatum>='" & sDateBegin & "' AND Afgehandeld=0 AND Uren Is Not Null"

        Else
            ' The option mapping is the same as in VulDagWaardenUren. An empty sWerkcode gives a
            ' filter on an empty code.
            If Me.optVV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeVV
            ElseIf Me.optBV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeBV
            ElseIf Me.optATV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeTvT
            ElseIf Me.optSV.IsChecked = True Then
                sWerkcode = pub_sWerkcodeSV
            End If
            sQuery = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) WHERE PersoonID=" & pub_iPersoonID & " AND IngangsDatum>='" & sDateBegin & "' AND Afgehandeld=0 AND Uren Is Not Null AND Werkcode='" & Replace(sWerkcode, "'", "''") & "'"

        End If

        ' This overwrites the _dataTable filled by VulDagWaardenUren. If a day has both booked and
        ' requested hours, the method called last decides its style.
        _dataTable = New DataTable
        _database.GetData(sQuery, _dataTable)

        ' Alle aanwezige WrapPanels vullen...
        Dim wpPanel As System.Windows.Controls.WrapPanel
        Dim chkTemp As System.Windows.Controls.CheckBox

        Dim tabTemp As System.Windows.Controls.Grid = Nothing
        For Each control In grdMaanden.Children
            If TypeOf control Is System.Windows.Controls.Grid Then
                tabTemp = DirectCast(control, System.Windows.Controls.Grid)
                For Each tabtemp2Control In tabTemp.Children
                    If TypeOf tabtemp2Control Is System.Windows.Controls.WrapPanel Then
                        wpPanel = DirectCast(tabtemp2Control, System.Windows.Controls.WrapPanel)
                        ' Every WrapPanel child must be a CheckBox, as in VulDagWaardenUren.
                        For Each chkTemp In wpPanel.Children
                            If chkTemp.Tag IsNot Nothing AndAlso chkTemp.Tag.ToString <> "" Then
                                ' Dagsoorten vullen...
                                Dim dTempDag As Date = clsFuncties.DatumUitDagTag(chkTemp.Tag)

                                If Me._database.ErrorCount <= 0 Then
                                    ' Dan de databewerkingen
                                    Dim dtRows() As DataRow = _dataTable.Select("DatumVerlof='" & dTempDag & "'")
                                    Dim dUrenVV As Double = 0 'VV Uren
                                    Dim dUrenBV As Double = 0 'BV Uren
                                    Dim dUrenATV As Double = 0 'ATV Uren
                                    Dim dUrenSV As Double = 0 'SV Uren

                                    ' Only the four leave codes are summed here. A row with any
                                    ' other code is ignored, so such a day stays unmarked even in
                                    ' all-hours mode.
                                    For Each drTemp As DataRow In dtRows
                                        If drTemp.Item("Werkcode").ToString.Trim = pub_sWerkcodeVV Then
                                            dUrenVV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Uren"), 0))
                                        ElseIf drTemp.Item("Werkcode").ToString.Trim = pub_sWerkcodeBV Then
                                            dUrenBV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Uren"), 0))
                                        ElseIf drTemp.Item("Werkcode").ToString.Trim = pub_sWerkcodeTvT Then
                                            dUrenATV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Uren"), 0))
                                        ElseIf drTemp.Item("Werkcode").ToString.Trim = pub_sWerkcodeSV Then
                                            dUrenSV += System.Convert.ToDouble(PMmisc.NullValue(drTemp.Item("Uren"), 0))
                                        End If
                                    Next

                                    If dUrenVV + dUrenBV + dUrenATV + dUrenSV <> 0 Then
                                        chkTemp.Foreground = New System.Windows.Media.SolidColorBrush(Media.Colors.White)
                                        ' The yellow style is the marker that chkMaJan1_Click
                                        ' checks first to reject changes to this day.
                                        Dim styleAgenda As Style = FindResource("PMCheckBoxAgendaStyleYellow")
                                        chkTemp.Style = styleAgenda
                                        chkTemp.IsChecked = True

                                        If Me.optAlleUren.IsChecked = True Then
                                            ' After the totals the tooltip gets a notice that no
                                            ' new leave can be requested on this date. As in the
                                            ' other method, the text is appended to the existing
                                            ' ToolTip.
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Uren reeds in aanvraag VV: " & dUrenVV.ToString & Environment.NewLine & "Uren reeds in aanvraag ATV: " & dUrenATV.ToString & Environment.NewLine & "Uren reeds in aanvraag BV: " & dUrenBV.ToString & Environment.NewLine & "Uren reeds in aanvraag SV: " & dUrenSV.ToString & Environment.NewLine & Environment.NewLine & "Onafgehandeld: op deze datum kunt u nu niet opnieuw verlof aanvragen!"

                                        ElseIf sWerkcode = pub_sWerkcodeVV Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Uren reeds in aanvraag VV: " & dUrenVV.ToString & Environment.NewLine & Environment.NewLine & "Onafgehandeld: op deze datum kunt u nu niet opnieuw verlof aanvragen!"
                                        ElseIf sWerkcode = pub_sWerkcodeBV Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Uren reeds in aanvraag BV: " & dUrenBV.ToString & Environment.NewLine & Environment.NewLine & "Onafgehandeld: op deze datum kunt u nu niet opnieuw verlof aanvragen!"
                                        ElseIf sWerkcode = pub_sWerkcodeTvT Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Uren reeds in aanvraag ATV: " & dUrenATV.ToString & Environment.NewLine & Environment.NewLine & "Onafgehandeld: op deze datum kunt u nu niet opnieuw verlof aanvragen!"
                                        ElseIf sWerkcode = pub_sWerkcodeSV Then
                                            chkTemp.ToolTip = chkTemp.ToolTip.ToString & Environment.NewLine & "Uren reeds in aanvraag SV: " & dUrenSV.ToString & Environment.NewLine & Environment.NewLine & "Onafgehandeld: op deze datum kunt u nu niet opnieuw verlof aanvragen!"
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

#Region " CheckBox "

    ''' <summary>
    ''' Runs after WPF has already toggled IsChecked. Each branch either accepts that toggle or
    ''' overrides it, then adds or removes the day through VirtualPMdt_RegelErbij or
    ''' VirtualPMdt_RegelEraf. The styles are compared with Is, which relies on FindResource
    ''' returning the same shared Style instance each time.
    ''' </summary>
    Private Sub chkMaJan1_Click(sender As Object, e As RoutedEventArgs)
        Dim chkTemp As System.Windows.Controls.CheckBox = TryCast(e.OriginalSource, System.Windows.Controls.CheckBox)

        Dim blIsDagOpgevuldmetUren As Boolean

        Dim styleAgenda As Style = FindResource("PMCheckBoxAgendaStyleYellow")
        ' A yellow day is locked. The toggle WPF just made is reversed, so the day keeps its state
        ' and no row is added or removed.
        If chkTemp.Style Is styleAgenda Then ' Gele stijl Afkeuren? Dan naar standaard stijl of blijft gele stijl
            If Not chkTemp.IsChecked Then
                chkTemp.IsChecked = True
                Exit Sub
            ElseIf chkTemp.IsChecked Then
                chkTemp.IsChecked = False
                Exit Sub
            End If
        Else
            blIsDagOpgevuldmetUren = False
            ' Only days filled by VulDagWaardenUren have "Geboekt" in their tooltip. This flag
            ' later keeps such a day blue instead of turning it green.
            If chkTemp.ToolTip.ToString.Contains("Geboekt") Then blIsDagOpgevuldmetUren = True ' Geboekte(verwerkte) Verlofdag kan niet worden afgekeurd. Deze stijl blijft behouden.


            styleAgenda = FindResource("PMCheckBoxAgendaStyleGreen")
            ' Aankuisen Stijgende groene stijl (Lijkt wel aanklikken..Dit indien tooltip leeg)
            If Not (chkTemp.ToolTip.ToString = chkTemp.Tag.ToString OrElse chkTemp.IsChecked) AndAlso chkTemp.Style Is styleAgenda Then
                ' A day whose tooltip contains "Gepland uren ZV: 0" is taken in as a normal
                ' selected day. Otherwise the tooltip is replaced with a warning and the code
                ' falls through. That new tooltip no longer equals the Tag, so the green branch
                ' below rechecks the day and removes its row.
                If chkTemp.ToolTip.ToString.Contains("Gepland uren ZV: 0") Then
                    styleAgenda = FindResource("PMCheckBoxAgendaStyle")
                    chkTemp.Style = styleAgenda
                    chkTemp.IsChecked = True
                    VirtualPMdt_RegelErbij(chkTemp)
                    Exit Sub
                Else
                    chkTemp.ToolTip = "Deze dag bevat ziekteverzuim die in de planning is opgenomen! U kunt geen verlof aanvragen."
                End If
            End If


            styleAgenda = FindResource("PMCheckBoxAgendaStyle_AlternateColor")
            ' Aankuisen Blauwe WEEKEND stijl
            If Not (chkTemp.ToolTip.ToString = chkTemp.Tag.ToString OrElse chkTemp.IsChecked) AndAlso chkTemp.Style Is styleAgenda Then
                styleAgenda = FindResource("PMCheckBoxAgendaStyle")
                chkTemp.Style = styleAgenda
                chkTemp.IsChecked = True
                VirtualPMdt_RegelErbij(chkTemp)
                Exit Sub
            End If

            Dim testTag As String
            ' Strips weekend and holiday names plus leading spaces. A tooltip whose only extra
            ' text is such a name before the Tag reduces to the Tag and is treated as a plain day.
            testTag = chkTemp.ToolTip.ToString.Replace("Weekend", "").TrimStart
            testTag = testTag.Replace("Nieuwjaarsdag", "").TrimStart
            testTag = testTag.Replace("1e Paasdag", "").TrimStart
            testTag = testTag.Replace("2e Paasdag", "").TrimStart
            testTag = testTag.Replace("Koningsdag", "").TrimStart
            testTag = testTag.Replace("Bevrijdingsdag", "").TrimStart
            testTag = testTag.Replace("Hemelvaartsdag", "").TrimStart
            testTag = testTag.Replace("1e Pinksterdag", "").TrimStart
            testTag = testTag.Replace("2e Pinksterdag", "").TrimStart
            testTag = testTag.Replace("1e Kerstdag", "").TrimStart
            testTag = testTag.Replace("2e Kerstdag", "").TrimStart
            ' Stijgende groene stijl
            ' Geboekte(verwerkte) Verlofdag kan niet worden afgekeurd. Deze stijl blijft behouden.
            If Not (testTag = chkTemp.Tag.ToString.TrimStart OrElse chkTemp.IsChecked) AndAlso Not blIsDagOpgevuldmetUren Then
                styleAgenda = FindResource("PMCheckBoxAgendaStyleGreen")
                chkTemp.Style = styleAgenda
                chkTemp.IsChecked = True
                VirtualPMdt_RegelEraf(chkTemp)
                Exit Sub
            End If

            ' Stijgende groene stijl Geboekte(verwerkte) verlofdag
            ' Geboekte(verwerkte) Verlofdag kan niet worden afgekeurd. Wel warming blauwe stijl.
            If Not (testTag = chkTemp.Tag.ToString.TrimStart OrElse chkTemp.IsChecked) AndAlso blIsDagOpgevuldmetUren Then
                styleAgenda = FindResource("PMCheckBoxAgendaStyle_AlternateColor")
                chkTemp.Style = styleAgenda
                chkTemp.IsChecked = True
                VirtualPMdt_RegelEraf(chkTemp)
                Exit Sub
            End If

            ' Anders Gewone SELECTED STIJL
            styleAgenda = FindResource("PMCheckBoxAgendaStyle")
            ' A plain day gets the standard style. From here only the new IsChecked value decides
            ' between adding and removing the row.
            chkTemp.Style = styleAgenda

            ' White text marks a selected day and black text an unselected one, matching the add
            ' and remove calls.
            If chkTemp.IsChecked = True Then ' Tekst kleur wit
                Dim scbTemp As New System.Windows.Media.SolidColorBrush(Media.Colors.White)
                chkTemp.Foreground = scbTemp
                VirtualPMdt_RegelErbij(chkTemp)
            Else ' Ander tekstkleur zwart
                Dim scbTemp As New System.Windows.Media.SolidColorBrush(Media.Colors.Black)
                chkTemp.Foreground = scbTemp
                VirtualPMdt_RegelEraf(chkTemp)
            End If
        End If
    End Sub

#End Region
End Class
