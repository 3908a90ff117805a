' Handles edits, clicks, context menus and popups for the financial statement part of a credit
' report window: the balance sheet, the profit and loss account, the accounting policies and the
' disclosures. Each handler first sets shared fields (currentTextBox, and where needed currentID,
' currentDataTable and currentListView), then calls a shared helper with the data table and the
' one container, popup or list view that belongs to the edited field. SubTellingBalansWenV uses
' the last focused text box to pick one subtotal routine, then reruns either the balance sheet
' total or the result total. The refresh buttons ask a Yes/No/Cancel question and re-import
' policies or disclosures, optionally clearing entries whose matching figure is empty.
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window

    'In deze sub worden de subtotalen van de balans of de winst-en-verliesrekening bijgewerkt voor het veld dat de focus verloor.
    Private Sub SubTellingBalansWenV()

        'Balanstelling voortaan van toepassing op alle velden op de balans
        Dim isBalansVeld As Boolean = True

        ' Holds the name of the text box that last lost focus; the Select Case below routes on it.
        Dim strCurrentTextBox As String = ""
        ' Reading the name is wrapped so an unset or invalid currentTextBox does not stop the
        ' recalculation; the error is swallowed and the name keeps its initial value.
        Try
            strCurrentTextBox = currentTextBox.Name
        Catch ex As Exception
        End Try
        ' Each Case lists the text boxes that feed one subtotal, compared by control name. Balance
        ' sheet groups leave isBalansVeld True. Profit and loss groups set it to False. A name
        ' that matches no group keeps the default, so it still triggers the balance sheet total.
        Select Case strCurrentTextBox
            ' Intangible fixed assets. The cases down to the equity, provisions and liabilities
            ' groups each run one balance sheet subtotal and then fall through to
            ' TotaalTellingBalans.
            Case txtResearchAndDevelopmentCosts.Name, txtCostsIncorporationShareIssue.Name, txtGoodwill.Name, txtPatentsTrademarksOtherRights.Name, txtPrepaymentsIntangibleAssets.Name, txtIntangibleFixedAssetsOther.Name
                IvaTellingBalans()

            Case txtBuildings.Name, txtLand.Name, txtLesseesInvestments.Name, txtInvestmentProperty.Name, txtAircraftsBalanceSheetValue.Name, txtShipsBalanceSheetValue.Name, txtMachinery.Name, txtTangibleAssetsOther.Name, txtFixturesAndFittings.Name, txtCarsAndOtherTransportMeans.Name, txtConstructionInProgress.Name, txtPrepaymentsOfPropertyPlantAndEquipment.Name, txtAssetsNotUsedInOperations.Name
                MvaTellingBalans()

            Case txtReceivablesShareholdersParticipatingInterestsNoncurrent.Name, txtReceivablesGroupCompaniesNoncurrent.Name, txtReceivablesOtherRelatedPartiesNoncurrent.Name, txtInvestmentsGroupCompanies.Name, txtInvestmentsOtherRelatedParties.Name, txtInvestmentsOther.Name, txtSecuritiesOtherNotListedOnStockMarket.Name, txtSecuritiesOtherListedOnStockMarket.Name, txtFinancialFixedAssetsOther.Name
                FvaTellingBalans()

            Case txtWorkInProgress.Name, txtInventoryRawMaterialsConsumables.Name, txtInventoryFinishedTradeGoods.Name, txtPrepaymentsInventories.Name
                VoorradenTellingBalans()

            Case txtTradeReceivablesThirtyDays.Name, txtTradeReceivablesSixtyDays.Name, txtTradeReceivablesNinetyDays.Name, txtTradeReceivablesAboveNinetyDays.Name, txtTradeReceivablesNominal.Name, txtTradeReceivablesIntercompany.Name, txtTradeReceivablesProvisionBadDebts.Name, txtReceivablesShareholdersParticipatingInterestsCurrent.Name, txtReceivablesGroupCompaniesCurrent.Name, txtReceivablesOtherRelatedPartiesCurrent.Name, txtReceivablesOtherCurrent.Name, txtDeferredTaxAssetsCurrent.Name, txtCalledUpShareCapital.Name, txtPensionReceivables.Name, txtTaxReceivables.Name, txtCurrentAccountManagingSupervisoryDirectors.Name, txtAccruedIncome.Name
                VorderingenTellingBalans()

            Case txtBankCredits.Name, txtBalanceGBankAccounts.Name, txtLiquidAssetsOther.Name
                LiquideMiddelenTellingBalans()

            Case txtOrdinaryShares.Name, txtPriorityShares.Name, txtPreferentShares.Name, txtEquityBusinessNaturalPersons.Name, txtSharePremium.Name, txtRevaluationReserve.Name, txtStatutoryReserves.Name, txtLegalReserves.Name, txtReinvestmentReserve.Name, txtFiscalReservesOther.Name, txtReservesOther.Name, txtRetainedEarnings.Name, txtResultForTheYear.Name
                EigenVermogenTellingBalans()

            Case txtProvisionPensionObligations.Name, txtProvisionTaxLiabilities.Name, txtOperationalProvisionsOther.Name, txtNotOperationalProvisionsOther.Name
                VoorzieningenTellingBalans()

            Case txtSubordinatedLoansNoncurrent.Name, txtPayablesShareholdersParticipatingInterestsNoncurrent.Name, txtPayablesGroupCompaniesNoncurrent.Name, txtPayablesOtherRelatedPartiesNoncurrent.Name, txtPayablesCreditInstitutionsNoncurrent.Name, txtPensionPayablesNoncurrent.Name, txtTaxesSocialSecurityContributionsPayableNoncurrent.Name, txtPayablesOtherNoncurrent.Name
                LanglopendeSchuldenTellingBalans()

            Case txtTradePayablesThirtyDays.Name, txtTradePayablesSixtyDays.Name, txtTradePayablesNinetyDays.Name, txtTradePayablesAboveNinetyDays.Name, txtConstructionContractsLiabilities.Name, txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name, txtCurrentAccountShareholdersParticipatingInterests.Name, txtShortTermPartLongTermPayablesGroupCompanies.Name, txtCurrentAccountGroupCompanies.Name, txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Name, txtCurrentAccountOtherRelatedParties.Name, txtShortTermPartLongTermPayablesCreditInstitutions.Name, txtCurrentAccountCreditInstitutions.Name, txtSubordinatedLoansCurrent.Name, txtPayablesShareholdersParticipatingInterestsCurrent.Name, txtPayablesGroupCompaniesCurrent.Name, txtPayablesOtherRelatedPartiesCurrent.Name, txtPayablesCreditInstitutionsCurrent.Name, txtPensionPayablesCurrent.Name, txtTaxesSocialSecurityContributionsPayableCurrent.Name, txtReceivedAdvancePaymentsWorkInProgress.Name, txtDividendsPayables.Name, txtAccrualsCurrent.Name, txtPayablesOtherCurrent.Name
                KortlopendeSchuldenTellingBalans()

            ' From here on every group is a profit and loss line. isBalansVeld is cleared before
            ' the subtotal, so the final step reruns the result total instead of the balance sheet
            ' total.
            Case txtNetRevenue.Name, txtChangesConstructionContracts.Name, txtChangesInventoriesWorkInProgress.Name, txtCapitalisedProductionCosts.Name, txtRevenuesConstructionContracts.Name, txtRentalRevenues.Name, txtRemainingOperatingIncome.Name, txtPrivateUseOwnBusiness.Name
                isBalansVeld = False
                BedrijfsopbrengstenTellingWenV()

            Case txtCostsRawMaterialsConsumables.Name, txtImpairmentCurrentAssets.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            ' Listed as a separate case from the neighbouring expense groups but handled the same
            ' way. Every group from here to the extraordinary items calls the same operating
            ' expenses subtotal.
            Case txtOutsourcedWork.Name, txtExternalCostOther.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtWagesSalaries.Name, txtSocialSecurityContributions.Name, txtPensionCosts.Name, txtEmployeeBenefitsExpensesOther.Name, txtSalariesAndBenefitsManagingSupervisoryDirectors.Name, txtWagesAndSalariesEmployees.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtAmortisationIntangibleAssets.Name, txtDepreciationsExpensesImmovableProperty.Name, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name, txtDepreciationsExpensesTransportation.Name, txtTangibleAssetsOtherDepreciation.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtImpairmentIntangibleAssets.Name, txtImpairmentTangibleAssets.Name, txtImpairmentIntangibleAssetsReversal.Name, txtImpairmentTangibleAssetsReversal.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtOperationalExpenses.Name, txtExpensesResearchAndDevelopment.Name, txtCarAndTransportCosts.Name, txtOperationalLeaseCosts.Name, txtAdministrationCosts.Name, txtRentalCosts.Name, txtAccommodationCostsOther.Name, txtSalesRelatedExpenses.Name, txtFranchiseFee.Name, txtManagementFee.Name, txtCostOther.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtExtraordinaryIncome.Name, txtExtraordinaryExpenses.Name, txtIncomeTaxExpenseExtraordinaryItems.Name
                isBalansVeld = False
                BuitengewoonResultaatTellingWenV()

            ' Financial income, financial expenses and tax items have no subtotal of their own.
            ' Only the flag is cleared, so the result total is recalculated directly.
            Case txtIncomeReceivablesNoncurrentSecurities.Name, txtInvestmentPropertyRevaluations.Name, txtRevaluationReserveRelease.Name, txtGovernmentGrants.Name, txtInterestIncomeRelatedIncome.Name, txtInterestExpensesRelatedExpenses.Name, txtChangesValueReceivablesNoncurrentSecurities.Name, txtForeignCurrencyExchangeDifferences.Name, txtIncomeTaxExpenseOrdinaryActivities.Name, txtShareInResultsPartners.Name, txtShareInResultsParticipatingInterests.Name, txtResultAttributableNoncontrollingInterest.Name
                isBalansVeld = False
        End Select

        ' Worked examples. Leaving txtGoodwill runs IvaTellingBalans and then
        ' TotaalTellingBalans(False). Leaving txtNetRevenue runs BedrijfsopbrengstenTellingWenV
        ' and then ResultaatTellingWenV(False).
        If isBalansVeld = False Then
            ResultaatTellingWenV(False)
        Else
            TotaalTellingBalans(False)
        End If
    End Sub

    ''' <summary>
    ''' currentTextBox is set before the check call, so any code that reads this shared field during
    ''' the call sees the box that just lost focus. The same order is used in every LostFocus
    ''' handler below.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender

        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub

    Private Sub txtChangeAccountingPoliciesReasonsForChangeInAccountingPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        ' This field is stored in the multi-row policies table, so currentID is switched to that
        ' table's ID before the check. The list view is passed instead of a grid or popup.
        currentID = sGrondslagenMeervoudigID
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtGrondslagenMeervoudig, Nothing, Nothing, lvwGrondslagenStelselwijzigingen)
    End Sub

    ''' <summary>
    ''' currentID, currentDataTable and currentListView must all point at the accounting policy
    ''' changes list before ContextMenuOpen runs, because that shared routine works from these
    ''' fields.
    ''' </summary>
    Private Sub lvwGrondslagenStelselwijzigingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sGrondslagenMeervoudigID
        currentDataTable = virtualPMdtGrondslagenMeervoudig
        currentListView = sender
        ContextMenuOpen()
    End Sub

    Private Sub cmdGrondslagenVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordGrondslagen()
    End Sub

    ''' <summary>
    ''' Re-imports the accounting policies after asking whether policies with an empty matching
    ''' figure should also be cleared.
    ''' </summary>
    Private Sub VerversImportRecordGrondslagen()
        Dim mbb As MessageBoxButton = MessageBoxButton.YesNoCancel
        Dim mbr As MessageBoxResult

        Dim message As String = "U staat op het punt de grondslagen te actualiseren op basis van de huidige cijfermatige waarden op de balans en de winst-en-verliesrekening." & Environment.NewLine & Environment.NewLine &
            "Wenst u tevens de grondslagen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine &
            "Indien u voor 'Nee' kiest blijven alle reeds aanwezige grondslagen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine &
            "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk grondslagen heeft vastgelegd in PM-Record."

        ' Yes/No/Cancel: the answer decides both whether the import happens and whether empty
        ' entries are cleared.
        mbr = PMmisc.Question(message, mbb, Me)

        ' No imports without clearing (False). Yes imports and clears (True). Cancel, or closing
        ' the dialog, matches neither branch, so nothing is imported.
        If mbr = MessageBoxResult.No Then
            ImportRecordGrondslagen(False)
        ElseIf mbr = MessageBoxResult.Yes Then
            ImportRecordGrondslagen(True)
        End If
    End Sub

    Private Sub cmdGrondslagenStelselwijzigingCommercieelFiscaal_Click(sender As Object, e As RoutedEventArgs)
        'Toon popup voor ingave extra informatie wat betreft de overgang van het stelsel 
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.Placement = Primitives.PlacementMode.MousePoint
        ' With StaysOpen False, WPF closes the popup when the user clicks outside it. MousePoint
        ' opens it at the cursor position.
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.StaysOpen = False
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.IsOpen = True
    End Sub

    Private Sub txtChangeAccountingPoliciesTransitionCommercialFiscal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        ' Passes the popup, not a grid, because this text box sits inside that popup.
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, Nothing, PopupGrondslagenStelselwijzigingCommercieelFiscaal, Nothing)
    End Sub

    Private Sub txtChangeAccountingPoliciesTransitionCommercialFiscal_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ' Double-clicking opens the zoom window for this text box, passing the popup it belongs
        ' to.
        ToonZoomVenster(sender, PopupGrondslagenStelselwijzigingCommercieelFiscaal)
    End Sub

    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub

    Private Sub cmdToelichtingBalansVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordToelichtingen(True, False)
    End Sub

    Private Sub cmdToelichtingWenvVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordToelichtingen(False, True)
    End Sub

    ''' <summary>
    ''' The two flags choose which disclosures are refreshed; each button sets exactly one of them.
    ''' They can be widened to both below.
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(bImportBalansvelden As Boolean, bImportWenvvelden As Boolean)
        Dim sRecord As String = "balans"
        Dim mbb As MessageBoxButton = MessageBoxButton.YesNoCancel
        Dim mbr As MessageBoxResult

        ' sRecord is only used to build the Dutch dialog text. It defaults to the balance sheet
        ' and switches when the profit and loss button was used.
        If bImportWenvvelden Then
            sRecord = "winst-en-verliesrekening"
        End If

        ' The extra question is only asked when both disclosure grids are enabled. If either is
        ' disabled, only the statement of the clicked button is refreshed.
        If grdToelichtingBalans.IsEnabled = True And grdToelichtingWenv.IsEnabled = True Then
            ' IIf names the other statement: from the balance sheet button (True) it offers the
            ' profit and loss account, otherwise the balance sheet. Example: balance sheet button,
            ' answer Yes, so both flags become True and the text names both statements.
            If PMmisc.Question("Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                bImportBalansvelden = True
                bImportWenvvelden = True
                sRecord = "balans en winst-en-verliesrekening"
            End If
        End If

        ' Built after the optional widening, so the text names every statement that will be
        ' refreshed.
        Dim message As String = "U staat op het punt de tekstuele toelichtingen op de " & sRecord & " te actualiseren op basis van de huidige cijfermatige waarden in de " & sRecord & "." & Environment.NewLine & Environment.NewLine &
            "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine &
            "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine &
            "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in PM-Record."

        mbr = PMmisc.Question(message, mbb, Me)

        ' Same three-way outcome as for the policies. The flags, possibly widened above, are
        ' passed through, and the last argument selects clearing. Cancel imports nothing.
        If mbr = MessageBoxResult.No Then
            ImportRecordToelichtingen(bImportBalansvelden, bImportWenvvelden, False)
        ElseIf mbr = MessageBoxResult.Yes Then
            ImportRecordToelichtingen(bImportBalansvelden, bImportWenvvelden, True)
        End If
    End Sub

    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        ' CType throws if the sender is not a Button. The button's name is what picks which popup
        ' content is shown.
        Dim cmd As Button = CType(sender, Button)
        ShowJuistePopup(cmd.Name, PopupToelichtingBalans)
    End Sub

    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender

        ' Values entered in the balance sheet disclosure popup are checked against the multi-row
        ' disclosure table.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As Input.MouseEventArgs)
        ' Removes the three-character "cmd" prefix. "cmdEquityBusinessNaturalPersonSpecification"
        ' becomes "EquityBusinessNaturalPersonSpecification", which is compared with currentID.
        Dim currentSpecificationsID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

        ' The tooltip is only set while the list shows the partners of a partnership, which are
        ' managed on another tab.
        If currentID = currentSpecificationsID Then
            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub

    ''' <summary>
    ''' Uses the same ID comparison as the MouseEnter handler to detect the partner list.
    ''' </summary>
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim currentSpecificationsID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

        If currentID = currentSpecificationsID Then
            'Vennoten worden toegevoegd of verwijderd via het tabblad Overige toelichtingen,
            'daarom wordt het contextmenu hier niet getoond.
            e.Handled = True
        End If

        ' Runs in both cases. For the partner list, marking the event handled is what stops WPF
        ' from showing the menu.
        ContextMenuOpen()
    End Sub

    ' Zet de totalen van de toelichtingen op de balans.
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As System.EventArgs)
        ' Runs however the popup was closed, including a click outside it, so the disclosure
        ' totals always reflect the values just entered.
        ZetTotalenToelichtingBalans()
    End Sub

End Class
End Namespace
