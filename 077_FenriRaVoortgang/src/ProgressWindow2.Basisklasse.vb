#Region " Imports "

Imports System.Windows
Imports System.Windows.Controls
Imports System.ComponentModel
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports WPFClasses.Dates
Imports WPFClasses.Data
Imports WPFClasses.Utils
Imports SortableWPFGridView
Imports Microsoft.ReportViewer.WinForms
Imports System.Drawing
Imports PM.Helpers
#End Region

Partial Public Class ProgressWindow2

    Inherits Window
    Implements INotifyPropertyChanged

End Class
