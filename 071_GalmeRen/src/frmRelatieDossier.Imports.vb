Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Microsoft.Win32
Imports PM.Base
Imports PM.Base.CustomControls
Imports PM.Base.ExtensionMethodes.Icons
Imports PM.Base.Helpers
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.File.DocMaker
Imports BRANODEX.File.Registration
Imports PM.FileBase.Views
Imports BRANODEX.Services
Imports BRANODEX.Services.ServicesSynchronisationCustomerFiles
Imports BRANODEX.Services.ServicesSynchronisationCustomerFiles.Entities
Imports PMDomain
Imports SortableWPFGridView

Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window

End Class
