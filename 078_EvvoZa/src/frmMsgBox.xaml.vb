' A draggable message window whose cancel button sets an application-wide cancel flag and restores
' the normal cursor while the pointer is over it.
Imports System
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media.Animation

Partial Public Class frmMsgBox
    Inherits Window

    Public Sub New()
        MyBase.New()
        ' De aanroep is vereist voor de designer.
        Me.InitializeComponent()
    End Sub

    Private Sub Window_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' DragMove needs the left button held down, which holds because this runs on
        ' MouseLeftButtonDown.
        Me.DragMove()
    End Sub

    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        ' Only sets the shared flag; it neither resets it nor closes the window.
        App.bProcedureCancel = True
    End Sub

    Private Sub cmdAnnuleren_MouseMove(sender As Object, e As MouseEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        ' Clearing the app-wide override lets the arrow set above actually show.
        Mouse.OverrideCursor = Nothing
    End Sub

End Class
