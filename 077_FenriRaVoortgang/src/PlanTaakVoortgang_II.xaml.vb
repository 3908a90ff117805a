Imports BRANODEX.Domain
Imports BRANODEX.Controls.Calendar

Imports BRANODEX.Services.Commands
Imports BRANODEX.Services.Events

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

#Region "Fields"


#End Region

#Region "Properties"
#End Region

#Region "Constructors"

#End Region

End Class
