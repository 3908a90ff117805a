' Code-behind for a progress window that produces a notes report and manages the list of
' ticked-off items. The report step reads the year combo and the search box, then hands the shared
' notes table to the report generator. The checkbox and the ticked-off tab both act on the
' ticked-off list, either clearing its grouped source or resetting its selection.
Imports FenriRaVoortgang
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Input

Namespace Global.PM_DallaLia
Partial Public Class ProgressWindow2
    Inherits Window

    Private ReadOnly PMdb As BRANODEX.DataBase
    Private ReadOnly PMmisc As BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As ClsFuncties

#Region " #### Deklaraties ####"

    Dim priv_PMdtAantekeningen As DataTable
    Dim priv_PMdtLijstAfgevinkt As DataTable

    Friend WithEvents PopupCommentaar As Popup
    Friend WithEvents tbCtrl As TabControl
    Friend WithEvents cmbJarenAantekening As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtZoekTekst As TextBox
    Friend WithEvents chkToonAfgevinkt As CheckBox
    Friend WithEvents lvwWerkzaamhedenAfgevinkt As ListView

#End Region

#Region "Aantekeningen"

    Private Sub lvwAantekeningenZoeken_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        PopupCommentaar.IsOpen = False

    End Sub

    Private Sub AantekeningenNaarRapport()

        'Aantekeningenrapportage voortgang

        Me.Cursor = Cursors.Wait
        ' Setting the override cursor shows the wait cursor over every window until it is reset to
        ' Nothing at the end.
        Mouse.OverrideCursor = Me.Cursor

        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Bezig met initialisatie van rapport..."
        frm.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht"
        frm.Show()
        ' Pumps pending UI messages so the message form draws before the report work blocks the
        ' thread.
        PMmisc.DoEvents()

        Dim gsubtitel As String = ""
        Dim gTitelRapport As String

        Dim intJaarGekozenDatum As Integer

        gTitelRapport = "Aantekeningenrapportage voortgang"

        ' Requires the selected item to be a ComboBoxItem whose content parses as an integer,
        ' otherwise the cast throws; content such as a four-digit year is appended to the title
        ' after a space.
        intJaarGekozenDatum = CInt(CType(cmbJarenAantekening.SelectedItem, ComboBoxItem).Content.ToString)
        gTitelRapport = gTitelRapport & " " & intJaarGekozenDatum.ToString

        Try
            gsubtitel = "- De aantekeningtekst bevat de volgende waarde: '" & txtZoekTekst.Text & "'"
        Catch ex As Exception

        End Try


        ' The report is fed from priv_PMdtAantekeningen, so that table must already be filled.
        FunctiesLocal.GenereerRapportInFrmReport(PMdb, "tblVoortgangPerKlant", "dsVoortgang_tblVoortgangPerKlant", "rptVoortgangOverzichtAantekeningen", gTitelRapport, gsubtitel, "", priv_PMdtAantekeningen)

        frm.Close()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

#Region "Opmerking afvinken ter facturatie"

    Private Sub chkToonAfgevinkt_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' IsChecked is nullable, and an indeterminate state also takes the Else branch.
        If Not chkToonAfgevinkt.IsChecked Then
            ' Unticking empties the grouped view and drops the table, so the list is rebuilt on
            ' the next tick.
            CType(Resources("GroupSourceAfgevinkt"), CollectionViewSource).Source = Nothing
            priv_PMdtLijstAfgevinkt = Nothing
        Else
            tbCtrl.SelectedIndex = 6
        End If
    End Sub

    Private Sub tabVoortgangAfgevinkt_GotFocus(sender As Object, e As RoutedEventArgs)
        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
        lvwWerkzaamhedenAfgevinkt.SelectedIndex = -1
    End Sub

#End Region

End Class

End Namespace
