' Lets the user divide a reinvestment balance held by a Tallano row over other Tallano assets, and
' maintain those allocations in the ActHer table. LoadTallano fills pHer with rows that have a
' reinvestment amount, or a remaining balance when chkSaldo is checked. The pHer setter rebinds
' the detail text boxes to that table. SetFields then reads the bound TallanoID from txtActID to
' fill grdActHer with the current row's allocations, so binding must be in place before SetFields
' runs. New allocations, edits and removals each run their Tallano and ActHer statements in one
' OleDb transaction on Conn1, rewrite the source row's HerSaldo and reload the list.
Imports System.Data.OleDb

Public Class frmHerBeheer

#Region " Variabelen declarations and procedures"

    ''' <summary>
    ''' Backing field of pHer; assign through pHer so the bindings and the allocation grid are
    ''' refreshed with it.
    ''' </summary>
    Private mHer As DataTable
    'Hashtable voor snelle lookup
    Private hashAct As New Hashtable
    ''' <summary>
    ''' Holds the single ActHer table for the current source row. It is reused for every row and
    ''' cleared before each fill, and SaveHer reads the row states of its rows.
    ''' </summary>
    Private dsHer As New DataSet

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Form Events "

    Private Sub frmHerBeheer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Null Herinvestering values are set to zero first because later statements add to or
        ' subtract from this column, and SQL arithmetic with a null operand yields null.
        ExecSQL("UPDATE Tallano SET Herinvestering=0 WHERE Herinvestering is null")
        'Tallano laden
        LoadTallano(False)
        ' The year picker covers the current year and the three years before it; FillAct uses the
        ' chosen year to filter candidate assets by purchase year.
        nudJaar.Maximum = Now.Year
        nudJaar.Minimum = Now.Year - 3
        nudJaar.Value = Now.Year
    End Sub
#End Region

