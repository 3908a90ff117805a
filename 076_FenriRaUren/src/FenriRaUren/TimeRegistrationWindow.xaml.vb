Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

#Region " Variabelen "


    ''' <summary>
    ''' Each window instance holds its own DataTable here, Nothing until assigned.
    ''' </summary>
    Private dtReportQuery As DataTable


#End Region

End Class
End Namespace
