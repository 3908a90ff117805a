Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Data.Odbc
Imports BRANODEX
Imports BRANODEX.Accountancy

' Members that this window's code calls and that its sibling year windows hold: the same text, taken from
' the window named above each one, on this year's DataSet.
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2

    ' The specification records behind TaxatieVerslagRegels (written from that property, its only user).
    Private _taxatieverslaglabels As New List(Of BRANODEX.Domain.PmReportSpecificatie)

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Function AlgemeneAfTrekking(
        sWaarde1 As String,
        sWaarde2 As String,
        Optional sWaarde3 As String = "",
        Optional sWaarde4 As String = "",
        Optional sWaarde5 As String = "") As String

        ' Works the same way as AlgemeneOpTelling: if all arguments are empty the result is "",
        ' otherwise the result is the first value minus the rest.
        Dim sData As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5

        If sData.Replace("|", "") = "" Then Return ""

        Dim aBreedInkomen() As String = sData.Split("|")

        Dim iAantalInkomen As Integer = aBreedInkomen.Length - 1
        Dim iTeller As Integer = 0 'na de eerste om af te trekken.
        ' An empty first value counts as zero, so ("", "50") gives "-50".
        Dim dSom As Double = HaalWaarde(aBreedInkomen(0).ToString)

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

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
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


        ' All arguments are joined with "|" and split again. An argument that itself contains "|"
        ' would be split into extra parts.
        Dim sData As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" & sWaarde16 & "|" & sWaarde17

        ' If every argument is empty, the total is an empty string rather than "0", so a section
        ' with no input stays blank. For example, ("", "") gives "" and ("100", "", "-20") gives
        ' "80".
        If sData.Replace("|", "") = "" Then Return ""

        ' SPLITEN SDATA *
        Dim aBreedInkomen() As String = sData.Split("|")

        ' TOTALISEREN DECLARATIES
        Dim iAantalInkomen As Integer = aBreedInkomen.Length - 1
        Dim iTeller As Integer = 0
        Dim dSom As Double = 0.0

        ' TOTALISEREN
        For iTeller = 0 To iAantalInkomen
            Dim sInkomen As String = aBreedInkomen(iTeller).ToString
            If sInkomen = "" Then
                'nothing to do
            Else
                dSom = dSom + HaalWaarde(sInkomen)
            End If
        Next

        ' The sum is returned as text in the current culture. Callers feed it back through
        ' HaalWaarde, so the formatting and the parsing must use the same culture.
        Return dSom.ToString
    End Function

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub BedrijfslastenTellingWenV()
        txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(txtOutsourcedWork.Text, txtExternalCostOther.Text)
        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        txtWagesSalariesSocialSecurityCharges.Text = AlgemeneOpTelling(txtWagesSalaries.Text, txtSocialSecurityContributions.Text, txtPensionCosts.Text, txtWagesSalariesSocialSecurityChargesOther.Text)
        txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text
        txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text)
        txtDepreciationPropertyPlantEquipment.Text = AlgemeneOpTelling(txtDepreciationsExpensesImmovableProperty.Text, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text, txtDepreciationsExpensesTransportation.Text, txtTangibleAssetsOtherDepreciation.Text)
        txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text = AlgemeneOpTelling(txtAmortisationIntangibleAssets.Text, txtDepreciationPropertyPlantEquipment.Text)
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text
        Dim sWaardeveranderingIntangibleAssetsPropertyPlantEquipment = AlgemeneOpTelling(txtImpairmentIntangibleAssets.Text, txtImpairmentPropertyPlantEquipment.Text)
        Dim sWaardeveranderingIntangibleAssetsPropertyPlantEquipmentTerugname = AlgemeneOpTelling(txtImpairmentIntangibleAssetsReversal.Text, txtImpairmentPropertyPlantEquipmentReversal.Text)
        ' Impairments minus their reversals. For example, 300 + 100 with reversals of 50 gives
        ' 350.
        txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text = (AlgemeneAfTrekking(sWaardeveranderingIntangibleAssetsPropertyPlantEquipment, sWaardeveranderingIntangibleAssetsPropertyPlantEquipmentTerugname)).ToString
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text
        txtOperatingExpensesOther.Text = AlgemeneOpTelling(txtPersonnelRelatedOtherExpenses.Text, txtAccommodationCosts.Text, txtSalesRelatedExpenses.Text, txtCarAndTransportCosts.Text, txtOperationalLeaseCosts.Text, txtOfficeRelatedExpenses.Text, txtGeneralExpenses.Text, txtOperationalExpenses.Text, txtForeignCurrencyExchangeRateResults.Text, txtExpensesResearchAndDevelopment.Text, txtFranchiseFee.Text, txtManagementFee.Text, txtCostOther.Text)
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        ' Combines the subtotals above, so every step in this method must run before this line.
        txtOperatingExpenses.Text = AlgemeneOpTelling(txtCostsRawMaterialsConsumables.Text, txtWagesSalariesSocialSecurityCharges.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text, txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text, txtImpairmentCurrentAssets.Text, txtOperatingExpensesOther.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub BedrijfsopbrengstenTellingWenV()
        txtOperatingIncomeOther.Text = AlgemeneOpTelling(txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        txtOperatingIncome.Text = (AlgemeneOpTelling(txtNetRevenue.Text, txtChangesConstructionContracts.Text, txtChangesInventoriesWorkInProgress.Text, txtCapitalisedProductionCosts.Text, txtOperatingIncomeOther.Text, txtPrivateUseOwnBusiness.Text)).ToString
    End Sub

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Function CheckOpslaan() As Boolean

        ' The result is True when there is no active report or after Yes or No. It is False only
        ' on Cancel.
        CheckOpslaan = True

        If iActieveRapportage = 0 Then
            Exit Function
        End If

        Dim sMsg As String =
            "Wilt u de huidige rapportage opslaan?" & System.Environment.NewLine & System.Environment.NewLine &
            "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
        Dim msgboxResult As System.Windows.MessageBoxResult =
            PMmisc.Question(sMsg, MessageBoxButton.YesNoCancel, Me)
        ' No continues without saving, so edits since the last save are discarded.
        If msgboxResult = MessageBoxResult.No Then
        ElseIf msgboxResult = MessageBoxResult.Yes Then
            OpslaanInDatabase()
        ElseIf msgboxResult = MessageBoxResult.Cancel Then
            Return False
        End If

    End Function

    ' CreditReportWindow (CreditReportWindow.xaml.vb)
    ''' <summary>
    ''' Controleren of de combinatie rechtsvorm en consolidatietype in de PMdtElementen-DataTable die juiste elementID heeft.
    ''' </summary>
    ''' <param name="sCode">Te controleren element in PMdtElementen. </param>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(ByVal sCode As String) As Boolean

        'Standaard zullen enkel de controls beschikbaar zijn die we nodig hebben voor de combinatie; de rest wordt verborgen
        'zichtbaar = de code van de elementen die niet bij de combinatie horen
        Dim sZichtbaar As String = ""
        'Zichtbaarheid van elementen afhankelijk van de rechtsvorm
        Select Case sActieveRechtsvorm
            ' Returns True only if sCode is in none of the excluded groups for the active legal
            ' form, annual accounts type and basis. An unrecognised or empty legal form rejects
            ' every code.
            Case "Besloten vennootschap", "Naamloze vennootschap"
                ' sZichtbaar holds the code of the elements that do not fit the combination, which
                ' is the opposite of sZichtbaarheidCode in the Zichtbaarheid methods. A BV or NV
                ' rejects "N" elements; the other forms reject "R" elements.
                sZichtbaar = "N"
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sZichtbaar = "R"
            Case Else
                Return False
        End Select

        '1. Zoeken naar diegene met de juiste rechtsvorm
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("RechtsvormID='" & sZichtbaar & "'")
        For Each rowElement As DataRow In rowsElementen
            ' The first row with a matching ID decides, so a duplicate ID in the table changes
            ' nothing.
            If rowElement("ID").ToString = sCode Then
                'Gevonden
                Return False
            End If
        Next

        '2. Zichtbaarheid van elementen afhankelijk van consolidatie 
        sZichtbaar = ""
        ' Only the exact value "Enkelvoudig" excludes the consolidated ("C") elements; any other
        ' annual accounts type excludes none here. ZichtbaarheidJaarrekeningType, by contrast,
        ' treats every non-consolidated value as single.
        If sActieveJaarrekeningType = "Enkelvoudig" Then
            sZichtbaar = "C"
        End If

        If sZichtbaar <> "" Then
            'Zoeken naar diegene met de juiste jaarrekeningtype
            Dim rowsElementen2 As DataRow() = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sZichtbaar & "'")
            For Each rowElement2 As DataRow In rowsElementen2
                ' This mirrors the exception in ZichtbaarheidJaarrekeningType: for natural-person
                ' forms, EquityGroup and NoncontrollingInterest stay allowed in single accounts.
                ' Substring(3) strips the "txt" prefix, e.g. "txtEquityGroup" gives the element ID
                ' "EquityGroup".
                If Not ((sCode = txtEquityGroup.Name.Substring(3) Or sCode = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap")) _
                    AndAlso rowElement2("ID").ToString = sCode Then
                    Return False
                End If
            Next
        End If

        'Zichtbaarheid van elementen afhankelijk van grondslagtype
        sZichtbaar = ""
        ' Commercieel rejects fiscal ("F") elements and Fiscaal rejects commercial ("C") ones.
        ' With any other basis no element is rejected on this ground.
        If sActieveGrondslagType = "Commercieel" Then
            sZichtbaar = "F"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sZichtbaar = "C"
        End If
        'Zoeken naar diegene met de juiste grondslagtype
        If sZichtbaar <> "" Then
            Dim rowsElementen3 As DataRow() = PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sZichtbaar & "'")
            For Each rowElement3 As DataRow In rowsElementen3
                If rowElement3("ID").ToString = sCode Then
                    'Gevonden
                    Return False
                End If
            Next
        End If


        Return True

    End Function

    ' CreditReportWindow (CreditReportWindow.xaml.vb)
    ''' <summary>
    ''' Controleren of de combinatie rechtsvorm en consolidatietype in de PMdtTuples-DataTable die juiste ID heeft.
    ''' </summary>
    ''' <param name="sID">Te controleren element in PMdtTuples. </param>
    Private Function CheckRechtsvormEnConsolidatieTuple(ByVal sID As String) As Boolean

        'Standaard zullen enkel de controls beschikbaar zijn die we nodig hebben voor de combinatie; de rest wordt verborgen
        '1. Zichtbaarheid van elementen afhankelijk van de rechtsvorm
        Select Case sActieveRechtsvorm
            ' Returns False for tuples of the other legal form group, or for consolidation tuples
            ' in single accounts. Unlike the element check, an unrecognised legal form rejects
            ' nothing here.
            Case "Besloten vennootschap", "Naamloze vennootschap"
                'Enkel bestuurders
                If sID = "BusinessPartnersSpecification" Then
                    Return False
                End If
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                'Inbreng van vennoten en opnames van vennoten
                If sID = "ManagingSupervisoryDirectorsSpecification" Then
                    Return False
                End If
        End Select

        '2. Zichtbaarheid van elementen afhankelijk van consolidatie 
        Select Case sActieveJaarrekeningType
            Case "Enkelvoudig"
                ' These five tuples belong with the five consolidation buttons disabled in
                ' ZichtbaarheidJaarrekeningType, but here only the exact value "Enkelvoudig"
                ' rejects them.
                If sID = "ConsolidationFullyIncludedSpecification" Or sID = "ConsolidationPartiallyIncludedSpecification" Or sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" _
                    Or sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
                    Return False
                End If
            Case Else

        End Select

        Return True

    End Function

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub EigenVermogenTellingBalans()
        txtShareCapital.Text = AlgemeneOpTelling(txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        ' Equity includes txtResultForTheYear, which ResultaatTellingWenV overwrites when the
        ' result changes.
        txtEquity.Text = AlgemeneOpTelling(txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub FvaTellingBalans()
        txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesListed.Text, txtSecuritiesNonListed.Text)
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        txtFinancialAssets.Text = AlgemeneOpTelling(txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text, txtReceivablesFromGroupCompaniesNoncurrent.Text, txtReceivablesOtherRelatedPartiesNoncurrent.Text, txtInvestmentsInParticipatingInterestsInGroupCompanies.Text, txtInvestmentsOtherRelatedParties.Text, txtInvestmentsOther.Text, txtSecuritiesOtherNoncurrent.Text, txtFinancialFixedAssetsOther.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String,
                                                    Optional ByVal bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As String

        ' Gebruik sElement om via dtElementen o.a. de ('tordeLixIDs') te bepalen
        '  Bepaal daartoe de tordeLixIDs, relatienr.
        '  jaar en periode voor de huidige of de voorgaande periode
        '  Haal het aangevraagde saldo op, of "", indien aanvraag niet geldig

        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        ' An element without subcodes yields "".
        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0     ' De standaardwaarde wordt overruled
        Dim iJaar As Integer = 0          ' De standaardwaarden worden overruled
        Dim iPeriode As Integer = 0       ' De standaardwaarden worden overruled
        ' True here makes bVorigePeriode select the previous year and period. The explicit flag
        ' forces the previous period regardless.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True, bExplicietVorigePeriodeIndienHuidigePeriode) = False Then Return ""

        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(_database)

        Dim sSaldo As String = ""
        Dim saldo As Double = 0

        ' Haal de overige gegevens van het Element op
        '  Het gaat dan om sSubcodesAf, iFactor, iSoortTelling en sOmschrijving
        Dim sSubcodesAf As String = ""
        Dim iFactor As Integer = 1
        ' Kind 0 selects the combined total in the Else branch below.
        Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = BRANODEX.Accountancy.SoortTelling.NVT
        Dim sOmschrijving As String = ""
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iFactor, iSoortTelling, sOmschrijving)
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iFactor, iSoortTelling, sOmschrijving)

        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Dim aSubcodesAf() As String = Nothing
        If sSubcodesAf <> "" Then
            aSubcodesAf = Split(sSubcodesAf, ";")
        End If

        If iSoortTelling <> BRANODEX.Accountancy.SoortTelling.NVT Then
            ' Bepaal het saldo per subcode
            If PMacc.dtDetails IsNot Nothing Then
                ' Earlier details are discarded before the per-subcode calls.
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If
            saldo = 0
            Dim aantal As Integer = 0
            For Each subcode As String In aSubcodes
                Select Case subcode
                    ' These subcodes are summed with the element's counting kind and count only
                    ' while the running total is nonzero. All others use kind 0 and count whenever
                    ' GetSaldo returns without an exception.
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370", "300700"
                        Try
                            saldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {subcode}, aSubcodesAf,
                                                    BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, iSoortTelling, True)
                            If saldo <> 0 Then
                                aantal += 1
                            End If
                        Catch ex As NoDataException

                        Catch ex As Exception
                            Return ""
                        End Try
                    Case Else
                        Try
                            saldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {subcode}, aSubcodesAf,
                                                    BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, BRANODEX.Accountancy.SoortTelling.NVT, True)
                            aantal += 1
                        Catch ex As NoDataException

                        Catch ex As Exception
                            Return ""
                        End Try
                End Select
            Next
            ' "" means no subcode produced a value, which differs from "0". Example: total 1234.6
            ' with factor -1 gives "-1235".
            If aantal = 0 Then
                sSaldo = ""
            Else
                sSaldo = Format(saldo * iFactor, "0")
            End If
        Else
            ' Bepaal het saldo van alle subcodes tezamen
            Try
                ' Kind 0 totals all subcodes in one call. Any exception gives "" instead of a
                ' figure.
                saldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodesAf,
                                       BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, BRANODEX.Accountancy.SoortTelling.NVT, False)
                sSaldo = Format(saldo * iFactor, "0")
            Catch ex As NoDataException
                sSaldo = ""
            Catch ex As Exception
                sSaldo = ""
            End Try
        End If
        Return sSaldo

    End Function

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String

        '  Bepaal daartoe de relatienr.
        '  jaar en periode voor de huidige periode
        '  Haal het aangevraagde saldo op, of "", indien aanvraag niet geldig

        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0     ' De standaardwaarde wordt overruled
        Dim iJaar As Integer = 0          ' De standaardwaarden worden overruled
        Dim iPeriode As Integer = 0       ' De standaardwaarden worden overruled
        ' No flags are passed, so this always uses the current period.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then Return ""

        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(_database)

        Dim saldo As String = ""
        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Try
            ' No subcodes are excluded and no conversion factor is applied here.
            saldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch ex As NoDataException
            Return ""
        Catch ex As Exception
            Return ""
        End Try
        Return saldo

    End Function

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    ''' <summary>
    ''' An empty string counts as zero. Any other text must parse with CDbl in the current culture,
    ''' or an InvalidCastException is thrown.
    ''' </summary>
    Private Function HaalWaarde(sWaarde As String) As Double
        If sWaarde = "" Then Return 0.0
        Return CDbl(sWaarde)
    End Function

    ' CreditReportWindow (130-Identificatiegegevens_entiteit.xaml.vb)
    ''' <summary>
    ''' Fills the identification fields from the client's general record, then adds defaults.
    ''' Nothing happens when pub_iRelatieID is 0, so every field keeps its current value.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()
        If pub_iRelatieID <> 0 Then
            ' CInt throws an OverflowException if the relation ID does not fit in an Integer.
            Dim iRelatieID As Integer = CInt(pub_iRelatieID)
            Dim PMsql As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)
            Dim PMdr As OdbcDataReader = _database.GetReader(PMsql)
            Dim sLegalFormFromImport As String = ""
            Dim sBankName As String = ""
            Dim sPreparer As String = ""
            Dim sDepartment As String = ""
            Dim sInitials As String = ""
            Dim sPrefix As String = ""
            Dim sLastName As String = ""
            Dim sActivity As String = ""
            Dim bComplianceStatement As Boolean = False
            Try
                ' Every row is read, and each field is overwritten per row, so with more than one
                ' row the last row's values remain.
                While PMdr.Read
                    txtBusinessNames.Text = PMdr.Item("BedrijfsNaam").ToString.Trim
                    txtvenjbw2i_LegalEntityName.Text = PMdr.Item("BedrijfsNaam").ToString.Trim

                    ' A missing or unparsable date clears the picker instead of stopping the load,
                    ' because an empty string fails Convert.ToDateTime.
                    Try
                        Dim dRelevantDate = Convert.ToDateTime(PMdr.Item("DatumOpgericht").ToString)
                        txtDateEstablishmentLegalEntity.SelectedDate = dRelevantDate
                    Catch ex As Exception
                        txtDateEstablishmentLegalEntity.SelectedDate = Nothing
                    End Try

                    txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text = PMdr.Item("Kvknummer").ToString.Trim

                    ' Spaces and dots are removed so that the bank lookup by account number
                    ' further down matches on the bare number.
                    txtAccountNumberBank.Text = PMdr.Item("Bankrekeningnummer").ToString.Trim.Replace(" ", "").Replace(".", "")
                    sBankName = PMdr.Item("Banknaam").ToString.Trim

                    ' An empty choice counts as False. CBool on a non-boolean string throws; the
                    ' outer Catch then ends the loop without a message.
                    If Not (PMdr.Item("KeuzeWinstverdelingVoor").ToString <> "" AndAlso CBool(PMdr.Item("KeuzeWinstverdelingVoor").ToString)) Then
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If

                    sActivity = PMdr.Item("Bedrijfsactiviteit").ToString.Trim

                    ' The same Entiteit columns fill both the intermediary block and the contact
                    ' organisation block.
                    txtNameIntermediary.Text = PMdr.Item("Entiteit").ToString.Trim
                    txtDomicileIntermediary.Text = PMdr.Item("EntiteitPlaats").ToString.Trim
                    txtTelephoneNumberIntermediary.Text = PMdr.Item("EntiteitTelefoonNummer").ToString.Trim
                    txtEmailAddressIntermediary.Text = PMdr.Item("EntiteitEmail").ToString.Trim

                    ' Kept aside because it only becomes the compiler name if it is filled.
                    ' Otherwise the contact person's name is used.
                    sPreparer = PMdr.Item("Samensteller").ToString.Trim
                    Try
                        Dim dRelevantDate = Convert.ToDateTime(PMdr.Item("DatumRapport").ToString)
                        txtDocumentCreationDate.SelectedDate = dRelevantDate
                    Catch ex As Exception
                        txtDocumentCreationDate.SelectedDate = Nothing
                    End Try

                    ' These four values are kept aside because they may be replaced from the own
                    ' staff record when NaamPersoneel is empty.
                    sDepartment = PMdr.Item("NaamPersoneel").ToString.Trim
                    sInitials = PMdr.Item("Voorletters").ToString.Trim
                    sPrefix = PMdr.Item("Tussenvoegsels").ToString.Trim
                    sLastName = PMdr.Item("Achternaam").ToString.Trim

                    txtOrganisationName.Text = PMdr.Item("Entiteit").ToString.Trim
                    txtTelephoneNumber.Text = PMdr.Item("EntiteitTelefoonNummer").ToString.Trim
                    txtEmailAddressFull.Text = PMdr.Item("EntiteitEmail").ToString.Trim

                    txtGroupStructureUltimateParentName.Text = PMdr.Item("Groepsnaam").ToString.Trim

                    sLegalFormFromImport = PMdr.Item("Rechtsvorm").ToString.Trim

                    bComplianceStatement = PMdr.Item("chkRappSubAVA").ToString <> "" AndAlso CBool(PMdr.Item("chkRappSubAVA").ToString)
                    Try
                        Dim dRelevantDate = Convert.ToDateTime(PMdr.Item("txtRappSubDatumVerg").ToString)
                        txtDocumentAdoptionDate.SelectedDate = dRelevantDate
                    Catch ex As Exception
                        txtDocumentAdoptionDate.SelectedDate = Nothing
                    End Try

                    txtSbiBusinessCode.Text = PMdr.Item("SbiCode").ToString
                    txtSquareMeterSalesSurface.Text = PMdr.Item("Verkoopoppervlakte").ToString
                    txtNumberLocations.Text = PMdr.Item("AantalVerkooplocaties").ToString


                End While
            Catch ex As System.Exception

            End Try

            ' The Catch is inside, so the reader is closed even when reading stopped early.
            PMdr.Close()

            Dim sStraat As String = ""
            Dim sHuisnummer As String = ""
            Dim sHuisnummerToevoeging As String = ""
            Dim sPostcode As String = ""
            Dim sPlaats As String = ""
            Dim sRegio As String = ""
            Dim sProvincie As String = ""
            Dim sLand As String = ""
            Dim bPostbusAdres As Boolean = False
            Dim bBuitenlandsAdres As Boolean = False

            ' Address type 1 goes either to the foreign block or the Dutch block. For a PO box the
            ' box number arrives in the house number value, and street, addition and location
            ' description are left empty.
            If PMfuncties.HaalAdres(_database, iRelatieID, 1, sStraat, sHuisnummer, sHuisnummerToevoeging, sPostcode, sPlaats, sRegio, sProvincie, sLand, bBuitenlandsAdres, "", bPostbusAdres) Then
                If bBuitenlandsAdres = True Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                    If bPostbusAdres = True Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberAbroad.Text = sHuisnummer
                    Else
                        txtStreetNameAbroad.Text = sStraat
                        txtHouseNumberAbroad.Text = sHuisnummer
                        txtHouseNumberAdditionAbroad.Text = sHuisnummerToevoeging
                        txtDescriptionLocationAbroad.Text = sRegio
                    End If
                    txtPostalCodeAbroad.Text = sPostcode
                    txtPlaceOfResidenceAbroad.Text = sPlaats
                    txtCountryNameAbroad.Text = sLand
                Else
                    If bPostbusAdres = True Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberNL.Text = sHuisnummer
                    Else
                        txtStreetNameNL.Text = sStraat
                        txtHouseNumberNL.Text = sHuisnummer
                        txtHouseNumberAdditionNL.Text = sHuisnummerToevoeging
                        txtDescriptionLocationNL.Text = sRegio
                    End If
                    txtPostalCodeNL.Text = sPostcode
                    txtPlaceOfResidenceNL.Text = sPlaats
                    txtNameRegionNL.Text = sProvincie
                    ' A domestic address always gets Nederland as its country, whatever the stored
                    ' country value is.
                    txtCountryNameNL.Text = "Nederland"

                End If
            End If

            'Statutaire zetel
            If PMfuncties.HaalAdres(_database, iRelatieID, 4, sStraat, sHuisnummer, sHuisnummerToevoeging, sPostcode, sPlaats, sRegio, sProvincie, sLand, bBuitenlandsAdres, "", bPostbusAdres) Then
                ' Only postal code and place are taken for the registered office. The same
                ' variables as above are reused.
                txtPostalCodeLegalEntityRegisteredOffice.Text = sPostcode
                txtLegalEntityRegisteredOffice.Text = sPlaats
            End If

            cmbContactType.SelectedIndex = 0

            ' If the record has no staff name, the name is taken from tblPersoneelEigen for
            ' pub_iPersoonID.
            If sDepartment = "" Then
                sDepartment = _database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sInitials = _database.GetValue("Voorletters", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sPrefix = _database.GetValue("Tussenvoegsels", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sLastName = _database.GetValue("Achternaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            End If

            ' Without a last name, the whole staff name goes into the family name field and the
            ' first name field is left untouched.
            If sLastName = "" Then
                txtnlcd2_FamilyName.Text = sDepartment
            Else
                txtnlcd2_FirstName.Text = sInitials
                ' Trim drops the leading space when there is no prefix, for example "de Vries" or
                ' just "Vries".
                txtnlcd2_FamilyName.Text = (sPrefix & " " & sLastName).Trim
            End If

            ' This reads the contact name fields just set above, so it must stay after them.
            If sPreparer = "" Then
                txtNameCompiler.Text = (txtnlcd2_FirstName.Text & " " & txtnlcd2_FamilyName.Text).Trim
            Else
                txtNameCompiler.Text = sPreparer.Trim
            End If

            ' The reporting period is always the full calendar year. For 2023 that is 1 January to
            ' 31 December 2023, and the previous period is 1 January to 31 December 2022.
            Dim dStartdatum As Date = New Date(Me.iRapportageJaar, 1, 1)
            Dim dEinddatum As Date = New Date(Me.iRapportageJaar, 12, 31)

            txtStartDateForFinancialPeriod.SelectedDate = dStartdatum
            txtEndDateForFinancialPeriod.SelectedDate = dEinddatum

            txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dStartdatum.AddYears(-1)
            txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dEinddatum.AddYears(-1)

            chkDocumentAdoptionStatus.IsChecked = bComplianceStatement
            cmbFinancialStatementType.SelectedIndex = 0

            cmbLegalSizeCriteriaClassification.SelectedIndex = 0
            ' One main-activity row is added only when an activity description exists. It is
            ' marked as current period and gets a new GUID.
            If sActivity <> "" Then
                Dim drNewRowPMdtToelichtingWenvMeervoudig As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
                Dim sGUID As String = Guid.NewGuid.ToString
                drNewRowPMdtToelichtingWenvMeervoudig("GUID") = sGUID
                drNewRowPMdtToelichtingWenvMeervoudig("IsVorigePeriode") = False 'if IsVorigePeriode = FALSE then GUID must be filled
                ' The row is linked to the current note through sToelichtingWenvMeervoudigID.
                drNewRowPMdtToelichtingWenvMeervoudig("ID") = sToelichtingWenvMeervoudigID
                drNewRowPMdtToelichtingWenvMeervoudig("NameOperation") = sActivity

                Dim sLabelValue As String = Me.HaalSaldoUitTordeLixElement("NetRevenue", False)
                ' An empty balance becomes "0" so that each amount column holds a number for the
                ' sum below.
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("TurnoverOperation") = sLabelValue

                sLabelValue = Me.HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("PurchaseCostsOperation") = sLabelValue

                sLabelValue = Me.HaalSaldoUitTordeLixElement("WagesSalariesSocialSecurityCharges", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("WagesSalariesSocialSecurityChargesOperation") = sLabelValue

                sLabelValue = Me.HaalSaldoUitTordeLixElement("OperatingExpensesOther", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("OtherOperatingExpensesOperation") = sLabelValue

                ' The cost price of turnover is built from the three cost figures above. The
                ' unused argument slots are passed as empty strings.
                drNewRowPMdtToelichtingWenvMeervoudig("CostPriceTurnoverOperation") = Me.AlgemeneOpTelling(CStr(drNewRowPMdtToelichtingWenvMeervoudig("PurchaseCostsOperation")), CStr(drNewRowPMdtToelichtingWenvMeervoudig("WagesSalariesSocialSecurityChargesOperation")), CStr(drNewRowPMdtToelichtingWenvMeervoudig("OtherOperatingExpensesOperation")), "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                virtualPMdtToelichtingWenvMeervoudig.Rows.Add(drNewRowPMdtToelichtingWenvMeervoudig)
            End If

            ' The account number is looked up in the destination bank list for the reporting year.
            ' If it is found, the bank name comes from the list and not from the stored Banknaam.
            Dim iIndex As Integer = PMfuncties.HaalIndexVoorComboDestinationBank(txtAccountNumberBank.Text, iRapportageJaar)
            If iIndex <> -1 Then
                cmbDestinationBank.SelectedIndex = iIndex
                txtBankName.Text = CStr(cmbDestinationBank.SelectedValue)
                ' The selection is only used to read the matching value. Resetting it leaves the
                ' destination bank unchosen on screen.
                cmbDestinationBank.SelectedIndex = -1
            Else
                txtBankName.Text = sBankName
            End If

            ' The stored legal form text is translated to the combo's wording before it is shown.
            cmbLegalEntityLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sLegalFormFromImport)
        End If
    End Sub

    ' CreditReportWindow2 (CreditReportWindow2.TordeLixEnOpslaan.vb)
    Private Sub ImportRecordOverigeGegevens()
        'Functies
        If pub_iRelatieID = 0 Then Exit Sub

        'Statutaire bepalingen tblPMReport
        '-----------------------------------
        txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, CInt(pub_iRelatieID), True)

        'OverigeGegevens tab / Kredietrapportage > tblXBRLRapportage
        '--------------------------------------------
        Dim strSql As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(CInt(pub_iRelatieID))
        Dim oRdr As System.Data.Odbc.OdbcDataReader = _database.GetReader(strSql)
        Try
            While oRdr.Read
                ' The first flag that is true decides the report type. A later row overwrites an
                ' earlier one, and when no flag is true (an empty flag counts as not set) the
                ' selection is left unchanged.
                If oRdr.Item("chkRappSamVerkl").ToString <> "" AndAlso CBool(oRdr.Item("chkRappSamVerkl").ToString) Then
                    cmbIntermediaryReportType.SelectedIndex = 0
                ElseIf oRdr.Item("chkRappAccVerkl").ToString <> "" AndAlso CBool(oRdr.Item("chkRappAccVerkl").ToString) Then
                    cmbIntermediaryReportType.SelectedIndex = 1
                ElseIf oRdr.Item("chkRappBeoordVerkl").ToString <> "" AndAlso CBool(oRdr.Item("chkRappBeoordVerkl").ToString) Then
                    cmbIntermediaryReportType.SelectedIndex = 2
                End If
            End While
        Catch ex As Exception
        End Try
        ' Close runs after the Try, so it also runs after a swallowed read error.
        oRdr.Close()
    End Sub

    ' CreditReportWindow2 (CreditReportWindow2.TordeLixEnOpslaan.vb)
    Private Sub ImportRecordOverigeToelichtingen()
        'Functies  
        If pub_iRelatieID = 0 Then Exit Sub
        ' CInt throws OverflowException when the ID does not fit in an Int32.
        Dim iRelatieID As Int32 = CInt(pub_iRelatieID)

        'OverigeGegevens tab / Toelichting > tblPMReport
        '--------------------------------------------------
        Dim iAantalMedewJaar1 As Integer = 0
        Dim iAantalMedewJaar2 As Integer = 0
        Try
            ' Any failure leaves both counts at 0, and a count of 0 leaves the text boxes below
            ' untouched.
            iAantalMedewJaar1 = CInt(_database.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iRelatieID, 0))
            iAantalMedewJaar2 = CInt(_database.GetValue("AantalMedewJaar2", "tblPMReport", "RelatieID=" & iRelatieID, 0))
        Catch ex As Exception
        End Try
        If iAantalMedewJaar1 <> 0 Then
            ' All staff are booked as working in the Netherlands and none abroad. The decimal
            ' separator of "0.00" follows the current culture.
            txtAverageNumberEmployees.Text = Format(iAantalMedewJaar1, "0.00").ToString
            txtAverageNumberEmployeesNetherlands.Text = Format(iAantalMedewJaar1, "0.00").ToString
            txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
        End If
        If iAantalMedewJaar2 <> 0 Then
            txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantalMedewJaar2, "0.00").ToString
            txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantalMedewJaar2, "0.00").ToString
            txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
        End If

        ' This test and the one further down are exact complements, so exactly one branch runs. An
        ' empty or unset legal form goes to the partners branch.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

            Dim strSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, 3)
            Dim dt As New DataTable
            _database.GetData(strSql, dt)
            Dim iAantalBestuurders As Integer
            Dim iAantalCommissarissen As Integer

            Dim dr As DataRow
            For Each dr In dt.Select("")

                Dim sNaam As String
                Dim bBedrijf As Boolean
                ' A company name takes precedence over a personal name. Company rows get a Chamber
                ' of Commerce number but no initials or birth date.
                If dr("BedrijfsNaam").ToString <> "" Then
                    bBedrijf = True
                    sNaam = dr("BedrijfsNaam").ToString
                Else
                    bBedrijf = False
                    sNaam = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim
                End If

                ' Rows without any name are skipped, so they are not counted either.
                If sNaam <> "" Then

                    ' Rows are only appended. Nothing here removes earlier rows, and every row
                    ' gets a new GUID, so running this again adds the same people a second time.
                    Dim NewRow As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sUniqueID As String = Guid.NewGuid.ToString

                    NewRow.Item("ID") = "ManagingSupervisoryDirectorsSpecification"
                    NewRow.Item("GUID") = sUniqueID
                    NewRow.Item("IsVorigePeriode") = False

                    NewRow.Item("FamilyName") = sNaam
                    If bBedrijf = False Then
                        NewRow.Item("FirstName") = dr("Voorletters").ToString
                        ' The IsDate check leaves DateOfBirth unset when the birth date is null or
                        ' cannot be read as a date.
                        If IsDate(dr("Geboortedatum")) Then
                            NewRow.Item("DateOfBirth") = CDate(dr("Geboortedatum"))
                        End If
                    Else
                        NewRow.Item("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce") = dr("KvkNummer").ToString
                    End If
                    ' FunctieID 3 marks a commissaris. Any other FunctieID returned by the query
                    ' is stored as bestuurder.
                    If dr("FunctieID") = 3 Then
                        NewRow.Item("DirectorType") = "Commissaris (huidig)"
                    Else
                        NewRow.Item("DirectorType") = "Bestuurder (huidig)"
                    End If

                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(NewRow)
                End If
            Next

            ' Counts are taken from the whole table, not from dt, so they also include matching
            ' rows that were already there before this import.
            iAantalBestuurders = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Bestuurder (huidig)'")
            txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantalBestuurders, "0").ToString

            iAantalCommissarissen = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Commissaris (huidig)'")
            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantalCommissarissen, "0").ToString

        End If

        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then

            Dim strSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, 0)
            Dim dt As New DataTable
            _database.GetData(strSql, dt)
            Dim iAantalOndernemingspartners As Integer

            Dim dr As DataRow
            For Each dr In dt.Select("")

                Dim sNaam As String = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim

                If sNaam <> "" Then

                    Dim sVoorletters As String = dr("Voorletters").ToString

                    Dim NewRow As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sUniqueID As String = Guid.NewGuid.ToString

                    NewRow.Item("ID") = "BusinessPartnersSpecification"
                    NewRow.Item("GUID") = sUniqueID
                    NewRow.Item("IsVorigePeriode") = False

                    NewRow.Item("FirstName") = sVoorletters
                    NewRow.Item("FamilyName") = sNaam
                    If IsDate(dr("Geboortedatum")) Then
                        NewRow.Item("DateOfBirth") = CDate(dr("Geboortedatum"))
                    End If

                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(NewRow)

                End If
            Next

            iAantalOndernemingspartners = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "")
            txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantalOndernemingspartners, "0").ToString

            GelijkTrekkenVennotenToelichtingBalans()

        End If

    End Sub

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Sub ImportTordeLixBalansWenV()

        ' The loop bound must match the number of branches. A grid added without raising the bound
        ' is never filled.
        Dim grd As Grid = Nothing
        For iNummerBalansWenv = 1 To 15
            If iNummerBalansWenv = 1 Then
                grd = Me.grdBalans
            ElseIf iNummerBalansWenv = 2 Then
                grd = Me.grdWenv
            ElseIf iNummerBalansWenv = 3 Then
                grd = Me.grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf iNummerBalansWenv = 4 Then
                grd = Me.grdPopupToelichtingBalansOverigeEffecten
            ElseIf iNummerBalansWenv = 5 Then
                grd = Me.grdPopupToelichtingBalansHandelsvorderingen
            ElseIf iNummerBalansWenv = 6 Then
                grd = Me.grdPopupToelichtingBalansAandelenkapitaal
            ElseIf iNummerBalansWenv = 7 Then
                grd = Me.grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf iNummerBalansWenv = 8 Then
                grd = Me.grdPopupToelichtingBalansHandelscrediteuren
            ElseIf iNummerBalansWenv = 9 Then
                grd = Me.grdPopupToelichtingBalansKortlopendeSchulden
            ElseIf iNummerBalansWenv = 10 Then
                grd = Me.grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf iNummerBalansWenv = 11 Then
                grd = Me.grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf iNummerBalansWenv = 12 Then
                grd = Me.grdPopupToelichtingWenVPersoneelskosten
            ElseIf iNummerBalansWenv = 13 Then
                grd = Me.grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf iNummerBalansWenv = 14 Then
                grd = Me.grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf iNummerBalansWenv = 15 Then
                grd = Me.grdPopupToelichtingWenVOverigeBedrijfskosten
            End If

            For Each obj As Object In grd.Children
                If TypeOf obj Is System.Windows.Controls.TextBox Then
                    Dim txt As System.Windows.Controls.TextBox = CType(obj, System.Windows.Controls.TextBox)
                    ' The element ID is the control name without its three-letter prefix, e.g.
                    ' "txtFoo" gives "Foo". Every TextBox in these grids is overwritten, with ""
                    ' when the element has no data.
                    Dim sSaldo As String = HaalSaldoUitTordeLixElement(txt.Name.Substring(3)) ' bExplicietVorigePeriodeIndienHuidigePeriode=False
                    txt.Text = sSaldo
                End If
            Next
        Next

    End Sub

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Sub ImportTordeLixPriveOpnamesEnStortingen()

        ' Bepaal object
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            Dim txt1, txt2 As TextBox
            If bVorigePeriode = True Then
                txt1 = Me.txtPrivateIntakesNaturalPersonsVorigePeriode
                txt2 = Me.txtPrivateDepositesNaturalPersonsVorigePeriode
            Else
                txt1 = Me.txtPrivateIntakesNaturalPersons
                txt2 = Me.txtPrivateDepositesNaturalPersons
            End If
            ' Toelichting FV_EquityPrivateIntakesNaturalPersons 
            txt1.Text = HaalSaldoUitTordeLixElement(txt1.Name.Substring(3).Replace("VorigePeriode", ""))
            ' Toelichting FV_EquityPrivateDepositesNaturalPersons
            txt2.Text = HaalSaldoUitTordeLixElement(txt2.Name.Substring(3).Replace("VorigePeriode", ""))
        End If

    End Sub

    ' CreditReportWindow2 (CreditReportWindow2.TordeLixEnOpslaan.vb)
    ''' <summary>
    ''' The dataset is cleared before reading, so a report without stored data leaves it empty and
    ''' the function returns False.
    ''' </summary>
    Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean
        InlezenDataXML = True

        Dim sData As String = _database.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, "")

        Mouse.OverrideCursor = Cursors.Wait

        'Opschonen
        OpschonenDataSet()

        'Load data from XML Read from Text 
        If sData <> "" Then
            Dim srXml As New System.IO.StringReader(sData)
            ' With IgnoreSchema, any inline schema is ignored and data that does not fit the
            ' existing tables and columns is discarded.
            PMdsXbrl.ReadXml(srXml, System.Data.XmlReadMode.IgnoreSchema)
        Else
            InlezenDataXML = False
        End If

        'Bij uitval van verbinding 
        PMmisc.DoEvents()

        Mouse.OverrideCursor = Nothing

    End Function

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub IvaTellingBalans()
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtIntangibleFixedAssetsOther.Text)
    End Sub

    ' CreditReportWindow (KredietrapportageJaarverslag.xaml.vb)
    ''' <summary>
    ''' Copies each matching row into dtHuidig as a current-period row and/or into
    ''' dtHuidigVorigePeriode as a previous-period row. A target passed as Nothing is skipped, so
    ''' callers pick current, previous or both.
    ''' </summary>
    Private Sub KopieerMeervoudigeRijenVorigJaar(sIdArray As String(), dtVorig As DataTable,
                                                 Optional dtHuidig As DataTable = Nothing, Optional dtHuidigVorigePeriode As DataTable = Nothing)
        Dim sCurrentID As String

        For i As Integer = 0 To sIdArray.Length - 1

            sCurrentID = sIdArray(i).ToString

            Dim foundRows() As DataRow
            ' Only last year's current-period rows (IsVorigePeriode=0) are copied. Rows are
            ' appended and existing rows stay, so a second run adds the same specifications again.
            foundRows = dtVorig.Select("ID='" & sCurrentID & "'" & " AND IsVorigePeriode=0")
            For Each foundRowVorigJaar As DataRow In foundRows

                Dim rowHuidig As DataRow
                Dim sGUID As String = ""
                If dtHuidig IsNot Nothing Then
                    rowHuidig = dtHuidig.NewRow

                    ' Each copy gets a fresh GUID, so a row written to both targets has two
                    ' different GUIDs.
                    sGUID = Guid.NewGuid.ToString
                End If

                Dim rowHuidigVorigePeriode As DataRow
                Dim sGUIDVorigePeriode As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    rowHuidigVorigePeriode = dtHuidigVorigePeriode.NewRow

                    sGUIDVorigePeriode = Guid.NewGuid.ToString
                End If

                If sCurrentID = "" Then
                    sCurrentID = ""
                End If

                If dtHuidig IsNot Nothing Then
                    rowHuidig("ID") = sCurrentID
                    rowHuidig("GUID") = sGUID
                    rowHuidig("IsVorigePeriode") = False
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    rowHuidigVorigePeriode("ID") = sCurrentID
                    rowHuidigVorigePeriode("GUID") = sGUIDVorigePeriode
                    rowHuidigVorigePeriode("IsVorigePeriode") = True
                End If

                ' Values are read by source index and written by column name. ID, GUID and
                ' IsVorigePeriode are set above, and source columns missing from a target are
                ' dropped.
                For j As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sColumn As String = dtVorig.Columns(j).ColumnName
                    If sColumn <> "ID" And sColumn <> "GUID" And sColumn <> "IsVorigePeriode" Then

                        Dim oValueVorigJaar As Object = foundRowVorigJaar(j)

                        If dtHuidig IsNot Nothing Then
                            If dtHuidig.Columns.Contains(sColumn) Then
                                rowHuidig(sColumn) = oValueVorigJaar
                            End If
                        End If
                        If dtHuidigVorigePeriode IsNot Nothing Then
                            If dtHuidigVorigePeriode.Columns.Contains(sColumn) Then
                                rowHuidigVorigePeriode(sColumn) = oValueVorigJaar
                            End If
                        End If
                    End If ' If column=ID Or ...
                Next

                If dtHuidig IsNot Nothing Then
                    dtHuidig.Rows.Add(rowHuidig)
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtHuidigVorigePeriode.Rows.Add(rowHuidigVorigePeriode)
                End If
            Next
        Next
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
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
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(txtTradePayablesCurrent.Text, txtConstructionContractsLiabilities.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsAndDeferredIncomeCurrent.Text, txtPayablesOtherCurrent.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub LanglopendeSchuldenTellingBalans()
        txtLiabilitiesNoncurrent.Text = AlgemeneOpTelling(txtSubordinatedLoansNoncurrent.Text, txtPayablesShareholdersParticipatingInterestsNoncurrent.Text, txtPayablesGroupCompaniesNoncurrent.Text, txtPayablesOtherRelatedPartiesNoncurrent.Text, txtPayablesCreditInstitutionsNoncurrent.Text, txtPensionPayablesNoncurrent.Text, txtTaxesSocialSecurityContributionsPayableNoncurrent.Text, txtPayablesOtherNoncurrent.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub LiquideMiddelenTellingBalans()
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(txtCashInHand.Text, txtCreditBalancesOnBankAccounts.Text, txtBillsExchangeCheques.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub MvaTellingBalans()
        txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text
        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperties.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text)
        txtLandAndBuildings.Text = AlgemeneOpTelling(txtBuildings.Text, txtLand.Text)
    End Sub

    ' CreditReportWindow2 (CreditReportWindow2.TordeLixEnOpslaan.vb)
    Private Sub OpslaanDataXML(ByVal iRapportID As Integer)

        Mouse.OverrideCursor = Cursors.Wait
        'Data DataSet als XML opslaan in de database

        'Kopie maken van dataset
        Dim dsXbrlCopy = PMdsXbrl.Copy

        'columnen welke niet worden opgeslagen verwijderen
        Try
            For Each dt As DataTable In dsXbrlCopy.Tables
                ' Columns with this name are left out of the stored XML.
                If dt.Columns.Contains("______") Then
                    dt.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception
        End Try

        'Dataset overzetten naar XML
        Dim stwrWriteXml As New System.IO.StringWriter()
        ' No schema is written, which matches the IgnoreSchema read in InlezenDataXML.
        dsXbrlCopy.WriteXml(stwrWriteXml, System.Data.XmlWriteMode.IgnoreSchema)
        Dim sData As String = stwrWriteXml.ToString

        If (Not dsXbrlCopy Is Nothing) Then
            dsXbrlCopy.Dispose()
        End If

        'Opslaan in database
        Dim oValues As New Hashtable, oKeyValues As New Hashtable

        ' The record is located by RapportID only. The saved XML, VorigePeriodeOpnemen and
        ' Gecontroleerd are written together.
        oKeyValues.Add("RapportID", iRapportID)

        oValues.Add("Data", sData)
        oValues.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        oValues.Add("Gecontroleerd", bGecontroleerd)
        _database.UpdateRecords("tblXbrlRapportage", oValues, oKeyValues)

        Mouse.OverrideCursor = Nothing
    End Sub

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Sub OpslaanInDatabase()

        If iActieveRapportage <> 0 Then
            ' Form values must be copied into the tables first, or the XML would miss the latest
            ' edits.
            OpslaanDataVanFormulierInDataTables()
            OpslaanDataXML(iActieveRapportage)
        End If

    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub ResultaatTellingWenV(Optional bTelOokAlleSubTellingen As Boolean = False)
        ' LOCAL VARIABLES
        Dim sNetResultAfterTax As String = ""
        Dim sTotalResult As String = ""
        If bTelOokAlleSubTellingen = True Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
        End If
        txtOperatingResult.Text = (AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)).ToString
        If (sActieveRechtsvorm = "Besloten vennootschap") Or (sActieveRechtsvorm = "Naamloze vennootschap") Then
            sNetResultAfterTax = txtNetResultAfterTax.Text
            ' The result is built with HaalWaarde rather than AlgemeneOpTelling, so empty inputs
            ' give "0" instead of a blank field.
            txtResultBeforeTaxOrdinaryActivities.Text = (HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text) - HaalWaarde(txtInvestmentPropertiesRevaluations.Text) + HaalWaarde(txtRevaluationReserveRelease.Text) + HaalWaarde(txtGovernmentGrants.Text) + HaalWaarde(txtInterestIncomeRelatedIncome.Text) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text) - HaalWaarde(txtChangesValueFinancialAssetsSecurities.Text) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)).ToString
            txtResultAfterTax.Text = (HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTax.Text, txtResultAttributableNoncontrollingInterest.Text)
            sTotalResult = txtNetResultAfterTax.Text
        Else
            sNetResultAfterTax = txtTotalResult.Text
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

        ' The balance sheet is touched only when the result text changed, so an unchanged result
        ' does not rebuild the equity and balance totals.
        If sTotalResult <> sNetResultAfterTax Then

            txtResultForTheYear.Text = sTotalResult
            ' Needed because TotaalTellingBalans without True does not recompute equity, which now
            ' includes the new result for the year.
            Call EigenVermogenTellingBalans()
            Call TotaalTellingBalans()
        End If
    End Sub

    ' CreditReportWindow2 (Toelichting.xaml.vb)
        ''' <summary>
        ''' pPopup must be one of the five popups named below. With any other popup, the current
        ''' fields keep their values from the previous call.
        ''' </summary>
        Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Controls.Primitives.Popup)
            ' This is called before currentID and the titles are read below, so anything it
            ' updates is in place by then.
            HaalAlleKnopInfo(sSender)
            If pPopup.Name = Me.PopupToelichtingBalans.Name Then
                currentID = sToelichtingBalansMeervoudigID
                currentListView = lvwToelichtingBalans
                currentDataTable = virtualPMdtToelichtingBalansMeervoudig
                txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupToelichtingBalansBancairRegistergoederen.Name Then
                currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
                currentListView = lvwToelichtingBalansBancairRegistergoederen
                currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
                txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupToelichtingBalansBancairVorderingen.Name Then
                currentID = sToelichtingBalansBancairVorderingenMeervoudigID
                currentListView = lvwToelichtingBalansBancairVorderingen
                currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
                txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupToelichtingBalansBancairVerplichtingen.Name Then
                currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
                currentListView = lvwToelichtingBalansBancairVerplichtingen
                currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
                txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupOverigeToelichtingen.Name Then
                currentID = sOverigeToelichtingenMeervoudigID
                currentListView = lvwOverigeToelichtingen
                currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig
                txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
                txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2
            End If

            ZetKolommen(currentListView)
            ' This filters the table's shared DefaultView, so every other binding to that view
            ' sees the same ID and period filter until it is set again.
            currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
            currentListView.DataContext = currentDataTable
            ' The popup opens at the mouse position, which is usually the button that was clicked.
            pPopup.Placement = Controls.Primitives.PlacementMode.MousePoint
            ' This overrides StaysOpen="True" set in XAML for PopupToelichtingBalans, so every
            ' popup closes on a click outside it.
            pPopup.StaysOpen = False
            pPopup.IsOpen = True
        End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    ''' <summary>
    ''' Without the flag, only the top-level totals are rebuilt, from whatever the subtotal fields
    ''' currently hold. Pass True when any detail field may have changed.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional bTelOokAlleSubTellingen As Boolean = False)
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
        txtAssetsNoncurrent.Text = AlgemeneOpTelling(txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)
        txtAssetsCurrent.Text = AlgemeneOpTelling(txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)
        txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text)
        ' Non-controlling interest is included for every case except a single-entity (Enkelvoudig)
        ' report of a BV or NV. In that case equity alone feeds the total, and txtEquityGroup is
        ' not written.
        If sActieveJaarrekeningType <> "Enkelvoudig" Or (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
            txtEquityGroup.Text = AlgemeneOpTelling(txtEquity.Text, txtNoncontrollingInterest.Text)
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        Else
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquity.Text, txtProvisions.Text, txtLiabilitiesNoncurrent.Text, txtLiabilitiesCurrent.Text)
        End If
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub VoorradenTellingBalans()
        txtInventories.Text = AlgemeneOpTelling(txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub VoorzieningenTellingBalans()
        txtProvisionsOther.Text = AlgemeneOpTelling(txtOperationalProvisionsOther.Text, txtNotOperationalProvisionsOther.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        txtProvisions.Text = AlgemeneOpTelling(txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)
    End Sub

    ' CreditReportWindow (CreditReportWindow.Tellingen.vb)
    Private Sub VorderingenTellingBalans()
        txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text, txtTradeReceivablesProvisionBadDebts.Text)
        txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
        txtToelichtingBalansHandelsvorderingenTotaal3.Text = AlgemeneAfTrekking(txtTradeReceivables.Text, txtTradeReceivablesProvisionBadDebts.Text)
        ' The ageing buckets are totalled separately and are not compared with the trade
        ' receivables figure.
        txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)
        txtReceivables.Text = AlgemeneOpTelling(txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtReceivablesOtherCurrent.Text, txtDeferredTaxAssetsCurrent.Text, txtCalledUpShareCapital.Text, txtPensionReceivables.Text, txtTaxReceivables.Text, txtCurrentAccountManagingSupervisoryDirectors.Text, txtAccruedIncome.Text)
    End Sub

    ' CreditReportWindow2 (Toelichting.xaml.vb)
        ''' <summary>
        ''' Only the directors list and the partners list have totals. For any other list ID the
        ''' count boxes are left as they are.
        ''' </summary>
        Private Sub ZetTotaalAantalOverigeToelichtingen()
            Dim iTotaalAantal As Integer

            Select Case Me.sOverigeToelichtingenMeervoudigID
                Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"


                    iTotaalAantal = 0
                    Select Case Me.sOverigeToelichtingenMeervoudigID
                        Case "ManagingSupervisoryDirectorsSpecification"
                            ' Only current directors are counted, split into managing and
                            ' supervisory by the DirectorType text. Rows with any other
                            ' DirectorType value are in neither total.
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                            ' The "0" format shows the count with no decimals, for example 3
                            ' rather than 3.00.
                            txtNumberOfManagingDirectorsInFTEs.Text = Format(iTotaalAantal, "0").ToString
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iTotaalAantal, "0").ToString

                            Exit Sub

                        Case "BusinessPartnersSpecification"
                            ' No extra condition is given, so every row the base filter returns is
                            ' counted as a partner.
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", "")
                            txtNumberOfBusinessPartnersInFTEs.Text = Format(iTotaalAantal, "0").ToString

                            Exit Sub

                        Case Else
                            Exit Sub

                    End Select
            End Select

        End Sub

    ' CreditReportWindow (CreditReportWindow.xaml.vb)
    ''' <summary>
    ''' Zichtbaarheid van elementen in combinatie met de grondslagtype.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()

        Dim sID As String
        Dim sZichtbaarheidCode As String = ""
        'Zichtbaarheid van elementen afhankelijk van grondslagtype
        Select Case sActieveGrondslagType
            Case "Commercieel"
                ' "C" and "F" mark commercial and fiscal elements. This "C" is a GrondslagTypeID
                ' code, separate from the consolidation code "C" in JaarrekeningTypeID.
                sZichtbaarheidCode = "C"
                txtInfoBalansFiscComm.Text = "Commercieel"
                txtInfoWenvFiscComm.Text = "Commercieel"
            Case "Fiscaal"
                sZichtbaarheidCode = "F"
                txtInfoBalansFiscComm.Text = "Fiscaal"
                txtInfoWenvFiscComm.Text = "Fiscaal"
            ' An unknown or empty basis leaves the controls and totals unchanged.
            Case Else
                Exit Sub
        End Select

        'Zoeken naar diegene met de juiste GrondslagType
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")
        For Each rowElement As DataRow In rowsElementen
            'id = naam control
            sID = rowElement("ID").ToString

            ' For every legal form other than BV and NV, DeferredTaxAssetsCurrent is skipped, so
            ' the basis changes neither its enabled state nor its value. Substring(3) drops the
            ' "txt" prefix to get the element ID.
            If sID = txtDeferredTaxAssetsCurrent.Name.Substring(3) And sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                'Uitsluiten: behalve de vennootschappen hebben enkel de ondernemingen met natuurlijke personen als eigenaar ook ongecorrigeerd belastingvrij privé-vermogen
            Else
                If rowElement("ElementType").ToString = "E" Then
                    Try
                        Dim oControl As Object = Me.FindName("txt" & sID)
                        If oControl Is Nothing Then
                            oControl = Me.FindName("chk" & sID)

                            If oControl Is Nothing Then
                                oControl = Me.FindName("cmb" & sID)
                            End If
                        End If

                        'Geen control gevonden
                        If oControl Is Nothing Then
                        Else
                            'Standaard instelling is zichtbaarheid is ja
                            Dim IsEnabled As Boolean = True
                            Dim isclear As Boolean = False

                            'Ja, maar alleen zichtbaar indien geselecteerde grondslagtype
                            If rowElement("GrondslagTypeID").ToString <> sZichtbaarheidCode Then
                                ' The basis only enables, disables or clears fields; unlike the
                                ' legal form and accounts type, it never changes visibility.
                                isclear = True
                                IsEnabled = False
                            End If

                            If TypeOf oControl Is System.Windows.Controls.TextBox Then
                                Dim tbTextbox As TextBox = CType(oControl, TextBox)
                                'Controle enablen
                                tbTextbox.IsEnabled = IsEnabled

                                'Veld leegmaken indien verborgen
                                If isclear = True Then
                                    Select Case rowElement("DataType").ToString
                                        Case "string", "date", "integer", "decimal"
                                        Case Else
                                            'Alleen else-condities worden hier gecheckt
                                            tbTextbox.Text = ""
                                    End Select
                                End If

                            ElseIf TypeOf oControl Is CheckBox Then
                                Dim chkCheckbox As CheckBox = CType(oControl, CheckBox)

                                'Checkbox enablen
                                chkCheckbox.IsEnabled = IsEnabled
                            ElseIf TypeOf oControl Is ComboBox Then
                                Dim cmbCombobox As ComboBox = CType(oControl, ComboBox)

                                'Combobox enablen
                                cmbCombobox.IsEnabled = IsEnabled

                            ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                                Dim dpDatepicker As BRANODEX.DatePicker = CType(oControl, BRANODEX.DatePicker)
                                dpDatepicker.IsEnabled = IsEnabled

                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next

        'Totaaltelling
        '18 oktober 2019 TotaalTellingBalans naar 'TotaalTellingBalans(True)' gewijzigd
        TotaalTellingBalans(True)

        'Toestaan controleren
        If bGecontroleerd = False Then
            ' Only the balance grids are enabled here; the profit and loss grids are left to
            ' ZichtbaarheidRechtsvorm.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ' CreditReportWindow2 (CreditReportWindow2.vb)
    Private Sub ZichtbaarheidJaarrekeningType()
        Dim sID As String, sJT As String = ""
        Dim oCtrl As Object
        Select Case sActieveJaarrekeningType
            Case "Geconsolideerd", "Partieel geconsolideerd"
                sJT = "C"
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
            ' This branch also covers an empty or unknown type. sJT then stays empty and differs
            ' from every row's JaarrekeningTypeID, so every consolidation-bound element is
            ' disabled, hidden or cleared.
            Case Else
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Hidden
        End Select
        For Each row As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")
            sID = row.Item("ID").ToString
            ' For legal forms other than BV and NV, the group equity and non-controlling interest
            ' rows are left alone. Their buttons are forced visible again, which overrides the
            ' hiding done in Case Else for a non-consolidated type. This matches
            ' ZichtbaarheidRechtsvorm, which shows these fields for those legal forms.
            If (sID = txtEquityGroup.Name.Substring(3) Or sID = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
                Continue For
            End If
            If row.Item("ElementType").ToString = "E" Then
                Try
                    oCtrl = Me.FindName("txt" + sID)
                    If oCtrl Is Nothing Then
                        oCtrl = Me.FindName("chk" + sID)
                        If oCtrl Is Nothing Then
                            oCtrl = Me.FindName("cmb" + sID)
                        End If
                    End If
                    If oCtrl Is Nothing = False Then
                        Dim bEnable As Boolean = True
                        Dim nVisibility As Visibility = Windows.Visibility.Visible
                        Dim bClear As Boolean = False
                        If row.Item("JaarrekeningTypeID").ToString <> sJT Then
                            bClear = True
                            bEnable = False
                            nVisibility = Windows.Visibility.Hidden
                        End If
                        If TypeOf (oCtrl) Is TextBox Then
                            Dim textcontrol As TextBox = DirectCast(oCtrl, TextBox)
                            If textcontrol.Name = txtEquityGroup.Name Or textcontrol.Name = txtNoncontrollingInterest.Name Then
                                textcontrol.Visibility = nVisibility
                                Dim infocontrol As Object = Me.FindName("txtInfo" + sID)
                                If infocontrol Is Nothing = False Then DirectCast(infocontrol, TextBlock).Visibility = nVisibility
                            Else
                                textcontrol.IsEnabled = bEnable
                            End If
                            If bClear Then
                                Dim sType As String = row.Item("DataType").ToString
                                Select Case sType
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        textcontrol.Text = ""
                                End Select
                            End If
                        ElseIf TypeOf (oCtrl) Is CheckBox Then
                            Dim checkcontrol As CheckBox = DirectCast(oCtrl, CheckBox)
                            checkcontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is ComboBox Then
                            Dim combocontrol As ComboBox = DirectCast(oCtrl, ComboBox)
                            combocontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is BRANODEX.DatePicker Then
                            Dim datecontrol As BRANODEX.DatePicker = DirectCast(oCtrl, BRANODEX.DatePicker)
                            datecontrol.IsEnabled = bEnable
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

    ' CreditReportWindow (CreditReportWindow.xaml.vb)
    ''' <summary>
    ''' Zichtbaarheid van elementen in combinatie met de rechtsvorm.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()

        Dim sID As String
        Dim sZichtbaarheidCode As String = ""
        'Zichtbaarheid van elementen afhankelijk van de rechtsvorm
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                ' "R" marks the elements of a BV or NV and "N" those of natural-person forms. The
                ' loop below compares each element's RechtsvormID against this code.
                sZichtbaarheidCode = "R"
                cmbFinancialStatementType.IsEnabled = True
                cmbAlgemeenGrondslagType.IsEnabled = True
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = True
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = False
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = False

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."

                'Buttons in balans
                'Aandelenkapitaal
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Visible
                'Eigen vermogen onderneming natuurlijke personen
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Hidden

                'Button in Wenv
                'Resultaat na belastingen
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Windows.Visibility.Visible
                'Aandeel derden in resultaat na belastingen
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Windows.Visibility.Visible
                'Button privé gebruik eigen bedrijf
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False

                'Tekstblock balans
                txtInfoWenv1.Text = "Nettoresultaat na belastingen"

                'Button balans toelichting
                'Aandelenkapitaal, specificatie
                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"
                'knop verbergen
                'Eigen vermogen onderneming natuurlijke personen, specificatie
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Hidden

                'Button aandelenkapitaal
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Visible

                'Button wenv toelichtingen
                'Nettoresultaat na belastingen
                expToelichtingWenvResultaat.Header = "Nettoresultaat na belastingen"

                'Button overige toelichtingen
                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Visible
                'Andere vennoten
                cmdBusinessPartnersSpecification.Visibility = Windows.Visibility.Hidden

                'Button balans naar toelichting
                'Aandeel derden
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Hidden
                'Groepsvermogen
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Hidden
                ' For a BV or NV, the group equity and noncontrolling interest fields and their
                ' labels are hidden and emptied. The other branch shows them again but does not
                ' restore their values.
                txtInfoEquityGroup.Visibility = Windows.Visibility.Hidden
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Windows.Visibility.Hidden
                txtInfoNoncontrollingInterest.Visibility = Windows.Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Windows.Visibility.Hidden

            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                sZichtbaarheidCode = "N"
                cmbFinancialStatementType.IsEnabled = False
                cmbAlgemeenGrondslagType.IsEnabled = False
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = False
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = True
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = True

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."

                'Buttons in balans
                'Aandelenkapitaal
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Hidden
                'Eigen vermogen onderneming natuurlijke personen
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Visible

                'Button in Wenv
                'Resultaat na belastingen
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Windows.Visibility.Hidden
                'Aandeel derden in resultaat na belastingen
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Windows.Visibility.Hidden
                'Button privé gebruik eigen bedrijf
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True

                'Tekstblock balans
                txtInfoWenv1.Text = "Resultaat"

                'Button balans toelichting
                'eigen vermogen onderneming natuurlijke personen, specificatie
                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"
                'knop tonen
                'eigen vermogen onderneming natuurlijke personen, specificatie
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Visible

                'Button aandelenkapitaal
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Hidden

                'Button wenv toelichtingen
                'Resultaat 
                expToelichtingWenvResultaat.Header = "Resultaat"

                'Button overige toelichtingen
                'Vennoten
                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                'Andere vennoten
                cmdBusinessPartnersSpecification.Visibility = Windows.Visibility.Visible

                'Button balans naar toelichting
                'Aandeel derden
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                'Groepsvermogen
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
                txtInfoEquityGroup.Visibility = Windows.Visibility.Visible
                txtEquityGroup.Visibility = Windows.Visibility.Visible
                txtInfoNoncontrollingInterest.Visibility = Windows.Visibility.Visible
                txtNoncontrollingInterest.Visibility = Windows.Visibility.Visible

            ' An unknown or empty legal form leaves all controls as they are and skips the
            ' recalculation of totals below.
            Case Else
                Exit Sub

        End Select

        'Zoeken naar diegene met de juiste rechtsvorm
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
        ' Rows with an empty RechtsvormID apply to every legal form and are not touched here.
        For Each rowElement As DataRow In rowsElementen
            'id = naam control
            sID = rowElement("ID").ToString

            ' Only rows of element type "E" are mapped to an input control here; all other rows
            ' are left alone.
            If rowElement("ElementType").ToString = "E" Then
                ' An exception for one element is swallowed, so the loop continues with the next
                ' row.
                Try
                    ' Controls are looked up by element ID with the prefix txt, then chk, then
                    ' cmb. The first name that exists wins, and rows without a matching control
                    ' are skipped.
                    Dim oControl As Object = Me.FindName("txt" & sID)
                    If oControl Is Nothing Then
                        oControl = Me.FindName("chk" & sID)

                        If oControl Is Nothing Then
                            oControl = Me.FindName("cmb" & sID)
                        End If
                    End If

                    'Geen control gevonden
                    If oControl Is Nothing Then
                    Else
                        'Standaard instelling is zichtbaarheid is ja
                        Dim IsEnabled As Boolean = True
                        Dim Visible As System.Windows.Visibility = System.Windows.Visibility.Visible
                        Dim isclear As Boolean = False

                        'Ja, maar alleen zichtbaar indien geselecteerde rechtsvorm
                        If rowElement("RechtsvormID").ToString <> sZichtbaarheidCode Then
                            ' Any row whose RechtsvormID differs from the active code is disabled,
                            ' hidden and marked for clearing. This includes rows with a code other
                            ' than R or N.
                            isclear = True
                            IsEnabled = False
                            Visible = Windows.Visibility.Hidden
                        End If

                        ' The listed text boxes are shown or hidden together with their label and
                        ' keep their enabled state. Every other text box stays visible and is only
                        ' enabled or disabled.
                        If TypeOf oControl Is System.Windows.Controls.TextBox Then
                            Dim tbTextbox As TextBox = CType(oControl, TextBox)
                            'Tekstblokken van eigen vermogen onderneming natuurlijke personen onzichtbaar maken
                            'Aandelenkapitaal niet leeg maken, maar wordt verborgen
                            If tbTextbox.Name = txtShareCapital.Name Or tbTextbox.Name = txtEquityBusinessNaturalPersons.Name Or
                                tbTextbox.Name = txtNumberOfManagingDirectorsInFTEs.Name Or tbTextbox.Name = txtNumberOfSupervisoryDirectorsInFTEs.Name Or tbTextbox.Name = txtNumberOfBusinessPartnersInFTEs.Name Or
                                tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name Or tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount.Name Or
                                tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments.Name Or tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate.Name Or
                                tbTextbox.Name = txtRemunerationManagingDirectorsFormerManagingDirectors.Name Or tbTextbox.Name = txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors.Name Or
                                tbTextbox.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name Or
                                tbTextbox.Name = txtResultBeforeTaxOrdinaryActivities.Name Or tbTextbox.Name = txtResultAfterTax.Name Or tbTextbox.Name = txtTotalResult.Name Or
                                tbTextbox.Name = txtResultAttributableNoncontrollingInterest.Name Or tbTextbox.Name = txtNetResultAfterTax.Name Or
                                tbTextbox.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name Or tbTextbox.Name = txtResultOrdinaryActivitiesDisclosure.Name Or
                                tbTextbox.Name = txtNetResultAfterTaxDisclosure.Name Or tbTextbox.Name = txtTotalResultDisclosure.Name Then

                                'Tekstblok onzichtbaar maken
                                tbTextbox.Visibility = Visible
                                ' The label uses the same element ID with the prefix "txtInfo",
                                ' e.g. ID ShareCapital gives txtInfoShareCapital. A missing label
                                ' is skipped.
                                Dim ooControl As Object = Me.FindName("txtInfo" & sID)
                                If ooControl IsNot Nothing Then
                                    CType(ooControl, TextBlock).Visibility = Visible
                                End If
                            Else
                                'Controle enablen
                                tbTextbox.IsEnabled = IsEnabled
                            End If

                            'Veld leegmaken indien verborgen
                            If isclear = True Then
                                ' Only fields whose DataType is not string, date, integer or
                                ' decimal are emptied. Values of those four types stay in the box
                                ' while it is disabled or hidden.
                                Select Case rowElement("DataType").ToString
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        'Alleen else-condities worden hier gecheckt
                                        tbTextbox.Text = ""
                                End Select
                            End If

                        ElseIf TypeOf oControl Is CheckBox Then
                            Dim chkCheckbox As CheckBox = CType(oControl, CheckBox)

                            'Checkbox enablen
                            chkCheckbox.IsEnabled = IsEnabled

                        ElseIf TypeOf oControl Is ComboBox Then
                            Dim cmbCombobox As ComboBox = CType(oControl, ComboBox)

                            'Combobox enablen
                            cmbCombobox.IsEnabled = IsEnabled

                        ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                            ' A date picker is only reached if its name uses one of the three
                            ' prefixes above.
                            Dim dpDatepicker As BRANODEX.DatePicker = CType(oControl, BRANODEX.DatePicker)
                            dpDatepicker.IsEnabled = IsEnabled

                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        Next

        '18 oktober 2019 TotaalTellingBalans naar 'TotaalTellingBalans(True)' gewijzigd
        TotaalTellingBalans(True)
        ' Only this method also calls ResultaatTellingWenV; the basis and accounts type methods
        ' recalculate the balance only.
        ResultaatTellingWenV(True)

        'Toestaan controleren
        If bGecontroleerd = False Then
            ' The grids are only enabled while bGecontroleerd is False. When it is True, their
            ' enabled state is left as it was.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If

    End Sub

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String

        ' The ID is quoted into the filter expression, so it must not contain a single quote.
        Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If dr.Count = 0 Then Return ""

        ' Only the first matching element row is used.
        Return dr.First.Item("Subcodes").ToString
    End Function

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer,
                                         Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False,
                                         Optional ByVal bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As Boolean

        iRelatieID = CInt(pub_iRelatieID)
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode
        ' The previous period is used when the first flag and bVorigePeriode are both set, or when
        ' the second flag is set.
        If (bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode) Or bExplicietVorigePeriodeIndienHuidigePeriode = True Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If
        ' A zero relation, year or period makes every caller return "".
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then Return False
        Return True
    End Function

    ' CreditReportWindow (CreditReportWindow.TordeLixEnOpslaan.vb)
    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String,
                                              ByRef sSubcodesAf As String,
                                              ByRef iOmrekenfactor As Integer,
                                              ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling,
                                              ByRef sOmschrijving As String)

        Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        ' With no match, all ByRef arguments keep the caller's values.
        If dr.Count = 0 Then Exit Sub

        With dr.First
            sSubcodesAf = .Item("SubcodesNegeren").ToString 'sTordeLixSubcodesNegeren
            sOmschrijving = .Item("Omschrijving").ToString
            Try
                ' An empty or non-numeric factor leaves the caller's value, which is 1 in
                ' HaalSaldoUitTordeLixElement.
                iOmrekenfactor = CInt(.Item("Omrekenfactor").ToString) ' iTordeLixOmrekenfactor
            Catch ex As Exception

            End Try
            Try
                Dim iSoortTellingString As String = .Item("SoortTelling").ToString ' iTordeLixSoortTelling
                If iSoortTellingString <> "" Then
                    ' Unknown text leaves the kind as passed in. The caller passes 0, which
                    ' selects the combined total.
                    Select Case iSoortTellingString
                        Case "PositiefIndividueel"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel
                        Case "PositiefGroep"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep
                        Case "NegatiefIndividueel"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel
                        Case "NegatiefGroep"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep
                    End Select
                End If
            Catch ex As Exception

            End Try
        End With
    End Sub
End Class
End Namespace
