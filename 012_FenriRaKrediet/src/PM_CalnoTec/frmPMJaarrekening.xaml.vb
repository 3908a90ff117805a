' Drives the explanatory popups of an annual report window for balance-sheet, profit-and-loss and
' other-disclosure items. Click handlers copy a main-form total into the matching popup and open
' it at the mouse, and lost-focus handlers send each edit to CheckDataIndividueleTextBox together
' with the data table and the one container it belongs to. Handlers talk to the shared helpers
' through window fields (currentTextBox, currentID, currentDataTable, currentListView), so these
' must be set before the helper call. Closing the other-disclosures popup recomputes the FTE
' totals and copies partner names into the equity tables of both periods. A country picker dialog
' turns a selected row's country name into a code and back.
Imports BRANODEX.Services
Imports System.Windows
Imports BRANODEX.Domain
Imports System.Data
Imports BRANODEX.Configuration
Imports BRANODEX.Services.Relations
Imports System.Windows.Input
Imports System.Windows.Controls
Imports BRANODEX.Domain.Annual
Imports BRANODEX.Services.Services
Imports PM_CalnoTec.PMmisc


Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits Window

    ''' <summary>
    ''' Copies the main-form total into the popup's total box before opening it, so the popup shows
    ''' the current figure. Any exception from the copy is ignored, so the popup still opens.
    ''' </summary>
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingBalansHandelsvorderingenTotaal.Text = txtTradeReceivables.Text
        Catch ex As Exception
        End Try

        ' The popup opens at the mouse pointer, and with StaysOpen False it closes as soon as the
        ' user clicks outside it.
        PopupToelichtingBalansHandelsvorderingen.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True
    End Sub

    ''' <summary>
    ''' The edited box is stored in currentTextBox before the call because
    ''' CheckDataIndividueleTextBox is not given the box itself. In this file each such call passes
    ''' the data table plus exactly one of a grid, a popup or a list view, and Nothing for the other
    ''' two.
    ''' </summary>
    Private Sub txtTradeReceivablesNominal_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)
    End Sub

    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception
        End Try
        ' The share-capital tooltip is refreshed on every open, so it reflects the active relation
        ' and the period chosen at that moment.
        ZetToolTipAandelenkapitaal()

        PopupToelichtingBalansAandelenkapitaal.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True
    End Sub

    Private Sub txtShareCapitalDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)
    End Sub

    ''' <summary>
    ''' Passes the double-clicked box and the popup that holds it to ToonZoomVenster.
    ''' </summary>
    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingBalansAandelenkapitaal)
    End Sub

    ''' <summary>
    ''' Builds the tooltip for the share-capital grid from PMfuncties.HaalToopTipAandelenkapitaal
    ''' for the active relation and period. Non-empty text gets a Dutch label naming the period, and
    ''' empty text clears the tooltip. When iActieveRelatieID equals Nothing (the default value of
    ''' its type), the method does nothing, so an earlier tooltip stays in place.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()
        If iActieveRelatieID <> Nothing Then
            Dim sToolTip As String = PMfuncties.HaalToopTipAandelenkapitaal(PMdb, iActieveRelatieID, bVorigePeriode)
            If sToolTip <> "" Then
                ' With bVorigePeriode True, the text starts with "Aandelenkapitaal (vorige
                ' periode) in PM-Record:" followed by the fetched text. With False, "huidige
                ' periode" is used instead.
                sToolTip = "Aandelenkapitaal (" + IIf(bVorigePeriode = True, "vorige periode", "huidige periode") + ") in PM-Record:" + sToolTip
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sToolTip
            Else
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
            End If
        End If
    End Sub


    ''' <summary>
    ''' Trade payables: the popup total comes from txtTradePayablesCurrent.
    ''' </summary>
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansHandelscrediteuren.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True
    End Sub

    Private Sub txtTradePayablesThirtyDays_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)
    End Sub

    ''' <summary>
    ''' This gross-margin field is checked against the profit-and-loss table, with
    ''' grdToelichtingWenv as its container instead of a popup.
    ''' </summary>
    Private Sub txtGrossMarginDisclosures_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Sets the shared currentID to the multi-row section's ID, in addition to currentTextBox,
    ''' before the check. The list view is passed in place of a popup.
    ''' </summary>
    Private Sub txtToelichtingWenvWaarde_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)
    End Sub

    ''' <summary>
    ''' ContextMenuOpen takes no arguments, so the ID, table and list view it should use are loaded
    ''' into the shared fields first. The other context-menu handlers below call it without setting
    ''' these fields, so for them it sees whatever values were last stored.
    ''' </summary>
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = CType(sender, ListView)
        ContextMenuOpen()
    End Sub


    ''' <summary>
    ''' Other operating income: the same copy-then-open pattern, using the profit-and-loss popup for
    ''' this item.
    ''' </summary>
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOtherOperatingIncome.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True
    End Sub

    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)
    End Sub

    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub

    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtOutsourcedWork.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVKostenUitbesteedWerk.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True
    End Sub

    Private Sub txtOutsourcedWork_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)
    End Sub

    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvLonenEnSalarissenTotaal.Text = txtWagesSalaries.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVLonenEnSalarissen.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVLonenEnSalarissen.StaysOpen = False
        PopupToelichtingWenVLonenEnSalarissen.IsOpen = True
    End Sub

    Private Sub txtWagesSalariesDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVLonenEnSalarissen, Nothing)
    End Sub

    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVLonenEnSalarissen)
    End Sub

    ''' <summary>
    ''' Depreciation and amortisation: the total is taken from the combined tangible/intangible box.
    ''' </summary>
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True
    End Sub

    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)
    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub


    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtImpairmentIntangibleAssetsTangibleAssets.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True
    End Sub

    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)
    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub

    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOtherOperatingExpenses.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVOverigeBedrijfskosten.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True
    End Sub

    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)
    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub

    ''' <summary>
    ''' Interest income: the total comes from txtInterestIncomeRelatedIncome.
    ''' </summary>
    Private Sub cmdToelichtingWenvRentebaten_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvRentebatenTotaal.Text = txtInterestIncomeRelatedIncome.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVRentebaten.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVRentebaten.StaysOpen = False
        PopupToelichtingWenVRentebaten.IsOpen = True
    End Sub

    Private Sub txtInterestIncomeRelatedIncomeDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVRentebaten, Nothing)
    End Sub

    Private Sub txtInterestIncomeRelatedIncomeDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVRentebaten)
    End Sub

    Private Sub cmdToelichtingWenvRentelasten_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvRentelastenTotaal.Text = txtInterestExpensesRelatedExpenses.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVRentelasten.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVRentelasten.StaysOpen = False
        PopupToelichtingWenVRentelasten.IsOpen = True
    End Sub

    Private Sub txtInterestExpensesRelatedExpensesDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVRentelasten, Nothing)
    End Sub
    Private Sub txtInterestExpensesRelatedExpensesDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVRentelasten)
    End Sub

    ''' <summary>
    ''' Share in results of participations: the total comes from
    ''' txtShareInResultsSubsidiariesParticipatingInterests.
    ''' </summary>
    Private Sub cmdToelichtingWenvAandeelResultaatDeelnemingen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvAandeelResultaatDeelnemingenTotaal.Text = txtShareInResultsSubsidiariesParticipatingInterests.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVAandeelResultaatDeelnemingen.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAandeelResultaatDeelnemingen.StaysOpen = False
        PopupToelichtingWenVAandeelResultaatDeelnemingen.IsOpen = True
    End Sub

    Private Sub txtShareInResultsSubsidiariesParticipatingInterestsDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAandeelResultaatDeelnemingen, Nothing)
    End Sub
    Private Sub txtShareInResultsSubsidiariesParticipatingInterestsDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVAandeelResultaatDeelnemingen)
    End Sub


    ''' <summary>
    ''' This field belongs to the single-value other-disclosures table and is checked with
    ''' grdOverigeToelichtingen as its container.
    ''' </summary>
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Several specification buttons share one popup, so the button's name is passed to
    ''' ShowJuistePopup along with that shared popup.
    ''' </summary>
    Private Sub cmdManagingDirectorsSpecification_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim cmdTekst As Button = CType(sender, Button)
        ShowJuistePopup(cmdTekst.Name, PopupOverigeToelichtingen)
    End Sub


    ''' <summary>
    ''' Values entered inside the shared other-disclosures popup are checked against the multi-row
    ''' table, not the single-value one.
    ''' </summary>
    Private Sub txtOverigeToelichtingenWaarde_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub

    ''' <summary>
    ''' Parses the typed text as a date and rewrites it in the sFormaatDatum format before the check
    ''' runs. Text that does not parse, including an empty box, makes Convert.ToDateTime throw and
    ''' is left as typed.
    ''' </summary>
    Private Sub txtDateOfBirthDirector_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim dtDatum As TextBox = CType(sender, TextBox)
            dtDatum.Text = Convert.ToDateTime(dtDatum.Text).ToString(sFormaatDatum)
        Catch ex As Exception
        End Try

        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub

    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' When the popup closes, the FTE totals are recomputed first. The partner sync then runs only
    ''' if the last section worked on was the partners specification.
    ''' </summary>
    Private Sub PopupOverigeToelichtingen_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        ZetTotaalAantalOverigeToelichtingen()
        ' Indien de partners/vennoten worden aangepast ook aanpassen in de equity bij toelichting op de balans
        If currentID = cmdPartnersSpecification.Name.Substring(3) Then
            GelijkTrekkenVennotenToelichtingBalans()
        End If
    End Sub

    ''' <summary>
    ''' Makes the personal-equity rows in both balance-sheet multi-row tables match the partner rows
    ''' of the other-disclosures table by name. Names are trimmed in place in both tables while
    ''' comparing, so the sync also rewrites stored names without surrounding spaces. Matching is
    ''' exact string equality after trimming.
    ''' </summary>
    Private Sub GelijkTrekkenVennotenToelichtingBalans()
        Dim sPartnerID As String = cmdPartnersSpecification.Name.Substring(3)
        Dim sPartnerrCapitalID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        Dim sPartnerNaam As String = ""
        Dim sPartnerrCapitalNaam As String = ""
        Dim datatableIndexToelichtingBalan As DataTable = Nothing

        ' Pass 1 handles the current-period table and pass 2 the previous-period table, so both
        ' periods end up with the same partner list.
        For index As Integer = 1 To 2
            If index = 1 Then
                datatableIndexToelichtingBalan = virtualPMdtToelichtingBalansMeervoudig
            ElseIf index = 2 Then
                datatableIndexToelichtingBalan = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
            End If

            ' Alle rijen van equity personal uit de tabel verwijderen die niet in partners voorkomen
            For Each dRow As DataRow In datatableIndexToelichtingBalan.Select("ID='" + sPartnerrCapitalID + "'")
                Dim bGevonden As Boolean = False
                dRow.Item("bank_PartnerName") = dRow.Item("bank_PartnerName").ToString.Trim

                sPartnerrCapitalNaam = dRow.Item("bank_PartnerName").ToString

                For Each dRowDirectors As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" + sPartnerID + "'")
                    dRowDirectors.Item("PartnerName") = dRowDirectors.Item("PartnerName").ToString.Trim
                    sPartnerNaam = dRowDirectors.Item("PartnerName").ToString

                    If sPartnerNaam = sPartnerrCapitalNaam Then
                        bGevonden = True
                        Exit For
                    End If
                Next

                If bGevonden = False Then
                    ' Delete removes a newly added row at once and only marks other rows as
                    ' deleted. Either way, Select with a filter skips the row in the second pass,
                    ' because it returns current rows only.
                    dRow.Delete()
                End If
            Next

            ' Alle partners toevoegen die niet voorkomen in equity personal
            For Each dRowDirectors As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" + sPartnerID + "'")
                Dim bGevonden As Boolean = False
                dRowDirectors.Item("PartnerName") = dRowDirectors.Item("PartnerName").ToString.Trim
                sPartnerNaam = dRowDirectors.Item("PartnerName").ToString

                For Each dRow As DataRow In datatableIndexToelichtingBalan.Select("ID='" + sPartnerrCapitalID + "'")
                    dRow.Item("bank_PartnerName") = dRow.Item("bank_PartnerName").ToString.Trim

                    sPartnerrCapitalNaam = dRow.Item("bank_PartnerName").ToString

                    If sPartnerrCapitalNaam = sPartnerNaam Then
                        bGevonden = True
                        Exit For
                    End If
                Next

                ' A partner with an empty name is never copied over. The new row gets the equity
                ' section ID, a fresh GUID and the name, and its other columns keep their
                ' defaults.
                If bGevonden = False And sPartnerNaam <> "" Then
                    Dim dRowNew As DataRow = datatableIndexToelichtingBalan.NewRow()
                    Dim sGUID = Guid.NewGuid.ToString
                    dRowNew.Item("ID") = sPartnerrCapitalID
                    dRowNew.Item("GUID") = sGUID
                    dRowNew.Item("bank_PartnerName") = sPartnerNaam
                    datatableIndexToelichtingBalan.Rows.Add(dRowNew)
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Only the managing-directors and partners sections have an FTE total. The count from
    ''' HaalAantalUitDataTable is formatted with two decimals (2 becomes "2.00") and written to the
    ''' matching FTE box. The outer test and the Select Case check the same ID, because the local
    ''' variable is a copy of sOverigeToelichtingenMeervoudigID.
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()

        Dim sManagingDirectorAantalID As String = sOverigeToelichtingenMeervoudigID
        If sManagingDirectorAantalID = "ManagingDirectorsSpecification" OrElse sManagingDirectorAantalID = "PartnersSpecification" Then
            Dim sAantal As String = Format(HaalAantalUitDataTable(Nothing, ""), "0.00").ToString

            Select Case sOverigeToelichtingenMeervoudigID
                Case "ManagingDirectorsSpecification"
                    txtNumberOfDirectorsInFTEs.Text = sAantal
                Case "PartnersSpecification"
                    txtNumberOfPartnersInFTEs.Text = sAantal
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Articles-of-association field: checked against the other-data table, with grdOverigeGegevens
    ''' as its container.
    ''' </summary>
    Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)
    End Sub

    Private Sub chkOverigeGegevensVerklaring_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ZichtbaarheidOverigeGegevens()
    End Sub

    ''' <summary>
    ''' For legal forms other than the two named ones, the checkbox only enables or disables the
    ''' auditor's report box. For those two forms it swaps between the statement info and button and
    ''' the reason-for-no-report fields. An unset IsChecked (Nothing) counts as False in these If
    ''' tests.
    ''' </summary>
    Private Sub ZichtbaarheidOverigeGegevens()
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            If chkOverigeGegevensVerklaring.IsChecked Then
                txtAuditorsReport_N.IsEnabled = True
            Else
                txtAuditorsReport_N.IsEnabled = False
            End If
        Else
            If chkOverigeGegevensVerklaring.IsChecked Then
                txtInfoOverigeGegevensVerklaring.Visibility = Visibility.Visible
                cmdOverigeGegevensVerklaring.Visibility = Visibility.Visible
                txtInfoAuditorsReportReasonNoReport.Visibility = Visibility.Hidden
                txtAuditorsReportReasonNoReport.Visibility = Visibility.Hidden
            Else
                txtInfoOverigeGegevensVerklaring.Visibility = Visibility.Hidden
                cmdOverigeGegevensVerklaring.Visibility = Visibility.Hidden
                txtAuditorsReportReasonNoReport.Visibility = Visibility.Visible
                txtInfoAuditorsReportReasonNoReport.Visibility = Visibility.Visible
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values inside the other-data popup are checked against its multi-row table, with that popup
    ''' as container.
    ''' </summary>
    Private Sub txtOverigeGegevensWaarde_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevensMeervoudig, Nothing, PopupOverigeGegevens, Nothing)
    End Sub


    ''' <summary>
    ''' The pressed button's name selects which section ShowJuistePopup shows in the shared
    ''' other-data popup.
    ''' </summary>
    Private Sub cmdSpecialArticlesAssociationControlStructure_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim cmdTekst As Button = CType(sender, Button)
        ShowJuistePopup(cmdTekst.Name, PopupOverigeGegevens)
    End Sub


    Private Sub lvwBalansWenv_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    Private Sub lvwOverigeGegevens_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub


    ''' <summary>
    ''' StaysOpen is True while the modal picker runs, so the popup does not close when the dialog
    ''' takes focus. It is set back to False afterwards to restore click-outside closing.
    ''' </summary>
    Private Sub cmdPopupOverigeGegevensLandcode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        PopupOverigeGegevens.StaysOpen = True
        ShowPopupLandcodesListViewAlleenNaamLand(lvwOverigeGegevens, "BranchOfficesCountry")
        PopupOverigeGegevens.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Takes the country name in column sKolom of the list view's selected row, finds its Alpha3
    ''' code to preselect, and shows LandcodePicker near the mouse. The chosen code is then mapped
    ''' back to a name and written into that column. With no selected row, nothing happens.
    ''' </summary>
    Private Sub ShowPopupLandcodesListViewAlleenNaamLand(ByVal lvw As ListView, ByVal sKolom As String)
        Dim dRowGeselecteerd As DataRow = Nothing
        Dim sNaamLand As String = ""
        Dim sLandAlpha3 As String = ""

        ' Lookup errors are ignored and leave dRowGeselecteerd as Nothing or the name empty, which
        ' the checks below handle.
        Try
            dRowGeselecteerd = PMmisc.GetSelectedDataRowFromListView(lvw)
            sNaamLand = PMmisc.GetValueFromSelectedRow(dRowGeselecteerd, sKolom)
        Catch ex As Exception
        End Try

        If dRowGeselecteerd IsNot Nothing Then
            Dim sLandcode As String = ""

            If sNaamLand <> "" Then
                ' Single quotes are doubled so the name forms a valid literal in the Select
                ' filter. The loop checks again with exact equality, because a DataTable filter
                ' can match without regard to case, depending on the table's CaseSensitive
                ' setting.
                Dim ArrRow As DataRow() = PMfuncties.PMdtLandCodes.Select("Naam='" + sNaamLand.Replace("'", "''") + "'")
                For Each foundRow As DataRow In ArrRow
                    If foundRow.Item("Naam").ToString = sNaamLand Then
                        sLandcode = foundRow.Item("Alpha3").ToString
                        Exit For
                    End If
                Next
            End If

            ' The dialog opens 20 units right of and 180 above the cursor's screen position.
            Dim objPoint As Point = Me.PointToScreen(Mouse.GetPosition(Me))
            Dim dlgLandcodes As New LandcodePicker(sLandcode) With {
                                    .Left = objPoint.X + 20,
                                    .Top = objPoint.Y - 180
                                }

            ' The filter is set on the shared table's default view before binding, so the picker
            ' lists only Type=1 rows. The filter stays set on that view after the dialog closes.
            PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
            dlgLandcodes.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes

            ' The window is dimmed while the modal dialog is open and set back to full opacity
            ' once it returns.
            Me.Opacity = 0.8
            dlgLandcodes.ShowDialog()
            Me.Opacity = 1

            sLandcode = dlgLandcodes.sLandcode
            sNaamLand = ""

            ' A result of "Annuleren" leaves the row unchanged. An empty code, or a code not found
            ' among the Type=1 rows, writes an empty name into the column.
            If sLandcode <> "Annuleren" Then
                If sLandcode <> "" Then
                    Dim ArrRow As DataRow() = PMfuncties.PMdtLandCodes.Select("Type=1")
                    For Each foundRow As DataRow In ArrRow
                        If foundRow.Item("Alpha3").ToString = sLandcode Then
                            sNaamLand = foundRow.Item("Naam").ToString
                            Exit For
                        End If
                    Next
                End If

                dRowGeselecteerd.Item(sKolom) = sNaamLand
            End If
        End If
    End Sub

    ''' <summary>
    ''' The auditor's-statement popup opens at the mouse and closes on an outside click. It has no
    ''' total to copy.
    ''' </summary>
    Private Sub cmdOverigeGegevensVerklaring_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        PopupOverigeGegevensVerklaring.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupOverigeGegevensVerklaring.StaysOpen = False
        PopupOverigeGegevensVerklaring.IsOpen = True
    End Sub

End Class
End Namespace
