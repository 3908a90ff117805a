' Shows a folder chosen by the user in txtLokatie, filled at load from the configuration entry
' keyed by TallanoMain.DataPadSetter, together with the application's startup folder.
Imports BRANODEX.Configuration
Public Class frmDataDir

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtLokatie.Text = ConfigService.Current.GetVariable(Of String)(TallanoMain.DataPadSetter, System.Windows.Forms.Application.StartupPath)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fbd As New FolderBrowserDialog
        ' Starts the browser at the current text, so the user begins from the existing location.
        fbd.SelectedPath = Me.txtLokatie.Text
        ' Cancelling the dialog leaves the text unchanged.
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtLokatie.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With an empty path the form stays open.
        If Me.txtLokatie.Text <> "" Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The form also closes as soon as focus leaves it, without the OK check.
    ''' </summary>
    Private Sub frmDataDir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.Close()
    End Sub
End Class
