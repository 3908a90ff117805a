''' <summary>
''' Shows, per calendar year, the commercial and fiscal depreciation of the asset in pActRow, and
''' for VA assets lets the user edit and save the Vervroegd amount for each year. On load it reads
''' the Mutatie rows and builds the schedule with DepreciationTable. It sums the amounts per year
''' and adds one row of controls per year to pnlFiscaal. The editable VA boxes are kept in alVA, and
''' startJaar and eindJaar hold the year range. The save handler later uses that list and range to
''' rewrite the Vervroegd table.
''' </summary>
Public Class frmFiscaal
	Private mActRow As DataRow
	Private alFisc, alVA As New ArrayList
	Private alVers As New ArrayList
	Private startJaar As Integer = 0
	Private eindJaar As Integer = 0

	Private Sub frmFiscaal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim dt As New DataTable
		' GetData returns the row count. When it returns zero or less, the table is disposed and
		' Nothing is passed to DepreciationTable instead of an empty table.
		Dim i As Long = GetData("SELECT * FROM Mutatie WHERE TallanoID = " & pActRow("TallanoID").ToString & " ORDER BY MutDat ASC", dt)
		If i <= 0 Then
			dt.Dispose()
			dt = Nothing
		End If

		Dim rules() As TallanoMain.afschrijfRegel
		rules = DepreciationTable(pActRow, dt, False)

		' The year range runs from the start of entry 1 to the end of the last entry. Entry 0 is
		' never read, here or in the loop below.
		Dim sDate As Date = rules(1).StartDatum
		Dim eDate As Date = rules(rules.Length - 1).EindDatum
		startJaar = sDate.Year
		eindJaar = eDate.Year

		Dim lbRnd As Integer = eindJaar - startJaar + 1
		Dim jaarTot As New Hashtable
		Dim FiscTot As New Hashtable
		Dim VATot As New Hashtable

		' Every year in the range is seeded with 0.0, so every year gets a row on screen, even a
		' year with no depreciation.
		For j As Integer = startJaar To eindJaar
			jaarTot.Add(j, 0.0#)
			FiscTot.Add(j, 0.0#)
			VATot.Add(j, 0.0#)
		Next

		For x As Integer = 1 To rules.Length - 1
			Dim rule As TallanoMain.afschrijfRegel = rules(x)
			' Each schedule entry counts wholly toward the year of its start date, after rounding
			' to 2 decimals.
			Dim y As Integer = rule.StartDatum.Year
			jaarTot(y) = CDbl(jaarTot(y)) + Math.Round(rule.BedragBE, 2)
			FiscTot(y) = CDbl(FiscTot(y)) + Math.Round(rule.BedragFisc, 2)
		Next

		Dim yPos As Integer = 104

		txtCommHer.Text = 0
		txtFiscHer.Text = Format(pActRow!Herinvestering, "Standard")
		' The commercial reinvestment is 0, so the difference column shows the negated fiscal
		' reinvestment.
		txtVersHer.Text = Format(0 - pActRow!Herinvestering, "Standard")

		Dim tmpTot As Integer
		Dim commTot As Double = tmpTot.ToString("c")
		Dim FiscalTot As Double = tmpTot.ToString("c")
		Dim VerschTot As Double = tmpTot.ToString("c")
		' The maximum shown for VA is Aanschafwaarde minus InitAfschrijving, rounded to a whole
		' number. Later the same variable is reset and reused as the running VA sum.
		Dim VATotaal As Double = CType((pActRow!Aanschafwaarde - pActRow!InitAfschrijving), Integer)

		' rowDelta is the number of controls per year row: year label, commercial, fiscal and
		' difference, plus VA when pVA is set. For example, 2020–2023 with VA gives 4 × 5 = 20
		' controls.
		Dim rowDelta As Integer = 4
		If (pVA = True) Then
			rowDelta = 5
		End If

		Dim extraControls(lbRnd * rowDelta) As Control
		If pVA = True Then
			lblVA.Text = "VA (Max € " & VATotaal.ToString & ")"
			lblVA.Visible = True
			txtVATot.Visible = True
			Dim vervData As DataTable
			vervData = New DataTable
			GetData("SELECT Jaar, bedrag from Vervroegd WHERE TallanoID = " & pActRow!TallanoID.ToString, vervData)
			For Each vervRow As DataRow In vervData.Rows
				Dim vervJaar As Integer = CType(vervRow!Jaar, Integer)
				VATot(vervJaar) = CDbl(VATot(vervJaar)) + Math.Round(vervRow!Bedrag, 2)
			Next
		End If

		VATotaal = 0
		Dim s As Integer = 0
		For count As Integer = startJaar To eindJaar
			Dim lbl As New Label
			lbl.Location = New Point(Label7.Location.X, yPos)
			lbl.Size = New Size(88, 21)
			lbl.TextAlign = ContentAlignment.MiddleCenter
			lbl.Text = CStr(count)
			lbl.Name = "lblJaar" & count
			extraControls(s) = lbl
			s += 1

			Dim txtcomm As New TextBox
			txtcomm.Location = New Point(txtCommTot.Location.X, yPos)
			txtcomm.Size = New Size(64, 21)
			txtcomm.Text = Format(CDbl(jaarTot(count)).ToString, "Standard")
			txtcomm.TabStop = False
			txtcomm.ReadOnly = True
			txtcomm.TextAlign = HorizontalAlignment.Right
			txtcomm.Name = "txtComm" & count
			extraControls(s) = txtcomm
			s += 1
			commTot += jaarTot(count)

			Dim txtFisc As New TextBox
			txtFisc.Location = New Point(txtFiscTot.Location.X, yPos)
			txtFisc.Size = New Size(64, 21)
			txtFisc.Text = Format(CDbl(FiscTot(count)).ToString, "Standard")
			txtFisc.TabStop = False
			txtFisc.ReadOnly = True
			txtFisc.TextAlign = HorizontalAlignment.Right
			txtFisc.Name = "txtFisc" & count
			alFisc.Add(txtFisc)
			extraControls(s) = txtFisc
			s += 1
			FiscalTot += FiscTot(count)

			Dim txtVers As New TextBox
			txtVers.Location = New Point(txtVersTot.Location.X, yPos)
			txtVers.Size = New Size(64, 21)
			' The difference is computed from the two formatted texts, so it uses the values as
			' shown, rounded to 2 decimals.
			txtVers.Text = Format((CDbl(txtcomm.Text) - CDbl(txtFisc.Text)).ToString, "Standard")
			txtVers.TabStop = False
			txtVers.ReadOnly = True
			txtVers.TextAlign = HorizontalAlignment.Right
			txtVers.Name = "txtVers" & count
			alVers.Add(txtVers)
			extraControls(s) = txtVers
			s += 1
			VerschTot += CType(txtVers.Text, Integer)

			If (pVA = True) Then
				Dim txtVA As New TextBox
				txtVA.Location = New Point(txtVATot.Location.X, yPos)
				txtVA.Size = New Size(64, 21)
				txtVA.Text = Format(CDbl(VATot(count)).ToString, "Standard")
				txtVA.TabStop = True
				txtVA.ReadOnly = False
				txtVA.TextAlign = HorizontalAlignment.Right
				txtVA.Name = "txtVA" & count
				alVA.Add(txtVA)
				extraControls(s) = txtVA
				s += 1
				VATotaal += VATot(count)
			End If

			' Rows start at y = 104 and are placed 24 pixels apart.
			yPos += 24
		Next
		pnlFiscaal.Controls.AddRange(extraControls)

		txtCommTot.Text = Format(commTot.ToString, "Standard")
		txtFiscTot.Text = Format(FiscalTot.ToString, "Standard")
		txtVersTot.Text = Format((commTot - FiscalTot).ToString, "Standard")
		txtVATot.Text = Format(VATotaal.ToString, "Standard")

		Refresh()
	End Sub

	''' <summary>
	''' Load reads this row, so it must be set before the form is shown.
	''' </summary>
	Property pActRow() As DataRow
		Get
			Return mActRow
		End Get
		Set(ByVal Value As DataRow)
			mActRow = Value
		End Set
	End Property

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave2.Click, btnSave.Click
		Dim check As Double
		' All VA boxes are checked before anything is deleted. An invalid amount stops the save
		' and leaves Vervroegd as it was.
		For Each txt As TextBox In alVA
			If Not String.IsNullOrWhiteSpace(txt.Text) Then
				Try
					check = CDbl(txt.Text)
				Catch ex As Exception
					Boodschap.Show("Ongeldig bedrag: " & txt.Text, "Bewaren wijzigingen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Sub
				End Try
			End If
		Next
		' All saved years for this asset are replaced. Blank or non-positive amounts are simply
		' not re-inserted.
		ExecSQL("DELETE FROM Vervroegd WHERE TallanoID = " & pActRow!TallanoID.ToString)
		For count As Integer = startJaar To eindJaar
			For Each txt As TextBox In alVA
				' A box is tied to its year only through the name given in Load, "txtVA" followed
				' by the year.
				If txt.Name = "txtVA" & count Then
					Dim value As String = txt.Text
					If (String.IsNullOrWhiteSpace(value)) Then
						value = "0"
					End If
					If (CDbl(value) > 0) Then
						' The amount uses the invariant culture so the SQL always gets a dot as
						' the decimal separator. PeriodeBedrag is inserted as 0 and handled by the
						' call after the loop.
						ExecSQL("INSERT INTO Vervroegd ( TallanoID, Jaar, Bedrag, PeriodeBedrag ) VALUES ( " & pActRow!TallanoID.ToString & ", " & count.ToString & ", " & CDbl(value).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", 0)")
					End If
				End If
			Next
		Next

		TallanoMain.SetPeriodeBedragenVervroegd(pActRow!TallanoID)
		Boodschap.Show("De wijzigingen zijn bewaard.", "Bewaren wijzigingen", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub mnuCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalc2.Click, btnCalc.Click
	End Sub
End Class
