' Holds the recalculation dispatch and the editing events for the accounting-policies and
' balance-sheet-notes parts of the BalanceSheetNotesWindow3 window. SubTellingBalansWenV reads the
' name of the text box held in the shared field currentTextBox and uses it to pick the subtotal
' routine for that field's balance-sheet or profit-and-loss group. It then finishes with either
' the profit-and-loss result total or the balance total. The LostFocus handlers store the sender
' in currentTextBox, and for multi-row data an ID in currentID, before passing a data table and
' its grid, popup or list view to CheckDataIndividueleTextBox, so those shared fields must be set
' first. The refresh buttons ask through PMmisc.Question whether to also clear texts whose numeric
' value is empty, and pass the answer as a flag to the import routines.
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX.Domain.Entities
Imports BRANODEX.Services
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits Window

    ''' <summary>
    ''' Chooses the subtotal for the group of the text box in currentTextBox, then runs one overall
    ''' total. The flag starts True, meaning "finish with the balance total", and each
    ''' profit-and-loss case sets it to False. For example, txtGoodwill runs IvaTellingBalans and
    ''' then TotaalTellingBalans(False), while txtNetRevenue runs BedrijfsopbrengstenTellingWenV and
    ''' then ResultaatTellingWenV(False). A name that matches no case runs no subtotal and leaves
    ''' the flag True, so only the balance total runs.
    ''' </summary>
    Private Sub SubTellingBalansWenV()

        ' Samenstellend om tussen de verschillende resultaat-telling tegenspregend door elkaar sub tellingen
        ' uit te voeren: zo is MvA al gezet mar dan FvA weer, maar de balans daarna wel uitvoeren
        Dim bWerkResultaatBij As Boolean = True
        ' The name starts out as an empty string so that a failed read below still leaves a value
        ' for the Select Case to compare.
        Dim sNaamTextBox As String = ""
        ' Any exception while reading the name is swallowed, for example when currentTextBox is
        ' Nothing; the name then keeps its initial value and no error reaches the user.
        Try : sNaamTextBox = currentTextBox.Name : Catch ex1 As Exception : End Try
        ' The Case lists are runtime control names rather than constants, and VB tests them in
        ' order and takes the first match, so a name that appears in two lists only ever reaches
        ' the earlier one.
        Select Case sNaamTextBox
            ' bovenste (IvA) blokken
            Case txtResearchAndDevelopmentCosts.Name,
                 txtCostsIncorporationShareIssue.Name,
                 txtGoodwill.Name,
                 txtPatentsTrademarksOtherRights.Name,
                 txtPrepaymentsIntangibleAssets.Name,
                 txtIntangibleFixedAssetsOther.Name
                ' Intangible fixed asset fields only need their own block subtotal; the balance
                ' total follows after the Select because the flag stays True.
                IvaTellingBalans()
                ' middeste (MvA) blokken
            Case txtBusinessPremises.Name,
                 txtLand.Name,
                 txtLesseesInvestments.Name,
                 txtInvestmentProperty.Name,
                 txtAircraftsBalanceSheetValue.Name,
                 txtShipsBalanceSheetValue.Name,
                 txtMachinery.Name,
                 txtTangibleAssetsOther.Name,
                 txtFixturesAndFittings.Name,
                 txtCarsAndOtherTransportMeans.Name,
                 txtConstructionInProgress.Name,
                 txtPrepaymentsOfPropertyPlantAndEquipment.Name,
                 txtAssetsNotUsedInOperations.Name
                ' Tangible fixed asset fields recalculate their block, and the balance total then
                ' follows.
                MvaTellingBalans()
                ' onderste (FvA) blokken
            Case txtReceivablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtReceivablesGroupCompaniesNoncurrent.Name,
                 txtReceivablesOtherRelatedPartiesNoncurrent.Name,
                 txtInvestmentsGroupCompanies.Name,
                 txtInvestmentsOtherRelatedParties.Name,
                 txtInvestmentsOther.Name,
                 txtSecuritiesOtherNotListedOnStockMarket.Name,
                 txtSecuritiesOtherListedOnStockMarket.Name,
                 txtFinancialFixedAssetsOther.Name
                ' Financial fixed asset fields recalculate their block before the balance total.
                FvaTellingBalans()
                ' onderste (VoorRa) blokken
            Case txtWorkInProgress.Name,
                 txtInventoryRawMaterialsConsumables.Name,
                 txtInventoryFinishedTradeGoods.Name,
                 txtPrepaymentsInventories.Name
                ' Inventory fields recalculate their block before the balance total.
                VoorradenTellingBalans()
                ' onderste (Vord) blokken
            Case txtTradeReceivablesThirtyDays.Name,
                 txtTradeReceivablesSixtyDays.Name,
                 txtTradeReceivablesNinetyDays.Name,
                 txtTradeReceivablesAboveNinetyDays.Name,
                 txtTradeReceivablesNominal.Name,
                 txtTradeReceivablesIntercompany.Name,
                 txtTradeReceivablesProvisionBadDebts.Name,
                 txtReceivablesShareholdersParticipatingInterestsCurrent.Name,
                 txtReceivablesGroupCompaniesCurrent.Name,
                 txtReceivablesOtherRelatedPartiesCurrent.Name,
                 txtShortTermPartLongTermReceivablesParticipatingInterestsNoncurrent.Name,
                 txtShortTermPartLongTermReceivablesGroupCompanies.Name,
                 txtShortTermPartLongTermReceivablesOtherRelatedPartiesNoncurrent.Name,
                 txtReceivablesOtherCurrent.Name,
                 txtDeferredTaxAssetsCurrent.Name,
                 txtCalledUpShareCapital.Name,
                 txtPensionReceivables.Name,
                 txtTaxReceivables.Name,
                 txtCurrentAccountDirectors.Name,
                 txtAccruedIncome.Name
                ' Receivable fields, including the provision for bad debts and the current
                ' accounts, all feed this one block subtotal.
                VorderingenTellingBalans()
                ' onderste (LiqM) blokken
            Case txtBankCredits.Name,
                 txtBalanceGBankAccounts.Name,
                 txtLiquidAssetsOther.Name
                ' Liquid asset fields recalculate their block before the balance total.
                LiquideMiddelenTellingBalans()
                ' bovenste (EgVerm) blokken
            Case txtOrdinaryShares.Name,
                 txtPriorityShares.Name,
                 txtPreferentShares.Name,
                 txtEquityBusinessNaturalPersons.Name,
                 txtSharePremium.Name,
                 txtRevaluationReserve.Name,
                 txtStatutoryReserves.Name,
                 txtLegalReserves.Name,
                 txtReinvestmentReserve.Name,
                 txtFiscalReservesOther.Name,
                 txtReservesOther.Name,
                 txtRetainedEarnings.Name,
                 txtResultForTheYear.Name
                ' Equity fields, including the result for the year, are treated as balance fields
                ' here, so the flag stays True.
                EigenVermogenTellingBalans()
                ' middeste (Vzn) blokken
            Case txtProvisionPensionObligations.Name,
                 txtProvisionTaxLiabilities.Name,
                 txtOperationalProvisionsOther.Name,
                 txtNotOperationalProvisionsOther.Name
                ' Provision fields recalculate their block before the balance total.
                VoorzieningenTellingBalans()
                ' onderste (LaSchld) blokken
            Case txtSubordinatedLoansNoncurrent.Name,
                 txtPayablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtPayablesGroupCompaniesNoncurrent.Name,
                 txtPayablesOtherRelatedPartiesNoncurrent.Name,
                 txtPayablesCreditInstitutionsNoncurrent.Name,
                 txtPensionPayablesNoncurrent.Name,
                 txtTaxesSocialSecurityContributionsPayableNoncurrent.Name,
                 txtPayablesOtherNoncurrent.Name
                ' Long-term liability fields recalculate their block before the balance total.
                LanglopendeSchuldenTellingBalans()
                ' onderste (KoSchld) blokken
            Case txtTradePayablesThirtyDays.Name,
                 txtTradePayablesSixtyDays.Name,
                 txtTradePayablesNinetyDays.Name,
                 txtTradePayablesAboveNinetyDays.Name,
                 txtConstructionContractsLiabilities.Name,
                 txtSubordinatedLoansCurrent.Name,
                 txtPayablesShareholdersParticipatingInterestsCurrent.Name,
                 txtPayablesGroupCompaniesCurrent.Name,
                 txtPayablesOtherRelatedPartiesCurrent.Name,
                 txtPayablesCreditInstitutionsCurrent.Name,
                 txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtShortTermPartLongTermPayablesCreditInstitutions.Name,
                 txtShortTermPartLongTermPayablesGroupCompanies.Name,
                 txtShortTermPartLongTermPayablesOtherRelatedPartiesNoncurrent.Name,
                 txtPensionPayablesCurrent.Name,
                 txtTaxesSocialSecurityContributionsPayableCurrent.Name,
                 txtReceivedAdvancePaymentsWorkInProgress.Name,
                 txtDividendsPayables.Name,
                 txtAccrualsCurrent.Name,
                 txtPayablesOtherCurrent.Name
                ' Short-term liability fields recalculate their block; this is the last
                ' balance-sheet group before the profit-and-loss cases.
                KortlopendeSchuldenTellingBalans()
                ' blok 1 (Br) uit WenV  
            Case txtNetRevenue.Name,
                 txtChangesConstructionContracts.Name,
                 txtChangesInventoriesWorkInProgress.Name,
                 txtCapitalisedProductionCosts.Name,
                 txtRevenuesConstructionContracts.Name,
                 txtRentalRevenues.Name,
                 txtRemainingOperatingIncome.Name,
                 txtPrivateUseOwnBusiness.Name
                ' From here on every case is a profit-and-loss field, so the flag is cleared and
                ' the final step recalculates the result instead of the balance.
                bWerkResultaatBij = False
                BedrijfsopbrengstenTellingWenV()
                ' blok 2 en 3 (Bl) uit WenV
            Case txtCostsRawMaterialsConsumables.Name,
                 txtImpairmentCurrentAssets.Name
                bWerkResultaatBij = False
                BedrijfslastenTellingWenV()
            ' This list calls the same routine as the case above, so moving its names into that
            ' list would not change what runs.
            Case txtOutsourcedWork.Name,
                 txtExternalCostOther.Name
                bWerkResultaatBij = False
                BedrijfslastenTellingWenV()
                ' blok 4 (La) uit WenV
            Case txtWagesSalaries.Name,
                 txtSocialSecurityContributions.Name,
                 txtPensionCosts.Name,
                 txtEmployeeBenefitsExpensesOther.Name,
                 txtSalariesAndBenefitsDirectors.Name,
                 txtWagesAndSalariesEmployees.Name
                ' Personnel cost fields use the same operating-expense subtotal as the other cost
                ' blocks.
                bWerkResultaatBij = False
                BedrijfslastenTellingWenV()
                ' Blok 5 (A) uit WenV
            Case txtAmortisationIntangibleAssets.Name,
                 txtDepreciationsExpensesImmovableProperty.Name,
                 txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name,
                 txtDepreciationsExpensesTransportation.Name,
                 txtTangibleAssetsOtherDepreciation.Name
                ' Amortisation and depreciation fields also feed the operating-expense subtotal.
                bWerkResultaatBij = False
                BedrijfslastenTellingWenV()
                ' blok 6 (B) uit WenV (4 regels)
            Case txtImpairmentIntangibleAssets.Name,
                 txtImpairmentTangibleAssets.Name,
                 txtImpairmentIntangibleAssetsReversal.Name,
                 txtImpairmentTangibleAssetsReversal.Name
                ' Impairments and their reversals are summed through the same operating-expense
                ' subtotal.
                bWerkResultaatBij = False
                BedrijfslastenTellingWenV()
                ' blok 7 (Bko) uit WenV
            Case txtOperationalExpenses.Name,
                 txtExpensesResearchAndDevelopment.Name,
                 txtCarAndTransportCosts.Name,
                 txtOperationalLeaseCosts.Name,
                 txtAdministrationCosts.Name,
                 txtRentalCosts.Name,
                 txtAccommodationCostsOther.Name,
                 txtSalesRelatedExpenses.Name,
                 txtFranchiseFee.Name,
                 txtManagementFee.Name,
                 txtCostOther.Name
                ' Other operating expense fields also feed the operating-expense subtotal.
                bWerkResultaatBij = False
                BedrijfslastenTellingWenV()
                ' Blok 9 (Bu) uit WenV
            Case txtExtraordinaryIncome.Name,
                 txtExtraordinaryExpenses.Name,
                 txtIncomeTaxExpenseExtraordinaryItems.Name
                ' Extraordinary items, including their tax, have their own subtotal before the
                ' result.
                bWerkResultaatBij = False
                BuitengewoonResultaatTellingWenV()
                ' Blok 10 uit WenV
            Case txtIncomeReceivablesNoncurrentSecurities.Name,
                 txtInvestmentPropertyRevaluations.Name,
                 txtRevaluationReserveRelease.Name,
                 txtGovernmentGrants.Name,
                 txtInterestIncomeRelatedIncome.Name,
                 txtInterestExpensesRelatedExpenses.Name,
                 txtChangesValueReceivablesNoncurrentSecurities.Name,
                 txtForeignCurrencyExchangeDifferences.Name,
                 txtIncomeTaxExpenseOrdinaryActivities.Name,
                 txtShareInResultsPartners.Name,
                 txtShareInResultsParticipatingInterests.Name,
                 txtResultAttributableNoncontrollingInterest.Name
                ' Financial income and expense, taxes and shares in results have no block subtotal
                ' of their own, so only the flag is cleared and the result recalculation below
                ' picks them up.
                bWerkResultaatBij = False
        End Select
        ' Nu door gaan met de rest

        If bWerkResultaatBij = False Then
            ' Reached for every profit-and-loss case; the balance total is not run in this branch.
            ResultaatTellingWenV(False)
        Else
            ' Reached for balance fields and for any name that matched no case.
            TotaalTellingBalans(False)
        End If

    End Sub


