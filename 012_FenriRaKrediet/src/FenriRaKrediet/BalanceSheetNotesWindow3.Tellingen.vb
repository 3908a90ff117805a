' Recomputes the subtotal and total text boxes of a balance sheet and an income statement from the
' amounts entered in the window. Each Telling method passes the text of its detail boxes to
' AlgemeneOpTelling or AlgemeneAfTrekking, or does arithmetic on HaalWaarde values, and writes the
' result back as text. Later steps read subtotals that earlier steps have just written, so the
' order of calls matters. TotaalTellingBalans and ResultaatTellingWenV can rerun their sections
' first. When the net result changes, ResultaatTellingWenV writes it into the balance sheet's
' result for the year and reruns equity and the totals.
Imports FenriRaKrediet.HulpStuktuurClass
Imports FenriRaKrediet.OndernemingClass

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

#Region "Overige sub's & functies "

#Region "MVA"
    Private Sub MvaTellingBalans()

        ' This box must be filled before the property, plant and equipment total on the next
        ' lines, which reads it back as one of its inputs.
        txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)

        ' Copies the subtotal into the matching Toelichting box so that the note shows the same
        ' figure as the balance sheet line.
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text

        ' Reads txtConstructionInProgressPrepaymentsPropertyPlantEquipment, which was just set
        ' above. Running this line first would pick up the stale previous value.
        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(txtBusinessPremises.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperty.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text)

        ' Combines the same premises and land inputs that also feed the line above. This result
        ' does not go back into txtPropertyPlantEquipment.
        txtLandAndBuildings.Text = AlgemeneOpTelling(txtBusinessPremises.Text, txtLand.Text)

    End Sub

#End Region

#Region "FVA"
    Private Sub FvaTellingBalans()

        ' This subtotal is computed first because the note copy and txtFinancialAssets on the next
        ' lines both read it.
        txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesOtherNotListedOnStockMarket.Text, txtSecuritiesOtherListedOnStockMarket.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        ' txtSecuritiesOtherNoncurrent in this list is the value written two lines earlier.
        txtFinancialAssets.Text = AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text, txtReceivablesGroupCompaniesNoncurrent.Text, txtReceivablesOtherRelatedPartiesNoncurrent.Text, txtInvestmentsGroupCompanies.Text, txtInvestmentsOtherRelatedParties.Text, txtInvestmentsOther.Text, txtSecuritiesOtherNoncurrent.Text, txtFinancialFixedAssetsOther.Text)

    End Sub
#End Region

#Region "VOORRADEN"
    Private Sub VoorradenTellingBalans()

        ' Inventories are work in progress, raw materials, finished goods and prepayments,
        ' combined in one pass with no intermediate subtotal.
        txtInventories.Text = AlgemeneOpTelling(txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)

    End Sub
#End Region

#Region "VORDERINGEN"
    Private Sub VorderingenTellingBalans()

        ' The bad-debt provision goes to AlgemeneOpTelling in the same way as the two positive
        ' items, so no separate deduction happens here. Any reduction depends on the value entered
        ' in that box.
        txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text, txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
        ' The second note total is built from the ageing buckets, independently of
        ' txtTradeReceivables. Nothing here checks that the two totals agree.
        txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)

        ' Depends on txtTradeReceivables from the line above, so the trade receivables step must
        ' stay ahead of this one.
        txtReceivables.Text = AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtShortTermPartLongTermReceivablesParticipatingInterestsNoncurrent.Text, txtShortTermPartLongTermReceivablesGroupCompanies.Text, txtShortTermPartLongTermReceivablesOtherRelatedPartiesNoncurrent.Text, txtReceivablesOtherCurrent.Text, txtDeferredTaxAssetsCurrent.Text, txtCalledUpShareCapital.Text, txtPensionReceivables.Text, txtTaxReceivables.Text, txtCurrentAccountDirectors.Text, txtAccruedIncome.Text)

    End Sub
#End Region

#Region "LIQUIDE MIDDELEN"
    Private Sub LiquideMiddelenTellingBalans()
        ' Cash and cash equivalents has no note copy, so only the balance sheet box is updated.
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(txtBankCredits.Text, txtBalanceGBankAccounts.Text, txtLiquidAssetsOther.Text)
    End Sub
#End Region

#Region "EIGEN VERMOGEN"
    Private Sub EigenVermogenTellingBalans()
        ' Share capital is combined first because the note copy and the equity total below both
        ' read txtShareCapital.
        txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text

        ' txtResultForTheYear is one of the inputs. ResultaatTellingWenV overwrites it and then
        ' calls this method again, so that equity follows the income statement.
        txtEquity.Text = AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtFiscalReservesOther.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)
    End Sub
#End Region

