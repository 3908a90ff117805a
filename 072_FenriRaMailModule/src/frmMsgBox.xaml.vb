' Handles a message window's events: left-button dragging moves the window, and the cancel button
' only sets a shared application flag without closing anything.
Option Strict Off
Option Explicit On

Partial Public Class frmMsgBox

#Region " Window "

	Private Sub Window_MouseLeftButtonDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseButtonEventArgs)
		Me.DragMove()
	End Sub

#End Region   ' ### WINDOW ###

	Private Sub cmdAnnuleren_Click(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
		App.bProcedureCancel = True
	End Sub

    Private Sub cmdAnnuleren_MouseMove(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Input.MouseEventArgs)
		Me.Cursor = System.Windows.Input.Cursors.Arrow
		' The global override must be cleared, because while it is set WPF ignores element cursors
		' such as the arrow set above.
		System.Windows.Input.Mouse.OverrideCursor = Nothing
	End Sub

End Class
