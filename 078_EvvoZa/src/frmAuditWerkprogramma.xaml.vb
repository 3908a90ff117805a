Imports System.Data.DataTableExtensions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Partial Public Class ClientWorkProgramsWindow

End Class
