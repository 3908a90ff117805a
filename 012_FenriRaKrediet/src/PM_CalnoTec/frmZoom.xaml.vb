' Window whose txtWaarde gets focus on creation, with a checkbox that switches its wrapping and a
' button that closes it.
Imports System.Windows
Imports System.Windows.Controls

Namespace PM_CalnoTec
Public Class ZoomWindow
    Public Sub New()

        ' Dit aanroep is vereist door de designer.
        InitializeComponent()

        ' Voeg eventuele initialisaties na de InitializeComponent()-aanroep toe.
        txtWaarde.Focus()


    End Sub

    Private Sub btnClose_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()

    End Sub

    Private Sub chkTerugloop_Checked(sender As Object, e As RoutedEventArgs)
        If Not CType(sender, CheckBox).IsChecked Then
            txtWaarde.TextWrapping = TextWrapping.NoWrap
        Else
            ' Wraps at word breaks, but a word longer than the box still overflows.
            txtWaarde.TextWrapping = TextWrapping.WrapWithOverflow
        End If
    End Sub

    Private Sub txtWaarde_GotFocus(sender As Object, e As RoutedEventArgs)
        ' Each time the box gets focus, the caret goes to the start with nothing selected.
        CType(sender, TextBox).Select(0, 0)

    End Sub
End Class
End Namespace
