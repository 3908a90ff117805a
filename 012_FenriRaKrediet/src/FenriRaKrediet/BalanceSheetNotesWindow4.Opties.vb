#Region " Option Statements "

Option Explicit On
Option Infer Off
Option Strict On


#End Region

#Region " Imports "

Imports FenriRaKrediet.dtoGrondslag


Imports BRANODEX.Domain.Common.Interfaces
Imports BRANODEX.Services


Imports SortableWPFGridView

#End Region

#Region " BalanceSheetNotesWindow4 "

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

End Class

End Namespace

#End Region
