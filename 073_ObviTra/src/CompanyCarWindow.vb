' Handles the events of a company-car editing window. It lets the user pick a supplier through a
' search dialog, opens related web pages and PDF documents, and keeps derived figures current
' while fields are edited. The lease and ownership sections recalculate terms and monthly costs
' whenever one of their inputs changes, through BerekenLooptijd, BerekenMaandkostenLease and
' BerekenMaandKostenEigendom. A grid of periods, backed by PMdtPeriodegegevens, can gain one
' unsaved new row at a time or lose its selected row, and edits to it trigger the per-period
' addition and VAT calculations. Several LostKeyboardFocus handlers move entry on to a fixed next
' tab and control.
Imports System.Windows
Imports System.Windows.Input
Imports ObviTra.PMmisc

Partial Public Class CompanyCarWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Opens a relation search limited to suppliers and puts the chosen relation into
    ''' cmbLeveranciers. The combo is left alone when the dialog returns ID 0 or the ID that is
    ''' already selected. When the ID is not among the combo's items, SelectedIndex stays -1 and the
    ''' user is asked to choose again.
    ''' </summary>
    Private Sub imgLeverancierZoeken_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Try
            Dim objPopup As New BRANODEX.CompositeControls.ZoekRelatie(New BRANODEX.CompositeControls.ZoekRelatieFilter With {.IsLeverancierOn = True})

            With objPopup
                .ShowInTaskbar = False
            End With

            Try

                objPopup.ShowDialog()

            Catch sys As System.Runtime.InteropServices.SEHException
                ' A native SEH fault in the dialog resets both cursors before it is logged and
                ' shown. Other exceptions are ignored, and in both cases execution goes on to read
                ' CurrentRelatie below.
                Me.Cursor = Cursors.Arrow
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                BRANODEX.Services.LoggingService.Current.Log(sys)
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een systeemfout opgetreden.", sys.ToString(), Nothing)
            Catch ext As Exception

            End Try

            ' An ID of 0 is treated as no choice, so the current selection stays.
            If objPopup.CurrentRelatie.ID = 0 Then Exit Sub

            Dim iGeslecteerdeRelatieID As Integer = 0
            Try
                ' When nothing is selected or the value does not convert, the ID stays 0, so any
                ' chosen relation counts as a change.
                iGeslecteerdeRelatieID = CType(cmbLeveranciers.SelectedValue, Integer)
            Catch ex As Exception

            End Try

            'BEGIN: Check if the customer selected the same as before.
            If objPopup.CurrentRelatie.ID = iGeslecteerdeRelatieID Then Exit Sub
            'END: Check if the customer selected the same as before.

            cmbLeveranciers.SelectedValue = objPopup.CurrentRelatie.ID

            ' In WPF, assigning a SelectedValue that matches no item leaves SelectedIndex at -1,
            ' and that is how a relation outside the list is detected.
            If cmbLeveranciers.SelectedIndex = -1 Then ' The chosen ID was not found in cmbLeveranciers...
                PMmisc.msgBoxInfo("De door u gekozen relatie komt niet voor in de klantenlijst van vandaag! U dient een andere keuze te maken.", MessageBoxButton.OK, Me)

            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' With own-property checked, the starting value is filled from the consumer-price text only
    ''' while it is still empty, so a value the user already typed is kept.
    ''' </summary>
    Private Sub txtCataloguswaarde_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        If chkLease.IsChecked = True Then

            If chkEigendomNaLeaseJN.IsChecked = True Then

            End If

        End If

        If chkEigen.IsChecked = True Then

            If txtBeginwaardeEigendom.Text = "" Then
                txtBeginwaardeEigendom.Text = txtConsumentenprijs.Text

            End If

        End If

    End Sub

    Private Sub txtConsumentenprijs_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

    End Sub

    Private Sub txtBPM_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Leaving the remarks field wraps entry back to the first tab and the vehicle-type combo.
    ''' </summary>
    Private Sub txtOpmerkingen_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)

        tabCtrl.SelectedIndex = 0
        cmbVoertuigtype.Focus()

    End Sub

    ''' <summary>
    ''' Reads the selected supplier's internet address from tblNAW and passes it to Process.Start,
    ''' which opens it with the system's default handler. A missing selection, a failed conversion
    ''' or a failed lookup ends in the Catch, and nothing opens.
    ''' </summary>
    Private Sub cmdWebsiteLeasemaatschappij_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        Try
            Dim iLeverancierID As Integer = CType(cmbLeveranciers.SelectedValue, Integer)
            Process.Start(_database.GetValue("[Internet-adres]", "tblNAW", "RelatieID=" & iLeverancierID & "").ToString())
        Catch ex As Exception

        End Try
        ' The reset runs after the Try block, so the cursor is restored whether or not the page
        ' opened.
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' The fuel-card box enables and focuses the fuel advance field. When unchecked, the field is
    ''' dimmed to half opacity, disabled and reset to 0.
    ''' </summary>
    Private Sub chkTankpasJa_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If chkTankpasJa.IsChecked = True Then
            lblVoorschotPerMaand.Opacity = 1
            txtVoorschotBrandstofLease.Opacity = 1
            txtVoorschotBrandstofLease.IsEnabled = True
            txtVoorschotBrandstofLease.Focus()

        Else
            lblVoorschotPerMaand.Opacity = 0.5
            ' Changing the text fires txtVoorschotBrandstofLease_TextChanged, so the lease monthly
            ' total is recalculated without the fuel advance.
            txtVoorschotBrandstofLease.Text = 0
            txtVoorschotBrandstofLease.IsEnabled = False
            txtVoorschotBrandstofLease.Opacity = 0.5

        End If

    End Sub

    ''' <summary>
    ''' A disabled fuel advance field cannot take focus, so entry jumps straight to the dates tab
    ''' here. When the field is enabled, its own LostFocus handler makes the jump after it.
    ''' </summary>
    Private Sub txtMinderprijsKilometersLease_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)

        If txtVoorschotBrandstofLease.IsEnabled = False Then
            tabCtrl.SelectedIndex = 1 'tabDatums
            cmbContactpersonen.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Moves entry on to the dates tab (index 1) and its contact-person combo.
    ''' </summary>
    Private Sub txtVoorschotBrandstofLease_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        tabCtrl.SelectedIndex = 1 'tabDatums
        cmbContactpersonen.Focus()

    End Sub

    ''' <summary>
    ''' Fills the lease term only when both dates are set and the start is strictly earlier than the
    ''' end. Equal or reversed dates, or a missing date, show "0". The end-date handler repeats
    ''' this, so changing either picker updates the term.
    ''' </summary>
    Private Sub dpIngangsdatumLease_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        If dpIngangsdatumLease.SelectedDate.HasValue = True AndAlso dpEinddatumLease.SelectedDate.HasValue = True Then
            If dpIngangsdatumLease.SelectedDate.Value < dpEinddatumLease.SelectedDate.Value Then
                FunctiesLocal.BerekenLooptijd(dpIngangsdatumLease.SelectedDate.Value, dpEinddatumLease.SelectedDate.Value, txtLooptijdLease_Berekening)

            Else
                txtLooptijdLease_Berekening.Text = "0"
            End If
        Else
            txtLooptijdLease_Berekening.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' Mirror of dpIngangsdatumLease_SelectedDateChanged, triggered from the other picker.
    ''' </summary>
    Private Sub dpEinddatumLease_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        If dpIngangsdatumLease.SelectedDate.HasValue = True AndAlso dpEinddatumLease.SelectedDate.HasValue = True Then
            If dpIngangsdatumLease.SelectedDate.Value < dpEinddatumLease.SelectedDate.Value Then
                FunctiesLocal.BerekenLooptijd(dpIngangsdatumLease.SelectedDate.Value, dpEinddatumLease.SelectedDate.Value, txtLooptijdLease_Berekening)

            Else
                txtLooptijdLease_Berekening.Text = "0"

            End If
        Else
            txtLooptijdLease_Berekening.Text = "0"

        End If

    End Sub

    ''' <summary>
    ''' Each change to the monthly amount or the fuel advance rebuilds the lease total text.
    ''' </summary>
    Private Sub txtMaandbedragLease_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        BerekenMaandkostenLease()

    End Sub

    Private Sub txtVoorschotBrandstofLease_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        BerekenMaandkostenLease()

    End Sub

    ''' <summary>
    ''' Adds the monthly lease amount and the fuel advance and shows the sum formatted with
    ''' "#,##0.00" in the current culture. For example, 1234.5 plus 100 gives 1334.5, shown as
    ''' "1,334.50" under a comma-grouping culture. If either text does not convert to Decimal (an
    ''' empty box, for instance), the Catch is reached and the previous text stays.
    ''' </summary>
    Private Sub BerekenMaandkostenLease()

        Try
            Dim decMaandbedragLease As Decimal = CType(txtMaandbedragLease.Text, Decimal)
            Dim decVoorschotbrandstofLease As Decimal = CType(txtVoorschotBrandstofLease.Text, Decimal)

            Dim decTotaleMaandkosten As Decimal = Decimal.Add(decMaandbedragLease, decVoorschotbrandstofLease)

            Dim strTotaleMaandbedrag As String = decTotaleMaandkosten.ToString("#,##0.00")
            txtBerekeningMaandkostenLease.Text = "Maandkosten voor de organisatie: € " & strTotaleMaandbedrag

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same term logic as the lease pickers, applied to the ownership dates. Afterwards it always
    ''' recalculates the monthly ownership costs, including when the term was just set to "0".
    ''' </summary>
    Private Sub dpBegindatumEigendom_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        If dpBegindatumEigendom.SelectedDate.HasValue = True AndAlso dpEinddatumEigendom.SelectedDate.HasValue = True Then
            If dpBegindatumEigendom.SelectedDate.Value < dpEinddatumEigendom.SelectedDate.Value Then
                FunctiesLocal.BerekenLooptijd(dpBegindatumEigendom.SelectedDate.Value, dpEinddatumEigendom.SelectedDate.Value, txtLooptijdEigendom_Berekening)

            Else
                txtLooptijdEigendom_Berekening.Text = "0"
            End If
        Else
            txtLooptijdEigendom_Berekening.Text = "0"
        End If

        BerekenMaandKostenEigendom()

    End Sub

    ''' <summary>
    ''' Mirror of dpBegindatumEigendom_SelectedDateChanged, so either ownership date updates both
    ''' the term and the costs.
    ''' </summary>
    Private Sub dpEinddatumEigendom_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        If dpBegindatumEigendom.SelectedDate.HasValue = True AndAlso dpEinddatumEigendom.SelectedDate.HasValue = True Then
            If dpBegindatumEigendom.SelectedDate.Value < dpEinddatumEigendom.SelectedDate.Value Then
                FunctiesLocal.BerekenLooptijd(dpBegindatumEigendom.SelectedDate.Value, dpEinddatumEigendom.SelectedDate.Value, txtLooptijdEigendom_Berekening)

            Else
                txtLooptijdEigendom_Berekening.Text = "0"
            End If
        Else
            txtLooptijdEigendom_Berekening.Text = "0"
        End If

        BerekenMaandKostenEigendom()

    End Sub

    ''' <summary>
    ''' Every ownership input funnels into BerekenMaandKostenEigendom, which keeps the monthly
    ''' figure in line with what is typed.
    ''' </summary>
    Private Sub txtBeginwaardeEigendom_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        BerekenMaandKostenEigendom()

    End Sub

    Private Sub txtRestwaardeEigendom_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        BerekenMaandKostenEigendom()

    End Sub

    ''' <summary>
    ''' Looks up the selected loan's monthly repayment and monthly interest in
    ''' tblPersoneelEigenLeningen and shows each as euro text, then recalculates the costs. If the
    ''' first lookup fails, nothing changes. If only the second fails, the repayment is already
    ''' shown but the costs are not recalculated.
    ''' </summary>
    Private Sub cmbLeningEigendom_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            Dim iLeningID As Integer = CType(cmbLeningEigendom.SelectedValue, Integer)

            Dim decAflossingsbedragMaand As Decimal = CType(_database.GetValue("AflossingMaand", "tblPersoneelEigenLeningen", "ID=" & iLeningID & ""), Decimal)
            txtAflossingbedragMnd.Text = String.Concat("€  ", decAflossingsbedragMaand.ToString("#,##0.00"))

            Dim decRentebedragMaand As Decimal = CType(_database.GetValue("RentevergoedingMaand", "tblPersoneelEigenLeningen", "ID=" & iLeningID & ""), Decimal)
            txtRentebedragMnd.Text = String.Concat("€  ", decRentebedragMaand.ToString("#,##0.00"))

            BerekenMaandKostenEigendom()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turns the annual premium of the selected insurance into a monthly amount before showing it
    ''' and recalculating the costs.
    ''' </summary>
    Private Sub cmbVerzekeringEigendom_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            Dim iVerzekeringID As Integer = CType(cmbVerzekeringEigendom.SelectedValue, Integer)

            Dim decVerzekeringsbedragJaar As Decimal = CType(_database.GetValue("Jaarpremie", "tblPersoneelEigenVerzekeringen", "ID=" & iVerzekeringID & ""), Decimal)
            ' Divides by 12 and rounds to two decimals, so 1000 becomes 83.33. Math.Round on a
            ' Decimal rounds halves to even, so 0.125 gives 0.12.
            decVerzekeringsbedragJaar = Math.Round(decVerzekeringsbedragJaar / 12, 2)
            txtVerzekeringbedragMnd.Text = String.Concat("€  ", decVerzekeringsbedragJaar.ToString("#,##0.00"))

            BerekenMaandKostenEigendom()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Takes VerzekeringDocID from the PMdtgegevens row whose ID equals _vehicleId and opens that
    ''' document. If several rows match, the last one wins. If none match, OpenPDF receives 0. A
    ''' DBNull in the column fails the conversion and opens nothing.
    ''' </summary>
    Private Sub btnToonPDFVerzekering_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Try
            Dim iPDFDocID As Integer = 0

            With _vehicleId
                For Each dr As DataRow In PMdtgegevens.Select("ID= " & _vehicleId & "")
                    iPDFDocID = CType(dr("VerzekeringDocID"), Integer)
                Next
            End With

            OpenPDF(iPDFDocID)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same lookup as btnToonPDFVerzekering_Click, using the LeningDocID column.
    ''' </summary>
    Private Sub btnToonPDFLening_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Try
            Dim iPDFDocID As Integer = 0

            With _vehicleId
                For Each dr As DataRow In PMdtgegevens.Select("ID= " & _vehicleId & "")
                    iPDFDocID = CType(dr("LeningDocID"), Integer)
                Next
            End With

            OpenPDF(iPDFDocID)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtRentepercentageEigendom_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        BerekenMaandKostenEigendom()

    End Sub

    ''' <summary>
    ''' Opens an external price-list page through PMmisc.PM_ShowHelp between the wait and arrow
    ''' cursor settings.
    ''' </summary>
    Private Sub cmdInfoANWB_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        Dim strURL As String = "http://www.anwb.nl/auto/koerslijst#stap1"
        If strURL <> "" Then
            PMmisc.PM_ShowHelp(strURL)

        End If
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Opens the tax authority's information page about BPM in the browser.
    ''' </summary>
    Private Sub cmdBelastingdienstInfoBPM_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        OpenURLinBrowser("http://www.belastingdienst.nl/wps/wcm/connect/bldcontentnl/belastingdienst/prive/auto_en_vervoer/belastingen_op_auto_en_motor/bpm/")

    End Sub

    ''' <summary>
    ''' Opens the tax authority's motor-vehicle tax calculator through PM_ShowHelp, with the same
    ''' cursor handling as cmdInfoANWB_Click.
    ''' </summary>
    Private Sub cmdInfoBelastingdienstMotorrijtuigenbelasting_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        Dim strURL As String = "http://www.belastingdienst.nl/rekenhulpen/motorrijtuigenbelasting/"
        If strURL <> "" Then
            PMmisc.PM_ShowHelp(strURL)
        End If
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub txtOnderhoudskostenEigendom_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
        BerekenMaandKostenEigendom()
    End Sub

    Private Sub txtBrandstofkostenEigendom_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
        BerekenMaandKostenEigendom()
    End Sub

    ''' <summary>
    ''' Leaving the last ownership cost field moves entry on to the third tab (index 2) and its
    ''' contact-person combo.
    ''' </summary>
    Private Sub txtBrandstofkostenEigendom_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)

        tabCtrl.SelectedIndex = 2
        cmbContactpersonenEigendom.Focus()

    End Sub

    ''' <summary>
    ''' Selecting another period recalculates the monthly addition amount for it.
    ''' </summary>
    Private Sub dgPeriodes_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        BerekenBijtellingsBedragPerMnd()

    End Sub

    ''' <summary>
    ''' Reacts to a date change in the selected period row. It exits while either date is empty,
    ''' then recomputes days and months and updates the per-period addition and VAT.
    ''' </summary>
    Private Sub dpBeginDatum_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            Dim drv As DataRowView = DirectCast(dgPeriodes.SelectedItem, DataRowView) 'Get the current row..
            If drv.Item("Begindatum") Is DBNull.Value OrElse drv.Item("Einddatum") Is DBNull.Value Then Exit Sub

            ' A DBNull day count is replaced by 0 so that the comparison below can convert it.
            If drv.Item("AantalDagenPeriode") Is DBNull.Value Then
                drv.Item("AantalDagenPeriode") = 0

            End If

            Dim iAantalDagen As Integer = BerekenDagenInPeriode(CType(drv.Item("Begindatum"), Date), CType(drv.Item("Einddatum"), Date))
            Dim iAantalMaanden As Double = BerekenMaandenInPeriode(CType(drv.Item("Begindatum"), Date), CType(drv.Item("Einddatum"), Date))
            ' Both columns are written only when the day count differs, so an edit that keeps the
            ' same number of days leaves the stored months as they were.
            If iAantalDagen <> CType(drv.Item("AantalDagenPeriode"), Integer) Then
                drv.Item("AantalDagenPeriode") = iAantalDagen
                drv.Item("AantalMaandenPeriode") = iAantalMaanden
            End If

            BerekenBijtellingsBedragPerPeriode()
            BerekenBTWPrivégebruikPerPeriode()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Toggling the addition changes the per-period amount, the monthly amount and the VAT on
    ''' private use, so all three are recalculated, per-period before monthly.
    ''' </summary>
    Private Sub chkBijtellingJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        BerekenBijtellingsBedragPerPeriode()
        BerekenBijtellingsBedragPerMnd()
        BerekenBTWPrivégebruikPerPeriode()
    End Sub

    ''' <summary>
    ''' These percentage and contribution fields feed only the per-period addition, and the VAT
    ''' percentage feeds only the private-use VAT.
    ''' </summary>
    Private Sub txtBijtellingsPercentage_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
        BerekenBijtellingsBedragPerPeriode()
    End Sub


    Private Sub txtEigenBijdrageBerijder_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
        BerekenBijtellingsBedragPerPeriode()
    End Sub

    Private Sub txtBTWPercentageOverPrivegebruik_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
        BerekenBTWPrivégebruikPerPeriode()
    End Sub

    Private Sub chkKilometerregistratieJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub cmdBelastingdienstInfoBTWprivegebruik_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        OpenURLinBrowser("http://www.belastingdienst.nl/wps/wcm/connect/bldcontentnl/belastingdienst/zakelijk/btw/btw_aftrekken/btw_en_de_auto/privegebruik_auto_van_de_zaak/privegebruik_auto_van_de_zaak")

    End Sub

    ''' <summary>
    ''' Adds one new, unsaved period row with computed dates and defaults. From period 2 onward, the
    ''' settings are copied from the previous period.
    ''' </summary>
    Private Sub grdNieuwePeriode_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim iPeriode As Integer = 0
        Dim eersteDatumInPeriode As Date?
        Dim laatsteDatumInPeriode As Date

        ' Without a loaded table there is nothing to add to.
        If PMdtPeriodegegevens Is Nothing Then Exit Sub

        If PMdtPeriodegegevens.Rows.Count = 0 Then
            ' An empty table is reloaded first, and the new period is then numbered from the
            ' reloaded rows.
            GetPeriodeGegevens(True) 'Refresh the grid.

        Else
            'First check if there is not already a new record added but not yet saved...
            For Each dr As DataRow In PMdtPeriodegegevens.Rows
                ' Deleted rows are skipped because reading fields of a deleted DataRow throws.
                If dr.RowState = DataRowState.Deleted Then Continue For
                If dr("TempID").ToString <> "" AndAlso dr("TempID").ToString <> "-" Then 'Only new records have a value for the TempID field; otherwise it is either empty or a string with value "-".
                    PMmisc.msgBoxInfo("Er is al een nieuwe periode aangelegd, maar nog niet opgeslagen. Doe dit eerst s.v.p.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
            Next
        End If

        ' The number is the count of rows not deleted plus one, so three periods give period 4. The check above
        ' allows only one unsaved new period at a time.
        iPeriode = PMdtPeriodegegevens.Select().Length + 1

        'BEGIN: General dates...
        eersteDatumInPeriode = GetBeginDatumPeriode(iPeriode)
        ' An empty start date from GetBeginDatumPeriode means no further period can be made, so
        ' the user is told and no row is added.
        If Not eersteDatumInPeriode.HasValue Then
            PMmisc.msgBoxInfo("Er is geen nieuwe periode meer mogelijk!", MessageBoxButton.OK, Me)
            Exit Sub

        Else
            laatsteDatumInPeriode = GetEindDatumPeriode(eersteDatumInPeriode.Value, iPeriode)

        End If
        'END: General dates...

        Try
            Dim newRowPeriodes As DataRow = Nothing
            newRowPeriodes = PMdtPeriodegegevens.NewRow
            With newRowPeriodes
                .Item("ID") = "0" 'Set the ID to 0.
                ' Storing the current time gives TempID a value that is neither empty nor "-".
                ' This marks the row as new for the check above and lets
                ' grdVerwijderenPeriode_MouseLeftButtonUp find it by TempID.
                .Item("TempID") = DateTime.Now
                .Item("AantalDagenPeriode") = 0
                .Item("AantalMaandenPeriode") = 0
                .Item("VoertuigID") = CType(_vehicleId, Integer)
                .Item("Periode") = iPeriode
                .Item("BeginDatum") = eersteDatumInPeriode
                .Item("EindDatum") = laatsteDatumInPeriode
                .Item("LeasePeriodeJN") = IsPeriodeLeaseJN(eersteDatumInPeriode.Value, laatsteDatumInPeriode, iPeriode)
                ' Defaults are addition on, no kilometre registration and zero costs. For later
                ' periods, some of these are overwritten below.
                .Item("BijtellingJN") = 1
                .Item("KilometerregistratieJN") = 0
                .Item("Onderhoudskosten") = 0
                .Item("Brandstofkosten") = 0
                BerekenBijtellingsBedragPerPeriode()

                If iPeriode > 1 Then
                    ' Copies driver, addition settings, VAT percentage, tax amount and own
                    ' contribution from the row whose Periode is one lower, so a new period 3
                    ' inherits from period 2. If several rows match, the last one wins.
                    For Each drPrev As DataRow In PMdtPeriodegegevens.Select("Periode='" & iPeriode - 1 & "'")
                        .Item("PersoonID") = drPrev("PersoonID")
                        .Item("BijtellingJN") = drPrev("BijtellingJN")
                        .Item("Bijtellingspercentage") = drPrev("Bijtellingspercentage")
                        .Item("KilometerregistratieJN") = drPrev("KilometerregistratieJN")
                        .Item("BTWPercentageOverPrivegebruik") = drPrev("BTWPercentageOverPrivegebruik")
                        .Item("BedragHouderschapsbelasting") = drPrev("BedragHouderschapsbelasting")
                        .Item("EigenBijdrageBerijder") = drPrev("EigenBijdrageBerijder")
                    Next
                End If

            End With

            ' DataRow.NewRow only creates the row; it joins the table and the grid only at this
            ' Add.
            PMdtPeriodegegevens.Rows.Add(newRowPeriodes)

            ' Sorting by BeginDatum descending and selecting index 0 selects the row with the
            ' latest start date, which is the new row when its start follows the others.
            PMdtPeriodegegevens.DefaultView.Sort = "BeginDatum DESC"
            Me.dgPeriodes.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected period. Saved rows are matched by ID. New rows all carry ID "0" and are
    ''' matched by TempID instead. Deleting an added row removes it from the table, while a saved
    ''' row is kept with state Deleted.
    ''' </summary>
    Private Sub grdVerwijderenPeriode_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Try
            Dim drv As DataRowView = DirectCast(dgPeriodes.SelectedItem, DataRowView) 'Get the current row..
            pub_sPeriodeID = drv.Item("ID").ToString
            If pub_sPeriodeID <> "0" Then 'It is an existing record...
                For Each dr As DataRow In PMdtPeriodegegevens.Select("ID='" & pub_sPeriodeID & "'")
                    dr.Delete()
                Next
            Else 'It is a new record...
                Dim sTempID As String = drv.Item("TempID").ToString
                For Each dr As DataRow In PMdtPeriodegegevens.Select("TempID='" & sTempID & "'")
                    dr.Delete()
                Next
            End If

            ' Passing Nothing for both arguments calls the change handler directly, marking the
            ' window as changed.
            Row_Changed(Nothing, Nothing) 'If rows have been removed, then there certainly have been made changes.

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected entry of lvwDocumentatie in an external viewer. It stops with a message
    ''' when no personnel-dossier base path is set.
    ''' </summary>
    Private Sub imgToonPDF_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        If pub_sPersDosPad = "" Then
            PMmisc.msgBoxInfo("Er is geen pad opgegeven voor het personeelsdossier!" & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        Try
            'Select the row so the user can see which document is being opened.
            SelectRegel(sender)
            'Setting the processing cursor...
            Me.Cursor = Cursors.Wait
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            ' Both values come from the row that SelectRegel has just selected, so that call has
            ' to come first.
            Dim strPersoneelsDossierPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "BestandsPad").ToString
            Dim strBestandsnaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDocumentatie), "BestandsNaam").ToString

            ' The path is the base folder, the row's BestandsPad and its BestandsNaam joined by
            ' backslashes. For example, base D:\Dossiers, folder 12 and file a.pdf give
            ' D:\Dossiers\12\a.pdf.
            FunctiesLocal.OpenPDFinExterneViewer(pub_sPersDosPad & "\" & strPersoneelsDossierPad & "\" & strBestandsnaam)

        Catch ex As Exception

        End Try

        ' The reset runs after the Try block, so the cursor returns to the arrow even when opening
        ' the document failed.
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

End Class
