' Lets the user choose a row in lvwLandcodes and hands the outcome back through the public
' sLandcode field once the window closes. The constructor seeds it with the current code, which
' first render uses to preselect the matching Alpha3 row; each button then overwrites it before
' closing.
Imports System.Windows

Namespace PM_CalnoTec
Public Class LandcodePicker

    Dim PMmisc As New BRANODEX.Miscelaneous
    Public sLandcode As String = ""

    Public Sub New(ByVal sHuidigeCode As String)

        ' Dit aanroep is vereist door de designer.
        InitializeComponent()

        ' Voeg eventuele initialisaties na de InitializeComponent()-aanroep toe.

        sLandcode = sHuidigeCode

    End Sub

    Private Sub frmLandcodes_ContentRendered(sender As Object, e As EventArgs)
        ' Empty means no current code was given, so nothing is preselected.
        If sLandcode <> "" Then
            Try
                PMmisc.SelectDataRowInListView(lvwLandcodes, "Alpha3", sLandcode)
                lvwLandcodes.ScrollIntoView(lvwLandcodes.Items(lvwLandcodes.SelectedIndex))
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' If no row is selected, the exception is swallowed and sLandcode keeps the code
            ' passed in.
            sLandcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLandcodes), "Alpha3")
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    Private Sub cmdVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        sLandcode = ""
        Me.Close()
    End Sub

    Private Sub cmbAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        ' The caller must tell "Annuleren" apart from a real code and from the empty string that
        ' Verwijderen sets.
        sLandcode = "Annuleren"
        Me.Close()
    End Sub

    Private Sub lvwLandcodes_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            sLandcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLandcodes), "Alpha3")
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub
End Class
End Namespace
