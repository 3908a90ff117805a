' Recalculates the annual-accounts figures shown in this window and switches the window between
' the current and the previous period. The period handler pairs the balance and profit-and-loss
' radio buttons. It then passes both period choices through DataAfhandelingEnkelvoudigeTabBladen
' for every balance, profit-and-loss and note grid, and refreshes tab visibility. The summing
' routines read textbox texts, add or subtract them through AlgemeneOpTelling and
' AlgemeneAfTrekking (which rest on HaalWaarde), and write subtotals back into textboxes that
' later totals read, so a subtotal must be computed before any total that uses it.
' ResultaatTellingWenV feeds a changed net result into the equity and balance sheet totals.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

    ''' <summary>
    ''' Click handler shared by the four period radio buttons. It updates the fields bVorigePeriode
    ''' and bKeuzesGewijzigdMaarVorigePeriodeNogNiet, and it reloads the grids only when the
    ''' selected period differs from the one already shown.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)
        'Zorg dat balans huidige en wenv huidige tegelijkertijd aangeklikt is en vorig wenv vorig.
        Dim oRadio1 As RadioButton = CType(sender, RadioButton)
        ' Matching on Name lets one handler serve all four buttons. Setting IsChecked from code
        ' raises Checked rather than Click, so checking the partner button does not re-enter this
        ' handler.
        Select Case oRadio1.Name
            Case chkBalansHuidige.Name
                chkWenvHuidige.IsChecked = True
            Case chkBalansVorige.Name
                chkWenvVorige.IsChecked = True
            Case chkWenvHuidige.Name
                chkBalansHuidige.IsChecked = True
            Case chkWenvVorige.Name
                chkBalansVorige.IsChecked = True
        End Select
        ' Stops when the chosen period is already active, for example a click on the current
        ' balance while bVorigePeriode is False, so repeated clicks do not reload every grid.
        If chkBalansHuidige.IsChecked And bVorigePeriode = False Then Exit Sub
        If chkBalansVorige.IsChecked And bVorigePeriode = True Then Exit Sub

        ' These two flags are set as opposites: the current period gives visualisation True and
        ' visible False, the previous period the reverse. If neither balance button is checked,
        ' both stay False and bVorigePeriode keeps its old value.
        Dim bMetVisualisatie As Boolean = False
        Dim bVisible As Boolean = False


        If chkBalansHuidige.IsChecked Then
            bVorigePeriode = False
            bMetVisualisatie = True
            bVisible = False
        ElseIf chkBalansVorige.IsChecked Then
            bVorigePeriode = True
            bMetVisualisatie = False
            bVisible = True
        End If

        ' The wait cursor covers the long run of grid reloads below and is cleared at the end of
        ' the handler.
        Mouse.OverrideCursor = Cursors.Wait

        'bMetVisualisatie betekent elementen op visible zetten.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, bMetVisualisatie, False, False)
        ' First pass: each grid is called with True as its first argument and the visualisation
        ' flag. The balance note grids all share virtualPMdtToelichtingBalans as their table, one
        ' grid per note tab.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bMetVisualisatie, False, False)

        ' The profit-and-loss note grids all share virtualPMdtToelichtingWenv as their table.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bMetVisualisatie, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bMetVisualisatie, False, False)

        ' Second pass: each grid is called again with False as its first argument, the opposite
        ' flag bVisible, and the new period as its last argument. It starts only after the whole
        ' first pass has finished, and here the balance and profit-and-loss main grids come last
        ' instead of first.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bVisible, False, bVorigePeriode)

        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bVisible, False, bVorigePeriode)

        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, bVisible, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, bVisible, False, bVorigePeriode)

        ' Tab visibility is refreshed after both passes, so it reflects the period now stored in
        ' bVorigePeriode.
        ZichtbaarheidTabbladenVorigePeriode()

        ' Choices changed while the current period was shown are applied to the previous period
        ' only when that period is opened. Clearing the flag afterwards makes this refresh run
        ' once per change.
        If bVorigePeriode = True And bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True Then
            ZichtbaarheidRechtsvorm()
            ZichtbaarheidJaarrekeningType()
            ZichtbaarheidGrondslagType()
            bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
        End If

        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Converts a textbox text to a number. Empty text counts as 0.0; anything else goes through
    ''' CDbl, which follows the current culture's decimal separator and raises InvalidCastException
    ''' on text that is not a number.
    ''' </summary>
    Private Function HaalWaarde(sWaarde As String) As Double
        If sWaarde = "" Then
            Return 0.0
        Else
            Return CDbl(sWaarde)
        End If
    End Function

    ''' <summary>
    ''' Adds up to 17 textbox texts, skipping empty ones. Returns an empty string when every input
    ''' is empty, so a group with no entries shows a blank total rather than 0; otherwise it returns
    ''' the Double sum as text. Example: "10", "" and "2.5" give 12.5, written with the current
    ''' culture's separator.
    ''' </summary>
    Private Function AlgemeneOpTelling(sWaarde1 As String, sWaarde2 As String,
                                       Optional sWaarde3 As String = "",
                                       Optional sWaarde4 As String = "",
                                       Optional sWaarde5 As String = "",
                                       Optional sWaarde6 As String = "",
                                       Optional sWaarde7 As String = "",
                                       Optional sWaarde8 As String = "",
                                       Optional sWaarde9 As String = "",
                                       Optional sWaarde10 As String = "",
                                       Optional sWaarde11 As String = "",
                                       Optional sWaarde12 As String = "",
                                       Optional sWaarde13 As String = "",
                                       Optional sWaarde14 As String = "",
                                       Optional sWaarde15 As String = "",
                                       Optional sWaarde16 As String = "",
                                       Optional sWaarde17 As String = "") As String
        ' Unused optional slots default to an empty string, so the joined text always has 17
        ' pieces separated by 16 bars.
        Dim sTest As String =
            sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" &
            sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" &
            sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" &
            sWaarde16 & "|" & sWaarde17
        ' Removing the separators leaves nothing only when all inputs are empty.
        If sTest.Replace("|", "") = "" Then Return ""
        Dim sWaardeSplits() As String = sTest.Split("|"c)
        Dim dWaarde As Double = 0.0
        For d As Integer = 0 To sWaardeSplits.Length - 1
            Dim sWaardeHuidig As String = sWaardeSplits(d).ToString()
            ' Only pieces that are exactly empty are skipped; every other piece is converted by
            ' HaalWaarde.
            If sWaardeHuidig <> "" Then
                dWaarde += HaalWaarde(sWaardeHuidig)
            End If
        Next
        Return dWaarde.ToString()
    End Function

    ''' <summary>
    ''' Subtracts up to four texts from the first one, ignoring empty inputs. An empty first value
    ''' counts as 0, so ("", "5") gives -5 and ("100", "30") gives 70. When every input is empty the
    ''' result is an empty string, as in AlgemeneOpTelling.
    ''' </summary>
    Private Function AlgemeneAfTrekking(sWaarde1 As String, sWaarde2 As String,
                                        Optional sWaarde3 As String = "",
                                        Optional sWaarde4 As String = "",
                                        Optional sWaarde5 As String = "") As String
        Dim sTest As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        If sTest.Replace("|", "") = "" Then Return ""
        Dim sWaardeSplits() As String = sTest.Split("|"c)
        Dim dWaarde As Double = 0.0
        ' The first piece is the starting value and is never subtracted; the loop below starts at
        ' index 1.
        dWaarde = HaalWaarde(sWaardeSplits(0).ToString())
        For d As Integer = 1 To sWaardeSplits.Length - 1
            Dim sWaardeHuidig As String = sWaardeSplits(d).ToString()
            If sWaardeHuidig <> "" Then
                dWaarde -= HaalWaarde(sWaardeHuidig)
            End If
        Next
        Return dWaarde.ToString()
    End Function

    ''' <summary>
    ''' Intangible fixed assets total from six component boxes. TotaalTellingBalans reads
    ''' txtIntangibleAssets for non-current assets.
    ''' </summary>
    Private Sub IvaTellingBalans()
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text,
                                                     txtCostsIncorporationShareIssue.Text,
                                                     txtGoodwill.Text,
                                                     txtPatentsTrademarksOtherRights.Text,
                                                     txtPrepaymentsIntangibleAssets.Text,
                                                     txtIntangibleFixedAssetsOther.Text)
    End Sub

    Private Sub MvaTellingBalans()
        ' Assets under construction and their prepayments are summed first, because the property,
        ' plant and equipment total below includes that subtotal. The note tab total box mirrors
        ' the same text.
        txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text =
            AlgemeneOpTelling(txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text =
            txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text
        txtPropertyPlantEquipment.Text =
            AlgemeneOpTelling(txtBuildings.Text, txtLand.Text, txtLesseesInvestments.Text,
                              txtInvestmentProperties.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text,
                              txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text,
                              txtCarsAndOtherTransportMeans.Text, txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text,
                              txtAssetsNotUsedInOperations.Text)

        ' Land and buildings is a separate subtotal of the same two boxes that also feed the total
        ' above, so those two amounts appear in both.
        txtLandAndBuildings.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text)
    End Sub

    Private Sub FvaTellingBalans()
        ' Listed and unlisted securities are combined first, because txtSecuritiesOtherNoncurrent
        ' is an input of the financial fixed assets total.
        txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesListed.Text, txtSecuritiesNonListed.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        txtFinancialAssets.Text =
            AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text,
                              txtReceivablesFromGroupCompaniesNoncurrent.Text,
                              txtReceivablesOtherRelatedPartiesNoncurrent.Text,
                              txtInvestmentsInParticipatingInterestsInGroupCompanies.Text,
                              txtInvestmentsOtherRelatedParties.Text,
                              txtInvestmentsOther.Text,
                              txtSecuritiesOtherNoncurrent.Text,
                              txtFinancialFixedAssetsOther.Text)
    End Sub

    ''' <summary>
    ''' Inventories subtotal, read by TotaalTellingBalans for current assets.
    ''' </summary>
    Private Sub VoorradenTellingBalans()
        txtInventories.Text =
            AlgemeneOpTelling(txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text,
                              txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)
    End Sub

    ''' <summary>
    ''' The trade receivables total adds the bad-debt provision box as entered, and the third note
    ''' total subtracts that box again. Example: nominal 100, intercompany 20 and provision 5 give
    ''' 125, then 120. The second note total sums the ageing boxes independently of the first.
    ''' </summary>
    Private Sub VorderingenTellingBalans()
        txtTradeReceivables.Text =
            AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text,
                              txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
        txtToelichtingBalansHandelsvorderingenTotaal3.Text =
            AlgemeneAfTrekking(txtTradeReceivables.Text, txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal2.Text =
            AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text,
                              txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)

        'Opgeroepen voor toelichting
        txtReceivables.Text =
            AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text,
                              txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text,
                              txtReceivablesOtherCurrent.Text, txtDeferredTaxAssetsCurrent.Text, txtCalledUpShareCapital.Text,
                              txtPensionReceivables.Text, txtTaxReceivables.Text, txtCurrentAccountManagingSupervisoryDirectors.Text,
                              txtAccruedIncome.Text)
    End Sub

    ''' <summary>
    ''' Cash subtotal, the last input of the current assets total in TotaalTellingBalans.
    ''' </summary>
    Private Sub LiquideMiddelenTellingBalans()
        txtCashAndCashEquivalents.Text =
            AlgemeneOpTelling(txtCashInHand.Text, txtCreditBalancesOnBankAccounts.Text,
                              txtBillsExchangeCheques.Text)
    End Sub

    ''' <summary>
    ''' Share capital is summed before equity because txtShareCapital is the first equity input. The
    ''' last input, txtResultForTheYear, is rewritten by ResultaatTellingWenV when the net result
    ''' changes, which is why that routine calls this one.
    ''' </summary>
    Private Sub EigenVermogenTellingBalans()
        txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text

        txtEquity.Text =
            AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text,
                              txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text,
                              txtReinvestmentReserve.Text, txtReservesOther.Text, txtRetainedEarnings.Text,
                              txtResultForTheYear.Text)
    End Sub

    ''' <summary>
    ''' Other provisions are combined first, since they are an input of the provisions total.
    ''' </summary>
    Private Sub VoorzieningenTellingBalans()
        txtProvisionsOther.Text = AlgemeneOpTelling(txtOperationalProvisionsOther.Text, txtNotOperationalProvisionsOther.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text

        txtProvisions.Text =
            AlgemeneOpTelling(txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text,
                              txtProvisionsOther.Text)
    End Sub

    ''' <summary>
    ''' Non-current liabilities total over eight loan and payable boxes; no note tab box is updated
    ''' here.
    ''' </summary>
    Private Sub LanglopendeSchuldenTellingBalans()
        txtLiabilitiesNoncurrent.Text =
            AlgemeneOpTelling(txtSubordinatedLoansNoncurrent.Text,
                              txtPayablesShareholdersParticipatingInterestsNoncurrent.Text,
                              txtPayablesGroupCompaniesNoncurrent.Text,
                              txtPayablesOtherRelatedPartiesNoncurrent.Text,
                              txtPayablesCreditInstitutionsNoncurrent.Text, txtPensionPayablesNoncurrent.Text,
                              txtTaxesSocialSecurityContributionsPayableNoncurrent.Text,
                              txtPayablesOtherNoncurrent.Text)
    End Sub

    ''' <summary>
    ''' Each current payable subtotal is written, and copied to its note tab box, before
    ''' txtLiabilitiesCurrent sums them. If the order changed, the total would read subtotals that
    ''' have not been updated yet.
    ''' </summary>
    Private Sub KortlopendeSchuldenTellingBalans()
        txtTradePayablesCurrent.Text =
            AlgemeneOpTelling(txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text,
                              txtTradePayablesNinetyDays.Text, txtTradePayablesAboveNinetyDays.Text)
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text

        txtPayablesShareholdersParticipatingInterestsCurrent.Text =
            AlgemeneOpTelling(txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text,
                              txtCurrentAccountShareholdersParticipatingInterests.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text

        txtPayablesGroupCompaniesCurrent.Text =
            AlgemeneOpTelling(txtShortTermPartLongTermPayablesGroupCompanies.Text,
                              txtCurrentAccountGroupCompanies.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text

        txtPayablesOtherRelatedPartiesCurrent.Text =
            AlgemeneOpTelling(txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Text,
                              txtCurrentAccountOtherRelatedParties.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text

        txtPayablesCreditInstitutionsCurrent.Text =
            AlgemeneOpTelling(txtShortTermPartLongTermPayablesCreditInstitutions.Text,
                              txtCurrentAccountCreditInstitutions.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text

        txtLiabilitiesCurrent.Text =
            AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtConstructionContractsLiabilities.Text,
                              txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text,
                              txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text,
                              txtPayablesCreditInstitutionsCurrent.Text, txtPensionPayablesCurrent.Text,
                              txtTaxesSocialSecurityContributionsPayableCurrent.Text,
                              txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text,
                              txtAccrualsAndDeferredIncomeCurrent.Text, txtPayablesOtherCurrent.Text)
    End Sub

    ''' <summary>
    ''' Balance sheet totals. With True, every subtotal routine runs first. Without it, the totals
    ''' read whatever the subtotal boxes already hold, so a caller that changed a component must
    ''' pass True or refresh the affected subtotal itself, as ResultaatTellingWenV does with equity.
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

        ' Non-current and current assets are written before txtAssets, which adds the two boxes.
        txtAssetsNoncurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text,
                                                     txtFinancialAssets.Text)

        txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtConstructionContractsAssets.Text,
                                                  txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)
        txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text)

        ' And binds tighter than Or, so this reads: the type is not Enkelvoudig, or the legal form
        ' is neither Besloten nor Naamloze vennootschap. Only an Enkelvoudig report of one of
        ' those two forms takes the Else branch. An Enkelvoudig report of any other legal form
        ' goes to the first branch, and so does any other type, even for those two forms.
        If sActieveJaarrekeningType <> "Enkelvoudig" Or sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            ' Group equity adds the non-controlling interest to equity, and group equity then
            ' replaces equity in the total of equity and liabilities.
            txtEquityGroup.Text = AlgemeneOpTelling(txtEquity.Text, txtNoncontrollingInterest.Text)
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        Else
            ' For an Enkelvoudig Besloten or Naamloze vennootschap, equity itself is used and
            ' txtEquityGroup is left as it was.
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        End If

    End Sub

    ''' <summary>
    ''' Other operating income is summed first because it is an input of the operating income total;
    ''' the note tab box mirrors it.
    ''' </summary>
    Private Sub BedrijfsopbrengstenTellingWenV()
        txtOperatingIncomeOther.Text =
            AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text,
                              txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        txtOperatingIncome.Text =
            AlgemeneOpTelling(txtNetRevenue.Text, txtChangesConstructionContracts.Text,
                              txtChangesInventoriesWorkInProgress.Text, txtCapitalisedProductionCosts.Text,
                              txtOperatingIncomeOther.Text, txtPrivateUseOwnBusiness.Text).ToString()
    End Sub

    ''' <summary>
    ''' Each expense subtotal is written before txtOperatingExpenses sums them at the end, so the
    ''' order of these blocks matters.
    ''' </summary>
    Private Sub BedrijfslastenTellingWenV()
        txtCostsOutsourcedWorkOtherExternalExpenses.Text =
            AlgemeneOpTelling(txtOutsourcedWork.Text, txtExternalCostOther.Text)
        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text

        txtWagesSalariesSocialSecurityCharges.Text =
            AlgemeneOpTelling(txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text,
                              txtWagesSalariesSocialSecurityChargesOther.Text)
        txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text
        ' The second personnel note total adds management pay and employee wages, summed
        ' independently of the first total.
        txtToelichtingWenvPersoneelskostenTotaal2.Text =
            AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text)

        txtDepreciationPropertyPlantEquipment.Text =
            AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text,
                              txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text,
                              txtDepreciationsExpensesTransportation.Text, txtTangibleAssetsOtherDepreciation.Text)
        ' Uses the depreciation subtotal written in the previous statement, so these two
        ' statements must stay in this order.
        txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text =
            AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationPropertyPlantEquipment.Text)
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text
        ' Impairments minus their reversals, each side summed first. Example: impairments 10 and 5
        ' with reversals 3 and empty give 15 minus 3, which is 12. If both sides are empty, the
        ' result is blank.
        Dim sTeltMet As String =
            AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentPropertyPlantEquipment.Text)
        Dim sTrektAf As String =
            AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text,
                              txtImpairmentPropertyPlantEquipmentReversal.Text)
        txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text = AlgemeneAfTrekking(sTeltMet, sTrektAf)
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text


        txtOperatingExpensesOther.Text =
            AlgemeneOpTelling(txtPersonnelRelatedOtherExpenses.Text,
                              txtAccommodationCosts.Text,
                              txtSalesRelatedExpenses.Text,
                              txtCarAndTransportCosts.Text,
                              txtOperationalLeaseCosts.Text,
                              txtOfficeRelatedExpenses.Text,
                              txtGeneralExpenses.Text,
                              txtOperationalExpenses.Text,
                              txtForeignCurrencyExchangeRateResults.Text,
                              txtExpensesResearchAndDevelopment.Text,
                              txtFranchiseFee.Text,
                              txtManagementFee.Text,
                              txtCostOther.Text)
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        ' All the expense subtotals above feed this total, together with raw materials and the
        ' impairment of current assets.
        txtOperatingExpenses.Text =
            AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text,
                              txtWagesSalariesSocialSecurityCharges.Text,
                              txtCostsOutsourcedWorkOtherExternalExpenses.Text,
                              txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text,
                              txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text,
                              txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text)
    End Sub

    ''' <summary>
    ''' Profit-and-loss result. The net result text is read before and after the recalculation. Only
    ''' when that text changes is it copied to txtResultForTheYear and the equity and balance sheet
    ''' totals recomputed, so an unchanged result leaves the balance sheet untouched.
    ''' </summary>
    Private Sub ResultaatTellingWenV(Optional bTelOokAlleSubTellingen As Boolean = False)
        Dim sNettoResultaatVoorTelling As String = ""
        Dim sNettoResultaatNadTelling As String = ""

        If bTelOokAlleSubTellingen = True Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
        End If

        ' Operating income minus operating expenses. With bTelOokAlleSubTellingen False, these two
        ' boxes must already be current.
        txtOperatingResult.Text = AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)

        ' Besloten and Naamloze vennootschap get a tax step and a separate net result; every other
        ' legal form gets one total result that includes the partners' share.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            sNettoResultaatVoorTelling = txtNetResultAfterTax.Text

            ' HaalWaarde is used directly, so empty boxes count as 0 and the result is always a
            ' number text such as "0", never blank. Investment property revaluations, interest
            ' expenses, changes in value of financial assets and exchange differences are
            ' subtracted; the other items are added.
            txtResultBeforeTaxOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) +
                                                         HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text) -
                                                         HaalWaarde(txtInvestmentPropertiesRevaluations.Text) +
                                                         HaalWaarde(txtRevaluationReserveRelease.Text) +
                                                         HaalWaarde(txtGovernmentGrants.Text) +
                                                         HaalWaarde(txtInterestIncomeRelatedIncome.Text) -
                                                         HaalWaarde(txtInterestExpensesRelatedExpenses.Text) -
                                                         HaalWaarde(txtChangesValueFinancialAssetsSecurities.Text) -
                                                         HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)).ToString()

            ' After the pre-tax result, tax is subtracted and the share in the results of
            ' participating interests is added.
            txtResultAfterTax.Text = (HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) -
                                      HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text) +
                                      HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString()

            ' Adds the box for the result attributable to non-controlling interest to the
            ' after-tax result.
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTax.Text, txtResultAttributableNoncontrollingInterest.Text)

            sNettoResultaatNadTelling = txtNetResultAfterTax.Text


        Else
            ' Snapshot of the total result before it is overwritten, for the comparison below.
            sNettoResultaatVoorTelling = txtTotalResult.Text

            ' Same items and signs as the pre-tax result of the other branch, plus the partners'
            ' share and the participating interests' share, with no tax step.
            txtTotalResult.Text = (HaalWaarde(txtOperatingResult.Text) +
                                   HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text) -
                                   HaalWaarde(txtInvestmentPropertiesRevaluations.Text) +
                                   HaalWaarde(txtRevaluationReserveRelease.Text) +
                                   HaalWaarde(txtGovernmentGrants.Text) +
                                   HaalWaarde(txtInterestIncomeRelatedIncome.Text) -
                                   HaalWaarde(txtInterestExpensesRelatedExpenses.Text) -
                                   HaalWaarde(txtChangesValueFinancialAssetsSecurities.Text) -
                                   HaalWaarde(txtForeignCurrencyExchangeDifferences.Text) +
                                   HaalWaarde(txtShareInResultsPartners.Text) +
                                   HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString()

            sNettoResultaatNadTelling = txtTotalResult.Text
        End If

        ' Compares the texts, not the values. EigenVermogenTellingBalans runs before
        ' TotaalTellingBalans because the latter is called without its flag and would otherwise
        ' read the old equity.
        If sNettoResultaatNadTelling <> sNettoResultaatVoorTelling Then
            txtResultForTheYear.Text = sNettoResultaatNadTelling
            EigenVermogenTellingBalans()
            TotaalTellingBalans()
        End If
    End Sub

End Class
End Namespace
