' Lets the user dispose of one approved, not yet disposed tallano record and saves the result. On
' load the eligible rows are read into pAfTeVoeren and listed in cboTallano, with hAct mapping
' each list position to its TallanoID. Picking an item stores that ID in pActID and shows the
' commercial and fiscal book values for the chosen disposal date. Changing the sale amount or the
' date recomputes both gains, and the change handlers set haveToSave so that closing the form asks
' for confirmation. Confirming writes the Tallano update and trims the Afschrijving schedule
' inside one transaction on Conn1.
Imports System.Data.OleDb
Imports System.Globalization

Public Class frmAfvoer
    ''' <summary>
    ''' An empty string shows the chooser combo; a non-empty TallanoID preselects that record in
    ''' Load and hides the combo and its label.
    ''' </summary>
    Public selectedTallano As String = "" 'TallanoID wordt doorgegeven
    Private mAfTeVoeren As DataTable
    ''' <summary>
    ''' Key is the zero-based combo index and value is the TallanoID of that row. FillcboTallano
    ''' rebuilds it so that both stay in the same order.
    ''' </summary>
    Private hAct As New Hashtable

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmAfvoer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTallano()

        ' FillTallano leaves pAfTeVoeren as Nothing when no rows qualify or the query fails, and
        ' in that case the form closes.
        If pAfTeVoeren IsNot Nothing Then
            FillcboTallano()
            cboReden.Items.Clear()
            cboReden.Items.Add("Defect")
            cboReden.Items.Add("Verkoop")
            cboReden.Items.Add("Vervanging")
            cboReden.Items.Add("Overige")
        Else
            Me.Close()
        End If

        If selectedTallano <> "" Then
            'frmAfvoer is geopend uit overzichtsscherm.
            'Geef in de combo het geselecteerde actief weer
            'en stop verdere aktie
            Dim i As Integer
            For i = 0 To cboTallano.Items.Count - 1
                ' hAct maps combo position to TallanoID. If no entry matches, the hidden combo
                ' stays unselected.
                If CInt(hAct(i)) = CInt(selectedTallano) Then
                    cboTallano.SelectedIndex = i
                End If
            Next
            cboTallano.Enabled = False
            cboTallano.Visible = False
            Label1.Visible = False
        End If
        ' Blocks disposal dates in the future.
        dtpAfvoer.MaxDate = Date.Today
        ' Reset after setup so that change events raised while loading are not counted as user
        ' edits.
        haveToSave = False
    End Sub

    Private Sub FillTallano()
        Dim dt As New DataTable
        ' Only approved records that are not yet disposed qualify, sorted by Code so that the
        ' combo lists them in that order.
        DA1 = New OleDbDataAdapter("SELECT * FROM tallano WHERE Akkoord=True AND Afgevoerd=False ORDER BY Code", Conn1)

        Try
            ' FillSchema loads the table's primary key, which Rows.Find(pActID) elsewhere on this
            ' form depends on.
            DA1.FillSchema(dt, SchemaType.Source)
            DA1.Fill(dt)
            If dt.Rows.Count = 0 Then
                'Tabel is leeg, niets te verkopen of afvoeren
                Boodschap.Show("Geen tallano af te voeren", "Aanwezige tallano", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' pAfTeVoeren stays unset here, which is the signal Load uses to close the form.
                Exit Sub
            Else
                pAfTeVoeren = dt
            End If
        Catch ex As Exception
            Boodschap.Show("Fout opgetreden:" & vbLf & ex.ToString)
        End Try
    End Sub

    Private Sub FillcboTallano()
        'In cboTallano komen de afvoerbare tallano
        'dwz die niet zijn afgevoerd of verkocht
        Dim dr As DataRow
        cboTallano.Items.Clear()
        ' A fresh table keeps indexes aligned with the combo after Items.Clear.
        hAct = New Hashtable
        Dim i As Integer = 0
        For Each dr In pAfTeVoeren.Rows
            cboTallano.Items.Add(dr("Code") & " - " & dr("Omschrijving"))
            ' The combo entry and the hAct key share index i, so SelectedIndex can be turned back
            ' into a TallanoID.
            hAct.Add(i, dr("TallanoID"))
            i = i + 1
        Next
    End Sub

    Public Property pAfTeVoeren() As DataTable
        Get
            Return mAfTeVoeren
        End Get
        Set(ByVal value As DataTable)
            mAfTeVoeren = value
        End Set
    End Property

    Private Sub cboTallano_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTallano.SelectedIndexChanged
        Dim i As Integer = cboTallano.SelectedIndex
        If i >= 0 Then
            pActID = CInt(hAct(i))
            ' Find searches the primary key that FillSchema loaded, so the lookup is by TallanoID
            ' and not by row position.
            Dim dr As DataRow = pAfTeVoeren.Rows.Find(pActID)
            txtCode.Text = dr("Code")
            txtOmschrijving.Text = dr("Omschrijving")
            txtEindDatum.Text = dr("Einddatum")
            ' The two BoekWaarde calls differ only in the fourth argument; the call with True
            ' fills the fiscal box.
            txtBoekWaarde.Text = BoekWaarde(dr, dtpAfvoer.Value, True, False, False)
            txtBoekWaardeFisc.Text = BoekWaarde(dr, dtpAfvoer.Value, True, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Clears the selection and the input boxes and sets the disposal date back to today.
    ''' </summary>
    Private Sub SetFields()
        cboTallano.SelectedIndex = -1
        txtCode.Text = ""
        txtOmschrijving.Text = ""
        txtEindDatum.Text = ""
        txtVerkoop.Text = "0"
        txtBoekWaarde.Text = "0"
        txtBoekWinst.Text = "0"
        dtpAfvoer.Value = Now.Date
        cboReden.SelectedIndex = -1
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuleer.Click, mnuCancel2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Book value depends on the disposal date, so it is recalculated when the date picker loses
    ''' focus.
    ''' </summary>
    Private Sub dtpAfvoer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAfvoer.Leave
        GetBoekwaarde()
    End Sub

    Private Sub GetBoekwaarde()
        Dim dr As DataRow = pAfTeVoeren.Rows.Find(pActID)
        ' With no record selected, pActID matches no row and nothing is recalculated.
        If dr Is Nothing Then Exit Sub
        'Boekwaarde is afhankelijk van Afvoerdatum
        'dus bij veranderen Datum of Tallano wordt in Import
        'de boekwaarde opnieuw bepaald
        If dtpAfvoer.Value < dr("Datumingebruik") Then
            ' The disposal date is clamped so that it can never be earlier than the record's
            ' Datumingebruik.
            dtpAfvoer.Value = dr("Datumingebruik")
        End If
        txtBoekWaarde.Text = BoekWaarde(dr, dtpAfvoer.Value, True, False, False)
        txtBoekWaardeFisc.Text = BoekWaarde(dr, dtpAfvoer.Value, True, True, False)
        ' Gain is the sale amount minus the book value, rounded to 2 decimals; for example 1500 -
        ' 1234.567 gives 265.43. The fiscal gain uses the fiscal book value in the same way.
        Dim verschil As Double = Math.Round(CDbl(txtVerkoop.Text) - CDbl(txtBoekWaarde.Text), 2)
        txtBoekWinst.Text = verschil
        verschil = Math.Round(CDbl(txtVerkoop.Text) - CDbl(txtBoekWaardeFisc.Text), 2)
        txtBoekWinstFisc.Text = verschil
    End Sub

    ''' <summary>
    ''' The TallanoID of the selected record. It is the Find key and is pasted into the SQL in
    ''' mnuOK_Click.
    ''' </summary>
    Public Property pActID() As Integer
        Get
            Return mActID
        End Get
        Set(ByVal value As Integer)
            mActID = value
        End Set
    End Property
    Dim mActID As Integer


    Private Sub mnuOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAfvoer.Click, mnuOK2.Click
        ' A reason is required. FormClosing checks this same index afterwards to decide whether
        ' the disposal went ahead.
        If cboReden.SelectedIndex = -1 Then
            Boodschap.Show("Reden afvoer invoeren", "Controle afvoer", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboReden.Focus()
            Exit Sub
        End If

        'Er mogen niet zonder meer actieven worden verkocht of afgevoerd als er in het boekjaar nog mutaties op het actief liggen
        If CInt(GetValue("SELECT count(*) from Mutatie WHERE TallanoID = " & pActID.ToString & " AND MutDat >= #" & dtpAfvoer.Value.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#", 0)) > 0 Then
            ' Reached when the count of Mutatie rows for this record dated on or after the
            ' disposal date is above zero. The date is formatted MM/dd/yyyy with the invariant
            ' culture because Access #...# literals are read month first.
            Boodschap.Show("Er zijn nog mutaties op dit actief waarvan de datum na de afvoerdatum ligt. Voer een nieuwe afvoerdatum in of wijzig de mutaties.", "Controle afvoer", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dtpAfvoer.Focus()
            Exit Sub
        End If

        Dim afvoeren As Boolean = True

        ' When called from FormClosing the user has already said Yes, so the second confirmation
        ' is skipped.
        If Not aanHetSluiten Then
            afvoeren = False
            If Boodschap.Show("Weet u zeker dat u " & cboTallano.SelectedItem & " wilt afvoeren?", "Bevestiging afvoer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                afvoeren = True
            End If
        End If

        'aanHetSluiten om 2 berichten te vermijden

        If afvoeren Then
            'afvoeren en bij inkoopjaar passend afschrijven gebeuren in een transactie
            'omdat alleen samen slagen of niet
            Dim cmdAfvoer As OleDbCommand
            Dim jaar As Integer = dtpAfvoer.Value.Year
            ' Refreshes the book values and gains for the current date, so that the values written
            ' below match what is shown.
            GetBoekwaarde()

            If RBHerInvest.Checked Then
                'De fiscale restwaarde is bestemd voor herinvestering
                'Weeg de datum in  de termijn op volgens te hanteren methode,
                'maar zorg ervoor dat de mutatie wordt verwerkt in laatste 3 jaar
                Dim verwerkingsdatum As Date = "31/12/" & jaar + 3
                ' verwerkingsdatum is 31/12 of the disposal year plus 3, built as a string and
                ' converted to Date. OleDb parameters are positional, so the AddWithValue calls
                ' must follow the order of the ? marks; their names are ignored.
                cmdAfvoer = New OleDbCommand("UPDATE Tallano SET Afgevoerd=?, Afvoerdatum=?, AfvoerReden=?, Verkoopbedrag=?, Boekwinst=?, HerBedrag=?, Datumvoor=?, HerSaldo=?, BoekWinstFiscaal=? WHERE TallanoID=" & pActID, Conn1)
                cmdAfvoer.Parameters.AddWithValue("Afgevoerd", True)
                cmdAfvoer.Parameters.AddWithValue("Afvoerdatum", dtpAfvoer.Value.ToShortDateString)
                cmdAfvoer.Parameters.AddWithValue("AfvoerReden", cboReden.SelectedItem)
                cmdAfvoer.Parameters.AddWithValue("Verkoopbedrag", txtVerkoop.Text)
                cmdAfvoer.Parameters.AddWithValue("BoekWinst", txtBoekWinst.Text)
                cmdAfvoer.Parameters.AddWithValue("HerBedrag", txtBoekWinstFisc.Text)
                cmdAfvoer.Parameters.AddWithValue("Datumvoor", verwerkingsdatum)
                cmdAfvoer.Parameters.AddWithValue("HerSaldo", txtBoekWinstFisc.Text)
                cmdAfvoer.Parameters.AddWithValue("BoekWinstFiscaal", txtBoekWinstFisc.Text)
            Else
                'Winst wordt in reguliere resultatenrekening verwerkt
                cmdAfvoer = New OleDbCommand("UPDATE Tallano SET Afgevoerd=?, Afvoerdatum=?, AfvoerReden=?, Verkoopbedrag=?, Boekwinst=?, BoekWinstFiscaal=? WHERE TallanoID=" & pActID, Conn1)
                ' Same positional order as the statement above, without the reinvestment columns.
                cmdAfvoer.Parameters.AddWithValue("Afgevoerd", True)
                cmdAfvoer.Parameters.AddWithValue("Afvoerdatum", dtpAfvoer.Value.ToShortDateString)
                cmdAfvoer.Parameters.AddWithValue("AfvoerReden", cboReden.SelectedItem)
                cmdAfvoer.Parameters.AddWithValue("Verkoopbedrag", txtVerkoop.Text)
                cmdAfvoer.Parameters.AddWithValue("BoekWinst", txtBoekWinst.Text)
                cmdAfvoer.Parameters.AddWithValue("BoekWinstFiscaal", txtBoekWinstFisc.Text)
            End If

            ' The Tallano update and the schedule changes share one transaction, so either both
            ' are saved or neither is.
            Conn1.Open()
            Dim transact As OleDbTransaction = Conn1.BeginTransaction
            cmdAfvoer.Transaction = transact

            Try
                cmdAfvoer.ExecuteNonQuery()

                'Database voorbereiden voor Afschrijvingen
                Dim cmdAfschrijf = New OleDbCommand("SELECT * FROM Afschrijving WHERE TallanoID=" & pActID & " ORDER BY BoekJaar", Conn1, transact)
                Dim da1 As New OleDbDataAdapter(cmdAfschrijf)
                Dim ds1 As New DataSet
                Dim myCB1 As New OleDbCommandBuilder(da1)

                ' Rows are filled within the open transaction. The command builder derives UPDATE
                ' from the SELECT, and it needs the transaction assigned before Update runs.
                da1.Fill(ds1, "Afschrijven")
                da1.UpdateCommand = myCB1.GetUpdateCommand()
                da1.UpdateCommand.Transaction = transact
                'Datarows zijn gesorteerd op Boekjaar
                For Each dr As DataRow In ds1.Tables("Afschrijven").Rows
                    ' For the disposal year, the year's depreciation becomes that row's opening
                    ' Boekwaarde minus the book value at disposal. For example 5000 - 3200 gives
                    ' 1800. CInt rounds the text box value to a whole number first.
                    If dr("Boekjaar") = jaar Then
                        dr("Standaard") = 0
                        dr("Afschrijving") = dr("Boekwaarde") - CInt(txtBoekWaarde.Text)
                        dr("Fiscaal") = dr("BoekwaardeFiscaal") - CInt(txtBoekWaardeFisc.Text)
                    End If
                    ' Years after the disposal year no longer apply and are removed. Earlier years
                    ' are left unchanged.
                    If dr("Boekjaar") > jaar Then
                        dr.Delete()
                    End If
                Next
                ' Writes the edited and deleted schedule rows inside the same transaction as the
                ' Tallano update.
                da1.Update(ds1, "Afschrijven")
                transact.Commit()
            Catch ex As Exception
                Boodschap.Show("Afvoeren niet gelukt! Reden: " & vbCrLf & ex.ToString, "Fout in bijwerken afschrijfstaat", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Undoes the Tallano update as well. Exit Sub skips the success message, and
                ' Finally still closes the connection.
                transact.Rollback()
                Exit Sub
            Finally
                Conn1.Close()
            End Try

            ' Cleared before Me.Close so that FormClosing does not ask again.
            haveToSave = False
            Boodschap.Show("Actief afvoer is geslaagd.", "Afvoer geslaagd", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub txtVerkoop_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVerkoop.Leave
        ' Non-numeric input becomes 0 so that the CDbl calls below cannot fail on it.
        If Not IsNumeric(txtVerkoop.Text) Then txtVerkoop.Text = "0"
        Dim verschil As Double = Math.Round(CDbl(txtVerkoop.Text) - CDbl(txtBoekWaarde.Text), 2)
        txtBoekWinst.Text = verschil
        verschil = Math.Round(CDbl(txtVerkoop.Text) - CDbl(txtBoekWaardeFisc.Text), 2)
        txtBoekWinstFisc.Text = verschil
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim strPath As String = Application.StartupPath
        ' Opens the compiled help file from the Help folder under the application's startup
        ' directory.
        Help.ShowHelp(Me, strPath & "\Help\BRANODEX Tallano Help.chm")
    End Sub

    Private Sub dtpAfvoer_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAfvoer.ValueChanged
        ' Each user edit of the date, reason or sale amount marks the form as unconfirmed.
        haveToSave = True
    End Sub

    Private Sub cboReden_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReden.SelectedIndexChanged
        haveToSave = True
    End Sub

    Private Sub txtVerkoop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVerkoop.TextChanged
        haveToSave = True
    End Sub

    Dim haveToSave As Boolean = False
    ''' <summary>
    ''' Set only while FormClosing runs mnuOK_Click, so that the user gets one prompt instead of
    ''' two.
    ''' </summary>
    Dim aanHetSluiten As Boolean = False

    Private Sub frmAfvoer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = False
        If haveToSave Then
            ' Yes runs the disposal, Cancel keeps the form open, and No closes the form without
            ' saving.
            Select Case Boodschap.Show("Wilt u het actief afvoeren?", "Afvoer niet bevestigd.", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    'afvoeren
                    aanHetSluiten = True
                    haveToSave = False
                    ' haveToSave was cleared first, so the Me.Close inside mnuOK_Click re-enters
                    ' FormClosing without prompting again.
                    mnuOK_Click(Nothing, Nothing)
                    If cboReden.SelectedIndex = -1 Then
                        ' No reason chosen, so nothing was disposed; keep the form open.
                        aanHetSluiten = False
                        haveToSave = True
                        e.Cancel = True
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub txtVerkoop_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVerkoop.KeyDown
        ' Enter recalculates the gains at once, just as leaving the box does.
        If e.KeyData = Keys.Enter Then
            txtVerkoop_Leave(Nothing, Nothing)
            Exit Sub
        End If
        If e.KeyData = Keys.Decimal Then
            ' On cultures that use a comma, the keypad decimal key is swapped for a comma so that
            ' CDbl reads the amount correctly.
            If NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = "," Then
                e.SuppressKeyPress = True
                My.Computer.Keyboard.SendKeys(",")
            End If
        End If
    End Sub

End Class