#Region "VOORZIENINGEN"
    Private Sub VoorzieningenTellingBalans()
        ' The operational and non-operational other provisions are combined first, then copied to
        ' the note and used in txtProvisions below.
        txtProvisionsOther.Text = AlgemeneOpTelling(txtOperationalProvisionsOther.Text, txtNotOperationalProvisionsOther.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text

        txtProvisions.Text = AlgemeneOpTelling(txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)
    End Sub
#End Region

#Region "LANGLOPENDE SCHULDEN"
    Private Sub LanglopendeSchuldenTellingBalans()
        ' All non-current liabilities are combined in a single step with no subtotal. The total
        ' feeds txtEquityAndLiabilities in TotaalTellingBalans.
        txtLiabilitiesNoncurrent.Text = AlgemeneOpTelling(txtSubordinatedLoansNoncurrent.Text, txtPayablesShareholdersParticipatingInterestsNoncurrent.Text, txtPayablesGroupCompaniesNoncurrent.Text, txtPayablesOtherRelatedPartiesNoncurrent.Text, txtPayablesCreditInstitutionsNoncurrent.Text, txtPensionPayablesNoncurrent.Text, txtTaxesSocialSecurityContributionsPayableNoncurrent.Text, txtPayablesOtherNoncurrent.Text)
    End Sub
#End Region

#Region "KORTLOPENDE SCHULDEN"
    Private Sub KortlopendeSchuldenTellingBalans()
        ' Trade payables are built only from the four ageing buckets. This result is both the note
        ' total and an input to txtLiabilitiesCurrent.
        txtTradePayablesCurrent.Text = AlgemeneOpTelling(txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text, txtTradePayablesNinetyDays.Text, txtTradePayablesAboveNinetyDays.Text)
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text

        ' The first argument is the trade payables figure set two lines above.
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtConstructionContractsLiabilities.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNoncurrent.Text, txtShortTermPartLongTermPayablesGroupCompanies.Text, txtShortTermPartLongTermPayablesOtherRelatedPartiesNoncurrent.Text, txtShortTermPartLongTermPayablesCreditInstitutions.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsCurrent.Text, txtPayablesOtherCurrent.Text)
    End Sub
#End Region

#Region "TOTAAL"
    ''' <summary>
    ''' By default only the top-level totals are recomputed from the current subtotal boxes. Passing
    ''' True first reruns every section in order, including IvaTellingBalans, so that the totals
    ''' rest on fresh subtotals.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        If bTelOokAlleSubTellingen Then
            IvaTellingBalans()
            MvaTellingBalans()
            FvaTellingBalans()
            VorderingenTellingBalans()
            VoorradenTellingBalans()
            LiquideMiddelenTellingBalans()
            EigenVermogenTellingBalans()
            VoorzieningenTellingBalans()
            LanglopendeSchuldenTellingBalans()
            KortlopendeSchuldenTellingBalans()
        End If

        ' Non-current and current assets must be set before txtAssets below, which combines these
        ' two boxes.
        txtAssetsNoncurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)
        txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)

        txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text)

        ' Because of Or, this branch runs unless the statement type is "Vennootschappelijk" and
        ' the legal form is BV or NV. For example, type "Vennootschappelijk" with "Besloten
        ' vennootschap" gives False Or Not(True), which is False, so the Else branch runs. Any
        ' other type gives True.
        If sActieveJaarrekeningType <> "Vennootschappelijk" Or Not (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
            ' Group equity adds the non-controlling interest to equity, and the grand total then
            ' uses this group figure instead of txtEquity.
            txtEquityGroup.Text = AlgemeneOpTelling(txtEquity.Text, txtNoncontrollingInterest.Text)
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        Else
            ' In this branch txtEquityGroup is left unchanged, and equity goes straight into the
            ' total.
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        End If

    End Sub
#End Region

#Region "RESULTAAT"

#Region "BEDRIJFSOPBRENGSTEN"
    Private Sub BedrijfsopbrengstenTellingWenV()

        ' The other operating income subtotal comes first because the operating income formula
        ' below reads it back through HaalWaarde.
        txtOperatingIncomeOther.Text = AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text

        ' Operating income is net revenue, minus the two change boxes, plus the three additions.
        ' For example, 1000 − 50 − 20 + 10 + 30 + 5 gives "975".
        txtOperatingIncome.Text = (((((HaalWaarde(txtNetRevenue.Text) - HaalWaarde(txtChangesConstructionContracts.Text)) - HaalWaarde(txtChangesInventoriesWorkInProgress.Text)) + HaalWaarde(txtCapitalisedProductionCosts.Text)) + HaalWaarde(txtOperatingIncomeOther.Text)) + HaalWaarde(txtPrivateUseOwnBusiness.Text)).ToString
    End Sub
#End Region

#Region "BEDRIJFSLASTEN"
    Private Sub BedrijfslastenTellingWenV()

        txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtExternalCostOther.Text)

        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text

        ' Employee benefits expenses are combined here and reused both in the note copy and in
        ' txtOperatingExpenses at the end of the method.
        txtEmployeeBenefitsExpenses.Text = AlgemeneOpTelling(txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text, txtEmployeeBenefitsExpensesOther.Text)
        'Toelichting personeelskosten
        txtToelichtingWenvPersoneelskostenTotaal1.Text = txtEmployeeBenefitsExpenses.Text

        ' The second personnel note total uses the director and employee split. It is independent
        ' of the first total and is not compared with it.
        txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsDirectors.Text, txtWagesAndSalariesEmployees.Text)

        ' Tangible depreciation has to exist before the next line combines it with intangible
        ' amortisation.
        txtDepreciationTangibleAssets.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text, txtDepreciationsExpensesTransportation.Text, txtTangibleAssetsOtherDepreciation.Text)

        txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationTangibleAssets.Text)
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text

        ' The impairments and the reversals are each combined into local strings first, so that
        ' one AlgemeneAfTrekking call can net them against each other.
        Dim sTotaalImpairmentIntangibleTangibleAssets As String = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentTangibleAssets.Text)
        Dim sTotaalImpairmentIntangibleTangibleAssetsReversal As String = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentTangibleAssetsReversal.Text)

        txtChangesInValueIntangibleTangibleAssets.Text = AlgemeneAfTrekking(sTotaalImpairmentIntangibleTangibleAssets, sTotaalImpairmentIntangibleTangibleAssetsReversal)
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleTangibleAssets.Text

        txtOperatingExpensesOther.Text = AlgemeneOpTelling(txtOperationalExpenses.Text, txtExpensesResearchAndDevelopment.Text, txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtAdministrationCosts.Text, txtRentalCosts.Text, txtAccommodationCostsOther.Text, txtSalesRelatedExpenses.Text, txtFranchiseFee.Text, txtManagementFee.Text, txtCostOther.Text)
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text


        ' Every subtotal set earlier in this method feeds this total, so this line has to stay
        ' last.
        txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text, txtEmployeeBenefitsExpenses.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text, txtChangesInValueIntangibleTangibleAssets.Text, txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text)

    End Sub
