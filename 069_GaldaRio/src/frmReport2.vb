' Shows a forecast of depreciation for one financial year in an embedded ReportViewer, either
' fiscal or business-economic as the radio buttons choose. On load the form lists every year from
' the earliest acquisition date to the latest end date in Tallano and selects the year in lblJaar.
' MakeReport then fills a dsTabel10 dataset through TallanoMain.FillStaat13, scales the amounts by
' TallanoMain.pAfrond and picks the layout from TallanoMain.pPeriode. The year combo and both
' radio buttons call MakeReport again, and the initializing flag keeps those calls idle until Load
' has set up the controls.
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Public Class frmReport2
    ''' <summary>
    ''' MakeReport does nothing while this is True, so change events raised before Load finishes its
    ''' setup build no report.
    ''' </summary>
    Private initializing As Boolean = True

    Private Sub mnuCLose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub frmReport2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A blank year label defaults to the current year. Later MakeReport overwrites it with the
        ' year chosen in the combo.
        If Len(Trim(lblJaar.Text)) = 0 Then
            lblJaar.Text = Now.Year.ToString
        End If

        rbHuidigJaar.Text = lblJaar.Text
        ' VB converts the label text to a number before adding, so the second button shows the
        ' year after the label's year.
        rbVolgendJaar.Text = lblJaar.Text + 1
        initializing = False

        Dim Earliest As DateTime
        Dim Latest As DateTime
        Dim freshDate As DateTime
        Dim index As Integer

        Earliest = TallanoMain.GetValue("SELECT DISTINCT MIN( DatumAanschaf ) FROM Tallano", DateTime.Today)
        Latest = TallanoMain.GetValue("SELECT DISTINCT MAX( Einddatum ) FROM Tallano", DateTime.Today)
        freshDate = TallanoMain.GetValue("SELECT DISTINCT MAX( EinddatumFiscaal ) FROM Tallano", DateTime.Today)

        ' The list runs to the later of the two end-date maxima, so the fiscal schedule's last
        ' year is included when it ends after the other one.
        If Latest < freshDate Then
            Latest = freshDate
        End If

        index = -1

        ' index keeps the combo position of the label's year. If that year lies outside the range
        ' it stays -1, nothing is selected, and MakeReport exits at its SelectedIndex check.
        For x As Integer = Earliest.Year To Latest.Year
            If x = CInt(lblJaar.Text) Then
                index = cmbJaar.Items.Add(x)
            Else
                cmbJaar.Items.Add(x)
            End If
        Next
        cmbJaar.SelectedIndex = index
        MakeReport()
    End Sub
    Private Sub MakeReport()
        If initializing Then
            Exit Sub
        End If
        If cmbJaar.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim myDataset As New dsTabel10
        Dim lstParameters As List(Of ReportParameter) = New List(Of ReportParameter)()
        Cursor.Current = Cursors.WaitCursor
        ' The same viewer is reused on every call. Reset drops the previous report, and the
        ' properties below are then set again.
        If ReportViewer1 Is Nothing Then
            ReportViewer1 = New ReportViewer()
        Else
            ReportViewer1.Reset()
        End If

        ReportViewer1.BorderStyle = BorderStyle.None
        ReportViewer1.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        ReportViewer1.ForeColor = System.Drawing.Color.FromArgb(1, 107, 203)
        ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportViewer1.Name = "ReportViewer1"
        ReportViewer1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        ReportViewer1.TabIndex = 12
        ReportViewer1.Visible = True

        ' Syncs the label with the combo so the data, subtitle and Boekjaar parameter all use the
        ' selected year.
        lblJaar.Text = cmbJaar.Items(cmbJaar.SelectedIndex)
        myDataset = TallanoMain.FillStaat13(CInt(lblJaar.Text), True, True, rbFiscaal.Checked)

        If rbFiscaal.Checked Then
            Me.Text = "fiscale afschrijvingen"
        Else
            Me.Text = "bedrijfseconomische afschrijvingen"
        End If

        ' This empty row is appended to Algemeen below, so that data source has a row to bind.
        Dim rw As DataRow = myDataset.Tables("Algemeen").NewRow
        Dim strAfrond As String
        Dim lngAfrond As Integer = 1
        Dim strGetalFormat As String

        strAfrond = ""
        strGetalFormat = "###,###,###,##0.00"
        strAfrond = " (bedragen niet afgerond in Euro)"
        ' With pAfrond 1 the amounts keep cents and use a two-decimal format. Otherwise decimals
        ' are dropped and each amount is divided by lngAfrond. For example, with pAfrond 2 an
        ' amount of 123456 becomes 123456 / 1000 = 123.456, which rounds to 123.
        If TallanoMain.pAfrond <> 1 Then
            strGetalFormat = "###,###,###,##0"
            Select Case TallanoMain.pAfrond
                Case 0
                    lngAfrond = 1
                    strAfrond = " (bedragen in hele Euro)"
                Case 2
                    lngAfrond = 1000
                    strAfrond = " (bedragen in 1.000 Euro)"
                Case 3
                    lngAfrond = 100000
                    strAfrond = " (bedragen in 100.000 Euro)"
                Case 4
                    lngAfrond = 1000000
                    strAfrond = " (bedragen in 1.000.000 Euro)"
            End Select
            For Each row As dsTabel10.Staat13Row In CType(myDataset.Tables("Staat13"), dsTabel10.Staat13DataTable)
                ' If a column assignment fails, for example because a typed accessor throws on a
                ' null value, that column keeps its value and the loop moves on to the next one.
                On Error Resume Next
                ' Math.Round rounds midpoints to the even number, so 2500 / 1000 = 2.5 gives 2
                ' while 3500 / 1000 = 3.5 gives 4.
                row.Col1 = Math.Round(row.Col1 / lngAfrond, 0)
                row.Col2 = Math.Round(row.Col2 / lngAfrond, 0)
                row.Col3 = Math.Round(row.Col3 / lngAfrond, 0)
                row.Col4 = Math.Round(row.Col4 / lngAfrond, 0)
                row.Col5 = Math.Round(row.Col5 / lngAfrond, 0)
                row.Col6 = Math.Round(row.Col6 / lngAfrond, 0)
                row.Col7 = Math.Round(row.Col7 / lngAfrond, 0)
                row.Col8 = Math.Round(row.Col8 / lngAfrond, 0)
                row.Col9 = Math.Round(row.Col9 / lngAfrond, 0)
                row.Col10 = Math.Round(row.Col10 / lngAfrond, 0)
                row.Col11 = Math.Round(row.Col11 / lngAfrond, 0)
                row.Col12 = Math.Round(row.Col12 / lngAfrond, 0)
                row.Col13 = Math.Round(row.Col13 / lngAfrond, 0)
                row.Totaal = Math.Round(row.Totaal / lngAfrond, 0)
                On Error GoTo 0
            Next
        End If
        lstParameters.Add(New ReportParameter("Titel", "Verwachte " & Me.Text & " vaste tallano", False))
        lstParameters.Add(New ReportParameter("SubTitel", "Boekjaar " & lblJaar.Text & " " & strAfrond, False))
        lstParameters.Add(New ReportParameter("Boekjaar", lblJaar.Text, False))
        ' Passes the same format chosen above, so the report shows decimals only when the amounts
        ' were not divided.
        lstParameters.Add(New ReportParameter("GetalFormat", strGetalFormat, False))
        lstParameters.Add(New ReportParameter("Voet", TallanoMain.pBedrijf, False))

        myDataset.Tables("Algemeen").Rows.Add(rw)

        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DisplayName = "Verwachte afschrijvingen"
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsAfschrijfStaat_CalcValue", myDataset.Tables("Algemeen")))
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsTabel10_Staat13", myDataset.Tables("Staat13")))
        ' The Select below replaces this value when pPeriode is 13, 12, 4 or 1. Any other value
        ' leaves this layout in place.
        ReportViewer1.LocalReport.ReportEmbeddedResource = "rvVerwSub.rdlc"
        Cursor.Current = Cursors.Default
        Select Case TallanoMain.pPeriode
            Case 13
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvVerwacht13Per.rdlc"
            Case 12
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvVerwacht12Per.rdlc"
            Case 4
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvVerwachtKwartaal.rdlc"
            Case 1
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvVerwachtJaar.rdlc"
        End Select
        ' Parameters are set after the report definition is chosen, because they are checked
        ' against the parameters that definition declares.
        ReportViewer1.LocalReport.SetParameters(lstParameters)
        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        Panel3.Controls.Add(ReportViewer1)
        ReportViewer1.LocalReport.Refresh()
        ReportViewer1.RefreshReport()
    End Sub


    Private Sub StoppenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Switching between the two radio buttons raises CheckedChanged on both of them, so this
    ''' handler and the next each rebuild the report.
    ''' </summary>
    Private Sub rbFiscaal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFiscaal.CheckedChanged
        MakeReport()

    End Sub

    Private Sub rbBedrijfsEconomisch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBedrijfsEconomisch.CheckedChanged
        MakeReport()
    End Sub


    Private Sub cmbJaar_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJaar.SelectedValueChanged
        MakeReport()
    End Sub


End Class
