' Restores the parentFormPersoneelsKaart window's taskbar entry and full opacity, but only if that
' window is still loaded.
Imports System.ComponentModel

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

    ' Input variables

    Private Sub frmVerlofAfboeken_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        Try
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
            End If
        Catch ex As Exception
            ' Any exception while restoring the parent window ends the whole process immediately.
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        End Try
    End Sub
End Class
