Imports System.Windows.Controls
Imports BRANODEX.Controls
Imports SortableWPFGridView

Partial Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "Cijfers"

#End Region 'Cijfers

End Class
