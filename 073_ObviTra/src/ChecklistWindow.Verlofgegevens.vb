' Fills the leave-request review part of ChecklistWindow for the request selected in
' lvwVerlofAanvragen. It marks day checkboxes in the month grid that have booked hours or hours
' from the pending request. It also shows the yearly leave right and the resulting balances, lists
' the request's dates, and opens the confirmation popup for approving or rejecting. Every method
' except the confirmation handler reads the selected row again instead of receiving it, so they
' all depend on the current selection. VulVerlofRecht stores the year's right in pub_iRechtJaar,
' which VulSaldogegevens subtracts from, so the right must be loaded first.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Media

Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

#Region "Variables"

#End Region

#Region "Controls"

#End Region

#Region "PopulateVerlofschema"

    ''' <summary>
    ''' Marks each day of the month grid on which the employee has registered hours in
    ''' tblDagregistraties since the start of pub_iJaar, and appends per-category hour totals to
    ''' that day's tooltip. The hours come from either all work codes (optAlleUren) or only the
    ''' selected request's code.
    ''' </summary>
    Private Sub VulDagWaardenUren(iMedewerkerID As Integer)

        ' Work code that counts as sickness hours, read from the Systeem row with ID 1 and
        ' compared with the trimmed WerkcodeID of each registration below.
        Dim sZiekteCode As String = _dataBase.GetValue("ZiekteCode", "Systeem", "ID=1").ToString
        ' For year Y this yields the string 1-1-Y; the range always ends today, whatever year
        ' pub_iJaar holds, so a year after the current one gives an empty range.
        Dim sStartJaar As String = "1-1-" & pub_iJaar.ToString 'Beginning of year
        Dim dtDatum As Date = DateTime.Now
        Dim sEindJaar As String = PMFuncties.sGetQueryDatumString(dtDatum) 'Now
        Dim sSQL As String = ""
        ' Trimmed, like each WerkcodeID read from the rows below, so the comparisons with the
        ' leave codes match.
        Dim sWerkcodeDossier = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Werkcode").ToString.Trim

        ' With optAlleUren unchecked the query also filters on the request's work code, so only
        ' that code's category can receive hours and the tooltip gets one line for it.
        If optAlleUren.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties WHERE PersoonID=" & iMedewerkerID &
                   " AND (tblDagregistraties.Datum BETWEEN '" & sStartJaar & "' AND '" & sEindJaar & "')"
        Else
            ' Quotes in the work code are doubled so the value stays inside the SQL string
            ' literal.
            sSQL = " SELECT * FROM tblDagregistraties WHERE PersoonID=" & iMedewerkerID &
                   " AND (tblDagregistraties.Datum BETWEEN '" & sStartJaar & "' AND '" & sEindJaar & "')" &
                   " AND WerkcodeID='" & sWerkcodeDossier.Replace("'", "''") & "'"
        End If

        _dataTable = New DataTable
        ' The whole result is loaded once into the shared _dataTable and filtered per day below,
        ' instead of querying once per checkbox.
        _dataBase.GetData(sSQL, _dataTable)

        Dim SelectedGrid As Grid = Nothing
        ' Walks grdMaanden's child Grids, their WrapPanels and the CheckBoxes inside them; each
        ' WrapPanel child is cast to CheckBox, so any other element type there would throw. Only
        ' checkboxes with a non-empty Tag are treated as days, and clsFuncties.DatumUitDagTag
        ' turns that Tag into the date.
        For Each child As Object In grdMaanden.Children
            If TypeOf child Is Grid Then
                SelectedGrid = CType(child, Grid)
                For Each grandChild As Object In SelectedGrid.Children
                    If TypeOf grandChild Is WrapPanel Then
                        Dim SelectedWrapPanel As WrapPanel = CType(grandChild, WrapPanel)
                        For Each ChildCheckbox As CheckBox In SelectedWrapPanel.Children
                            If ChildCheckbox.Tag IsNot Nothing AndAlso ChildCheckbox.Tag.ToString <> "" Then
                                Dim dt As Date = clsFuncties.DatumUitDagTag(ChildCheckbox.Tag)

                                ' When the database object has recorded errors, this check skips
                                ' every checkbox, so no day is marked.
                                If _dataBase.ErrorCount > 0 Then
                                    Continue For
                                End If

                                Dim RowsAvailable() As DataRow
                                ' Picks this day's registrations from the loaded table by
                                ' comparing Datum with the date's string form; several rows for
                                ' one day are summed below.
                                RowsAvailable = _dataTable.Select("Datum='" & dt & "'")

                                ' Per-day totals for each category; they restart at zero for every
                                ' checkbox.
                                Dim sngUrenVV As Double = 0
                                Dim sngUrenBV As Double = 0
                                Dim sngUrenTvT As Double = 0
                                Dim sngUrenSV As Double = 0

                                Dim sngUrenZV As Double = 0
                                Dim sngUrenOV As Double = 0

                                ' Each row lands in exactly one category: the first matching leave
                                ' code, then the sickness code, and everything else counts as
                                ' other hours; a null Aantal adds 0. Example: rows VV 4 and an
                                ' unknown code 2 give VV 4 and other 2.
                                For Each row In RowsAvailable

                                    If row("WerkcodeID").ToString.Trim = pub_sWerkcodeVV Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                    ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeBV Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                    ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeTvT Then
                                        sngUrenTvT = sngUrenTvT + Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                    ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeSV Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))

                                    ElseIf row("WerkcodeID").ToString.Trim = sZiekteCode Then
                                        sngUrenZV = sngUrenZV + Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                    Else
                                        sngUrenOV = sngUrenOV + Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                    End If

                                Next

                                'Omlijnen van dagen met uren
                                If sngUrenVV + sngUrenBV + sngUrenTvT + sngUrenSV + sngUrenZV + sngUrenOV <> 0 Then
                                    ' Only days whose totals add up to a non-zero amount reach
                                    ' this point; rows of +4 and -4 on one day cancel out and
                                    ' leave the day unmarked. Marked days get white text, the
                                    ' alternate agenda style and a check.
                                    Dim BrushTextColor = New SolidColorBrush(Colors.White)
                                    ChildCheckbox.Foreground = BrushTextColor

                                    Dim style = DirectCast(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), System.Windows.Style)
                                    ChildCheckbox.Style = style

                                    ChildCheckbox.IsChecked = True

                                    If optAlleUren.IsChecked = True Then
                                        ' The lines are appended to the checkbox's current
                                        ' tooltip, so its existing text stays first.
                                        ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                             Environment.NewLine & "Geboekt uren VV: " & sngUrenVV.ToString &
                                             Environment.NewLine & "Geboekt uren ATV: " & sngUrenTvT.ToString &
                                             Environment.NewLine & "Geboekt uren BV: " & sngUrenBV.ToString &
                                             Environment.NewLine & "Geboekt uren SV: " & sngUrenSV.ToString &
                                             Environment.NewLine & "Geboekt uren ZV: " & sngUrenZV.ToString &
                                             Environment.NewLine & "Geboekt andere uren: " & sngUrenOV.ToString

                                    Else
                                        ' Enkel uren van die werkcode tonen
                                        If sWerkcodeDossier = pub_sWerkcodeVV Then
                                            ' In filtered mode only the request's own category is
                                            ' listed; if the request's code matches none of the
                                            ' four leave codes, the day is still marked but no
                                            ' line is added.
                                            ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                Environment.NewLine & "Geboekt uren VV: " & sngUrenVV.ToString

                                        ElseIf sWerkcodeDossier = pub_sWerkcodeBV Then
                                            ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                Environment.NewLine & "Geboekt uren BV: " & sngUrenBV.ToString

                                        ElseIf sWerkcodeDossier = pub_sWerkcodeTvT Then
                                            ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                Environment.NewLine & "Geboekt uren ATV: " & sngUrenTvT.ToString

                                        ElseIf sWerkcodeDossier = pub_sWerkcodeSV Then
                                            ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                               Environment.NewLine & "Geboekt uren SV: " & sngUrenSV.ToString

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
    ''' Uses the same grid walk as VulDagWaardenUren, but takes dates and hours from the selected
    ''' request's date table and applies the regular agenda style instead of the alternate one.
    ''' </summary>
    Private Sub VulDagWaardenInAanvraag()
        'Vult de kleuren van de dagen met uren die opgenomen zijn in een verlofaanvraag die nog niet
        'is goedgekeurd.

        Dim iAanvraagID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AanvraagID"), Integer)
        Dim sAanvraagWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Werkcode").ToString.Trim

        ' Afgehandeld=0 returns no rows once the request is handled, so nothing is marked then;
        ' dates without hours are dropped by the Uren condition.
        Dim sSQL As String = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen" &
           " LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID)" &
           " WHERE AanvraagID=" & iAanvraagID &
           " AND Afgehandeld=0 AND Uren Is Not Null"

        ' Replaces whatever _dataTable held; each marking method reloads it before filtering, so
        ' neither relies on the other's data.
        _dataTable = New DataTable
        _dataBase.GetData(sSQL, _dataTable)

        Dim SelectedGrid As Grid = Nothing
        For Each child As Object In grdMaanden.Children
            If TypeOf child Is Grid Then
                SelectedGrid = CType(child, Grid)
                For Each grandChild As Object In SelectedGrid.Children
                    If TypeOf grandChild Is WrapPanel Then
                        Dim SelectedWrapPanel As WrapPanel = CType(grandChild, WrapPanel)
                        For Each ChildCheckbox As CheckBox In SelectedWrapPanel.Children
                            If ChildCheckbox.Tag IsNot Nothing AndAlso ChildCheckbox.Tag.ToString <> "" Then
                                Dim dt As Date = clsFuncties.DatumUitDagTag(ChildCheckbox.Tag)

                                If _dataBase.ErrorCount > 0 Then
                                    Continue For
                                End If

                                Dim RowsAvailable() As DataRow
                                ' Matches on DatumVerlof, the date column of the request's date
                                ' table, compared with the day's date in string form.
                                RowsAvailable = _dataTable.Select("DatumVerlof='" & dt & "'")

                                Dim sngUrenVV As Double = 0
                                Dim sngUrenBV As Double = 0
                                Dim sngUrenTvT As Double = 0
                                Dim sngUrenSV As Double = 0

                                ' Only the four leave codes are summed; dates booked under any
                                ' other code add nothing, so such a day stays unmarked.
                                For Each row In RowsAvailable
                                    If row("Werkcode").ToString.Trim = pub_sWerkcodeVV Then
                                        sngUrenVV = sngUrenVV + Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                    ElseIf row("Werkcode").ToString.Trim = pub_sWerkcodeBV Then
                                        sngUrenBV = sngUrenBV + Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                    ElseIf row("Werkcode").ToString.Trim = pub_sWerkcodeTvT Then
                                        sngUrenTvT = sngUrenTvT + Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                    ElseIf row("Werkcode").ToString.Trim = pub_sWerkcodeSV Then
                                        sngUrenSV = sngUrenSV + Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                    End If
                                Next

                                'Omlijnen van dagen met uren
                                If sngUrenVV + sngUrenBV + sngUrenTvT + sngUrenSV <> 0 Then
                                    Dim BrushTextColor = New SolidColorBrush(Colors.White)
                                    ChildCheckbox.Foreground = BrushTextColor

                                    ' When both marking methods run on the grid, the one that runs
                                    ' later decides a day's style, while tooltip lines from both
                                    ' stay appended.
                                    Dim style = DirectCast(FindResource("PMCheckBoxAgendaStyle"), System.Windows.Style)
                                    ChildCheckbox.Style = style

                                    ChildCheckbox.IsChecked = True

                                    Dim sWaarde As String = ChildCheckbox.ToolTip.ToString

                                    ' The line follows the request's own code, not the codes found
                                    ' on the rows, so hours under another leave code mark the day
                                    ' without being listed.
                                    If sAanvraagWerkcode = pub_sWerkcodeVV Then
                                        ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                               Environment.NewLine & "Uren in aanvraag VV: " & sngUrenVV.ToString
                                    ElseIf sAanvraagWerkcode = pub_sWerkcodeBV Then
                                        ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                               Environment.NewLine & "Uren in aanvraag BV: " & sngUrenBV.ToString
                                    ElseIf sAanvraagWerkcode = pub_sWerkcodeTvT Then
                                        ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                               Environment.NewLine & "Uren in aanvraag ATV: " & sngUrenTvT.ToString
                                    ElseIf sAanvraagWerkcode = pub_sWerkcodeSV Then
                                        ChildCheckbox.ToolTip = ChildCheckbox.ToolTip.ToString &
                                                               Environment.NewLine & "Uren in aanvraag SV: " & sngUrenSV.ToString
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

#Region "PopulateVerlofGegevens"

    ''' <summary>
    ''' Shows the year and the request type, reads the employee's yearly leave right from
    ''' tblPersoneelEigenVerlofRegelingen and stores it in pub_iRechtJaar for VulSaldogegevens.
    ''' </summary>
    Private Sub VulVerlofRecht(iMedewerkerID As Integer)

        Dim sTemp As String = ""

        txtJaar.Text = "Jaar: " & pub_iJaar.ToString

        'Werkcode afhankelijk instellen
        Dim sWerkcodeDossier = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Werkcode").ToString.Trim
        ' A request code outside the four leave codes leaves txtVerlofType unchanged.
        If sWerkcodeDossier = pub_sWerkcodeVV Then
            txtVerlofType.Text = "Aanvraag vakantieverlof"
        ElseIf sWerkcodeDossier = pub_sWerkcodeBV Then
            txtVerlofType.Text = "Aanvraag buitengewoon verlof"
        ElseIf sWerkcodeDossier = pub_sWerkcodeTvT Then
            txtVerlofType.Text = "Aanvraag ATV/TvT"
        ElseIf sWerkcodeDossier = pub_sWerkcodeSV Then
            txtVerlofType.Text = "Aanvraag studieverlof"
        End If

        ' Values are rounded to two decimals by the query; the hours column matching the request's
        ' code is read below.
        Dim sSQL As String = " SELECT" &
                             " CONVERT(NUMERIC(10,2), AantalUrenVakV) AS AantalUrenVakV," &
                             " CONVERT(NUMERIC(10,2), AantalUrenADV) AS AantalUrenADV," &
                             " CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS AantalUrenStudieV," &
                             " CONVERT(NUMERIC(10,2), AantalDagenVakV) AS AantalDagenVakV," &
                             " CONVERT(NUMERIC(10,2), AantalDagenADV) AS AantalDagenADV," &
                             " CONVERT(NUMERIC(10,2), AantalDagenStudieV) AS AantalDagenStudieV" &
                             " FROM tblPersoneelEigenVerlofRegelingen" &
                             " WHERE PersoonID=" & iMedewerkerID &
                             " AND Jaar='" & pub_iJaar.ToString & "'"

        ' The reader comes from PMdb2 rather than _dataBase and is closed once all rows are read.
        Dim dbReader As Odbc.OdbcDataReader = PMdb2.GetReader(sSQL)
        ' Stays 0 when there is no row, when the matching column is empty, or for a code without
        ' an hours column.
        Dim sngRecht As Double = 0

        If dbReader.HasRows Then
            While dbReader.Read
                ' With several rows for the year, the last row read decides the right; an empty
                ' column keeps the earlier value.
                If sWerkcodeDossier = pub_sWerkcodeVV Then ' VV
                    If dbReader("AantalUrenVakV").ToString <> "" Then
                        sngRecht = CType(dbReader("AantalUrenVakV"), Double)
                    End If
                ElseIf sWerkcodeDossier = pub_sWerkcodeBV Then ' BV
                    ' BV has no hours column, so sngRecht stays 0; this text is replaced after the
                    ' loop, and the label then shows a right of 0.00 hours.
                    sTemp = "-"
                ElseIf sWerkcodeDossier = pub_sWerkcodeTvT Then 'ATV/TvT
                    If dbReader("AantalUrenADV").ToString <> "" Then
                        sngRecht = CType(dbReader("AantalUrenADV"), Double)
                    End If
                ElseIf sWerkcodeDossier = pub_sWerkcodeSV Then 'SV
                    If dbReader("AantalUrenStudieV").ToString <> "" Then
                        sngRecht = CType(dbReader("AantalUrenStudieV"), Double)
                    End If
                End If
            End While

            ' Example: a right of 152.5 shows as 152.50 uur; the #0.00 format always gives two
            ' decimals and at least one digit before the point.
            sTemp = "Toegekend recht voor " & pub_iJaar.ToString & ": " & String.Format("{0:#0.00}", Convert.ToDouble(sngRecht)) & " uur"
        Else
            ' Without a row for the year the right stays 0, so the balances computed later start
            ' from zero.
            sTemp = "Nog geen verlof toegewezen voor " & pub_iJaar.ToString & "!"
        End If
        dbReader.Close()

        ' Read by VulSaldogegevens as the starting point of the formal balance.
        pub_iRechtJaar = sngRecht

        'Display values
        lblRechtHuidigJaar.Text = sTemp

    End Sub

#End Region

#Region "PopulateBerekeningen"

    ''' <summary>
    ''' Gets taken and planned hours of the request's category for pub_iJaar through PMverlof. From
    ''' these it derives the formal balance, the virtual balance and the balance after this request,
    ''' and shows each on its label.
    ''' </summary>
    Private Sub VulSaldogegevens(ByVal iMedewerkerID As Integer)
        Dim sngOpgenomen As Double = 0
        Dim sngGePland As Double = 0
        Dim sngSaldoffc As Double = 0
        Dim sngSaldoVrtl As Double = 0

        'Saldogegevens huidige jaar
        Dim sHulpTxt As String = ""

        Dim sWerkcodeDossier = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Werkcode").ToString.Trim
        If sWerkcodeDossier = pub_sWerkcodeVV Then ' VV
            ' The same two calls repeat for each leave code, differing only in the code passed; an
            ' unmatched code leaves both values at 0.
            sngOpgenomen = PMverlof.BerekenOpgenomenUren(_dataBase, pub_iJaar.ToString, pub_sWerkcodeVV, iMedewerkerID)
            sngGePland = PMverlof.BerekenGeplandeUren(_dataBase, pub_iJaar, pub_sWerkcodeVV, iMedewerkerID, True)
        ElseIf sWerkcodeDossier = pub_sWerkcodeBV Then ' BV
            sngOpgenomen = PMverlof.BerekenOpgenomenUren(_dataBase, pub_iJaar.ToString, pub_sWerkcodeBV, iMedewerkerID)
            sngGePland = PMverlof.BerekenGeplandeUren(_dataBase, pub_iJaar, pub_sWerkcodeBV, iMedewerkerID, True)
        ElseIf sWerkcodeDossier = pub_sWerkcodeTvT Then 'TvT
            sngOpgenomen = PMverlof.BerekenOpgenomenUren(_dataBase, pub_iJaar.ToString, pub_sWerkcodeTvT, iMedewerkerID)
            sngGePland = PMverlof.BerekenGeplandeUren(_dataBase, pub_iJaar, pub_sWerkcodeTvT, iMedewerkerID, True)
        ElseIf sWerkcodeDossier = pub_sWerkcodeSV Then 'SV
            sngOpgenomen = PMverlof.BerekenOpgenomenUren(_dataBase, pub_iJaar.ToString, pub_sWerkcodeSV, iMedewerkerID)
            sngGePland = PMverlof.BerekenGeplandeUren(_dataBase, pub_iJaar, pub_sWerkcodeSV, iMedewerkerID, True)
        End If
        sHulpTxt = "Uren reeds opgenomen " & pub_iJaar.ToString & ": " & String.Format("{0:#0.00}", Convert.ToDouble(sngOpgenomen))
        lblOpgenomenHuidigJaar.Text = sHulpTxt

        ' Formal balance is the right minus the hours taken. Example: a right of 160 with 40 taken
        ' gives 120.
        sngSaldoffc = pub_iRechtJaar - sngOpgenomen

        sHulpTxt = "Formeel Saldo " & pub_iJaar.ToString & ": " & String.Format("{0:#0.00}", Convert.ToDouble(sngSaldoffc))
        lblSaldoHuidigJaar.Text = sHulpTxt

        ' SetColorOfText receives the balance itself, so the label's colour follows its value.
        FunctiesLocal.SetColorOfText(lblSaldoHuidigJaar, sngSaldoffc)

        'Saldo huidige jaar (recht - jaar, vanaf 1 januari)
        If pub_iJaar < DateTime.Now.Year Then
            ' For a past year nothing planned is deducted: the planned and virtual labels are
            ' cleared and the virtual balance equals the formal one.
            lbGeplandHuidigJaar.Text = ""
            lblVirtueelSaldoHuidigJaar.Text = ""
            pub_iVirtueelSaldoJaar = sngSaldoffc
        Else
            ' Continuing the example, 16 planned hours give a virtual balance of 104.
            sngSaldoVrtl = sngSaldoffc - sngGePland

            sHulpTxt = "Reeds geplande uren " & pub_iJaar.ToString & " (v.a. vandaag): " & String.Format("{0:#0.00}", Convert.ToDouble(sngGePland))
            lbGeplandHuidigJaar.Text = sHulpTxt

            sHulpTxt = "Virtueel saldo " & pub_iJaar.ToString & ": " & String.Format("{0:#0.00}", Convert.ToDouble(sngSaldoVrtl))
            pub_iVirtueelSaldoJaar = sngSaldoVrtl
            lblVirtueelSaldoHuidigJaar.Text = sHulpTxt

            FunctiesLocal.SetColorOfText(lblVirtueelSaldoHuidigJaar, sngSaldoVrtl)
        End If

        ' Converting the request's AantalUren can fail, for example when the cell is empty or not
        ' numeric; the catch then shows Foute invoer! instead of the amounts.
        Try

            ' Read from the selected request row, not from the summed hours of its dates.
            Dim UrenAanvraag As Double = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AantalUren"), Double)

            lblUrenInAanvraagJaar.Text = "Uren in huidge aanvraag: " & String.Format("{0:#0.00}", Convert.ToDouble(UrenAanvraag))
            pub_iAanvraagUrenJaar = UrenAanvraag

            ' Balance after this request is the virtual balance minus its hours: 104 - 8 = 96 in
            ' the example.
            lblSaldoVirtueelJaar.Text = "Virtueel saldo na huidige aanvraag: " & String.Format("{0:#0.00}", Convert.ToDouble(pub_iVirtueelSaldoJaar - UrenAanvraag))
            FunctiesLocal.SetColorOfText(lblSaldoVirtueelJaar, pub_iVirtueelSaldoJaar - UrenAanvraag)

        Catch ex As Exception
            ' The request's hours count as 0, and both labels are coloured with -1, the same kind
            ' of value a negative balance would pass.
            pub_iAanvraagUrenJaar = 0
            lblUrenInAanvraagJaar.Text = "Foute invoer!"
            FunctiesLocal.SetColorOfText(lblUrenInAanvraagJaar, -1)

            lblSaldoVirtueelJaar.Text = "Foute invoer!"
            FunctiesLocal.SetColorOfText(lblSaldoVirtueelJaar, -1)
        End Try

    End Sub

