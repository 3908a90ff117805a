Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window

#Region "Controls"

#Region "Grondslagen algemeen"

#End Region

#Region "Grondslagen stelselwijzigingen"

#End Region

#Region "Grondslagen tallano"

#End Region

#Region "Grondslagen passiva"

#End Region

#Region "Grondslagen resultaat"

#End Region

#End Region

End Class
End Namespace
