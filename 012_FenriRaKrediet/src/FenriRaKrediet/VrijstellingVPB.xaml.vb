' Handles the annual report window's switch between current and previous period and recalculates
' balance sheet and profit-and-loss (WenV) totals. Amounts live only in text boxes as strings.
' AlgemeneOpTelling and AlgemeneAfTrekking turn them into totals, which feed subtotals, which feed
' grand totals, and several totals are copied into the notes (Toelichting) total boxes.
' ResultaatTellingWenV writes the net result into the balance's result-for-the-year box when it
' changes and then reruns the equity and balance totals, so the profit-and-loss account drives the
' balance sheet. The period switch relies on the shared flag bVorigePeriode and swaps which set of
' DataTables is passed to every grid.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports PM.Components
Imports BRANODEX.Services
Imports BRANODEX.Services.DataProvider
Imports BRANODEX.Services.Entities
Imports FenriRaKrediet.Controls

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

    ''' <summary>
    ''' Click handler shared by the four period radio buttons of the balance and WenV tabs. It keeps
    ''' both tabs on the same period and reloads every grid only when the chosen period differs from
    ''' the one already shown.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)
        ' The cast assumes the sender is a RadioButton; any other control raises
        ' InvalidCastException.
        Dim rdbKnop = CType(sender, RadioButton)
        ' Checking one tab's button checks the same period on the other tab, so balance and WenV
        ' never show different periods.
        If rdbKnop.Name = chkBalansHuidige.Name Then
            chkWenvHuidige.IsChecked = True
        ElseIf rdbKnop.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf rdbKnop.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf rdbKnop.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If

        ' Not binds before And, and And binds before OrElse, so this reads as (current checked and
        ' current shown) or (previous checked and previous shown). The empty Then branch makes a
        ' click on the period already displayed do nothing. A Nothing IsChecked counts as false
        ' here.
        If chkBalansHuidige.IsChecked And Not bVorigePeriode OrElse chkBalansVorige.IsChecked And bVorigePeriode Then
        Else
            ' The VP variables receive the tables of the period being left and the HP variables
            ' those of the period being shown. The T-prefixed ones hold the notes tables.
            Dim dtBHVP As DataTable = Nothing
            Dim dtBHHP As DataTable = Nothing
            Dim dtWEVP As DataTable = Nothing
            Dim dtWEHP As DataTable = Nothing
            Dim dtTBHVP As DataTable = Nothing
            Dim dtTBHHP As DataTable = Nothing
            Dim dtTWEVP As DataTable = Nothing
            Dim dtTWEHP As DataTable = Nothing

            If chkBalansHuidige.IsChecked Then
                ' Huidig geselecteerd
                bVorigePeriode = False
                dtBHVP = virtualPMdtBalansVorigePeriode
                dtBHHP = virtualPMdtBalans
                dtWEVP = virtualPMdtWenvVorigePeriode
                dtWEHP = virtualPMdtWenv
                dtTBHVP = virtualPMdtToelichtingBalansVorigePeriode
                dtTBHHP = virtualPMdtToelichtingBalans
                dtTWEVP = virtualPMdtToelichtingWenvVorigePeriode
                dtTWEHP = virtualPMdtToelichtingWenv
            ElseIf chkBalansVorige.IsChecked Then
                ' Vorig geselecteerd
                bVorigePeriode = True
                ' Same eight slots as above, mirrored. The current-period tables become the
                ' outgoing set and the previous-period tables the incoming one.
                dtBHVP = virtualPMdtBalans
                dtBHHP = virtualPMdtBalansVorigePeriode
                dtWEVP = virtualPMdtWenv
                dtWEHP = virtualPMdtWenvVorigePeriode
                dtTBHVP = virtualPMdtToelichtingBalans
                dtTBHHP = virtualPMdtToelichtingBalansVorigePeriode
                dtTWEVP = virtualPMdtToelichtingWenv
                dtTWEHP = virtualPMdtToelichtingWenvVorigePeriode
            End If

            ' The wait cursor covers the whole batch of grid calls and is cleared at the end of
            ' this branch.
            Mouse.OverrideCursor = Cursors.Wait
            ' For every grid, the call with True and the outgoing period's table runs before the
            ' call with False and the incoming period's table. The True pass for all grids is done
            ' before any False call.
            DataAfhandelingEnkelvoudigeTabBladen(True, dtBHVP, grdBalans, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtWEVP, grdWenv, False, False)

            ' All four balance note popups share one balance notes table, and the nine WenV note
            ' popups share one WenV notes table. Each grid is passed the same table.
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTBHVP, grdPopupToelichtingBalansOverigeEffecten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTBHVP, grdPopupToelichtingBalansHandelsvorderingen, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTBHVP, grdPopupToelichtingBalansAandelenkapitaal, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTBHVP, grdPopupToelichtingBalansHandelscrediteuren, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVLonenEnSalarissen, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVRentebaten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVRentelasten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, dtTWEVP, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, False, False)

            ' Second pass: each note popup gets the newly chosen period's notes table, together
            ' with bVorigePeriode.
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTBHHP, grdPopupToelichtingBalansOverigeEffecten, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTBHHP, grdPopupToelichtingBalansHandelsvorderingen, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTBHHP, grdPopupToelichtingBalansAandelenkapitaal, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTBHHP, grdPopupToelichtingBalansHandelscrediteuren, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVKostenUitbesteedWerk, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVLonenEnSalarissen, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVOverigeBedrijfskosten, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVRentebaten, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVRentelasten, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtTWEHP, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, False, bVorigePeriode)

            ' The two main grids are loaded last, after all note popups.
            DataAfhandelingEnkelvoudigeTabBladen(False, dtBHHP, grdBalans, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, dtWEHP, grdWenv, False, bVorigePeriode)

            ' Tab visibility is adjusted only after every grid holds the new period's data.
            ZichtbaarheidTabbladenVorigePeriode()

            ' ZichtbaarheidRechtsvorm runs only on the first switch to the previous period.
            ' Clearing the flag keeps it from running again on later switches.
            If bVorigePeriode = True And bRechtsvormGewijzigdVorigePeriodeNogNiet = True Then
                ZichtbaarheidRechtsvorm()
                bRechtsvormGewijzigdVorigePeriodeNogNiet = False
            End If

            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Converts a text box string to a number, treating an empty string as 0. In VB, Nothing
    ''' compares equal to "", so Nothing also gives 0.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double
        If sWaarde = "" Then
            HaalWaarde = 0
        Else
            ' CType from String to Double uses the current culture's number format. Text that is
            ' not numeric raises InvalidCastException.
            HaalWaarde = CType(sWaarde, Double)
        End If
    End Function

    ''' <summary>
    ''' Adds up to fifteen amount strings and returns the sum as a string, or "" when every argument
    ''' is empty. A total of a fully blank group therefore stays blank instead of showing 0.
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "",
                                       Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "",
                                       Optional ByVal sWaarde6 As String = "", Optional ByVal sWaarde7 As String = "",
                                       Optional ByVal sWaarde8 As String = "", Optional ByVal sWaarde9 As String = "",
                                       Optional ByVal sWaarde10 As String = "", Optional ByVal sWaarde11 As String = "",
                                       Optional ByVal sWaarde12 As String = "", Optional ByVal sWaarde13 As String = "",
                                       Optional ByVal sWaarde14 As String = "", Optional ByVal sWaarde15 As String = "") As String
        Dim sWaarden As String
        Dim aWaarden As String()
        Dim ixWaarde As Integer
        Dim sWaarde As String
        Dim dTotaal As Double

        ' The values are joined with "|" so that a single Replace can detect whether they are all
        ' blank before any conversion.
        sWaarden = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15
        ' Example: ("", "") gives "" while ("0", "") gives "0", because only truly empty input
        ' yields an empty result.
        If sWaarden.Replace("|", "") = "" Then
            AlgemeneOpTelling = ""
        Else
            aWaarden = sWaarden.Split("|"c)
            dTotaal = 0
            For ixWaarde = 0 To aWaarden.Length - 1
                sWaarde = aWaarden(ixWaarde).ToString
                ' Blank entries are skipped rather than passed to HaalWaarde. Since HaalWaarde
                ' also treats them as 0, the sum is the same either way.
                If sWaarde = "" Then
                Else
                    dTotaal = dTotaal + HaalWaarde(sWaarde)
                End If
            Next
            ' Example: ("10", "", "5") sums to 15 and returns "15". The Double is formatted with
            ' the current culture.
            AlgemeneOpTelling = dTotaal.ToString
        End If
    End Function

    ''' <summary>
    ''' Subtracts every later non-empty value from the first one and returns the result as a string,
    ''' or "" when all five are empty.
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "",
                                        Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String
        Dim sWaarden As String
        Dim aWaarden As String()
        Dim dWaarde As Double
        Dim ixWaarde As Integer
        Dim sWaarde As String

        sWaarden = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        If sWaarden.Replace("|", "") = "" Then
            AlgemeneAfTrekking = ""
        Else
            aWaarden = sWaarden.Split("|"c)
            ' The first value is the minuend. A blank first value counts as 0, so ("", "5")
            ' returns "-5".
            dWaarde = HaalWaarde(aWaarden(0).ToString)
            ' Example: ("100", "30", "20") gives 100 − 30 − 20 = 50, returned as "50".
            For ixWaarde = 1 To aWaarden.Length - 1
                sWaarde = aWaarden(ixWaarde).ToString
                If sWaarde = "" Then
                Else
                    dWaarde = dWaarde - HaalWaarde(sWaarde)
                End If
            Next
            AlgemeneAfTrekking = dWaarde.ToString
        End If
    End Function

    ''' <summary>
    ''' The intangible fixed assets total is the sum of its seven component boxes.
    ''' </summary>
    Private Sub IvaTellingBalans()
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtActivatedCostsResearchAndDevelopment.Text, txtFundingCostsAndSharesIssueCosts.Text, txtGoodwill.Text,
                                                     txtConcessionsAndLicensesAndIntellectualProperty.Text, txtIntangibleFixedAssetsPaidInAdvance.Text,
                                                     txtProductionRights.Text, txtOtherIntangibleFixedAssets.Text)
    End Sub

    ''' <summary>
    ''' Fills the tangible fixed assets total and the land-and-buildings subtotal from the same
    ''' component boxes.
    ''' </summary>
    Private Sub MvaTellingBalans()
        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(txtBusinessPremises.Text, txtLand.Text, txtLesseesInvestments.Text,
                                                           txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text,
                                                           txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text,
                                                           txtConstructionInProgressFairValueWhenCostPrice.Text,
                                                           txtPrepaymentsTangibleFixedAssets.Text, txtPropertyPlantEquipmentNotUsedOperations.Text,
                                                           txtOtherTangibleFixedAssets.Text)
        ' Land and buildings reuses two of the boxes already counted in the total above, so it is
        ' a subset and not an extra component.
        txtLandAndBuildings.Text = AlgemeneOpTelling(txtBusinessPremises.Text, txtLand.Text)
    End Sub

    Private Sub FvaTellingBalans()
        ' The other-securities total is computed first because the financial assets total below
        ' reads it. It is also copied into the notes popup total.
        txtOtherSecurities.Text = AlgemeneOpTelling(txtOtherSecuritiesNotListedOnStockMarket.Text, txtOtherSecuritiesListedOnStockMarket.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtOtherSecurities.Text
        txtFinancialAssets.Text = AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text,
                                                    txtReceivablesGroupCompaniesNonCurrent.Text, txtParticipatingInterests.Text, txtOtherSecurities.Text,
                                                    txtOtherFinancialFixedAssets.Text)
    End Sub

    ''' <summary>
    ''' The inventories total is the sum of its four components.
    ''' </summary>
    Private Sub VoorradenTellingBalans()
        txtInventories.Text = AlgemeneOpTelling(txtWorkInProgress.Text, txtRawMaterials.Text, txtFinishedGoods.Text, txtOtherInventories.Text)
    End Sub

    ''' <summary>
    ''' Three chained totals. Each line reads the box filled by the line before it, so their order
    ''' matters.
    ''' </summary>
    Private Sub VorderingenTellingBalans()
        ' The nominal trade receivables total comes from the four aging-bucket boxes.
        txtTradeReceivablesNominal.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text,
                                                            txtTradeReceivablesNinetyDays.Text,
                                                            txtTradeReceivablesAboveNinetyDays.Text)
        ' The trade receivables total adds intercompany receivables and the provision box to the
        ' nominal amount; all three are summed.
        txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtIntercompanyTradeReceivables.Text,
                                                     txtProvisionsTradeReceivables.Text)
        txtToelichtingBalansHandelsvorderingenTotaal.Text = txtTradeReceivables.Text
        ' The receivables total includes the trade receivables just computed, so it reflects the
        ' aging buckets in one pass.
        txtReceivables.Text = AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text,
                                                txtReceivablesGroupCompaniesCurrent.Text,
                                                txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent.Text,
                                                txtShortTermPartLongTermReceivablesGroupCompanies.Text, txtTaxesReceivable.Text, txtAccruedIncome.Text,
                                                txtOtherReceivables.Text)
    End Sub

    ''' <summary>
    ''' The cash total is the sum of the bank, bank-account and other liquid asset boxes.
    ''' </summary>
    Private Sub LiquideMiddelenTellingBalans()
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(txtBankCredits.Text,
                                                           txtBalanceGBankAccounts.Text, txtOtherLiquidAssets.Text)
    End Sub

    ''' <summary>
    ''' Share capital is summed first and mirrored into the notes popup, then included in equity.
    ''' </summary>
    Private Sub EigenVermogenTellingBalans()
        txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        ' Equity also includes txtResultForTheYear, which ResultaatTellingWenV fills from the
        ' profit-and-loss account.
        txtEquity.Text = AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text,
                                           txtStatutoryReserves.Text,
                                           txtOtherLegalReserves.Text, txtReinvestmentReserve.Text, txtOtherFiscalReserves.Text, txtOtherReserves.Text,
                                           txtResultForTheYear.Text)
    End Sub

    ''' <summary>
    ''' The provisions total plus an other-provisions subtotal built from two of the same boxes.
    ''' </summary>
    Private Sub VoorzieningenTellingBalans()
        txtProvisions.Text = AlgemeneOpTelling(txtAnnuityReservePensionProvision.Text, txtOtherOperationalProvisions.Text,
                                               txtOtherNotOperationalProvisions.Text,
                                               txtStandingRightProvision.Text)
        txtOtherProvisions.Text = AlgemeneOpTelling(txtOtherOperationalProvisions.Text, txtOtherNotOperationalProvisions.Text)
    End Sub

    ''' <summary>
    ''' The non-current liabilities total is the sum of six component boxes.
    ''' </summary>
    Private Sub LanglopendeSchuldenTellingBalans()
        txtLiabilitiesNonCurrent.Text = AlgemeneOpTelling(txtSubordinatedLoansNonCurrent.Text,
                                                          txtPayablesShareholdersParticipatingInterestsNonCurrent.Text,
                                                          txtPayablesGroupCompaniesNonCurrent.Text,
                                                          txtOtherLongTermPayables.Text, txtBankOverdraftsNonCurrent.Text,
                                                          txtTaxPayablesNonCurrent.Text)
    End Sub

    ''' <summary>
    ''' Trade payables come from the four aging-bucket boxes. They are mirrored into the notes popup
    ''' and then included in current liabilities.
    ''' </summary>
    Private Sub KortlopendeSchuldenTellingBalans()
        txtTradePayablesCurrent.Text = AlgemeneOpTelling(txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text,
                                                         txtTradePayablesNinetyDays.Text,
                                                         txtTradePayablesAboveNinetyDays.Text)
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtSubordinatedLoansCurrent.Text,
                                                       txtPayablesShareholdersParticipatingInterestsCurrent.Text,
                                                       txtPayablesGroupCompaniesCurrent.Text,
                                                       txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text,
                                                       txtBankOverdraftsCurrent.Text,
                                                       txtShortTermPartLongTermPayablesCreditInstitutions.Text,
                                                       txtShortTermPartLongTermPayablesGroupCompanies.Text, txtTaxPayablesCurrent.Text,
                                                       txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsCurrent.Text,
                                                       txtOtherPayablesCurrent.Text)
    End Sub

    ''' <summary>
    ''' Recomputes the balance grand totals. With the flag set it first reruns every subtotal
    ''' routine; otherwise it trusts the subtotal boxes as they stand.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        ' The subtotal routines each write disjoint total boxes and only read input boxes or their
        ' own results, so their order here does not affect the outcome.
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

        ' Example: intangible "100", tangible "250" and financial "" give non-current assets
        ' "350". If all three are blank, the box becomes "".
        txtAssetsNonCurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)
        txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtReceivables.Text, txtConstructionContracts.Text,
                                                  txtSecurities.Text, txtCashAndCashEquivalents.Text)
        ' Total assets depends on the two lines above, so those must run first.
        txtAssets.Text = AlgemeneOpTelling(txtAssetsNonCurrent.Text, txtAssetsCurrent.Text)
        ' The equity-and-liabilities side, which reads the equity, provisions and liability totals
        ' already present in their boxes.
        txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtConstructionContractsCredit.Text,
                                                         txtLiabilitiesNonCurrent.Text, txtLiabilitiesCurrent.Text)
    End Sub

    ''' <summary>
    ''' Fills the operating income total and an other-operating-income subtotal. The subtotal is
    ''' also copied into its notes popup.
    ''' </summary>
    Private Sub BedrijfsopbrengstenTellingWenV()
        txtOperatingIncome.Text = AlgemeneOpTelling(txtNetRevenue.Text, txtChangesInventoriesFinishedGoodsWorkProgress.Text,
                                               txtCapitalisedProductionCosts.Text,
                                               txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text,
                                               txtPrivateUseOwnBusiness.Text)
        ' These three components are also part of the operating income total above, so this is a
        ' subset.
        txtOtherOperatingIncome.Text = AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text,
                                                         txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOtherOperatingIncome.Text
    End Sub

    ''' <summary>
    ''' Builds each expense subtotal and mirrors it into its notes popup, then sums them into total
    ''' operating expenses. The subtotals must come before the final line that reads them.
    ''' </summary>
    Private Sub BedrijfslastenTellingWenV()
        txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtOtherExternalCosts.Text)
        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        txtWagesSalaries.Text = AlgemeneOpTelling(txtSalariesAndBenefitsDirectors.Text, txtSalariesAndBenefitsPartners.Text,
                                                  txtWagesAndSalariesEmployees.Text)
        txtToelichtingWenvLonenEnSalarissenTotaal.Text = txtWagesSalaries.Text
        txtDepreciationTangibleAssets.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text,
                                                               txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text,
                                                               txtDepreciationsExpensesTransportation.Text, txtOtherDepreciationsTangibleAssets.Text)
        ' Amortisation of intangibles plus the tangible depreciation total just computed on the
        ' previous line.
        txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationTangibleAssets.Text)
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        ' Impairments and their reversals are summed separately, and the reversals are then
        ' subtracted from the impairments.
        Dim sResultaat1 As String = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentTangibleAssets.Text)
        Dim sResultaat2 As String = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentTangibleAssetsReversal.Text)
        ' Example: impairments "50" and "20", reversal "10" gives 70 − 10 = "60". With no
        ' impairments and a reversal of "10", the result is "-10".
        txtImpairmentIntangibleAssetsTangibleAssets.Text = AlgemeneAfTrekking(sResultaat1, sResultaat2)
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtImpairmentIntangibleAssetsTangibleAssets.Text
        txtOtherOperatingExpenses.Text = AlgemeneOpTelling(txtOperationalExpenses.Text, txtResearchAndDevelopmentCosts.Text,
                                                           txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtAdministrationCosts.Text,
                                                           txtRentalCosts.Text, txtOtherAccommodationCosts.Text, txtSalesRelatedExpenses.Text,
                                                           txtFranchiseFee.Text, txtManagementFee.Text, txtOtherEmployeeBenefits.Text, txtOtherCosts.Text)
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOtherOperatingExpenses.Text
        ' Reads the five subtotals filled above in this method, so it must stay the last step.
        txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterials.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text,
                                                      txtWagesSalaries.Text, txtSocialSecurityContributions.Text,
                                                      txtPensionCosts.Text, txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text,
                                                      txtImpairmentIntangibleAssetsTangibleAssets.Text, txtImpairmentCurrentAssets.Text,
                                                      txtOtherOperatingExpenses.Text)
    End Sub

    ''' <summary>
    ''' For the two legal forms checked, the extraordinary result after tax is income minus expenses
    ''' minus tax. For every other form, tax is left out and the result goes to a different box.
    ''' </summary>
    Private Sub BuitengewoonResultaatTellingWenV()
        ' Only the box for the active legal form is updated. The other keeps whatever value it
        ' held.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            txtResultAfterTaxExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryItemsIncome.Text, txtExtraordinaryItemsExpenses.Text,
                                                                          txtIncomeTaxExpenseExtraordinaryItems.Text)
        Else
            txtResultExtraordinaryItems.Text = AlgemeneAfTrekking(txtExtraordinaryItemsIncome.Text, txtExtraordinaryItemsExpenses.Text)
        End If
    End Sub

    ''' <summary>
    ''' Computes the operating result, interest and participation totals and the final result. If
    ''' the final result changed, it pushes the new value into the balance sheet.
    ''' </summary>
    Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        Dim sOudeWaarde As String = ""
        Dim sNieuweWaarde As String = ""

        ' With the flag set, the three WenV subtotal routines run first. The extraordinary routine
        ' must precede the net result below, which reads its output.
        If bTelOokAlleSubTellingen Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
            BuitengewoonResultaatTellingWenV()
        End If

        ' Operating result is operating income minus operating expenses. Gross margin receives the
        ' same value.
        txtOperatingResult.Text = AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)
        txtGrossMargin.Text = txtOperatingResult.Text
        ' Interest income, interest expenses and share in results are each summed and mirrored
        ' into their notes popup totals.
        txtInterestIncomeRelatedIncome.Text = AlgemeneOpTelling(txtInterestIncomeRelatedIncomeGroupCompanies.Text, txtOtherInterestSimilarIncome.Text)
        txtToelichtingWenvRentebatenTotaal.Text = txtInterestIncomeRelatedIncome.Text
        txtInterestExpensesRelatedExpenses.Text = AlgemeneOpTelling(txtInterestExpensesRelatedExpensesGroupCompanies.Text,
                                                                    txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests.Text,
                                                                    txtOtherInterestExpensesRelatedExpenses.Text)
        txtToelichtingWenvRentelastenTotaal.Text = txtInterestExpensesRelatedExpenses.Text
        txtShareInResultsSubsidiariesParticipatingInterests.Text = AlgemeneOpTelling(txtShareInResultsGroupCompanies.Text,
                                                                                     txtShareInResultsOtherParticipatingInterests.Text,
                                                                                     txtShareInResultsOtherRelatedParties.Text)
        txtToelichtingWenvAandeelResultaatDeelnemingenTotaal.Text = txtShareInResultsSubsidiariesParticipatingInterests.Text
        ' Both branches capture the final result box before overwriting it, so a change can be
        ' detected afterwards.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            sOudeWaarde = txtNetResultAfterTax.Text
            ' Unlike AlgemeneOpTelling, this direct sum always yields a number. With every input
            ' blank, the result is "0", not "".
            txtResultBeforeTaxOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeSecuritiesReceivablesNonCurrent.Text) +
                HaalWaarde(txtInvestmentPropertyRevaluations.Text) + HaalWaarde(txtRevaluationReserveRelease.Text) + HaalWaarde(txtGovernmentGrants.Text) +
                HaalWaarde(txtInterestIncomeRelatedIncome.Text) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) +
                HaalWaarde(txtRevaluationFinancialAssetsSecurities.Text)).ToString
            ' Example: result before tax 1150, tax 300, share in results 0 gives 1150 − 300 + 0 =
            ' "850".
            txtResultAfterTaxOrdinaryActivities.Text = (HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) -
                HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text) + HaalWaarde(txtShareInResultsSubsidiariesParticipatingInterests.Text)).ToString
            ' Net result is the ordinary plus the extraordinary result after tax. With the
            ' extraordinary box blank, 850 stays "850".
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTaxOrdinaryActivities.Text, txtResultAfterTaxExtraordinaryItems.Text)
            sNieuweWaarde = txtNetResultAfterTax.Text
        Else
            sOudeWaarde = txtTotalResult.Text
            ' For other legal forms no tax is deducted, and the share in results is added directly
            ' into the ordinary result.
            txtResultOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeSecuritiesReceivablesNonCurrent.Text) +
                HaalWaarde(txtInvestmentPropertyRevaluations.Text) + HaalWaarde(txtRevaluationReserveRelease.Text) + HaalWaarde(txtGovernmentGrants.Text) +
                HaalWaarde(txtInterestIncomeRelatedIncome.Text) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) +
                HaalWaarde(txtRevaluationFinancialAssetsSecurities.Text) + HaalWaarde(txtShareInResultsSubsidiariesParticipatingInterests.Text)).ToString
            txtTotalResult.Text = AlgemeneOpTelling(txtResultOrdinaryActivities.Text, txtResultExtraordinaryItems.Text)
            sNieuweWaarde = txtTotalResult.Text
        End If

        ' The balance sheet is touched only when the result text changed. Recalculating without a
        ' change leaves equity and the balance totals as they are.
        If sNieuweWaarde <> sOudeWaarde Then
            ' The result for the year is the link from WenV to the balance.
            ' EigenVermogenTellingBalans reads it, so it must run before the totals.
            txtResultForTheYear.Text = sNieuweWaarde
            EigenVermogenTellingBalans()
            ' Called without its flag, so only the grand totals are refreshed from the existing
            ' subtotal boxes.
            TotaalTellingBalans()
        End If
    End Sub

End Class
End Namespace