#End Region

#Region "PopulateListView"

    ''' <summary>
    ''' Loads the selected request's dates into PMdtAanvraagDatums and fills in the day name and
    ''' week number for each dated row. It then shows the request's description and binds the sorted
    ''' view to lvwVerlofAanvraag.
    ''' </summary>
    Private Sub VulListViewAanvraagDatums()

        Dim iAanvraagID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AanvraagID"), Integer)

        ' Dag and Week come back as empty columns so they can be filled per row below.
        Dim sSQL As String = " SELECT DatumVerlof, Uren, Omschrijving, '' AS Dag, '' AS Week FROM tblPersoneelEigenVerlofAanvragen" &
                             " LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID)" &
                             " WHERE AanvraagID=" & iAanvraagID & ""
        PMdtAanvraagDatums = New DataTable
        Dim RowCount = 0
        _dataBase.GetData(sSQL, PMdtAanvraagDatums)

        For Each row As DataRow In PMdtAanvraagDatums.Rows
            RowCount += 1

            ' The description is taken from the first row only; an empty value shows as geen.
            If RowCount = 1 Then
                If row("Omschrijving").ToString <> "" Then
                    txtOmschrijving.Text = row("Omschrijving").ToString
                Else
                    txtOmschrijving.Text = "geen"
                End If
            End If

            ' The join is a LEFT JOIN, so a request without any dates still returns one row
            ' with an empty DatumVerlof. That row has no date to convert, so it is skipped here
            ' and keeps empty Dag and Week values.
            If IsDBNull(row("DatumVerlof")) Then
                Continue For
            End If
            Dim dDatum As Date = CType(row("DatumVerlof"), Date)

            ' The week number comes from PMFuncties.GetWeekNumber, which is given the database
            ' object.
            row("Week") = PMFuncties.GetWeekNumber(_dataBase, dDatum).ToString
            ' DayOfWeek names are the fixed English enum names regardless of culture, so they are
            ' mapped to Dutch day names here.
            Dim dayInWeek As String = dDatum.DayOfWeek.ToString
            If dayInWeek = "Monday" Then
                dayInWeek = "Maandag"
            ElseIf dayInWeek = "Tuesday" Then
                dayInWeek = "Dinsdag"
            ElseIf dayInWeek = "Wednesday" Then
                dayInWeek = "Woensdag"
            ElseIf dayInWeek = "Thursday" Then
                dayInWeek = "Donderdag"
            ElseIf dayInWeek = "Friday" Then
                dayInWeek = "Vrijdag"
            ElseIf dayInWeek = "Saturday" Then
                dayInWeek = "Zaterdag"
            ElseIf dayInWeek = "Sunday" Then
                dayInWeek = "Zondag"
            End If
            row("Dag") = dayInWeek.ToString
        Next
        ' Accepting the changes makes the filled-in values the table's original values, so it
        ' carries no pending edits.
        PMdtAanvraagDatums.AcceptChanges()
        ' Shows the latest date first in the bound list.
        PMdtAanvraagDatums.DefaultView.Sort = "DatumVerlof DESC"
        lvwVerlofAanvraag.DataContext = PMdtAanvraagDatums.DefaultView

    End Sub

#End Region

#Region "Aanvraag"

    ''' <summary>
    ''' Builds the confirmation text for the chosen approve or reject option and opens
    ''' PopupBevestigen at the mouse position; this handler itself stores nothing.
    ''' </summary>
    Private Sub cmdBevestigen_Click(sender As Object, e As RoutedEventArgs)
        Dim sHulpTxt As String = ""

        sHulpTxt = "U staat op het punt de huidige verlofaanvraag "

        ' If neither option is checked, only the opening phrase is shown.
        If optGoedkeuren.IsChecked = True Then
            sHulpTxt = sHulpTxt & "goed te keuren. Typ evt. nog een opmerking bij de goedkeuring (deze wordt tevens aan de notitie aan de aanvrager toegevoegd) en druk daarna op de knop 'Bevestigen en opslaan'."
        ElseIf optAfwijzen.IsChecked = True Then
            sHulpTxt = sHulpTxt & "af te wijzen. Typ evt. nog een opmerking bij de afkeuring (deze wordt tevens aan de notitie aan de aanvrager toegevoegd) en druk daarna op de knop 'Bevestigen en opslaan'."
        End If

        lblBeoordelingsTekst.Text = sHulpTxt
        PopupBevestigen.Placement = Primitives.PlacementMode.Mouse
        PopupBevestigen.IsOpen = True
        ' With StaysOpen set to False the popup closes when the user clicks outside it.
        PopupBevestigen.StaysOpen = False

        ' Focus moves to the remark box so a note can be typed right away.
        txtBeoordelingsTekst.Focus()
    End Sub

#End Region

End Class
