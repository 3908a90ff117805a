' Lets the user switch the balance sheet and profit-and-loss views between the current and
' previous period, and recomputes the report's subtotals and totals from the text boxes. A period
' switch first passes every grid to DataAfhandelingEnkelvoudigeTabBladen with True, then again
' with False and the new period flag, and only then refreshes tab visibility. All arithmetic runs
' through AlgemeneOpTelling and AlgemeneAfTrekking, which take and return strings, so a total
' whose inputs are all blank stays blank instead of showing 0. Each subtotal method writes a
' parent text box and copies it into the matching explanatory total box. Later sums read boxes
' written by earlier ones, so the call order matters.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Services

Namespace FenriRaKrediet
    Partial Public Class CreditReportWindow2
        Inherits Window
        Implements INotifyPropertyChanged

        ''' <summary>
        ''' Shared Click handler for the four period radio buttons; it branches on the sender's
        ''' name. Checking one radio button also checks its partner in the other statement, so the
        ''' balance sheet and profit-and-loss always show the same period. Setting IsChecked in code
        ''' raises Checked but not Click, so the partner update does not call this handler again.
        ''' </summary>
        Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)
            ' Only RadioButton senders are expected; any other sender type makes CType throw.
            Dim rb As RadioButton = CType(sender, RadioButton)
            Select Case rb.Name
                Case chkBalansHuidige.Name : chkWenvHuidige.IsChecked = True
                Case chkBalansVorige.Name : chkWenvVorige.IsChecked = True
                Case chkWenvHuidige.Name : chkBalansHuidige.IsChecked = True
                Case chkWenvVorige.Name : chkBalansVorige.IsChecked = True
            End Select
            ' IsChecked is a nullable Boolean, and If treats a Nothing result as False. The two
            ' empty branches mean nothing is reloaded when the chosen period already matches
            ' bVorigePeriode. Only a real change reaches the Else block.
            If chkBalansHuidige.IsChecked And bVorigePeriode = False Then
            ElseIf chkBalansVorige.IsChecked And bVorigePeriode = True Then
            Else
                ' bHuidige goes to the True pass and bNieuw to the False pass. The code always
                ' sets them to opposite values, and bNieuw always equals the new bVorigePeriode.
                Dim bHuidige As Boolean = False
                Dim bNieuw As Boolean = False
                ' If neither balance radio button is checked, both flags stay False and
                ' bVorigePeriode keeps its old value, but the grids are still processed.
                If chkBalansHuidige.IsChecked = True Then
                    bVorigePeriode = False : bHuidige = True : bNieuw = False
                ElseIf chkBalansVorige.IsChecked = True Then
                    bVorigePeriode = True : bHuidige = False : bNieuw = True
                End If
                ' The cursor is reset only at the end of the block, so any exception in the calls
                ' below leaves the wait cursor in place.
                Mouse.OverrideCursor = Cursors.Wait
                ' First pass, with True and bHuidige: the two main grids come first, then each
                ' popup explanation grid. The eight balance popups share one table, and so do the
                ' six profit-and-loss popups.
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bHuidige, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bHuidige, False, False)
                ' Second pass, with False, bNieuw and the new bVorigePeriode. It must follow the
                ' whole first pass. Here the popup grids come first and the two main grids last,
                ' the reverse of the first pass.
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, bNieuw, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, bNieuw, False, bVorigePeriode)
                ' Runs after both passes, so the tab visibility reflects the period just set.
                ZichtbaarheidTabbladenVorigePeriode()
                ' The comparison binds before And, so this reads as bVorigePeriode And (flag =
                ' True). The legal form, statement type and basis visibility are refreshed only on
                ' a switch to the previous period while the flag is set. Clearing the flag stops a
                ' repeat on later switches.
                If bVorigePeriode And bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True Then
                    ZichtbaarheidRechtsvorm()
                    ZichtbaarheidJaarrekeningType()
                    ZichtbaarheidGrondslagType()
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
                End If
                Mouse.OverrideCursor = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Turns a text box value into a number. Blank text, and Nothing (VB compares Nothing equal
        ''' to ""), gives 0. Otherwise the text is converted with the current culture, so
        ''' non-numeric text throws InvalidCastException.
        ''' </summary>
        Private Function HaalWaarde(sWaarde As String) As Double
            If sWaarde = "" Then
                Return 0
            Else
                Return CType(sWaarde, Double)
            End If
        End Function

        ''' <summary>
        ''' Adds up to seventeen text values. Callers pass only the components they have; the rest
        ''' default to blank.
        ''' </summary>
        Private Function AlgemeneOpTelling(sWaarde1 As String, sWaarde2 As String, Optional sWaarde3 As String = "", Optional sWaarde4 As String = "", Optional sWaarde5 As String = "", Optional sWaarde6 As String = "", Optional sWaarde7 As String = "", Optional sWaarde8 As String = "", Optional sWaarde9 As String = "", Optional sWaarde10 As String = "", Optional sWaarde11 As String = "", Optional sWaarde12 As String = "", Optional sWaarde13 As String = "", Optional sWaarde14 As String = "", Optional sWaarde15 As String = "", Optional sWaarde16 As String = "", Optional sWaarde17 As String = "") As String
            ' Joins every argument with "|" so one blank check and one split can handle all
            ' seventeen at once.
            Dim sSamenstelling As String = sWaarde1 + "|" + sWaarde2 + "|" + sWaarde3 + "|" + sWaarde4 + "|" + sWaarde5 + "|" + sWaarde6 + "|" + sWaarde7 + "|" + sWaarde8 + "|" + sWaarde9 + "|" + sWaarde10 + "|" + sWaarde11 + "|" + sWaarde12 + "|" + sWaarde13 + "|" + sWaarde14 + "|" + sWaarde15 + "|" + sWaarde16 + "|" + sWaarde17
            ' If every value is blank, the result is "" rather than "0", so an untouched section
            ' shows an empty total. For example, ("", "") gives "".
            If sSamenstelling.Replace("|", "") = "" Then
                Return ""
            Else
                ' This gives seventeen parts. A "|" inside a value would split it into extra
                ' parts.
                Dim arr As String() = sSamenstelling.Split(CType("|", Char))
                Dim dTelling As Double = 0
                For i = 0 To arr.Length - 1
                    Dim s As String = arr(i).ToString
                    ' Blank parts are skipped. For example, ("10", "", "2.5") adds 10 and 2.5,
                    ' giving 12.5.
                    If s <> "" Then dTelling += HaalWaarde(s)
                Next
                ' The result is formatted with the current culture, so HaalWaarde can parse it
                ' again when it feeds a higher-level sum.
                Return dTelling.ToString
            End If
        End Function

        ''' <summary>
        ''' Subtracts the second through fifth values from the first. The blank handling is the same
        ''' as in AlgemeneOpTelling.
        ''' </summary>
        Private Function AlgemeneAfTrekking(sWaarde1 As String, sWaarde2 As String, Optional sWaarde3 As String = "", Optional sWaarde4 As String = "", Optional sWaarde5 As String = "") As String
            Dim sSamenstelling As String = sWaarde1 + "|" + sWaarde2 + "|" + sWaarde3 + "|" + sWaarde4 + "|" + sWaarde5
            If sSamenstelling.Replace("|", "") = "" Then
                Return ""
            Else
                Dim arr As String() = sSamenstelling.Split(CType("|", Char))
                ' A blank first value counts as 0 here rather than being skipped. So ("", "5")
                ' gives -5, and ("100", "30") gives 70.
                Dim dTelling As Double = HaalWaarde(arr(0).ToString)
                For i = 1 To arr.Length - 1
                    Dim s As String = arr(i).ToString
                    If s <> "" Then dTelling -= HaalWaarde(s)
                Next
                Return dTelling.ToString
            End If
        End Function

        ''' <summary>
        ''' Intangible fixed assets are the sum of six components.
        ''' </summary>
        Private Sub IvaTellingBalans()
            txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtIntangibleFixedAssetsOther.Text)
        End Sub

        Private Sub MvaTellingBalans()
            txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text
            txtPropertyPlantEquipment.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperty.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text)
            txtLandAndBuildings.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text)
        End Sub

        ''' <summary>
        ''' The other-securities subtotal is computed and mirrored before the financial assets total
        ''' reads it.
        ''' </summary>
        Private Sub FvaTellingBalans()
            txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesOtherNotListedOnStockMarket.Text, txtSecuritiesOtherListedOnStockMarket.Text)
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
            txtFinancialAssets.Text = AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text, txtReceivablesGroupCompaniesNoncurrent.Text, txtReceivablesOtherRelatedPartiesNoncurrent.Text, txtInvestmentsGroupCompanies.Text, txtInvestmentsOtherRelatedParties.Text, txtInvestmentsOther.Text, txtSecuritiesOtherNoncurrent.Text, txtFinancialFixedAssetsOther.Text)
        End Sub

        ''' <summary>
        ''' Inventories are four components added together.
        ''' </summary>
        Private Sub VoorradenTellingBalans()
            txtInventories.Text = AlgemeneOpTelling(txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)
        End Sub

        ''' <summary>
        ''' The trade receivables total includes the bad-debt provision box as an added term.
        ''' </summary>
        Private Sub VorderingenTellingBalans()
            txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text, txtTradeReceivablesProvisionBadDebts.Text)
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
            txtToelichtingBalansHandelsvorderingenTotaal3.Text = AlgemeneAfTrekking(txtTradeReceivables.Text, txtTradeReceivablesProvisionBadDebts.Text)
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)
            txtReceivables.Text = AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtReceivablesOtherCurrent.Text, txtDeferredTaxAssetsCurrent.Text, txtCalledUpShareCapital.Text, txtPensionReceivables.Text, txtTaxReceivables.Text, txtCurrentAccountManagingSupervisoryDirectors.Text, txtAccruedIncome.Text)
        End Sub

        ''' <summary>
        ''' Cash is the sum of bank credits, bank balances and other liquid assets.
        ''' </summary>
        Private Sub LiquideMiddelenTellingBalans()
            txtCashAndCashEquivalents.Text = AlgemeneOpTelling(txtBankCredits.Text, txtBalanceGBankAccounts.Text, txtLiquidAssetsOther.Text)
        End Sub

        ''' <summary>
        ''' Share capital is computed and mirrored first, because equity includes it as a term.
        ''' </summary>
        Private Sub EigenVermogenTellingBalans()
            txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
            txtEquity.Text = AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtFiscalReservesOther.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)
        End Sub

        ''' <summary>
        ''' Other provisions are computed before the provisions total that includes them.
        ''' </summary>
        Private Sub VoorzieningenTellingBalans()
            txtProvisionsOther.Text = AlgemeneOpTelling(txtOperationalProvisionsOther.Text, txtNotOperationalProvisionsOther.Text)
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
            txtProvisions.Text = AlgemeneOpTelling(txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)
        End Sub

        ''' <summary>
        ''' Non-current liabilities are eight components added together.
        ''' </summary>
        Private Sub LanglopendeSchuldenTellingBalans()
            txtLiabilitiesNoncurrent.Text = AlgemeneOpTelling(txtSubordinatedLoansNoncurrent.Text, txtPayablesShareholdersParticipatingInterestsNoncurrent.Text, txtPayablesGroupCompaniesNoncurrent.Text, txtPayablesOtherRelatedPartiesNoncurrent.Text, txtPayablesCreditInstitutionsNoncurrent.Text, txtPensionPayablesNoncurrent.Text, txtTaxesSocialSecurityContributionsPayableNoncurrent.Text, txtPayablesOtherNoncurrent.Text)
        End Sub

        Private Sub KortlopendeSchuldenTellingBalans()
            txtTradePayablesCurrent.Text = AlgemeneOpTelling(txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text, txtTradePayablesNinetyDays.Text, txtTradePayablesAboveNinetyDays.Text)
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
            txtPayablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text, txtCurrentAccountShareholdersParticipatingInterests.Text)
            txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
            txtPayablesGroupCompaniesCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesGroupCompanies.Text, txtCurrentAccountGroupCompanies.Text)
            txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
            txtPayablesOtherRelatedPartiesCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Text, txtCurrentAccountOtherRelatedParties.Text)
            txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
            txtPayablesCreditInstitutionsCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesCreditInstitutions.Text, txtCurrentAccountCreditInstitutions.Text)
            txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text
            txtLiabilitiesCurrent.Text = AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtConstructionContractsLiabilities.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsCurrent.Text, txtPayablesOtherCurrent.Text)
        End Sub

        ''' <summary>
        ''' With True, all ten section subtotals are recomputed first. Otherwise the grand totals
        ''' use whatever the subtotal boxes already hold.
        ''' </summary>
        Private Sub TotaalTellingBalans(Optional bTelOokAlleSubTellingen As Boolean = False)
            If bTelOokAlleSubTellingen = True Then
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
            txtAssetsNoncurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)
            txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)
            txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text)
            ' The group equity branch applies unless the statement is "Enkelvoudig" and the legal
            ' form is a BV or NV. For example, "Enkelvoudig" with "Besloten vennootschap" takes
            ' the Else branch, and any other statement type takes this one.
            If sActieveJaarrekeningType <> "Enkelvoudig" Or (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                ' Group equity is equity plus non-controlling interest, and it replaces plain
                ' equity in the liabilities side total.
                txtEquityGroup.Text = AlgemeneOpTelling(txtEquity.Text, txtNoncontrollingInterest.Text)
                txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
            Else
                ' In this branch txtEquityGroup is not written and keeps its previous text.
                txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
            End If
        End Sub

        ''' <summary>
        ''' Other operating income is computed and mirrored before operating income, which includes
        ''' it.
        ''' </summary>
        Private Sub BedrijfsopbrengstenTellingWenV()
            txtOperatingIncomeOther.Text = AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
            txtOperatingIncome.Text = AlgemeneOpTelling(txtNetRevenue.Text, txtChangesConstructionContracts.Text, txtChangesInventoriesWorkInProgress.Text, txtCapitalisedProductionCosts.Text, txtOperatingIncomeOther.Text, txtPrivateUseOwnBusiness.Text).ToString
        End Sub

        Private Sub BedrijfslastenTellingWenV()
            txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtExternalCostOther.Text)
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
            txtEmployeeBenefitsExpenses.Text = AlgemeneOpTelling(txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text, txtEmployeeBenefitsExpensesOther.Text)
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtEmployeeBenefitsExpenses.Text
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text)
            txtDepreciationTangibleAssets.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text, txtDepreciationsExpensesTransportation.Text, txtTangibleAssetsOtherDepreciation.Text)
            txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationTangibleAssets.Text)
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
            ' Impairments and their reversals are summed separately, then netted. For example,
            ' impairments 300 and 200 with reversal 100 give 400. If all four boxes are blank, the
            ' result stays "".
            Dim sWaarde1 As String = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentTangibleAssets.Text)
            Dim sWaarde2 As String = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentTangibleAssetsReversal.Text)
            ' A blank impairment sum counts as 0, so a reversal of 50 on its own gives -50.
            txtChangesInValueIntangibleTangibleAssets.Text = AlgemeneAfTrekking(sWaarde1, sWaarde2)
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleTangibleAssets.Text
            txtOperatingExpensesOther.Text = AlgemeneOpTelling(txtOperationalExpenses.Text, txtExpensesResearchAndDevelopment.Text, txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtAdministrationCosts.Text, txtRentalCosts.Text, txtAccommodationCostsOther.Text, txtSalesRelatedExpenses.Text, txtFranchiseFee.Text, txtManagementFee.Text, txtCostOther.Text)
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
            txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text, txtEmployeeBenefitsExpenses.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text, txtChangesInValueIntangibleTangibleAssets.Text, txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text)
        End Sub

        ''' <summary>
        ''' Only one of the two result boxes is written on each call; the other keeps its previous
        ''' text.
        ''' </summary>
        Private Sub BuitengewoonResultaatTellingWenV()
            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                ' For a BV or NV, the extraordinary result is after tax: income minus expenses
                ' minus the related tax. For example, 500 - 200 - 60 gives 240.
                txtResultAfterTaxExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text, txtIncomeTaxExpenseExtraordinaryItems.Text)
            Else
                ' For other legal forms, no tax term is subtracted.
                txtResultExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text)
            End If
        End Sub

    End Class
End Namespace
