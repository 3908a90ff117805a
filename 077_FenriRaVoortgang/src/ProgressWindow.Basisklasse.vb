Partial Public Class ProgressWindow

    Inherits System.Windows.Window

#Region " Connectie met XAML "

#End Region

End Class
