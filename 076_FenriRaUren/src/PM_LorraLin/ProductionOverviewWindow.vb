' Adds a private three-member enum, numbered 0 to 2, to this partial window class.
Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

    Private Enum KlantenType
        Beide = 0
        Organisaties = 1
        Particulieren = 2
    End Enum

End Class
End Namespace
