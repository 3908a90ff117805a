Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Shapes
Imports Microsoft.Reporting.WinForms
Imports Microsoft.Win32
Imports BRANODEX.Services
Imports System.ComponentModel.DataAnnotations
Imports BRANODEX.Domain
Imports BRANODEX.File.DocMaker
Imports System.Windows.Media.Animation
Imports System.Security.RightsManagement
Imports BRANODEX.CompositeControls
Imports PM.Security
Imports PM.DomainServices

Partial Public Class PersonnelCardWindow

    Inherits Window

End Class
