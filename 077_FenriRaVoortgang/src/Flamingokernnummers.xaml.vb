Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Interop
Imports System.Windows.Markup
Imports System.Windows.Resources
Imports PM.Common
Imports BRANODEX.Domain
Imports BRANODEX.Domain.Contracts
Imports FenriRaVoortgang.Controls
Imports FenriRaVoortgang.Models

Partial Public Class ProgressWindow
    Inherits Window

End Class
