Imports System.Data.SqlClient
Imports System.Windows
Imports BRANODEX.Controls
Imports BRANODEX.Services
Imports BRANODEX.CompositeControls
Imports BRANODEX.Domain
Imports System.Windows.Controls
Imports System.Data.DataTable
Partial Public Class ProgressReportWindow
    Inherits System.Windows.Window

End Class
