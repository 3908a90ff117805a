Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region "usrCtrlJaarekeningForms"

#End Region ' usrCtrlJaarekeningForms

End Class
