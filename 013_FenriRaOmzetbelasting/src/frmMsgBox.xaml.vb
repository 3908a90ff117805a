' Code-behind for the frmMsgBox window; the class adds no members.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Interop

Class frmMsgBox
End Class
