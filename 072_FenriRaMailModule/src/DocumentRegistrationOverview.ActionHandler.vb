' Declares a private, parameterless delegate type with no return value, nested inside this partial
' window class.
#Region "Partial Class DocumentRegistrationOverview"
Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window

    Private Delegate Sub ActionHandler()

End Class
#End Region
