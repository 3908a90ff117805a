Imports System.ComponentModel
Imports System.Windows.Forms.Application
Imports System.Windows
Imports Microsoft.Reporting.WinForms
Partial Public Class VatReturnWindow
    Inherits Window
    Implements INotifyPropertyChanged
End Class