#Region " Form Methods "

    ''' <summary>
    ''' Reads Tallano rows with a positive Herbedrag, or with bSaldo a positive HerSaldo, into a new
    ''' table and assigns it to pHer, which rebinds the detail fields and reloads the allocation
    ''' grid. FillSchema runs first so the table gets the source key and column types. When no row
    ''' matches, the user is told, the checkbox is reset and the form closes.
    ''' </summary>
    Private Sub LoadTallano(Optional ByVal bSaldo As Boolean = False)
        Dim da As OleDbDataAdapter
        Dim mtTallano As New DataTable
        If bSaldo = True Then
            da = New OleDbDataAdapter("SELECT * FROM Tallano WHERE HerSaldo > 0", Conn1)
        Else
            da = New OleDbDataAdapter("SELECT * FROM Tallano WHERE Herbedrag > 0", Conn1)
        End If
        da.FillSchema(mtTallano, SchemaType.Source)
        da.Fill(mtTallano)
        If mtTallano.Rows.Count() = 0 Then
            Boodschap.Show("Geen tallano met beschikbare herinvesteringen aanwezig", "Aanwezige herinvesteringen", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            chkSaldo.Checked = False
            Me.Close()
            Exit Sub
        End If
        pHer = mtTallano

        'Alleen de kolommen Code en Omschrijving tonen
        dgvTallano.DataSource = pHer
        ' All columns are hidden first, so only Code and Omschrijving stay visible whatever SELECT
        ' * returns.
        Dim iNumCols As Integer = 0
        iNumCols = dgvTallano.Columns.Count - 1
        Dim col As Integer
        For col = 0 To iNumCols
            dgvTallano.Columns(col).Visible() = False
        Next
        dgvTallano.Columns("Code").Visible() = True
        dgvTallano.Columns("Omschrijving").Visible() = True
        dgvTallano.Columns("Code").Width = 60
        dgvTallano.Columns("Omschrijving").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        ' txtSaldo is bound to HerSaldo of the current row, so a zero balance leaves nothing to
        ' allocate and disables the New button.
        If txtSaldo.Text = 0 Then
            btnNew.Enabled = False
        Else
            btnNew.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the ActHer allocations of the row whose TallanoID is in txtActID, joined with Tallano
    ''' for the receiving asset's code and description. Does nothing while no ID is bound. The
    ''' adapter refills the existing dsHer table, so the grid column settings are reapplied each
    ''' time.
    ''' </summary>
    Private Sub SetFields()
        'Return the data in the dataset
        Dim daHer As OleDbDataAdapter
        If txtActID.Text <> "" Then
            daHer = New OleDbDataAdapter("SELECT Tallano.TallanoID, Tallano.Code, Tallano.Omschrijving, ActHer.Bedrag " & _
            "FROM ActHer INNER JOIN Tallano ON ActHer.TallanoID = Tallano.TallanoID WHERE ActHer.ActID = ?", Conn1)
            daHer.SelectCommand.Parameters.AddWithValue("ActID", txtActID.Text)
            ' Clearing removes the previous row's allocations; without it, Fill would add the new
            ' rows to the old ones.
            If dsHer IsNot Nothing Then
                dsHer.Clear()
            End If

            Conn1.Open()
            daHer.Fill(dsHer, "ActHer")
            Conn1.Close()
            grdActHer.DataSource = dsHer.Tables("ActHer")
            grdActHer.Columns("TallanoID").Visible = False
            grdActHer.Columns("Code").Width = 60
            grdActHer.Columns("Omschrijving").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            grdActHer.Columns("Bedrag").Width = 80
        End If
    End Sub

    ''' <summary>
    ''' Each navigation handler offers to save pending grid edits before moving, because SetFields
    ''' clears dsHer and would discard them.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        If dsHer.HasChanges() Then
            If Boodschap.Show("Wijzigingen bewaren?", "Bevestiging bewaren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                SaveHer()
            End If
        End If
        HerIndex = 0
        SetFields()
    End Sub
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If dsHer.HasChanges() Then
            If Boodschap.Show("Wijzigingen bewaren?", "Bevestiging bewaren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                SaveHer()
            End If
        End If
        If HerIndex <> 0 Then
            HerIndex = HerIndex - 1
        End If
        SetFields()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If dsHer.HasChanges() Then
            If Boodschap.Show("Wijzigingen bewaren?", "Bevestiging bewaren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                SaveHer()
            End If
        End If
        ' The upper bound is HerCount - 1; e.g. with 5 rows, position 4 stays at 4.
        If HerIndex < Me.HerCount - 1 Then
            HerIndex = HerIndex + 1
        End If
        SetFields()
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        If dsHer.HasChanges() Then
            If Boodschap.Show("Wijzigingen bewaren?", "Bevestiging bewaren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                SaveHer()
            End If
        End If
        HerIndex = HerCount - 1
        SetFields()
    End Sub

    ''' <summary>
    ''' Clears and recreates the text box bindings against the current pHer table. All six boxes
    ''' follow the same CurrencyManager, so moving HerIndex changes every field at once. txtActID
    ''' carries the source TallanoID that SetFields and all save commands use, and Datumvoor passes
    ''' through DateToShortDate so only the date part appears.
    ''' </summary>
    Protected Sub UpdateBind()
        txtActID.DataBindings.Clear()
        txtCode.DataBindings.Clear()
        txtOmschrijving.DataBindings.Clear()
        txtBedrag.DataBindings.Clear()
        txtDatumVoor.DataBindings.Clear()
        txtSaldo.DataBindings.Clear()
        txtActID.DataBindings.Add("text", pHer, "TallanoID")
        txtCode.DataBindings.Add("text", pHer, "Code")
        txtOmschrijving.DataBindings.Add("text", pHer, "Omschrijving")

        Dim bind1 As New Binding("Text", pHer, "HerBedrag")
        txtBedrag.DataBindings.Add(bind1)
        bind1 = New Binding("Text", pHer, "Datumvoor")
        AddHandler bind1.Format, AddressOf DateToShortDate
        txtDatumVoor.DataBindings.Add(bind1)
        bind1 = New Binding("Text", pHer, "HerSaldo")
        txtSaldo.DataBindings.Add(bind1)

    End Sub

    ''' <summary>
    ''' Setting the table rebinds the fields, reloads the allocations for the first bound row, then
    ''' resets the position to 0, which also updates the navigation buttons and the position label.
    ''' </summary>
    Public Property pHer() As DataTable
        Get
            Return mHer
        End Get

        Set(ByVal Value As DataTable)
            mHer = Value
            'Refresh binding
            UpdateBind()
            SetFields()

            HerIndex = 0
        End Set
    End Property

    ''' <summary>
    ''' Reads the CurrencyManager position, or 0 when no table is set. Setting it shows First/Prev
    ''' only after the first row and Next/Last only before the last row, moves the manager when
    ''' needed and writes a one-based label. For example, Value 2 with 5 rows shows all four buttons
    ''' and "3 van 5".
    ''' </summary>
    Public Property HerIndex() As Integer
        Get
            If Not (HerBC Is Nothing) Then
                Return HerBC.Position
            End If
            Return 0
        End Get
        Set(ByVal Value As Integer)
            'Default hide everything (windows behaviour)
            If pHer Is Nothing Then
                btnFirst.Visible = False
                btnPrev.Visible = False
                btnNext.Visible = False
                btnLast.Visible = False
                lblPosition.Text = ""
            End If

            'Compute what we have to show
            Dim PreviousNavigationButtonVisibility As Boolean = False
            If Value > 0 Then PreviousNavigationButtonVisibility = True

            Dim NextNavigationButtonVisibility As Boolean = False
            If Value < Me.HerCount - 1 Then NextNavigationButtonVisibility = True

            btnFirst.Visible = PreviousNavigationButtonVisibility
            btnPrev.Visible = PreviousNavigationButtonVisibility
            btnNext.Visible = NextNavigationButtonVisibility
            btnLast.Visible = NextNavigationButtonVisibility

            If HerBC.Position <> Value Then HerBC.Position = Value

            If HerCount > 0 Then
                lblPosition.Text = String.Format("{0} van {1}", Value + 1, HerCount)
            Else
                lblPosition.Text = "0 van 0"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Row count of pHer, or 0 before any table is loaded; it bounds the navigation.
    ''' </summary>
    Public ReadOnly Property HerCount() As Integer
        Get
            If pHer Is Nothing Then Return 0
            Return pHer.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's CurrencyManager for pHer, the same one the text box bindings use, so its
    ''' Position selects the row shown in every bound field.
    ''' </summary>
    Protected ReadOnly Property HerBC() As CurrencyManager
        Get
            If pHer Is Nothing Then Return Nothing
            Return CType(BindingContext(pHer), CurrencyManager)
        End Get
    End Property

    ''' <summary>
    ''' Format handler for the Datumvoor binding. When the target type is text, it converts the
    ''' value to a date and shows it in the current culture's short date form.
    ''' </summary>
    Protected Sub DateToShortDate(ByVal sender As Object, ByVal eventArgs As ConvertEventArgs)
        If eventArgs.DesiredType Is GetType(String) Then
            eventArgs.Value = CDate(eventArgs.Value).ToShortDateString
        End If
    End Sub

#End Region

#Region " ControlEvents "
    ''' <summary>
    ''' Switches the list between rows with a reinvestment amount and rows with a remaining balance.
    ''' </summary>
    Private Sub chkSaldo_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles chkSaldo.CheckedChanged
        LoadTallano(chkSaldo.Checked)
        ' LoadTallano may close the form when no rows match, so fields are only set when rows
        ' exist.
        If pHer.Rows.Count() > 0 Then
            SetFields()
        End If
    End Sub
    Private Sub mnuQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the allocation panel when FillAct found candidate assets. The allocation grid is
    ''' hidden, the other buttons are locked and the proposed amount starts at the full remaining
    ''' balance.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuNew2.Click
        If FillAct() Then
            grdActHer.Visible = False
            grpHer.Visible = True
            grpButtons.Enabled = False
            txtBedragNw.Text = txtSaldo.Text
        Else
            Boodschap.Show("Geen investeringen beschikbaar", "Zoeken investeringen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Fills cboTallano with assets bought in the selected year that are not disposed of and not
    ''' yet linked to the current source row in ActHer. Their remaining value must also be above
    ''' zero: purchase value minus initial depreciation, fiscal residual value and earlier
    ''' reinvestment. Each item's text begins with that remaining amount, padded and cut to 15
    ''' characters, then code and description. Returns False on a query error or when nothing
    ''' qualifies.
    ''' </summary>
    Private Function FillAct() As Boolean
        Dim iJaar As Integer = nudJaar.Value
        'Haal alle investeringen uit de desbetreffende jaar, welke niet afgevoerde zijn en nog niet toegekend aan de actuele herinvesteringen
        Dim daTallano As OleDbDataAdapter = New OleDbDataAdapter("SELECT TallanoID, " & _
                                                                "Left('( €' & (Aanschafwaarde - InitAfschrijving - RestwaardeFiscaal - HerInvestering) & ',--)                ', 15) + Code + ' - ' + Omschrijving " & _
                                                                " AS TallanoCode FROM Tallano WHERE Afgevoerd = false and TallanoID not in " & _
                                                                "(select TallanoID from ActHer WHERE ActId = ?) AND Format( DatumAanschaf, 'YYYY') = " & iJaar & _
                                                                " AND (Aanschafwaarde - InitAfschrijving - RestwaardeFiscaal - HerInvestering) > 0 ORDER BY Omschrijving", Conn1)
        ' The single ? placeholder fills the subquery with the current source TallanoID; the year
        ' goes into the SQL text as an integer.
        daTallano.SelectCommand.Parameters.AddWithValue("ActId", txtActID.Text)
        Dim dsTallano As New DataSet

        Try
            daTallano.Fill(dsTallano, "Tallano")
        Catch Exc As Exception
            Boodschap.Show(Exc.Message)
            Return False
        End Try

        If dsTallano.Tables("Tallano").Rows.Count > 0 Then
            cboTallano.DisplayMember = "TallanoCode"
            cboTallano.ValueMember = "TallanoID"
            cboTallano.DataSource = dsTallano.Tables("Tallano")
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Checks the new amount against two limits and asks for confirmation. In one transaction it
    ''' then inserts the ActHer link, adds the amount to the target's Herinvestering and stores the
    ''' reduced balance as the source's HerSaldo. After the commit, the target's period amounts,
    ''' mutation amounts and early scenario are recalculated; a failure there is reported
    ''' separately, because the allocation is already stored.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ActId As Integer
        'Haal activaid op
        ActId = cboTallano.SelectedValue
        'Controleer of het opgegeven herinvesteringsbedrag niet hoger is dan het nog toe te kennen saldo
        If CDbl(txtBedragNw.Text) > CDbl(txtSaldo.Text) Then
            Boodschap.Show("Maximaal bedrag is " & Format(CInt(txtSaldo.Text), "c"), "Maximum beschikbaar bedrag", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtBedragNw.Text = txtSaldo.Text
            txtBedragNw.Focus()
            Exit Sub
        End If
        'Controleer of het opgegeven herinvesteringsbedrag niet hoger is dan het oorspronkelijke investeringsbedrag
        Dim bedrag As Double
        ' Second limit is the receiving asset's remaining value, using the same expression FillAct
        ' uses to select candidates.
        bedrag = GetValue("Select (Aanschafwaarde - InitAfschrijving - RestwaardeFiscaal - HerInvestering) From Tallano where TallanoID = " & ActId, "0")
        If CDbl(txtBedragNw.Text) > bedrag Then
            Boodschap.Show("Het opgegeven bedrag is hoger dan de investering " & Format(CInt(bedrag), "c"), "Investeerde bedrag", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtBedragNw.Text = CInt(bedrag)
            txtBedragNw.Focus()
            Exit Sub
        End If

        ' Any answer except No proceeds, after warning that manually adjusted fiscal depreciation
        ' will be overwritten by the recalculation below.
        If Boodschap.Show("Door deze actie worden eventueel handmatig aangepaste fiscale afschrijvingen ongedaan gemaakt, wilt u doorgaan?", _
                                   "Waarschuwing afschrijvingen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.No Then
            Dim cmdHer As New OleDbCommand("INSERT INTO ActHer (ActID, TallanoID, Bedrag) VALUES (?,?,?)", Conn1)
            cmdHer.Parameters.AddWithValue("ActID", txtActID.Text)
            cmdHer.Parameters.AddWithValue("TallanoID", ActId)
            cmdHer.Parameters.AddWithValue("Bedrag", txtBedragNw.Text)
            Dim cmdAct As New OleDbCommand("UPDATE Tallano SET Herinvestering = Herinvestering + ? " & "WHERE TallanoID = " & ActId, Conn1)
            cmdAct.Parameters.AddWithValue("Herinvestering", txtBedragNw.Text)
            Dim cmdInv As New OleDbCommand("UPDATE Tallano SET HerSaldo=? WHERE TallanoID = ?", Conn1)
            ' The new balance is the old balance minus the amount, rounded to cents; e.g. 1000 -
            ' 250.5 gives 749.5.
            cmdInv.Parameters.AddWithValue("HerSaldo", Math.Round(CDbl(txtSaldo.Text) - CDbl(txtBedragNw.Text), 2))
            cmdInv.Parameters.AddWithValue("TallanoID", txtActID.Text)
            Dim trans As OleDbTransaction
            Conn1.Open()
            trans = Conn1.BeginTransaction
            cmdHer.Transaction = trans
            cmdAct.Transaction = trans
            cmdInv.Transaction = trans
            ' bBewaard separates a failed save, which is rolled back, from a failure in the
            ' recalculation after the commit, when rollback is no longer possible.
            Dim bBewaard As Boolean = False
            Try
                cmdHer.ExecuteNonQuery()
                cmdAct.ExecuteNonQuery()
                cmdInv.ExecuteNonQuery()
                trans.Commit()
                bBewaard = True
                Conn1.Close()
                'Werk herinvestering alle afgeschreven bedragen bij voor de actieve maand
                SetPeriodeBedragen(ActId)
                'Update periodieke bedragen voor de mutaties elke periode
                Dim muts As New DataTable
                ' Each distinct mutation of the receiving asset gets its period amounts
                ' recalculated.
                GetData("SELECT DISTINCT MutID FROM Mutatie where TallanoID = " & ActId, muts)
                If muts.Rows.Count() > 0 Then
                    For Each mut As DataRow In muts.Rows
                        SetPeriodeBedragenMutatie(mut.Item(0).ToString())
                    Next
                End If
                'Werk vervroegd scenario bij
                SetPeriodeBedragenVervroegd(ActId)
            Catch ex As Exception
                If bBewaard Then
                    Boodschap.Show("Toekenning bewaard, maar fout bij bijwerken afschrijvingen! Reden: " & vbCrLf & ex.ToString, "Fout bij bijwerken", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Boodschap.Show("Fout bij bewaren! Reden: " & vbCrLf & ex.ToString, "Fout bij afvoeren", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    trans.Rollback()
                End If
                Conn1.Close()
            End Try
            ' The displayed balance is lowered locally before LoadTallano reloads the list from
            ' the database.
            txtSaldo.Text = CInt(txtSaldo.Text) - CInt(txtBedragNw.Text)
            grdActHer.Visible = True
            grpHer.Visible = False
            grpButtons.Enabled = True
            'Tallano laden
            LoadTallano()
        End If
    End Sub

    ''' <summary>
    ''' Closes the allocation panel without saving and restores the grid and the buttons.
    ''' </summary>
    Private Sub btnNok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNok.Click
        grdActHer.Visible = True
        grpHer.Visible = False
        grpButtons.Enabled = True
    End Sub
    Private Sub MnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, mnuSave2.Click
        SaveHer()
    End Sub
    ''' <summary>
    ''' Writes the grid edits in dsHer back in one transaction. For each remaining row, the target's
    ''' Herinvestering changes by new minus original amount and the ActHer amount is updated. For
    ''' each deleted row, its amount is subtracted and the link removed. HerSaldo becomes HerBedrag
    ''' minus all remaining rows; e.g. 1000 with rows of 300 and 200 gives 500. Any error rolls
    ''' everything back, and the list is reloaded afterwards.
    ''' </summary>
    Private Sub SaveHer()
        Dim r As DataRow
        'Commands and transactions
        Dim cmdUp As OleDbCommand
        Dim cmdUp2 As OleDbCommand
        Dim trans As OleDbTransaction
        Dim deelBedrag As Double
        deelBedrag = CDbl(txtBedrag.Text)
        Conn1.Open()
        trans = Conn1.BeginTransaction
        Try
            For Each r In dsHer.Tables("ActHer").Rows
                If r.RowState = DataRowState.Deleted Then
                    ' A deleted row only exposes its Original version; reading its current
                    ' TallanoID would throw. The target asset's Herinvestering is reduced by the
                    ' removed amount, so other reserves' amounts stay.
                    cmdUp = New OleDbCommand("UPDATE Tallano SET Herinvestering = Herinvestering - ? WHERE TallanoID=" & r("TallanoID", DataRowVersion.Original), Conn1)
                    cmdUp.Parameters.AddWithValue("Herinvestering", r("Bedrag", DataRowVersion.Original))

                    cmdUp2 = New OleDbCommand("DELETE FROM ActHer WHERE ActID = ? AND TallanoID =" & r("TallanoID", DataRowVersion.Original), Conn1)
                    cmdUp2.Parameters.AddWithValue("ActID", txtActID.Text)
                Else
                    cmdUp = New OleDbCommand("UPDATE Tallano SET Herinvestering = Herinvestering + ? - ? WHERE TallanoID=" & r("TallanoID"), Conn1)
                    ' Herinvestering changes by this row's change only, so other reserves' amounts stay.
                    cmdUp.Parameters.AddWithValue("Bedrag", r("Bedrag"))
                    cmdUp.Parameters.AddWithValue("Oud", r("Bedrag", DataRowVersion.Original))

                    cmdUp2 = New OleDbCommand("UPDATE ActHer SET Bedrag=? WHERE ActID = ? AND TallanoID=" & r("TallanoID"), Conn1)
                    cmdUp2.Parameters.AddWithValue("Bedrag", r("Bedrag"))
                    cmdUp2.Parameters.AddWithValue("ActID", txtActID.Text)
                    ' Only rows still present reduce the balance, so deleting a row returns its
                    ' amount to HerSaldo.
                    deelBedrag = deelBedrag - r("Bedrag")
                End If
                cmdUp.Transaction = trans
                cmdUp2.Transaction = trans
                cmdUp.ExecuteNonQuery()
                cmdUp2.ExecuteNonQuery()
            Next
            Dim cmdInv As OleDbCommand = New OleDbCommand("UPDATE Tallano SET HerSaldo=? WHERE TallanoID = ?", Conn1)
            cmdInv.Parameters.AddWithValue("HerSaldo", deelBedrag)
            cmdInv.Parameters.AddWithValue("TallanoID", txtActID.Text)
            cmdInv.Transaction = trans
            cmdInv.ExecuteNonQuery()
            trans.Commit()
        Catch Exc As Exception
            Boodschap.Show("Fout bij bewaren: " & Exc.ToString, "Fou bij bewaren", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            trans.Rollback()
        Finally
            Conn1.Close()
        End Try
        LoadTallano()
    End Sub
    ''' <summary>
    ''' Opens the compiled help file from the Help folder under the application's start directory.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\Help\GaldaRio Help.chm")
    End Sub
    ''' <summary>
    ''' While the allocation panel is open, changing the year refreshes the candidate list.
    ''' </summary>
    Private Sub nudJaar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudJaar.ValueChanged
        If grpHer.Visible Then
            FillAct()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the bound detail fields in step with the grid, which is also bound to pHer: the
    ''' current grid row index is taken as the CurrencyManager position. The allocations and the New
    ''' button then follow the newly selected row.
    ''' </summary>
    Private Sub dgvTallano_SelectionChanged(sender As Object, e As EventArgs) Handles dgvTallano.SelectionChanged
        If Not dgvTallano.CurrentRow Is Nothing Then
            HerIndex = dgvTallano.CurrentRow.Index
            SetFields()
            If txtSaldo.Text = 0 Then
                btnNew.Enabled = False
            Else
                btnNew.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Removes the selected allocation. In one transaction, the amount is taken off the target's
    ''' Herinvestering, the ActHer link is deleted and the amount is added back to the source's
    ''' HerSaldo; e.g. a balance of 500 and a row of 200 gives 700. The target's period, mutation
    ''' and early scenario amounts are then recalculated, and the row leaves the grid.
    ''' </summary>
    Private Sub MenuItem1_Click(sender As Object, e As EventArgs) Handles MenuItem1.Click
        Dim bedrag As Double
        Dim row As DataGridViewRow
        Dim r As DataRow
        If grdActHer.SelectedRows.Count() = 0 Then
            Exit Sub
        End If
        Conn1.Open()
        Dim trans As OleDb.OleDbTransaction = Conn1.BeginTransaction
        ' The new balance starts from the balance shown in the bound text box.
        bedrag = txtSaldo.Text
        row = grdActHer.SelectedRows(0)
        r = CType(row.DataBoundItem, DataRowView).Row
        bedrag = bedrag + r("Bedrag")
        Dim bBewaard As Boolean = False
        Try
            Dim cmdUp As OleDb.OleDbCommand = New OleDb.OleDbCommand("UPDATE Tallano SET Herinvestering = Herinvestering - ? WHERE TallanoID=" & r("TallanoID"), Conn1)
            cmdUp.Parameters.AddWithValue("Herinvestering", r("Bedrag"))
            Dim cmdUp2 As OleDb.OleDbCommand = New OleDb.OleDbCommand("DELETE FROM ActHer WHERE ActID = ? AND TallanoID =" & r("TallanoID"), Conn1)
            cmdUp2.Parameters.AddWithValue("ActID", txtActID.Text)
            Dim cmdInv As OleDbCommand = New OleDbCommand("UPDATE Tallano SET HerSaldo=? WHERE TallanoID = ?", Conn1)
            cmdInv.Parameters.AddWithValue("HerSaldo", Math.Round(bedrag, 2))
            cmdInv.Parameters.AddWithValue("TallanoID", txtActID.Text)
            cmdUp.Transaction = trans
            cmdUp2.Transaction = trans
            cmdInv.Transaction = trans
            cmdUp.ExecuteNonQuery()
            cmdUp2.ExecuteNonQuery()
            cmdInv.ExecuteNonQuery()
            trans.Commit()
            bBewaard = True
            txtSaldo.Text = Math.Round(bedrag, 2)
            Conn1.Close()
            'Werk herinvestering alle afgeschreven bedragen bij voor de actieve maand
            SetPeriodeBedragen(r("TallanoID"))
            'Update periodieke bedragen voor de mutaties elke periode
            Dim muts As New DataTable
            GetData("SELECT DISTINCT MutID FROM Mutatie where TallanoID = " & r("TallanoID"), muts)
            If muts.Rows.Count() > 0 Then
                For Each mut As DataRow In muts.Rows
                    SetPeriodeBedragenMutatie(mut.Item(0).ToString())
                Next
            End If
            'Werk vervroegd scenario bij
            SetPeriodeBedragenVervroegd(r("TallanoID"))
            ' Removing a bound grid row marks its DataRow deleted; AcceptChanges then drops it, so
            ' a later SaveHer does not subtract the same amount again.
            grdActHer.Rows.Remove(row)
            dsHer.Tables("ActHer").AcceptChanges()
        Catch Exc As Exception
            If bBewaard Then
                Boodschap.Show("Toekenning verwijderd, maar fout bij bijwerken afschrijvingen: " & Exc.ToString, "Fout bij bijwerken", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' The removal is committed, so the row leaves the list and cannot be removed twice.
                If row.Index >= 0 Then grdActHer.Rows.Remove(row)
                dsHer.Tables("ActHer").AcceptChanges()
            Else
                ' Before the commit, the transaction is undone and RejectChanges restores the
                ' table, which also discards any other unsaved grid edits.
                trans.Rollback()
                dsHer.Tables("ActHer").RejectChanges()
                Boodschap.Show("Fout bij verwijderen: " & Exc.ToString, "Fout bij verwijderen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Conn1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Selects the row under the pointer for any mouse button, so the removal menu item, which
    ''' reads SelectedRows(0), acts on the row that was clicked.
    ''' </summary>
    Private Sub grdActHer_MouseDown(sender As Object, e As MouseEventArgs) Handles grdActHer.MouseDown
        Dim hti As DataGridView.HitTestInfo
        hti = grdActHer.HitTest(e.X, e.Y)
        If hti.RowIndex <> -1 Then
            grdActHer.Rows(hti.RowIndex).Selected = True
        End If
    End Sub
#End Region

End Class
