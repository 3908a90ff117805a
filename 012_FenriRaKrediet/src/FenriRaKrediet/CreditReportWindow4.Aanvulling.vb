Imports System.Data
Imports System.Data.Odbc
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Namespace FenriRaKrediet
' Members this window's code uses that its own files lack, taken from the older copy of this window
' (PM_CalnoTec.CreditReportWindow4) or, where marked, from the sibling year window that holds them (adapted to DataSet 2011).
Partial Public Class CreditReportWindow4
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As Button
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As Button
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As Button
    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As Button
    Friend WithEvents cmdBalansNaarGrondslagenTallano As Button
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As Button
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As Button
    Friend WithEvents cmdBalansNaarToelichtingEffecten As Button
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As Button
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As Button
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As Button
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As Button
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As Button
    Friend WithEvents cmdBalansVerwerkenResultaat As Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As Button
    Friend WithEvents cmdBankOverdraftsNonCurrentSpecification As Button
    Friend WithEvents cmdOtherPayablesCurrentSpecification As Button
    Friend WithEvents cmdOtherPayablesNonCurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesNonCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesNonCurrentSpecification As Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsCurrentSpecification As Button
    ''' <summary>
    ''' Each field pairs by name with an x:Name in Financial.xaml, so renaming one side alone breaks
    ''' the link. The long-term debts expander has no x:Name, so only its five buttons appear here.
    ''' </summary>
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNonCurrentSpecification As Button
    ''' <summary>
    ''' This button sits in the extra Auto column 4, on the same row as the rental obligation box.
    ''' </summary>
    Friend WithEvents cmdRentContractsSpecification As Button
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As Button
    ''' <summary>
    ''' Both securities buttons display "Toelichting", not "Specificatie".
    ''' </summary>
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As Button
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As Expander
    ''' <summary>
    ''' This expander hosts three nested expanders. The Voorwaardelijke and NietVerwerkte ones start
    ''' expanded; Meerjarige starts collapsed.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubb As Expander
    Friend WithEvents txtAccrualsCurrentDisclosure As TextBox
    Friend WithEvents txtBalanceGBankAccounts As TextBox
    Friend WithEvents txtBankCredits As TextBox
    Friend WithEvents txtCashAndCashEquivalents As TextBox
    Friend WithEvents txtConstructionContractsLiabilities As TextBox
    Friend WithEvents txtContingentLiabilitiesDisclosure As TextBox
    Friend WithEvents txtEquity As TextBox
    Friend WithEvents txtEquityBusinessNaturalPersons As TextBox
    Friend WithEvents txtEquityGroup As TextBox
    Friend WithEvents txtFiscalReservesOther As TextBox
    Friend WithEvents txtLegalReserves As TextBox
    Friend WithEvents txtLiabilitiesCurrentDisclosure As TextBox
    Friend WithEvents txtLiabilitiesNonCurrent As TextBox
    Friend WithEvents txtOtherLiquidAssets As TextBox
    Friend WithEvents txtOtherLongTermPayables As TextBox
    Friend WithEvents txtPayablesCreditInstitutionsNonCurrent As TextBox
    Friend WithEvents txtPayablesGroupCompaniesNonCurrent As TextBox
    Friend WithEvents txtPayablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtPensionPayablesNonCurrent As TextBox
    Friend WithEvents txtProfitReserve As TextBox
    Friend WithEvents txtProvisionPensionObligations As TextBox
    Friend WithEvents txtProvisionTaxLiabilities As TextBox
    Friend WithEvents txtProvisions As TextBox
    Friend WithEvents txtProvisionsOther As TextBox
    Friend WithEvents txtReinvestmentReserve As TextBox
    Friend WithEvents txtReservesOther As TextBox
    Friend WithEvents txtResultForTheYear As TextBox
    Friend WithEvents txtRetainedEarnings As TextBox
    Friend WithEvents txtRevaluationReserve As TextBox
    Friend WithEvents txtSecurities As TextBox
    Friend WithEvents txtShareCapital As TextBox
    Friend WithEvents txtSharePremium As TextBox
    Friend WithEvents txtStatutoryReserves As TextBox
    Friend WithEvents txtSubordinatedLoansNonCurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableNonCurrent As TextBox
    Friend WithEvents txtAssets As TextBox
    Friend WithEvents txtAssetsCurrent As TextBox
    Friend WithEvents txtNonControllingInterest As TextBox

    ''' <summary>
    ''' Returns the first value minus all the others, as text. For example, "100", "30" and "20"
    ''' give "50". If every value is empty, it returns "".
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "",
                                        Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String

        Dim sWaardes As String
        Dim aWaardes() As String
        Dim sWaarde As String
        Dim dTotaal As Double

        sWaardes = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5

        If sWaardes.Replace("|", "") = "" Then
            Return ""
        Else
            aWaardes = sWaardes.Split("|"c)
            ' An empty first value starts the total at 0, so "" and "30" give "-30".
            dTotaal = HaalWaarde(aWaardes(0).ToString)
            For lTeller As Integer = 1 To aWaardes.Length - 1
                sWaarde = aWaardes(lTeller).ToString

                If sWaarde <> "" Then
                    dTotaal = dTotaal - HaalWaarde(sWaarde)
                End If
            Next
            Return dTotaal.ToString
        End If

    End Function

    ''' <summary>
    ''' Adds up to sixteen text values and returns the total as text. Empty values count as 0 and
    ''' are skipped. For example, "100", "" and "-20" give "80".
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String,
                                       Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "",
                                       Optional ByVal sWaarde5 As String = "", Optional ByVal sWaarde6 As String = "",
                                       Optional ByVal sWaarde7 As String = "", Optional ByVal sWaarde8 As String = "",
                                       Optional ByVal sWaarde9 As String = "", Optional ByVal sWaarde10 As String = "",
                                       Optional ByVal sWaarde11 As String = "", Optional ByVal sWaarde12 As String = "",
                                       Optional ByVal sWaarde13 As String = "", Optional ByVal sWaarde14 As String = "",
                                       Optional ByVal sWaarde15 As String = "", Optional ByVal sWaarde16 As String = "") As String

        Dim sWaardes As String
        Dim aWaardes() As String
        Dim sWaarde As String
        Dim dTotaal As Double

        sWaardes = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" &
                   sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" &
                   sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" & sWaarde16

        ' If every value is empty, the result is "" instead of "0", so a group with no entries
        ' stays blank. A parent total that includes it still treats it as 0.
        If sWaardes.Replace("|", "") = "" Then
            Return ""
        Else
            aWaardes = sWaardes.Split("|"c)
            dTotaal = 0
            For lTeller As Integer = 0 To aWaardes.Length - 1
                sWaarde = aWaardes(lTeller).ToString

                If sWaarde <> "" Then
                    dTotaal = dTotaal + HaalWaarde(sWaarde)
                End If
            Next
            ' Double.ToString uses the current culture, as CDbl does when reading. A subtotal
            ' written to a text box can then be read back as input to a higher total on the same
            ' machine.
            Return dTotaal.ToString
        End If

    End Function

    ''' <summary>
    ''' Empty text counts as 0. Any other text goes through CDbl, which throws when the text is not
    ''' a number in the current culture.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double

        If sWaarde = "" Then
            Return 0
        Else
            Return CDbl(sWaarde)
        End If

    End Function

    Private Sub BedrijfsopbrengstenTellingWenV()

        txtOperatingIncome.Text = AlgemeneOpTelling(
        txtNetRevenue.Text, txtChangesInventoriesFinishedGoodsWorkProgress.Text, txtCapitalisedProductionCosts.Text, txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text, txtPrivateUseOwnBusiness.Text)

        ' These three items are already part of txtOperatingIncome above. This subtotal is shown
        ' on its own and must not be added to operating income again.
        txtOtherOperatingIncome.Text = AlgemeneOpTelling(
            txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOtherOperatingIncome.Text

    End Sub

    ''' <summary>
    ''' Returns False only on Cancel. No continues without saving. With nothing open, it returns True
    ''' without asking.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean
      'Return False --> Huidige reeks acties annuleren
      Dim bReeksActies As Boolean = True

      If iActieveRapportage = 0 Then
        Return bReeksActies
      End If

      Dim sMessage As String = "Wilt u de huidige rapportage opslaan?" + Environment.NewLine + Environment.NewLine + "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
      Dim bxMessageBoxButton As MessageBoxButton = MessageBoxButton.YesNoCancel
      Dim oResult As MessageBoxResult = PMmisc.Question(sMessage, bxMessageBoxButton, Me)
      Select Case oResult
        Case MessageBoxResult.No
          'Geen opslaan dus reeks acties = True
        Case MessageBoxResult.Yes
          OpslaanDataVanFormulierInDataTables()
          OpslaanDataXML(iActieveRapportage)
        Case MessageBoxResult.Cancel
          bReeksActies = False
      End Select

      Return bReeksActies
    End Function

    ''' <summary>
    ''' Reads from the selected list row by default, or from tblXbrlRapportage when bDatabase is set.
    ''' Any failure counts as not sent.
    ''' </summary>
    Private Function CheckVerzonden(Optional ByVal bDatabase As Boolean = False) As Boolean
      Try
        If Not bDatabase Then
          Return CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "Verzonden"))
        Else
          Return CBool(_database.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
        End If
      Catch ex As Exception
        Return False
      End Try
    End Function

    Private Sub OpslaanDataXML(ByVal iRapportID As Integer)
      Mouse.OverrideCursor = Cursors.Wait

      ' The column is removed from a copy, so the dataset used by the form keeps it.
      Dim dsXML As DataSet = PMdsXbrl.Copy
      Try
        For Each dt As DataTable In dsXML.Tables
          If dt.Columns.Contains("______") Then dt.Columns.Remove("______")
        Next
      Catch ex As Exception
      End Try

      Dim sw As StringWriter = New StringWriter
      dsXML.WriteXml(sw, XmlWriteMode.IgnoreSchema)

      Dim xmlIncomingData As String
      xmlIncomingData = sw.ToString

      If Not (dsXML Is Nothing) Then dsXML.Dispose()

      Dim Items As New Hashtable
      Dim Key As New Hashtable

      Key.Add("RapportID", iRapportID)
      Items.Add("Data", xmlIncomingData)
      ' The two flags are written in the same record update as the XML.
      Items.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
      Items.Add("Gecontroleerd", bGecontroleerd)
      _database.UpdateRecords("tblXbrlRapportage", Items, Key)

      Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub FvaTellingBalans()

        ' Both subtotals in this block are computed before txtFinancialAssets, which includes
        ' them.
        txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text = AlgemeneOpTelling(
            txtReceivablesShareholdersNonCurrent.Text, txtReceivablesParticipatingInterestsNonCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal1.Text = txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text

        txtSecuritiesOtherNonCurrent.Text =
            AlgemeneOpTelling(
            txtOtherSecuritiesNotListedOnStockMarket.Text, txtOtherSecuritiesListedOnStockMarket.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNonCurrent.Text

        txtFinancialAssets.Text = AlgemeneOpTelling(
            txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text, txtReceivablesGroupCompaniesNonCurrent.Text, txtReceivablesOtherRelatedPartiesNonCurrent.Text, txtInvestmentsGroupCompanies.Text, txtSecuritiesOtherNonCurrent.Text,
            txtOtherFinancialFixedAssets.Text)

    End Sub

    Private Sub IvaTellingBalans()

        txtIntangibleAssets.Text = AlgemeneOpTelling(
            txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtOtherIntangibleFixedAssets.Text)

    End Sub

    Private Sub MvaTellingBalans()

        ' Computed before txtPropertyPlantEquipment, which includes this subtotal.
        txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(
            txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
        ' Mirrors the subtotal into the disclosure popup total. It must follow the line that
        ' computes the subtotal.
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text

        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(
            txtBusinessPremises.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperty.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text,
            txtOtherTangibleFixedAssets.Text)

        ' Business premises and land are also added one by one into txtPropertyPlantEquipment.
        ' This combined figure must not be added there as well, or they would be counted twice.
        txtLandAndBuildings.Text = AlgemeneOpTelling(
            txtBusinessPremises.Text, txtLand.Text)

    End Sub

    Private Sub VoorradenTellingBalans()

        txtInventories.Text = AlgemeneOpTelling(
            txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)

    End Sub

    Private Sub VorderingenTellingBalans()

        ' The nominal amount across the ageing buckets is computed first. txtTradeReceivables then
        ' includes it, and txtReceivables includes that.
        txtTradeReceivablesNominal.Text = AlgemeneOpTelling(
            txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)

        txtTradeReceivables.Text = AlgemeneOpTelling(
            txtTradeReceivablesNominal.Text, txtIntercompanyTradeReceivables.Text, txtProvisionsTradeReceivables.Text)
        txtToelichtingBalansHandelsvorderingenTotaal.Text = txtTradeReceivables.Text

        txtReceivablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(
            txtReceivablesShareholdersCurrent.Text, txtReceivablesParticipatingInterestsCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal2.Text = txtReceivablesShareholdersParticipatingInterestsCurrent.Text

        txtReceivables.Text = AlgemeneOpTelling(
            txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent.Text, txtShortTermPartLongTermReceivablesGroupCompanies.Text, txtShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent.Text, txtTaxReceivables.Text,
            txtAccruedIncome.Text, txtOtherReceivables.Text)

    End Sub

    Private Sub LiquideMiddelenTellingBalans()

        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(
            txtBankCredits.Text, txtBalanceGBankAccounts.Text, txtOtherLiquidAssets.Text)

    End Sub

    Private Sub VoorzieningenTellingBalans()

        ' Computed before txtProvisions, which includes it.
        txtProvisionsOther.Text = AlgemeneOpTelling(
            txtOtherOperationalProvisions.Text, txtOtherNotOperationalProvisions.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text

        txtProvisions.Text = AlgemeneOpTelling(
            txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)

    End Sub

    Private Sub KortlopendeSchuldenTellingBalans()

        txtTradePayablesCurrent.Text = AlgemeneOpTelling(
            txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text, txtTradePayablesNinetyDays.Text, txtTradePayablesAboveNinetyDays.Text)
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text

        txtPayablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(
            txtPayablesToReceivablesShareholdersCurrent.Text, txtPayablesParticipatingInterestsCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal4.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text

        ' This call passes sixteen values, the most AlgemeneOpTelling accepts. Adding another item
        ' here needs a seventeenth parameter there first.
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(
            txtTradePayablesCurrent.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text, txtShortTermPartLongTermPayablesGroupCompanies.Text, txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Text, txtShortTermPartLongTermPayablesCreditInstitutions.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsCurrent.Text, txtPayablesOtherCurrent.Text)

    End Sub

    Private Sub EigenVermogenTellingBalans()

        ' Share capital is computed before txtEquity, which includes it.
        txtShareCapital.Text = AlgemeneOpTelling(
            txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text

        txtEquity.Text = AlgemeneOpTelling(
            txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtProfitReserve.Text, txtFiscalReservesOther.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)

    End Sub

    Private Sub LanglopendeSchuldenTellingBalans()

        txtPayablesShareholdersParticipatingInterestsNonCurrent.Text = AlgemeneOpTelling(
            txtPayablesToReceivablesShareholdersNonCurrent.Text, txtPayablesParticipatingInterestsNonCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal3.Text = txtPayablesShareholdersParticipatingInterestsNonCurrent.Text

        txtLiabilitiesNonCurrent.Text = AlgemeneOpTelling(
            txtSubordinatedLoansNonCurrent.Text, txtPayablesShareholdersParticipatingInterestsNonCurrent.Text, txtPayablesGroupCompaniesNonCurrent.Text, txtPayablesOtherRelatedPartiesNonCurrent.Text, txtPayablesCreditInstitutionsNonCurrent.Text, txtPensionPayablesNonCurrent.Text, txtTaxesSocialSecurityContributionsPayableNonCurrent.Text,
            txtOtherLongTermPayables.Text)

    End Sub

    ''' <summary>
    ''' Subtotals must be written before the grand totals below, because the totals read the
    ''' subtotal text boxes. Without bTelOokAlleSubTellingen, the totals use whatever subtotals are
    ''' currently displayed.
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

        ' Non-current and current assets are summed before txtAssets, which reads both of them.
        txtAssetsNonCurrent.Text = AlgemeneOpTelling(
            txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)

        txtAssetsCurrent.Text = AlgemeneOpTelling(
            txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)

        txtAssets.Text = AlgemeneOpTelling(
            txtAssetsNonCurrent.Text, txtAssetsCurrent.Text)

        ' Equity and non-controlling interest are added as two separate items. txtEquityGroup,
        ' their combined figure, is not part of this sum.
        txtEquityAndLiabilities.Text = AlgemeneOpTelling(
            txtEquity.Text, txtNonControllingInterest.Text, txtProvisions.Text, txtConstructionContractsLiabilities.Text, txtLiabilitiesNonCurrent.Text, txtLiabilitiesCurrent.Text)

        txtEquityGroup.Text = AlgemeneOpTelling(
            txtEquity.Text, txtNonControllingInterest.Text)

    End Sub

    ''' <summary>
    ''' Returns the element's balance as a whole-number string, or "" when the element has no
    ''' subcodes, the arguments are incomplete, or no balance could be fetched.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String) As String
      Dim sSaldo As String
      Dim sSubcodes As String

      'Haal subcodes van element
      sSubcodes = HaalSubcodesVanElement(sElement)
      If sSubcodes = "" Then Return ""

      Dim iRelatieID As Integer = 0
      Dim iJaar As Integer = 0
      Dim iPeriode As Integer = 0
      ' Passing True makes the previous year and period apply when bVorigePeriode is set.
      If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) = False Then Return ""

      '--- SOMMEREN 'EXTENS' ALS ENIGE ---
      '--- NOOIT TELLING VAN EXTENS IN DE HOOFDSOM WANT EXTENS ZIJN ONDERDEEL VAN DE HOOFDSOM ---
      sSaldo = ""

      'Converteer sSubcodes naar een array vanwege PMacc.GetSaldo()
      Dim aSubcodes() As String
      aSubcodes = Split(sSubcodes, ";")

      'Haal relevante gegevens van subcode op
      Dim sSubcodesAf As String = ""
      Dim iOmrekenFactor As Integer = 1
      Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = BRANODEX.Accountancy.SoortTelling.NVT
      Dim sOmschrijving As String = ""
      HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iOmrekenFactor, iSoortTelling, sOmschrijving)
      ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iOmrekenFactor, iSoortTelling, sOmschrijving)

      'Converteer sSubcodesAf naar een array vanwege PMacc.GetSaldo()
      Dim aSubcodesAf() As String
      ' With no SubcodesNegeren, aSubcodesAf stays Nothing and is passed that way to GetSaldo.
      If sSubcodesAf <> "" Then aSubcodesAf = Split(sSubcodesAf, ";")

      'indien nodig een optelling over de gehele periode (zonder extens obv soort telling), vandaar dat het GetSaldo() in een loop zit
      If iSoortTelling Then
        'Calculate a sum with SoortTelling Individueel of Groep
        If Not (PMacc.dtDetails Is Nothing) Then PMacc.dtDetails.Dispose() : PMacc.dtDetails = Nothing
        Dim dTotaalSaldo As Double = 0
        Dim iAantalFunctieAanroepenGeslaagd As Integer = 0
        ' Each subcode is fetched on its own, so a failing code adds nothing and the others still
        ' count. Only the listed codes pass iSoortTelling; the rest are summed without it.
        For Each sCode As String In aSubcodes
          Select Case sCode
            Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
              Try
                dTotaalSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sCode}, aSubcodesAf, BRANODEX.Accountancy.RBE.Real, True, 0, iSoortTelling, True)
                iAantalFunctieAanroepenGeslaagd += 1
              Catch ex1 As BRANODEX.Accountancy.NoDataException
                'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
              Catch ex2 As Exception
                'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
              End Try
            Case Else
              Try
                dTotaalSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sCode}, aSubcodesAf, BRANODEX.Accountancy.RBE.Real, True, 0, Nothing, True)
                iAantalFunctieAanroepenGeslaagd += 1
              Catch ex1 As BRANODEX.Accountancy.NoDataException
                'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
              Catch ex2 As Exception
                'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
              End Try
          End Select
        Next
        ' When every call threw, the result is "" rather than "0", so no data stays distinct from a
        ' zero balance.
        If iAantalFunctieAanroepenGeslaagd = 0 Then
          sSaldo = ""
        Else
          ' Format "0" rounds to a whole number. Example: a total of 1234.6 with factor -1 gives
          ' "-1235".
          sSaldo = Format(dTotaalSaldo * iOmrekenFactor, "0")
        End If
      Else
        'Call GetSaldo with SoortTelling Mutaties
        Try
          ' All subcodes go in one call, so any exception makes the whole result "".
          Dim dTotaalSaldo As Double = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodesAf, BRANODEX.Accountancy.RBE.Real, True, 0, Nothing, False)
          sSaldo = Format(dTotaalSaldo * iOmrekenFactor, "0")
        Catch ex1 As BRANODEX.Accountancy.NoDataException
          sSaldo = ""  'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
        Catch ex2 As Exception
          sSaldo = ""  'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
        End Try
      End If

      Return sSaldo
    End Function

    ''' <summary>
    ''' Always uses the current base year and period, with no conversion factor and no ignored
    ''' subcodes.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String
      Dim sSaldo As String

      If sSubcodes = "" Then Return ""

      Dim iRelatieID As Integer = 0
      Dim iJaar As Integer = 0
      Dim iPeriode As Integer = 0
      If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then Return ""

      Dim aSubcodes() As String
      aSubcodes = Split(sSubcodes, ";")

      '--- SOMMEREN 'EXTENS' ALS ENIGE ---
      '--- NOOIT TELLING VAN EXTENS IN DE HOOFDSOM WANT EXTENS ZIJN ONDERDEEL VAN DE HOOFDSOM ---
      sSaldo = ""
      Try
        sSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, True), "0")
      Catch ex1 As BRANODEX.Accountancy.NoDataException
        sSaldo = ""  'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
      Catch ex2 As Exception
        sSaldo = ""
      End Try

      Return sSaldo
    End Function

    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, _
                                              ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByRef sOmschrijving As String)
      Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
      ' An unknown element leaves every ByRef argument at the caller's value.
      If dr.Count = 0 Then Exit Sub

      sSubcodesAf = dr.First.Item("SubcodesNegeren").ToString
      sOmschrijving = dr.First.Item("Omschrijving").ToString
      ' A non-numeric Omrekenfactor leaves the factor at its incoming value, which is 1 from
      ' HaalSaldoUitTordeLixElement.
      Try
        iOmrekenfactor = dr.First.Item("Omrekenfactor").ToString
      Catch ex As Exception
      End Try
      Try
        ' Unknown text also leaves iSoortTelling unchanged.
        Select Case dr.First.Item("SoortTelling").ToString
          Case ""
            'Geen telling, iSoortTelling Is al 0
          Case "PositiefIndividueel"
            iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel
          Case "PositiefGroep"
            iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep
          Case "NegatiefIndividueel"
            iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel
          Case "NegatiefGroep"
            iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep
        End Select
      Catch ex As Exception
      End Try
    End Sub

    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String
      Dim sSubcodes As String

      ' The first row with this ID is used. No row gives "".
      Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
      If dr.Count = 0 Then
        sSubcodes = ""
      Else
        sSubcodes = dr.First.Item("Subcodes").ToString
      End If

      Return sSubcodes
    End Function

    ''' <summary>
    ''' Returns False when the relation, year or period is 0. Callers then return "".
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean
      iRelatieID = iActieveRelatieID

      iJaar = iTordeLixJaar
      iPeriode = iTordeLixPeriode

      If bExplicietVorigePeriodeIndienVorigePeriode = True And bVorigePeriode = True Then
        iJaar = iTordeLixJaarVorig
        iPeriode = iTordeLixPeriodeVorig
      End If

      If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then
        Return False
      Else
        Return True
      End If
    End Function

    Private Sub ImportRecordAlgemeen()
        ' Without an active relation, nothing is read and the form stays unchanged.
        If Me.iActieveRelatieID = 0 Then
            Exit Sub
        End If
        Dim iRelatieID As Integer = Me.iActieveRelatieID
        Dim sSql As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)
        Dim dR As OdbcDataReader = _database.GetReader(sSql)
        Dim sRechtsvorm As String = ""
        Dim sSamensteller As String = ""
        Dim sBedrijfsactiviteit As String = ""
        Dim bDocumentAdoptionStatus As Boolean = False
        Try
            ' If several rows come back, each one overwrites the fields and the last row wins. Any
            ' exception inside the loop ends it silently, leaving the remaining fields of that row
            ' unset.
            While dR.Read
                ' The company name fills both the business name and the statutory name.
                Me.txtNamebusiness.Text = dR("BedrijfsNaam").ToString.Trim
                Me.txtStatutoryNameEntity.Text = dR("BedrijfsNaam").ToString.Trim

                Try
                    ' A null, empty or unparsable date clears the picker instead of failing the
                    ' import.
                    Dim dDatumOpgericht As DateTime = Convert.ToDateTime(dR("DatumOpgericht").ToString)
                    Me.txtDateEstablishmentEntity.SelectedDate = dDatumOpgericht
                Catch ex As Exception
                    Me.txtDateEstablishmentEntity.SelectedDate = Nothing
                End Try
                'Kvk-nummer vnl ouderwets blijven halen uit PART4 - PersonalInfo
                Me.txtAlgemeenKvknummer.Text = dR("Kvknummer").ToString.Trim

                ' A value that CBool cannot convert throws. The outer catch then swallows it and
                ' the later fields stay unset.
                If IsDBNull(dR("KeuzeWinstverdelingVoor")) OrElse Not CBool(dR("KeuzeWinstverdelingVoor").ToString) Then
                    Me.cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                Else
                    Me.cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                End If
                sBedrijfsactiviteit = dR("Bedrijfsactiviteit").ToString.Trim

                'Informatie v.d. intermediair
                Me.txtNameIntermediary.Text = dR("Entiteit").ToString.Trim
                Me.txtDomicileIntermediary.Text = dR("EntiteitPlaats").ToString.Trim
                Me.txtTelephoneNumberIntermediary.Text = dR("EntiteitTelefoonNummer").ToString.Trim

                sSamensteller = dR("Samensteller").ToString.Trim
                Me.txtGroupStructureUltimateParentName.Text = dR("Groepsnaam").ToString.Trim
                sRechtsvorm = dR("Rechtsvorm").ToString.Trim

                'checkbox die aangeeft of aandeelhouder heeft ingestemd met jaarrekening. De checkbox bevindt zich wederom
                'op tabblad fondsenndotatie -> Algemeen. En wordt dus bij toelichting winst-/verliesverwerking gevuld.
                bDocumentAdoptionStatus = Not IsDBNull(dR("chkRappSubAVA")) AndAlso CBool(dR("chkRappSubAVA").ToString)

                Try
                    Dim dodocumentAdoptieDatum As DateTime = Convert.ToDateTime(dR("txtRappSubDatumVerg").ToString)
                    Me.txtDocumentAdoptionDate.SelectedDate = dodocumentAdoptieDatum
                Catch ex As Exception
                    Me.txtDocumentAdoptionDate.SelectedDate = Nothing
                End Try

                ' These three values are copied without trimming.
                Me.txtSbiBusinessCode.Text = dR("SbiCode").ToString
                Me.txtSquareMeterSalesSurface.Text = dR("Verkoopoppervlakte").ToString
                Me.txtNumberLocations.Text = dR("AantalVerkooplocaties").ToString
            End While
        Catch ex As Exception
            PMmisc.Information(ex.Message, Me)
        End Try
        ' The reader is closed after the Try, so this also happens when the loop ended with an
        ' exception.
        dR.Close()

        Dim sStreetNameNL As String = ""
        Dim sHouseNumberNL As String = ""
        Dim sHouseNumberAdditionNL As String = ""
        Dim sPostalCodeNL As String = ""
        Dim sPlaceOfResidenceNL As String = ""
        Dim sDescriptionLocationNL As String = ""
        Dim sNameRegionNL As String = ""
        Dim sCountryNameISO As String = ""
        Dim bAbroad As Boolean = False
        Dim sAddressExtra As String = ""
        Dim bAddressExtra As Boolean = False
        ' Address type 1. A foreign address goes into the abroad fields with its stored country; a
        ' Dutch one fixes the country name to "Nederland" and also fills the region.
        Dim bResult As Boolean = PMfuncties.HaalAdres(_database, iRelatieID, 1, sStreetNameNL, sHouseNumberNL, sHouseNumberAdditionNL, sPostalCodeNL, sPlaceOfResidenceNL, sDescriptionLocationNL, sNameRegionNL, sCountryNameISO, bAbroad, sAddressExtra, bAddressExtra)
        If bResult Then
            If bAbroad Then
                Me.txtStreetNameAbroad.Text = sStreetNameNL
                Me.txtHouseNumberAbroad.Text = sHouseNumberNL
                Me.txtHouseNumberAdditionAbroad.Text = sHouseNumberAdditionNL
                Me.txtPostalCodeAbroad.Text = sPostalCodeNL
                Me.txtPlaceOfResidenceAbroad.Text = sPlaceOfResidenceNL
                Me.txtDescriptionLocationAbroad.Text = sDescriptionLocationNL
                Me.txtCountryNameISO_Abroad.Text = sCountryNameISO
            Else
                Me.txtStreetNameNL.Text = sStreetNameNL
                Me.txtHouseNumberNL.Text = sHouseNumberNL
                Me.txtHouseNumberAdditionNL.Text = sHouseNumberAdditionNL
                Me.txtPostalCodeNL.Text = sPostalCodeNL
                Me.txtPlaceOfResidenceNL.Text = sPlaceOfResidenceNL
                Me.txtDescriptionLocationNL.Text = sDescriptionLocationNL
                Me.txtNameRegionNL.Text = sNameRegionNL
                Me.txtCountryNameISO_NL.Text = "Nederland"
            End If
        End If

        ' Only the extra-address values are reset before the type 4 lookup. The other variables
        ' still hold the type 1 values when the call starts.
        sAddressExtra = ""
        bAddressExtra = False
        ' Address type 4 always goes into the statutory fields, whether or not it is abroad.
        If PMfuncties.HaalAdres(_database, iRelatieID, 4, sStreetNameNL, sHouseNumberNL, sHouseNumberAdditionNL, sPostalCodeNL, sPlaceOfResidenceNL, sDescriptionLocationNL, sNameRegionNL, sCountryNameISO, bAbroad, sAddressExtra, bAddressExtra) Then
            Me.txtStreetNameNL_Stat.Text = sStreetNameNL
            Me.txtHouseNumberNL_Stat.Text = sHouseNumberNL
            Me.txtHouseNumberAdditionNL_Stat.Text = sHouseNumberAdditionNL
            Me.txtPostalCodeNL_Stat.Text = sPostalCodeNL
            Me.txtPlaceOfResidenceNL_Stat.Text = sPlaceOfResidenceNL
            Me.txtDescriptionLocationNL_Stat.Text = sDescriptionLocationNL
            Me.txtNameRegionNL_Stat.Text = sNameRegionNL
            Me.txtCountryNameISO_NL_Stat.Text = sCountryNameISO
        End If

        ' If the record names no compiler, the name of the current user's own staff entry is used.
        ' It stays empty when no such entry exists.
        If sSamensteller = "" Then
            sSamensteller = CStr(_database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & Application.PersoonID, ""))
        End If
        Me.txtNameCompiler.Text = sSamensteller.Trim

        ' The financial period is the whole reporting year. For year Y it runs from 1 January Y to
        ' 31 December Y.
        Dim dBegin As New DateTime(iRapportageJaar, 1, 1)
        Dim dEind As New DateTime(iRapportageJaar, 12, 31)
        Me.txtStartDateForFinancialPeriod.SelectedDate = dBegin
        Me.txtEndDateForFinancialPeriod.SelectedDate = dEind
        Me.txtDocumentCreationDate.SelectedDate = Today

        Me.chkDocumentAdoptionStatus.IsChecked = bDocumentAdoptionStatus
        Me.cmbFinancialStatementType.SelectedIndex = 0

        ' Every call adds a new row with a fresh GUID, so calling this import again adds another
        ' activity row.
        If sBedrijfsactiviteit <> "" Then
            Dim NewRow As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
            Dim sGUID As String = System.Guid.NewGuid().ToString()
            NewRow("GUID") = sGUID
            NewRow("ID") = sToelichtingWenvMeervoudigID
            NewRow("NameOperation") = sBedrijfsactiviteit
            virtualPMdtToelichtingWenvMeervoudig.Rows.Add(NewRow)
        End If

        ' The legal form text from the record is mapped to a value of the legal form combo.
        Me.cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)

    End Sub

        ''' <summary>
        ''' bLeegmakenBijGeenBedrag asks for policy fields of items without an amount to be cleared
        ''' instead of left as they are. The amount boxes must already be filled when this runs, because
        ''' every policy choice below reads them.
        ''' </summary>
        Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
            ' Without an active relation, no policy text is imported.
            If Me.iActieveRelatieID = 0 Then
                Exit Sub
            End If
            Dim iRelatieID As Integer = Me.iActieveRelatieID
            Dim iParag As Integer = 2
            Dim sHulp As String = ""

            Dim bContinuiteit As Boolean = False
            Dim bchkRappSubGrondslVV As Boolean = False
            Dim bAfwijkingFiscaal As Boolean = False

            ' Each flag read is isolated, so one failing read leaves only that flag False and the
            ' others are still read.
            Try
                'Relatie indicatie
                bContinuiteit = CBool(_database.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False))
            Catch ex As Exception
            End Try

            Try
                bchkRappSubGrondslVV = CBool(_database.GetValue("chkRappSubGrondslVV", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False))
            Catch ex As Exception
            End Try

            Try
                bAfwijkingFiscaal = CBool(_database.GetValue("chkRappSubGrondslAfwijkingFiscaal", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False))
            Catch ex As Exception
            End Try

    ' Target of the fallback below. The lookup first asks for paragraph 2 and retries once with
    ' paragraph 1 when that returns no rows. The jump can happen only once, because iParag is no
    ' longer 2 after it.
    notfound:
            Dim sSql As String = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, iParag)

            Dim dR As OdbcDataReader = _database.GetReader(sSql)
            ' Only an empty paragraph 2 result triggers the retry. If paragraph 1 is also empty, the
            ' loop below never runs and no policy field is touched.
            If iParag = 2 And Not dR.HasRows Then
                dR.Close()
                iParag = 1
                GoTo notfound
            End If

            Try
                ' The order of the items below follows the balance sheet and then the profit and loss
                ' overview.
                While dR.Read
                    Me.txtGeneralPolicies.Text = dR("Algemeen_Tekst").ToString.Trim
                    Me.txtAccountingPoliciesBalanceSheet.Text = dR("Tallano en passiva_Tekst").ToString.Trim
                    ' Without the foreign currency flag, the field keeps whatever it already holds.
                    If bchkRappSubGrondslVV Then Me.txtForeignCurrencyTranslationPolicy.Text = dR("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim

                    If bContinuiteit Then
                        Dim sHulpContinuiteit As String = ""
                        Try
                            sHulpContinuiteit = dR("Continuiteit_Tekst").ToString.Trim
                        Catch ex As Exception
                        End Try

                        '1-12-2021
                        'Null waarden hoeven we niet te importeren, dan creeren we alleen maar toestand
                        'Import van pm-report continue alleen als de waarde gevuld is.
                        If sHulpContinuiteit <> "" Then Me.txtGeneralPoliciesGoingConcern.Text = sHulpContinuiteit

                    End If

                    Dim sFiscaleWaardering As String = ""
                    Try
                        If bAfwijkingFiscaal Then
                            sFiscaleWaardering = dR("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                        Else
                            sFiscaleWaardering = dR("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                        End If
                    Catch ex As Exception
                    End Try
                    '20-01-2020
                    'Alleen als fiscale grondslagen bestaan...
                    If sFiscaleWaardering <> "" Then Me.txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sFiscaleWaardering


                    'Balans ############################################
                    ' 07-06-2022 #6 "Importvolgorde onderdeel grondslagen"
                    ' De grondslag vullen de volgorde moet conform het balansoverzicht.

                    '1
                    sHulp = dR("Tallano en passiva_Tekst").ToString()
                    ' Assets reuses the same "Tallano en passiva_Tekst" column that fills the balance
                    ' sheet policies above, as equity and liabilities does further on.
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAssets, Me.txtAssetsPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '2
                    '20-06-2023
                    'Grondslag intangible assets handhavend uitgebreid
                    Dim sToelichting As String = ""
                    sHulp = dR("KostenOprichting_Tekst").ToString.Trim
                    ' Whether a text is included depends on the amount box of that item having any
                    ' content, not on the text itself. An item with an amount but no stored text adds
                    ' only a space.
                    If Me.txtCostsIncorporationShareIssue.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                    sHulp = dR("Goodwill_Tekst").ToString.Trim
                    If Me.txtGoodwill.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                    sHulp = dR("Ontwikkelingskosten_Tekst").ToString()
                    If Me.txtResearchAndDevelopmentCosts.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                    sHulp = dR("Consessies/vergunningen/octrooien_Tekst").ToString()
                    If Me.txtPatentsTrademarksOtherRights.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                    sHulp = dR("VooruitbetaalImm_Tekst").ToString()
                    If Me.txtPrepaymentsIntangibleAssets.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                    ' Each part is added with a leading space even when its text is empty, so the
                    ' joins can leave runs of spaces. One Replace pass turns two spaces into one, but
                    ' three spaces come out as two, because Replace does not rescan its own output.
                    sToelichting = sToelichting.Replace("  ", " ")

                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtIntangibleAssets, Me.txtIntangibleAssetsPolicy, sToelichting.Trim, bLeegmakenBijGeenBedrag)

                    '3
                    Dim sToelichtingTangibleAssets As String = ""
                    sHulp = dR("Gebouwen en terreinen_Tekst").ToString.Trim
                    If Me.txtLandAndBuildings.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                    '28-12-2022
                    Try
                        sHulp = dR("Vastgoedbeleggingen_Tekst").ToString.Trim
                    Catch ex As Exception
                        sHulp = ""
                    End Try
                    ' The investment property text is used when either the investment property amount
                    ' or the lessee investments amount is filled. A failed column read is treated as
                    ' an empty text.
                    If Me.txtInvestmentProperty.Text <> "" Or Me.txtLesseesInvestments.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                    sHulp = dR("Machines en installaties_Tekst").ToString.Trim
                    If Me.txtMachinery.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                    sHulp = dR("Inventaris_Tekst").ToString.Trim
                    If Me.txtFixturesAndFittings.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                    sHulp = dR("Transportmiddelen_Tekst").ToString.Trim
                    If Me.txtCarsAndOtherTransportMeans.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                    sHulp = dR("Niet bedrijfsgebonden tallano_Tekst").ToString.Trim
                    If Me.txtAssetsNotUsedInOperations.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                    sToelichtingTangibleAssets = sToelichtingTangibleAssets.Replace("  ", " ")
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtPropertyPlantEquipment, Me.txtPropertyPlantEquipmentPolicy, sToelichtingTangibleAssets.Trim, bLeegmakenBijGeenBedrag)

                    '4
                    Dim sToelichtingFinancialAssets As String = ""
                    ' Both participation texts go under investments in group companies. Column names
                    ' must match exactly, including the space before "_Tekst".
                    sHulp = dR("Te consolideren deelnemingen _Tekst").ToString.Trim & " " & dR("Niet te consolideren deelnemingen_Tekst").ToString.Trim
                    sHulp = sHulp.Trim
                    If Me.txtInvestmentsGroupCompanies.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                    sHulp = dR("Vorderingen op groepsmaatschappijen _Tekst").ToString.Trim
                    If Me.txtReceivablesGroupCompaniesNonCurrent.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                    '09-07-2023
                    'Aangepaste lijn: plus Or Me.txtReceivablesOtherRelatedPartiesNonCurrent.Text <> ""
                    sHulp = dR("Vorderingen op overige deelnemingen_Tekst").ToString.Trim
                    If Me.txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text <> "" Or Me.txtReceivablesOtherRelatedPartiesNonCurrent.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                    sHulp = dR("Overige effecten_Tekst").ToString.Trim
                    If Me.txtSecuritiesOtherNonCurrent.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                    sToelichtingFinancialAssets = sToelichtingFinancialAssets.Replace("  ", " ")
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsPolicy, sToelichtingFinancialAssets.Trim, bLeegmakenBijGeenBedrag)

                    '5 Inventories:
                    Dim sToelichtingInventories As String = ""
                    sHulp = dR("Grond- en hulpstoffen_Tekst").ToString.Trim
                    If Me.txtInventoryRawMaterialsConsumables.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                    sHulp = dR("Onderhanden werk_Tekst").ToString.Trim & " " & dR("Onderhanden werk_Tekst2").ToString.Trim & " " & dR("Halffabrikaten_Tekst").ToString.Trim
                    sHulp = sHulp.Trim
                    If Me.txtWorkInProgress.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                    sHulp = dR("Gereed product_Tekst").ToString.Trim & " " & dR("Handelsgoederen_Tekst").ToString.Trim & " " & dR("Emballage_Tekst").ToString.Trim
                    sHulp = sHulp.Trim
                    If Me.txtInventoryFinishedTradeGoods.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                    sHulp = dR("Vooruitbetalingen_Tekst").ToString.Trim
                    If Me.txtPrepaymentsInventories.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                    ' The triple-space replace runs first. Three consecutive spaces then become one,
                    ' and the double-space pass cleans up what remains.
                    sToelichtingInventories = sToelichtingInventories.Replace("   ", " ")
                    sToelichtingInventories = sToelichtingInventories.Replace("  ", " ")
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtInventories, Me.txtInventoriesPolicy, sToelichtingInventories.Trim, bLeegmakenBijGeenBedrag)

                    '6 Receivables
                    Dim sConstructieProjecten As String = ""
                    Try
                        sConstructieProjecten = dR("Onderhanden projecten_Tekst").ToString.Trim
                    Catch ex As Exception
                    End Try

                    ' An assets amount alone copies the text, even an empty one. A liabilities amount
                    ' alone copies it only when the text is not empty.
                    If Me.txtConstructionContractsAssets.Text <> "" Or ((Me.txtConstructionContractsLiabilities.Text <> "" And (sConstructieProjecten <> ""))) Then
                        Me.txtConstructionContractsPolicy.Text = sConstructieProjecten
                    ElseIf Me.txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" And bLeegmakenBijGeenBedrag Then
                        Me.txtConstructionContractsPolicy.Text = ""
                    End If

                    sHulp = dR("Vorderingen korte termijn_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtReceivables, Me.txtReceivablesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '7
                    'Accrued income
                    sHulp = ""
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccruedIncome, Me.txtAccruedIncomePolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '8
                    sHulp = dR("Effecten_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtSecurities, Me.txtSecuritiesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '9
                    sHulp = dR("Liquide middelen_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtCashAndCashEquivalents, Me.txtCashAndCashEquivalentsPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '10
                    Dim sToelichtingEquity As String = ""
                    sHulp = dR("Tallano en passiva_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquityAndLiabilities, Me.txtEquityAndLiabilitiesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '11
                    '06-04-2022 Uitgebreid met "statutaire reserves"
                    sHulp = dR("Agio reserve_Tekst").ToString.Trim
                    If Me.txtSharePremium.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                    ' The two revaluation texts are joined before trimming, so a single empty part
                    ' leaves no stray space.
                    sHulp = dR("Herwaarderingsreserve_Tekst").ToString & " " & dR("Herwaarderingsreserve_Tekst2").ToString
                    sHulp = sHulp.Trim
                    If Me.txtRevaluationReserve.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                    sHulp = dR("Wettelijke reserve_Tekst").ToString.Trim
                    If Me.txtLegalReserves.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                    sHulp = dR("Statutaire reserves_Tekst").ToString.Trim
                    If Me.txtStatutoryReserves.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                    Dim sRetainedEarnings As String = Me.txtRetainedEarnings.Text
                    ' An empty or non-numeric retained earnings value adds no reserve text. A negative
                    ' value selects the negative text; for example, -1500 picks "Algemene reserve
                    ' Negatief_Tekst", while 0 or 1500 pick the normal one.
                    If sRetainedEarnings <> "" And IsNumeric(sRetainedEarnings) Then
                        If CDbl(sRetainedEarnings) < 0 Then
                            sHulp = dR("Algemene reserve Negatief_Tekst").ToString.Trim
                        Else
                            sHulp = dR("Algemene reserve_Tekst").ToString.Trim
                        End If
                        sToelichtingEquity = sToelichtingEquity & " " & sHulp
                    End If
                    sToelichtingEquity = sToelichtingEquity.Replace("  ", " ")

                    '06-04-2022 extra lijn "statutaire reserves"
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityPolicy, sToelichtingEquity.Trim, bLeegmakenBijGeenBedrag)

                    '12
                    sHulp = dR("Langlopende schulden_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesNonCurrent, Me.txtLiabilitiesNonCurrentPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '13
                    sHulp = dR("Kortlopende schulden_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '14
                    'Accruals
                    sHulp = ""
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccrualsCurrent, Me.txtAccrualsCurrentPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    'Winst- en verliesrekening ###################################################################
                    '16-08-2021 Ook "Mutatie onderhanden werk" opnemen in foute grondslag. 
                    '18-11-2022
                    'aanvulling
                    '"Omzetcategorieiën"
                    Dim sToelichtingOperatingIncome As String = ""
                    sHulp = dR("Netto omzet_Tekst").ToString.Trim
                    If Me.txtNetRevenue.Text <> "" Then sToelichtingOperatingIncome = sToelichtingOperatingIncome & " " & sHulp
                    sHulp = dR("Mutatie onderhanden werk_Tekst").ToString.Trim
                    If Me.txtChangesInventoriesFinishedGoodsWorkProgress.Text <> "" Then sToelichtingOperatingIncome = sToelichtingOperatingIncome & " " & sHulp
                    sHulp = dR("Overige bedrijfsopbrengsten_Tekst").ToString.Trim
                    If Me.txtOtherOperatingIncome.Text <> "" Then sToelichtingOperatingIncome = sToelichtingOperatingIncome & " " & sHulp
                    sToelichtingOperatingIncome = sToelichtingOperatingIncome.Replace("  ", " ")

                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomePolicy, sToelichtingOperatingIncome.Trim, bLeegmakenBijGeenBedrag)

                    '17
                    Dim sToelichtingOperatingExpenses As String = ""
                    sHulp = dR("Kostprijs van de omzet_Tekst").ToString & " " & dR("Kostprijs van de omzet_Tekst2").ToString
                    sHulp = sHulp.Trim
                    If Me.txtCostsRawMaterialsConsumables.Text <> "" Then sToelichtingOperatingExpenses = sToelichtingOperatingExpenses & " " & sHulp
                    sHulp = dR("Afschrijvingskosten_Tekst").ToString.Trim
                    If Me.txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then sToelichtingOperatingExpenses = sToelichtingOperatingExpenses & " " & sHulp
                    sHulp = dR("Bijzondere waardeveranderingen_Tekst").ToString.Trim
                    ' The impairment text is included when either impairment amount is filled.
                    If Me.txtImpairmentIntangibleAssetsTangibleAssets.Text <> "" Or Me.txtImpairmentCurrentAssets.Text <> "" Then sToelichtingOperatingExpenses = sToelichtingOperatingExpenses & " " & sHulp
                    sToelichtingOperatingExpenses = sToelichtingOperatingExpenses.Replace("   ", " ")
                    sToelichtingOperatingExpenses = sToelichtingOperatingExpenses.Replace("  ", " ")

                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesPolicy, sToelichtingOperatingExpenses.Trim, bLeegmakenBijGeenBedrag)

                    '18
                    sHulp = dR("Te consolideren deelnemingen _Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtShareInResultsParticipatingInterests, Me.txtShareInResultsParticipatingInterestsPolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '19
                    sHulp = dR("Buitengewone baten en buitengewone lasten_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryIncome, Me.txtExtraordinaryIncomePolicy, sHulp, bLeegmakenBijGeenBedrag)

                    '20
                    sHulp = dR("Buitengewone baten en buitengewone lasten_Tekst").ToString
                    VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryExpenses, Me.txtExtraordinaryExpensesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                End While
            Catch ex As Exception
            End Try
            ' Closed after the Try, also when the loop stopped on an exception.
            dR.Close()
        End Sub

    ''' <summary>
    ''' With bRapportageTonen True, the open report is kept and selected again. With False, it is
    ''' closed, after a save question if bOpslaanVraag is set. Returns False only when that question
    ''' is cancelled.
    ''' </summary>
    Private Function VulKlantenLijst(ByVal bRapportageTonen As Boolean, ByVal bOpslaanVraag As Boolean) As Boolean
      VulKlantenLijst = True
      If bRapportageTonen = False Then
        If bOpslaanVraag Then
          If CheckOpslaan() = False Then
            VulKlantenLijst = False
            Exit Function
          End If
        End If

        OpschonenDataSet()
        iActieveRapportage = 0
        tbCtrl.Visibility = Visibility.Hidden
        pmWindowHeader.SubTitle = ""

        chkVorigePeriodeOpnemen.Visibility = Visibility.Hidden
        txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Hidden

        bVerzonden = True
      End If

      ' The text is appended to the SQL condition, so it must start with " AND". An empty string
      ' shows all reports.
      Dim sZichtbaarheidRapportsoort As String = ""
      If chkToonVerzonden.IsChecked = True Then
        sZichtbaarheidRapportsoort = " AND Verzonden=1"
      ElseIf chkToonNietVerzonden.IsChecked = True Then
        sZichtbaarheidRapportsoort = " AND Verzonden=0"
      End If

      'maken nieuwe methode voor vullen opgebouwd xbrl-klantenlijst. SQL voor vullen zit nu in methode haalsql in clsfuncties.xbrfunctieis
      'hetzelfde sql wordt gebruikt voor vullen vanuit PMxbrl, maar zonder weergave veld verzonden dus diverse aanpassingen in proc ook voor opbouw velden op klantenscherm
      Dim sSQL As String = PMfuncties.HaalSqlVullenKlantenLijst(iRapportageJaar, sBerichtsoort, sZichtbaarheidRapportsoort)

      Dim dt As New DataTable
      _database.GetData(sSQL, dt)

      ' The handler is detached while the DataContext and selection are replaced. Otherwise
      ' resetting the list would run the save question and reload the report.
      RemoveHandler lvwKlanten.SelectionChanged, AddressOf Me.lvwKlanten_SelectionChanged
      lvwKlanten.DataContext = dt
      If bRapportageTonen = False Then
        lvwKlanten.SelectedIndex = -1
        bVerzonden = True
      Else
        Try
          ' The sent state is read from the table, because the list row is only selected on the next
          ' line.
          bVerzonden = CheckVerzonden(True)
          PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iActieveRapportage)
          ' If the filtered list lacks the open report, SelectedIndex is -1 and Items(-1) throws.
          ' The catch below absorbs this.
          lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))
        Catch ex As Exception
        End Try
      End If
      AddHandler lvwKlanten.SelectionChanged, AddressOf Me.lvwKlanten_SelectionChanged

      ZichtbaarheidRapportageVerzenden()
    End Function

    Private Sub lvwKlanten_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
      If Not (iActieveRapportage = 0) Then
        Dim iActieveRapportageTemp As Integer = 0
        Try
          iActieveRapportageTemp = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"))
        Catch ex As Exception
        End Try
        If iActieveRapportageTemp = iActieveRapportage Then
          'Dit uitzoeken omdat geselecteerde klant vanuit menu 'klant' kan worden teruggeselecteerd
          Exit Sub
        End If
      End If

      ' The save question is asked only for a report not yet sent. On Cancel the previous report is
      ' selected again. If that raises this event again, the ID check above ends it, because the IDs
      ' match.
      If CheckVerzonden(True) = False AndAlso CheckOpslaan() = False Then
        PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iActieveRapportage)
        lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))
        Exit Sub
      End If

      Try
        iActieveRapportage = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"))
        iActieveRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID"))
        bVorigePeriodeOpnemen = CBool(_database.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
        bGecontroleerd = CBool(_database.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
        bVerzonden = CheckVerzonden()

        tbCtrl.Visibility = Visibility.Visible
        chkVorigePeriodeOpnemen.Visibility = Visibility.Visible
        txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Visible

        chkAlgemeenVestigingsAdres.IsChecked = True
        ZichtbaarheidGrids()

        ' The period is reset to the current one before the tabs are set up. HaalTordeLixArgs
        ' reads bVorigePeriode.
        bVorigePeriode = False
        chkBalansHuidige.IsChecked = True
        chkWenvHuidige.IsChecked = True
        ZichtbaarheidTabbladenVorigePeriode()

        chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
        ZichtbaarheidStackpanelVorigePeriode()

        ZichtbaarheidRapportageVerzenden()

        ' A report with no stored XML is filled by ImportRecordEnOfTordeLix and stored at once.
        ' The next time it is opened, it is read from XML.
        Dim bXmlGelezen As Boolean = InlezenDataXML(iActieveRapportage)
        InlezenDataOpFormulierUitDataTables()
        If bXmlGelezen = False Then
          ImportRecordEnOfTordeLix(False)
          OpslaanDataVanFormulierInDataTables()
          OpslaanDataXML(iActieveRapportage)
        End If

        Try
          Dim sBedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "BedrijfsNaam").ToString
          Dim sKlantNr As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "KlantNr").ToString
          txtInfoBedrijf.Text = sBedrijfsNaam
          pmWindowHeader.SubTitle = sBedrijfsNaam & " - " & sKlantNr
        Catch ex As Exception
          txtInfoBedrijf.Text = ""
          pmWindowHeader.SubTitle = ""
        End Try
      Catch ex As Exception
        Mouse.OverrideCursor = Nothing
        Try
          VulKlantenLijst(False, False)
        Catch
        End Try
      End Try
    End Sub

    Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean
      InlezenDataXML = True
      Dim sData As String = CStr(_database.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, ""))

      'Zeer belangrijk voor schermverversing bij wisselen van klant
      Mouse.OverrideCursor = Cursors.Wait

      ' ReadXml adds rows to existing tables, so the previous client's data must be cleared first.
      OpschonenDataSet()

      If Not (sData = "") Then
        Dim sr As StringReader = New StringReader(sData)
        ' IgnoreSchema loads only data that fits the tables and columns already in PMdsXbrl.
        PMdsXbrl.ReadXml(sr, XmlReadMode.IgnoreSchema)
      Else
        'Al aangemaakte xml bestaat niet of leeg
        InlezenDataXML = False
      End If
      PMmisc.DoEvents()

      Mouse.OverrideCursor = Nothing
    End Function
    ''' <summary>
    ''' In the layout this button sits on the accruals disclosure row.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As Button
    ' From BalanceSheetNotesWindow4 (2009).
    Friend WithEvents cmdParticipatingInterestParentCompanyFullyLiablePresentation As Button
    ' From BalanceSheetNotesWindow4 (2009).
    Friend WithEvents cmdLongTermReceivablesShareholdersParticipantsSpecification As Button
    ' From BalanceSheetNotesWindow4 (2009).
    Friend WithEvents cmdLongTermPayablesShareholdersParticipantsSpecification As System.Windows.Controls.Button

    ''' <summary>
    ''' Function IDs of a contact person as HaalSqlContactpersonenFunctie takes its second ID: 3 is a
    ''' supervisory director (commissaris); 0 adds no second function.
    ''' </summary>
    Private Enum eContactPersonFunctieID
        Geen = 0
        Commissaris = 3
    End Enum

    ''' <summary>
    ''' Gives the text box the focus again and selects its text, so a rejected value can be typed over.
    ''' </summary>
    Private Sub SelectTextboxText(tb As TextBox)
        tb.Focus()
        tb.SelectAll()
    End Sub
End Class
End Namespace
