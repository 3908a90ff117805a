' Recalculates the derived figures of a balance sheet and a profit-and-loss statement held in text
' boxes on a WPF window. It reads the Text of input boxes, combines them through
' AlgemeneOpTelling, AlgemeneAfTrekking or HaalWaarde arithmetic, and writes each result back into
' another box. Each section method fills one or two subtotal boxes. TotaalTellingBalans and
' ResultaatTellingWenV then build the grand totals from those subtotals. The text boxes are the
' only shared state, so a total is only as current as the subtotal boxes it reads when it runs. A
' changed net result is copied into the balance sheet's result-for-the-year box, which links the
' two statements.
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' These controls are Friend WithEvents, so handlers in the class can attach to them with
    ''' Handles clauses. Every calculation below passes values between methods only through their
    ''' Text properties, as strings; no numeric state is kept in fields.
    ''' </summary>
    Friend WithEvents txtLongTermPayablesCreditInstitution As TextBox
    Friend WithEvents txtLongTermPayablesPrivateLoans As TextBox
    ''' <summary>
    ''' Filled by LanglopendeSchuldenTellingBalans from the four long-term payables boxes.
    ''' TotaalTellingBalans then reads it as one of the four components of the liabilities total.
    ''' </summary>
    Friend WithEvents txtAccrualsDeferredIncomeNonCurrent As TextBox
    Friend WithEvents txtTradePayablesFiscal As TextBox
    Friend WithEvents txtShortTermPayablesShareholdersParticipants As TextBox
    Friend WithEvents txtShortTermPayablesParticipatingInterestsAffiliatedCompanies As TextBox
    Friend WithEvents txtShortTermPayablesCreditInstitutions As TextBox
    Friend WithEvents txtShortTermPayablesPrivateLoans As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipants As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As TextBox
    Friend WithEvents txtPayablesValueAddedTax As TextBox
    Friend WithEvents txtWageTaxAndSocialSecurityCosts As TextBox
    Friend WithEvents txtTotalCorporationTaxThisYear As TextBox
    Friend WithEvents txtEmployeeInsuranceContributions As TextBox
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As TextBox
    Friend WithEvents txtDividendsPayables As TextBox
    Friend WithEvents txtOtherPayables As TextBox
    ''' <summary>
    ''' Filled by KortlopendeSchuldenTellingBalans from fifteen short-term payables and tax boxes.
    ''' TotaalTellingBalans reads it as the fourth liabilities component.
    ''' </summary>
    Friend WithEvents txtAccrualsDeferredIncomeCurrent As TextBox
    ''' <summary>
    ''' Written only by TotaalTellingBalans, from equity, provisions and the two payables boxes
    ''' filled by the long-term and short-term sections.
    ''' </summary>
    Friend WithEvents txtLiabilitiesTotalFiscal As TextBox
    Friend WithEvents txtTurnoverNetFiscal As TextBox
    Friend WithEvents txtStockAndWorkInProgressChangeFiscal As TextBox
    Friend WithEvents txtCapitalizedProductionOwnBusinessFiscal As TextBox
    Friend WithEvents txtOtherOperatingIncome As TextBox
    Friend WithEvents txtPrivateUseOwnBusiness As TextBox
    Friend WithEvents txtPurchaseDiscountAndBonuses As TextBox
    Friend WithEvents txtCompensationWorkPerformed As TextBox
    Friend WithEvents txtSubsidiesAndContributions As TextBox
    Friend WithEvents txtRentalRevenues As TextBox
    Friend WithEvents txtTotalOperatingIncome As TextBox
    Friend WithEvents txtRawAncillaryMaterialsPurchasePriceSalesFiscal As TextBox
    Friend WithEvents txtOutsourcedWorkCosts As TextBox
    Friend WithEvents txtOtherExternalCosts As TextBox
    Friend WithEvents txtOutsourcedWorkCostsAndOtherExternalCostsFiscal As TextBox
    ''' <summary>
    ''' Written only by BrutomargeTellingWenV. ResultaatTellingWenV uses it as the first term of
    ''' profit before tax.
    ''' </summary>
    Friend WithEvents txtGrossMargin As TextBox
    Friend WithEvents txtExtraordinaryItemsIncomeExpenseAfterTax As TextBox
    ''' <summary>
    ''' Holds the current net result. ResultaatTellingWenV reads it before recalculating, to decide
    ''' whether the balance sheet must be refreshed.
    ''' </summary>
    Friend WithEvents txtNetResultAfterTax As TextBox

    ''' <summary>
    ''' Fills the intangible fixed assets subtotal from six input boxes. AlgemeneOpTelling is called
    ''' with fifteen arguments throughout this class, so unused slots are padded with empty strings.
    ''' </summary>
    Private Sub IvaTellingBalans()

        txtIntangibleFixedAssetsTotalFiscal.Text = AlgemeneOpTelling(txtGoodwillFiscal.Text, txtCostsResearchAndDevelopment.Text,
                                                                       txtConcessionsAndLicensesAndIntellectualPropertyFiscal.Text, txtIntangibleFixedAssetsPaidInAdvanceFiscal.Text,
                                                                           txtProductionRightsFiscal.Text, txtOtherIntangibleFixedAssets.Text,
                                                                           "", "", "", "", "", "", "", "", "")

    End Sub

    Private Sub MvaTellingBalans()

        ' Combines eleven tangible asset boxes, padded to fifteen arguments with four empty
        ' strings.
        txtTotalTangibleFixedAssetsFiscal.Text = AlgemeneOpTelling(txtBusinessPremises.Text, txtSoil.Text,
                                                                   txtLesseesInvestments.Text, txtAircraftsBalanceSheetValue.Text,
                                                                       txtShipsBalanceSheetValue.Text, txtMachineryFiscal.Text, txtFixturesAndFittingsFiscal.Text,
                                                                           txtCarsAndOtherTransportMeansFiscal.Text, txtFixedBusinessAssetsInDevelopmentFiscal.Text,
                                                                           txtPrepaymentsTangibleFixedAssets.Text, txtOtherTangibleFixedAssets.Text,
                                                                           "", "", "", "")

        ' Premises and soil are combined again on their own here, straight from the two input
        ' boxes rather than derived from the tangible total just computed.
        txtBusinessPremisesWithSoil.Text = AlgemeneOpTelling(txtBusinessPremises.Text, txtSoil.Text, "",
                                                               "", "", "", "", "",
                                                               "", "", "", "", "",
                                                               "", "")

    End Sub

    Private Sub FvaTellingBalans()

        ' Combines the seven financial fixed asset boxes into their subtotal.
        txtFinancialFixedAssetsTotalFiscal.Text = AlgemeneOpTelling(txtLongTermReceivablesFromShareholdersParticipants.Text,
                                                                    txtLongTermReceivablesParticipatingInterestsAffiliatedCompanies.Text,
                                                                        txtLongTermReceivablesPrivateLoans.Text, txtParticipatingInterests.Text, txtInvestmentsListedOnStockMarket.Text,
                                                                            txtInvestmentsNotListedOnStockMarket.Text, txtOtherFinancialFixedAssets.Text,
                                                                            "", "", "", "", "", "", "",
                                                                            "")

    End Sub

    Private Sub VorderingenTellingBalans()

        ' The three trade receivables inputs are passed in directly rather than through
        ' txtTradeReceivablesFiscal. Because of this, the receivables total does not depend on the
        ' trade subtotal below having been computed first.
        txtReceivablesTotalFiscal.Text = AlgemeneOpTelling(txtShortTermReceivablesShareholdersParticipants.Text,
                                                         txtTradeReceivablesNominal.Text, txtIntercompanyTradeReceivables.Text,
                                                         txtProvisionsTradeReceivables.Text,
                                                         txtShortTermReceivablesParticipatingInterestsAffiliatedCompanies.Text,
                                                         txtShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies.Text,
                                                         txtShortTermPartLongTermReceivablesShareholdersParticipants.Text,
                                                         txtShortTermReceivablesPrivateLoans.Text, txtAccruedIncomeFiscal.Text,
                                                         txtOtherReceivables.Text,
                                                         "", "", "", "",
                                                         "")

        ' The trade receivables subtotal is built from the same three inputs already included in
        ' the receivables total above.
        txtTradeReceivablesFiscal.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtIntercompanyTradeReceivables.Text,
                                                         txtProvisionsTradeReceivables.Text,
                                                                    "", "", "", "", "", "", "",
                                                                    "", "", "", "", "")

    End Sub

    Private Sub VoorradenTellingBalans()

        ' Combines five inventory and work-in-progress boxes into the stock subtotal.
        txtStockTotalFiscal.Text = AlgemeneOpTelling(txtWorkInProgressFiscal.Text, txtDepositWorkInProgress.Text,
                                                   txtRawAndAncillaryMaterialsFiscal.Text,
                                                       txtFinishedProductsAndCommercialGoodsFiscal.Text, txtOtherInventories.Text,
                                                       "", "", "", "", "", "", "", "", "", "")

    End Sub

    Private Sub LiquideMiddelenTellingBalans()

        ' Combines the three cash and bank boxes into the liquid assets subtotal.
        txtLiquidAssetsTotalFiscal.Text = AlgemeneOpTelling(txtBankCreditsFiscal.Text, txtBalanceGBankAccounts.Text,
                                                          txtOtherLiquidAssets.Text,
                                                          "", "", "", "", "", "", "",
                                                          "", "", "", "", "")

    End Sub

    Private Sub EigenVermogenTellingBalans()

        ' txtResultForTheYear is one of the ten inputs. ResultaatTellingWenV overwrites that box
        ' with the net result, so equity must be recalculated after such a copy.
        txtEquityTotal.Text = AlgemeneOpTelling(txtPaidCalledUpCapitalFiscal.Text,
                                                      txtEquityBusinessNaturalPersons.Text, txtSharePremiumFiscal.Text, txtRevaluationReserve.Text,
                                                          txtStatutoryReserves.Text, txtOtherLegalReserves.Text, txtReinvestmentReserveFiscal.Text,
                                                          txtOtherFiscalReserves.Text, txtOtherReserves.Text, txtResultForTheYear.Text,
                                                          "", "", "", "", "")

        ' A separate display combination of the statutory and other legal reserves, which are also
        ' part of the equity total above.
        txtLegalStatutoryReserves.Text = AlgemeneOpTelling(txtStatutoryReserves.Text,
                                                      txtOtherLegalReserves.Text, "",
                                                      "", "", "", "", "", "", "",
                                                       "", "", "", "", "")

    End Sub

    Private Sub VoorzieningenTellingBalans()

        ' The two other-provisions inputs enter the provisions total directly, so
        ' txtOtherProvisions below is only a display of those two, not an input to the total.
        txtProvisionsTotalFiscal.Text = AlgemeneOpTelling(txtAnnuityReserveFiscal.Text,
                                                       txtPensionProvisionFiscal.Text, txtOtherOperationalProvisons.Text,
                                                       txtOtherNotOperationalProvisions.Text, txtStandingRightProvision.Text, "", "",
                                                           "", "", "", "", "", "", "", "")

        txtOtherProvisions.Text = AlgemeneOpTelling(txtOtherOperationalProvisons.Text,
                                                       txtOtherNotOperationalProvisions.Text, "",
                                                       "", "", "", "", "", "", "", "", "", "", "", "")

    End Sub

    Private Sub LanglopendeSchuldenTellingBalans()

        ' Combines the four long-term payables boxes into the box the liabilities total reads as
        ' its non-current debt component.
        txtAccrualsDeferredIncomeNonCurrent.Text = AlgemeneOpTelling(txtLongTermPayablesShareholdersParticipants.Text,
                                                         txtLongTermPayablesParticipatingInterestsAffiliatedCompanies.Text,
                                                             txtLongTermPayablesCreditInstitution.Text, txtLongTermPayablesPrivateLoans.Text,
                                                             "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    Private Sub KortlopendeSchuldenTellingBalans()

        ' All fifteen argument slots are used here, so nothing is padded.
        txtAccrualsDeferredIncomeCurrent.Text = AlgemeneOpTelling(txtTradePayablesFiscal.Text, txtShortTermPayablesShareholdersParticipants.Text,
                                                             txtShortTermPayablesParticipatingInterestsAffiliatedCompanies.Text,
                                                             txtShortTermPartLongTermPayablesShareholdersParticipants.Text, txtShortTermPayablesCreditInstitutions.Text,
                                                             txtShortTermPartLongTermPayablesCreditInstitutions.Text,
                                                             txtShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies.Text,
                                                             txtShortTermPayablesPrivateLoans.Text, txtPayablesValueAddedTax.Text,
                                                             txtWageTaxAndSocialSecurityCosts.Text, txtTotalCorporationTaxThisYear.Text,
                                                             txtEmployeeInsuranceContributions.Text, txtReceivedAdvancePaymentsWorkInProgress.Text,
                                                             txtDividendsPayables.Text, txtOtherPayables.Text)

    End Sub

    ''' <summary>
    ''' With the default False, only the four grand totals are rebuilt from whatever the subtotal
    ''' boxes already contain. Passing True refreshes every balance section first.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)


        If bTelOokAlleSubTellingen = True Then

            ' The sections must run before the totals below, because those totals read the
            ' subtotal text the sections write. Order among the sections themselves does not
            ' matter, since none of them reads another section's output.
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

        ' Non-current assets come from the intangible, tangible and financial subtotals.
        txtAssetsNonCurrentTotal.Text = AlgemeneOpTelling(txtIntangibleFixedAssetsTotalFiscal.Text,
                                                          txtTotalTangibleFixedAssetsFiscal.Text,
                                                              txtFinancialFixedAssetsTotalFiscal.Text, "", "", "",
                                                                  "", "", "", "", "", "", "", "",
                                                                  "")

        ' Securities are read straight from their input box, because no section method produces a
        ' securities subtotal.
        txtAssetsCurrentTotal.Text = AlgemeneOpTelling(txtReceivablesTotalFiscal.Text, txtStockTotalFiscal.Text, txtSecuritiesFiscal.Text,
                                                          txtLiquidAssetsTotalFiscal.Text, "", "", "",
                                                              "", "", "", "", "", "", "", "")

        ' Must follow the two lines above, because it reads the text they just wrote. Swapping the
        ' order would combine stale non-current and current totals.
        txtAssetsTotalAmountFiscal.Text = AlgemeneOpTelling(txtAssetsNonCurrentTotal.Text, txtAssetsCurrentTotal.Text, "", "", "",
                                                          "", "",
                                                              "", "", "", "", "", "", "",
                                                                  "")

        ' Liabilities combine equity, provisions and both payables boxes. This is why
        ' ResultaatTellingWenV recalculates equity before calling this method.
        txtLiabilitiesTotalFiscal.Text = AlgemeneOpTelling(txtEquityTotal.Text, txtProvisionsTotalFiscal.Text,
                                                           txtAccrualsDeferredIncomeNonCurrent.Text, txtAccrualsDeferredIncomeCurrent.Text,
                                                              "", "", "", "", "", "", "", "", "", "", "")

    End Sub

    ''' <summary>
    ''' After filling the operating income total from nine boxes, this method refreshes the gross
    ''' margin, which reads that total.
    ''' </summary>
    Private Sub OpbrengstenTellingWenV()

        txtTotalOperatingIncome.Text = AlgemeneOpTelling(txtTurnoverNetFiscal.Text, txtStockAndWorkInProgressChangeFiscal.Text,
                                                         txtCapitalizedProductionOwnBusinessFiscal.Text, txtOtherOperatingIncome.Text,
                                                             txtPrivateUseOwnBusiness.Text, txtPurchaseDiscountAndBonuses.Text,
                                                             txtCompensationWorkPerformed.Text, txtSubsidiesAndContributions.Text,
                                                             txtRentalRevenues.Text,
                                                             "", "", "", "", "", "")

        BrutomargeTellingWenV()

    End Sub

    ''' <summary>
    ''' Outsourced work and other external costs are combined, and the gross margin is refreshed
    ''' because it reads this result.
    ''' </summary>
    Private Sub UitbesteedWerkTellingWenV()

        txtOutsourcedWorkCostsAndOtherExternalCostsFiscal.Text = AlgemeneOpTelling(txtOutsourcedWorkCosts.Text, txtOtherExternalCosts.Text,
                                                                                   "", "", "", "", "", "", "",
                                                                                   "", "", "", "", "", "")

        BrutomargeTellingWenV()

    End Sub

    ''' <summary>
    ''' Gross margin is built from operating income, raw materials and outsourced/external costs.
    ''' The two trailing empty strings fill AlgemeneAfTrekking's five-argument signature.
    ''' </summary>
    Private Sub BrutomargeTellingWenV()

        txtGrossMargin.Text = AlgemeneAfTrekking(txtTotalOperatingIncome.Text, txtRawAncillaryMaterialsPurchasePriceSalesFiscal.Text,
                                                 txtOutsourcedWorkCostsAndOtherExternalCostsFiscal.Text, "", "")

    End Sub

    ''' <summary>
    ''' Combines director and employee pay into wages. Like the other cost subtotals, it ends by
    ''' refreshing total business costs, which reads this box.
    ''' </summary>
    Private Sub LonenTellingWenV()

        txtSalariesWagesByNature.Text = AlgemeneOpTelling(txtSalariesAndBenefitsDirectors.Text, txtWagesAndSalariesEmployees.Text,
                                                          "", "", "", "", "", "", "", "", "", "", "", "", "")

        SomDerKostenTellingWenV()

    End Sub

    Private Sub AfschrijvingskostenTellingWenV()

        ' The total includes intangible depreciation, while the tangible subtotal below excludes
        ' it. Both are built from the raw input boxes, so neither depends on the other.
        txtTotalDepreciations.Text = AlgemeneOpTelling(txtDepreciationsExpensesIntangibleAssets.Text,
                                                       txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text,
                                                       txtDepreciationsExpensesTransportation.Text, txtOtherDepreciationsTangibleAssets.Text,
                                                           "", "", "", "", "", "", "", "", "", "")

        txtDepreciationsExpensesTangibleAssets.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text,
                                                                        txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text,
                                                                        txtDepreciationsExpensesTransportation.Text,
                                                                        txtOtherDepreciationsTangibleAssets.Text,
                                                                        "", "", "", "", "", "", "", "", "", "", "")

        SomDerKostenTellingWenV()

    End Sub

    ''' <summary>
    ''' Combines twelve other-cost boxes, then refreshes total business costs.
    ''' </summary>
    Private Sub OverigeBedrijskostenTellingWenV()

        txtOtherBusinessCosts.Text = AlgemeneOpTelling(txtOperatingExpenses.Text,
                                                       txtCarAndTransportCostsFiscal.Text, txtAdministrationCosts.Text,
                                                           txtRentalCosts.Text, txtOperationalLeaseCosts.Text, txtOtherAccommodationCosts.Text,
                                                           txtOtherEmployeeExpenses.Text, txtSalesCostsFiscal.Text, txtManagementFee.Text,
                                                           txtFranchiseFee.Text, txtOtherCostPrice.Text, txtOtherCosts.Text,
                                                                "", "", "")

        SomDerKostenTellingWenV()

    End Sub


    ''' <summary>
    ''' Three of the six inputs are subtotals kept current by the wage, depreciation and other-costs
    ''' methods; the remaining three are direct input boxes.
    ''' </summary>
    Private Sub SomDerKostenTellingWenV()

        txtTotalBusinessCosts.Text = AlgemeneOpTelling(txtSalariesWagesByNature.Text, txtSocialSecurityContributionsByNature.Text,
                                                       txtTotalDepreciations.Text,
                                                           txtValuationChangeTangibleAndIntangibleFixedAssets.Text, txtImpairmentNonCurrentAssets.Text,
                                                           txtOtherBusinessCosts.Text, "", "", "", "", "", "", "", "", "")

    End Sub

    ''' <summary>
    ''' Nets the value changes on receivables and securities into one figure, which
    ''' ResultaatTellingWenV subtracts from profit before tax.
    ''' </summary>
    Private Sub WaardeveranderingenTellingWenV()

        Dim sVorderingenAfschrijving As String = txtReceivablesValuationDecreaseFiscal.Text
        Dim sVorderingenWaardering As String = txtValuationIncreaseReceivablesFiscal.Text
        Dim sEffectenAfwaardering As String = txtSecuritiesValuationIncreaseFiscal.Text
        Dim sEffectenTerugneming As String = txtSecuritiesValuationDecreaseFiscal.Text

        ' When all four source boxes are empty, the result box is blanked rather than given a
        ' computed figure.
        If sVorderingenAfschrijving = "" And sVorderingenWaardering = "" And sEffectenAfwaardering = "" And sEffectenTerugneming = "" Then
            txtValuationReceivables.Text = ""
        Else
            ' Receivables decrease minus receivables increase minus securities increase plus
            ' securities decrease. For example, with 100, 20, 30 and 10 this gives 100 − 20 − 30 +
            ' 10 = 60.
            txtValuationReceivables.Text = (HaalWaarde(sVorderingenAfschrijving) - HaalWaarde(sVorderingenWaardering) -
                                             HaalWaarde(sEffectenAfwaardering) + HaalWaarde(sEffectenTerugneming)).ToString()
        End If

    End Sub

    ''' <summary>
    ''' The before-tax extraordinary result is written first, because the after-tax line reads that
    ''' box.
    ''' </summary>
    Private Sub BuitengewoonResultaatTellingWenV()

        txtExtraordinaryItemsIncomeExpenseBeforeTax.Text = AlgemeneAfTrekking(txtExtraordinaryIncomeBusinessTotalFiscal.Text,
                                                                              txtExtraordinaryExpenditureBusinessTotalFiscal.Text,
                                                                              "", "", "")
        txtExtraordinaryItemsIncomeExpenseAfterTax.Text = AlgemeneAfTrekking(txtExtraordinaryItemsIncomeExpenseBeforeTax.Text,
                                                                txtTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense.Text,
                                                                              "", "", "")

    End Sub

    ''' <summary>
    ''' Computes profit before tax, the net ordinary result and the net result after tax. With True,
    ''' every P&amp;L section is refreshed first. The sections run in an order where income and
    ''' external costs precede the gross margin, the cost subtotals precede total business costs,
    ''' and the extraordinary result precedes the net result.
    ''' </summary>
    Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)

        ' Saves the net result text before recalculation. If the recomputed text differs, it is
        ' copied into txtResultForTheYear, equity is recalculated, and then TotaalTellingBalans
        ' runs with its default False. Equity must come first because the liabilities total reads
        ' txtEquityTotal. When the text is unchanged, no balance sheet work is done.
        Dim sNettoVoorlaatResultaat As String = txtNetResultAfterTax.Text

        If bTelOokAlleSubTellingen = True Then

            OpbrengstenTellingWenV()
            UitbesteedWerkTellingWenV()
            BrutomargeTellingWenV()
            LonenTellingWenV()
            AfschrijvingskostenTellingWenV()
            OverigeBedrijskostenTellingWenV()
            SomDerKostenTellingWenV()
            WaardeveranderingenTellingWenV()
            BuitengewoonResultaatTellingWenV()

        End If

        ' Gross margin minus business costs plus receivables revenues plus interest income minus
        ' valuation changes minus interest expense. For example, 1000 − 600 + 50 + 20 − 30 − 40 =
        ' 400.
        txtProfitLossBeforeTax.Text = (HaalWaarde(txtGrossMargin.Text) - HaalWaarde(txtTotalBusinessCosts.Text) +
        HaalWaarde(txtRevenuesReveivablesTotal.Text) + HaalWaarde(txtInterestSimilarIncome.Text) -
         HaalWaarde(txtValuationReceivables.Text) - HaalWaarde(txtInterestSimilarExpenses.Text)).ToString
        ' Reads the profit before tax just written above, so it must follow that line. It
        ' subtracts income tax and adds the share in subsidiaries' results; for example, 400 − 100
        ' + 25 = 325.
        txtNetProfitLossOrdinaryActivities.Text = (HaalWaarde(txtProfitLossBeforeTax.Text) - HaalWaarde(txtIncomeTaxExpenseIncomeOrdinaryActivities.Text) +
        HaalWaarde(txtShareResultsSubsidiariesTotal.Text)).ToString
        ' Adds the after-tax extraordinary result to the net ordinary result. That box is only
        ' current if BuitengewoonResultaatTellingWenV has run, either via True or through an
        ' earlier call.
        txtNetResultAfterTax.Text = AlgemeneOpTelling(txtNetProfitLossOrdinaryActivities.Text, txtExtraordinaryItemsIncomeExpenseAfterTax.Text,
                                                      "", "", "", "", "", "", "", "", "", "", "", "", "")

        ' ============= BALANS =========

        If txtNetResultAfterTax.Text <> sNettoVoorlaatResultaat Then
            ' In de Balans de positie resultaat van het boekjaar ook bijwerken
            txtResultForTheYear.Text = txtNetResultAfterTax.Text
            ' Bijwerken Telling Eigen Vermogen
            EigenVermogenTellingBalans()
            ' Balanstelling totaal updaten
            TotaalTellingBalans()
        End If

    End Sub

End Class
End Namespace
