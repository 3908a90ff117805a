Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "Controls"


#End Region

End Class
