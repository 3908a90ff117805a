Partial Public Class frmMsgBox
    Inherits System.Windows.Window


End Class
