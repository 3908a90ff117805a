''' <summary>
''' Overview of the insured assets with their group, insurer, policy and insured amount, from
''' FillDSAss1.
''' </summary>
Public Class frmVerzekering

    Private Sub frmVerzekering_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As Verzekering = FillDSAss1()
        Dim totaal As Double = 0
        For Each r As DataRow In ds.Tables("Tallano").Rows
            If Not IsDBNull(r("VerzekerdBedrag")) Then totaal += r("VerzekerdBedrag")
        Next
        dgvVerzekering.DataSource = ds.Tables("Tallano")
        lblTotaal.Text = "Totaal verzekerd bedrag: " & Format(totaal, "c")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
