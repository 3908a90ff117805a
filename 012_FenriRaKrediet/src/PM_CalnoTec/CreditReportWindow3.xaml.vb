' Fills the accounting-policy text boxes of a WPF credit report window for the relation held in
' pub_iRelatieID, using one row of policy texts from the database. ImportRecordGrondslagen first
' reads three report flags. It picks model code 2 when the active policy type is "Fiscaal" and
' drops back to model 1 if that query returns no rows. It then reads each row and writes the
' policy boxes. Grouped notes, such as intangible assets or equity, join the texts of only those
' sub-items whose amount boxes are non-empty, so the amount boxes must already be filled before
' this runs. Each amount/policy pair is passed to VullenOfLeegmakenToelichtingOfGrondslag together
' with bLeegmakenBijGeenBedrag.
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow3

    Inherits Window

    ''' <summary>
    ''' Source of the flag values and of the policy-text reader; it must be set before
    ''' ImportRecordGrondslagen is called, since that method uses it without a check.
    ''' </summary>
    Private _pmDatabase As DataBase
    ''' <summary>
    ''' Supplies the SQL text for the policy import from a relation ID and a model code; it must
    ''' also be set before the import runs.
    ''' </summary>
    Private PMfuncties As clsFuncties

    ''' <summary>
    ''' Relation whose report is being filled; a value of 0 makes ImportRecordGrondslagen return at
    ''' once without touching any box.
    ''' </summary>
    Private pub_iRelatieID As Long
    ''' <summary>
    ''' Only the exact value "Fiscaal" switches the import to model code 2; any other value,
    ''' including Nothing, keeps model code 1.
    ''' </summary>
    Private sActieveGrondslagType As String

    ''' <summary>
    ''' The amount boxes declared here are only read by the import, to decide which policy texts
    ''' apply. The boxes ending in "Policy" are the ones it writes.
    ''' </summary>
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As TextBox
    Friend WithEvents txtCostsIncorporationShareIssue As TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As TextBox
    Friend WithEvents txtGoodwill As TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As TextBox
    Friend WithEvents txtIntangibleAssets As TextBox
    Friend WithEvents txtLandAndBuildings As TextBox
    Friend WithEvents txtLesseesInvestments As TextBox
    Friend WithEvents txtInvestmentProperty As TextBox
    Friend WithEvents txtMachinery As TextBox
    Friend WithEvents txtFixturesAndFittings As TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As TextBox
    Friend WithEvents txtPropertyPlantEquipment As TextBox
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNoncurrent As TextBox
    Friend WithEvents txtReceivablesGroupCompaniesNoncurrent As TextBox
    Friend WithEvents txtReceivablesOtherRelatedPartiesNoncurrent As TextBox
    Friend WithEvents txtInvestmentsGroupCompanies As TextBox
    Friend WithEvents txtInvestmentsOther As TextBox
    Friend WithEvents txtSecuritiesOtherNoncurrent As TextBox
    Friend WithEvents txtFinancialAssets As TextBox
    Friend WithEvents txtWorkInProgress As TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As TextBox
    Friend WithEvents txtPrepaymentsInventories As TextBox
    Friend WithEvents txtInventories As TextBox
    Friend WithEvents txtConstructionContractsAssets As TextBox
    Friend WithEvents txtAccruedIncome As TextBox
    Friend WithEvents txtReceivables As TextBox
    Friend WithEvents txtSecurities As TextBox
    Friend WithEvents txtCashAndCashEquivalents As TextBox
    Friend WithEvents txtAssets As TextBox
    Friend WithEvents txtSharePremium As TextBox
    Friend WithEvents txtRevaluationReserve As TextBox
    Friend WithEvents txtStatutoryReserves As TextBox
    Friend WithEvents txtLegalReserves As TextBox
    Friend WithEvents txtRetainedEarnings As TextBox
    Friend WithEvents txtEquity As TextBox
    Friend WithEvents txtLiabilitiesNoncurrent As TextBox
    Friend WithEvents txtConstructionContractsLiabilities As TextBox
    Friend WithEvents txtLiabilitiesCurrent As TextBox
    Friend WithEvents txtEquityAndLiabilities As TextBox
    Friend WithEvents txtNetRevenue As TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As TextBox
    Friend WithEvents txtOperatingIncomeOther As TextBox
    Friend WithEvents txtOperatingIncome As TextBox
    Friend WithEvents txtCostsRawMaterialsConsumables As TextBox
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As TextBox
    Friend WithEvents txtChangesInValueIntangibleTangibleAssets As TextBox
    Friend WithEvents txtImpairmentCurrentAssets As TextBox
    Friend WithEvents txtOperatingExpenses As TextBox
    Friend WithEvents txtShareInResultsParticipatingInterests As TextBox
    Friend WithEvents txtExtraordinaryIncome As TextBox
    Friend WithEvents txtExtraordinaryExpenses As TextBox
    Friend WithEvents txtGeneralPolicies As TextBox
    Friend WithEvents txtAccountingPoliciesBalanceSheet As TextBox
    Friend WithEvents txtForeignCurrencyTranslationPolicy As TextBox
    Friend WithEvents txtAssetsPolicy As TextBox
    Friend WithEvents txtIntangibleAssetsPolicy As TextBox
    Friend WithEvents txtPropertyPlantEquipmentPolicy As TextBox
    Friend WithEvents txtFinancialAssetsPolicy As TextBox
    Friend WithEvents txtInventoriesPolicy As TextBox
    Friend WithEvents txtConstructionContractsPolicy As TextBox
    Friend WithEvents txtReceivablesPolicy As TextBox
    Friend WithEvents txtAccruedIncomePolicy As TextBox
    Friend WithEvents txtSecuritiesPolicy As TextBox
    Friend WithEvents txtCashAndCashEquivalentsPolicy As TextBox
    Friend WithEvents txtEquityAndLiabilitiesPolicy As TextBox
    Friend WithEvents txtEquityPolicy As TextBox
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As TextBox
    Friend WithEvents txtLiabilitiesCurrentPolicy As TextBox
    Friend WithEvents txtOperatingIncomePolicy As TextBox
    Friend WithEvents txtOperatingExpensesPolicy As TextBox
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As TextBox
    Friend WithEvents txtExtraordinaryIncomePolicy As TextBox
    Friend WithEvents txtExtraordinaryExpensesPolicy As TextBox
    Friend WithEvents txtChangeAccountingPoliciesTransitionCommercialFiscal As TextBox

    ''' <summary>
    ''' With bLeegmakenBijGeenBedrag True, policy boxes whose amounts are empty may be cleared; with
    ''' the default False, existing text is left as it is (see the construction-contracts block for
    ''' the inline form of this rule).
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)

        ' Guard: without a relation there is nothing to query, and no box is changed.
        If pub_iRelatieID = 0 Then Exit Sub

        ' The Long ID is narrowed to Integer here, so the relation ID must fit in Integer range.
        ' It is then used in every RelatieID= filter below.
        Dim i As Integer = pub_iRelatieID
        ' Model code 1 is the starting point; it is raised to 2 only for the "Fiscaal" policy
        ' type.
        Dim ModelCode As Integer = 1
        Dim GrondslagCode As String = ""
        Dim bOnzekerheidContinuiteit As Boolean = False
        Dim bRapportGrondslagValutaOmrekening As Boolean = False
        Dim bRapportGrondslagFiscaleAfwijking As Boolean = False

        ' Each flag is read in its own Try. If the read throws, that flag stays False and the
        ' import carries on, so the matching optional text is simply skipped.
        Try
            bOnzekerheidContinuiteit = _pmDatabase.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & i, False)
        Catch ex As Exception
        End Try
        Try
            ' Decides whether the foreign-currency translation policy is written at all.
            bRapportGrondslagValutaOmrekening = _pmDatabase.GetValue("chkRappSubGrondslVV", "tblPMReportOnderdelen", "RelatieID=" & i, False)
        Catch ex As Exception
        End Try
        Try
            ' Chooses which of two fiscal-valuation text columns is read further down: the one
            ' with a deviation, or the one without.
            bRapportGrondslagFiscaleAfwijking = _pmDatabase.GetValue("chkRappSubGrondslAfwijkingFiscaal", "tblPMReportOnderdelen", "RelatieID=" & i, False)
        Catch ex As Exception
        End Try

        ' The comparison is case-sensitive, so "fiscaal" keeps model code 1.
        If sActieveGrondslagType = "Fiscaal" Then
            ModelCode = 2
        End If

