''' <summary>
''' Shows the program name, its version and the maker; opened from Help, Over GaldaRio.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersie.Text = "Versie " & TallanoMain.TallanoVersie
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
