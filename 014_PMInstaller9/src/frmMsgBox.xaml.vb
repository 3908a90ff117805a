' A message-box window that only loads its XAML layout; its content-rendered handler does nothing.
Partial Public Class frmMsgBox
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "FORM-Events"
    Private Sub Window_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
#End Region

End Class