' Jump target for the single retry: after falling back to model 1 the query is built and opened
' again.
tweedekeerLaden:

        ' The query text depends on both the relation ID and the current model code, so it is
        ' rebuilt on each pass through the label.
        Dim sSql As String = PMfuncties.HaalSqlImportRecordGrondslagen(i, ModelCode)
        Dim reader As Odbc.OdbcDataReader = _pmDatabase.GetReader(sSql)

        ' Fallback: if the fiscal model has no rows, the reader is closed and the load is repeated
        ' with model 1. Since ModelCode is then 1, this condition cannot be true again, so there
        ' is at most one retry. If model 1 also has no rows, the While loop below does not run and
        ' every box stays as it was.
        If ModelCode = 2 And Not reader.HasRows Then

            reader.Close()
            ModelCode = 1
            GoTo tweedekeerLaden

        End If

        ' A single Try wraps the whole row loop. If any column read throws (for example a column
        ' missing from the result), filling stops at that point. Boxes already written keep their
        ' new text, and the rest keep their old text. Execution then still reaches reader.Close.
        Try
            ' When more than one row comes back, every row is written in turn, so the values from
            ' the last row are the ones that remain.
            While reader.Read

                ' The general and balance-sheet policy texts are always written, with no amount
                ' check.
                txtGeneralPolicies.Text = reader("Algemeen_Tekst").ToString.Trim
                txtAccountingPoliciesBalanceSheet.Text = reader("Tallano en passiva_Tekst").ToString.Trim
                ' With the currency flag False, this box is neither filled nor cleared.
                If bRapportGrondslagValutaOmrekening Then
                    txtForeignCurrencyTranslationPolicy.Text = reader("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim
                End If

                ' The continuity text is written only when the report flags uncertainty. If its
                ' column cannot be read, the text counts as empty.
                If bOnzekerheidContinuiteit Then
                    Dim sContinuiteit As String = ""
                    Try
                        sContinuiteit = reader("Continuiteit_Tekst").ToString.Trim
                    Catch ex As Exception
                    End Try
                    ' An empty continuity text never overwrites what is already in the box.
                    If sContinuiteit <> "" Then
                        txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = sContinuiteit
                    End If
                End If

                Dim sFiscaleWaarderingsgrondslag As String = ""
                ' A failed read leaves sFiscaleWaarderingsgrondslag empty, which also protects the
                ' existing box content below.
                Try
                    If bRapportGrondslagFiscaleAfwijking Then
                        sFiscaleWaarderingsgrondslag = reader("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                    Else
                        sFiscaleWaarderingsgrondslag = reader("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                    End If
                Catch ex As Exception
                End Try
                If sFiscaleWaarderingsgrondslag <> "" Then
                    txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sFiscaleWaarderingsgrondslag
                End If

                ' The assets note gets the same general "Tallano en passiva" text as the
                ' balance-sheet policy, but without Trim. Whether it is written or cleared depends
                ' on txtAssets.
                GrondslagCode = reader("Tallano en passiva_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtAssets, txtAssetsPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                'IMMATERIELE VASTE TALLANO
                Dim sImmateriele As String = ""
                ' Pattern for every grouped note: each sub-text is read whatever happens, but it
                ' is appended (with a leading space) only when its own amount box has text. For
                ' example, with only Goodwill filled and its text "G", the result is " G", which
                ' Trim turns into "G".
                GrondslagCode = reader("KostenOprichting_Tekst").ToString.Trim
                If txtCostsIncorporationShareIssue.Text <> "" Then
                    sImmateriele = sImmateriele & " " & GrondslagCode
                End If
                GrondslagCode = reader("Goodwill_Tekst").ToString.Trim
                If txtGoodwill.Text <> "" Then
                    sImmateriele = sImmateriele & " " & GrondslagCode
                End If
                GrondslagCode = reader("Ontwikkelingskosten_Tekst").ToString
                If txtResearchAndDevelopmentCosts.Text <> "" Then
                    sImmateriele = sImmateriele & " " & GrondslagCode
                End If
                GrondslagCode = reader("Consessies/vergunningen/octrooien_Tekst").ToString
                If txtPatentsTrademarksOtherRights.Text <> "" Then
                    sImmateriele = sImmateriele & " " & GrondslagCode
                End If
                GrondslagCode = reader("VooruitbetaalImm_Tekst").ToString
                If txtPrepaymentsIntangibleAssets.Text <> "" Then
                    sImmateriele = sImmateriele & " " & GrondslagCode
                End If
                ' An empty sub-text with a filled box leaves a double space behind. For example, "
                ' A" + " " (empty text) + " B" gives " A  B", which this turns into " A B" before
                ' Trim.
                sImmateriele = sImmateriele.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtIntangibleAssets, txtIntangibleAssetsPolicy, sImmateriele.Trim, bLeegmakenBijGeenBedrag)

                'MATERIELE VASTE TALLANO
                Dim sMaterieel As String = ""
                GrondslagCode = reader("Gebouwen en terreinen_Tekst").ToString.Trim
                If txtLandAndBuildings.Text <> "" Then
                    sMaterieel = sMaterieel & " " & GrondslagCode
                End If
                ' This column is read inside a Try, so a result without it simply adds an empty
                ' part instead of stopping the whole import.
                Try
                    GrondslagCode = reader("Vastgoedbeleggingen_Tekst").ToString.Trim
                Catch ex As Exception
                    GrondslagCode = ""
                End Try
                ' One shared text covers both investment property and lessees' investments; it is
                ' added once if either box has an amount.
                If txtInvestmentProperty.Text <> "" Or txtLesseesInvestments.Text <> "" Then
                    sMaterieel = sMaterieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Machines en installaties_Tekst").ToString.Trim
                If txtMachinery.Text <> "" Then
                    sMaterieel = sMaterieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Inventaris_Tekst").ToString.Trim
                If txtFixturesAndFittings.Text <> "" Then
                    sMaterieel = sMaterieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Transportmiddelen_Tekst").ToString.Trim
                If txtCarsAndOtherTransportMeans.Text <> "" Then
                    sMaterieel = sMaterieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Niet bedrijfsgebonden tallano_Tekst").ToString.Trim
                If txtAssetsNotUsedInOperations.Text <> "" Then
                    sMaterieel = sMaterieel & " " & GrondslagCode
                End If
                sMaterieel = sMaterieel.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtPropertyPlantEquipment, txtPropertyPlantEquipmentPolicy, sMaterieel.Trim, bLeegmakenBijGeenBedrag)

                'FINANCIELE VASTE TALLANO
                Dim sFinancieel As String = ""
                ' Parts are appended in a fixed order (group investments, other investments, group
                ' receivables, other receivables, other securities), and that is the order the
                ' sentences appear in the note.
                GrondslagCode = reader("Te consolideren deelnemingen _Tekst").ToString.Trim
                If txtInvestmentsGroupCompanies.Text <> "" Then
                    sFinancieel = sFinancieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Niet te consolideren deelnemingen_Tekst").ToString.Trim
                If txtInvestmentsOther.Text <> "" Then
                    sFinancieel = sFinancieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Vorderingen op groepsmaatschappijen _Tekst").ToString.Trim
                If txtReceivablesGroupCompaniesNoncurrent.Text <> "" Then
                    sFinancieel = sFinancieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Vorderingen op overige deelnemingen_Tekst").ToString.Trim
                ' As with property, one text serves two amount boxes and is added at most once.
                If txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text <> "" Or txtReceivablesOtherRelatedPartiesNoncurrent.Text <> "" Then
                    sFinancieel = sFinancieel & " " & GrondslagCode
                End If
                GrondslagCode = reader("Overige effecten_Tekst").ToString.Trim
                If txtSecuritiesOtherNoncurrent.Text <> "" Then
                    sFinancieel = sFinancieel & " " & GrondslagCode
                End If
                sFinancieel = sFinancieel.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtFinancialAssets, txtFinancialAssetsPolicy, sFinancieel.Trim, bLeegmakenBijGeenBedrag)

                'VOORRADEN
                Dim sVoorraden As String = ""
                GrondslagCode = reader("Grond- en hulpstoffen_Tekst").ToString.Trim
                If txtInventoryRawMaterialsConsumables.Text <> "" Then
                    sVoorraden = sVoorraden & " " & GrondslagCode
                End If
                ' Three columns are joined into one part. An empty middle text gives "A  C", and
                ' an empty first text leaves a leading space that the Trim below removes.
                GrondslagCode = reader("Onderhanden werk_Tekst").ToString.Trim & " " & reader("Onderhanden werk_Tekst2").ToString.Trim & " " & reader("Halffabrikaten_Tekst").ToString.Trim
                GrondslagCode = GrondslagCode.Trim
                If txtWorkInProgress.Text <> "" Then
                    sVoorraden = sVoorraden & " " & GrondslagCode
                End If
                ' Same three-way join for finished goods, trade goods and packaging, all under one
                ' amount box.
                GrondslagCode = reader("Gereed product_Tekst").ToString.Trim & " " & reader("Handelsgoederen_Tekst").ToString.Trim & " " & reader("Emballage_Tekst").ToString.Trim
                GrondslagCode = GrondslagCode.Trim
                If txtInventoryFinishedTradeGoods.Text <> "" Then
                    sVoorraden = sVoorraden & " " & GrondslagCode
                End If
                GrondslagCode = reader("Vooruitbetalingen_Tekst").ToString.Trim
                If txtPrepaymentsInventories.Text <> "" Then
                    sVoorraden = sVoorraden & " " & GrondslagCode
                End If
                ' Triple spaces come first: when three-part groups sit next to empty texts, runs
                ' of three spaces appear. Each run becomes one space before the double-space pass
                ' handles what is left.
                sVoorraden = sVoorraden.Replace("   ", " ")
                sVoorraden = sVoorraden.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtInventories, txtInventoriesPolicy, sVoorraden.Trim, bLeegmakenBijGeenBedrag)

                'OPENSTAANDE ORDERS
                Dim sOpenstaandeOrders As String = ""
                ' The projects text counts as empty if its column cannot be read.
                Try
                    sOpenstaandeOrders = reader("Onderhanden projecten_Tekst").ToString.Trim
                Catch ex As Exception
                End Try
                ' Written inline instead of through VullenOfLeegmakenToelichtingOfGrondslag, since
                ' two amount boxes decide it. The text is set when either box has content and the
                ' text is non-empty. It is cleared only when both boxes are empty and
                ' bLeegmakenBijGeenBedrag is True. In every other case the box keeps its current
                ' value.
                If (txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "") And sOpenstaandeOrders <> "" Then
                    txtConstructionContractsPolicy.Text = sOpenstaandeOrders
                ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" And bLeegmakenBijGeenBedrag Then
                    txtConstructionContractsPolicy.Text = ""
                End If

                GrondslagCode = reader("Vorderingen korte termijn_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtReceivables, txtReceivablesPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                GrondslagCode = ""
                ' An empty text is passed for accrued income, so only the amount box and the
                ' clearing flag can affect this policy box.
                VullenOfLeegmakenToelichtingOfGrondslag(txtAccruedIncome, txtAccruedIncomePolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                GrondslagCode = reader("Effecten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtSecurities, txtSecuritiesPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                GrondslagCode = reader("Liquide middelen_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtCashAndCashEquivalents, txtCashAndCashEquivalentsPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                ' The equity-and-liabilities note reuses the general "Tallano en passiva" text, as
                ' the assets note does.
                GrondslagCode = reader("Tallano en passiva_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtEquityAndLiabilities, txtEquityAndLiabilitiesPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                'EIGEN VERMOGEN
                Dim sEigenVermogen As String = ""
                ' The equity note is built like the other groups from share premium, revaluation,
                ' legal and statutory reserves, in that order.
                GrondslagCode = reader("Agio reserve_Tekst").ToString.Trim
                If txtSharePremium.Text <> "" Then
                    sEigenVermogen = sEigenVermogen & " " & GrondslagCode
                End If
                ' The two revaluation columns are joined untrimmed and only the combined string is
                ' trimmed, so an empty second text leaves no trailing space.
                GrondslagCode = reader("Herwaarderingsreserve_Tekst").ToString & " " & reader("Herwaarderingsreserve_Tekst2").ToString
                GrondslagCode = GrondslagCode.Trim
                If txtRevaluationReserve.Text <> "" Then
                    sEigenVermogen = sEigenVermogen & " " & GrondslagCode
                End If
                GrondslagCode = reader("Wettelijke reserve_Tekst").ToString.Trim
                If txtLegalReserves.Text <> "" Then
                    sEigenVermogen = sEigenVermogen & " " & GrondslagCode
                End If
                GrondslagCode = reader("Statutaire reserves_Tekst").ToString.Trim
                If txtStatutoryReserves.Text <> "" Then
                    sEigenVermogen = sEigenVermogen & " " & GrondslagCode
                End If
                ' Retained earnings are not gated on the box simply having text: the value must
                ' also be numeric, which keeps the comparison below from failing on text such as
                ' "n.v.t.".
                Dim bedrag As String = txtRetainedEarnings.Text
                If bedrag <> "" And IsNumeric(bedrag) Then
                    ' The string is compared as a number. For example, "-1500" selects the
                    ' negative-reserve text, while "0" or "250" select the normal one. Either way
                    ' the text is appended.
                    If bedrag < 0 Then
                        GrondslagCode = reader("Algemene reserve Negatief_Tekst").ToString.Trim
                    Else
                        GrondslagCode = reader("Algemene reserve_Tekst").ToString.Trim
                    End If
                    sEigenVermogen = sEigenVermogen & " " & GrondslagCode
                End If
                sEigenVermogen = sEigenVermogen.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityPolicy, sEigenVermogen.Trim, bLeegmakenBijGeenBedrag)

                ' Non-current and current liabilities each take a single text, passed without
                ' Trim.
                GrondslagCode = reader("Langlopende schulden_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesNoncurrent, txtLiabilitiesNoncurrentPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)
                GrondslagCode = reader("Kortlopende schulden_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                'BEDRIJFSOPBRENGSTEN
                Dim sBedrijfsopbrengsten As String = ""
                ' Operating income joins net revenue, change in work in progress and other income,
                ' each gated on its own amount box.
                GrondslagCode = reader("Netto omzet_Tekst").ToString.Trim
                If txtNetRevenue.Text <> "" Then
                    sBedrijfsopbrengsten = sBedrijfsopbrengsten & " " & GrondslagCode
                End If
                GrondslagCode = reader("Mutatie onderhanden werk_Tekst").ToString.Trim
                If txtChangesInventoriesWorkInProgress.Text <> "" Then
                    sBedrijfsopbrengsten = sBedrijfsopbrengsten & " " & GrondslagCode
                End If
                GrondslagCode = reader("Overige bedrijfsopbrengsten_Tekst").ToString.Trim
                If txtOperatingIncomeOther.Text <> "" Then
                    sBedrijfsopbrengsten = sBedrijfsopbrengsten & " " & GrondslagCode
                End If
                sBedrijfsopbrengsten = sBedrijfsopbrengsten.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomePolicy, sBedrijfsopbrengsten.Trim, bLeegmakenBijGeenBedrag)

                'BEDRIJFSLASTEN / BEDRIJFSKOSTEN
                Dim sBedrijfskosten As String = ""
                ' The two cost-of-sales columns are joined and the result trimmed, as with
                ' revaluation. The part is gated on the raw-materials box.
                GrondslagCode = reader("Kostprijs van de omzet_Tekst").ToString & " " & reader("Kostprijs van de omzet_Tekst2").ToString
                GrondslagCode = GrondslagCode.Trim
                If txtCostsRawMaterialsConsumables.Text <> "" Then
                    sBedrijfskosten = sBedrijfskosten & " " & GrondslagCode
                End If
                GrondslagCode = reader("Afschrijvingskosten_Tekst").ToString.Trim
                If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                    sBedrijfskosten = sBedrijfskosten & " " & GrondslagCode
                End If
                GrondslagCode = reader("Bijzondere waardeveranderingen_Tekst").ToString.Trim
                ' One impairment text covers both impairment amount boxes and is added at most
                ' once.
                If txtChangesInValueIntangibleTangibleAssets.Text <> "" Or txtImpairmentCurrentAssets.Text <> "" Then
                    sBedrijfskosten = sBedrijfskosten & " " & GrondslagCode
                End If
                ' Triple spaces first, for the same reason as with inventories; the pair of passes
                ' then collapses the spacing left by empty or joined parts.
                sBedrijfskosten = sBedrijfskosten.Replace("   ", " ")
                sBedrijfskosten = sBedrijfskosten.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesPolicy, sBedrijfskosten.Trim, bLeegmakenBijGeenBedrag)

                'OVERIG RESULTAAT UIT DEELNEMINGEN
                GrondslagCode = reader("Te consolideren deelnemingen _Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtShareInResultsParticipatingInterests, txtShareInResultsParticipatingInterestsPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

                'BIJZONDERE POSTEN VAN BATEN EN LASTEN
                GrondslagCode = reader("Buitengewone baten en buitengewone lasten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtExtraordinaryIncome, txtExtraordinaryIncomePolicy, GrondslagCode, bLeegmakenBijGeenBedrag)
                GrondslagCode = reader("Buitengewone baten en buitengewone lasten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(txtExtraordinaryExpenses, txtExtraordinaryExpensesPolicy, GrondslagCode, bLeegmakenBijGeenBedrag)

            End While
        Catch ex As Exception
        End Try

        ' Placed after the Try so the reader is closed even when a column read stopped the loop
        ' early, since that exception is caught and ignored.
        reader.Close()

    End Sub

End Class
End Namespace
