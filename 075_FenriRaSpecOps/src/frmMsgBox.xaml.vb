''' <summary>
''' Code-behind for the message box window, with no members of its own.
''' </summary>
Public Class frmMsgBox

End Class
