' Defers moving keyboard focus: a nested holder keeps a text box and focuses it when SetFocus
' runs.
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

    Friend NotInheritable Class DeferredFocusTarget
        Public TargetTextBox As System.Windows.Controls.TextBox

        Public Sub New()
        End Sub

        Friend Sub SetFocus()
            ' TargetTextBox must be assigned before this call.
            TargetTextBox.Focus()
        End Sub
    End Class

End Class
End Namespace
