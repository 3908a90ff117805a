' Drives a timeline of four phase rows of period buttons for one selected progress record.
' VulTijdBalkenFromTab2and3and4 loads the record together with its client, work code and category.
' It works out which phases have a limit set and calls FormatteerTijdBalken to style and enable
' the buttons for the record's period count. It then hands each stored deadline to VulTijdBalken
' and fills the caption, annotation and action buttons. CleanPeriodeBalk undoes all of this and
' SelectButton marks one button as chosen. ConvertButtonNameToProperPeriod and GetPeriode
' translate between 1, 2, 4, 12 or 13 periods per year and the 13-slot button row, and
' GetWeekDatums fills weekday labels from a week table.
Imports FenriRaVoortgang.PMmisc
Imports FenriRaVoortgang.PMdb
Imports FenriRaVoortgang.PMdb2
Imports FenriRaVoortgang.PMconst
Imports FenriRaVoortgang.PMbindings
Imports FenriRaVoortgang.PMfuncties
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class ProgressWindow2
    Inherits Window

    ''' <summary>
    ''' Fills the whole timeline from the row selected in lvw with one query, then for each returned
    ''' row sets the phase flags, captions, button layout, deadlines and bottom fields in that
    ''' order; with several rows the last one wins, and with no rows every control keeps the state
    ''' it already had.
    ''' </summary>
    Private Sub VulTijdBalkenFromTab2and3and4(ByVal lvw As ListView)
        ' The ID of the selected list row picks the single tblProgress record to show, and is also
        ' written to txtID further down.
        Dim iID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvw), "ID")
        Dim sSQL As String = ""
        ' Joins the progress check definition to the progress record by work code and adds the
        ' client and the work code; the LEFT JOIN on the code group keeps records without a group,
        ' which then give an empty Categorie.
        sSQL = " SELECT *, tblWerkcodegroepen.Naam AS Categorie FROM (((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid) INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) INNER JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) WHERE tblProgress.ID=" & iID

        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)
        Dim drSelectedRow As DataRow
        ' drSelectedRow is only another name for the current row.
        For Each dr As DataRow In dt.Rows
            drSelectedRow = dr
            'Fase Ontvangen
            Dim bFase1 As Boolean = False
            Dim bFase2 As Boolean = False
            Dim bFase3 As Boolean = False
            Dim bFase4 As Boolean = False
            ' Each limit column is converted to Integer; a non-zero value switches that phase on,
            ' while zero leaves its row of buttons disabled and its label hidden.
            Dim iFase1 As Integer = drSelectedRow("LimietDatumOntvangen")
            Dim iFase2 As Integer = drSelectedRow("LimietDatumBespreken")
            Dim iFase3 As Integer = drSelectedRow("LimietDatumBehandelen")
            Dim iFase4 As Integer = drSelectedRow("LimietDatumVerzenden")
            If iFase1 <> 0 Then
                bFase1 = True
            End If
            If iFase2 <> 0 Then
                bFase2 = True
            End If
            If iFase3 <> 0 Then
                bFase3 = True
            End If
            If iFase4 <> 0 Then
                bFase4 = True
            End If

            'Tijdbalk aanpassen
            Dim sTekstDatumOntvangen As String = drSelectedRow("tekstDatumOntvangen").ToString
            Dim sTekstDatumBespreken As String = drSelectedRow("tekstDatumBespreken").ToString
            Dim sTekstDatumBehandelen As String = drSelectedRow("tekstDatumBehandelen").ToString
            Dim sTekstDatumVerzenden As String = drSelectedRow("tekstDatumVerzenden").ToString

            ' Empty captions, including DBNull whose ToString is empty, fall back to the default
            ' Dutch phase names.
            If sTekstDatumOntvangen = "" Then sTekstDatumOntvangen = "Ontvangen"
            If sTekstDatumBespreken = "" Then sTekstDatumBespreken = "Bespreken"
            If sTekstDatumBehandelen = "" Then sTekstDatumBehandelen = "Behandelen"
            If sTekstDatumVerzenden = "" Then sTekstDatumVerzenden = "Verzenden"

            ' Runs before the deadline loop because it restyles and empties every period button
            ' and decides which ones are enabled; the Periodes column gives the count (1, 2, 4, 12
            ' or 13) and the row's ID goes into every button's Tag.
            FormatteerTijdBalken(drSelectedRow("Periodes"), bFase1, bFase2, bFase3, bFase4, sTekstDatumOntvangen, sTekstDatumBespreken, sTekstDatumBehandelen, sTekstDatumVerzenden, drSelectedRow("ID"))

            'Deadlines per fase
            Dim iFaseTeller As Integer = 0
            Dim iPeriodeTeller As Integer = 0
            Dim sFase As String = ""
            Dim sPeriode As String = ""
            Dim dDeadline As Date = Nothing
            Dim sDeadline As String = ""
            ' Each pass handles one phase with its column suffix: 1 Ontv, 2 Bespreken, 3 Ger, 4
            ' Ver; a phase whose flag is off is skipped entirely.
            For iFaseTeller = 1 To 4
                If iFaseTeller = 1 Then
                    sFase = "Ontv"
                    If bFase1 = True Then
                        ' All 13 columns are read even when fewer periods are in use, so a
                        ' deadline stored in the column of a disabled slot is still passed on.
                        For iPeriodeTeller = 1 To 13
                            ' The column name follows the same pattern as the button names tested
                            ' in FormatteerTijdBalken, e.g. period 5 of phase 1 gives "Per5Ontv".
                            sPeriode = "Per" & iPeriodeTeller & sFase
                            ' DBNull and empty values both end up as "" and produce no
                            ' VulTijdBalken call.
                            If drSelectedRow(sPeriode & "") IsNot DBNull.Value Then
                                sDeadline = drSelectedRow(sPeriode & "").ToString
                            Else
                                sDeadline = ""
                            End If
                            If sDeadline <> "" Then
                                ' The stored value is parsed with CDate and rewritten as the
                                ' current culture's short date before it goes to VulTijdBalken
                                ' together with this phase's grid.
                                dDeadline = CDate(sDeadline)
                                sDeadline = dDeadline.ToShortDateString
                                VulTijdBalken(Me.grdFase1, sPeriode, sDeadline)
                            End If
                        Next
                    End If
                ElseIf iFaseTeller = 2 Then
                    ' Same pattern as phase 1, here with suffix Bespreken and grdFase2; phases 3
                    ' and 4 follow with Ger and grdFase3, and Ver and grdFase4.
                    sFase = "Bespreken"
                    If bFase2 = True Then
                        For iPeriodeTeller = 1 To 13
                            sPeriode = "Per" & iPeriodeTeller & sFase
                            If drSelectedRow(sPeriode & "") IsNot DBNull.Value Then
                                sDeadline = drSelectedRow(sPeriode & "").ToString
                            Else
                                sDeadline = ""
                            End If
                            If sDeadline <> "" Then
                                dDeadline = CDate(sDeadline)
                                sDeadline = dDeadline.ToShortDateString
                                VulTijdBalken(Me.grdFase2, sPeriode, sDeadline)
                            End If
                        Next
                    End If
                ElseIf iFaseTeller = 3 Then
                    sFase = "Ger"
                    If bFase3 = True Then
                        For iPeriodeTeller = 1 To 13
                            sPeriode = "Per" & iPeriodeTeller & sFase
                            If drSelectedRow(sPeriode & "") IsNot DBNull.Value Then
                                sDeadline = drSelectedRow(sPeriode & "").ToString
                            Else
                                sDeadline = ""
                            End If
                            If sDeadline <> "" Then
                                dDeadline = CDate(sDeadline)
                                sDeadline = dDeadline.ToShortDateString
                                VulTijdBalken(Me.grdFase3, sPeriode, sDeadline)
                            End If
                        Next
                    End If
                ElseIf iFaseTeller = 4 Then
                    sFase = "Ver"
                    If bFase4 = True Then
                        For iPeriodeTeller = 1 To 13
                            sPeriode = "Per" & iPeriodeTeller & sFase
                            If drSelectedRow(sPeriode & "") IsNot DBNull.Value Then
                                sDeadline = drSelectedRow(sPeriode & "").ToString
                            Else
                                sDeadline = ""
                            End If
                            If sDeadline <> "" Then
                                dDeadline = CDate(sDeadline)
                                sDeadline = dDeadline.ToShortDateString
                                VulTijdBalken(Me.grdFase4, sPeriode, sDeadline)
                            End If
                        Next
                    End If
                End If
            Next
            Dim sWerkcode As String = drSelectedRow("Werkcode").ToString
            Dim sOms As String = drSelectedRow("Omschrijving").ToString
            Dim sCategorie As String = drSelectedRow("Categorie").ToString
            ' Caption line built from work code, description, lowercased category, client name
            ' with its search code, and the control year.
            lblKlant.Text = "Geselecteerd: werkzaamheid " & sWerkcode & " - " & sOms & " (categorie " & sCategorie.ToLower & ") t.b.v. klant " & drSelectedRow("BedrijfsNaam").ToString & " (" & drSelectedRow("Zoekcode").ToString & ") - controlejaar is " & drSelectedRow("Jaar").ToString

            'Variabelen onderin invullen
            Me.txtID.Text = iID.ToString
            ' Only a non-empty comment makes the annotation text respond to the mouse and shows
            ' its icon; otherwise the text is cleared, ignores hits, and the icon is collapsed so
            ' it takes no layout space.
            If drSelectedRow("Commentaar").ToString <> "" Then
                Me.txtAantekening.IsHitTestVisible = True
                Me.txtAantekening.Text = "Aantekening: " & drSelectedRow("Commentaar").ToString
                Me.txtAantekening.ToolTip = PMfuncties.SplitToolTip("Aantekening: " & drSelectedRow("Commentaar").ToString)
                Me.imgAantekening.Visibility = Visibility.Visible
            Else
                Me.txtAantekening.Text = ""
                Me.txtAantekening.IsHitTestVisible = False
                Me.imgAantekening.Visibility = Visibility.Collapsed
            End If

            'button uren
            Me.cmdUren.IsEnabled = True
            ' Together with cmdUren just above, these two buttons are enabled only once a record
            ' has been loaded; CleanPeriodeBalk disables both again.
            Me.cmdCommentaar.IsEnabled = True
        Next

    End Sub
    ''' <summary>
    ''' Maps a button name in reduced numbering to its slot in the 13-slot row, assuming "Per", one
    ''' digit at index 3, then the phase suffix. With 4 periods 1..4 become 3, 6, 9, 12 and with 2
    ''' periods 1, 2 become 6, 12, the only slots FormatteerTijdBalken enables for those counts.
    ''' Example: "Per2Ver" with 4 periods gives digit "2", suffix "Ver", result "Per6Ver".
    ''' </summary>
    Private Function ConvertButtonNameToProperPeriod(ByVal sButtonName As String, ByVal iAantalPeriodes As Integer) As String
        'Correcte perioden aanmaken
        Dim sButton As String = sButtonName.Substring(4)
        Dim sCijfer As String = sButtonName.Substring(3, 1)
        'perioden vertalen naar de overeenkomende periode van 13
        If iAantalPeriodes = 4 Then
            If sCijfer = "1" Then
                sCijfer = "3"
            ElseIf sCijfer = "2" Then
                sCijfer = "6"
            ElseIf sCijfer = "3" Then
                sCijfer = "9"
            ElseIf sCijfer = "4" Then
                sCijfer = "12"
            End If
        End If
        If iAantalPeriodes = 2 Then
            If sCijfer = "1" Then
                sCijfer = "6"
            ElseIf sCijfer = "2" Then
                sCijfer = "12"
            End If
        End If
        ' For other counts the pieces are rebuilt unchanged, e.g. "Per12Ver" with 13 periods
        ' splits into "1" and "2Ver" and comes back as "Per12Ver".
        ConvertButtonNameToProperPeriod = "Per" & sCijfer & sButton
    End Function
    ''' <summary>
    ''' For each phase shows or hides its label, then resets every Button child of that phase's grid
    ''' to PMPeriodeButton with empty content and iID as Tag, and enables the slots that fit the
    ''' period count; the 13 period labels are then shown or hidden in the same pattern.
    ''' </summary>
    Private Sub FormatteerTijdBalken(ByVal iAantalPeriodes As Integer, ByVal bFase1 As Boolean, ByVal bFase2 As Boolean, ByVal bFase3 As Boolean, ByVal bFase4 As Boolean, ByVal sTextFase1 As String, ByVal sTextFase2 As String, ByVal sTextFase3 As String, ByVal sTextFase4 As String, ByVal iID As String)

        'Variabelen
        Dim bUseFase As Boolean = False
        Dim sFase As String = ""

        'Labels onder
        Dim iFase As Integer = 1
        For iFase = 1 To 4
            'get iFase
            Dim grdFase As Grid = Nothing
            If iFase = 1 Then
                grdFase = grdFase1
                sFase = "Ontv"
                If bFase1 = True Then
                    bUseFase = True
                    Me.lblOntvangen.Visibility = Visibility.Visible
                    Me.lblOntvangen.Text = sTextFase1
                    Me.lblOntvangen.ToolTip = sTextFase1
                Else
                    bUseFase = False
                    ' Hidden rather than Collapsed keeps the label's layout slot, so the remaining
                    ' labels stay lined up above their rows.
                    Me.lblOntvangen.Visibility = Visibility.Hidden
                End If
            ElseIf iFase = 2 Then
                grdFase = Me.grdFase2
                sFase = "Bespreken"
                If bFase2 = True Then
                    bUseFase = True
                    Me.lblBespreken.Visibility = Visibility.Visible
                    Me.lblBespreken.Text = sTextFase2
                    Me.lblBespreken.ToolTip = sTextFase2
                Else
                    bUseFase = False
                    Me.lblBespreken.Visibility = Visibility.Hidden
                End If
            ElseIf iFase = 3 Then
                grdFase = Me.grdFase3
                sFase = "Ger"
                If bFase3 = True Then
                    bUseFase = True
                    Me.lblBehandelen.Visibility = Visibility.Visible
                    Me.lblBehandelen.Text = sTextFase3
                    Me.lblBehandelen.ToolTip = sTextFase3
                Else
                    bUseFase = False
                    Me.lblBehandelen.Visibility = Visibility.Hidden
                End If
            ElseIf iFase = 4 Then
                grdFase = Me.grdFase4
                sFase = "Ver"
                If bFase4 = True Then
                    bUseFase = True
                    Me.lblVerzenden.Visibility = Visibility.Visible
                    Me.lblVerzenden.Text = sTextFase4
                    Me.lblVerzenden.ToolTip = sTextFase4
                Else
                    bUseFase = False
                    Me.lblVerzenden.Visibility = Visibility.Hidden
                End If
            End If

            ' Only Button children are changed; any other element in the grid is left as it is.
            For Each c As Object In grdFase.Children
                If TypeOf c Is Button Then
                    Dim btn As Button = CType(c, Button)
                    btn.Style = CType(Me.FindResource("PMPeriodeButton"), Style)
                    btn.Content = ""
                    ' The record ID travels in Tag so the period click handlers can find which
                    ' record a button belongs to.
                    btn.Tag = iID 'Tag = FaseID

                    ' A phase without a limit gets all its buttons disabled, whatever the period
                    ' count.
                    If bUseFase = False Then
                        '0
                        btn.IsEnabled = False
                    Else
                        ' A count not listed here matches no Case, so IsEnabled keeps whatever
                        ' value the button already had.
                        Select Case iAantalPeriodes
                            Case Is = 13
                                '13 periodes: alles aan
                                btn.IsEnabled = True
                            Case Is = 12
                                '12 maanden: periode 13 uit
                                If btn.Name = "Per13" & sFase Then
                                    'uitschakelen
                                    btn.IsEnabled = False
                                Else
                                    btn.IsEnabled = True
                                End If
                            ' Quarters use slots 3, 6, 9 and 12; every other slot, including 13,
                            ' is disabled.
                            Case Is = 4
                                '4 kwartalen Ontv,Bespreken,Ger,Ver
                                If btn.Name = "Per1" & sFase Or btn.Name = "Per2" & sFase Or btn.Name = "Per4" & sFase Or btn.Name = "Per5" & sFase Or btn.Name = "Per7" & sFase Or btn.Name = "Per8" & sFase Or btn.Name = "Per10" & sFase Or btn.Name = "Per11" & sFase Or btn.Name = "Per13" & sFase Then
                                    btn.IsEnabled = False
                                Else
                                    btn.IsEnabled = True
                                End If
                            ' Half years use slots 6 and 12 only.
                            Case Is = 2
                                '2 halfjaren Ontv,Bespreken,Ger,Ver
                                If btn.Name = "Per6" & sFase Or btn.Name = "Per12" & sFase Then
                                    btn.IsEnabled = True
                                Else
                                    btn.IsEnabled = False
                                End If
                            ' A yearly count uses slot 1 only.
                            Case Is = 1
                                'jaar Ontv,Bespreken,Ger,Ver
                                If btn.Name = "Per1" & sFase Then
                                    'this one you can click
                                    btn.IsEnabled = True
                                Else
                                    btn.IsEnabled = False
                                End If
                        End Select
                    End If
                End If
            Next
        Next
        'periodelabels eerst allemaal tonen
        Me.lblPer1.Visibility = Visibility.Visible
        Me.lblPer2.Visibility = Visibility.Visible
        Me.lblPer3.Visibility = Visibility.Visible
        Me.lblPer4.Visibility = Visibility.Visible
        Me.lblPer5.Visibility = Visibility.Visible
        Me.lblPer6.Visibility = Visibility.Visible
        Me.lblPer7.Visibility = Visibility.Visible
        Me.lblPer8.Visibility = Visibility.Visible
        Me.lblPer9.Visibility = Visibility.Visible
        Me.lblPer10.Visibility = Visibility.Visible
        Me.lblPer11.Visibility = Visibility.Visible
        Me.lblPer12.Visibility = Visibility.Visible
        Me.lblPer13.Visibility = Visibility.Visible
        ' Labels were all made visible just above and are now hidden to mirror the enabled button
        ' slots; a count outside 1, 2, 4, 12 and 13 leaves all 13 labels showing.
        If iAantalPeriodes = 13 Then
            'alles aanlaten
        ElseIf iAantalPeriodes = 12 Then
            'periode 13 weg
            Me.lblPer13.Visibility = Visibility.Hidden
        ElseIf iAantalPeriodes = 4 Then
            Me.lblPer1.Visibility = Visibility.Hidden
            Me.lblPer2.Visibility = Visibility.Hidden
            Me.lblPer4.Visibility = Visibility.Hidden
            Me.lblPer5.Visibility = Visibility.Hidden
            Me.lblPer7.Visibility = Visibility.Hidden
            Me.lblPer8.Visibility = Visibility.Hidden
            Me.lblPer10.Visibility = Visibility.Hidden
            Me.lblPer11.Visibility = Visibility.Hidden
            Me.lblPer13.Visibility = Visibility.Hidden
        ElseIf iAantalPeriodes = 2 Then
            Me.lblPer1.Visibility = Visibility.Hidden
            Me.lblPer2.Visibility = Visibility.Hidden
            Me.lblPer3.Visibility = Visibility.Hidden
            Me.lblPer4.Visibility = Visibility.Hidden
            Me.lblPer5.Visibility = Visibility.Hidden
            Me.lblPer7.Visibility = Visibility.Hidden
            Me.lblPer8.Visibility = Visibility.Hidden
            Me.lblPer9.Visibility = Visibility.Hidden
            Me.lblPer10.Visibility = Visibility.Hidden
            Me.lblPer11.Visibility = Visibility.Hidden
            Me.lblPer13.Visibility = Visibility.Hidden
        ElseIf iAantalPeriodes = 1 Then
            Me.lblPer2.Visibility = Visibility.Hidden
            Me.lblPer3.Visibility = Visibility.Hidden
            Me.lblPer4.Visibility = Visibility.Hidden
            Me.lblPer5.Visibility = Visibility.Hidden
            Me.lblPer6.Visibility = Visibility.Hidden
            Me.lblPer7.Visibility = Visibility.Hidden
            Me.lblPer8.Visibility = Visibility.Hidden
            Me.lblPer9.Visibility = Visibility.Hidden
            Me.lblPer10.Visibility = Visibility.Hidden
            Me.lblPer11.Visibility = Visibility.Hidden
            Me.lblPer12.Visibility = Visibility.Hidden
            Me.lblPer13.Visibility = Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Searches all four grids for a button with exactly this name and gives it the selected style,
    ''' white text, an instructive tooltip and "..." as content. Other buttons are not touched;
    ''' CleanPeriodeBalk and FormatteerTijdBalken later restore the normal style and empty content.
    ''' </summary>
    Private Sub SelectButton(ByVal sButtonName As String)

        For iFase = 1 To 4
            'get iFase
            Dim grdFase As Grid = Nothing
            If iFase = 1 Then : grdFase = grdFase1
            ElseIf iFase = 2 Then : grdFase = Me.grdFase2
            ElseIf iFase = 3 Then : grdFase = Me.grdFase3
            ElseIf iFase = 4 Then : grdFase = Me.grdFase4
            End If

            For Each c As Object In grdFase.Children
                If TypeOf c Is Button Then
                    Dim btn As Button = CType(c, Button)
                    If btn.Name = sButtonName Then
                        btn.Style = CType(Me.FindResource("PMPeriodeButtonSelected"), Style)

                        ' Set as a local value, this foreground takes precedence over any
                        ' foreground the styles set.
                        btn.Foreground = New SolidColorBrush(Colors.White)

                        btn.ToolTip = "Geselecteerde deadline: klik hier om een datum in te voeren en deze deadline af te vinken"

                        btn.Content = "..."
                    End If
                End If

            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the timeline to its empty state, the reverse of what VulTijdBalkenFromTab2and3and4
    ''' builds: every period button in all four grids goes back to PMPeriodeButton with empty
    ''' tooltip and content and is disabled, all period labels are hidden, the caption and phase
    ''' labels with their tooltips are cleared, and the bottom fields are emptied with the action
    ''' buttons disabled.
    ''' </summary>
    Private Sub CleanPeriodeBalk()
        For iFase = 1 To 4
            'get iFase
            Dim grdFase As Grid = Nothing
            If iFase = 1 Then : grdFase = grdFase1
            ElseIf iFase = 2 Then : grdFase = Me.grdFase2
            ElseIf iFase = 3 Then : grdFase = Me.grdFase3
            ElseIf iFase = 4 Then : grdFase = Me.grdFase4
            End If

            For Each c As Object In grdFase.Children
                If TypeOf c Is Button Then
                    Dim btn As Button = CType(c, Button)

                    'Knoppen leegmaken en uitschakelen
                    btn.Style = CType(Me.FindResource("PMPeriodeButton"), Style)
                    btn.ToolTip = ""
                    btn.Content = ""
                    btn.IsEnabled = False
                End If
            Next
        Next
        'periodelabels verbergen
        Me.lblPer1.Visibility = Visibility.Hidden
        Me.lblPer2.Visibility = Visibility.Hidden
        Me.lblPer3.Visibility = Visibility.Hidden
        Me.lblPer4.Visibility = Visibility.Hidden
        Me.lblPer5.Visibility = Visibility.Hidden
        Me.lblPer6.Visibility = Visibility.Hidden
        Me.lblPer7.Visibility = Visibility.Hidden
        Me.lblPer8.Visibility = Visibility.Hidden
        Me.lblPer9.Visibility = Visibility.Hidden
        Me.lblPer10.Visibility = Visibility.Hidden
        Me.lblPer11.Visibility = Visibility.Hidden
        Me.lblPer12.Visibility = Visibility.Hidden
        Me.lblPer13.Visibility = Visibility.Hidden
        Me.lblKlant.Text = ""

        Me.lblOntvangen.Text = ""
        Me.lblBespreken.Text = ""
        Me.lblBehandelen.Text = ""
        Me.lblVerzenden.Text = ""
        Me.lblOntvangen.ToolTip = ""
        Me.lblBespreken.ToolTip = ""
        Me.lblBehandelen.ToolTip = ""
        Me.lblVerzenden.ToolTip = ""


        'variabele onderin leegmaken
        Me.txtID.Text = ""
        Me.cmdUren.IsEnabled = False
        Me.cmdCommentaar.IsEnabled = False
        Me.txtAantekening.Text = ""
        Me.txtAantekening.IsHitTestVisible = False
        Me.imgAantekening.Visibility = Visibility.Collapsed
    End Sub

    ''' <summary>
    ''' Reads Van and TM for the given year and week from DatumTabel13 and writes seven dated
    ''' labels: Monday to Saturday are Van plus 0 to 5 days, and Sunday is TM itself. The format
    ''' "dddd d MMMM yyyy" gives full weekday name, day, full month name and year in the current
    ''' culture.
    ''' </summary>
    Private Sub GetWeekDatums(ByVal iJaar As Integer, _
                              ByVal iWeekNummer As Integer)
        Dim dVanDatum As Date
        Dim dTMDatum As Date
        Try
            Dim sMaandag As String = ""
            Dim sDinsdag As String = ""
            Dim sWoensdag As String = ""
            Dim sDonderdag As String = ""
            Dim sVrijdag As String = ""
            Dim sZaterdag As String = ""
            Dim sZondag As String = ""
            Dim sSQL As String = " SELECT Van, TM FROM DatumTabel13 WHERE Jaar=" & iJaar & " AND Week=" & iWeekNummer & ""
            Dim rdr As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
            ' If several rows match, the last one read wins; if none match, both dates keep Date's
            ' default value and the labels show that.
            While rdr.Read()
                dVanDatum = CDate(rdr("Van").ToString)
                dTMDatum = CDate(rdr("TM").ToString)
            End While
            rdr.Close()
            sMaandag = dVanDatum.ToString("dddd d MMMM yyyy")
            sDinsdag = dVanDatum.AddDays(1).ToString("dddd d MMMM yyyy")
            sWoensdag = dVanDatum.AddDays(2).ToString("dddd d MMMM yyyy")
            sDonderdag = dVanDatum.AddDays(3).ToString("dddd d MMMM yyyy")
            sVrijdag = dVanDatum.AddDays(4).ToString("dddd d MMMM yyyy")
            sZaterdag = dVanDatum.AddDays(5).ToString("dddd d MMMM yyyy")
            sZondag = dTMDatum.ToString("dddd d MMMM yyyy")
            Me.lblMaandag.Content = sMaandag
            Me.lblDinsdag.Content = sDinsdag
            Me.lblWoensdag.Content = sWoensdag
            Me.lblDonderdag.Content = sDonderdag
            Me.lblVrijdag.Content = sVrijdag
            Me.lblZaterdag.Content = sZaterdag
            Me.lblZondag.Content = sZondag

        Catch ex As Exception
            ' Any failure in the query, the date parsing or the formatting is shown in a message
            ' box with the .NET message instead of being thrown.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de weekdatums (Sub GetWeekDatums)!" _
                      & Environment.NewLine _
                      & Environment.NewLine _
                      & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Returns through the ByRef argument the end date of period intPeriode in a year split into
    ''' intPeriodes parts. Each branch walks the periods in order, overwriting the date, and jumps
    ''' to ByeBye once the counter equals intPeriode. An intPeriode out of range lets the loop run
    ''' out and leaves the last period's end; a count other than 1, 2, 4, 12 or 13 leaves the
    ''' argument as passed in.
    ''' </summary>
    Private Sub GetPeriode(ByVal intPeriodes As Integer, _
                          ByVal intJaar As Integer, _
                          ByVal intPeriode As Integer, _
                          ByRef dEindDatumPeriode As Date)


        Dim intTeller As Integer = 0

        If intPeriodes = 1 Then
            'Jaarperiode
            dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
            ' intTeller is still 0 here, so this jump only fires for intPeriode 0; in every other
            ' case none of the later blocks match a count of 1 and control reaches ByeBye with 31
            ' December anyway.
            If intTeller = intPeriode Then GoTo ByeBye
        End If

        If intPeriodes = 2 Then
            '2 halfjaren, 30-6 en 31-12
            For intTeller = 1 To 2
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-6-" & intJaar)
                ElseIf intTeller = 2 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
                End If
                If intTeller = intPeriode Then GoTo ByeBye
            Next
        End If

        If intPeriodes = 4 Then
            '4 kwartalen, 31-3, 30-6, 30-9 en 31-12
            For intTeller = 1 To 4
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-3-" & intJaar)
                ElseIf intTeller = 2 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-6-" & intJaar)
                ElseIf intTeller = 3 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-9-" & intJaar)
                ElseIf intTeller = 4 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
                End If
                If intTeller = intPeriode Then GoTo ByeBye
            Next
        End If

        If intPeriodes = 12 Then
            '12 maandperiodes, 31-1, 28(29)-2, 31-3, 30-4, 31-5, 30-6, 31-7, 31-8, 30-9, 31-10, 30-11, 31-12
            For intTeller = 1 To 12
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-1-" & intJaar)
                ElseIf intTeller = 2 Then
                    ' February's last day comes from the culture's calendar: 29 in a leap year, 28
                    ' otherwise.
                    Dim intDagenInMaand As Integer = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(intJaar, 2)
                    dEindDatumPeriode = Convert.ToDateTime(intDagenInMaand & "-2-" & intJaar)
                ElseIf intTeller = 3 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-3-" & intJaar)
                ElseIf intTeller = 4 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-4-" & intJaar)
                ElseIf intTeller = 5 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-5-" & intJaar)
                ElseIf intTeller = 6 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-6-" & intJaar)
                ElseIf intTeller = 7 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-7-" & intJaar)
                ElseIf intTeller = 8 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-8-" & intJaar)
                ElseIf intTeller = 9 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-9-" & intJaar)
                ElseIf intTeller = 10 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-10-" & intJaar)
                ElseIf intTeller = 11 Then
                    dEindDatumPeriode = Convert.ToDateTime("30-11-" & intJaar)
                ElseIf intTeller = 12 Then
                    dEindDatumPeriode = Convert.ToDateTime("31-12-" & intJaar)
                End If
                If intTeller = intPeriode Then GoTo ByeBye
            Next
        End If

        ' Thirteen four-week periods counted from 28 January: period 3 ends 56 days later on 25
        ' March (24 March in a leap year), and period 13 ends 336 days later on 30 December (29
        ' December in a leap year).
        If intPeriodes = 13 Then
            '13 periodes, 28-1 + 28*12
            For intTeller = 1 To 13
                If intTeller = 1 Then
                    dEindDatumPeriode = Convert.ToDateTime("28-1-" & intJaar)
                Else
                    dEindDatumPeriode = dEindDatumPeriode.AddDays(28)
                End If
                If intTeller = intPeriode Then GoTo ByeBye
            Next
        End If

ByeBye:

    End Sub

    ''' <summary>
    ''' Hands the Per1Ver button, period number 1 and the send-phase limit column to
    ''' BerekenDeadLine; LimietDatumVerzenden is the same column that decides whether phase 4 is
    ''' active when the timeline is filled.
    ''' </summary>
    Private Sub Per1Ver_Click(sender As Object, e As RoutedEventArgs)
        'per 1 verzenden of per 3 verzenden
        BerekenDeadLine(Per1Ver, 1, "LimietDatumVerzenden")
    End Sub

End Class
