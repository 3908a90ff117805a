Imports System.Windows.Controls

Namespace FenriRaKrediet
    Partial Public Class AnnualReportWindow
        Inherits System.Windows.Window

    End Class
End Namespace
