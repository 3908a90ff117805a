' Handles the Tallano screen's menu commands and input events. These open the depreciation table
' and per-period screens, show today's book value, approve, un-approve, dispose of or delete an
' asset card, and create a new one. Most commands first call CalcChk(True) and stop when it
' returns False, then read the current record from pTallano by the ID in txtTallanoID. Commands
' that change status follow a fixed order: set the check box, SaveChanges, reload with FillTallano
' and FillListTallano, reselect the grid row by its code, recolour it, then call
' SyncScreenAndData. The acquisition and in-use date text boxes mirror their date pickers, and the
' shared skipDatePickerEvent flag stops their handlers from re-triggering each other.
Imports System.Data
Imports System.Data.SqlClient
Imports PM_Taken
Imports System.Globalization


Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens frmTabel for the current asset as a read-only table (pMutatie False) and gives it a
    ''' start year and start period taken from the start date. The ID is captured first so
    ''' SyncScreenAndData can restore the same record after the form is shown.
    ''' </summary>
    Private Sub mnuAfschrijf1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAfschrijf1.Click, OorspronkelijkhistorischToolStripMenuItem.Click
        Dim ID As String = Me.txtTallanoID.Text
        If Not CalcChk(True) Then
            Exit Sub
        End If
        Dim Afs As DataRow
        Dim FrmT As frmTabel
        Dim Per As Integer
        ' The current ID must exist in pTallano, since every field below is read from this row.
        Afs = pTallano.Rows.Find(Me.txtTallanoID.Text)
        FrmT = New frmTabel
        Dim cal As GregorianCalendar = New GregorianCalendar()
        Dim startDate As Date = Afs("Datumingebruik")
        ' A stored method of 4 starts from BWDatum instead of Datumingebruik, so both the start
        ' year and the start period follow that date.
        If Afs("Methode") = 4 Then
            startDate = Afs("BWDatum")
        End If

        FrmT.pAf1 = Afs
        FrmT.pMethode = Me.cboMethode.SelectedItem
        FrmT.pJaar = startDate.Year
        FrmT.pActID = CInt(Me.txtTallanoID.Text)
        FrmT.pMutatie = False

        ' pPeriode selects the period scheme. For 13 periods, ISO-style week numbers (weeks start
        ' Monday, first week has four days) are grouped by four: week 10 gives Int(9/4)+1 = 3, and
        ' week 53 gives 14, which is capped to 13. For 12 the month itself is the period. For 4,
        ' month 8 gives Int(7/3)+1 = 3. For 1 the period is 0, and any other value also leaves Per
        ' at 0.
        Select Case pPeriode
            Case 13
                Per = cal.GetWeekOfYear(startDate, System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                Per = Int((Per - 1) / 4) + 1
                If Per > pPeriode Then Per = pPeriode
            Case 12
                Per = startDate.Month()
            Case 4
                Per = Int((startDate.Month() - 1) / 3) + 1
            Case 1
                Per = 0
        End Select

        FrmT.pStartPer = Per
        ' Show is non-modal, so SyncScreenAndData runs straight after the table opens, not after
        ' it is closed.
        FrmT.Show()
        SyncScreenAndData(ID)
    End Sub

    Private Sub mnuOpmerk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpmerk.Click, OpmerkingenAlgemeenToolStripMenuItem.Click, popOpmerk.Click
        If Not CalcChk(True) Then
            Exit Sub
        End If
        Dim FrmOpmerk As frmMemo
        FrmOpmerk = New frmMemo
        FrmOpmerk.Show()
    End Sub

    ''' <summary>
    ''' Index 0 is always the "&lt;Nieuw item&gt;" entry. Choosing it prompts for a new selection
    ''' code, stores it through TallanoMain.AddSelectie, and rebuilds the list from pGroep's
    ''' Selectie table. Any other choice just copies the item into txtSelectie.
    ''' </summary>
    Private Sub cboSelectie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectie.SelectedIndexChanged
        Dim nwItem As String
        Dim rowItem As DataRow

        If cboSelectie.SelectedIndex = 0 Then
            nwItem = ""
            Dim inBox As InputBox = New InputBox("Voer nieuwe selectiecode in", "Code", "Nieuwe selectiecode", "")
            ' Cancel and an empty entry both end with nwItem empty, so nothing is added and the
            ' selection is cleared.
            If inBox.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                nwItem = ""
            Else
                nwItem = inBox.Waarde
            End If

            If nwItem <> "" Then
                TallanoMain.AddSelectie(nwItem)
                ' The list is rebuilt with the placeholder first so that index 0 keeps meaning
                ' "new item" after the reload.
                cboSelectie.Items.Clear()
                cboSelectie.Items.Add("<Nieuw item>")
                For Each rowItem In pGroep.Tables("Selectie").Rows
                    ' Null and blank selection codes are skipped so they never appear as choices.
                    If Not IsDBNull(rowItem("SelectieCode")) Then
                        If rowItem("SelectieCode").ToString.Trim.Length = 0 Then
                            Continue For
                        End If
                    Else
                        Continue For
                    End If
                    cboSelectie.Items.Add(rowItem("SelectieCode"))
                Next
                ' Setting SelectedItem or SelectedIndex raises this event again. With the new code
                ' selected, that nested call reaches the last line; with -1 it clears txtSelectie.
                cboSelectie.SelectedItem = nwItem
            Else
                cboSelectie.SelectedIndex = -1
            End If
            txtSelectie.Text = nwItem
            Exit Sub
        ElseIf cboSelectie.SelectedIndex = -1 Then
            txtSelectie.Text = ""
            Exit Sub
        End If
        txtSelectie.Text = cboSelectie.SelectedItem.ToString()
    End Sub

    ''' <summary>
    ''' Same "new item" flow as cboSelectie, but for insurers stored through
    ''' TallanoMain.AddVerzekeraar and the Verzekermij table. Rows are not filtered, and selecting
    ''' an existing insurer does nothing here.
    ''' </summary>
    Private Sub cboVerzekeraar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVerzekeraar.SelectedIndexChanged
        Dim nwItem As String
        Dim rowItem As DataRow
        If cboVerzekeraar.SelectedIndex = 0 Then
            nwItem = ""
            Dim inBox As InputBox = New InputBox("Voer naam nieuwe verzekeraar in", "Naam", "Nieuwe verzekeraar", "")
            If inBox.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                nwItem = ""
            Else
                nwItem = inBox.Waarde
            End If

            If nwItem <> "" Then
                TallanoMain.AddVerzekeraar(nwItem)
                cboVerzekeraar.Items.Clear()
                cboVerzekeraar.Items.Add("<Nieuw item>")
                For Each rowItem In pGroep.Tables("Verzekermij").Rows
                    cboVerzekeraar.Items.Add(rowItem("Verzekeraar"))
                Next
                cboVerzekeraar.SelectedItem = nwItem
            Else
                cboVerzekeraar.SelectedIndex = -1
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same start-year and start-period calculation as mnuAfschrijf1_Click, but the screen is
    ''' synced before the table opens. The table is opened modally with pMutatie True, so it allows
    ''' changes and this handler waits until it is closed.
    ''' </summary>
    Private Sub mnuAfschrijf2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAfschrijf2.Click, BedrijfseconomiscToolStripMenuItem.Click
        Dim Per As Integer
        Dim Afs As DataRow
        Dim FrmT As frmTabel
        Dim ID As String = Me.txtTallanoID.Text
        If Not CalcChk(True) Then
            Exit Sub
        End If
        Afs = pTallano.Rows.Find(ID)
        Me.txtTallanoID.Text = ID
        SyncScreenAndData(ID)
        FrmT = New frmTabel
        Dim cal As GregorianCalendar = New GregorianCalendar()
        Dim startDate As Date = Afs("Datumingebruik")
        If Afs("Methode") = 4 Then
            startDate = Afs("BWDatum")
        End If

        FrmT.pAf1 = Afs
        FrmT.pMethode = Me.cboMethode.SelectedItem
        FrmT.pJaar = startDate.Year
        FrmT.pActID = CInt(Me.txtTallanoID.Text)
        FrmT.pMutatie = True

        Select Case pPeriode
            Case 13
                Per = cal.GetWeekOfYear(startDate, System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                Per = Int((Per - 1) / 4) + 1
                If Per > pPeriode Then Per = pPeriode
            Case 12
                Per = startDate.Month()
            Case 4
                Per = Int((startDate.Month() - 1) / 3) + 1
            Case 1
                Per = 0
        End Select

        FrmT.pStartPer = Per
        FrmT.ShowDialog()
    End Sub

    ''' <summary>
    ''' Disables every percentage, count and residual field, then enables the set the chosen method
    ''' index uses. The index-to-method table above applies to the combo box position, not to the
    ''' stored Methode value.
    ''' </summary>
    Private Sub cboMethode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMethode.SelectedIndexChanged
        'Methode Index
        '-------------------
        '0 - Lineair
        '1 - Stockwerk Lineair
        '2 - Stockwerk percentage
        '3 - One-Shot
        '4 - Historisch
        '5 - Bedrijfseconomisch

        txtPercent.Enabled = False
        txtAantal.Enabled = False
        txtProcentFiscaal.Enabled = False
        txtAantalFiscaal.Enabled = False
        txtRestwaarde.Enabled = False
        txtRestwaardeFiscaal.Enabled = False

        ' The book value group stays visible for every method, but only the linear, historical and
        ' business-economic branch enables it.
        Me.grpBoekwaarde.Visible = True
        grpBoekwaarde.Enabled = False

        ' One-shot depreciates everything at once, so percentages and counts are zeroed and the
        ' residual values are derived from the amounts. For example, acquisition 1000, initial 200
        ' and reinvestment 50 give a residual of 800 and a fiscal residual of 750. All three text
        ' boxes must hold numbers, or CDbl throws.
        If Me.cboMethode.SelectedIndex = 3 Then ' One-Shot

            txtPercent.Text = 0
            txtAantal.Text = 0
            txtProcentFiscaal.Text = 0
            txtAantalFiscaal.Text = 0
            txtRestwaarde.Text = CDbl(txtAanschaf.Text) - CDbl(txtInitieel.Text)  ' Restwaarde gelijk aan aanschafwaarde - initiële afschrijving
            txtRestwaardeFiscaal.Text = CDbl(txtAanschaf.Text) - CDbl(txtInitieel.Text) - CDbl(txtHerinvest.Text)  ' Restwaarde gelijk aan aanschafwaarde - initiële afschrijving - herinvest

        ElseIf Me.cboMethode.SelectedIndex = 1 Or Me.cboMethode.SelectedIndex = 2 Then 'Stockwerklineair of stockwerk percentage

            ' TallanoMain.pCalc decides the input mode for the stockwerk methods: 1 means the user
            ' enters percentages, any other value means the user enters a count.
            If CDbl(TallanoMain.pCalc) = 1 Then
                txtPercent.Enabled = True
                txtProcentFiscaal.Enabled = True
            Else
                txtAantal.Enabled = True
                txtAantalFiscaal.Enabled = True
            End If
            txtRestwaarde.Enabled = True
            txtRestwaardeFiscaal.Enabled = True

        Else

            'Lineair, historisch of bedrijfseconomisch

            txtPercent.Enabled = True
            txtProcentFiscaal.Enabled = True
            txtAantal.Enabled = True
            txtAantalFiscaal.Enabled = True
            grpBoekwaarde.Enabled = True
            txtRestwaarde.Enabled = True
            txtRestwaardeFiscaal.Enabled = True

        End If

        ' These run after every method branch, so the fiscal residual and the count box handlers
        ' always see the newly set enabled state.
        SetRestwaardeFiscaal()
        AantallenTextBoxEvent(False)

    End Sub

    ''' <summary>
    ''' Shows the book value as of today, computed by TallanoMain.BoekWaarde for the current row,
    ''' formatted as currency in the current culture.
    ''' </summary>
    Private Sub mnuBoekwaarde2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBoekwaarde2.Click, BoekwaardeBedrijfseconomischToolStripMenuItem.Click, popBoekwaarde2.Click

        Dim R As DataRow
        Dim BW As Double 'Boekwaarde
        If Not CalcChk(True) Then Exit Sub
        R = pTallano.Rows.Find(Me.txtTallanoID.Text)
        BW = TallanoMain.BoekWaarde(R, Now.Date, True, True, False)
        Boodschap.Show("De boekwaarde (bedrijfseconomisch) vandaag (" & Now().Date.ToShortDateString & ") bedraagt: " & Format(BW, "c"), "Huidige boekwaarde", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Opens the per-period depreciation screen non-modally. Unlike the table screens, the start
    ''' period comes from a shared helper instead of the local Select Case on pPeriode.
    ''' </summary>
    Private Sub mnuAfschrijf3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAfschrijf3.Click, PerPeriodeschermToolStripMenuItem.Click
        Dim Per As Integer
        Dim FrmA As frmAfschrijf
        Dim Afs As DataRow
        Dim ID As String = Me.txtTallanoID.Text
        Dim chk As Boolean = CalcChk(True)
        Dim startDate As DateTime
        If chk Then
            Afs = pTallano.Rows.Find(Me.txtTallanoID.Text)
            FrmA = New frmAfschrijf
            Dim cal As New GregorianCalendar()
            ' Always starts from Datumingebruik, also for method code 4. The start period comes
            ' from TallanoMain.GetPeriodOfDate.
            startDate = Afs("Datumingebruik")
            Per = TallanoMain.GetPeriodOfDate(startDate)

            FrmA.pAfRow = Afs
            FrmA.pMethode = Me.cboMethode.SelectedItem
            FrmA.pStartPer = Per
            FrmA.pJaar = startDate.Year()
            FrmA.Show()
            SyncScreenAndData(ID)
        End If

    End Sub

    Private Sub popHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles popHelp.Click
        ' The help file is found relative to the program's startup folder, so it must ship in a
        ' Help subfolder next to the executable.
        Help.ShowHelp(Me, Application.StartupPath & "\Help\GaldaRio Help.chm")
    End Sub

    ''' <summary>
    ''' Compares two rows column by column and stops at the first difference. Null against non-null
    ''' counts as a change, two nulls count as equal, and other values are compared by their string
    ''' form, so 1 and "1" are equal. The loop runs over oud's columns, so nieuw needs at least as
    ''' many columns.
    ''' </summary>
    Private Function isRecordChanged(ByVal oud As DataRow, ByVal nieuw As DataRow) As Boolean
        Dim i As Integer = 0
        isRecordChanged = False
        For i = 0 To oud.ItemArray.Length - 1
            If IsDBNull(oud.ItemArray(i)) And Not IsDBNull(nieuw.ItemArray(i)) Then
                isRecordChanged = True
                Exit For
            ElseIf Not IsDBNull(oud.ItemArray(i)) And IsDBNull(nieuw.ItemArray(i)) Then
                isRecordChanged = True
                Exit For
            Else
                If Not IsDBNull(oud.ItemArray(i)) Then
                    If oud.ItemArray(i).ToString <> nieuw.ItemArray(i).ToString Then
                        isRecordChanged = True
                        Exit For
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Recurses into each child before setting its Enabled, so every descendant of ctrl is changed;
    ''' ctrl itself is left as it is.
    ''' </summary>
    Private Sub toggleControlsEnabled(ByVal ctrl As Control, ByVal enable As Boolean)
        For Each ctrlItem As Control In ctrl.Controls
            toggleControlsEnabled(ctrlItem, enable)
            ctrlItem.Enabled = enable
        Next
    End Sub

    ''' <summary>
    ''' Approves the current asset. A disposed asset is refused. Otherwise the approval is set
    ''' through chkStatus and saved, the grid is reloaded, and the same asset is reselected by its
    ''' code and marked green as "Geaccordeerd".
    ''' </summary>
    Private Sub AccordeerDezeTallanoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccordeerDezeTallanoToolStripMenuItem.Click, AccorderenToolStripMenuItem.Click
        Dim TallanoID As String = Me.txtTallanoID.Text
        Dim selTallanoCode As String = ""
        ' The status is read from the grid's selected row, so a row must be selected when this
        ' runs.
        If dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Afgevoerd" Then
            MsgBox("Tallano is afgevoerd, kan niet meer geaccordeerd worden!", vbExclamation Or vbOKOnly)
            SyncScreenAndData(TallanoID)
            Exit Sub
        End If

        ' Captured before the reload, because FillTallano and FillListTallano rebuild the grid and
        ' lose the selection. The row is re-selected by this code below.
        selTallanoCode = dgvTallano.SelectedRows.Item(0).Cells("actCode").Value.ToString()

        Me.chkStatus.Checked = True
        Me.Cursor = Cursors.WaitCursor


        ' SaveChanges must run before the reload, or FillTallano would discard the checked status.
        SaveChanges(False)

        FillTallano()
        FillListTallano()

        'change selected row in data grid view...

        For i As Integer = 0 To Me.dgvTallano.Rows.Count() - 1
            If dgvTallano.Rows.Item(i).Cells("actCode").Value.ToString() = selTallanoCode Then
                dgvTallano.Rows.Item(i).Selected = True
                Exit For
            End If
        Next

        dgvTallano.SelectedRows.Item(0).DefaultCellStyle.SelectionBackColor = Color.Green
        dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Geaccordeerd"
        Label14.BackColor = Color.Green

        Me.Cursor = Cursors.Default

        ' RowEnter is called by hand because selecting a row in code happens after the reload; it
        ' refreshes the detail fields for that row.
        Call dgvTallano_RowEnter(Nothing, Nothing)

        SyncScreenAndData(TallanoID)


    End Sub

    ''' <summary>
    ''' Revokes approval of the current asset after two gates: a Yes/No warning that approved
    ''' periods may be recalculated, and a password prompt whose entry must equal pPass. Disposed
    ''' assets are refused before either prompt.
    ''' </summary>
    Private Sub AccoordOpheffenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccoordOpheffenToolStripMenuItem.Click, AccoordOpheffenToolStripMenuItem1.Click
        Dim TallanoId As String = Me.txtTallanoID.Text
        If dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Afgevoerd" Then
            MsgBox("Tallano is afgevoerd, accord kan niet meer opgeheven worden!", vbExclamation Or vbOKOnly)
            SyncScreenAndData(TallanoId)
            Exit Sub
        End If

        If Boodschap.Show("Door het accoord op te heffen riskeert u dat de reeds afgeschreven perioden weer herberekend worden, waardoor de kans bestaat dat de opnieuw berekende bedragen niet meer overeenkomen met uw boekhouding. " + Environment.NewLine + Environment.NewLine + "Misschien volstaat het om een mutatie aan te brengen. " + Environment.NewLine + Environment.NewLine + "Weet u zeker dat u wilt doorgaan met het opheffen van het accoord?", "Wachtwoord", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim inBox = New InputBox("Accoord opheffen", "Wachtwoord", "Vraag bevestiging", "secret")
        If inBox.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' A wrong password ends here, and nothing has been changed at that point.
        If inBox.Waarde <> pPass Then
            Boodschap.Show("Wachtwoord is niet correct", "Wachtwoord", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim selTallanoCode As String = dgvTallano.SelectedRows.Item(0).Cells("actCode").Value.ToString()

        Me.chkStatus.Checked = False

        Me.Cursor = Cursors.WaitCursor

        SaveChanges(False)

        FillTallano()
        FillListTallano()

        'change selected row in data grid view...

        For i As Integer = 0 To Me.dgvTallano.Rows.Count() - 1
            If dgvTallano.Rows.Item(i).Cells("actCode").Value.ToString() = selTallanoCode Then
                dgvTallano.Rows.Item(i).Selected = True
                Exit For
            End If
        Next


        ' FillTallano has reloaded pTallano, so the row is looked up again by TallanoID. Akkoord is
        ' then cleared and saved a second time.
        For ind As Integer = 0 To pTallano.Rows.Count()

            Dim r As DataRow = pTallano.Rows(ind)

            If r("TallanoID") = TallanoId Then
                r("Akkoord") = False
                Exit For
            End If
        Next

        ' The second save stores the Akkoord value set directly on the reloaded row.
        SaveChanges(False)

        ' Blue with an empty status marks a row as neither approved nor disposed.
        dgvTallano.SelectedRows.Item(0).DefaultCellStyle.SelectionBackColor = Color.Blue
        dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = ""

        Me.Cursor = Cursors.Default

        Call dgvTallano_RowEnter(Nothing, Nothing)

        SyncScreenAndData(TallanoId)

    End Sub

    ''' <summary>
    ''' Deletes the whole asset card after a password check against pPass. The pTallano row is
    ''' marked deleted first, then the related mutation, document, depreciation and reinvestment
    ''' records are removed by ID, and one SaveChanges stores the changes.
    ''' </summary>
    Private Sub VerwijderKaartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerwijderKaartToolStripMenuItem.Click, VerwijderKaartToolStripMenuItem1.Click
        Dim inBox As InputBox = New InputBox("Weet u zeker dat u deze actief kaart wilt verwijderen?", "Wachtwoord", "Vraag bevestiging", "secret")
        If inBox.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        If inBox.Waarde <> pPass Then
            Boodschap.Show("Wachtwoord is niet correct", "Wachtwoord", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ID = txtTallanoID.Text
        Me.Cursor = Cursors.WaitCursor
        pTallano.Rows.Find(ID).Delete()
        DelMut(ID)
        DelDoc(ID)
        DelAf(ID)
        DelHerinvest(ID)
        DelActHer(ID)
        SaveChanges(False)
        FillListTallano()
        Me.Cursor = Cursors.Default

        ' After the reload, the selected grid row may be a different asset, so its colour is set
        ' from its own status: red for disposed, green for approved, blue otherwise.
        If dgvTallano.Rows.Count > 0 Then
            If dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Afgevoerd" Then
                dgvTallano.SelectedRows.Item(0).DefaultCellStyle.SelectionBackColor = Color.Red
                Label14.BackColor = Color.Red
            ElseIf dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Geaccordeerd" Then
                dgvTallano.SelectedRows.Item(0).DefaultCellStyle.SelectionBackColor = Color.Green
                Label14.BackColor = Color.Green
            Else
                dgvTallano.SelectedRows.Item(0).DefaultCellStyle.SelectionBackColor = Color.Blue
                Label14.BackColor = Color.Blue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a new asset row directly in the database, using as its default method the Methode
    ''' from the Algemeen row with the highest ID. When that query returns no row, mth stays
    ''' Nothing, which VB compares equal to "", so method "1" is used.
    ''' </summary>
    Private Sub NieuwActivumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NieuwActivumToolStripMenuItem.Click, NieuwActivumToolStripMenuItem1.Click

        Dim mth As String = ""
        Dim com As New Data.OleDb.OleDbCommand("SELECT Methode FROM Algemeen Order by ID Desc", Conn1)
        Conn1.Open()
        mth = com.ExecuteScalar
        Conn1.Close()
        If mth = "" Then
            mth = "1"
        End If

        ' OleDb binds "?" parameters by position, so the single parameter fills Methode whatever
        ' its name. The three dates start as today, every flag starts False, and geconverteerd
        ' starts True.
        Dim com1 As New Data.OleDb.OleDbCommand("INSERT INTO tallano (Code, geconverteerd, Methode, DatumAanschaf, DatumIngebruik, EindDatum, InvestAftrek, IA_Behandeld,Verzekering,Akkoord,Afgevoerd,Fiscaal) VALUES ('<Nieuw>', true, ?, Date(), Date(), Date(), False,False,False,False,False,False)", Conn1)
        com1.Parameters.AddWithValue("@Methode", mth)
        Conn1.Open()
        com1.ExecuteNonQuery()
        Conn1.Close()
        ' The new row's ID is taken as the highest TallanoId. This relies on no other insert
        ' landing between the INSERT and this query.
        Dim max As Integer = GetValue("SELECT MAX( TallanoId ) FROM Tallano", -1)

        ' The placeholder code is replaced by the row's own TallanoId.
        Dim com2 As New Data.OleDb.OleDbCommand("UPDATE tallano SET Code = TallanoId WHERE TallanoId = " & max.ToString(), Conn1)
        Conn1.Open()
        com2.ExecuteNonQuery()
        Conn1.Close()
        ' nieuwActief is set and the menu item is disabled so no second new asset can be started
        ' from it here.
        nieuwActief = True
        Me.NieuwActivumToolStripMenuItem.Enabled = False

        FillTallano()
        ' The new record is loaded and its code field is selected so the user can overwrite the
        ' numeric code straight away.
        SyncScreenAndData(max)
        Me.txtCode.SelectAll()
        Me.txtCode.Focus()
    End Sub

    ''' <summary>
    ''' On closing, a grid row with an empty description is treated as an unfinished new asset. The
    ''' user must delete it or stay on the form. Without such a row, a modified current record
    ''' prompts Yes/No/Cancel.
    ''' </summary>
    Private Sub frmTallano_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim omsFound As Boolean = False
        Me.Cursor = Cursors.WaitCursor

        For ind As Integer = 0 To Me.dgvTallano.Rows.Count() - 1
            If dgvTallano.Rows.Item(ind).Cells("actOms").Value.ToString().Trim().Length() = 0 Then
                Me.dgvTallano.Rows.Item(ind).Selected = True
                omsFound = True
                Exit For
            End If
        Next

        If omsFound Then
            Dim boodschapResult As DialogResult = Boodschap.Show("Er is een nieuw actief ingevoerd, maar nog niet alle gegevens zijn in orde. Wilt u dit actief verwijderen?", "Sluiten activascherm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If boodschapResult = Windows.Forms.DialogResult.Yes Then
                ' Deletes every Tallano row whose Omschrijving is null or empty, not only the row
                ' selected above.
                Call TallanoMain.ExecSQL("DELETE FROM Tallano WHERE Omschrijving is null OR Omschrijving = ''")
            Else
                ' Answering No keeps the form open, so the unfinished asset can be completed
                ' first.
                e.Cancel = True
            End If
        Else

            ' currentRecordIndex is -1 when no record is loaded, and then nothing is checked.
            If (currentRecordIndex <> -1) Then
                If pTallano.Rows(currentRecordIndex).RowState = DataRowState.Modified Then
                    Dim boodschapResult As DialogResult = Boodschap.Show("Wilt u de wijzigingen bewaren?", "Bevestiging bewaren", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    If boodschapResult = Windows.Forms.DialogResult.Cancel Then
                        ' Cancel keeps the form open; No lets it close without further checks.
                        e.Cancel = True
                    ElseIf boodschapResult = Windows.Forms.DialogResult.Yes Then

                        ' Yes runs CalcChk(True), and a False result keeps the form open.
                        If Not CalcChk(True) Then
                            e.Cancel = True
                        End If

                    End If
                End If
            End If

        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Pushes typed text into the date picker. Empty text sets the picker to its minimum value and
    ''' a blank custom format, so it shows nothing; that minimum value is the empty marker the Enter
    ''' handler checks. Raising the flag stops ValueChanged from writing a date back into the empty
    ''' text box.
    ''' </summary>
    Private Sub txtAanschafDat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAanschafDat.TextChanged
        If Not skipDatePickerEvent Then

            If txtAanschafDat.Text.Trim().Length = 0 Then
                skipDatePickerEvent = True
                dtpAanshafDat.Value = DateTimePicker.MinimumDateTime
                dtpAanshafDat.Format = DateTimePickerFormat.Custom
                dtpAanshafDat.CustomFormat = " "
            ElseIf IsDate(txtAanschafDat.Text) Then
                dtpAanshafDat.Value = Convert.ToDateTime(txtAanschafDat.Text)
            End If

            skipDatePickerEvent = False
        End If

        ' Runs even while the flag is raised, so an empty in-use date is filled from a valid
        ' acquisition date, including when the picker writes the text.
        If txtIngebruik.Text.Trim().Length = 0 AndAlso IsDate(txtAanschafDat.Text) Then
            txtIngebruik.Text = txtAanschafDat.Text
            dtpInGebruik.Value = Convert.ToDateTime(txtAanschafDat.Text)
        End If
    End Sub

    ''' <summary>
    ''' Delete clears both the picker and the text box; the flag keeps the TextChanged and
    ''' ValueChanged handlers from undoing it.
    ''' </summary>
    Private Sub dtpAanshafDat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpAanshafDat.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Not skipDatePickerEvent Then
                skipDatePickerEvent = True
                dtpAanshafDat.Value = DateTimePicker.MinDateTime
                dtpAanshafDat.Format = DateTimePickerFormat.Custom
                dtpAanshafDat.CustomFormat = " "
                txtAanschafDat.Text = ""
                skipDatePickerEvent = False
            End If
        End If
    End Sub

    Private Sub dtpAanshafDat_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAanshafDat.CloseUp
        ' The blank custom format is replaced so that the date picked from the dropdown becomes
        ' visible.
        dtpAanshafDat.Format = DateTimePickerFormat.Short
    End Sub

    ''' <summary>
    ''' Entering an empty picker switches it to today's date with a visible format. The flag
    ''' suppresses ValueChanged, so merely entering does not fill the text box.
    ''' </summary>
    Private Sub dtpAanshafDat_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAanshafDat.Enter
        If Not skipDatePickerEvent Then
            skipDatePickerEvent = True
            If dtpAanshafDat.Value = DateTimePicker.MinDateTime Then
                dtpAanshafDat.Value = DateTime.Today
                dtpAanshafDat.Format = DateTimePickerFormat.Short
            End If
            skipDatePickerEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the picked date into the text box under the flag, then clears the flag before setting
    ''' the in-use picker. As a result, that picker's ValueChanged does update txtIngebruik, so both
    ''' dates move together.
    ''' </summary>
    Private Sub dtpAanshafDat_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAanshafDat.ValueChanged
        If Not skipDatePickerEvent Then
            skipDatePickerEvent = True
            txtAanschafDat.Text = dtpAanshafDat.Value.ToShortDateString()
            skipDatePickerEvent = False
            dtpInGebruik.Value = Me.dtpAanshafDat.Value
        End If
    End Sub

    ''' <summary>
    ''' Disposes of the current asset. An asset already marked disposed in the grid is refused, and
    ''' the database must show it as approved; a missing value reads as "False". frmAfvoer does the
    ''' disposal modally; an Abort result changes nothing here, and any other result reloads the
    ''' data and marks the row red.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AfvoerenToolStripMenuItem.Click, ToolStripMenuItem1.Click
        Dim TallanoId As String = Me.txtTallanoID.Text
        Dim selectedRowIndex As Integer = Me.dgvTallano.SelectedRows.Item(0).Index

        If dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Afgevoerd" Then
            Boodschap.Show("Tallano is afgevoerd, kan niet nogmaals afgevoerd worden!", "Afvoeren tallano")
            Exit Sub
        End If

        Dim IsAkkoord As Boolean = Convert.ToBoolean(GetValue("SELECT Akkoord FROM Tallano WHERE TallanoID = " & Me.txtTallanoID.Text, "False"))
        If Not IsAkkoord Then
            Boodschap.Show("Alleen geaccoordeerde tallano kunnen afgevoerd worden.", "Afvoeren tallano")
            Exit Sub
        End If

        Dim ActForm As New frmAfvoer
        ActForm.selectedTallano = Me.txtTallanoID.Text
        Dim FormResult As DialogResult = ActForm.ShowDialog()

        If FormResult = Windows.Forms.DialogResult.Abort Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor


        FillTallano()
        SyncScreenAndData(TallanoId)

        Me.dgvTallano.SelectedRows.Item(0).DefaultCellStyle.SelectionBackColor = Color.Red
        Me.dgvTallano.SelectedRows.Item(0).Cells("actStatus").Value = "Afgevoerd"
        Me.dgvTallano.SelectedRows.Item(0).Cells("actCode").Style.ForeColor = Color.Red
        Me.dgvTallano.SelectedRows.Item(0).Cells("actOms").Style.ForeColor = Color.Red
        Me.dgvTallano.SelectedRows.Item(0).Cells("actStatus").Style.ForeColor = Color.Red
        Label14.BackColor = Color.Red
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same text-to-picker sync as txtAanschafDat_TextChanged, without copying into another date.
    ''' </summary>
    Private Sub txtIngebruik_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIngebruik.TextChanged
        If Not skipDatePickerEvent Then
            If txtIngebruik.Text.Trim().Length = 0 Then
                skipDatePickerEvent = True
                dtpInGebruik.Value = DateTimePicker.MinimumDateTime
                dtpInGebruik.Format = DateTimePickerFormat.Custom
                dtpInGebruik.CustomFormat = " "
            ElseIf IsDate(txtIngebruik.Text) Then
                dtpInGebruik.Value = Convert.ToDateTime(txtIngebruik.Text)
            End If

            skipDatePickerEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the in-use picker into its text box, with the flag set so TextChanged does not push
    ''' the value back.
    ''' </summary>
    Private Sub dtpInGebruik_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInGebruik.ValueChanged
        If Not skipDatePickerEvent Then
            skipDatePickerEvent = True
            txtIngebruik.Text = dtpInGebruik.Value.ToShortDateString()
            skipDatePickerEvent = False
        End If
    End Sub

    Private Sub dtpInGebruik_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInGebruik.CloseUp
        dtpInGebruik.Format = DateTimePickerFormat.Short
    End Sub

    Private Sub dtpInGebruik_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInGebruik.Enter
        ' Same empty-picker handling as dtpAanshafDat_Enter: an empty in-use picker shows today's
        ' date without changing the text box.
        If Not skipDatePickerEvent Then
            skipDatePickerEvent = True
            If dtpInGebruik.Value = DateTimePicker.MinDateTime Then
                dtpInGebruik.Value = DateTime.Today
                dtpInGebruik.Format = DateTimePickerFormat.Short
            End If
            skipDatePickerEvent = False
        End If
    End Sub


End Class
