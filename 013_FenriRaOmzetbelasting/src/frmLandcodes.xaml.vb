' Country picker dialog. The caller passes the current code and the column to match, shows the
' window, and reads sLandcode after it closes. OK or a double-click stores the selected row's
' value from that column. Verwijderen stores "", and Annuleren stores the literal "Annuleren", so
' a caller can tell cancelling apart from clearing.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Interop

Public Class LandCodesWindow

    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim sAlphaKolom As String = ""
    ''' <summary>
    ''' Serves as both input and result: it starts as the passed-in code and holds the choice after
    ''' closing.
    ''' </summary>
    Public sLandcode As String = ""

    Public Sub New(ByVal sHuidigeCode As String, ByVal sAlpha2of3 As String)
        ' This call is required by the designer.
        InitializeComponent()
        sLandcode = sHuidigeCode
        ' Add any initialization after the InitializeComponent() call.
        sAlphaKolom = sAlpha2of3
    End Sub

  
    Private Sub frmLandcodes_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmLandcodes.ContentRendered

        ' Any exception from selecting or scrolling is swallowed, so the window still opens.
        If sLandcode <> "" Then
            Try
                PMmisc.SelectDataRowInListView(lvwLandcodes, sAlphaKolom, sLandcode)
                lvwLandcodes.ScrollIntoView(lvwLandcodes.Items(lvwLandcodes.SelectedIndex))
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cmdOK.Click

        Try
            ' If reading the selection fails, sLandcode keeps its earlier value and the window
            ' still closes.
            sLandcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLandcodes), sAlphaKolom)
        Catch ex As Exception
        End Try

        Me.Close()

    End Sub

    Private Sub cmdVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cmdVerwijderen.Click

        sLandcode = ""
        Me.Close()

    End Sub

    Private Sub cmbAnnuleren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cmbAnnuleren.Click

        sLandcode = "Annuleren"
        Me.Close()

    End Sub

    Private Sub lvwLandcodes_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles lvwLandcodes.MouseDoubleClick

        Try
            sLandcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLandcodes), sAlphaKolom)
        Catch ex As Exception
        End Try

        Me.Close()

    End Sub

End Class
