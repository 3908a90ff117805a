''' <summary>
''' Modal text-entry dialog: the constructor fills the captions and default text, and each button
''' sets Waarde and DialogResult before closing, so callers read Waarde afterwards.
''' </summary>
Public Class InputBox
    Public Waarde As String = ""
    Public StandaardWaarde As String = ""

    Sub New(ByVal Prompt As String, ByVal Lable As String, ByVal Title As String, ByVal Standaard As String)
        ' Dit aanroepen is vereist door de Windows Form-ontwerper.
        InitializeComponent()

        lblPrompt.Text = Prompt
        lblLabel.Text = Lable
        Text = Title
        txtWaarde.Text = Standaard
        ' Starting from the default means closing by any other route still leaves Waarde at the
        ' default.
        Waarde = Standaard
        StandaardWaarde = Standaard

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles OK_Button.Click
        Waarde = txtWaarde.Text
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Cancel_Button.Click
        ' Cancel discards typed text.
        Waarde = StandaardWaarde
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
