Imports BRANODEX.Domain.Dto.Core
Imports BRANODEX.Domain.Services
Imports System.Data.Entity.Validation
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window
#Region "Properties: Controls"
#End Region 'Properties: Controls
End Class
End Namespace
