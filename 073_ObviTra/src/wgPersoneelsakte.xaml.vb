Partial Public Class CompanyCarWindow
    Inherits System.Windows.Window
    
End Class
