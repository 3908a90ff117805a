' Recalculates the derived fields of a credit report's profit-and-loss statement and balance sheet
' after an input field changes. SubTellingBalansWenV is the entry point. It takes the name of the
' text box being edited and runs the balance-sheet or income-statement subtotal for that field's
' group. Income-statement edits then go on to ResultaatTellingWenV. That routine rebuilds the
' operating, ordinary and final results from the subtotals written by BedrijfslastenTellingWenV
' and BuitengewoonResultaatTellingWenV. The shared field sActieveRechtsvorm decides which set of
' result fields is filled, and a new result reaches the balance sheet's equity and totals only
' when its text has changed.
Imports System.Xml.Serialization
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls
Imports BRANODEX.Controls.PMTextBox
Imports BRANODEX.Domain
Imports BRANODEX.Domain.Entities
Imports PM.MessageBoxApp
Imports PM.PMSilverlight
Imports PM.PMColorSchemes
Imports BRANODEX.Services


Namespace FenriRaKrediet
    Partial Public Class CreditReportWindow4
        Inherits System.Windows.Window

        ''' <summary>
        ''' Recomputes every expense subtotal, whichever input was edited, and then the overall
        ''' operating expenses. Each AlgemeneOpTelling call takes sixteen string arguments, and the
        ''' slots that are not needed get empty strings. The subtotals are written before the final
        ''' total because that total reads the subtotal text boxes back, not the raw inputs.
        ''' </summary>
        Private Sub BedrijfslastenTellingWenV()
            txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtOtherExternalCosts.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ' The Toelichting field repeats the subtotal for the notes section. Each copy must
            ' follow its subtotal's assignment, or it would repeat the previous value.
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text

            txtWagesSalaries.Text = AlgemeneOpTelling(txtSalariesAndBenefitsDirectors.Text, txtWagesAndSalariesEmployees.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            txtToelichtingWenvLonenEnSalarissenTotaal.Text = txtWagesSalaries.Text

            ' Tangible depreciation is totalled first because the next line combines it with
            ' intangible amortisation. Swapping the two lines would combine a stale tangible
            ' figure.
            txtDepreciationTangibleAssets.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text, txtDepreciationsExpensesTransportation.Text, txtOtherDepreciationsTangibleAssets.Text, "", "", "", "", "", "", "", "", "", "", "", "")
            txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationTangibleAssets.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text

            ' sOpbrengstenWoekerIva holds the intangible and tangible impairments, and
            ' sOpbrengstenWoekerMva holds their two reversals. AlgemeneAfTrekking then turns the
            ' pair into the single value-change figure written on the next line but one.
            Dim sOpbrengstenWoekerIva As String = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentTangibleAssets.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Dim sOpbrengstenWoekerMva As String = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentTangibleAssetsReversal.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            txtImpairmentIntangibleAssetsTangibleAssets.Text = AlgemeneAfTrekking(sOpbrengstenWoekerIva, sOpbrengstenWoekerMva, "", "", "")
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtImpairmentIntangibleAssetsTangibleAssets.Text

            ' Twelve separate cost lines feed the other operating expenses, and the last four
            ' slots are unused.
            txtOperatingExpensesOther.Text = AlgemeneOpTelling(txtOperationalExpenses.Text, txtExpensesResearchAndDevelopment.Text, txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtAdministrationCosts.Text, txtRentalCosts.Text, txtOtherAccommodationCosts.Text, txtSalesRelatedExpenses.Text, txtFranchiseFee.Text, txtManagementFee.Text, txtEmployeeBenefitsOther.Text, txtOtherCosts.Text, "", "", "", "")
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text

            ' Nine components make up the total, four of them subtotals written above in this
            ' routine. ResultaatTellingWenV reads this field to get the operating result, so an
            ' expense edit reaches the result only after this line has run.
            txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text, txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text, txtImpairmentIntangibleAssetsTangibleAssets.Text, txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text, "", "", "", "", "", "", "")
        End Sub

        ''' <summary>
        ''' Writes the extraordinary result to one of two fields, depending on sActieveRechtsvorm.
        ''' Only the chosen field is written, and the other keeps its old text. ResultaatTellingWenV
        ''' reads the matching field in a branch that uses the same legal-form test.
        ''' </summary>
        Private Sub BuitengewoonResultaatTellingWenV()
            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                ' For these two legal forms, the extraordinary income tax is a third operand of
                ' AlgemeneAfTrekking, so the stored figure is an after-tax one.
                txtResultAfterTaxExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text, txtIncomeTaxExpenseExtraordinaryItems.Text, "", "")
            Else
                ' For any other legal form, no tax field takes part and the figure goes to
                ' txtResultExtraordinaryItems.
                txtResultExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text, "", "", "")
            End If
        End Sub


        ''' <summary>
        ''' Rebuilds the chain from operating result to final result. With bTelOokAlleSubTellingen
        ''' True, the revenue, expense and extraordinary subtotals are refreshed first.
        ''' SubTellingBalansWenV passes False because it has already run the one subtotal group that
        ''' the edit affects.
        ''' </summary>
        Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
            ' These two strings hold the result text before and after the recalculation, so the
            ' balance sheet is touched only when the result really changes.
            Dim sHuidigResultaat As String = ""
            Dim sNieuwResultaat As String = ""

            ' These calls must come before the operating result below, which reads
            ' txtOperatingIncome and txtOperatingExpenses as they leave them.
            If bTelOokAlleSubTellingen = True Then
                BedrijfsopbrengstenTellingWenV()
                BedrijfslastenTellingWenV()
                BuitengewoonResultaatTellingWenV()
            End If

            ''WenV
            txtOperatingResult.Text = AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text, "", "", "")

            ' The interest income, interest expense and share-in-results totals are computed here,
            ' inside the result chain. That is why their input fields need no separate subtotal
            ' call in SubTellingBalansWenV.
            txtInterestIncomeRelatedIncome.Text = AlgemeneOpTelling(txtInterestIncomeRelatedIncomeGroupCompanies.Text, txtOtherInterestSimilarIncome.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            txtToelichtingWenvRentebatenTotaal.Text = txtInterestIncomeRelatedIncome.Text

            txtInterestExpensesRelatedExpenses.Text = AlgemeneOpTelling(txtInterestExpensesRelatedExpensesGroupCompanies.Text, txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests.Text, txtOtherInterestExpensesRelatedExpenses.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")
            txtToelichtingWenvRentelastenTotaal.Text = txtInterestExpensesRelatedExpenses.Text

            txtShareInResultsParticipatingInterests.Text = AlgemeneOpTelling(txtShareInResultsGroupCompanies.Text, txtShareInResultsOtherParticipatingInterests.Text, txtShareInResultsOtherRelatedParties.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")
            txtToelichtingWenvAandeelResultaatDeelnemingenTotaal.Text = txtShareInResultsParticipatingInterests.Text

            ' This is the same legal-form test as in BuitengewoonResultaatTellingWenV. The two
            ' tests must agree, or the final result would read an extraordinary field that was
            ' never updated.
            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                ' The previous net result is captured before the assignment below overwrites it.
                sHuidigResultaat = txtNetResultAfterTax.Text
                ' Takes the operating result, adds four other income items and the interest
                ' income, subtracts the interest expenses and adds the financial-asset
                ' revaluation. If HaalWaarde gives 1000 for the operating result, 50 for interest
                ' income and 200 for interest expenses, with the rest 0, the text becomes 850.
                txtResultBeforeTaxOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNonCurrentSecurities.Text) + HaalWaarde(txtInvestmentPropertyRevaluations.Text) + HaalWaarde(txtRevaluationReserveRelease.Text) + HaalWaarde(txtGovernmentGrants.Text) + HaalWaarde(txtInterestIncomeRelatedIncome.Text) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) + HaalWaarde(txtRevaluationFinancialAssetsSecurities.Text)).ToString

                ' Income tax is subtracted, and the share in participating interests is added only
                ' after tax. Continuing the example, 850 less a tax of 100 plus a share of 30
                ' gives 780.
                txtResultAfterTaxOrdinaryActivities.Text = (HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString

                ' The net result combines the after-tax ordinary result, the after-tax
                ' extraordinary result written by BuitengewoonResultaatTellingWenV and the
                ' non-controlling interest field.
                txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTaxOrdinaryActivities.Text, txtResultAfterTaxExtraordinaryItems.Text, txtResultAttributableNonControllingInterest.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")
                sNieuwResultaat = txtNetResultAfterTax.Text

            Else
                ' For other legal forms, the result lives in txtTotalResult. The ordinary result
                ' takes in the partners' share and the share in participating interests directly,
                ' and no income tax field is subtracted.
                sHuidigResultaat = txtTotalResult.Text
                txtResultOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNonCurrentSecurities.Text) + HaalWaarde(txtInvestmentPropertyRevaluations.Text) + HaalWaarde(txtRevaluationReserveRelease.Text) + HaalWaarde(txtGovernmentGrants.Text) + HaalWaarde(txtInterestIncomeRelatedIncome.Text) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) + HaalWaarde(txtRevaluationFinancialAssetsSecurities.Text) + HaalWaarde(txtShareInResultsPartners.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
                ' Combines the ordinary result with txtResultExtraordinaryItems, the field
                ' BuitengewoonResultaatTellingWenV fills for these legal forms.
                txtTotalResult.Text = AlgemeneOpTelling(txtResultOrdinaryActivities.Text, txtResultExtraordinaryItems.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                sNieuwResultaat = txtTotalResult.Text
            End If

            ' The comparison is on text. A recalculation that produces the same text skips the
            ' balance update, while an equal amount formatted differently counts as a change. On a
            ' change, the result is copied into the equity field for the year, then the equity
            ' subtotal runs before the balance total.
            If sNieuwResultaat <> sHuidigResultaat Then
                txtResultForTheYear.Text = sNieuwResultaat
                EigenVermogenTellingBalans()
                TotaalTellingBalans(False)
            End If

        End Sub


        ''' <summary>
        ''' Runs after an input changes. It picks the subtotal for the group that holds the edited
        ''' text box, then runs either the result chain or the balance total. bTelTotaal starts
        ''' True, so balance-sheet groups and unlisted fields end in TotaalTellingBalans(False).
        ''' </summary>
        Private Sub SubTellingBalansWenV()
            Dim bTelTotaal As Boolean = True

            Dim sCurrentTextBox As String = ""
            ' If reading currentTextBox.Name throws, the exception is swallowed and
            ' sCurrentTextBox stays empty. Normally no group subtotal then runs, and only the
            ' balance total at the end executes.
            Try
                sCurrentTextBox = currentTextBox.Name
            Catch sErr As Exception

            End Try

            ' The cases compare against the controls' Name properties, not literal strings. A new
            ' input field must be added to the right list, or its group subtotal will not be
            ' refreshed when it is edited.
            Select Case sCurrentTextBox

                ' Each balance-sheet group runs only its own subtotal and leaves bTelTotaal True,
                ' so the balance total follows.
                Case txtResearchAndDevelopmentCosts.Name, _
                     txtCostsIncorporationShareIssue.Name, _
                     txtGoodwill.Name, _
                     txtPatentsTrademarksOtherRights.Name, _
                     txtPrepaymentsIntangibleAssets.Name, _
                     txtOtherIntangibleFixedAssets.Name
                    IvaTellingBalans()

                Case txtBusinessPremises.Name, _
                     txtLand.Name, _
                     txtLesseesInvestments.Name, _
                     txtInvestmentProperty.Name, _
                     txtAircraftsBalanceSheetValue.Name, _
                     txtShipsBalanceSheetValue.Name, _
                     txtMachinery.Name, _
                     txtTangibleAssetsOther.Name, _
                     txtFixturesAndFittings.Name, _
                     txtCarsAndOtherTransportMeans.Name, _
                     txtConstructionInProgress.Name, _
                     txtPrepaymentsOfPropertyPlantAndEquipment.Name, _
                     txtAssetsNotUsedInOperations.Name, _
                     txtOtherTangibleFixedAssets.Name
                    MvaTellingBalans()

                Case txtReceivablesShareholdersNonCurrent.Name, _
                     txtReceivablesParticipatingInterestsNonCurrent.Name, _
                     txtReceivablesGroupCompaniesNonCurrent.Name, _
                     txtReceivablesOtherRelatedPartiesNonCurrent.Name, _
                     txtInvestmentsGroupCompanies.Name, _
                     txtOtherSecuritiesNotListedOnStockMarket.Name, _
                     txtOtherSecuritiesListedOnStockMarket.Name, _
                     txtOtherFinancialFixedAssets.Name
                    FvaTellingBalans()

                Case txtWorkInProgress.Name, _
                     txtInventoryRawMaterialsConsumables.Name, _
                     txtInventoryFinishedTradeGoods.Name, _
                     txtPrepaymentsInventories.Name
                    VoorradenTellingBalans()

                Case txtTradeReceivablesThirtyDays.Name, _
                     txtTradeReceivablesSixtyDays.Name, _
                     txtTradeReceivablesNinetyDays.Name, _
                     txtTradeReceivablesAboveNinetyDays.Name, _
                     txtIntercompanyTradeReceivables.Name, _
                     txtProvisionsTradeReceivables.Name, _
                     txtReceivablesShareholdersCurrent.Name, _
                     txtReceivablesParticipatingInterestsCurrent.Name, _
                     txtReceivablesGroupCompaniesCurrent.Name, _
                     txtReceivablesOtherRelatedPartiesCurrent.Name, _
                     txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent.Name, _
                     txtShortTermPartLongTermReceivablesGroupCompanies.Name, _
                     txtShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent.Name, _
                     txtTaxReceivables.Name, _
                     txtAccruedIncome.Name, _
                     txtOtherReceivables.Name
                    VorderingenTellingBalans()

                Case txtBankCredits.Name, _
                     txtBalanceGBankAccounts.Name, _
                     txtOtherLiquidAssets.Name
                    LiquideMiddelenTellingBalans()

                Case txtOrdinaryShares.Name, _
                     txtPriorityShares.Name, _
                     txtPreferentShares.Name, _
                     txtEquityBusinessNaturalPersons.Name, _
                     txtSharePremium.Name, _
                     txtRevaluationReserve.Name, _
                     txtStatutoryReserves.Name, _
                     txtLegalReserves.Name, _
                     txtReinvestmentReserve.Name, _
                     txtProfitReserve.Name, _
                     txtFiscalReservesOther.Name, _
                     txtReservesOther.Name, _
                     txtRetainedEarnings.Name, _
                     txtResultForTheYear.Name
                    ' txtResultForTheYear is listed, so a manual edit reruns equity.
                    ' ResultaatTellingWenV also writes this field whenever the computed result
                    ' changes, which replaces a manual value.
                    EigenVermogenTellingBalans()

                Case txtProvisionPensionObligations.Name, _
                     txtProvisionTaxLiabilities.Name, _
                     txtOtherOperationalProvisions.Name, _
                     txtOtherNotOperationalProvisions.Name
                    VoorzieningenTellingBalans()

                Case txtSubordinatedLoansNonCurrent.Name, _
                     txtPayablesToReceivablesShareholdersNonCurrent.Name, _
                     txtPayablesParticipatingInterestsNonCurrent.Name, _
                     txtPayablesGroupCompaniesNonCurrent.Name, _
                     txtPayablesOtherRelatedPartiesNonCurrent.Name, _
                     txtPayablesCreditInstitutionsNonCurrent.Name, _
                     txtPensionPayablesNonCurrent.Name, _
                     txtTaxesSocialSecurityContributionsPayableNonCurrent.Name, _
                     txtOtherLongTermPayables.Name
                    LanglopendeSchuldenTellingBalans()

                Case txtTradePayablesThirtyDays.Name, _
                     txtTradePayablesSixtyDays.Name, _
                     txtTradePayablesNinetyDays.Name, _
                     txtTradePayablesAboveNinetyDays.Name, _
                     txtSubordinatedLoansCurrent.Name, _
                     txtPayablesToReceivablesShareholdersCurrent.Name, _
                     txtPayablesParticipatingInterestsCurrent.Name, _
                     txtPayablesGroupCompaniesCurrent.Name, _
                     txtPayablesOtherRelatedPartiesCurrent.Name, _
                     txtPayablesCreditInstitutionsCurrent.Name, _
                     txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name, _
                     txtShortTermPartLongTermPayablesCreditInstitutions.Name, _
                     txtShortTermPartLongTermPayablesGroupCompanies.Name, _
                     txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Name, _
                     txtPensionPayablesCurrent.Name, _
                     txtTaxesSocialSecurityContributionsPayableCurrent.Name, _
                     txtReceivedAdvancePaymentsWorkInProgress.Name, _
                     txtDividendsPayables.Name, _
                     txtAccrualsCurrent.Name, _
                     txtPayablesOtherCurrent.Name
                    KortlopendeSchuldenTellingBalans()

                ' Income-statement groups clear bTelTotaal, so the result chain runs afterwards
                ' instead of the balance total. The balance is then updated only if the result
                ' text changed.
                Case txtNetRevenue.Name, _
                     txtChangesInventoriesFinishedGoodsWorkProgress.Name, _
                     txtCapitalisedProductionCosts.Name, _
                     txtRevenuesConstructionContracts.Name, _
                     txtRentalRevenues.Name, _
                     txtRemainingOperatingIncome.Name, _
                     txtPrivateUseOwnBusiness.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfsopbrengstenTellingWenV()

                ' This case and the next five all call BedrijfslastenTellingWenV, which
                ' recalculates every expense subtotal. An edit in any of these groups therefore
                ' has the same effect.
                Case txtCostsRawMaterialsConsumables.Name, _
                     txtSocialSecurityContributions.Name, _
                     txtPensionCosts.Name, _
                     txtImpairmentCurrentAssets.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfslastenTellingWenV()

                Case txtOutsourcedWork.Name, _
                     txtOtherExternalCosts.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfslastenTellingWenV()

                Case txtSalariesAndBenefitsDirectors.Name, _
                     txtWagesAndSalariesEmployees.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfslastenTellingWenV()

                Case txtAmortisationIntangibleAssets.Name, _
                     txtDepreciationsExpensesImmovableProperty.Name, _
                     txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name, _
                     txtDepreciationsExpensesTransportation.Name, _
                     txtOtherDepreciationsTangibleAssets.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfslastenTellingWenV()

                Case txtImpairmentIntangibleAssets.Name, _
                     txtImpairmentTangibleAssets.Name, _
                     txtImpairmentIntangibleAssetsReversal.Name, _
                     txtImpairmentTangibleAssetsReversal.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfslastenTellingWenV()

                Case txtOperationalExpenses.Name, _
                     txtExpensesResearchAndDevelopment.Name, _
                     txtCarAndTransportCosts.Name, _
                     txtOperationalLeaseCosts.Name, _
                     txtAdministrationCosts.Name, _
                     txtRentalCosts.Name, _
                     txtOtherAccommodationCosts.Name, _
                     txtSalesRelatedExpenses.Name, _
                     txtFranchiseFee.Name, _
                     txtManagementFee.Name, _
                     txtEmployeeBenefitsOther.Name, _
                     txtOtherCosts.Name
                    ''Wenv
                    bTelTotaal = False
                    BedrijfslastenTellingWenV()

                ' Extraordinary edits refresh only the extraordinary result field. The result
                ' chain that follows reads it into the net or total result.
                Case txtExtraordinaryIncome.Name, _
                     txtExtraordinaryExpenses.Name, _
                     txtIncomeTaxExpenseExtraordinaryItems.Name
                    ''Wenv
                    bTelTotaal = False
                    BuitengewoonResultaatTellingWenV()

                ' No subtotal runs for this group. ResultaatTellingWenV recomputes the interest
                ' and share-in-results totals itself and reads the remaining fields directly.
                Case txtIncomeReceivablesNonCurrentSecurities.Name, _
                     txtInvestmentPropertyRevaluations.Name, _
                     txtRevaluationReserveRelease.Name, _
                     txtGovernmentGrants.Name, _
                     txtInterestIncomeRelatedIncomeGroupCompanies.Name, _
                     txtOtherInterestSimilarIncome.Name, _
                     txtInterestExpensesRelatedExpensesGroupCompanies.Name, _
                     txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests.Name, _
                     txtOtherInterestExpensesRelatedExpenses.Name, _
                     txtRevaluationFinancialAssetsSecurities.Name, _
                     txtIncomeTaxExpenseOrdinaryActivities.Name, _
                     txtShareInResultsPartners.Name, _
                     txtShareInResultsGroupCompanies.Name, _
                     txtShareInResultsOtherParticipatingInterests.Name, _
                     txtShareInResultsOtherRelatedParties.Name, _
                     txtResultAttributableNonControllingInterest.Name

                    ''WenV
                    bTelTotaal = False

            End Select

            ' False stops the result chain from rerunning every income subtotal, because the
            ' edited group has already been refreshed above.
            If bTelTotaal = False Then
                ResultaatTellingWenV(False)
            Else
                ' This branch is reached for the balance-sheet groups, for fields that are in no
                ' list, and when the edited field's name could not be read.
                TotaalTellingBalans(False)
            End If

        End Sub

    End Class
End Namespace
