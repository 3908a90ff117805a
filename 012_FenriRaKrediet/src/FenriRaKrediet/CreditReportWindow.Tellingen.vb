' Keeps the current and previous period choices in step across the balance and profit-and-loss
' radio buttons, and recomputes the credit report totals. The text boxes act as the data store:
' every total is read from and written back to a box's Text, so a subtotal must be written before
' any total that reads it. The balance routines build subtotals into section totals, and then into
' total assets and total equity and liabilities. The profit-and-loss routines build operating
' income and expenses into a result. When that result changes, it is written into the balance's
' result-for-the-year box, and equity and the balance totals are recomputed. Shared state is
' bVorigePeriode, sActieveRechtsvorm, sActieveJaarrekeningType and
' bKeuzesGewijzigdMaarVorigePeriodeNogNiet.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports FenriRaKrediet.PMmodelsCalnoTec

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged

#Region "FUNCTIES"

#Region "TOTAAL TELLINGEN"


    ''' <summary>
    ''' Handles clicks on all four period radio buttons; the sender's Name decides which one was
    ''' clicked.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)

        ' The sender is assigned straight to a RadioButton, so this handler only works when it is
        ' attached to RadioButton controls.
        Dim oRadioButton As RadioButton = sender

        ' Clicking a period on one statement checks the same period on the other, so the balance
        ' and the profit-and-loss always show the same period.
        If oRadioButton.Name = chkBalansHuidige.Name Then
            chkWenvHuidige.IsChecked = True
        ElseIf oRadioButton.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf oRadioButton.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf oRadioButton.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If

        ' IsChecked is a nullable Boolean, so And gives a nullable result and GetValueOrDefault
        ' turns Nothing into False. The block runs only when the checked period differs from
        ' bVorigePeriode. For example, with bVorigePeriode False and chkBalansVorige checked, both
        ' parts are False and the recomputation runs; clicking the period that is already active
        ' does nothing.
        If Not (chkBalansHuidige.IsChecked And bVorigePeriode = False).GetValueOrDefault AndAlso Not (chkBalansVorige.IsChecked And bVorigePeriode).GetValueOrDefault Then

            ' LOCAL VARIABLES
            Dim bIsHuidige As Boolean = False
            ' If neither balance button is checked, both flags stay False and bVorigePeriode keeps
            ' its old value.
            Dim bIsVorige As Boolean = False

            ' bVorigePeriode is set here, before the calls below, because the second batch
            ' receives it as an argument.
            If chkBalansHuidige.IsChecked = True Then
                bVorigePeriode = False
                bIsHuidige = True
                bIsVorige = False

            ElseIf chkBalansVorige.IsChecked = True Then
                ' From here on, the previous period is the active state that later clicks are
                ' compared with in the test above.
                bVorigePeriode = True
                bIsHuidige = False
                bIsVorige = True
            End If

            ' START SANDGLASS
            Mouse.OverrideCursor = Cursors.Wait

            'Tellingen moeten sowieso gebeuren onafhankelijk van de zichtbaarheid in de TT en DG


            'TOTAAL TELLINGEN
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, bIsHuidige, False, False)
            ' The first batch passes True as the first argument and bIsHuidige as the period flag,
            ' starting with the two main grids, then the explanatory note grids.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, bIsHuidige, False, False)
            'TOELICHTING TELLINGEN
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bIsHuidige, False, False)
            ' The same balance note table is passed with each of its eight note grids, and the
            ' profit-and-loss note table with its six, so each grid is handled on its own.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bIsHuidige, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bIsHuidige, False, False)


            'REKENMODULE
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bIsVorige, False, bVorigePeriode)
            ' The second batch passes False as the first argument, bIsVorige as the period flag
            ' and bVorigePeriode as the last argument. It covers the same note grids as the first
            ' batch.
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bIsVorige, False, bVorigePeriode)

            ' In this batch the main balance and profit-and-loss grids come after all note grids,
            ' the reverse of the first batch.
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, bIsVorige, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, bIsVorige, False, bVorigePeriode)

            'ZICHTBAARHEID TABBLADEN VORIGE PERIODE
            ZichtbaarheidTabbladenVorigePeriode()

            'Tijdens rekenmodule maar voor de vorige periode nog niet
            '------------------------------------------------------
            If bVorigePeriode = True And bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True Then
                ' These visibility updates run only on a switch to the previous period while the
                ' flag is set.
                ZichtbaarheidRechtsvorm()
                ZichtbaarheidJaarrekeningType()
                ZichtbaarheidGrondslagType()
                ' Clearing the flag makes the three visibility updates run once per change of
                ' choices, not on every later switch to the previous period.
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
            End If


            'STOP SANDGLASS
            Mouse.OverrideCursor = Nothing
        End If

    End Sub


#End Region


#Region "BEREKENING"


    ''' <summary>
    ''' Turns box text into a number for the totals. An empty string, or Nothing (which VB treats as
    ''' equal to ""), counts as zero. Any other text goes through CDbl, which parses with the
    ''' current culture and throws on text that is not a number.
    ''' </summary>
    Private Function HaalWaarde(sWaarde As String) As Double
        If sWaarde = "" Then Return 0.0
        Return CDbl(sWaarde)
    End Function

    'Deze functie kan max 17 elementen optellen
    Private Function AlgemeneOpTelling(
        sWaarde1 As String,
        sWaarde2 As String,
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


        ' Joins all seventeen arguments with "|" so one Split can walk them. Unused optional
        ' arguments add empty slots, and a Nothing argument joins as "".
        Dim sData As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" & sWaarde16 & "|" & sWaarde17

        ' When every argument is empty the result is "" rather than "0", so a total of only blank
        ' boxes stays blank. For example, ("", "") gives "", while ("0", "") gives "0".
        If sData.Replace("|", "") = "" Then Return ""

        ' SPLITEN SDATA *
        Dim aBreedInkomen() As String = sData.Split("|")

        ' TOTALISEREN DECLARATIES
        Dim iAantalInkomen As Integer = aBreedInkomen.Length - 1
        ' Seventeen arguments give seventeen parts, so the loop runs from index 0 to 16.
        Dim iTeller As Integer = 0
        Dim dSom As Double = 0.0

        ' TOTALISEREN
        For iTeller = 0 To iAantalInkomen
            ' Empty parts are skipped, so blank boxes add nothing. For example, ("10", "", "5")
            ' gives 15.
            Dim sInkomen As String = aBreedInkomen(iTeller).ToString
            If sInkomen = "" Then
                'nothing to do
            Else
                dSom = dSom + HaalWaarde(sInkomen)
            End If
        Next

        ' Double.ToString formats with the current culture, the same culture CDbl uses in
        ' HaalWaarde, so a result can be read back in as input to a higher total.
        Return dSom.ToString
    End Function


    'Deze functie trekt max 4 elementen af van het eerste element
    Private Function AlgemeneAfTrekking(
        sWaarde1 As String,
        sWaarde2 As String,
        Optional sWaarde3 As String = "",
        Optional sWaarde4 As String = "",
        Optional sWaarde5 As String = "") As String

        ' Same joining scheme as AlgemeneOpTelling, with five slots: the first is the starting
        ' value and the rest are subtracted.
        Dim sData As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5

        ' Blank input stays blank: ("", "") returns "". A blank first value with a filled second
        ' one still returns a number; for example, ("", "10") gives -10.
        If sData.Replace("|", "") = "" Then Return ""

        Dim aBreedInkomen() As String = sData.Split("|")

        Dim iAantalInkomen As Integer = aBreedInkomen.Length - 1
        Dim iTeller As Integer = 0 'na de eerste om af te trekken.
        ' The first slot seeds the result, and HaalWaarde turns a blank first value into zero.
        Dim dSom As Double = HaalWaarde(aBreedInkomen(0).ToString)

        ' The loop starts at index 1, so only the remaining slots are subtracted. For example,
        ' ("100", "20", "5") gives 75.
        For iTeller = 1 To iAantalInkomen
            Dim sInkomen As String = aBreedInkomen(iTeller).ToString
            If sInkomen = "" Then
                'nothing to do
            Else
                dSom = dSom - HaalWaarde(sInkomen)
            End If
        Next

        Return dSom.ToString
    End Function


    'bereken BALANS TOTALEN
    Private Sub IvaTellingBalans()
        ' Intangible assets are the sum of six component boxes.
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtIntangibleFixedAssetsOther.Text)
    End Sub

    Private Sub MvaTellingBalans()
        ' The construction-in-progress subtotal is written first, because the property, plant and
        ' equipment total below reads it from its box. It is also copied into the matching note
        ' box.
        txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text
        ' Buildings and land are added here one by one, not through txtLandAndBuildings, so the
        ' land-and-buildings box below is a separate figure and does not feed this total.
        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperties.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text)
        txtLandAndBuildings.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text)
    End Sub

    Private Sub FvaTellingBalans()
        ' The securities subtotal must be in its box before the financial assets total reads it.
        ' It is also copied into the note box.
        txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesListed.Text, txtSecuritiesNonListed.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        ' Financial fixed assets are the sum of eight boxes, including the securities subtotal
        ' computed just above.
        txtFinancialAssets.Text = AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text, txtReceivablesFromGroupCompaniesNoncurrent.Text, txtReceivablesOtherRelatedPartiesNoncurrent.Text, txtInvestmentsInParticipatingInterestsInGroupCompanies.Text, txtInvestmentsOtherRelatedParties.Text, txtInvestmentsOther.Text, txtSecuritiesOtherNoncurrent.Text, txtFinancialFixedAssetsOther.Text)
    End Sub

    Private Sub VoorradenTellingBalans()
        ' Inventories are the sum of four component boxes.
        txtInventories.Text = AlgemeneOpTelling(txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)
    End Sub

    Private Sub VorderingenTellingBalans()
        ' The bad-debt provision is added as entered, so its sign in the box decides whether it
        ' lowers the total.
        txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text, txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
        ' The trade receivables total minus the provision, which comes back to the sum of nominal
        ' and intercompany. For example, 1000 nominal, 200 intercompany and -50 provision give
        ' 1150 above and 1200 here.
        txtToelichtingBalansHandelsvorderingenTotaal3.Text = AlgemeneAfTrekking(txtTradeReceivables.Text, txtTradeReceivablesProvisionBadDebts.Text)
        ' The aging buckets add up to their own note total. They do not feed txtTradeReceivables
        ' or txtReceivables.
        txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)
        ' Reads txtTradeReceivables, so it must come after the trade receivables line.
        txtReceivables.Text = AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtReceivablesOtherCurrent.Text, txtDeferredTaxAssetsCurrent.Text, txtCalledUpShareCapital.Text, txtPensionReceivables.Text, txtTaxReceivables.Text, txtCurrentAccountManagingSupervisoryDirectors.Text, txtAccruedIncome.Text)
    End Sub

    Private Sub LiquideMiddelenTellingBalans()
        ' Cash is the sum of cash in hand, bank balances and bills or cheques.
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(txtCashInHand.Text, txtCreditBalancesOnBankAccounts.Text, txtBillsExchangeCheques.Text)
    End Sub

    Private Sub EigenVermogenTellingBalans()
        ' Share capital is written first, because equity below includes it. It is also copied into
        ' the note box.
        txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        ' Equity includes txtResultForTheYear, which ResultaatTellingWenV fills in. That is why
        ' the result routine calls this method again after changing the result.
        txtEquity.Text = AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)
    End Sub

    Private Sub VoorzieningenTellingBalans()
        ' The other-provisions subtotal is written before the provisions total reads it.
        txtProvisionsOther.Text = AlgemeneOpTelling(txtOperationalProvisionsOther.Text, txtNotOperationalProvisionsOther.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        ' Total provisions are pensions, taxes and the other-provisions subtotal.
        txtProvisions.Text = AlgemeneOpTelling(txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)
    End Sub

    Private Sub LanglopendeSchuldenTellingBalans()
        ' Non-current liabilities are the plain sum of eight boxes and have no note subtotal.
        txtLiabilitiesNoncurrent.Text = AlgemeneOpTelling(txtSubordinatedLoansNoncurrent.Text, txtPayablesShareholdersParticipatingInterestsNoncurrent.Text, txtPayablesGroupCompaniesNoncurrent.Text, txtPayablesOtherRelatedPartiesNoncurrent.Text, txtPayablesCreditInstitutionsNoncurrent.Text, txtPensionPayablesNoncurrent.Text, txtTaxesSocialSecurityContributionsPayableNoncurrent.Text, txtPayablesOtherNoncurrent.Text)
    End Sub

    Private Sub KortlopendeSchuldenTellingBalans()
        ' Each of the four current subtotals that follow is written to its box and copied to a
        ' numbered note box before the total at the end of this method reads them.
        txtTradePayablesCurrent.Text = AlgemeneOpTelling(txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text, txtTradePayablesNinetyDays.Text, txtTradePayablesAboveNinetyDays.Text)
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        ' The short-term part of the long-term payable and the current account together make up
        ' each related-party current payable. The same pattern repeats for group companies, other
        ' related parties and credit institutions.
        txtPayablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text, txtCurrentAccountShareholdersParticipatingInterests.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
        txtPayablesGroupCompaniesCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesGroupCompanies.Text, txtCurrentAccountGroupCompanies.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
        txtPayablesOtherRelatedPartiesCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Text, txtCurrentAccountOtherRelatedParties.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
        txtPayablesCreditInstitutionsCurrent.Text = AlgemeneOpTelling(txtShortTermPartLongTermPayablesCreditInstitutions.Text, txtCurrentAccountCreditInstitutions.Text)
        txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text
        ' Thirteen boxes, including the five subtotals above; AlgemeneOpTelling accepts at most
        ' seventeen.
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtConstructionContractsLiabilities.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsAndDeferredIncomeCurrent.Text, txtPayablesOtherCurrent.Text)
    End Sub

    ''' <summary>
    ''' With the default False, only the top-level totals are recomputed from whatever the section
    ''' boxes already hold. True first refreshes every section subtotal.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional bTelOokAlleSubTellingen As Boolean = False)
        ' The section routines do not read each other's results, so their order here does not
        ' matter. Within each routine the order does matter.
        If bTelOokAlleSubTellingen = True Then
            IvaTellingBalans()                  'Immateriële vaste tallano
            MvaTellingBalans()                  'Materiële vaste tallano
            FvaTellingBalans()                  'Financiële vaste tallano
            VorderingenTellingBalans()          'Vorderingen
            VoorradenTellingBalans()            'Voorraden
            LiquideMiddelenTellingBalans()      'Liquide middelen
            EigenVermogenTellingBalans()        'Eigen vermogen
            VoorzieningenTellingBalans()        'Voorzieningen
            LanglopendeSchuldenTellingBalans()  'Langlopendeschulden
            KortlopendeSchuldenTellingBalans()  'Kortlopendeschulden
        End If
        ' Total assets are built in two steps, non-current and current, and then the two are
        ' added.
        txtAssetsNoncurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)
        txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)
        txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text)
        ' Group equity, meaning equity plus the non-controlling interest, is used unless the
        ' statement type is "Enkelvoudig" and the legal form is "Besloten vennootschap" or
        ' "Naamloze vennootschap".
        If sActieveJaarrekeningType <> "Enkelvoudig" Or (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
            txtEquityGroup.Text = AlgemeneOpTelling(txtEquity.Text, txtNoncontrollingInterest.Text)
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        Else
            ' On this path txtEquityGroup is not written and keeps its previous text, and the
            ' non-controlling interest is left out of the total.
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        End If
    End Sub

    'bereken WENV TOTALEN
#Region "WINST-EN-VERLIES-REKENING TOTAAL TELLING"
    ''' <summary>
    ''' The other-operating-income subtotal is written and copied to its note box first, because
    ''' operating income below reads it.
    ''' </summary>
    Private Sub BedrijfsopbrengstenTellingWenV()
        txtOperatingIncomeOther.Text = AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        ' Operating income adds six boxes. None of them is subtracted, so any decrease must be
        ' entered as a negative value.
        txtOperatingIncome.Text = (AlgemeneOpTelling(txtNetRevenue.Text, txtChangesConstructionContracts.Text, txtChangesInventoriesWorkInProgress.Text, txtCapitalisedProductionCosts.Text, txtOperatingIncomeOther.Text, txtPrivateUseOwnBusiness.Text)).ToString
    End Sub

    Private Sub BedrijfslastenTellingWenV()
        ' Each cost subtotal is written to its box, and where it has one, copied into its note
        ' box, before the operating expenses total at the end reads it.
        txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtExternalCostOther.Text)
        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        txtWagesSalariesSocialSecurityCharges.Text = AlgemeneOpTelling(txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text, txtWagesSalariesSocialSecurityChargesOther.Text)
        txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text
        ' The second personnel note total sums director and employee pay on its own. It does not
        ' feed any other total.
        txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text)
        ' The property, plant and equipment depreciation is computed before it is added to the
        ' amortisation of intangibles on the next line.
        txtDepreciationPropertyPlantEquipment.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text, txtDepreciationsExpensesTransportation.Text, txtTangibleAssetsOtherDepreciation.Text)
        txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationPropertyPlantEquipment.Text)
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text
        ' Impairments and reversals are each summed into a local string first, and then the
        ' reversals are subtracted from the impairments. For example, 30 and 20 impaired with 10
        ' reversed gives 40.
        Dim sWaardeveranderingIntangibleAssetsPropertyPlantEquipment = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentPropertyPlantEquipment.Text)
        Dim sWaardeveranderingIntangibleAssetsPropertyPlantEquipmentTerugname = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentPropertyPlantEquipmentReversal.Text)
        ' If all four impairment boxes are blank, both locals are "" and the result stays blank.
        ' Reversals alone give a negative value.
        txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text = (AlgemeneAfTrekking(sWaardeveranderingIntangibleAssetsPropertyPlantEquipment, sWaardeveranderingIntangibleAssetsPropertyPlantEquipmentTerugname)).ToString
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text
        txtOperatingExpensesOther.Text = AlgemeneOpTelling(txtPersonnelRelatedOtherExpenses.Text, txtAccommodationCosts.Text, txtSalesRelatedExpenses.Text, txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtOfficeRelatedExpenses.Text, txtGeneralExpenses.Text, txtOperationalExpenses.Text, txtForeignCurrencyExchangeRateResults.Text, txtExpensesResearchAndDevelopment.Text, txtFranchiseFee.Text, txtManagementFee.Text, txtCostOther.Text)
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        ' Operating expenses add seven figures, including the five subtotals computed above.
        txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text, txtWagesSalariesSocialSecurityCharges.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text, txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text, txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text)
    End Sub

    'RESULTAAT TOTAALTELLING
    Private Sub ResultaatTellingWenV(Optional bTelOokAlleSubTellingen As Boolean = False)
        ' LOCAL VARIABLES
        Dim sNetResultAfterTax As String = ""
        ' Both locals start empty, and each branch fills them, so the comparison at the end always
        ' works with values from the same branch.
        Dim sTotalResult As String = ""
        If bTelOokAlleSubTellingen = True Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
        End If
        ' The operating result is income minus expenses, so it is blank only when both are blank.
        txtOperatingResult.Text = (AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)).ToString
        ' The legal form picks the result chain. These two forms go through result before tax,
        ' result after tax and net result; every other form goes through txtTotalResult.
        If (sActieveRechtsvorm = "Besloten vennootschap") Or (sActieveRechtsvorm = "Naamloze vennootschap") Then
            ' The old net result is captured before it is overwritten, so the end of this method
            ' can tell whether it changed.
            sNetResultAfterTax = txtNetResultAfterTax.Text
            ' Plain Double arithmetic through HaalWaarde, so the result is "0", not blank, when
            ' every input is empty. Revaluations of investment property, interest expenses, value
            ' changes of financial assets and exchange differences are subtracted; the other terms
            ' are added.
            txtResultBeforeTaxOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text) - HaalWaarde(txtInvestmentPropertiesRevaluations.Text) + HaalWaarde(txtRevaluationReserveRelease.Text) + HaalWaarde(txtGovernmentGrants.Text) + HaalWaarde(txtInterestIncomeRelatedIncome.Text) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) - HaalWaarde(txtChangesValueFinancialAssetsSecurities.Text) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)).ToString
            ' Tax is subtracted and the share in results of participating interests is added.
            txtResultAfterTax.Text = (HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            ' The result attributable to non-controlling interest is added as entered, so its sign
            ' comes from the box.
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTax.Text, txtResultAttributableNoncontrollingInterest.Text)
            sTotalResult = txtNetResultAfterTax.Text
        Else
            ' As in the other branch, the old total result is kept before it is replaced.
            sNetResultAfterTax = txtTotalResult.Text
            ' Same terms as the result before tax in the other branch, plus the partners' share
            ' and the share in participating interests. No tax line is involved.
            txtTotalResult.Text = _
            (HaalWaarde(txtOperatingResult.Text) _
            + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text) _
            - HaalWaarde(txtInvestmentPropertiesRevaluations.Text) _
            + HaalWaarde(txtRevaluationReserveRelease.Text) _
            + HaalWaarde(txtGovernmentGrants.Text) _
            + HaalWaarde(txtInterestIncomeRelatedIncome.Text) _
            - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) _
            - HaalWaarde(txtChangesValueFinancialAssetsSecurities.Text) _
            - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text) _
            + HaalWaarde(txtShareInResultsPartners.Text) _
            + HaalWaarde(txtShareInResultsParticipatingInterests.Text) _
            ).ToString
            sTotalResult = txtTotalResult.Text

        End If

        ' The old and new results are compared as strings. A change reaches the balance, but an
        ' unchanged result skips the balance work. For example, "100" becoming "120" triggers the
        ' update.
        If sTotalResult <> sNetResultAfterTax Then

            ' The profit-and-loss result becomes the balance result for the year, which is a term
            ' of equity.
            txtResultForTheYear.Text = sTotalResult
            ' Equity is recomputed explicitly, because TotaalTellingBalans without an argument
            ' does not refresh the section subtotals.
            Call EigenVermogenTellingBalans()
            ' Called without an argument, this recomputes only total assets and total equity and
            ' liabilities from the current boxes.
            Call TotaalTellingBalans()
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
