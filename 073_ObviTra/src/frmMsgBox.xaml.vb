' Backs a message box window that any left-button press can drag. Its cancel button sets the
' application-wide App.bProcedureCancel flag, and hovering over that button forces an arrow
' cursor.
Imports System.Windows.Automation.Peers
Imports System.Windows
Imports System.Windows.Input

Class frmMsgBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Window_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Begin dragging the window
        Me.DragMove()
    End Sub
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        App.bProcedureCancel = True
    End Sub
    Private Sub cmdAnnuleren_MouseMove(sender As Object, e As MouseEventArgs)
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
End Class
