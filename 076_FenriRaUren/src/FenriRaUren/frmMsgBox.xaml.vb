' Hooks the window's ContentRendered event with a handler that does nothing.
Namespace FenriRaUren
Partial Public Class frmMsgBox

    Private Sub Window_ContentRendered(sender As Object, e As EventArgs)
    End Sub
End Class
End Namespace
