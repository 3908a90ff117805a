Imports System.Data.OleDb

''' <summary>
''' Investment deduction (KIA) per year: the assets that took the deduction in the chosen year,
''' with the year's percentage and deduction amount from InvestAftrek.
''' </summary>
Public Class frmInvestRpt

    Private Sub frmInvestRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtJaren As New DataTable
        GetData("SELECT Jaar FROM InvestAftrek ORDER BY Jaar DESC", dtJaren)
        For Each r As DataRow In dtJaren.Rows
            cboJaar.Items.Add(r("Jaar"))
        Next
        If cboJaar.Items.Count > 0 Then cboJaar.SelectedIndex = 0
    End Sub

    Private Sub cboJaar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJaar.SelectedIndexChanged
        Dim dtInvest As New DataTable("InvestAftrek")
        Dim daInvest As New OleDbDataAdapter("SELECT Code, Omschrijving, Datumaanschaf, Aanschafwaarde, InvestBedrag FROM Tallano WHERE Investaftrek = True AND Jaarinvestaftrek = ? ORDER BY Datumaanschaf", Conn1)
        daInvest.SelectCommand.Parameters.AddWithValue("Jaar", cboJaar.SelectedItem)
        Dim dtJaar As New DataTable
        Dim daJaar As New OleDbDataAdapter("SELECT Percentage, Bedrag FROM InvestAftrek WHERE Jaar = ?", Conn1)
        daJaar.SelectCommand.Parameters.AddWithValue("Jaar", cboJaar.SelectedItem)
        Try
            daInvest.Fill(dtInvest)
            daJaar.Fill(dtJaar)
        Catch ex As OleDbException
            Boodschap.Show(ex.Message, "Fout bij ophalen investeringsaftrek", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        dgvInvest.DataSource = dtInvest
        Dim totaal As Double = 0
        For Each r As DataRow In dtInvest.Rows
            If Not IsDBNull(r("Aanschafwaarde")) Then totaal += r("Aanschafwaarde")
        Next
        lblTotaal.Text = "Totaal investeringen: " & Format(totaal, "c")
        If dtJaar.Rows.Count > 0 Then
            lblTotaal.Text &= "   Investeringsaftrek: " & Format(dtJaar.Rows(0)("Bedrag"), "c") & " (" & dtJaar.Rows(0)("Percentage").ToString & "%)"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