#Region " Grondslagen "

    ''' <summary>
    ''' Stores the sender in the shared currentTextBox before the check, which is the same field
    ''' SubTellingBalansWenV reads; the policies grid is the container, and no popup or list view is
    ''' passed.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub

    Private Sub txtChangeAccountingPoliciesReasonsForChangeInAccountingPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The multi-row policies ID is set first so the check and the list view it receives work
        ' on the change-in-policies rows and not on an ID left over from an earlier field.
        currentID = sGrondslagenMeervoudigID
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtGrondslagenMeervoudig, Nothing, Nothing, lvwGrondslagenStelselwijzigingen)
    End Sub

    ''' <summary>
    ''' currentID, currentDataTable and currentListView are all set before ContextMenuOpen, because
    ''' that shared routine gets no arguments; calling it without these assignments would act on
    ''' whatever list was set up last.
    ''' </summary>
    Private Sub lvwGrondslagenStelselwijzigingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sGrondslagenMeervoudigID
        currentDataTable = virtualPMdtGrondslagenMeervoudig
        currentListView = CType(sender, ListView)
        ContextMenuOpen()
    End Sub

    Private Sub cmdGrondslagenVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordGrondslagen()
    End Sub

    ''' <summary>
    ''' Offers Yes, No or Cancel. Yes imports and also clears policies whose numeric value is empty,
    ''' No imports but keeps existing texts, and Cancel or closing the box matches neither case, so
    ''' nothing is imported.
    ''' </summary>
    Private Sub VerversImportRecordGrondslagen()
        Dim mbButtons As MessageBoxButton = MessageBoxButton.YesNoCancel
        Dim sBoxText As String = "U staat op het punt de grondslagen te actualiseren op basis van de huidige cijfermatige waarden op de balans en de winst-en-verliesrekening." & _
                                 Environment.NewLine & Environment.NewLine & _
                                 "Wenst u tevens de grondslagen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & _
                                 Environment.NewLine & Environment.NewLine & _
                                 "Indien u voor 'Nee' kiest blijven alle reeds aanwezige grondslagen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & _
                                 Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & _
                                 "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk grondslagen heeft vastgelegd in PM-Record."
        Select Case PMmisc.Question(sBoxText, mbButtons, Me)
            Case MessageBoxResult.No
                ImportRecordGrondslagen(False)
            Case MessageBoxResult.Yes
                ImportRecordGrondslagen(True)
        End Select
    End Sub

    Private Sub cmdGrondslagenStelselwijzigingCommercieelFiscaal_Click(sender As Object, e As RoutedEventArgs)
        ' The popup opens at the mouse position, and with StaysOpen False it closes again when the
        ' user clicks outside it.
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.Placement = PlacementMode.MousePoint
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.StaysOpen = False
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.IsOpen = True
        ' Focus staat nu op de bovenkant van de popup ipv de textbox
    End Sub

    Private Sub txtChangeAccountingPoliciesTransitionCommercialFiscal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        ' For this field the popup is passed as the container, because the text box lives inside
        ' the popup and not in the policies grid.
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, Nothing, PopupGrondslagenStelselwijzigingCommercieelFiscaal, Nothing)
    End Sub

    Private Sub txtChangeAccountingPoliciesTransitionCommercialFiscal_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' A double-click hands the text box and its popup to ToonZoomVenster.
        ToonZoomVenster(CType(sender, TextBox), PopupGrondslagenStelselwijzigingCommercieelFiscaal)
    End Sub
