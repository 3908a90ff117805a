Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls.Forms
Imports BRANODEX.Configuration
Imports BRANODEX
Imports BRANODEX.Services
Imports System.ServiceModel
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

End Class
End Namespace
