' Code-behind that only loads its XAML-defined components when constructed.
Partial Public Class frmMsgBox

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
