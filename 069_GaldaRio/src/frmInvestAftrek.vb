' Lets the user pick a bookkeeping year, tick assets from Tallano and record an investment
' deduction for that year. On load, the year table in pGroep and the database InvestAftrek table
' get a row for each missing year: gaps between the lowest and highest stored year, plus years
' from today back fifty years that fall outside that range. Choosing a year loads the assets into
' pInvest and binds them to the grid. The calculate buttons total the ticked assets. The commit
' button writes the per-asset fields back to Tallano and the year's percentage, amount and done
' flag back to InvestAftrek.
Imports System.ComponentModel
Public Class frmInvestAftrek
    Dim cJaar As String

    Private Sub frmInvestAftrek_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Max, Min, Cnt, i As Integer

        '-- Controleer eerst op nog te verwerken jaren
        Min = CInt(GetValue("SELECT MIN( Jaar ) FROM InvestAftrek", 0))
        ' Min, Max and Cnt together show whether the stored years have holes: the span Max - Min +
        ' 1 is larger than the row count only when some year inside it is absent.
        Max = CInt(GetValue("SELECT MAX( Jaar ) FROM InvestAftrek", 0))
        Cnt = CInt(GetValue("SELECT Count( 1 ) FROM InvestAftrek", 0))

        '-- DIsplayarray opvullen met niet verwerkte jaren
        If Cnt <> 0 AndAlso (Max - Min + 1) > Cnt Then
            ' Example: Min 2018, Max 2022 and Cnt 3 give a span of 5, so each of 2018 to 2022 is
            ' checked and the two absent years get rows. With Cnt 0 this loop is skipped entirely.
            For i = Min To Max
                If GetValue("SELECT 1 FROM InvestAftrek WHERE Jaar = " & i.ToString(), 0) = 0 Then

                    Dim dRow As DataRow = pGroep.Tables("InvestAftrek").NewRow
                    dRow("Jaar") = i
                    dRow("Percentage") = 0
                    dRow("Bedrag") = 0
                    dRow("Gereed") = False
                    pGroep.Tables("InvestAftrek").Rows.Add(dRow)
                    ' Each missing year is added to the in-memory table and inserted into the
                    ' database directly, so both hold the same set of years.
                    ExecSQL("INSERT INTO InvestAftrek (Jaar, Percentage, Bedrag, Gereed) VALUES (" & i.ToString() & ", 0, 0, False )")
                End If
            Next
        End If

        ' Runs from the current year down 50 years and adds only years outside the stored range.
        ' Example: with years 2010 to 2020 stored and today in 2024, it adds 2024 to 2021 and 2009
        ' to 1974. When Min and Max are both 0, all 51 years lie above Max and are added.
        For i = Today.Year To Today.Year - 50 Step -1
            If i < Min Or i > Max Then
                'Array opvullen
                Dim dRow As DataRow = pGroep.Tables("InvestAftrek").NewRow
                dRow("Jaar") = i
                dRow("Percentage") = 0
                dRow("Bedrag") = 0
                dRow("Gereed") = False
                pGroep.Tables("InvestAftrek").Rows.Add(dRow)
                ExecSQL("INSERT INTO InvestAftrek (Jaar, Percentage, Bedrag, Gereed) VALUES (" & i.ToString() & ", 0, 0, False )")
            End If
        Next
        ' The new rows already exist in the database, so they are marked unchanged here. Without
        ' this, the adapter update in the commit handler would try to insert them a second time.
        pGroep.Tables("InvestAftrek").AcceptChanges()
        getJaren()

    End Sub

    ''' <summary>
    ''' Lists every year in the table's row order, finished or not. It is called again after a
    ''' commit and after a mode switch.
    ''' </summary>
    Private Sub getJaren()

        ' Clear any existing items in the ComboBox.
        cboBoekJaar.Items.Clear()

        ' Loop through the DataTable and populate the combo box.
        Dim dRow As DataRow

        For Each dRow In pGroep.Tables("InvestAftrek").Rows
            cboBoekJaar.Items.Add(dRow("Jaar"))

        Next dRow

    End Sub

    Private Sub cboBoekJaar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBoekJaar.SelectedIndexChanged
        ' m_Jaar holds the chosen year, both for the query parameter below and for the year that
        ' CalcIA stamps on each ticked asset.
        m_Jaar = cboBoekJaar.SelectedItem
        Dim Qry As String
        If rbNieuw.Checked = True Then
            ' New mode shows only assets that have no deduction yet. The other branch also shows
            ' assets already assigned to this year, so a processed year can be reopened.
            Qry = "SELECT * FROM Tallano WHERE Investaftrek = False ORDER by Datumaanschaf"
        Else
            Qry = "SELECT * FROM Tallano WHERE Investaftrek = False OR Jaarinvestaftrek = ? ORDER by Datumaanschaf"
        End If
        Dim AdpInvest As New OleDb.OleDbDataAdapter(Qry, Conn1)
        If rbNieuw.Checked = False Then
            ' OleDb binds parameters by the position of each ? marker, so only the order counts
            ' and the name is not used. A missing year is passed as an empty string.
            AdpInvest.SelectCommand.Parameters.AddWithValue("@Jaar", If(m_Jaar, String.Empty))
        End If
        Dim dtInvest As New DataSet
        ' The Tallano rows are stored under the table name InvestAftrek. The grid binding, the
        ' table style's MappingName and the commit update all depend on that name.
        AdpInvest.Fill(dtInvest, "InvestAftrek")
        ' Each selection replaces pInvest with a fresh DataSet, so ticks that were not saved are
        ' discarded.
        pInvest = dtInvest

        BindGrid()

        If rbNieuw.Checked = True Then
            txtTotAftrek.Text = 0
            txtPercent.Text = 0
        Else
            ' In reopen mode, the saved amount and percentage for the chosen year are copied into
            ' the text boxes. The table is found even though the name's case differs, because the
            ' lookup falls back to a case-insensitive match.
            For Each dRow As DataRow In pGroep.Tables("Investaftrek").Rows
                If dRow("Jaar") = cboBoekJaar.SelectedItem Then
                    txtTotAftrek.Text = dRow("Bedrag")
                    txtPercent.Text = dRow("Percentage")
                    Exit For
                End If
            Next
        End If
        grpInvest.Text = "Investeringsaftrek " & cboBoekJaar.SelectedItem
        grpInvest.Visible = True
        grdInvest.Visible = True
    End Sub

    ''' <summary>
    ''' The styles are cleared before AddTS adds one again, so repeated year selections never add a
    ''' second style with the same mapping name.
    ''' </summary>
    Public Sub BindGrid()
        grdInvest.SetDataBinding(pInvest, "InvestAftrek")
        grdInvest.TableStyles.Clear()
        AddTS()
    End Sub

    Private Sub AddTS()
        Dim ts As New DataGridTableStyle
        With ts
            .MappingName = "InvestAftrek"
            .AlternatingBackColor = Color.LightBlue
            '------------------------------
            'Ctrl 1
            '------------------------------
            Dim cs1 As New DataGridTextBoxColumn
            cs1.MappingName = "Code"
            cs1.HeaderText = "Actief code"
            cs1.Width = 80
            cs1.ReadOnly = True
            cs1.Alignment = HorizontalAlignment.Left
            .GridColumnStyles.Add(cs1)

            '------------------------------
            'Ctrl 2
            '------------------------------
            Dim cs2 As New DataGridTextBoxColumn
            cs2.MappingName = "Omschrijving"
            cs2.HeaderText = "Omschrijving"
            cs2.Width = 160
            cs2.ReadOnly = True
            cs2.Alignment = HorizontalAlignment.Left
            .GridColumnStyles.Add(cs2)

            '------------------------------
            'Ctrl 3
            '------------------------------
            Dim tsCol3 As PropertyDescriptorCollection = Me.BindingContext(pGroep, "InvestAftrek").GetItemProperties()

            ' The "c" format shows the purchase value as currency.
            Dim cs3 As New DataGridTextBoxColumn(tsCol3("Aanschafwaarde"), "c")

            cs3.MappingName = "Aanschafwaarde"
            cs3.HeaderText = "Invest.bedrag"

            ' Make it a little wider.
            cs3.Width = 90
            cs3.ReadOnly = True
            cs3.Alignment = HorizontalAlignment.Left

            ' Add it to this DataGridTableStyle instance.
            .GridColumnStyles.Add(cs3)
            '------------------------------
            'Ctrl 4 Datum aanschaf
            '------------------------------
            Dim cs4 As New DataGridTextBoxColumn
            cs4.MappingName = "Datumaanschaf"
            cs4.HeaderText = "Datum aanschaf"
            cs4.Width = 70
            cs4.ReadOnly = True
            cs4.Alignment = HorizontalAlignment.Left
            .GridColumnStyles.Add(cs4)

            '------------------------------
            'Ctrl 5 Datum ingebruikneming
            '------------------------------
            Dim cs5 As New DataGridTextBoxColumn
            cs5.MappingName = "Datumingebruik"
            cs5.HeaderText = "Datum ingebruik"
            cs5.Width = 70
            cs5.ReadOnly = True
            cs5.Alignment = HorizontalAlignment.Left
            .GridColumnStyles.Add(cs5)
            '------------------------------
            'Ctrl 6 Jaar investeringsaftrek
            '------------------------------
            Dim cs6 As New DataGridTextBoxColumn
            cs6.MappingName = "JaarInvestAftrek"
            cs6.HeaderText = "Invest.jaar"
            cs6.Width = 60
            ' An asset that has no deduction year yet shows an empty cell instead of the null
            ' text.
            cs6.NullText = ""
            cs6.ReadOnly = True
            cs6.Alignment = HorizontalAlignment.Center
            .GridColumnStyles.Add(cs6)
            '------------------------------
            'Ctrl 7 - Yes or No
            '------------------------------
            Dim cs7 As New DataGridBoolColumn
            ' This check box is the only column not set to read-only. The ticks entered here are
            ' what CalcBedrag and CalcIA read.
            cs7.MappingName = "InvestAftrek"
            cs7.HeaderText = "Wel Aftrek?"
            cs7.Width = 50
            cs7.Alignment = HorizontalAlignment.Center
            .GridColumnStyles.Add(cs7)

            '----------------------------------------------------------------
            'Ctrl 8 Bedrag bij investering
            '----------------------------------------------------------------
            Dim cs8 As New DataGridTextBoxColumn(tsCol3("InvestBedrag"), "c")
            cs8.MappingName = "InvestBedrag"
            cs8.HeaderText = "Bedrag"
            cs8.Width = 80
            cs8.ReadOnly = True
            cs8.Alignment = HorizontalAlignment.Center

            ' Add it to this DataGridTableStyle instance.
            .GridColumnStyles.Add(cs8)

            grdInvest.TableStyles.Add(ts)
        End With
    End Sub

    ''' <summary>
    ''' Reads and writes the same m_Jaar that the year selection sets.
    ''' </summary>
    Public Property pJaar() As String
        Get
            pJaar = m_Jaar
        End Get
        Set(ByVal Value As String)
            m_Jaar = Value
        End Set
    End Property
    Dim m_Jaar As String

    Public Property pInvest() As DataSet
        Get
            pInvest = _dtInvest
        End Get
        Set(ByVal value As DataSet)
            _dtInvest = value
        End Set
    End Property
    Private _dtInvest As DataSet


    Private Sub mnuCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalc2.Click, btnCalc.Click
        CalcBedrag()
    End Sub
    ''' <summary>
    ''' Sums purchase value minus initial depreciation over the ticked rows only. Example: ticked
    ''' assets of 10,000 less 2,000 and 5,000 less 0 give 13,000, shown with two decimals in the
    ''' current culture's format. Nothing is written to the rows.
    ''' </summary>
    Private Sub CalcBedrag()
        Dim dRow As System.Data.DataRow
        Dim dTBedrag As Double

        For Each dRow In pInvest.Tables("InvestAftrek").Rows
            If dRow("InvestAftrek") = True Then
                dTBedrag = dTBedrag + (dRow("Aanschafwaarde") - dRow("Initafschrijving"))
            End If
        Next

        txtTotAftrek.Text = Format(dTBedrag, "Standard")
    End Sub

    ''' <summary>
    ''' Ticked rows get their amount, the entered percentage and the chosen year. Unticked rows are
    ''' reset to zero and an empty year, so an asset unticked in a reopened year loses its earlier
    ''' assignment.
    ''' </summary>
    Private Sub CalcIA()
        Dim dRow As DataRow
        For Each dRow In pInvest.Tables("InvestAftrek").Rows
            If dRow("InvestAftrek") = True Then
                dRow("Investbedrag") = dRow("Aanschafwaarde") - dRow("Initafschrijving")
                dRow("Investpercent") = txtPercent.Text
                dRow("JaarInvestaftrek") = m_Jaar
            Else
                dRow("Investbedrag") = 0
                dRow("Investpercent") = 0
                dRow("JaarInvestaftrek") = ""
            End If

        Next
    End Sub
    Private Sub mnuOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOK2.Click, btnTreat.Click
        ' A percentage that is not numeric or equals zero stops the commit before anything is
        ' calculated.
        If Not IsNumeric(txtPercent.Text) OrElse CDbl(txtPercent.Text) = 0 Then
            Boodschap.Show("Percentage investerinsgaftrek invullen", "Percentage investeringsaftrek", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            txtPercent.Focus()
            Exit Sub
        End If

        ' Both calculations run before the confirmation, so answering No leaves pInvest changed in
        ' memory but not saved.
        CalcBedrag()
        CalcIA()
        If Boodschap.Show("Weet u zeker dat u de investeringsaftrek voor dit jaar wilt vastleggen?", "Vastleggen investerngsaftrek", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Dim AdpInvest As New OleDb.OleDbDataAdapter("SELECT * FROM Tallano", Conn1)
        ' The builder must be created before Update, which needs it to generate commands for
        ' Tallano.
        Dim cmdInvest As New OleDb.OleDbCommandBuilder(AdpInvest)

        ' Sends the changed asset rows in pInvest to Tallano, using the commands generated from
        ' the SELECT above.
        AdpInvest.Update(pInvest, "InvestAftrek")
        ' Updates the year row in pGroep with the entered figures and marks it done (Gereed).
        ' Because AcceptChanges ran on load, this is the only change the next update sends.
        For Each dRow As DataRow In pGroep.Tables("Investaftrek").Rows
            If dRow("Jaar") = cboBoekJaar.SelectedItem Then
                dRow("Percentage") = txtPercent.Text
                dRow("Bedrag") = txtTotAftrek.Text
                dRow("Gereed") = True
                Exit For
            End If
        Next

        Dim Adp As New OleDb.OleDbDataAdapter("Select * from InvestAftrek order by Jaar DESC", Conn1)
        Dim cmd As New OleDb.OleDbCommandBuilder(Adp)
        Try
            ' A failed year update is shown to the user, and the form still goes on to reset
            ' itself.
            Adp.Update(pGroep, "InvestAftrek")
        Catch ex As Exception
            Boodschap.Show(ex.ToString)
        End Try
        Adp.Dispose()

        ' The year list is refilled and the grid hidden, so the user must pick a year again before
        ' a new calculation.
        getJaren()
        grdInvest.Visible = False
        txtTotAftrek.Text = 0
        txtPercent.Text = 0

    End Sub


    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Switching between new and reopen mode clears the current selection state, so the asset query
    ''' is rebuilt for the new mode on the next year pick.
    ''' </summary>
    Private Sub rbNieuw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNieuw.CheckedChanged
        getJaren()
        grdInvest.Visible = False
        txtTotAftrek.Text = 0
        txtPercent.Text = 0
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' The help file is looked up in a Help folder next to the application's startup path.
        Help.ShowHelp(Me, Application.StartupPath & "\Help\" & "GaldaRio Help.chm")
    End Sub
End Class
