Namespace PM_CalnoTec
Partial Class CreditReportWindow4

    Inherits System.Windows.Window

End Class
End Namespace
