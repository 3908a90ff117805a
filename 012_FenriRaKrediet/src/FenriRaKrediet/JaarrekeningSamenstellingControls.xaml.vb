' Handles the controls of the window where the notes to the balance sheet and the profit-and-loss
' account are entered. Each specification button opens a popup. Some go through ShowJuistePopup
' with the button's name. Others copy the related main figure into the popup's total box and open
' the popup at the mouse pointer. LostFocus handlers store the box in currentTextBox, then call
' CheckDataIndividueleTextBox with the data table and container that box belongs to. Because the
' shared helpers take few arguments, state such as currentTextBox, currentID, currentDataTable and
' currentListView must be assigned before calling them. When the other-notes popup closes, the
' director and partner counts are refreshed and partner rows are mirrored into the balance-sheet
' equity rows.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports FenriRaKrediet.PMmodules
Imports FenriRaKrediet.PMfuncties

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window
    ''' <summary>
    ''' Sets the total box for the multi-row balance-sheet specification named in
    ''' sToelichtingBalansMeervoudigID; only the rent contracts case is handled, and any other ID
    ''' leaves every box untouched.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        Select Case sToelichtingBalansMeervoudigID
            'HUUR
            Case "RentContractsSpecification"
                Dim sValue As String = ""
                ' When the count is zero the box is set to an empty string, so an empty
                ' specification shows nothing rather than "0".
                If HaalAantalUitDataTable(Nothing) <> 0 Then
                    ' The "0" format rounds to a whole number with no separators, for example a
                    ' total of 1234.56 becomes "1235".
                    sValue = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
                End If
                txtRentContracts.Text = sValue
        End Select
    End Sub
    'registergoederen
    Private Sub cmdBusinessPremisesWithSoilSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' The sender is converted implicitly, so this handler must only be wired to a Button; its
        ' name tells ShowJuistePopup which specification was clicked.
        Dim myButton As Button = sender
        ShowJuistePopup(myButton.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        ' CheckDataIndividueleTextBox is not given the box itself, so the box must be stored in
        ' currentTextBox before the call.
        currentTextBox = sender
        ' The second argument is left out here; boxes that sit in a popup pass the popup as the
        ' third argument, while boxes on a grid pass the grid as the second.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, , PopupToelichtingBalansBancairRegistergoederen)
    End Sub
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' Unlike the gross margin list view handler, this sets no current state, so
        ' ContextMenuOpen works on the current values as last assigned.
        ContextMenuOpen()
    End Sub
    'vorderingen
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton As Button = sender
        ShowJuistePopup(myButton.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, , PopupToelichtingBalansBancairVorderingen)
    End Sub
    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    'verplichtingen
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton As Button = sender
        ShowJuistePopup(myButton.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, , PopupToelichtingBalansBancairVerplichtingen)
    End Sub
    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    'basis
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)
        ' The main figure is copied into the popup's total box so the popup shows the amount it
        ' explains; any exception is swallowed so the popup still opens.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception
        End Try
        ' MousePoint places the popup at the pointer, and StaysOpen set to False closes it as soon
        ' as the user clicks outside it.
        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True
    End Sub
    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, , PopupToelichtingBalansVasteBedrijfsmiddelen)
    End Sub
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern as the fixed assets popup, here for the other securities
            ' figure.
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansOverigeEffecten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True
    End Sub
    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, , PopupToelichtingBalansOverigeEffecten)
    End Sub
    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Passes the double-clicked box together with the popup that holds it, so the zoom view is
        ' tied to that popup.
        ToonZoomVenster(sender, PopupToelichtingBalansOverigeEffecten)
    End Sub
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' The first total mirrors the balance figure, and the second holds the
            ' AlgemeneOpTelling result over the thirty, sixty, ninety and over-ninety-day boxes,
            ' so the two can be compared.
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text,
                                                                                 txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text, "")
        Catch ex As Exception
        End Try
        PopupToelichtingBalansHandelsvorderingen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True
    End Sub
    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, , PopupToelichtingBalansHandelsvorderingen)
    End Sub

    'aandelenkapitaal
    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception
        End Try
        ' The tooltip is refreshed before opening, so the popup grid shows the share capital text
        ' for the current relation and period.
        ZetToolTipAandelenkapitaal()
        PopupToelichtingBalansAandelenkapitaal.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True
    End Sub
    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, , PopupToelichtingBalansAandelenkapitaal)
    End Sub
    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingBalansAandelenkapitaal)
    End Sub
    ''' <summary>
    ''' Builds the share capital tooltip for the popup grid from the current relation and the
    ''' bVorigePeriode field.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()
        ' With no relation selected (ID 0) the tooltip is not touched, so any earlier tooltip
        ' stays in place.
        If pub_iRelatieID <> 0 Then
            Dim sToopTipAandelenkapitaal As String = PMfuncties.HaalToopTipAandelenkapitaal(_dataBase, CInt(pub_iRelatieID), bVorigePeriode)
            If sToopTipAandelenkapitaal <> "" Then
                ' The label names the period, for example with bVorigePeriode True the text reads
                ' "Aandelenkapitaal (vorige periode) ..." followed by the fetched text.
                sToopTipAandelenkapitaal = "Aandelenkapitaal (" + IIf(bVorigePeriode, "vorige periode", "huidige periode") + ") in BRANODEX-Record:" + sToopTipAandelenkapitaal
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sToopTipAandelenkapitaal
            Else
                ' An empty result clears the tooltip rather than leaving the previous relation's
                ' text.
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
            End If
        End If
    End Sub
    'overige voorzieningen balans
    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the other provisions figure.
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansOverigeVoorzieningen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True
    End Sub
    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, , PopupToelichtingBalansOverigeVoorzieningen)
    End Sub
    'handelscrediteuren
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the current trade payables figure.
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansHandelscrediteuren.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True
    End Sub
    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, , PopupToelichtingBalansHandelscrediteuren)
    End Sub
    'bruto marge tab
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        ' This box sits directly on the gross margin grid and not in a popup, so the grid is
        ' passed as the container and no popup is given.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv)
    End Sub
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        ' currentID is set to the gross margin multi-row ID before checking, so the value is
        ' linked to that specification.
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = sender
        ' The list view is passed as the fourth argument for the rows that this value belongs to.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, , , lvwToelichtingWenvActiviteiten)
    End Sub

    ''' <summary>
    ''' All the current state is set before ContextMenuOpen, because it takes no arguments and works
    ''' on these values.
    ''' </summary>
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = sender
        ContextMenuOpen()
    End Sub
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the other operating income figure.
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True
    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, , PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub
    'uitbestede werkzaamheden
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the outsourced work figure.
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVKostenUitbesteedWerk.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True
    End Sub
    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, , PopupToelichtingWenVKostenUitbesteedWerk)
    End Sub
    'personeelskosten
    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' The first total mirrors the employee benefits figure, and the second holds the
            ' AlgemeneOpTelling result over the directors' and employees' salary boxes.
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtEmployeeBenefitsExpenses.Text
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsDirectors.Text, txtWagesAndSalariesEmployees.Text, "")
        Catch ex As Exception
        End Try
        PopupToelichtingWenVPersoneelskosten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVPersoneelskosten.StaysOpen = False
        PopupToelichtingWenVPersoneelskosten.IsOpen = True
    End Sub
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, , PopupToelichtingWenVPersoneelskosten)
    End Sub
    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVPersoneelskosten)
    End Sub
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the depreciation and amortisation figure.
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True
    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, , PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub
    'overige waardevermeerderingen/waardeverminderingen IVA/MVA
    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the other value changes of intangible and
            ' tangible assets.
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleTangibleAssets.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True
    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, , PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub
    'overige bedrijfskosten
    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Same copy-then-open pattern, here for the other operating expenses figure.
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeBedrijfskosten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True
    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, , PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub
    'overige toelichtingen balans, overige overzichten
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        ' This box sits on the other-notes grid, so the grid is the container and no popup is
        ' passed.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)
    End Sub
    Private Sub cmdDirectorsSupervisoryDirectorsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton As Button = sender
        ShowJuistePopup(myButton.Name, PopupOverigeToelichtingen)
    End Sub
    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        ' Values typed in the other-notes popup go into the multi-row other-notes table, not the
        ' single-row one used at the grid.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, , PopupOverigeToelichtingen)
    End Sub
    'overige toelichtingen balans, overige overzichten, bestuurders
    Private Sub chkIsCommissaris_Checked(sender As Object, e As RoutedEventArgs)
        ZetTypeBestuurderOfCommissaris()
    End Sub
    ''' <summary>
    ''' The box cannot be cleared by a click: an uncheck is undone, and only a click that leaves it
    ''' checked calls ZetSoortLeningVoorschotGarantie.
    ''' </summary>
    Private Sub chkIsLening_Click(sender As Object, e As RoutedEventArgs)
        Dim myCheckbox As CheckBox = sender
        ' Setting IsChecked in code raises no Click, so the re-check does not call this handler
        ' again; an indeterminate (Nothing) state falls to the Else branch.
        If Not myCheckbox.IsChecked Then
            myCheckbox.IsChecked = True
        Else
            ZetSoortLeningVoorschotGarantie(myCheckbox)
        End If
    End Sub
    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' The count is refreshed first, then the partner rows are mirrored only when the popup that
    ''' closed belonged to the partners specification.
    ''' </summary>
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)
        ZetTotaalAantalOverigeToelichtingen()
        ' Substring(3) drops the three-letter button prefix, so "cmdPartnersSpecification" gives
        ' "PartnersSpecification", which is compared with currentID.
        If currentID = cmdPartnersSpecification.Name.Substring(3) Then
            GelijkTrekkenVennotenToelichtingBalans()
        End If
    End Sub
    ''' <summary>
    ''' Makes the balance-sheet equity rows for natural persons match the partner rows, for the
    ''' current period and then for the previous one. A pass first deletes each equity row that has
    ''' no partner with the same trimmed first name, family name and birth date. A second pass adds
    ''' an equity row for each unmatched partner that has a family name. Partner rows are not split
    ''' by period, so the same partner list is mirrored into both periods.
    ''' </summary>
    Private Sub GelijkTrekkenVennotenToelichtingBalans()
        Dim sOverigeToelichtingID As String = cmdPartnersSpecification.Name.Substring(3)
        ' This local variable shadows the sToelichtingBalansMeervoudigID field, so the field is
        ' left unchanged here.
        Dim sToelichtingBalansMeervoudigID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        Dim sOverigeToelichtingFirstname As String = ""
        Dim sOverigeToelichtingFamilyname As String = ""
        Dim sToelichtingBalansMeervoudigFirstname As String = ""
        Dim sToelichtingBalansMeervoudigFamilyname As String = ""
        Dim sOverigeToelichtingDateOfBirth As String = ""
        Dim sToelichtingBalansMeervoudigDateOfBirth As String = ""
        Dim bIsGevonden As Boolean = False
        ' This local variable shadows the bVorigePeriode field used for the share capital tooltip;
        ' only this loop changes it.
        Dim bVorigePeriode As Boolean = False
        ' Pass 1 handles the current period, and pass 2 sets bVorigePeriode to handle the previous
        ' period.
        For iLoop As Integer = 1 To 2
            If iLoop = 2 Then
                bVorigePeriode = True
            End If
            ' The filter reads, for example, "ID='EquityBusinessNaturalPersonSpecification' AND
            ' IsVorigePeriode=0"; Select returns an array, so deleting rows inside the loop does
            ' not disturb the enumeration.
            For Each dr As DataRow In virtualPMdtToelichtingBalansMeervoudig.Select("ID='" + sToelichtingBalansMeervoudigID + "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))
                bIsGevonden = False
                ' The trimmed names are written back into the row, so both the stored data and the
                ' comparison ignore leading and trailing spaces.
                dr("nlcd_FirstName") = dr("nlcd_FirstName").ToString.Trim
                dr("nlcd_FamilyName") = dr("nlcd_FamilyName").ToString.Trim
                sToelichtingBalansMeervoudigFirstname = dr("nlcd_FirstName").ToString
                sToelichtingBalansMeervoudigFamilyname = dr("nlcd_FamilyName").ToString
                If dr("nlcd_DateOfBirth") IsNot System.DBNull.Value Then
                    ' Dates are compared as dd-MM-yyyy text, so a time part is ignored and two
                    ' rows without a date both give "" and match.
                    sToelichtingBalansMeervoudigDateOfBirth = Format(CDate(dr("nlcd_DateOfBirth")), "dd-MM-yyyy")
                Else
                    sToelichtingBalansMeervoudigDateOfBirth = ""
                End If
                ' Each equity row is checked against every partner row until one matches on all
                ' three fields.
                For Each drOverigeToelichting As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" + sOverigeToelichtingID + "'")
                    drOverigeToelichting("FirstName") = drOverigeToelichting("FirstName").ToString.Trim
                    drOverigeToelichting("FamilyName") = drOverigeToelichting("FamilyName").ToString.Trim
                    sOverigeToelichtingFirstname = drOverigeToelichting("FirstName").ToString
                    sOverigeToelichtingFamilyname = drOverigeToelichting("FamilyName").ToString
                    If drOverigeToelichting("DateOfBirth") IsNot System.DBNull.Value Then
                        sOverigeToelichtingDateOfBirth = Format(CDate(drOverigeToelichting("DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sOverigeToelichtingDateOfBirth = ""
                    End If
                    ' All three fields must be equal; a partner with the same name but a different
                    ' or missing birth date does not count as a match.
                    If sOverigeToelichtingFirstname = sToelichtingBalansMeervoudigFirstname And sOverigeToelichtingFamilyname = sToelichtingBalansMeervoudigFamilyname And sOverigeToelichtingDateOfBirth = sToelichtingBalansMeervoudigDateOfBirth Then
                        bIsGevonden = True
                        Exit For
                    End If
                Next
                If Not bIsGevonden Then
                    ' A row deleted here no longer appears in the later Select of the adding pass,
                    ' so it is not counted as a match there.
                    dr.Delete()
                End If
            Next
            ' Adding pass: for each partner, look for an equity row of the same period that
            ' matches on all three fields.
            For Each drOverigeToelichting As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" + sOverigeToelichtingID + "'")
                bIsGevonden = False
                drOverigeToelichting("FirstName") = drOverigeToelichting("FirstName").ToString.Trim
                drOverigeToelichting("FamilyName") = drOverigeToelichting("FamilyName").ToString.Trim
                sOverigeToelichtingFirstname = drOverigeToelichting("FirstName").ToString
                sOverigeToelichtingFamilyname = drOverigeToelichting("FamilyName").ToString
                If drOverigeToelichting("DateOfBirth") IsNot System.DBNull.Value Then
                    sOverigeToelichtingDateOfBirth = Format(CDate(drOverigeToelichting("DateOfBirth")), "dd-MM-yyyy")
                Else
                    sOverigeToelichtingDateOfBirth = ""
                End If
                For Each dr As DataRow In virtualPMdtToelichtingBalansMeervoudig.Select("ID='" + sToelichtingBalansMeervoudigID + "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))
                    dr("nlcd_FirstName") = dr("nlcd_FirstName").ToString.Trim
                    dr("nlcd_FamilyName") = dr("nlcd_FamilyName").ToString.Trim
                    sToelichtingBalansMeervoudigFirstname = dr("nlcd_FirstName").ToString
                    sToelichtingBalansMeervoudigFamilyname = dr("nlcd_FamilyName").ToString
                    If dr("nlcd_DateOfBirth") IsNot System.DBNull.Value Then
                        sToelichtingBalansMeervoudigDateOfBirth = Format(CDate(dr("nlcd_DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sToelichtingBalansMeervoudigDateOfBirth = ""
                    End If
                    If sToelichtingBalansMeervoudigFirstname = sOverigeToelichtingFirstname And sToelichtingBalansMeervoudigFamilyname = sOverigeToelichtingFamilyname And sToelichtingBalansMeervoudigDateOfBirth = sOverigeToelichtingDateOfBirth Then
                        bIsGevonden = True
                        Exit For
                    End If
                Next
                ' Partners without a family name are never added, although pass 1 keeps an
                ' existing equity row that matches such a partner.
                If Not bIsGevonden And sOverigeToelichtingFamilyname <> "" Then
                    Dim dr As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
                    ' Each added row gets a new GUID, so rows added for the two periods stay
                    ' distinct even when the names are the same.
                    Dim sGUID As String = System.Guid.NewGuid.ToString
                    dr("ID") = sToelichtingBalansMeervoudigID
                    dr("GUID") = sGUID
                    dr("IsVorigePeriode") = bVorigePeriode
                    dr("nlcd_FirstName") = sOverigeToelichtingFirstname
                    dr("nlcd_FamilyName") = sOverigeToelichtingFamilyname
                    If sOverigeToelichtingDateOfBirth <> "" Then
                        ' The original DateOfBirth value is copied, not the formatted text, so the
                        ' column keeps its date value; without a date the field is left unset.
                        dr("nlcd_DateOfBirth") = drOverigeToelichting("DateOfBirth")
                    End If
                    virtualPMdtToelichtingBalansMeervoudig.Rows.Add(dr)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Writes the number of rows for the open other-notes specification into its count box; IDs
    ''' other than the two handled here are ignored.
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()
        Select Case sOverigeToelichtingenMeervoudigID
            Case "DirectorsSupervisoryDirectorsSpecification", "PartnersSpecification"
                Dim iAantal As Integer = 0
                Select Case sOverigeToelichtingenMeervoudigID
                    Case "DirectorsSupervisoryDirectorsSpecification"
                        ' Only current directors are counted, for example three rows of which one
                        ' has IsCommissaris=1 give "2".
                        iAantal = HaalAantalUitDataTable(Nothing, , " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0")
                        txtNumberOfDirectorsInFTEs.Text = Format(iAantal, "0").ToString
                    Case "PartnersSpecification"
                        ' Partners are counted without extra conditions, so every partner row
                        ' counts.
                        iAantal = HaalAantalUitDataTable(Nothing)
                        txtNumberOfPartnersInFTEs.Text = Format(iAantal, "0").ToString
                    Case Else
                        Exit Sub
                End Select
        End Select
    End Sub

End Class
End Namespace
