' Closes this window when the close button's click handler runs.
Imports System.Windows

Namespace PM_CalnoTec
Partial Public Class ZoomTordeLixWindow
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Close()
    End Sub
End Class
End Namespace
