Imports SortableWPFGridView

Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window

#Region "Additional Controls"

#End Region

End Class
