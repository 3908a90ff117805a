Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

End Class
End Namespace
