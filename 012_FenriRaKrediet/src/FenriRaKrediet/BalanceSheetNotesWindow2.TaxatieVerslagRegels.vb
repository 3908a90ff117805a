' Gives the window a read-only list of report lines, filtered and sorted from
' _taxatieverslaglabels.
Imports System.Windows
Imports BRANODEX.Domain

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

#Region "Properties"
    Public ReadOnly Property TaxatieVerslagRegels As List(Of PmReportSpecificatie)

        Get
            ' Builds a new list on every read, so adding to or removing from the result leaves
            ' _taxatieverslaglabels unchanged.
            Return (From p In _taxatieverslaglabels Where p.HasGrondslag Select p Order By p.TenBehoeveVanID, p.SubID).ToList


        End Get

    End Property
#End Region

End Class
End Namespace