#End Region

#Region " Toelichtingen Balans "
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub

    Private Sub cmdToelichtingBalansVervers_Click(sender As Object, e As RoutedEventArgs)
        ' Starts from the balance part only; VerversImportRecordToelichtingen may widen this to
        ' both parts.
        VerversImportRecordToelichtingen(True, False)
    End Sub

    Private Sub cmdToelichtingWenvVervers_Click(sender As Object, e As RoutedEventArgs)
        ' Starts from the profit-and-loss part only; the same routine may widen this to both
        ' parts.
        VerversImportRecordToelichtingen(False, True)
    End Sub

    ''' <summary>
    ''' Decides which parts to refresh and whether to clear texts, then passes both decisions to
    ''' ImportRecordToelichtingen. sInleiding is only used to word the messages. For example, a call
    ''' with (True, False) while both grids are enabled first asks about the profit-and-loss notes.
    ''' If the user answers Yes, both flags become True, and the second message speaks of "balans en
    ''' winst-en-verliesrekening".
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean)

        Dim sInleiding As String
        sInleiding = "balans"
        If bImportWenvvelden Then sInleiding = "winst-en-verliesrekening"

        ' The extra question is only asked when both note grids are enabled; otherwise the
        ' caller's single part is kept.
        If grdToelichtingBalans.IsEnabled And grdToelichtingWenv.IsEnabled Then
            ' IIf returns Object, hence the CStr; it names the part the caller did not ask for, so
            ' the question always offers the other half.
            If PMmisc.Question(CStr("Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?"), MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                bImportBalansvelden = True
                bImportWenvvelden = True
                sInleiding = "balans en winst-en-verliesrekening"
            End If

        End If

        Dim mbButtons As MessageBoxButton = MessageBoxButton.YesNoCancel
        Dim sBoxText As String = "U staat op het punt de tekstuele toelichtingen op de " & sInleiding & " te actualiseren op basis van de huidige cijfermatige waarden in de " & sInleiding & "." & Environment.NewLine & Environment.NewLine & _
                                 "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine & _
                                 "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & _
                                 Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & _
                                 "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in PM-Record."

        ' Same three-way choice as for the policies: Yes also clears notes whose figure is empty,
        ' No keeps them, and Cancel imports nothing.
        Select Case PMmisc.Question(sBoxText, mbButtons, Me)
            Case MessageBoxResult.No
                ImportRecordToelichtingen(bImportBalansvelden, bImportWenvvelden, False)
            Case MessageBoxResult.Yes
                ImportRecordToelichtingen(bImportBalansvelden, bImportWenvvelden, True)
        End Select
    End Sub

    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        Dim cmdBtn As Button = CType(sender, Button)
        ' The button's name is passed so ShowJuistePopup can tell which specification to show in
        ' the shared balance notes popup.
        ShowJuistePopup(cmdBtn.Name, PopupToelichtingBalans)
    End Sub

    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        ' Values edited inside the popup are checked against the multi-row balance notes table,
        ' with the popup as container.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As MouseEventArgs)
        ' Substring(3) drops the first three characters, the "cmd" prefix, so the result can be
        ' compared with currentID as set for the specification shown in the popup.
        Dim sID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sID Then   'naast Grondslagen: ook Toelichtingen
            ' The tooltip only appears while the popup list is showing this specification, whose
            ' partners are maintained on another tab.
            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub

    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim sID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sID Then   'naast Grondslagen: ook Toelichtingen
            ' Marking the event handled stops the context menu for this specification, but
            ' ContextMenuOpen below is still called in every case.
            e.Handled = True
        End If
        ContextMenuOpen()
    End Sub

    Private Sub PopupToelichtingBalans_Closed(ByVal sender As Object, ByVal e As EventArgs)
        ' Closing the popup is the point at which edits made inside it are rolled up into the
        ' balance note totals.
        ZetTotalenToelichtingBalans()
    End Sub

#End Region

End Class
End Namespace
