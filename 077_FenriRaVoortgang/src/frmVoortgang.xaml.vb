Imports System.Windows.Controls

Partial Public Class ProgressReportWindow
    Inherits System.Windows.Window


    Private Function SGetAangevinktClausule() As String

        Dim SSQLTemp As String = " And Klanten.RelatieID In ("

        ' Only rows with Aangevinkt True contribute, each RelatieID followed by a comma.
        For Each r As DataRow In PMdtVoortgangsKlantenTab3.Select("Aangevinkt=True")
            SSQLTemp &= r("RelatieID").ToString & ","
        Next

        ' Drops the trailing comma, so checked IDs 12 and 40 give " And Klanten.RelatieID In
        ' (12,40)".
        If SSQLTemp.EndsWith(",") Then
            SSQLTemp = SSQLTemp.Substring(0, SSQLTemp.Length - 1)
        Else
            SSQLTemp &= "NULL"
        End If
        SSQLTemp &= ")"
        Return SSQLTemp

    End Function

    Private Sub TijdBalkenNaarRapport()

        Me.Cursor = System.Windows.Input.Cursors.Wait
        ' OverrideCursor shows the wait cursor over every window of the application until it is
        ' reset after the report call.
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim f As New frmMsgBox
        f.txtMsg.Text = "Bezig met initialisatie van rapport..."
        f.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht"
        f.Show()
        ' Lets the message window paint before report generation blocks the UI thread.
        PMmisc.DoEvents()

        Dim sRapportTitel As String = "Voortgangsrapportage"
        Dim sRapportVestigingstext As String = ""

        ' The title always starts with the selected year. Activity and client are only appended
        ' when their lookup succeeds with non-empty text.
        Dim iPeriode As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        sRapportTitel &= " " + iPeriode.ToString

        Dim sGeselecteerdeWerkzaamheid As String = ""
        Try
            sGeselecteerdeWerkzaamheid = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodes), "DisplayText").ToString
            If sGeselecteerdeWerkzaamheid <> "" Then
                sRapportTitel &= " betreffende werkzaamheid " + sGeselecteerdeWerkzaamheid
            End If
        Catch ex As Exception
            ' Mogelijk is 'Alle werkomschrijvingen' geselecteerd, dit is het enige geval waarbij deze tabel leeg kan zijn.
            ' Er is dan geen werkomschrijving geselecteerd.
        End Try

        Dim sGeselecteerdeKlant As String = ""
        Try
            sGeselecteerdeKlant = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlanten), "DisplayText").ToString
            If sGeselecteerdeKlant <> "" Then
                sRapportTitel &= " betreffende klant " + sGeselecteerdeKlant
            End If
        Catch ex As Exception
            ' Mogelijk is 'Alle klanten' geselecteerd, dit is het enige geval waarbij deze tabel leeg kan zijn.
            ' Er is dan geen klant geselecteerd.
        End Try

        Dim sGeselecteerdeUitvoerder As String = ""
        Try
            sGeselecteerdeUitvoerder = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "NaamPersoneel").ToString
            If sGeselecteerdeUitvoerder <> "" Then
                ' The trailing newline puts any deadline text on its own line.
                sRapportVestigingstext &= "- uitvoerder = " + sGeselecteerdeUitvoerder + Environment.NewLine
            End If
        Catch ex As Exception
            ' Mogelijk is 'Alle uitvoerders' geselecteerd, dit is het enige geval waarbij deze tabel leeg kan zijn.
            ' Er is dan geen uitvoerder geselecteerd.
        End Try

        Dim sGeselecteerdeDeadline As String = ""
        Try
            sGeselecteerdeDeadline = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeadlines), "Tekst").ToString
            If sGeselecteerdeDeadline <> "" Then
                sRapportVestigingstext &= " - selectie: waar deadline '" + sGeselecteerdeDeadline + "'"
            End If

            ' This sits inside the deadline Try, so the period text is skipped whenever the
            ' deadline lookup throws. It is still added when the deadline text is empty.
            Dim ItemselectieSIVPeriode As String = CType(cmbPeriodes.SelectedItem, ComboBoxItem).Content.ToString
            sRapportVestigingstext &= " over periode " + ItemselectieSIVPeriode + " nog open staat"
        Catch ex As Exception
            ' Mogelijk is 'Alle deadlines' geselecteerd, dit is het enige geval waarbij deze tabel leeg kan zijn.
            ' Er is dan geen deadline geselecteerd.
        End Try

        Try
            PMfuncties.GenereerRapportInFrmReport(PMdb, "tblVoortgangPerKlant", "dsVoortgang_tblVoortgangPerKlant", "rptVoortgangOverzichtVisueel", sRapportTitel, sRapportVestigingstext, "", PMdtLijstWerkzaamheden)
        Finally
            ' The message window and wait cursor stay until report generation returns.
            f.Close()
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
        End Try

    End Sub

End Class
