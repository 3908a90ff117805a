#Region "Using"

Imports BRANODEX.CompositeControls.ucCCTextBox

Imports BRANODEX.ModConst
Imports BRANODEX.ModEnum
Imports BRANODEX.ModEventArgs

Imports FenriRaKrediet.VM
Imports System.Windows.Controls
Imports System.Windows.Interop
Imports Microsoft.VisualBasic.FileIO


#End Region

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

#Region "Windows Events"

#End Region

#Region "Popups"

#Region "CommercialFiscalAdjustments"

#End Region

#Region "OverigeToelichtingen"

#End Region

#Region "PreviousPeriod"

#End Region

#End Region

End Class
End Namespace
