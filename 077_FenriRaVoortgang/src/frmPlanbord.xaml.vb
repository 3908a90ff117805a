Imports System.IO.Packaging
Imports System.Windows.Markup
Imports BRANODEX.Configuration.Configuratie

Partial Public Class ProgressWindow
    Inherits System.Windows.Window


End Class
