' Recalculates an asset's depreciation fields (period count, percentage, residual value and end
' date) on this form, keeps the building combo and the date picker consistent, and enables
' controls and context-menu items according to the status of the selected grid row. The Leave
' handlers raise inLeaveField before calling AantallenTextBoxEvent, which ends in SetEindDatum;
' for method index 4 that calls getAanvangsDatumTussenTijdseBoekwaarde to work back a start date
' from a book value. Row entry in dgvTallano first validates the record being left with CalcChk,
' then loads the new one and calls SetEnterableFields. The pieces share pTallano,
' currentRecordIndex, currentGridRecord, TallanoIndex, pPeriode and pCalc.
Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delete blanks the picker by setting its minimum date and a single-space custom format, and
    ''' also clears txtIngebruik. skipDatePickerEvent is raised during these programmatic changes so
    ''' that code checking the flag can ignore them, and a nested Delete is not handled twice.
    ''' </summary>
    Private Sub dtpInGebruik_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtpInGebruik.KeyDown
        If e.KeyCode = Keys.Delete AndAlso Not skipDatePickerEvent Then
            skipDatePickerEvent = True
            dtpInGebruik.Value = DateTimePicker.MinDateTime
            dtpInGebruik.Format = DateTimePickerFormat.Custom
            dtpInGebruik.CustomFormat = " "
            txtIngebruik.Text = ""
            skipDatePickerEvent = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
  ''' <summary>
  ''' The fiscal dialog opens only when CalcChk(True) accepts the current record. The ID is captured
  ''' before the dialog opens, so SyncScreenAndData reloads that same asset afterwards.
  ''' </summary>
  Private Sub AfschtijfstaatFiscaalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AfschtijfstaatFiscaalToolStripMenuItem.Click
    Dim tTallano As String = txtTallanoID.Text
    Dim ActiefStel As DataRow
    If CalcChk(True) = True Then

      ' Rows.Find needs a primary key on pTallano and returns Nothing when no row matches.
      ActiefStel = pTallano.Rows.Find(txtTallanoID.Text)
      Dim tfscfrm As New frmFiscaal()
      ' Receives the row found by Find, which is Nothing when no row has this ID.
      tfscfrm.pActRow = ActiefStel
      tfscfrm.lblTallano.Text = txtCode.Text + " - " + txtOmschrijving.Text

      tfscfrm.ShowDialog()

      SyncScreenAndData(tTallano)

    End If
  End Sub

    Private Sub cmbGebouw_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGebouw.SelectedIndexChanged

        If cmbGebouw.SelectedIndex = 0 Then
            'Nieuw gebouw. Entry in combo om een nieuwe id in te voeren.
            Dim nwe_gebouw As String = ""
            Dim iBox As New InputBox("Voer nieuwe gebouw identificatie in", "Identificatie", "Nieuw gebouw", "")
            Dim res = iBox.ShowDialog()
            If res = Windows.Forms.DialogResult.Cancel Then
                nwe_gebouw = ""
            Else
                nwe_gebouw = iBox.Waarde
            End If
            If nwe_gebouw <> "" Then
                If Not cmbGebouw.Items.Contains(nwe_gebouw) Then
                    cmbGebouw.Items.Add(nwe_gebouw)
                End If
                cmbGebouw.SelectedItem = nwe_gebouw
            Else
                cmbGebouw.SelectedIndex = -1
            End If
            txtGebouw.Text = nwe_gebouw
        ElseIf cmbGebouw.SelectedIndex = -1 Then
            txtGebouw.Text = ""
        Else
            txtGebouw.Text = cmbGebouw.SelectedItem.ToString
        End If
    End Sub
    ''' <summary>
    ''' Converts the form's text boxes to Doubles, so non-numeric text throws. With fiscaal set, the
    ''' count, percentage and residual come from the fiscal boxes and the reinvestment amount is
    ''' read as well. When pCalc is 1 and the method is not 4, warnings are shown: above 10% for
    ''' group "14", above 3% for group "3" (only when a building is selected), and above 20% for
    ''' other groups.
    ''' </summary>
    Private Sub AantallenTextBoxEvent(ByVal fiscaal As Boolean)
        InitCalcFields()

        Dim nAanschaf As Double = txtAanschaf.Text
        Dim nInitieel As Double = txtInitieel.Text
        Dim nRestwaarde As Double = txtRestwaarde.Text
        Dim nAantal As Double = txtAantal.Text
        Dim nPercent As Double = txtPercent.Text
        Dim nNJaren As Double = 0
        Dim nHerinvest As Double = 0
        Dim nAfschrijving As Double = txtAfschrijving.Text
        Dim nBoekwaarde As Double = txtBoekwaarde.Text
        If fiscaal Then
            nAantal = txtAantalFiscaal.Text
            nPercent = txtProcentFiscaal.Text
            nRestwaarde = txtRestwaardeFiscaal.Text
            nHerinvest = CType(txtHerinvest.Text, Double)
            If cboMethode.SelectedIndex <> 4 Then
                If GetGroep() = "14" And CInt(pCalc) = 1 Then
                    If nPercent > 10.0 Then
                        lblFout.Text = "LET OP!! De fiscale afschrijving op goodwill is groter dan 10% per jaar."
                    End If
                Else
                    If GetGroep() = "3" And CInt(pCalc) = 1 Then
                        If cmbGebouw.SelectedIndex > 0 AndAlso nPercent > 3 Then
                            lblFout.Text = "LET OP!! De fiscale afschrijving op gebouwen is groter dan 3% per jaar."
                        End If

                    ElseIf nPercent > 20.0 And CInt(pCalc) = 1 Then
                        lblFout.Text = "LET OP!! De fiscale afschrijving is groter dan 20% per jaar."
                    End If
                End If
                txtProcentFiscaal.Text = nPercent
            End If
        End If

        Dim nAfschrijvingPerPeriode As Double
        ' For methods 1 and 2 with pCalc = 1, the percentage determines the number of periods:
        ' with pPeriode 12 and 20%, 1200/20 = 60 periods and 5 years. At 7% the result is 1200/7 =
        ' 171.43, rounded to two decimals because 100 Mod 7 ≠ 0. A zero percentage gives 100
        ' years' worth of periods.
        If (cboMethode.SelectedIndex = 1) Or (cboMethode.SelectedIndex = 2) Then
            If CInt(pCalc) = 1 Then
                If nPercent = 0.0 Then
                    nAantal = 100 * pPeriode
                ElseIf 100 Mod nPercent = 0 Then
                    nAantal = Math.Round(CDbl(100 * pPeriode) / nPercent, 0)
                Else
                    nAantal = Math.Round(CDbl(100 * pPeriode) / nPercent, 2)
                End If

                nNJaren = Math.Round(nAantal / pPeriode, 4)
            Else
                ' When pCalc is not 1, the period count determines the percentage instead. For
                ' example, 60 periods at pPeriode 12 gives 5 years and 100/5 = 20%. A count of
                ' zero is treated as 100% written off in one year.
                If nAantal = 0.0 Then
                    nPercent = 100.0
                    nNJaren = 1
                ElseIf nAantal <> 0.0 Then
                    nNJaren = Math.Round(nAantal / pPeriode, 4)
                    nPercent = Format(100.0 / nNJaren, "Standard")
                End If
            End If
            ' A fiscal residual value shortens the term only, while nAantal stays the same. With
            ' purchase 10000, initial 0 and 5 years, the yearly amount is 2000; a residual of 2000
            ' then gives (10000 − 2000)/2000 = 4 years.
            If (fiscaal And nRestwaarde > 0) And cboMethode.SelectedIndex = 1 Then
                Dim nAantalPerioden As Double = (nAanschaf - nInitieel) / nNJaren
                nNJaren = (nAanschaf - nInitieel - nRestwaarde) / nAantalPerioden
            End If
        ElseIf cboMethode.SelectedIndex = 3 Then
            ' Method 3 does not depreciate over a term. The residual is whatever remains after the
            ' initial amount and reinvestment, and the 1000 years are later capped by SetEindDatum
            ' so the end date stays within year 9999.
            nRestwaarde = nAanschaf - nInitieel - nHerinvest
            nPercent = 0
            nAantal = 0.0
            nNJaren = 1000
        Else
            'Textbox Boekwaarde
            If nBoekwaarde <= 0.0 Then
                ' A missing or zero book value falls back to the purchase amount.
                nBoekwaarde = nAanschaf
            End If
            If nBoekwaarde > 0.0 And nAfschrijving > 0.0 Then
                If cboMethode.SelectedIndex = 4 Then
                    ' Method 4 counts the periods already depreciated. With purchase 10000, book
                    ' value 6000, yearly depreciation 2000 and pPeriode 12: (10000 − 6000)/2000 ×
                    ' 12 = 24 periods, 2 years, and a percentage of 20%.
                    nAantal = (nAanschaf - nBoekwaarde) / nAfschrijving * pPeriode
                    nAfschrijvingPerPeriode = nAfschrijving / pPeriode
                    nNJaren = nAantal / pPeriode
                    nPercent = Format(nAfschrijving / nAanschaf * 100.0, "Standard")

                Else
                    nAantal = (nBoekwaarde - nRestwaarde) / nAfschrijvingPerPeriode
                    nNJaren = nAantal / pPeriode
                    nPercent = Format(100.0 / nNJaren, "Standard")

                End If
            End If
            ' Defaults the book-value date to today so that SetEindDatum can parse it.
            If txtBoekdatum.Text.Trim.Length = 0 Then
                txtBoekdatum.Text = Date.Today.ToShortDateString
            End If
        End If

        ' Counts are rounded up (171.43 becomes 172) and percentages are rounded to two decimals.
        ' Method 4 writes both the fiscal and the commercial boxes; otherwise only the side named
        ' by fiscaal is updated.
        If fiscaal Or (cboMethode.SelectedIndex = 4) Then
            txtAantalFiscaal.Text = Math.Ceiling(nAantal)
            txtProcentFiscaal.Text = Math.Round(nPercent, 2)
        End If
        If Not fiscaal Or (cboMethode.SelectedIndex = 4) Then
            txtAantal.Text = Math.Ceiling(nAantal)
            txtPercent.Text = Math.Round(nPercent, 2)
        End If
        SetEindDatum(nNJaren, fiscaal)
    End Sub

    ''' <summary>
    ''' Works back the acquisition date from a book value on a known date. Remaining periods are the
    ''' book value divided by the per-period amount, and total periods are the purchase amount
    ''' divided by the same. The difference is subtracted from the booking date: for purchase 10000,
    ''' book value 6000, 2000 a year and pPeriode 12, that is 60 − 36 = 24 months back. Both date
    ''' boxes are overwritten with the result. A zero count, book value or depreciation returns the
    ''' current time and leaves the boxes untouched. Unparseable text throws to the caller.
    ''' </summary>
    Private Function getAanvangsDatumTussenTijdseBoekwaarde(ByVal nJaren As Double, ByVal fiscaal As Boolean) As Date
        Dim aanvangs_datum As Date
        Dim datum As Date
        Dim nju As Date
        Dim boekwaarde As Double
        Dim totaalPerioden As Integer
        Dim nAantal As Integer

        Dim periodieke_afschrijving As Double = txtAfschrijving.Text
        boekwaarde = CType(txtBoekwaarde.Text, Double)
        datum = CType(txtBoekdatum.Text, Date)

        If fiscaal Then
            nAantal = txtAantalFiscaal.Text
        Else
            nAantal = txtAantal.Text
        End If

        If nAantal = 0 Or boekwaarde = 0 Or periodieke_afschrijving = 0 Then
            nju = Date.Now
        Else
            Dim nogTeGebruikenPerioden As Integer
            nogTeGebruikenPerioden = CInt(Math.Round((boekwaarde / (periodieke_afschrijving / GaldaRio.TallanoMain.pPeriode)), 0))
            totaalPerioden = CInt(Math.Round((CType(txtAanschaf.Text, Double) / (periodieke_afschrijving / GaldaRio.TallanoMain.pPeriode)), 0))
            'Werk met het aantal nog te gebruiken perioden en het model totale aantal perioden.
            If pPeriode = 1 Then
                aanvangs_datum = datum.AddYears(-(totaalPerioden - nogTeGebruikenPerioden))
            ElseIf pPeriode = 4 Then
                aanvangs_datum = datum.AddMonths(-(totaalPerioden - nogTeGebruikenPerioden) * 4)
            ElseIf pPeriode = 12 Then
                aanvangs_datum = datum.AddMonths(-(totaalPerioden - nogTeGebruikenPerioden))
            ElseIf pPeriode = 13 Then
                ' With 13 periods a year, each period is taken as 28 days.
                aanvangs_datum = datum.AddDays(-(totaalPerioden - nogTeGebruikenPerioden) * 28)
            End If
            txtAanschafDat.Text = aanvangs_datum
            txtIngebruik.Text = aanvangs_datum
            nju = aanvangs_datum
        End If
        getAanvangsDatumTussenTijdseBoekwaarde = nju
    End Function

    ''' <summary>
    ''' Calculates the end date as the start date plus the whole years, plus 365 days per fractional
    ''' year, minus one day. For example, 1 Jan 2020 plus 5 years gives 31 Dec 2024. CInt rounds to
    ''' the nearest whole number, so 4.6 years adds 5 years and then subtracts 146 days. Nothing is
    ''' changed when InitieelGelijkAanschaf returns True for the purchase and initial amounts.
    ''' </summary>
    Private Sub SetEindDatum(ByVal nJaren As Double, ByVal fiscaal As Boolean)
        Dim mDatum As Date

        If InitieelGelijkAanschaf(txtAanschaf.Text, txtInitieel.Text) Then
            Return
        End If

        ' Empty date boxes default to today in both the text box and its picker, so CDate below
        ' has a value to parse.
        If txtAanschafDat.Text.Trim.Length = 0 Then
            txtAanschafDat.Text = Today.ToShortDateString
            dtpAanshafDat.Value = Today
        End If

        If txtIngebruik.Text.Trim.Length = 0 Then
            txtIngebruik.Text = Today.ToShortDateString
            dtpInGebruik.Value = Today
        End If

        mDatum = CDate(txtIngebruik.Text)
        ' To cover the situation when boekwaarde-methode is applied.
        If cboMethode.SelectedIndex = 4 Then
            ' If the book-value date or the amounts cannot be parsed, the user is warned, the
            ' booking date is reset to today, and the end date is left as it was.
            Try
                mDatum = getAanvangsDatumTussenTijdseBoekwaarde(nJaren, fiscaal)
            Catch ex As Exception
                MessageBox.Show("Verkeerde datum ingevoerd in de datum waarop de boekwaarde geldt.", "Datum fout", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtBoekdatum.Text = Date.Today.ToShortDateString
                Exit Sub
            End Try
        End If

        ' Keeps AddYears within DateTime's maximum year. For example, method 3's 1000 years
        ' starting in 2020 becomes 7979.
        If mDatum.Year + nJaren > 9999 Then
            nJaren = 9999 - mDatum.Year
        End If
        If fiscaal Then
            If cboMethode.SelectedIndex = 4 Then
                txtEindDatumFiscaal.Text = mDatum.AddYears(CInt(nJaren))
                If nJaren <> CInt(nJaren) Then
                    txtEindDatumFiscaal.Text = CDate(txtEindDatumFiscaal.Text).AddDays(365 * (nJaren - CInt(nJaren)))
                End If
                txtEindDatumFiscaal.Text = CDate(txtEindDatumFiscaal.Text).AddDays(-1).ToString("d")
            Else
                txtEindDatumFiscaal.Text = mDatum.AddYears(CInt(nJaren))
                If nJaren <> CInt(nJaren) Then
                    txtEindDatumFiscaal.Text = CDate(txtEindDatumFiscaal.Text).AddDays(365 * (nJaren - CInt(nJaren)))
                End If
                txtEindDatumFiscaal.Text = CDate(txtEindDatumFiscaal.Text).AddDays(-1).ToString("d")
            End If
        Else
            txtEindDatum.Text = mDatum.AddYears(CInt(nJaren))
            If nJaren <> CInt(nJaren) Then
                txtEindDatum.Text = CDate(txtEindDatum.Text).AddDays(365 * (nJaren - CInt(nJaren)))
            End If
            txtEindDatum.Text = CDate(txtEindDatum.Text).AddDays(-1).ToString("d")
        End If

    End Sub

    ''' <summary>
    ''' inLeaveField is set before recalculating and moving focus, so a Leave raised while these run
    ''' does not start another recalculation. This handler and txtAantal's update the commercial
    ''' side; the two fiscal handlers below pass True instead.
    ''' </summary>
    Private Sub txtPercent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercent.Leave
        If Not inLeaveField Then
            inLeaveField = True
            AantallenTextBoxEvent(False)
            GoField(sender, e)
        End If
    End Sub

    Private Sub txtAantal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAantal.Leave
        If Not inLeaveField Then
            inLeaveField = True
            AantallenTextBoxEvent(False)
            GoField(sender, e)
        End If
    End Sub

    Private Sub txtProcentFiscaal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcentFiscaal.Leave
        If Not inLeaveField Then
            inLeaveField = True
            AantallenTextBoxEvent(True)
            GoField(sender, e)
        End If
    End Sub

    Private Sub txtAantalFiscaal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAantalFiscaal.Leave
        If Not inLeaveField Then
            inLeaveField = True
            AantallenTextBoxEvent(True)
            GoField(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the method combo runs CalcChk(False) rather than the quantity recalculation.
    ''' </summary>
    Private Sub cboMethode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMethode.Leave
        If Not inLeaveField Then
            inLeaveField = True
            CalcChk(False)
            GoField(sender, e)
        End If
    End Sub
    Private Sub cmbGebouw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbGebouw.KeyDown
        ' Delete, Backspace and Space clear the building selection, and SelectedIndexChanged then
        ' empties txtGebouw.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Space Then
            Me.cmbGebouw.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The WOZ value and the own-use checkbox both lead to the fiscal recalculation. chkEigen's
    ''' handler does this without the inLeaveField guard.
    ''' </summary>
    Private Sub SetRestwaardeFiscaal()
        AantallenTextBoxEvent(True)
    End Sub

    Private Sub txtWOZ_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWOZ.Leave
        If Not inLeaveField Then
            inLeaveField = True
            SetRestwaardeFiscaal()
            GoField(sender, e)
        End If
    End Sub

    Private Sub chkEigen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEigen.CheckedChanged
        SetRestwaardeFiscaal()
        GoField(sender, e)
    End Sub

    Private Sub dgvTallano_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTallano.RowEnter

        ' An empty grid locks the input fields through SetEnterableFields.
        If dgvTallano.Rows.Count <= 0 Then
            Me.SetEnterableFields()
        End If
        If (dgvTallano.Rows.Count > 0) AndAlso e IsNot Nothing Then
            ' Entering the row that is already loaded, or a row with no actID, leaves the form as
            ' it is.
            If currentGridRecord = e.RowIndex Then
                Return
            End If
            If IsDBNull(dgvTallano.Rows(e.RowIndex).Cells("actID").Value) Then
                Return
            End If

            If dgvTallano.Rows(e.RowIndex).Cells("actID").Value Is Nothing Then
                Return
            End If
            ' The handler is detached while rows are selected in code, so those selections do not
            ' re-enter it. Every later return path reattaches it.
            RemoveHandler dgvTallano.RowEnter, AddressOf Me.dgvTallano_RowEnter

            Dim z As Integer = 0
            ' Finds the pTallano index for the grid row's actID; when nothing matches, z ends on
            ' the last row.
            While (dgvTallano.Rows(e.RowIndex).Cells("actID").Value.ToString <> pTallano.Rows(z)("TallanoId").ToString) And z < pTallano.Rows.Count
                z += 1 'Get Index
            End While
            If z >= pTallano.Rows.Count Then
                z -= 1
            End If
            ' When another record is loaded, its ID is placed in txtTallanoID so that
            ' CalcChk(True) validates the record being left. If that fails, the text box is
            ' restored and the new row is not loaded.
            If currentRecordIndex > -1 Then
                If dgvTallano.Rows(e.RowIndex).Cells("actID").Value.ToString = pTallano.Rows(currentRecordIndex)("TallanoId").ToString Then
                    AddHandler dgvTallano.RowEnter, AddressOf Me.dgvTallano_RowEnter
                    Return
                End If
                Dim toStr As String = txtTallanoID.Text
                ' Check what is the status of the current register.
                txtTallanoID.Text = pTallano.Rows(currentRecordIndex)("TallanoId").ToString
                If Not CalcChk(True) Then
                    dgvTallano.Rows(e.RowIndex).Selected = True
                    txtTallanoID.Text = toStr
                    AddHandler dgvTallano.RowEnter, AddressOf Me.dgvTallano_RowEnter
                    Return
                End If
                ' Commits pending changes in pTallano so they no longer appear as modified.
                pTallano.AcceptChanges()
                txtTallanoID.Text = toStr
            End If
            ' The conversion checks below index pTallano through TallanoIndex.
            TallanoIndex = z

            SetFields()
            dgvTallano.Rows(e.RowIndex).Selected = True
            grpAfgevoerd.Enabled = False
            Label14.ForeColor = Color.White
            BeheerMutatiesToolStripMenuItem.Enabled = True
            mnuSave2.Enabled = True
            Me.SetEnterableFields()

            Dim tStr As String = txtTallanoID.Text

            ' A record with no fiscal end date, or one not yet flagged geconverteerd, is flagged
            ' and passed through CalcChk(True). On success, its converteer marker in the grid is
            ' cleared.
            If IsDBNull(pTallano.Rows(z)("EindDatumFiscaal")) Then
                pTallano.Rows(TallanoIndex)("geconverteerd") = True
                If CalcChk(True) Then
                    dgvTallano.Rows(e.RowIndex).Cells("converteer").Value = ""
                End If
            ElseIf pTallano.Rows(TallanoIndex)("geconverteerd") = False Then
                pTallano.Rows(TallanoIndex)("geconverteerd") = True
                If CalcChk(True) Then
                    dgvTallano.Rows(e.RowIndex).Cells("converteer").Value = ""
                End If
            End If
            Label14.ForeColor = Color.White

            ' Re-runs the method selection logic for the newly loaded record before the
            ' current-record state is stored and changes are accepted.
            cboMethode_SelectedIndexChanged(sender, e)
            loadingTallano = False
            currentRecordIndex = TallanoIndex
            currentGridRecord = e.RowIndex
            AddHandler dgvTallano.RowEnter, AddressOf Me.dgvTallano_RowEnter
            nieuwActief = False
            pTallano.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    Private Function copyField(ByVal source As Object) As Object
        Dim dest As Object
        dest = source
        copyField = dest
    End Function

    ''' <summary>
    ''' Sets editability from the status of the first selected row. "Geaccordeerd" (green) leaves
    ''' only insurance, remarks and cboSelectie editable. "Afgevoerd" (red) locks everything and
    ''' disables the mutation and save menus. Any other status (blue) unlocks everything. A
    ''' non-empty grid therefore needs a selected row.
    ''' </summary>
    Private Sub SetEnterableFields()
        BeheerMutatiesToolStripMenuItem.Enabled = True

        If dgvTallano.Rows.Count <= 0 Then
            dgvTallano.DefaultCellStyle.SelectionBackColor = Color.Blue
            toggleControlsEnabled(grpActive, False)
            toggleControlsEnabled(grpAfschrijf, False)
            toggleControlsEnabled(grpVerzeker, False)
            toggleControlsEnabled(grpInvestAftrek, False)
            toggleControlsEnabled(grpBoekwaarde, False)
            toggleControlsEnabled(txtOpmerking, False)
            toggleControlsEnabled(chkInvestAftrek, False)
            toggleControlsEnabled(chkVerzekering, False)
            Label14.BackColor = Color.Blue
            Label14.Text = "Geen Tallano ingevoerd"
            BeheerMutatiesToolStripMenuItem.Enabled = True
            mnuSave2.Enabled = False
        Else
            If Me.dgvTallano.SelectedRows(0).Cells("actStatus").Value.ToString = "Geaccordeerd" Then
                dgvTallano.DefaultCellStyle.SelectionBackColor = Color.Green
                toggleControlsEnabled(grpActive, False)
                toggleControlsEnabled(grpAfschrijf, False)
                toggleControlsEnabled(grpInvestAftrek, False)
                toggleControlsEnabled(grpBoekwaarde, False)
                toggleControlsEnabled(chkInvestAftrek, False)
                toggleControlsEnabled(chkVerzekering, False)
                Label14.BackColor = Color.Green
                Label14.Text = "Actief geaccordeerd"
                cboSelectie.Enabled = True
                grpVerzeker.Enabled = True
                toggleControlsEnabled(grpVerzeker, True)
                toggleControlsEnabled(txtOpmerking, True)
            ElseIf Me.dgvTallano.SelectedRows(0).Cells("actStatus").Value.ToString = "Afgevoerd" Then
                dgvTallano.DefaultCellStyle.SelectionBackColor = Color.Red
                toggleControlsEnabled(grpActive, False)
                toggleControlsEnabled(grpAfschrijf, False)
                toggleControlsEnabled(grpVerzeker, False)
                toggleControlsEnabled(grpInvestAftrek, False)
                toggleControlsEnabled(grpBoekwaarde, False)
                toggleControlsEnabled(txtOpmerking, False)
                toggleControlsEnabled(chkInvestAftrek, False)
                toggleControlsEnabled(chkVerzekering, False)
                Label14.BackColor = Color.Red
                Label14.Text = "Actief afgevoerd"
                BeheerMutatiesToolStripMenuItem.Enabled = False
                mnuSave2.Enabled = False
            Else
                dgvTallano.DefaultCellStyle.SelectionBackColor = Color.Blue
                toggleControlsEnabled(grpActive, True)
                toggleControlsEnabled(grpAfschrijf, True)
                toggleControlsEnabled(grpVerzeker, True)
                toggleControlsEnabled(grpInvestAftrek, True)
                toggleControlsEnabled(grpBoekwaarde, True)
                toggleControlsEnabled(txtOpmerking, True)
                toggleControlsEnabled(chkInvestAftrek, True)
                toggleControlsEnabled(chkVerzekering, True)
                Label14.BackColor = Color.Blue
                Label14.Text = "Actief niet geaccordeerd"
            End If
        End If

        If dgvTallano.Rows.Count > 0 Then
            If Me.dgvTallano.SelectedRows(0).Cells("actStatus").Value.ToString = "Afgevoerd" Then
                grpAfgevoerd.Visible = True
                grpAfgevoerd.Enabled = False
            End If
            ' txtEindDatum must hold a parseable date here, otherwise this conversion throws. End
            ' dates before 2007 hide the fiscal panel.
            If Convert.ToDateTime(txtEindDatum.Text).Year < 2007 Then
                pnlFiscaal.Visible = False
            Else
                pnlFiscaal.Visible = True
            End If
        Else
            pnlFiscaal.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' A right click selects the row under the cursor and copies its actID to txtTallanoID. A click
    ''' outside any row, or an exception, clears the selection instead. For any mouse button, the
    ''' menu items are then reset and re-enabled according to the selected row's status.
    ''' </summary>
    Private Sub dgvTallano_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvTallano.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                'Hit test the clicked row
                Dim dgHitCell As DataGridView.HitTestInfo = dgvTallano.HitTest(e.X, e.Y)
                If dgHitCell IsNot Nothing And dgHitCell.RowIndex > -1 Then
                    dgvTallano.Rows(dgHitCell.RowIndex).Selected = True
                    txtTallanoID.Text = dgvTallano.SelectedRows(0).Cells("actID").Value.ToString
                Else
                    If dgvTallano.SelectedRows.Count > 0 Then
                        dgvTallano.SelectedRows(0).Selected = False
                    End If
                End If
            Catch ex As Exception
                If dgvTallano.SelectedRows.Count > 0 Then
                    dgvTallano.SelectedRows(0).Selected = False
                End If
            End Try
        End If
        VerwijderKaartToolStripMenuItem.Enabled = False
        NieuwActivumToolStripMenuItem.Enabled = True
        AccordeerDezeTallanoToolStripMenuItem.Enabled = False
        AccoordOpheffenToolStripMenuItem.Enabled = False
        ToolStripMenuItem1.Enabled = False
        AfvoerActiefOngedaanMakenToolStripMenuItem.Enabled = False

        If dgvTallano.SelectedRows.Count > 0 Then
            VerwijderKaartToolStripMenuItem.Enabled = True
            NieuwActivumToolStripMenuItem.Enabled = True

            ' An empty status allows approval. Statuses other than these three keep the defaults
            ' except for delete and new.
            Select Case Me.dgvTallano.SelectedRows(0).Cells("actStatus").Value.ToString
                Case "Afgevoerd"
                    AccordeerDezeTallanoToolStripMenuItem.Enabled = False
                    AccoordOpheffenToolStripMenuItem.Enabled = False
                    ToolStripMenuItem1.Enabled = False
                    AfvoerActiefOngedaanMakenToolStripMenuItem.Enabled = True
                Case "Geaccordeerd"
                    AccordeerDezeTallanoToolStripMenuItem.Enabled = False
                    AccoordOpheffenToolStripMenuItem.Enabled = True
                    ToolStripMenuItem1.Enabled = True
                Case ""
                    AccordeerDezeTallanoToolStripMenuItem.Enabled = True
                    AccoordOpheffenToolStripMenuItem.Enabled = False
                    ToolStripMenuItem1.Enabled = False
            End Select

        End If
    End Sub

End Class
