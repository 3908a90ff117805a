' Handles keyboard navigation, field checks and recalculation triggers for the asset form, plus
' two menu actions. ProcessCmdKey records whether Tab or Shift+Tab was pressed. Each Leave handler
' then runs its own check or recalculation (SetRestwaardeFiscaal, AantallenTextBoxEvent) and calls
' GoField, which uses the recorded key and the tabKeyElements order to focus the next enabled,
' visible control. InitTabKeyElements must have filled tabKeyElements before GoField can find any
' control. The menu handlers convert the first unconverted asset once its required fields pass,
' and undo a disposal by resetting the asset row, reversing reinvestment links and recomputing
' period amounts.
Imports BRANODEX.Configuration
Imports System.Data.OleDb

Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form

#Region "Variabelen"


#End Region

#Region "Private proc"

    ''' <summary>
    ''' Puts every calculation input into a numeric form, so CDbl on these boxes, as in
    ''' EerstvolgendeMenuItem_Click, gets a number. Empty, blank or non-numeric text becomes "0". A
    ''' method index of -1 or 0 becomes 1, so index 0 is never left selected after this runs.
    ''' </summary>
    Private Sub InitCalcFields()
        If cboMethode.SelectedIndex = -1 Or cboMethode.SelectedIndex = 0 Then cboMethode.SelectedIndex = 1
        If IsDBNull(txtAfschrijving.Text) Then txtAfschrijving.Text = "0"
        If txtAfschrijving.Text.Trim.Length = 0 Then txtAfschrijving.Text = "0"
        ' The test uses the trimmed text, but a valid value keeps its original spacing in the box;
        ' " 12 " stays " 12 ".
        If Not IsNumeric(txtAfschrijving.Text.Trim) Then txtAfschrijving.Text = "0"
        If IsDBNull(txtBoekwaarde.Text) Then txtBoekwaarde.Text = "0"
        If txtBoekwaarde.Text.Trim.Length = 0 Then txtBoekwaarde.Text = "0"
        If Not IsNumeric(txtBoekwaarde.Text.Trim) Then txtBoekwaarde.Text = "0"
        If IsDBNull(txtAanschaf.Text) Then txtAanschaf.Text = "0"
        If txtAanschaf.Text.Trim.Length = 0 Then txtAanschaf.Text = "0"
        If Not IsNumeric(txtAanschaf.Text.Trim) Then txtAanschaf.Text = "0"
        If IsDBNull(txtInitieel.Text) Then txtInitieel.Text = "0"
        If txtInitieel.Text.Trim.Length = 0 Then txtInitieel.Text = "0"
        If Not IsNumeric(txtInitieel.Text.Trim) Then txtInitieel.Text = "0"
        If IsDBNull(txtRestwaarde.Text) Then txtRestwaarde.Text = "0"
        If txtRestwaarde.Text.Trim.Length = 0 Then txtRestwaarde.Text = "0"
        If Not IsNumeric(txtRestwaarde.Text.Trim) Then txtRestwaarde.Text = "0"
        If IsDBNull(txtPercent.Text) Then txtPercent.Text = "0"
        If txtPercent.Text.Trim.Length = 0 Then txtPercent.Text = "0"
        If Not IsNumeric(txtPercent.Text.Trim) Then txtPercent.Text = "0"
        If IsDBNull(txtAantal.Text) Then txtAantal.Text = "0"
        If txtAantal.Text.Trim.Length = 0 Then txtAantal.Text = "0"
        If Not IsNumeric(txtAantal.Text.Trim) Then txtAantal.Text = "0"
        If IsDBNull(txtWOZ.Text) Then txtWOZ.Text = "0"
        If txtWOZ.Text.Trim.Length = 0 Then txtWOZ.Text = "0"
        If Not IsNumeric(txtWOZ.Text.Trim) Then txtWOZ.Text = "0"
        If IsDBNull(txtRestwaardeFiscaal.Text) Then txtRestwaardeFiscaal.Text = "0"
        If txtRestwaardeFiscaal.Text.Trim.Length = 0 Then txtRestwaardeFiscaal.Text = "0"
        If Not IsNumeric(txtRestwaardeFiscaal.Text.Trim) Then txtRestwaardeFiscaal.Text = "0"
        If IsDBNull(txtProcentFiscaal.Text) Then txtProcentFiscaal.Text = "0"
        If txtProcentFiscaal.Text.Trim.Length = 0 Then txtProcentFiscaal.Text = "0"
        If Not IsNumeric(txtProcentFiscaal.Text.Trim) Then txtProcentFiscaal.Text = "0"
        If IsDBNull(txtAantalFiscaal.Text) Then txtAantalFiscaal.Text = "0"
        If txtAantalFiscaal.Text.Trim.Length = 0 Then txtAantalFiscaal.Text = "0"
        If Not IsNumeric(txtAantalFiscaal.Text.Trim) Then txtAantalFiscaal.Text = "0"
        If IsDBNull(txtHerinvest.Text) Then txtHerinvest.Text = "0"
        If txtHerinvest.Text.Trim.Length = 0 Then txtHerinvest.Text = "0"
        If Not IsNumeric(txtHerinvest.Text.Trim) Then txtHerinvest.Text = "0"
        If IsDBNull(txtHerinvest.Text) Then txtHerinvest.Text = "0"
        If txtHerinvest.Text.Trim.Length = 0 Then txtHerinvest.Text = "0"
        If Not IsNumeric(txtHerinvest.Text.Trim) Then txtHerinvest.Text = "0"
        If IsDBNull(chkEigen.Checked) Then chkEigen.Checked = False
    End Sub

    ''' <summary>
    ''' Only the fiscal residual value is recomputed here; unlike txtRestwaarde, no
    ''' AantallenTextBoxEvent call follows.
    ''' </summary>
    Private Sub txtRestwaardeFiscaal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRestwaardeFiscaal.Leave
        Call SetRestwaardeFiscaal()
        Call GoField(sender, e)

    End Sub

    Private Sub txtRestwaarde_Leave(sender As Object, e As EventArgs) Handles txtRestwaarde.Leave
        Call AantallenTextBoxEvent(False)
        Call GoField(sender, e)
    End Sub

    ''' <summary>
    ''' Runs before the Tab key moves focus, so the following Leave event sees the direction in
    ''' lastkey/shiftkey. Any other key clears both, so a field left by mouse or arrow key has
    ''' lastkey None and GoField does nothing. The key is then passed to the base class, so normal
    ''' processing still happens.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Tab
                lastkey = Keys.Tab
                shiftkey = Keys.None
            ' keyData holds key and modifiers together, so only exact Shift+Tab matches here;
            ' Ctrl+Tab or Ctrl+Shift+Tab falls to Case Else.
            Case Keys.Tab Or Keys.Shift
                lastkey = Keys.Tab
                shiftkey = Keys.Shift
            Case Else
                lastkey = Keys.None
                shiftkey = Keys.None
        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub InitTabKeyElements()

        ' The size 30 matches slots 0 to 29 below. Adding a control means raising this number, or
        ' the assignment goes out of range. The array order is the tab order GoField follows, and
        ' it wraps from 29 back to 0.
        Array.Resize(tabKeyElements, 30)

        ' The grid is slot 0, so Shift+Tab from it wraps to txtOpmerking in slot 29.
        tabKeyElements(0) = dgvTallano
        tabKeyElements(1) = txtCode
        tabKeyElements(2) = txtOmschrijving
        tabKeyElements(3) = cboGroep
        tabKeyElements(4) = cboSubGroep
        tabKeyElements(5) = cboSelectie
        tabKeyElements(6) = cmbGebouw
        tabKeyElements(7) = cboMethode

        tabKeyElements(8) = txtAanschaf
        tabKeyElements(9) = txtInitieel
        tabKeyElements(10) = dtpAanshafDat
        tabKeyElements(11) = dtpInGebruik
        tabKeyElements(12) = txtRestwaarde
        tabKeyElements(13) = txtPercent
        tabKeyElements(14) = txtAantal
        tabKeyElements(15) = txtWOZ
        tabKeyElements(16) = chkEigen

        tabKeyElements(17) = txtRestwaardeFiscaal
        tabKeyElements(18) = txtProcentFiscaal
        tabKeyElements(19) = txtAantalFiscaal
        tabKeyElements(20) = txtBoekwaarde
        tabKeyElements(21) = txtAfschrijving
        tabKeyElements(22) = txtBoekdatum

        tabKeyElements(23) = chkVerzekering
        tabKeyElements(24) = cboVerzekeraar
        tabKeyElements(25) = txtVerzekerdBedrag
        tabKeyElements(26) = txtPolisNr
        tabKeyElements(27) = txtGeldigTot

        tabKeyElements(28) = chkInvestAftrek
        tabKeyElements(29) = txtOpmerking

    End Sub

    ''' <summary>
    ''' Moves focus to the next or previous control in tabKeyElements after a Tab-driven Leave.
    ''' Other handlers call it after their own work, and it also handles Leave directly for controls
    ''' that need no check.
    ''' </summary>
    Private Sub GoField(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGebouw.Leave, dgvTallano.Leave,
        cboVerzekeraar.Leave, chkEigen.Leave, dtpInGebruik.Leave, dtpAanshafDat.Leave, cboSelectie.Leave,
        txtVerzekerdBedrag.Leave, txtPolisNr.Leave, txtGeldigTot.Leave, chkInvestAftrek.Leave, chkVerzekering.Leave,
        cboMethode.Leave, txtOpmerking.Leave

        ' A Leave not caused by Tab (mouse click, code) leaves focus where it went.
        If lastkey = Keys.None Then
            shiftkey = Keys.None
            Exit Sub
        End If


        ' InGoField blocks nested runs while Focus() below raises more focus events on other
        ' controls.
        If Not InGoField Then

            InGoField = True
            Dim lastCntrl As Control
            lastCntrl = CType(sender, Control)
            Dim lastindex As Integer
            Dim nextIndex As Integer
            lastindex = -1
            nextIndex = 0

            ' If a slot is Nothing, the lookup fails, lastindex stays -1 and no focus move
            ' happens.
            Try
                For i As Integer = 0 To tabKeyElements.Length - 1
                    ' Controls are matched by Name, not by reference, so each listed control needs
                    ' a unique name.
                    If lastCntrl.Name = tabKeyElements(i).Name Then
                        lastindex = i
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Example: Shift+Tab from txtCode (slot 1) gives 0, the grid; Tab from txtOpmerking
            ' (slot 29) wraps to 0.
            If lastindex <> -1 AndAlso lastkey = Keys.Tab Then
                If shiftkey = Keys.Shift Then
                    nextIndex = lastindex - 1
                    If lastindex = 0 Then
                        nextIndex = tabKeyElements.Length - 1
                    End If
                    ' Skips disabled or hidden controls, wrapping below 0 to the last slot.
                    ' Example: Shift+Tab from txtCode with the grid disabled goes 0, then -1
                    ' becoming 29, txtOpmerking. If the search returns to lastindex, every other
                    ' control is unavailable and focus goes back to the control just left.
                    Do While tabKeyElements(nextIndex).Enabled = False Or tabKeyElements(nextIndex).Visible = False
                        nextIndex = nextIndex - 1
                        If nextIndex = -1 Then nextIndex = tabKeyElements.Length - 1
                        If nextIndex = lastindex Then Exit Do
                    Loop

                Else
                    nextIndex = lastindex + 1
                    If lastindex = tabKeyElements.Length - 1 Then
                        nextIndex = 0
                    End If
                    ' Same search forward. Example: Tab from chkVerzekering (23) with
                    ' cboVerzekeraar (24) disabled lands on txtVerzekerdBedrag (25).
                    Do While tabKeyElements(nextIndex).Enabled = False Or tabKeyElements(nextIndex).Visible = False
                        nextIndex = nextIndex + 1
                        If nextIndex = tabKeyElements.Length Then nextIndex = 0
                        If nextIndex = lastindex Then Exit Do
                    Loop
                End If

                ' Both keys are cleared before Focus(), so Leave handlers fired by this focus
                ' change see Keys.None and exit at once.
                lastkey = Keys.None
                shiftkey = Keys.None
                tabKeyElements(nextIndex).Focus()
            End If

            InGoField = False
            inLeaveField = False
        End If

    End Sub

    ''' <summary>
    ''' When the initial write-off is rejected, the box is reset to "0" and neither the
    ''' recalculation nor GoField runs. Focus stays where the standard Tab handling put it.
    ''' </summary>
    Private Sub txtInitieel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitieel.Leave
        Dim strBoodschap As String
        If InitieelGelijkAanschaf(txtAanschaf.Text, txtInitieel.Text) Then
            strBoodschap = "De initële afschrijving moet minimmaal € 1,00 lager zijn dan de aanschafwaarde. De waarde van de initiele afschrijving is aangepast"
            Boodschap.Show(strBoodschap, "")
            txtInitieel.Text = "0"
        Else
            Call SetRestwaardeFiscaal()
            Call AantallenTextBoxEvent(False)
            Call GoField(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Values are recomputed before GoField moves focus. txtBoekwaarde, txtAfschrijving and
    ''' txtBoekdatum use the same sequence.
    ''' </summary>
    Private Sub txtAanschaf_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAanschaf.Leave
        Call SetRestwaardeFiscaal()
        Call AantallenTextBoxEvent(False)
        Call GoField(sender, e)
    End Sub

    Private Sub EerstvolgendeMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EerstvolgendeMenuItem.Click
        Dim ActCode = ""
        ' The count comes from the database with 0 as the GetValue default. At zero the menu item
        ' is hidden for the rest of this form's life.
        If CInt(GetValue("select count(*) from tallano where geconverteerd = false", 0)) = 0 Then
            EerstvolgendeMenuItem.Visible = False
            Boodschap.Show("Alle tallano zijn geconverteerd! De menuoptie <Eerstvolgende niet geconverteerde actief> wordt uit het popup menu verwijderd.")
            Exit Sub
        End If

        ' The count above comes from the database, but the asset picked here comes from pTallano,
        ' in its row order.
        Dim rw = pTallano.Rows(0)
        ' Picks the first row in pTallano whose geconverteerd is False. After Exit For, rw holds
        ' that row.
        For Each rw In pTallano.Rows
            If rw("geconverteerd") = False Then
                ActCode = rw("Code")
                Exit For
            End If
        Next
        With dgvTallano
            ' Finds the grid row whose actCode cell holds that code, then selects it and scrolls
            ' to it. The checks below read the form's controls rather than rw.
            For idx As Integer = 0 To dgvTallano.Rows.Count - 1
                Dim myRow As DataGridViewRow = dgvTallano.Rows(idx)
                If myRow.Cells("actCode").Value = ActCode Then
                    ' rw is marked converted in memory before the checks run. A later click
                    ' therefore moves on to the next unconverted row in pTallano even when this
                    ' one fails the checks.
                    rw("geconverteerd") = True
                    dgvTallano.Rows(idx).Selected = True
                    dgvTallano.CurrentCell = myRow.Cells(1)
                    dgvTallano.FirstDisplayedCell = myRow.Cells("actOms")
                    'check conversie
                    Dim correctieNodig As Boolean = False
                    ' Each failed rule adds one line to the message and sets correctieNodig, so
                    ' the user sees all problems at once.
                    Dim melding = "De volgende correcties moeten aangebracht worden:"
                    If cboGroep.SelectedIndex = -1 Then
                        melding = melding & Environment.NewLine & "- Actief groep selecteren."
                        correctieNodig = True
                    End If

                    ' Group "3" always sets correctieNodig, so an asset in that group is never
                    ' saved by this menu action.
                    If GetGroep() = "3" Then
                        melding = melding & Environment.NewLine & "- Als dit actief tot een gebouw behoort, is het mogelijk dat u de code moet invullen."
                        correctieNodig = True
                    End If

                    ' Group "14" allows at most 10% fiscal write-off; a value of 12 is flagged.
                    If CDbl(txtProcentFiscaal.Text) > 10 And GetGroep() = "14" Then
                        melding = melding & Environment.NewLine & "- Voor de fiscus mag maximaal 10% op goodwill worden afgeschreven."
                        correctieNodig = True
                    End If

                    ' Outside group 14, a rate above 50% is flagged only when the purchase value
                    ' exceeds pMaxBedrag. Example: 60% with purchase 5000 and pMaxBedrag 4500 is
                    ' flagged; the same rate with purchase 4000 passes.
                    If CDbl(txtProcentFiscaal.Text) > 50 And GetGroep() <> "14" Then
                        If (CType(txtAanschaf.Text, Integer) > CType(pMaxBedrag, Double)) Then
                            melding = melding & Environment.NewLine & "- Voor de fiscus mag maximaal 50% worden afgeschreven."
                            correctieNodig = True
                        End If
                    End If

                    If cboSubGroep.SelectedIndex = -1 Or cboSubGroep.Text.Trim.Length = 0 Then
                        melding = melding & Environment.NewLine & "- Actief subgroep selecteren."
                        correctieNodig = True
                    End If

                    ' Method index 4 is exempt from the purchase-value rule; that method must have
                    ' Afschrijvingen filled instead (see the last check).
                    If CDbl(txtAanschaf.Text) = 0 And Not cboMethode.SelectedIndex = 4 Then
                        melding = melding & Environment.NewLine & "- Minimaal aanschafwaarde invullen."
                        correctieNodig = True
                    End If

                    ' These date checks read the text boxes txtAanschafDat and txtIngebruik, not
                    ' the pickers dtpAanshafDat and dtpInGebruik.
                    If txtAanschafDat.Text = "" Then
                        melding = melding & Environment.NewLine & "- Aanschafdatum (zie factuur) invullen."
                        correctieNodig = True
                    End If

                    If txtIngebruik.Text = "" Then
                        melding = melding & Environment.NewLine & "- Datum ingebruikname invullen."
                        correctieNodig = True
                    End If

                    If cboMethode.SelectedIndex = 4 AndAlso (txtAfschrijving.Text.Trim.Length = 0 OrElse CDbl(txtAfschrijving.Text) = 0) Then
                        melding = melding & Environment.NewLine & "- Bij afschrijven op basis van tussentijdse boekwaarde Afschrijvingen invullen."
                        correctieNodig = True
                    End If


                    ' On any failure nothing is saved and the grid's converteer cell is left as it
                    ' was.
                    If correctieNodig Then
                        'niet geconverteerd
                        Boodschap.Show(melding, "Conversie problemen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' SaveChanges(False) stores the form, then the converteer mark is cleared.
                        ' Exit Sub ensures at most one asset is handled per click.
                        Call SaveChanges(False)
                        Boodschap.Show("Actief is automatisch geconverteerd.", "Conversie", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dgvTallano.Rows(idx).Cells("converteer").Value = ""
                        Exit Sub

                    End If
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Caps the form at 1024 by 768, one axis at a time. Example: 1100x800 becomes 1024x768;
    ''' 1200x700 becomes 1024x700; 900x900 becomes 900x768.
    ''' </summary>
    Private Sub frmTallano_Resize(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Width > 1024 And Me.Height > 768 Then
            Size = New Size(1024, 768)
        ElseIf Size.Width > 1024 Then
            Size = New Size(1024, Me.Height)
        ElseIf Size.Height > 768 Then
            Size = New Size(Me.Width, 768)
        End If
    End Sub

    ''' <summary>
    ''' lblFout is cleared first so an old message disappears once the field is valid. An empty code
    ''' keeps focus here and skips GoField. Unlike the handlers below, this check does not depend on
    ''' execListEvent.
    ''' </summary>
    Private Sub txtCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.Leave
        lblFout.Text = ""
        If txtCode.Text.Trim.Length = 0 Then
            lblFout.Text = "Code is een verplicht veld."
            txtCode.Focus()
            Exit Sub
        End If

        Call GoField(sender, e)
    End Sub

    Private Sub txtOmschrijving_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOmschrijving.Leave
        ' When execListEvent is False, neither the required-field check nor GoField runs.
        If execListEvent Then
            lblFout.Text = ""
            If txtOmschrijving.Text.Trim.Length = 0 Then
                lblFout.Text = "Omschrijving is een verplicht veld."
                txtOmschrijving.Focus()
                Exit Sub
            End If

            Call GoField(sender, e)
        End If
    End Sub

    Private Sub cboGroep_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroep.Leave
        If execListEvent Then
            lblFout.Text = ""
            If cboGroep.Text.Trim.Length = 0 Then
                lblFout.Text = "Groep is een verplicht veld."
                cboGroep.Focus()
                Exit Sub
            End If

            Call GoField(sender, e)
        End If
    End Sub

    Private Sub cboSubGroep_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubGroep.Leave
        If execListEvent Then
            lblFout.Text = ""
            If cboSubGroep.Text.Trim.Length = 0 Then
                lblFout.Text = "Subgroep is een verplicht veld."
                cboSubGroep.Focus()
                Exit Sub
            End If

            Call GoField(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the same recalculation the Leave handlers use, without moving focus. The form
    ''' itself is a sender too; its name matches none of the cases, so Enter on it falls through to
    ''' AantallenTextBoxEvent(False).
    ''' </summary>
    Private Sub txtField_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        txtAanschaf.KeyDown, txtInitieel.KeyDown,
        txtAantal.KeyDown,
        txtPercent.KeyDown,
        txtBoekwaarde.KeyDown,
        txtAfschrijving.KeyDown,
        txtRestwaarde.KeyDown,
        txtBoekdatum.KeyDown,
        txtWOZ.KeyDown,
        txtRestwaardeFiscaal.KeyDown,
        txtProcentFiscaal.KeyDown,
        txtAantalFiscaal.KeyDown,
        chkEigen.KeyDown,
        Me.KeyDown


        Dim ctrl = CType(sender, Control)
        If e.KeyCode = Keys.Enter Then
            If ctrl.Name = "txtAanschaf" Or ctrl.Name = "txtInitieel" Then
                ' On the Enter path a rejected initial value is kept and only a message is shown;
                ' the Leave handler instead resets it to "0".
                If InitieelGelijkAanschaf(txtAanschaf.Text, txtInitieel.Text) Then
                    Boodschap.Show("De initële afschrijving mag niet groter of gelijk zijn aan de aanschafwaarde.", "")
                    Exit Sub
                Else
                    Call SetRestwaardeFiscaal()
                    Call AantallenTextBoxEvent(False)
                End If

            ElseIf ctrl.Name = "txtWOZ" Or ctrl.Name = "chkEigen" Then
                Call SetRestwaardeFiscaal()
            ElseIf ctrl.Name = "txtRestwaardeFiscaal" Or ctrl.Name = "txtProcentFiscaal" Or ctrl.Name = "txtAantalFiscaal" Then
                ' Only the three fiscal boxes pass True to AantallenTextBoxEvent.
                Call AantallenTextBoxEvent(True)
            Else
                Call AantallenTextBoxEvent(False)
            End If
        Else
            ' In a culture whose decimal separator is a comma, the keypad decimal key would type a
            ' period. The key is suppressed and a comma is sent in its place.
            If e.KeyData = Keys.Decimal AndAlso System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = "," Then
                e.SuppressKeyPress = True
                My.Computer.Keyboard.SendKeys(",")
            End If
        End If

    End Sub

    Private Sub AfvoerActiefOngedaanMakenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AfvoerActiefOngedaanMakenToolStripMenuItem.Click
        Dim SelIndex = 0
        Dim ActID = txtTallanoID.Text
        Dim strBoodschap As String
        Dim fActief As InputBox

        ' The dialog asks for confirmation and a password. Cancel ends the action, and any input
        ' other than pPass ends it with a message.
        fActief = New InputBox("Weet u zeker dat u dit actief weer wilt activeren? Alle gekoppelde herinvesteringen worden " _
                                   & "eveneens verwijderd.", "Wachtwoord", "Vraag bevestiging", "secret")
        SelIndex = dgvTallano.SelectedRows(0).Index

        If Not fActief.ShowDialog() = DialogResult.Cancel Then
            If fActief.Waarde <> pPass Then
                strBoodschap = "Wachtwoord is niet correct"
                Boodschap.Show(strBoodschap, "Wachtwoord", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        'van deze actief moeten ook nog alle koppelingen worden verwijderd
        Dim Qry = "UPDATE Tallano SET Afgevoerd=?, Afvoerdatum =null, AfvoerReden=null, Verkoopbedrag=null, " &
                "Boekwinst=null, HerBedrag=null, Datumvoor=null, HerSaldo=null, " &
                "BoekWinstFiscaal=null " &
                "WHERE TallanoID=?"

        ' OleDb binds ? placeholders by position, not by name, so the parameters must be added in
        ' query order: Afgevoerd, then TallanoID.
        Dim Command As New OleDbCommand(Qry, Conn1)

        Command.Parameters.AddWithValue("Afgevoerd", False)
        Command.Parameters.AddWithValue("TallanoID", txtTallanoID.Text)
        ' Conn1 must be closed on entry, because Open on an already open connection throws. Each
        ' command below opens and closes it around its own execution.
        Conn1.Open()

        Command.ExecuteNonQuery()
        Conn1.Close()

        ' The links are read before they are deleted, because each linked asset's Herinvestering
        ' must first be reduced by its amount; other reserves' amounts stay.
        Dim activahernieuwd As New DataTable
        Using cmdHer As New OleDbCommand("select * from ActHer where ActID = ?", Conn1)
            cmdHer.Parameters.AddWithValue("ActID", txtTallanoID.Text)
            Using daHer As New OleDbDataAdapter(cmdHer)
                daHer.Fill(activahernieuwd)
            End Using
        End Using
        ' For each link, its Bedrag is subtracted from the Herinvestering of the asset named in
        ' that link's TallanoID. Example: two links to asset 7 with 500 and 300 lower asset 7's
        ' Herinvestering by 800.
        For Each row As DataRow In activahernieuwd.Rows
            Using cmdUp As New OleDbCommand("UPDATE Tallano SET Herinvestering = Herinvestering - ? WHERE TallanoID=" & row("TallanoID"), Conn1)
                cmdUp.Parameters.AddWithValue("Herinvestering", row("Bedrag"))
                Conn1.Open()
                Try
                    cmdUp.ExecuteNonQuery()
                Finally
                    Conn1.Close()
                End Try
            End Using
        Next
        ' The links are deleted only after all reductions are done, since the loop above reads
        ' them from the filled table.
        Using cmdDel As New OleDbCommand("delete from ActHer where ActID = ?", Conn1)
            cmdDel.Parameters.AddWithValue("ActID", txtTallanoID.Text)
            Conn1.Open()
            Try
                cmdDel.ExecuteNonQuery()
            Finally
                Conn1.Close()
            End Try
        End Using

        ' Period amounts are recomputed for the asset itself, then for each distinct mutation on
        ' it, then for the early (Vervroegd) variant.
        Call SetPeriodeBedragen(txtTallanoID.Text)

        Dim mutaties As New DataTable
        Using cmdMut As New OleDbCommand("SELECT DISTINCT MutID FROM Mutatie where TallanoID = ?", Conn1)
            cmdMut.Parameters.AddWithValue("TallanoID", txtTallanoID.Text)
            Using daMut As New OleDbDataAdapter(cmdMut)
                daMut.Fill(mutaties)
            End Using
        End Using
        If mutaties.Rows.Count > 0 Then
            For Each row As DataRow In mutaties.Rows
                Call SetPeriodeBedragenMutatie(row(0).ToString)
            Next
        End If

        Call SetPeriodeBedragenVervroegd(txtTallanoID.Text)
        ' The screen is reloaded using the ID captured before any database change.
        SyncScreenAndData(ActID)
        ' The selected grid row and the status label are shown green as Geaccordeerd to match the
        ' reactivated state.
        dgvTallano.SelectedRows(0).DefaultCellStyle.SelectionBackColor = Color.Green
        dgvTallano.SelectedRows(0).Cells("actStatus").Value = "Geaccordeerd"
        Label14.BackColor = Color.Green
        Label14.Text = "Actief geaccordeerd"

        Boodschap.Show("Actief is weer geactiveerd.", "Afvoer actief ongedaan maken geslaagd", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub txtBoekwaarde_Leave(sender As Object, e As EventArgs) Handles txtBoekwaarde.Leave
        Call SetRestwaardeFiscaal()
        Call AantallenTextBoxEvent(False)
        Call GoField(sender, e)
    End Sub

    Private Sub txtAfschrijving_Leave(sender As Object, e As EventArgs) Handles txtAfschrijving.Leave
        Call SetRestwaardeFiscaal()
        Call AantallenTextBoxEvent(False)
        Call GoField(sender, e)
    End Sub

    Private Sub txtBoekdatum_Leave(sender As Object, e As EventArgs) Handles txtBoekdatum.Leave
        Call SetRestwaardeFiscaal()
        Call AantallenTextBoxEvent(False)
        Call GoField(sender, e)
    End Sub

    Private Sub rdbOms_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOms.CheckedChanged

        ' While loadingTallano is set, a change of button neither stores the sort order nor refills
        ' the list. Only the button that becomes checked stores its choice.
        If Not loadingTallano Then
            If rdbOms.Checked Then
                ConfigService.Current.SetVariable(Of String)(SorteringSetter, "Omschrijving")
            End If
            ' FillListTallano runs on every CheckedChanged, for the button being unchecked as well
            ' as the one being checked.
            Call FillListTallano()
        End If
    End Sub

    Private Sub rdbCode_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCode.CheckedChanged

        If Not loadingTallano Then
            If rdbCode.Checked Then
                ConfigService.Current.SetVariable(Of String)(SorteringSetter, "Code")
            End If
            Call FillListTallano()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the initial write-off is within 1 of the purchase value or above it.
    ''' Example: purchase 1000 with initial 999.50 gives 1000.50 &gt;= 1000, True; initial 998 gives
    ''' 999, False. A purchase value of 0 or less always gives False.
    ''' </summary>
    Private Function InitieelGelijkAanschaf(Aanschaf As String, Initieel As String) As Boolean
        Dim ret As Boolean = False
        ' Currency signs are stripped so formatted amounts still parse. The remaining Aanschaf text
        ' must be a number in the current culture; an Initieel that does not parse counts as 0.
        Aanschaf = Replace(Replace(Aanschaf, "€", ""), "$", "")
        Initieel = Replace(Replace(Initieel, "€", ""), "$", "")
        If Aanschaf IsNot Nothing Then
            Aanschaf = Aanschaf.Trim
        Else
            Aanschaf = 0
        End If
        If Initieel IsNot Nothing Then
            Initieel = Initieel.Trim
        Else
            Initieel = 0
        End If

        If Convert.ToDouble(Aanschaf) > 0 Then
            Dim dblAanschaf As Double = Double.Parse(Aanschaf)
            Dim dblInitieel As Double
            Double.TryParse(Initieel, dblInitieel)
            If dblInitieel + 1 >= dblAanschaf Then
                ret = True
            End If
        End If
        Return ret

    End Function

    ''' <summary>
    ''' Shared, with no form state. Both '.' and ',' are replaced by the current culture's decimal
    ''' separator before parsing, so "12.5" and "12,5" both give 12.5 in either culture. Text that
    ''' does not parse returns 0 instead of throwing. Input holding both signs ends up with two
    ''' decimal separators.
    ''' </summary>
    Public Shared Function GetDouble(ByVal doublestring As String) As Double
        Dim strTest As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim ReturnValue As Double
        Double.TryParse(Replace(Replace(doublestring, ".", strTest), ",", strTest), ReturnValue)
        Return ReturnValue
    End Function

#End Region

End Class
