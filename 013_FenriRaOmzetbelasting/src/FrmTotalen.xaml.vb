' On leaving the ledger total box, its text is trimmed and cleared if not numeric, then its
' difference from the declarations total is shown in the difference box, with HaalWaarde reading
' blank or non-numeric text as zero.
Imports System.Windows.Media.Animation



Imports BRANODEX.Services.DataContracts
Imports BRANODEX.Configuration

Partial Public Class TotalsWindow


  Public Sub New()

    ' Dit aanroep is vereist voor Windows Presentation Foundation (WPF).
    InitializeComponent()

    ' Voeg initialisaties toe na de aanroep van InitializeComponent().

  End Sub

  Private Sub txtTotalenGrootboek_LostFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    Dim oText As System.Windows.Controls.TextBox = CType(sender, System.Windows.Controls.TextBox)
    oText.Text = oText.Text.Trim
    If Not IsNumeric(oText.Text) Then oText.Text = ""

    Dim oValue As String = oText.Text
    Dim oPercentage As String = ""

    ' Both boxes blank leaves the difference empty; otherwise, for example, "150" against "" gives
    ' "150".
    If Not oValue = "" Or Not txtTotalenAangiftes.Text = "" Then
      oPercentage = (HaalWaarde(oValue) - HaalWaarde(txtTotalenAangiftes.Text)).ToString
    End If

    txtTotalenVerschil.Text = oPercentage

  End Sub


  Private Function HaalWaarde(ByVal sWaarde As String) As Double
    Dim dReturn As Double = 0.0

    If sWaarde = "" Or Not IsNumeric(sWaarde) Then
      Return 0.0
    Else
      dReturn = CDbl(sWaarde)
    End If
    Return dReturn
  End Function


End Class
