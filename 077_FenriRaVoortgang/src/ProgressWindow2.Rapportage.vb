' Builds two reports from this window's current selections: a progress overview per client and a
' list of notes. Each method shows a wait cursor and a message box, then composes a title and
' subtitle from combo boxes, checkboxes or search text. It passes these, with a table, dataset,
' report name and one of the window's data tables, to FunctiesLocal.GenereerRapportInFrmReport.
' Afterwards it closes the message box and restores the cursor.
Imports PM.Miscelaneous
Imports PM_Classes.ClsWerkzaamheden
Imports PM.PmAdoModule
Imports PM_MainApp
Imports PM_Classes.ClsReporting
Imports PM.DosModule
Imports PM.XAML_Window
Imports PM.AccessModule
Imports PM.PM_WPF
Imports PM.Database
Imports PM.SqlServerModule
Imports PM.App_modDb
Imports PM.Models
Imports PM.Stats
Imports PM.DateTimeBase
Imports PM.PM_WPF_Window
Imports System.Data.SqlClient
Imports PM.ExcelModule
Imports PM.RapportagesModule

Partial Public Class ProgressWindow2
    Inherits System.Windows.Window


#Region "Module vars"

#End Region

#Region "Controls"

#End Region

#Region "Rapportage"

    Private Sub KlantenSelectieNaarRapport()
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        Dim f As New frmMsgBox
        f.txtMsg.Text = "Bezig met initialisatie van rapport..."
        f.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht"
        f.Show()
        ' Pumps pending UI messages so the message box and wait cursor are drawn before report
        ' generation blocks the thread.
        PMmisc.DoEvents()

        Dim ReportTitle As String = "Voortgangsrapportage"
        Dim ReportSubTitle As String = ""

        ' The year comes from the selected item's text, so "2023" gives the title
        ' "Voortgangsrapportage 2023".
        Dim xjaar As Integer = CInt(CType(cmbJarenKlanten.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString)
        ReportTitle += " " + xjaar.ToString

        'Klant naam
        Dim KlantNaam As String = ""
        ' If no client row is selected or the lookup throws, the error is swallowed and the title
        ' simply carries no client part.
        Try
            KlantNaam = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlanten), "DisplayText").ToString
            If KlantNaam <> "" Then
                ReportTitle += " betreffende klant " + KlantNaam
            End If
        Catch ex As Exception

        End Try
        'Uitvoerder
        Try
            ' IsChecked is a nullable Boolean, and an unset state counts as unchecked here.
            If chkTab2FilterUitvoerder.IsChecked Then
                ReportTitle += "  (uitvoerder = " + App.PersoneelsID + ")"
            End If
        Catch ex As Exception

        End Try


        ' An empty value and the " Alle categorieën" entry (note the leading space) both produce
        ' the subtitle " - alle categorieën".
        Dim strCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorie), "Categorie").ToString
        'optionele filter op categorie
        If strCategorie <> "" AndAlso strCategorie <> " Alle categorieën" Then
            ReportSubTitle += " - gefilterd op categorie " + strCategorie
        Else
            ReportSubTitle += " - alle categorieën"
        End If
        ' The report is filled from priv_PMdtLijstWerkzaamheden, bound under the given table and
        ' dataset names.
        FunctiesLocal.GenereerRapportInFrmReport(PMdb, "tblVoortgangPerKlant", "dsVoortgang_tblVoortgangPerKlant", "rptVoortgangOverzichtVisueel", ReportTitle, ReportSubTitle, "", priv_PMdtLijstWerkzaamheden)

        ' Setting OverrideCursor to Nothing hands cursor control back to the individual elements.
        f.Close()
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Reports the notes found on the notes tab (tab 5), as listed, with the year and the search text in the title.
    ''' </summary>
    Private Sub AantekeningenNaarRapport()
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        Dim f As New frmMsgBox
        f.txtMsg.Text = "Bezig met initialisatie van rapport..."
        f.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht"
        f.Show()
        PMmisc.DoEvents()

        Dim ReportTitle As String = "Aantekeningen voortgang"
        Try
            ' If no year is selected or its text is not numeric, the title stays without a year.
            ReportTitle += " " + CInt(CType(cmbJarenAantekening.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString).ToString
        Catch ex As Exception
        End Try
        Dim ReportSubTitle As String = ""
        ' Search text that is only whitespace adds no subtitle.
        If txtZoekTekst.Text.Trim <> "" Then
            ReportSubTitle += " - gezocht op '" + txtZoekTekst.Text.Trim + "'"
        End If
        FunctiesLocal.GenereerRapportInFrmReport(PMdb, "tblAantekeningen", "dsVoortgang_tblAantekeningen", "rptAantekeningen", ReportTitle, ReportSubTitle, "", priv_PMdtAantekeningen)

        f.Close()
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#Region "Properties"

#End Region

End Class
