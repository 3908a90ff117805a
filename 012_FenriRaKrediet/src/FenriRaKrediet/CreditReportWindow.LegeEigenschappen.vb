Imports BRANODEX
Imports BRANODEX.Services
Imports System.Windows.Controls.Primitives
Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls
Imports PM.Utils

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window


#Region "Properties"

#End Region

End Class
End Namespace
