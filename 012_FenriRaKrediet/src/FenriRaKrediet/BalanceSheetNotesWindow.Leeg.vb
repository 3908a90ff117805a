Imports FR = My.Resources.CalnoTec
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports FenriRaKrediet.DbModel


Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

End Class
End Namespace