#End Region

#Region "BUITENGEWOON RESULTAAT"
    Private Sub BuitengewoonResultaatTellingWenV()
        ' BV and NV use the after-tax box, which also takes the extraordinary tax charge. Other
        ' legal forms use the plain extraordinary result box. Each box is read by the matching
        ' branch in ResultaatTellingWenV.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            txtResultAfterTaxExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text, txtIncomeTaxExpenseExtraordinaryItems.Text)
        Else
            txtResultExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text)
        End If

    End Sub
#End Region


#Region "RESULTAAT"
    ''' <summary>
    ''' The optional flag reruns the income and expense sections first. Without it, the existing
    ''' subtotal boxes are used as they stand.
    ''' </summary>
    Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        Dim sTotaalOud As String = ""
        Dim sTotaalNieuw As String = ""

        If bTelOokAlleSubTellingen Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
            BuitengewoonResultaatTellingWenV()
        End If

        ' The operating result is needed by both branches below, so it is computed before the
        ' legal-form split.
        txtOperatingResult.Text = AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)

        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' Saves the current net result as text, so that the balance sheet is only refreshed
            ' when the recomputed figure differs.
            sTotaalOud = txtNetResultAfterTax.Text
            ' This is the same chain as the non-BV/NV branch, but the share in participating
            ' interests is left out here. That share is added after tax on the next line.
            txtResultBeforeTaxOrdinaryActivities.Text = ((((((((HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtInvestmentPropertyRevaluations.Text)) + HaalWaarde(txtRevaluationReserveRelease.Text)) + HaalWaarde(txtGovernmentGrants.Text)) + HaalWaarde(txtInterestIncomeRelatedIncome.Text)) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text)) - HaalWaarde(txtChangesValueReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)).ToString
            txtResultAfterTaxOrdinaryActivities.Text = ((HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text)) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTaxOrdinaryActivities.Text, txtResultAfterTaxExtraordinaryItems.Text)
            ' The non-controlling interest share goes through AlgemeneOpTelling together with the
            ' after-tax result to give the net result compared below.
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTax.Text, txtResultAttributableNoncontrollingInterest.Text)
            sTotaalNieuw = txtNetResultAfterTax.Text
        Else
            sTotaalOud = txtTotalResult.Text

            ' Unlike the BV/NV branch, this adds the partners' share and the participating
            ' interests' share directly, with no tax step.
            txtResultOrdinaryActivities.Text = (((((((((HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtInvestmentPropertyRevaluations.Text)) + HaalWaarde(txtRevaluationReserveRelease.Text)) + HaalWaarde(txtGovernmentGrants.Text)) + HaalWaarde(txtInterestIncomeRelatedIncome.Text)) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text)) - HaalWaarde(txtChangesValueReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)) + HaalWaarde(txtShareInResultsPartners.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtTotalResult.Text = AlgemeneOpTelling(txtResultOrdinaryActivities.Text, txtResultExtraordinaryItems.Text)
            sTotaalNieuw = txtTotalResult.Text
        End If

        ' The comparison is on text. When the result changes, it becomes the balance sheet's
        ' result for the year, equity is redone, and only the top-level balance totals are
        ' recomputed, because TotaalTellingBalans is called with its default of False.
        If sTotaalNieuw <> sTotaalOud Then
            txtResultForTheYear.Text = sTotaalNieuw
            EigenVermogenTellingBalans()
            TotaalTellingBalans()
        End If

    End Sub
#End Region

#End Region

#End Region

End Class
End Namespace
