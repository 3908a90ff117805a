Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3

    ' Subtotals of the balance sheet and the profit and loss account, as in CreditReportWindow2 (2014).

    Private Sub MvaTellingBalans()
        txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
        ' Each note total mirrors the balance sheet subtotal just computed, so the note and
        ' the balance sheet always agree.
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text
        ' This reads the subtotal set two lines above, so that line must run first.
        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperty.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text)
        txtLandAndBuildings.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text)
    End Sub

    Private Sub FvaTellingBalans()
        txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesOtherNotListedOnStockMarket.Text, txtSecuritiesOtherListedOnStockMarket.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        ' This includes txtSecuritiesOtherNoncurrent, which must be computed first.
        txtFinancialAssets.Text = AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text, txtReceivablesGroupCompaniesNoncurrent.Text, txtReceivablesOtherRelatedPartiesNoncurrent.Text, txtInvestmentsGroupCompanies.Text, txtInvestmentsOtherRelatedParties.Text, txtInvestmentsOther.Text, txtSecuritiesOtherNoncurrent.Text, txtFinancialFixedAssetsOther.Text)
    End Sub

    Private Sub VoorradenTellingBalans()
        txtInventories.Text = AlgemeneOpTelling(txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)
    End Sub

    Private Sub VorderingenTellingBalans()
        txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text, txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
        ' txtTradeReceivables already includes the bad-debt provision, so subtracting it again
        ' leaves nominal plus intercompany. The provision must be entered as a negative amount
        ' to lower the total. Example: nominal 1000, intercompany 200 and provision -50 give
        ' 1150 above and 1200 here.
        txtToelichtingBalansHandelsvorderingenTotaal3.Text = AlgemeneAfTrekking(txtTradeReceivables.Text, txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)
        ' This includes txtTradeReceivables, so VorderingenTellingBalans must keep the trade
        ' line first.
        txtReceivables.Text = AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtReceivablesOtherCurrent.Text, txtDeferredTaxAssetsCurrent.Text, txtCalledUpShareCapital.Text, txtPensionReceivables.Text, txtTaxReceivables.Text, txtCurrentAccountManagingSupervisoryDirectors.Text, txtAccruedIncome.Text)
    End Sub

    Private Sub LiquideMiddelenTellingBalans()
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(txtBankCredits.Text, txtBalanceGBankAccounts.Text, txtLiquidAssetsOther.Text)
    End Sub

    Private Sub EigenVermogenTellingBalans()
        txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        ' This includes txtShareCapital from the line above.
        txtEquity.Text = AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtFiscalReservesOther.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)
    End Sub

    Private Sub VoorzieningenTellingBalans()
        txtProvisionsOther.Text = AlgemeneOpTelling(txtOperationalProvisionsOther.Text, txtNotOperationalProvisionsOther.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        ' This includes txtProvisionsOther from the line above.
        txtProvisions.Text = AlgemeneOpTelling(txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)
    End Sub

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
        ' This reads the trade payables and four current-payable subtotals set above, so it
        ' must stay last.
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtConstructionContractsLiabilities.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsCurrent.Text, txtPayablesOtherCurrent.Text)
    End Sub

    ''' <summary>
    ''' By default only the top-level totals are rebuilt from the section totals already shown.
    ''' Pass True after changing any detail field so every section is recalculated first.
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
        ' These lines read the section totals, so they must run after the section methods
        ' above.
        txtAssetsNoncurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)
        txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)
        txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text)
        ' Group equity, which adds the noncontrolling interest, is used for every type other
        ' than "Enkelvoudig" and for every legal form other than the two listed. Only single
        ' accounts of a "Besloten vennootschap" or "Naamloze vennootschap" use plain equity,
        ' and in that case txtEquityGroup keeps whatever text it already had.
        If sActieveJaarrekeningType <> "Enkelvoudig" Or (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
            txtEquityGroup.Text = AlgemeneOpTelling(txtEquity.Text, txtNoncontrollingInterest.Text)
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        Else
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        End If
    End Sub

    Private Sub BedrijfsopbrengstenTellingWenV()
        txtOperatingIncomeOther.Text = AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        ' This reads txtOperatingIncomeOther from the line above.
        txtOperatingIncome.Text = AlgemeneOpTelling(txtNetRevenue.Text, txtChangesConstructionContracts.Text, txtChangesInventoriesWorkInProgress.Text, txtCapitalisedProductionCosts.Text, txtOperatingIncomeOther.Text, txtPrivateUseOwnBusiness.Text).ToString
    End Sub

    Private Sub BedrijfslastenTellingWenV()
        txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtExternalCostOther.Text)
        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        txtEmployeeBenefitsExpenses.Text = AlgemeneOpTelling(txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text, txtEmployeeBenefitsExpensesOther.Text)
        txtToelichtingWenvPersoneelskostenTotaal1.Text = txtEmployeeBenefitsExpenses.Text
        txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text)
        txtDepreciationTangibleAssets.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text, txtDepreciationsExpensesTransportation.Text, txtTangibleAssetsOtherDepreciation.Text)
        ' This reads txtDepreciationTangibleAssets from the line above.
        txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationTangibleAssets.Text)
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        Dim sWaarde1 As String = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentTangibleAssets.Text)
        Dim sWaarde2 As String = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentTangibleAssetsReversal.Text)
        ' Impairments minus their reversals. Example: impairments 80 and 20 with reversals 30
        ' give 70.
        txtChangesInValueIntangibleTangibleAssets.Text = AlgemeneAfTrekking(sWaarde1, sWaarde2)
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleTangibleAssets.Text
        txtOperatingExpensesOther.Text = AlgemeneOpTelling(txtOperationalExpenses.Text, txtExpensesResearchAndDevelopment.Text, txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtAdministrationCosts.Text, txtRentalCosts.Text, txtAccommodationCostsOther.Text, txtSalesRelatedExpenses.Text, txtFranchiseFee.Text, txtManagementFee.Text, txtCostOther.Text)
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        ' This reads five subtotals set earlier in this method, so it must stay last.
        txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text, txtEmployeeBenefitsExpenses.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text, txtChangesInValueIntangibleTangibleAssets.Text, txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text)
    End Sub

    Private Sub BuitengewoonResultaatTellingWenV()
        ' For the two company forms, tax is subtracted and the after-tax field is filled, for
        ' example 100 - 30 - 20 = 50. Every other legal form fills the pre-tax field instead.
        ' Neither branch clears the field the other branch writes.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            txtResultAfterTaxExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text, txtIncomeTaxExpenseExtraordinaryItems.Text)
        Else
            txtResultExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryIncome.Text, txtExtraordinaryExpenses.Text)
        End If
    End Sub

    ' Result of the profit and loss account, as in BalanceSheetNotesWindow3 (2012).

    Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        Dim sTotaalOud As String = ""
        Dim sTotaalNieuw As String = ""

        ' Income, expenses and extraordinary items must be recounted before the operating result
        ' reads them.
        If bTelOokAlleSubTellingen Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
            BuitengewoonResultaatTellingWenV()
        End If

        txtOperatingResult.Text = AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)

        ' The choice of path rests on legal form alone, whereas the balance total at the end also
        ' checks the statement type.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' Keep the previous total first so the check at the end can tell whether the result
            ' moved.
            sTotaalOud = txtNetResultAfterTax.Text
            ' For a BV or NV, the ordinary result is taken before tax. For example, an operating
            ' result of 500, plus 20 interest income, minus 40 interest expense, minus 5 exchange
            ' differences, gives 475.
            txtResultBeforeTaxOrdinaryActivities.Text = ((((((((HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtInvestmentPropertyRevaluations.Text)) + HaalWaarde(txtRevaluationReserveRelease.Text)) + HaalWaarde(txtGovernmentGrants.Text)) + HaalWaarde(txtInterestIncomeRelatedIncome.Text)) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text)) - HaalWaarde(txtChangesValueReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)).ToString
            ' Tax is deducted before the share in participating interests is added, so that share
            ' enters after tax.
            txtResultAfterTaxOrdinaryActivities.Text = ((HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text)) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTaxOrdinaryActivities.Text, txtResultAfterTaxExtraordinaryItems.Text)
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTax.Text, txtResultAttributableNoncontrollingInterest.Text)
            sTotaalNieuw = txtNetResultAfterTax.Text
        Else
            sTotaalOud = txtTotalResult.Text

            ' Other legal forms have no tax step, so the partners' share and the participating
            ' interests go straight into one sum.
            txtResultOrdinaryActivities.Text = (((((((((HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtInvestmentPropertyRevaluations.Text)) + HaalWaarde(txtRevaluationReserveRelease.Text)) + HaalWaarde(txtGovernmentGrants.Text)) + HaalWaarde(txtInterestIncomeRelatedIncome.Text)) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text)) - HaalWaarde(txtChangesValueReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)) + HaalWaarde(txtShareInResultsPartners.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtTotalResult.Text = AlgemeneOpTelling(txtResultOrdinaryActivities.Text, txtResultExtraordinaryItems.Text)
            sTotaalNieuw = txtTotalResult.Text
        End If

        ' Only when the year result actually changes is it copied into equity and the balance
        ' totals redone. Equity must be recounted before the totals, because TotaalTellingBalans
        ' reads txtEquity. TotaalTellingBalans runs without subtotals here, so the other balance
        ' subtotals keep their current values.
        If sTotaalNieuw <> sTotaalOud Then
            txtResultForTheYear.Text = sTotaalNieuw
            EigenVermogenTellingBalans()
            TotaalTellingBalans()
        End If

    End Sub

    ' Policy texts from the stored records, as in BalanceSheetNotesWindow3 (2012).

    ''' <summary>
    ''' Builds each policy note from the stored standard texts for this relation. A group's text is
    ''' included only for the items whose amount fields are non-empty, so those amount fields must
    ''' be filled before this runs. bLeegmakenBijGeenBedrag is passed unchanged to every
    ''' fill-or-clear call.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' With no relation selected (0), nothing is read and every field keeps its current text.
        If pub_iRelatieID <> 0 Then
            ' A relation ID above Integer.MaxValue throws an OverflowException here, before any
            ' field is touched.
            Dim iRelatieID As Integer = CInt(pub_iRelatieID)
            Dim iFiscaleGrondslagen As Integer = 1
            Dim sTekstVeldInhoud As String = ""

            ' A Boolean set to Nothing is False. When a GetValue call fails, its option stays off
            ' and the dependent block below is skipped.
            Dim bContinuiteit As Boolean = Nothing
            Dim bVV As Boolean = Nothing
            Dim bFiscaal As Boolean = Nothing

            Try
                ' Each option is read from the report tables by relation ID. A missing field or a
                ' failed read leaves the option False, as set above.
                bContinuiteit = _pmDatabase.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            Try
                bVV = _pmDatabase.GetValue("chkRappSubGrondslVV", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            Try
                bFiscaal = _pmDatabase.GetValue("chkRappSubGrondslAfwijkingFiscaal", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            ' Only the exact value "Fiscaal" selects the tax set (2). Any other value, including
            ' an empty string, keeps the commercial set (1).
            If sActieveGrondslagType = "Fiscaal" Then
                iFiscaleGrondslagen = 2
            End If

Leegmaken_Grondslagen:
            Dim sSQLGrondslagen As String = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, iFiscaleGrondslagen)


            Dim drReaderGrondslagen As Odbc.OdbcDataReader = _pmDatabase.GetReader(sSQLGrondslagen)

            ' When the tax policy set has no rows for this relation, the reader is closed and the
            ' query runs again with the commercial set (1). This cannot loop, because the retry
            ' runs only while the value is 2.
            If iFiscaleGrondslagen = 2 And drReaderGrondslagen.HasRows = False Then
                drReaderGrondslagen.Close()
                iFiscaleGrondslagen = 1
                GoTo Leegmaken_Grondslagen
            End If
            ' Any exception inside the loop ends reading at that point, including a column this
            ' table does not have. Fields already filled keep their new text, later fields keep
            ' their old text, and no error reaches the caller.
            Try
                ' Every returned row overwrites the same fields, so with more than one row the
                ' last row's texts remain.
                While drReaderGrondslagen.Read()

                    '=== Toelichting op de jaarrekening === (regel 31-40)
                    txtGeneralPolicies.Text = drReaderGrondslagen("Algemeen_Tekst").ToString.Trim
                    ' The same "Tallano en passiva_Tekst" column is also used for the assets note
                    ' and the equity-and-liabilities note further down.
                    txtAccountingPoliciesBalanceSheet.Text = drReaderGrondslagen("Tallano en passiva_Tekst").ToString.Trim
                    If bVV = True Then
                        ' When the currency option is off, this field is left as it is, not
                        ' cleared.
                        txtForeignCurrencyTranslationPolicy.Text = drReaderGrondslagen("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim
                    End If
                    If bContinuiteit = True Then
                        Dim sContinuiteit As String = ""
                        Try
                            sContinuiteit = drReaderGrondslagen("Continuiteit_Tekst").ToString.Trim
                        Catch
                            'veld bestaat niet
                        End Try
                        ' An empty or absent going-concern text leaves the existing field text in
                        ' place, not blanked.
                        If sContinuiteit <> "" Then
                            txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = sContinuiteit
                        End If
                    End If
                    Dim sWaarderingsgrondslagFiscaleBalans As String = ""
                    Try
                        ' bFiscaal chooses between the "with deviation" and "without deviation"
                        ' texts. A missing column leaves the string empty, so the field below
                        ' keeps its old text.
                        If bFiscaal = True Then
                            sWaarderingsgrondslagFiscaleBalans = drReaderGrondslagen("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                        Else
                            sWaarderingsgrondslagFiscaleBalans = drReaderGrondslagen("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                        End If
                    Catch
                        'veld bestaat niet
                    End Try
                    If sWaarderingsgrondslagFiscaleBalans <> "" Then
                        txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sWaarderingsgrondslagFiscaleBalans
                    End If

                    'Continuiteit (regel 96)

                    '=== Tallano en passiva (regel 103-268) ===
                    'Tallano (regel 105-236)
                    'Toelichting (leeg) (regel 107-146)
                    sTekstVeldInhoud = drReaderGrondslagen("Tallano en passiva_Tekst").ToString()
                    ' The assets note gets the untrimmed general text, while
                    ' txtAccountingPoliciesBalanceSheet above gets the trimmed one.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAssets, Me.txtAssetsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                    'Grondslag (leeg) (regel 151-235)
                    'Immateriele vaste tallano (regel 153-181)
                    Dim sImmatVasteTallanoImportGrondslagen As String = ""
                    ' Each item's stored text is read before its amount field is checked. A
                    ' missing column therefore stops the whole row through the outer Catch, even
                    ' when that item's amount is empty.
                    sTekstVeldInhoud = drReaderGrondslagen("KostenOprichting_Tekst").ToString.Trim
                    ' The test is on the balance-sheet amount field, not on the stored text. A
                    ' filled amount with an empty stored text still adds a separator space, which
                    ' the later Replace and Trim remove.
                    If txtCostsIncorporationShareIssue.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Goodwill_Tekst").ToString.Trim
                    If txtGoodwill.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Ontwikkelingskosten_Tekst").ToString()
                    If txtResearchAndDevelopmentCosts.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Consessies/vergunningen/octrooien_Tekst").ToString()
                    If txtPatentsTrademarksOtherRights.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("VooruitbetaalImm_Tekst").ToString()
                    If txtPrepaymentsIntangibleAssets.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' A single Replace pass shrinks each run of spaces but does not always reach
                    ' one space. For example, "X" & " " & "" & " " & "Y" = "X  Y" becomes "X Y".
                    ' The final Trim removes the leading separator added before the first text.
                    sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtIntangibleAssets, Me.txtIntangibleAssetsPolicy, sImmatVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Materiele vaste tallano (regel 182-213)
                    Dim sMaterVasteTallanoImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Gebouwen en terreinen_Tekst").ToString().Trim()
                    If txtLandAndBuildings.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' If this column is absent, its text counts as empty, so the remaining
                    ' tangible-asset texts are still read.
                    Try
                        sTekstVeldInhoud = drReaderGrondslagen("Vastgoedbeleggingen_Tekst").ToString().Trim()
                    Catch
                        sTekstVeldInhoud = ""
                    End Try
                    ' One stored text covers both investment property and lessee investments, and
                    ' it is added once if either amount is filled.
                    If txtInvestmentProperty.Text <> "" Or txtLesseesInvestments.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Machines en installaties_Tekst").ToString().Trim()
                    If txtMachinery.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Inventaris_Tekst").ToString().Trim()
                    If txtFixturesAndFittings.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Transportmiddelen_Tekst").ToString().Trim()
                    If txtCarsAndOtherTransportMeans.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Niet bedrijfsgebonden tallano_Tekst").ToString().Trim()
                    If txtAssetsNotUsedInOperations.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen.Replace("  ", " ")
                    ' Tangible fixed assets collect the texts for land and buildings, investment
                    ' property, machinery, fixtures, transport means and non-operating assets,
                    ' each guarded by its own amount field.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtPropertyPlantEquipment, Me.txtPropertyPlantEquipmentPolicy, sMaterVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Financiele vaste tallano (regel 214-229)
                    Dim sFinancieleVasteTallanoImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Te consolideren deelnemingen _Tekst").ToString().Trim()
                    If txtInvestmentsGroupCompanies.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Niet te consolideren deelnemingen_Tekst").ToString().Trim()
                    If txtInvestmentsOther.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vorderingen op groepsmaatschappijen _Tekst").ToString().Trim()
                    If txtReceivablesGroupCompaniesNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vorderingen op overige deelnemingen_Tekst").ToString().Trim()
                    ' One stored text covers receivables from shareholders or participating
                    ' interests and from other related parties. It is added once if either amount
                    ' is filled.
                    If txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text <> "" Or txtReceivablesOtherRelatedPartiesNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Overige effecten_Tekst").ToString().Trim()
                    If txtSecuritiesOtherNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen.Replace("  ", " ")
                    ' Financial fixed assets collect the participation, receivable and securities
                    ' texts, each guarded by its own amount field or pair of fields.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsPolicy, sFinancieleVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Vlottende tallano (regel 230-281)
                    'Voorraden (regel 232-246)
                    Dim sVoorradenImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Grond- en hulpstoffen_Tekst").ToString().Trim()
                    If txtInventoryRawMaterialsConsumables.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Work in progress combines three stored texts. The Trim removes the outer
                    ' separators left by empty parts; inner double spaces are handled by the
                    ' Replace calls after the group.
                    sTekstVeldInhoud = drReaderGrondslagen("Onderhanden werk_Tekst").ToString().Trim() & " " & drReaderGrondslagen("Onderhanden werk_Tekst2").ToString().Trim() & " " & drReaderGrondslagen("Halffabrikaten_Tekst").ToString().Trim()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtWorkInProgress.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Finished and trade goods combine three stored texts under one amount field,
                    ' joined the same way as work in progress.
                    sTekstVeldInhoud = drReaderGrondslagen("Gereed product_Tekst").ToString.Trim() & " " & drReaderGrondslagen("Handelsgoederen_Tekst").ToString().Trim() & " " & drReaderGrondslagen("Emballage_Tekst").ToString.Trim
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtInventoryFinishedTradeGoods.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vooruitbetalingen_Tekst").ToString().Trim()
                    If txtPrepaymentsInventories.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' The three-space pass must run first, because one "  " pass turns a run of
                    ' three spaces into two. Two empty texts between filled ones give "A" & " " &
                    ' "" & " " & "" & " " & "B" = "A   B"; this line makes it "A B".
                    sVoorradenImportGrondslagen = sVoorradenImportGrondslagen.Replace("   ", " ")
                    sVoorradenImportGrondslagen = sVoorradenImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtInventories, Me.txtInventoriesPolicy, sVoorradenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Onderhanden projecten (regel 248-265)
                    Dim sOnderhAanneemDeelImportGrondslagen As String = ""
                    ' A missing column leaves the construction-contract text empty, so the
                    ' assignment below sets an empty text, and reading continues.
                    Try
                        sOnderhAanneemDeelImportGrondslagen = drReaderGrondslagen("Onderhanden projecten_Tekst").ToString().Trim()
                    Catch
                    End Try
                    'Hiermee aanzetten als er gewerkt wordt met aanneem-/onderhoudscontracten.
                    If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" And sOnderhAanneemDeelImportGrondslagen <> "" Then
                        txtConstructionContractsPolicy.Text = sOnderhAanneemDeelImportGrondslagen
                    ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" Then
                        If bLeegmakenBijGeenBedrag = True Then
                            txtConstructionContractsPolicy.Text = ""
                        End If
                    End If
                    'Vorderingen korte termijn (regel 266-323)
                    'Toelichting (leeg) (regel 268-301)
                    sTekstVeldInhoud = drReaderGrondslagen("Vorderingen korte termijn_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtReceivables, Me.txtReceivablesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (leeg) (regel 302-321)

                    'Overlopende tallano (regel 324-344)
                    'Toelichting (leeg) (regel 326-341)
                    sTekstVeldInhoud = ""
                    ' No stored text is read for accrued income; only an empty string reaches the
                    ' helper for this item.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccruedIncome, Me.txtAccruedIncomePolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (leeg) (regel 342-343)
                    'Liquide middelen (regel 346-381)
                    'Toelichting (leeg) (regel 348-366)
                    'Grondslag (leeg) (regel 367-379)
                    'Effecten (regel 347 en 368)
                    sTekstVeldInhoud = drReaderGrondslagen("Effecten_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtSecurities, Me.txtSecuritiesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Liquide middelen (regel 370)
                    sTekstVeldInhoud = drReaderGrondslagen("Liquide middelen_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtCashAndCashEquivalents, Me.txtCashAndCashEquivalentsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Passiva (regel 383-663)
                    '(Eigen) vermogen (regel 385-512)
                    'Toelichting (leeg) (regel 387-431)
                    sTekstVeldInhoud = drReaderGrondslagen("Tallano en passiva_Tekst").ToString()
                    ' This note reuses the general balance-sheet text read for
                    ' txtAccountingPoliciesBalanceSheet and txtAssets.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquityAndLiabilities, Me.txtEquityAndLiabilitiesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (leeg) (regel 447-511)
                    'Kapitaal (regel 447-497)
                    Dim sEquityImportGrondslagen As String = ""
                    'Agio reserve (regel 473) ,32
                    sTekstVeldInhoud = drReaderGrondslagen("Agio reserve_Tekst").ToString().Trim
                    If txtSharePremium.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Herwaarderingsreserve (regel 476-480)
                    sTekstVeldInhoud = drReaderGrondslagen("Herwaarderingsreserve_Tekst").ToString() & " " & drReaderGrondslagen("Herwaarderingsreserve_Tekst2").ToString()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtRevaluationReserve.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Wettelijke reserve (regel 482-486)
                    sTekstVeldInhoud = drReaderGrondslagen("Wettelijke reserve_Tekst").ToString().Trim()
                    If txtLegalReserves.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Statutaire reserves (regel 488-492)
                    sTekstVeldInhoud = drReaderGrondslagen("Statutaire reserves_Tekst").ToString().Trim()
                    If txtStatutoryReserves.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Overige reserves (regel 493-496)
                    'Opsplitsing is ofwel negatief, ofwel niks. Dus zon splitsing is geen probleem.
                    Dim sOverigeReserves As String = txtRetainedEarnings.Text
                    ' The IsNumeric check keeps CDbl from throwing. Text that is not numeric adds
                    ' no retained-earnings policy, while a filled numeric amount always adds one
                    ' of the two texts.
                    If sOverigeReserves <> "" And IsNumeric(sOverigeReserves) Then
                        ' Only a negative amount selects the negative general-reserve text. For
                        ' example, "-250" takes the negative text, while "0" and "1200" take the
                        ' normal text.
                        If CDbl(sOverigeReserves) < 0 Then
                            sTekstVeldInhoud = drReaderGrondslagen("Algemene reserve Negatief_Tekst").ToString().Trim()
                        Else
                            sTekstVeldInhoud = drReaderGrondslagen("Algemene reserve_Tekst").ToString().Trim()
                        End If
                        ' This line adds the chosen retained-earnings text only inside the numeric
                        ' branch, so an empty amount contributes nothing to the equity policy.
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sEquityImportGrondslagen = sEquityImportGrondslagen.Replace("  ", " ")
                    ' The equity policy is passed trimmed, so a group where no amount is filled
                    ' reaches the helper as an empty string.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityPolicy, sEquityImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)

                    'Langlopende schulden (regel 515-606)
                    sTekstVeldInhoud = drReaderGrondslagen("Langlopende schulden_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesNoncurrent, Me.txtLiabilitiesNoncurrentPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Kortlopende schulden (regel 608-663)

                    sTekstVeldInhoud = drReaderGrondslagen("Kortlopende schulden_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                    'Resultatenrekening (regel 801-1030)
                    '(Bedrijfs)opbrengsten (regel 803-831)
                    'Toelichting (leeg) (regel 805-827)
                    'Grondslag (regel 828-831)
                    Dim sOpbrengstenImportGrondslagen As String = ""
                    'Netto omzet (regel 820)
                    sTekstVeldInhoud = drReaderGrondslagen("Netto omzet_Tekst").ToString().Trim()
                    If txtNetRevenue.Text <> "" Then
                        sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Mutatie onderhanden werk_Tekst").ToString().Trim()
                    If txtChangesInventoriesWorkInProgress.Text <> "" Then
                        sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Overige bedrijfsopbrengsten_Tekst").ToString().Trim()
                    If txtOperatingIncomeOther.Text <> "" Then
                        sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen.Replace("  ", " ")
                    ' Operating income follows the same pattern as the balance-sheet groups: the
                    ' net revenue, change in work-in-progress and other income texts are added
                    ' only for filled amounts.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomePolicy, sOpbrengstenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Bedrijfslasten (regel 832-860)
                    'Toelichting (leeg) (regel 835-856)
                    'Grondslag (regel 857-860)
                    Dim sLastenImportGrondslagen As String = ""
                    'Kostprijs van de omzet (regels 845-849)
                    sTekstVeldInhoud = drReaderGrondslagen("Kostprijs van de omzet_Tekst").ToString() & " " & drReaderGrondslagen("Kostprijs van de omzet_Tekst2").ToString()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtCostsRawMaterialsConsumables.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Afschrijvingskosten (regel 850)
                    sTekstVeldInhoud = drReaderGrondslagen("Afschrijvingskosten_Tekst").ToString().Trim()
                    If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'mrt-2011
                    'Dat enkel de bijzondere waardeveranderingen van materiele en immateriele vaste tallano (regels 851-852) moeten worden getoond, betekent logischerwijs dat de grondslagen daarvan enkel moeten worden getoond bij gevulde subsubtotaalveld(en).
                    sTekstVeldInhoud = drReaderGrondslagen("Bijzondere waardeveranderingen_Tekst").ToString().Trim()
                    ' The impairment text is added once if either impairment field is filled:
                    ' intangible/tangible assets or current assets.
                    If txtChangesInValueIntangibleTangibleAssets.Text <> "" Or txtImpairmentCurrentAssets.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Like the inventories group, the three-space pass runs before the two-space
                    ' pass so runs left by empty texts end as one space.
                    sLastenImportGrondslagen = sLastenImportGrondslagen.Replace("   ", " ")
                    sLastenImportGrondslagen = sLastenImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesPolicy, sLastenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Deelnemingen (regel 912-934)
                    'Toelichting (leeg) (regel 914-931)
                    sTekstVeldInhoud = drReaderGrondslagen("Te consolideren deelnemingen _Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtShareInResultsParticipatingInterests, Me.txtShareInResultsParticipatingInterestsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (regel 932-933)
                    'Buitengewone kosten (regel 954-976)

                    sTekstVeldInhoud = drReaderGrondslagen("Buitengewone baten en buitengewone lasten_Tekst").ToString()
                    ' Extraordinary income and extraordinary expenses get the same stored text.
                    ' Each is filled or cleared separately by its own amount field.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryIncome, Me.txtExtraordinaryIncomePolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    sTekstVeldInhoud = drReaderGrondslagen("Buitengewone baten en buitengewone lasten_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryExpenses, Me.txtExtraordinaryExpensesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                End While
            Catch
            End Try
            ' The reader is closed after the loop even when the loop ended through the swallowed
            ' exception. If GetReader itself throws, the exception leaves this method.
            drReaderGrondslagen.Close()
        End If
    End Sub

    ' Checks of single values and data rows, as in CreditReportWindow2 (2014).

    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)
        ' toont eerste sOnderdeel die niet voldoet, de volgende ook maar alleen zonder tekst sOnderdeel

        If dt.Columns.Item(sKolom).DataType Is GetType(String) Then
            dRow(sKolom) = dRow(sKolom).ToString.Trim
        End If

        Dim sWaarde As String = dRow(sKolom).ToString
        If sWaarde = "" Then Exit Sub

        Dim sWaardeDefault As String = String.Format("{0}", dt.Columns.Item(sKolom).DefaultValue)   'in ms-access formatie het DefaultValue maar hier kijken we naar de DefaultValue bij invoer van een lege controle mask
        If sWaardeDefault = "0,00" And IsNumeric(sWaarde) Then
            Dim dWaarde As Double = 0
            Dim cultNL As System.Globalization.CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
            ' Without a comma, dots become commas before the nl-NL parse, so "12.5" is read as
            ' 12,5 and written back as "12,50". A value that does not parse stays as entered.
            If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",")), NumberStyles.Any, cultNL, dWaarde) Then
                sWaarde = Replace(Format(dWaarde, "0.00"), ".", ",")
                dRow(sKolom) = sWaarde
            End If
        End If
        ' Values equal to the column default, such as "0,00", are not checked.
        If sWaarde = sWaardeDefault Then Exit Sub

        Dim sValueMember As String = sKolom
        ' Columns ending in VorigePeriode look up the same data type and description as their base
        ' element.
        sValueMember = sValueMember.Replace("VorigePeriode", "")
        Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sValueMember)
        If sDataType = "" Then Exit Sub

        If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
            Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sValueMember)

            ' The section name is added only before the first failure, because the counter is not
            ' reset in this method.
            If iTellerCheckData = 0 Then
                sTekstCheckData &= Environment.NewLine & sOnderdeel
            End If
            sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sValueMember) & " | " & sWaarde & " | " & sDataType
            iTellerCheckData += 1
        End If
    End Sub

    Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        ' Doorloop alle kolommen (velden)
        For i As Integer = iStartIndex To iEindIndex
            ' DateTime columns are never validated here. String columns are trimmed in the row
            ' itself.
            If Not dt.Columns.Item(i).DataType Is GetType(System.DateTime) Then
                If dt.Columns.Item(i).DataType Is GetType(System.String) Then dRow.Item(i) = dRow.Item(i).ToString.Trim
                ' Bepaal huidige waarde
                Dim sWaarde = dRow.Item(i).ToString
                If sWaarde <> "" Then
                    ' Verkrijg DefaultValue
                    Dim sDefaultValue As String = $"{dt.Columns.Item(i).DefaultValue}"
                    ' Only columns whose default is "0,00" are normalised, and the normalised text
                    ' is written back into the row. A value equal to the column default counts as
                    ' not filled in and is not validated.
                    If sDefaultValue = "0,00" And IsNumeric(sWaarde) Then
                        ' nagaan of sWaarde 0 is ingevuld in het formaat 0.00
                        Dim dWaarde As Double = 0
                        Dim formatProvider = CultureInfo.GetCultureInfo("nl-NL")
                        ' Format uses the current culture, and the Replace forces a comma, so
                        ' "1.5" becomes "1,5", parses as 1.5 and is stored as "1,50". With a comma
                        ' the dots are group separators, so "1.234,56" is stored as "1234,56". A
                        ' value that nl-NL cannot parse stays as entered and is checked as it is.
                        If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",")), NumberStyles.Any, formatProvider, dWaarde) Then
                            sWaarde = Replace(Format(dWaarde, "0.00"), ".", ",")
                            dRow.Item(i) = sWaarde
                        End If
                    End If
                    If sWaarde <> sDefaultValue Then
                        Dim sCode As String = dt.Columns.Item(i).ColumnName
                        If dt.TableName <> virtualPMdtToelichtingWenvMeervoudig.TableName OrElse CheckToelichtingWenvMeervoudigCode(sCode, bBetreftVorigePeriodeMaarInHuidige) Then
                            ' Verwijder "VorigePeriode" uit code
                            sCode = sCode.Replace("VorigePeriode", "")
                            ' Check code op rechtsvorm, consolidatie en commercie/fiscaal
                            If CheckRechtsvormEnConsolidatieEnCommFiscCode(sCode) = True Then
                                ' Check code op adres
                                If dt.TableName = virtualPMdtAlgemeen.TableName Then
                                    If CheckAdresCode(sCode) = False Then Continue For
                                    ' Check code op vastgesteld en afwijkende periode
                                    If CheckVastgesteldEnAfwijkendePeriodeCode(sCode) = False Then Continue For
                                ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                                    ' Check code op toelichting balans meervoudig
                                    If CheckToelichtingBalansMeervoudigCode(sCode) = False Then Continue For
                                End If
                                ' Haal sDataType op
                                Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sCode)
                                If sDataType <> "" Then
                                    ' Check waarde op SBR vastgestelde specificaties
                                    If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
                                        Dim sOmschrijvingSBR As String = PMfuncties.HaalOmschrijvingVanElement(sCode) ' Neem evt. om naar omschrijvingSBR
                                        If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
                                        ' Each error line reads "description | value | data type",
                                        ' with the column name used when no description is found.
                                        sTekstCheckData &= Environment.NewLine & IIf(sOmschrijvingSBR <> "", sOmschrijvingSBR, sCode) & " | " & sWaarde & " | " & sDataType  ' Neem evt. om naar omschrijvingSBR
                                        iTellerCheckData += 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

End Class
End Namespace
