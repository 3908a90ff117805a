Imports System.ComponentModel
Imports System.Windows

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged

End Class
