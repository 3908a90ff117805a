Imports BRANODEX.Services
Imports ObviTra.DatabaseAdapters
Imports ObviTra.Enumerations
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class CompanyCarWindow
    Inherits Window


End Class
