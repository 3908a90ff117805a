' Keeps a record grid in step with the pTallano DataTable, moves the current record through the
' form's CurrencyManager, and validates, saves and recalculates the selected record before other
' screens open. FillListTallano builds the five grid columns once, then adds, updates, recolours
' and removes rows by their tallanoID value, and sorts by code or description. CalcChk is the gate
' used by save, documents, book value and mutations: it reads flags from the database, validates
' the input, saves, recalculates period amounts and reloads pTallano and the grid.
' SyncScreenAndData runs afterwards to put the grid selection and the record position back on the
' same ID. Navigation goes through CheckSave, so unsaved edits prompt before the position changes.
Imports BRANODEX.Base.BaseClasses
Imports BRANODEX.Base.CommonClasses
Imports BRANODEX.Base.DBClasses
Imports System.Data.OleDb
Imports BRANODEX.Domain
Imports BRANODEX.Configuration
Imports Microsoft.Reporting.WinForms
Imports BRANODEX.Services

Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds or reconciles the grid from pTallano. RowEnter is detached first so adding, removing
    ''' and sorting rows does not act as the user changing records. The handler is re-attached only
    ''' inside the pTallano check, so with no data it stays detached.
    ''' </summary>
    Public Sub FillListTallano()

        '--------------------------------------------------------------------------------------------------
        'RowEnter event even uitzetten tijdens vullen van de activalijst
        RemoveHandler dgvTallano.RowEnter, AddressOf Me.dgvTallano_RowEnter
        'Controleren of er actief DataSet aanwezig is
        If pTallano IsNot Nothing Then
            ' The reconcile branch and the removal pass share lijstGridRow. In the reconcile
            ' branch it ends on the matched or newly added row for the current DataRow.
            Dim lijstRow As DataRow
            Dim lijstIndex As Integer
            Dim lijstGridRow As DataGridViewRow = Nothing
            lijstIndex = 0
            Dim boolFirstTimeAdded As Boolean = False

            ' An empty grid takes the full-build branch. A grid that already has rows takes the
            ' reconcile branch, which updates rows in place instead of clearing the grid.
            If dgvTallano.Rows.Count = 0 Then
                boolFirstTimeAdded = True
            End If

            'Eerst alle aanwezige actiefs controleren.
            If boolFirstTimeAdded Then
                'First time added.
                If dgvTallano.ColumnCount = 0 Then
                    'Controleren of kolommen al zijn aangemaakt, zo niet, aanmaken
                    Dim colId As DataGridViewColumn
                    Dim colDoc As DataGridViewColumn
                    Dim colOmschr As DataGridViewColumn
                    Dim colCode As DataGridViewColumn
                    Dim colstatus As DataGridViewColumn
                    ' Setting ColumnCount creates five plain text columns. They are named so later
                    ' code can address cells by name, and their index order must match the
                    ' lijstItems arrays below.
                    dgvTallano.ColumnCount = 5
                    'Kolom instellingen
                    colId = dgvTallano.Columns(0)
                    ' This column is hidden, but it is the key for matching grid rows to pTallano
                    ' rows in both passes.
                    colId.Name = "actID"
                    colId.HeaderText = "ID"
                    colId.Visible = False

                    colDoc = dgvTallano.Columns(1)
                    ' Narrow marker column: it shows * for records whose geconverteerd flag is
                    ' False.
                    colDoc.Name = "converteer"
                    colDoc.HeaderText = "*"
                    colDoc.Visible = True
                    colDoc.Width = 10

                    colOmschr = dgvTallano.Columns(2)
                    colOmschr.Name = "actOms"
                    colOmschr.HeaderText = "Omschrijving"
                    colOmschr.Visible = True
                    ' Fill lets the description take whatever width the fixed 10, 50 and 50 pixel
                    ' columns leave.
                    colOmschr.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                    colCode = dgvTallano.Columns(3)
                    colCode.Name = "actCode"
                    colCode.HeaderText = "Code"
                    colCode.Visible = True
                    colCode.Width = 50

                    colstatus = dgvTallano.Columns(4)
                    colstatus.Name = "actStatus"
                    colstatus.HeaderText = "Status"
                    colstatus.Visible = True
                    colstatus.Width = 50

                End If

                ' Full build: one grid row per pTallano row, in table order. Sorting happens once
                ' at the end of the method.
                For Each lijstRow In pTallano.Rows
                    Dim status As String
                    Dim converteer As String
                    status = ""
                    converteer = ""
                    ' afgevoerd takes precedence over Akkoord, so a row with both set shows
                    ' Afgevoerd. Convert.ToBoolean throws on DBNull, so these flag columns must
                    ' hold values.
                    If Convert.ToBoolean(lijstRow.Item("afgevoerd")) = True Then
                        status = "Afgevoerd"
                    Else
                        If Convert.ToBoolean(lijstRow.Item("Akkoord")) = True Then
                            status = "Geaccordeerd"
                        Else
                            status = ""
                        End If
                    End If

                    If Convert.ToBoolean(lijstRow.Item("geconverteerd")) = False Then
                        converteer = "*"
                    Else
                        converteer = ""
                    End If

                    ' Element order follows column indexes 0 to 4: ID, marker, description, code,
                    ' status.
                    Dim lijstItems() As Object = {lijstRow.Item("tallanoID"), converteer, lijstRow.Item("Omschrijving"), lijstRow.Item("Code"), status}
                    lijstIndex = dgvTallano.Rows.Add(lijstItems)
                    With dgvTallano.Rows(lijstIndex)
                        ' Colour follows the same precedence as status: red for afgevoerd, green
                        ' for Akkoord, blue for neither. The marker and ID cells keep the default
                        ' colour.
                        If Convert.ToBoolean(lijstRow.Item("afgevoerd")) = True Then
                            .Cells("actCode").Style.ForeColor = Color.Red
                            .Cells("actOms").Style.ForeColor = Color.Red
                            .Cells("actStatus").Style.ForeColor = Color.Red
                        Else
                            If Convert.ToBoolean(lijstRow.Item("Akkoord")) = True Then
                                .Cells("actCode").Style.ForeColor = Color.Green
                                .Cells("actOms").Style.ForeColor = Color.Green
                                .Cells("actStatus").Style.ForeColor = Color.Green
                            Else
                                .Cells("actCode").Style.ForeColor = Color.Blue
                                .Cells("actOms").Style.ForeColor = Color.Blue
                                .Cells("actStatus").Style.ForeColor = Color.Blue
                            End If
                        End If
                    End With
                Next
            Else
                ' Reconcile: each pTallano row is looked up in the grid by ID with a linear scan,
                ' so the cost grows with table rows times grid rows.
                For Each lijstRow In pTallano.Rows
                    Dim found As Boolean = False
                    For lijstIndex = 0 To dgvTallano.Rows.Count - 1
                        lijstGridRow = dgvTallano.Rows(lijstIndex)
                        ' Both the cell value and the DataRow item are Object, so this is a
                        ' late-bound comparison of the two ID values.
                        If lijstGridRow.Cells("actID").Value = lijstRow.Item("tallanoID") Then
                            found = True
                            Exit For
                        End If
                    Next
                    Dim status As String
                    Dim converteer As String
                    status = ""
                    converteer = ""
                    If Convert.ToBoolean(lijstRow.Item("afgevoerd")) = True Then
                        status = "Afgevoerd"
                    Else
                        If Convert.ToBoolean(lijstRow.Item("Akkoord")) = True Then
                            status = "Geaccordeerd"
                        Else
                            status = ""
                        End If
                    End If
                    If Convert.ToBoolean(lijstRow.Item("geconverteerd")) = False Then
                        converteer = "*"
                    Else
                        converteer = ""
                    End If
                    ' Unmatched IDs are appended. After the search loop lijstIndex equals
                    ' Rows.Count, so it is reassigned here to the new row's index.
                    If Not found Then
                        Dim lijstItems() As Object = {lijstRow.Item("tallanoID"), converteer, lijstRow.Item("Omschrijving"), lijstRow.Item("Code"), status}
                        lijstIndex = dgvTallano.Rows.Add(lijstItems)
                        lijstGridRow = dgvTallano.Rows(lijstIndex)
                    End If
                    ' Matched rows get code, description, status and colour refreshed from the
                    ' DataRow. Newly added rows get the same values written a second time.
                    lijstGridRow.Cells("actCode").Value = lijstRow.Item("Code")
                    lijstGridRow.Cells("actOms").Value = lijstRow.Item("Omschrijving")
                    lijstGridRow.Cells("actStatus").Value = status
                    If Convert.ToBoolean(lijstRow.Item("afgevoerd")) = True Then
                        lijstGridRow.Cells("actCode").Style.ForeColor = Color.Red
                        lijstGridRow.Cells("actOms").Style.ForeColor = Color.Red
                        lijstGridRow.Cells("actStatus").Style.ForeColor = Color.Red
                    Else
                        If Convert.ToBoolean(lijstRow.Item("Akkoord")) = True Then
                            lijstGridRow.Cells("actCode").Style.ForeColor = Color.Green
                            lijstGridRow.Cells("actOms").Style.ForeColor = Color.Green
                            lijstGridRow.Cells("actStatus").Style.ForeColor = Color.Green
                        Else
                            lijstGridRow.Cells("actCode").Style.ForeColor = Color.Blue
                            lijstGridRow.Cells("actOms").Style.ForeColor = Color.Blue
                            lijstGridRow.Cells("actStatus").Style.ForeColor = Color.Blue
                        End If
                    End If
                Next

            End If

            ' Second pass: grid rows whose ID no longer exists in pTallano are collected first and
            ' removed afterwards, because removing them while enumerating Rows would break the
            ' enumeration.
            Dim foundList As New ArrayList
            ' Each grid row is checked against all of pTallano. A row with ID 7 stays only while
            ' some DataRow still has tallanoID 7.
            For Each lijstGridRow In dgvTallano.Rows
                Dim found As Boolean = False
                For Each lijstRow In pTallano.Rows
                    If lijstGridRow.Cells("actID").Value = lijstRow.Item("tallanoID") Then
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then
                    foundList.Add(lijstGridRow)
                End If
            Next
            For Each lijstGridRow In foundList
                dgvTallano.Rows.Remove(lijstGridRow)
            Next

            ' execListEvent is False only while the sort runs. Because the empty Catch swallows
            ' any Sort error, the flag is set back and the handler is reattached even when sorting
            ' fails.
            execListEvent = False
            Try
                ' Column 3 is actCode and column 2 is actOms, so the radio button chooses code or
                ' description order, both ascending.
                If rdbCode.Checked Then
                    dgvTallano.Sort(dgvTallano.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                Else
                    dgvTallano.Sort(dgvTallano.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
                End If
            Catch ex As Exception

            End Try
            execListEvent = True
            ' The handler is reattached only after rows and sort are final, so only later row
            ' changes reach dgvTallano_RowEnter.
            AddHandler dgvTallano.RowEnter, AddressOf Me.dgvTallano_RowEnter

        End If
        '-------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' The current record is the position of pTallano's CurrencyManager. Without data it reads as 0.
    ''' </summary>
    Public Property TallanoIndex() As Integer
        Get
            ' TallanoBC fetches the manager from BindingContext on each read. Without pTallano
            ' there is no manager, and 0 is returned.
            If TallanoBC IsNot Nothing Then
                Return TallanoBC.Position
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            ' The assignment is tried only when a manager exists and its position differs, and any
            ' exception from the change is discarded.
            Dim c As CurrencyManager = TallanoBC
            If c IsNot Nothing AndAlso c.Position <> Value Then
                Try
                    c.Position = Value
                Catch
                End Try
            End If
            If TallanoBC.Position <> Value Then
                TallanoBC.Position = Value
            End If
        End Set
    End Property

    Public ReadOnly Property TallanoCount() As Integer
        Get
            ' The count comes from the table, not the grid. btnNext and btnLast use it as the
            ' upper bound, so an empty table gives a last index of -1.
            If pTallano IsNot Nothing Then
                Return pTallano.Rows.Count
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' BindingContext hands out one manager per data source on this form, so every control bound to
    ''' pTallano follows this position.
    ''' </summary>
    Protected ReadOnly Property TallanoBC() As CurrencyManager
        Get
            If pTallano IsNot Nothing Then
                ' The cast to CurrencyManager holds for a list source such as a DataTable, which
                ' is what pTallano supplies here.
                Return CType(BindingContext.Item(pTallano), CurrencyManager)
            Else
                Return Nothing
            End If
        End Get
    End Property

    '*************************************************************************************************************************************************
    '**** Formatting van velden
    '*************************************************************************************************************************************************

    Protected Sub SelectedIndexToString(ByVal Sender As Object, ByVal e As ConvertEventArgs)
        ' This is a ConvertEventArgs handler of the kind Binding Format and Parse use. Only an
        ' Int32 request is handled: the text "3" becomes 3, and DBNull becomes -1.
        If e.DesiredType Is GetType(System.Int32) Then
            If (Not IsDBNull(e.Value)) Then
                e.Value = System.Int32.Parse(e.Value.ToString, System.Globalization.NumberStyles.Integer, Nothing)
            Else
                e.Value = -1
            End If
        End If
    End Sub

    Protected Sub CurrencyStringToDecimal(ByVal Sender As Object, _
       ByVal e As ConvertEventArgs)
        ' Only a Decimal request is handled. NumberStyles.Currency with a Nothing provider parses
        ' against the current culture, so a currency symbol and group separators are accepted.
        ' DBNull becomes an empty string.
        If e.DesiredType Is GetType(Decimal) Then
            If (Not IsDBNull(e.Value)) Then
                e.Value = Decimal.Parse(e.Value.ToString, Globalization.NumberStyles.Currency, Nothing)
            Else
                e.Value = ""
            End If
        End If
    End Sub

    Protected Sub StringToSelectedIndex(ByVal Sender As Object, ByVal e As ConvertEventArgs)
        ' Only a String request is handled. The value is cast to Integer and turned into text, so
        ' 3 gives "3", and DBNull gives "-1". A non-numeric value makes the cast throw.
        If e.DesiredType Is GetType(System.String) Then
            If (Not IsDBNull(e.Value)) Then
                e.Value = CType(e.Value, Integer).ToString
            Else
                e.Value = "-1"
            End If
        End If
    End Sub

    Protected Sub DecimalToCurrencyString(ByVal Sender As Object, ByVal e As ConvertEventArgs)
        If e.DesiredType Is GetType(String) Then
            If (Not IsDBNull(e.Value)) Then
                ' The c format takes the currency symbol and decimals from the current culture.
                ' DBNull shows as an empty field.
                e.Value = CType(e.Value, Decimal).ToString("c")
            Else
                e.Value = ""
            End If
        End If
    End Sub

    Protected Sub DateToShortDate(ByVal Sender As Object, ByVal e As ConvertEventArgs)
        If e.DesiredType Is GetType(String) Then
            If (Not IsDBNull(e.Value)) Then
                ' IsDate is checked before the cast, so a non-date value becomes an empty string
                ' instead of raising InvalidCastException. The short date pattern comes from the
                ' current culture.
                If IsDate(e.Value) Then
                    e.Value = CType(e.Value, DateTime).ToShortDateString()
                Else
                    e.Value = ""
                End If
            Else
                e.Value = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when nothing changed, or after Yes has saved and cleared IsDirty. No and
    ''' Cancel return False.
    ''' </summary>
    Protected Function CheckSave() As Boolean
        If Not IsDirty Then
            Return True
        End If
        ' The answer is kept in the form's result field. Any answer other than Yes, No or Cancel
        ' falls through to True.
        result = TallanoMain.Boodschap.Show("Wilt u de wijzigingen bewaren?", "Bevestiging bewaren", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            ' SaveChanges runs before IsDirty is cleared, so an exception while saving leaves the
            ' form marked dirty.
            SaveChanges(False)
            IsDirty = False
        ElseIf result = DialogResult.No OrElse result = DialogResult.Cancel Then
            Return False
        End If
        Return True
    End Function

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When CheckSave refuses, neither the position nor the fields change.
        If CheckSave() Then
            TallanoIndex = 0
            SetFields()
        End If
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On the first record the method returns before any save prompt.
        If TallanoIndex = 0 Then
            Return
        End If
        If CheckSave() Then
            TallanoIndex -= 1
        End If
        ' SetFields is called whether or not CheckSave allowed the move.
        SetFields()
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' TallanoCount - 1 is the last valid index. With an empty table this is -1, so the method
        ' returns.
        If TallanoIndex >= TallanoCount - 1 Then
            Return
        End If
        ' If the prompt is refused, the index stays where it is, but SetFields still runs below.
        If CheckSave() Then
            TallanoIndex += 1
        End If
        SetFields()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckSave() Then
            ' With an empty table this assigns -1 to TallanoIndex.
            TallanoIndex = TallanoCount - 1
            SetFields()
        End If
    End Sub

    Private Sub chkInvestAftrek_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInvestAftrek.CheckedChanged
        ' Each time the box is checked, txtInvest is overwritten with the current txtAanschaf
        ' text. Unchecking only disables the group and keeps the copied value.
        If chkInvestAftrek.Checked Then
            grpInvestAftrek.Enabled = True
            txtInvest.Text = txtAanschaf.Text
        Else
            grpInvestAftrek.Enabled = False
        End If
    End Sub

    Private Function CalcChk(Optional check As Boolean = True) As Boolean
        Dim status As Integer
        Dim sql As String
        Dim period As String
        ' Both database reads use the text of txtTallanoID as the ID. The returned value goes
        ' through CInt, and any non-zero result counts as set.
        status = CInt(TallanoMain.GetValue("SELECT Afgevoerd FROM Tallano WHERE TallanoID = " & txtTallanoID.Text, "2"))
        If status <> 0 Then
            ' When Afgevoerd is set, geconverteerd is written to the database before anything
            ' else, even if the function later returns False.
            sql = "UPDATE Tallano SET geconverteerd = true WHERE TallanoID = " & txtTallanoID.Text
            TallanoMain.ExecSQL(sql)
        End If
        status = CInt(TallanoMain.GetValue("SELECT Akkoord FROM Tallano WHERE TallanoID = " & txtTallanoID.Text, "2"))
        ' A record with Akkoord set returns True here, skipping validation, saving and
        ' recalculation.
        If status <> 0 Then
            Return True
        End If
        Dim gridLStart As Integer
        ' The grid position is read before InitCalcFields so it can be restored after the reload
        ' further down.
        gridLStart = currentGridRecord
        InitCalcFields()
        ' For a record flagged nieuwActief, the report menu item is disabled and True is returned
        ' without validation or saving. mnuSave_Click clears the flag first, so a save never stops
        ' here.
        If nieuwActief Then
            AfschrijfstaatToolStripMenuItem.Enabled = False
            Return True
        End If

        'Nog niet geaccorderd, derhalve checks uitvoeren.
        If check Then
            If txtCode.Text = "<Nieuw>" Then
                TallanoMain.Boodschap.Show("De waarde <Nieuw> is geen geldige code voor een actief", "Waarschuwing actiefcode.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode.Focus()
                Return False
            End If
            If cboGroep.SelectedIndex = -1 Then
                TallanoMain.Boodschap.Show("Actief groep selecteren.", "Waarschuwing Actief groep.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cboGroep.Focus()
                Return False
            End If
            If cboSubGroep.SelectedIndex = -1 Or cboSubGroep.Text.Trim.Length = 0 Then
                TallanoMain.Boodschap.Show("Actief subgroep selecteren.", "Waarschuwing Actief subgroep.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cboSubGroep.Focus()
                Return False
            End If
            ' CDbl throws on empty or non-numeric text, so this check expects txtAanschaf to hold
            ' a number.
            If CDbl(txtAanschaf.Text) = 0 Then
                TallanoMain.Boodschap.Show("Minimaal aanschafwaarde invullen.", "Waarschuwing berekenen.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtAanschaf.Focus()
                Return False
            End If
            If txtAanschafDat.Text = "" Then
                TallanoMain.Boodschap.Show("Datum aanschaf (zie factuur) invullen.", "Waarschuwing berekenen.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtAanschafDat.Focus()
                Return False
            End If
            If txtIngebruik.Text = "" Then
                TallanoMain.Boodschap.Show("Datum ingebruikname invullen.", "Waarschuwing berekenen.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtIngebruik.Focus()
                Return False
            End If
            ' Method index 4 needs a non-zero txtAfschrijving. OrElse keeps CDbl from seeing an
            ' empty string.
            If cboMethode.SelectedIndex = 4 AndAlso (txtAfschrijving.Text.Trim.Length = 0 OrElse CDbl(txtAfschrijving.Text) = 0) Then
                TallanoMain.Boodschap.Show("Afschrijvingen zijn 0, er kan dus niet afgeschreven worden op basis van tussentijdse boekwaarde.", "Waarschuwing berekenen.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtAfschrijving.Focus()
                Return False
            End If
        End If

        ' Outside validation, an empty txtAfschrijving is set to 0 for method index 4, so later
        ' code reads a number instead of empty text.
        If cboMethode.SelectedIndex = 4 And txtAfschrijving.Text.Trim.Length = 0 Then
            txtAfschrijving.Text = "0"
        End If
        ' More than 429 periods on either count asks for confirmation. years uses the larger
        ' count: if pPeriode were 12, 480 business periods against 300 fiscal give Floor(480 / 12)
        ' = 40.
        If cboMethode.SelectedIndex = 4 AndAlso (CLng(txtAantalFiscaal.Text) > 429 Or CLng(txtAantal.Text) > 429) Then
            Dim years As Long
            years = Math.Floor(CLng(txtAantalFiscaal.Text) / TallanoMain.pPeriode)
            If CLng(txtAantal.Text) > CLng(txtAantalFiscaal.Text) Then
                years = Math.Floor(CLng(txtAantal.Text) / TallanoMain.pPeriode)
            End If
            period = "U gaat afschrijven over " & txtAantalFiscaal.Text & " (fiscaal)" & " of " & txtAantal.Text & " (bedrijfseconomisch)" & " perioden oftewel " & years.ToString & " jaar of meer. Dit kan zéér grote vertragingen opleveren bij het opstellen van overzichten. Weet u zeker dat dit correct is en wilt u doorgaan?"
            If TallanoMain.Boodschap.Show(period, "Waarschuwing berekenen.", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                txtAfschrijving.Focus()
                Return False
            End If
        End If

        SetRestwaardeFiscaal()
        AantallenTextBoxEvent(False)

        ' Non-zero Akkoord values already returned above, so status is 0 here and this branch
        ' depends only on check.
        If status <> -1 Then
            If check Then
                ' Order matters. The record is saved first, then its own period amounts are set.
                ' Next, amounts are set for every distinct MutID in Mutatie, not only this
                ' record's. SetPeriodeBedragenVervroegd runs last, and all of this happens before
                ' pTallano is reloaded.
                SaveChanges(False)
                TallanoMain.SetPeriodeBedragen(txtTallanoID.Text)

                Dim dtMutationIds As DataTable = New DataTable()
                TallanoMain.GetData("SELECT DISTINCT MutID FROM Mutatie", dtMutationIds)
                If dtMutationIds.Rows.Count > 0 Then
                    For Each mutationId As DataRow In dtMutationIds.Rows
                        TallanoMain.SetPeriodeBedragenMutatie(mutationId(0).ToString())
                    Next
                End If
                TallanoMain.SetPeriodeBedragenVervroegd(txtTallanoID.Text)

                Dim id As String
                id = txtTallanoID.Text
                ' The database already holds the changes, so the rows are marked unchanged before
                ' reloading pTallano and the grid. The ID is written back afterwards because the
                ' lookup below matches on txtTallanoID.
                pTallano.AcceptChanges()
                FillTallano()
                FillListTallano()
                txtTallanoID.Text = id
            End If
        End If
        'Positie bewaren.
        If gridLStart >= dgvTallano.Rows.Count Then
            gridLStart = dgvTallano.Rows.Count - 1
        End If
        If gridLStart < 0 Then
            gridLStart = 0
        End If

        'Stel normale recordset positie in. (Oude kop)
        Dim intCount As Integer
        ' A pTallano row with the same ID overrides the clamped grid position. The grid position
        ' survives only when no row matches.
        For intCount = 0 To pTallano.Rows.Count - 1
            If pTallano.Rows(intCount).Item("tallanoID").ToString = txtTallanoID.Text Then
                gridLStart = intCount
                Exit For
            End If
        Next

        TallanoIndex = gridLStart
        Return True
    End Function

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub cboSubGroep_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSubGroep.SelectedIndexChanged
        ' txtSubGroep gets the code of the chosen subgroup, or empty text when nothing is selected
        ' or no row matches.
        txtSubGroep.Text = GetSub()
    End Sub

    Private Function GetSub() As String
        If cboSubGroep.SelectedItem Is Nothing Then
            Return ""
        End If
        Dim row As DataRow
        ' The first SubGroep row whose SubGroep value equals the selected item wins. The
        ' comparison is late-bound on the two objects.
        For Each row In TallanoMain.pGroep.Tables("SubGroep").Rows
            If row.Item("SubGroep") = cboSubGroep.SelectedItem Then
                Return CStr(row.Item("SubGroepCode"))
            End If
        Next
        Return ""
    End Function

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpslaanToolStripMenuItem.Click, Button1.Click, mnuSave.Click, mnuSave2.Click
        Dim act As String
        Cursor = Cursors.WaitCursor

        ' The ID is captured before CalcChk, which can reload pTallano and the grid, so the record
        ' can be found again afterwards.
        act = txtTallanoID.Text
        ' Clearing nieuwActief makes CalcChk take its validation and save path instead of
        ' returning early.
        nieuwActief = False

        If CalcChk() = True Then
            ' Only a successful CalcChk re-syncs the screen. The report menu item is enabled and
            ' the cursor reset either way.
            SyncScreenAndData(act)
        End If
        AfschrijfstaatToolStripMenuItem.Enabled = True
        Cursor = Cursors.Default

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub SyncScreenAndData(actief As String)

        ' The grid is sorted by code or description while pTallano keeps its own order, so the ID
        ' is located separately in each.
        FillListTallano()
        Dim intCount As Integer
        intCount = -1
        Dim gridLStart As Integer
        ' When no row matches, the For loop leaves intCount at Rows.Count, which the next check
        ' clamps to the last row. An empty table gives -1.
        For intCount = 0 To pTallano.Rows.Count - 1
            If pTallano.Rows(intCount).Item("TallanoId").ToString = actief Then
                Exit For
            End If
        Next
        If intCount >= pTallano.Rows.Count Then
            intCount = pTallano.Rows.Count - 1
        End If


        'Positie bewaren
        For gridLStart = 0 To dgvTallano.Rows.Count - 1
            ' The matching grid row is selected and scrolled to the top of the visible area. When
            ' the ID is not in the grid, neither happens.
            If dgvTallano.Rows(gridLStart).Cells("actID").Value.ToString = actief Then
                dgvTallano.Rows(gridLStart).Selected = True
                dgvTallano.FirstDisplayedScrollingRowIndex = gridLStart
                Exit For
            End If

        Next

        ' The position is set first, then SetEnterableFields and SetFields run, and AcceptChanges
        ' comes last, marking every pTallano row unchanged.
        Me.TallanoIndex = intCount
        SetEnterableFields()
        SetFields()
        pTallano.AcceptChanges()
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub chkStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatus.Click
        ' Checked shows RoyalBlue and unchecked shows black. The colour is set on Click, not
        ' CheckedChanged, so setting Checked from code does not recolour the box.
        If chkStatus.Checked Then
            chkStatus.ForeColor = Color.RoyalBlue
        Else
            chkStatus.ForeColor = Color.Black
        End If
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub chkVerzekering_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVerzekering.CheckedChanged
        ' Each time insurance is checked, txtVerzekerdBedrag is overwritten with the purchase
        ' amount text. Unchecking only disables the group.
        If chkVerzekering.Checked Then
            grpVerzeker.Enabled = True
            txtVerzekerdBedrag.Text = txtAanschaf.Text
        Else
            grpVerzeker.Enabled = False
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub mnuDocs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeheerDocumentenToolStripMenuItem.Click, mnuDocs.Click
        Dim activ As String
        Dim newdocForm As frmDocs
        activ = txtTallanoID.Text

        ' CalcChk runs before the dialog, so validation, saving and reloading happen first. A
        ' refusal leaves the dialog unopened.
        If CalcChk() = False Then
            Exit Sub
        End If
        Dim intCount As Integer
        intCount = -1
        ' This is the same lookup as in SyncScreenAndData: no match clamps to the last row.
        For intCount = 0 To pTallano.Rows.Count - 1
            If pTallano.Rows(intCount).Item("TallanoId").ToString = activ Then
                Exit For
            End If
        Next

        If intCount >= pTallano.Rows.Count Then
            intCount = pTallano.Rows.Count - 1
        End If

        Me.TallanoIndex = intCount
        newdocForm = New frmDocs
        ' The dialog receives the code and description, the ID, pRelId and the lblBedrijf text.
        ' ShowDialog blocks until the dialog closes, and SyncScreenAndData then restores grid
        ' selection and position for the captured ID.
        newdocForm.txtActivum.Text = txtCode.Text & " - " & txtOmschrijving.Text
        newdocForm.pActID = txtTallanoID.Text
        newdocForm.pRelId = pRelId
        newdocForm.lblBedrijf.Text = lblBedrijf.Text
        newdocForm.ShowDialog()
        SyncScreenAndData(activ)

    End Sub

    Private Sub mnuBoekwaarde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoekwaardeFinancieelToolStripMenuItem.Click, mnuBoekwaarde.Click, popBoekwaarde.Click
        Dim activRow As DataRow
        Dim BoekWaarde As Double
        Dim peildatum As Date
        If CalcChk() = False Then
            Exit Sub
        End If
        ' Rows.Find needs a primary key on pTallano and returns Nothing when no row has this ID.
        activRow = pTallano.Rows.Find(txtTallanoID.Text)
        ' Today's date without time is the reference date and is repeated in the message. The
        ' amount is shown in the current culture's currency format.
        peildatum = Now.Date
        BoekWaarde = TallanoMain.BoekWaarde(activRow, peildatum, False, True, False)
        TallanoMain.Boodschap.Show("De boekwaarde (financieel) vandaag (" & Now.Date.ToShortDateString & ") bedraagt: " & Format(BoekWaarde, "c"), "Huidige boekwaarde", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub DelMut(ByVal ActID As Integer)
        ' Each delete helper opens the shared Conn1 itself and closes it afterwards.
        ' OleDbConnection.Open throws if the connection is already open, so callers must not hold
        ' it open.
        Dim cmd As New OleDbCommand("DELETE FROM Mutatie WHERE TallanoID= " & ActID, TallanoMain.Conn1)
        TallanoMain.Conn1.Open()
        cmd.ExecuteNonQuery()
        TallanoMain.Conn1.Close()
    End Sub
    Private Sub DelDoc(ByVal ActID As Integer)
        ' This follows the same pattern as DelMut, with the connection assigned after
        ' construction.
        Dim cmd As New OleDbCommand("DELETE FROM ActDoc WHERE TallanoID= " & ActID)
        cmd.Connection = TallanoMain.Conn1
        TallanoMain.Conn1.Open()
        cmd.ExecuteNonQuery()
        TallanoMain.Conn1.Close()
    End Sub
    Private Sub DelAf(ByVal ActID As Integer)
        Dim cmd As New OleDbCommand("DELETE FROM Afschrijving WHERE TallanoID= " & ActID)
        cmd.Connection = TallanoMain.Conn1
        TallanoMain.Conn1.Open()
        cmd.ExecuteNonQuery()
        TallanoMain.Conn1.Close()
    End Sub
    Private Sub DelHerinvest(ByVal ActID As Integer)
        Dim cmd As New OleDbCommand("DELETE FROM Herinvestering WHERE TallanoID= " & ActID)
        cmd.Connection = TallanoMain.Conn1

        TallanoMain.Conn1.Open()
        TallanoMain.Conn1.Close()
    End Sub
    Private Sub DelActHer(ByVal ActID As Integer)
        Dim cmd As New OleDbCommand("DELETE FROM ActHer WHERE TallanoID= " & ActID)
        cmd.Connection = TallanoMain.Conn1

        TallanoMain.Conn1.Open()
        TallanoMain.Conn1.Close()
    End Sub

    Private Sub mnuMut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeheerMutatiesToolStripMenuItem.Click, mnuMut.Click
        Dim newfMutForm As frmMut
        Dim activ As String
        Dim activRow As DataRow

        activ = txtTallanoID.Text
        activRow = pTallano.Rows.Find(txtTallanoID.Text)
        If CalcChk() = False Then
            Exit Sub
        End If
        newfMutForm = New frmMut
        newfMutForm.txtTallano.Text = txtCode.Text & " - " & txtOmschrijving.Text
        ' The book value handed to frmMut is computed for today, with different flag arguments
        ' than the book value menu item passes.
        newfMutForm.BW = TallanoMain.BoekWaarde(activRow, Now.Date, True, True, False)
        ' frmMut receives the DataRow itself. After the modal dialog closes, SyncScreenAndData
        ' repositions on the ID captured at the start.
        newfMutForm.pActRow = activRow
        newfMutForm.ShowDialog()
        SyncScreenAndData(activ)

    End Sub

End Class
