Imports BRANODEX
Imports BRANODEX.Controls
Imports PM.Helpers
Imports PM.DigiRecord
Imports GalmeRen.Constanten
Imports BRANODEX.Services
Imports BRANODEX.Domain.GedeeldeEntiteiten
Imports BRANODEX.Domain.BestemmingHuisstijl

Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window


#Region "InitializeComponent"

#Region "MNU's"
#End Region

#Region "BTN's"
#End Region

#Region "POPUP's"
#End Region

#End Region


End Class
