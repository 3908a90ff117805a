' Fills the accounting-policy text boxes of the credit report window from a stored report record
' for the current relation. ImportRecordGrondslagen first reads the continuity flag through
' _database, then asks PMfuncties for the query text, using variant 2 when sActieveGrondslagType
' is "Fiscaal" and dropping back to variant 1 when variant 2 returns no rows. For each row it
' joins texts whose chk column is true into combined paragraphs, and joins many other texts only
' when the matching amount box on the window already holds something. Combined texts go to
' VullenOfLeegmakenToelichtingOfGrondslag together with an amount box, a policy box and the clear
' flag. The amount boxes are read at call time, so their contents decide which parts are used.
Imports System.Data.Odbc
Imports Microsoft.Win32

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' Data access object used for the single flag lookup and for opening the ODBC reader over the
    ''' report record.
    ''' </summary>
    Private _database As BRANODEX.DataBase
    ''' <summary>
    ''' Supplies the SQL text for the import, given the relation id and the variant number (1 or 2).
    ''' </summary>
    Private PMfuncties As clsFuncties
    ''' <summary>
    ''' Relation whose report record is imported. Zero makes ImportRecordGrondslagen return at once
    ''' without touching any box.
    ''' </summary>
    Private pub_iRelatieID As Int64
    ''' <summary>
    ''' Only the exact value "Fiscaal" matters here. It makes the import try query variant 2 first.
    ''' Any other value, including Nothing, starts at variant 1.
    ''' </summary>
    Private sActieveGrondslagType As String

    ''' <summary>
    ''' Text boxes of the window. Boxes whose names end in Policy, and a few others, receive
    ''' imported texts. The plain amount boxes are only read here: a non-empty Text decides whether
    ''' the matching policy part is included.
    ''' </summary>
    Friend WithEvents txtAccountingPoliciesBalanceSheet As System.Windows.Controls.TextBox
    Friend WithEvents txtAccountingPoliciesIncomeStatement As System.Windows.Controls.TextBox
    Friend WithEvents txtAccruedIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsCurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsNoncurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As System.Windows.Controls.TextBox
    Friend WithEvents txtCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingEstimates As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesInValueIntangibleTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtConstructionContractsAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtConstructionContractsLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents txtConstructionContractsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtCostsIncorporationShareIssue As System.Windows.Controls.TextBox
    Friend WithEvents txtCostsRawMaterialsConsumables As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtEmployeeBenefitsExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtEquityPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtExtraordinaryExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtExtraordinaryExpensesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtExtraordinaryIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtExtraordinaryIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtFinancialAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtFinancialAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtFinancialFixedAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtGeneralPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    Friend WithEvents txtGoodwill As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentCurrentAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInventories As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoriesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtLandAndBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesCurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtMachinery As System.Windows.Controls.TextBox
    Friend WithEvents txtNetRevenue As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingExpensesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingIncomeOther As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsInventories As System.Windows.Controls.TextBox
    Friend WithEvents txtPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesOtherNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtWorkInProgress As System.Windows.Controls.TextBox


    ''' <summary>
    ''' Imports the policy texts for pub_iRelatieID into the window's text boxes.
    ''' bLeegmakenBijGeenBedrag is passed unchanged to every VullenOfLeegmakenToelichtingOfGrondslag
    ''' call. It is also used directly to clear the construction-contracts policy when both of its
    ''' amount boxes are empty. A failure while reading rows is shown in a message box rather than
    ''' thrown, but a failure while building the query or opening the reader is outside any Try and
    ''' reaches the caller.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        If pub_iRelatieID = 0 Then
            Exit Sub
        End If
        ' Narrows the Int64 field to Integer. An id outside the Integer range makes this
        ' assignment throw an OverflowException before any query runs.
        Dim iRelatieID As Integer = pub_iRelatieID
        Dim i As Integer = 1
        Dim sTekst As String = ""
        Dim bChkOnzekerheidContinuiteit As Boolean = False
        Dim sSQL As String
        Dim rsTblPMReports As OdbcDataReader
        Dim bAfwijkingFiscaleWaarderingsgrondslag As Boolean

        Try
            ' Any exception from the lookup is swallowed, so the flag stays False and the
            ' continuity text is then never imported for this call.
            bChkOnzekerheidContinuiteit = _database.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False)
        Catch ex As Exception

        End Try

        ' Variant 2 is the fiscal set of policy texts. Starting at 1 skips it completely.
        If sActieveGrondslagType = "Fiscaal" Then
            i = 2
        End If

        ' Runs at most twice. With i = 2 and no rows, the reader is closed and the query is
        ' rebuilt with i = 1. With i = 1, or with rows present, the loop exits and keeps the
        ' current reader open. Example: a fiscal relation without a fiscal record gets reader(2),
        ' finds no rows, closes it, then gets reader(1) and leaves.
        Do
            sSQL = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, i)
            rsTblPMReports = _database.GetReader(sSQL)
            If i = 2 And Not rsTblPMReports.HasRows Then
                ' het bestaat nog niet, gebruik de commerciële grondslagen teksten
                rsTblPMReports.Close()
                i = 1
            Else
                Exit Do
            End If
        Loop

        Try
            ' Every field comes from the current record. If the query returns several rows, the
            ' last row wins for each field it sets. Any failure inside the loop ends the whole
            ' import through the reporting Catch, such as a missing column or a null in a chk column
            ' that cannot become a Boolean. Fields already filled before the failure keep their
            ' new values, and the rest keep their old ones.
            Do While rsTblPMReports.Read
                ' The general paragraph starts from Algemeen_Tekst. Up to six optional texts are
                ' appended, each only when its chk column is true.
                Dim sAlgemeenTekst As String = rsTblPMReports("Algemeen_Tekst").ToString.Trim

                ' The reader value is used directly as a Boolean condition. A DBNull here cannot
                ' be converted and ends the import through the outer Catch.
                If rsTblPMReports("chkAanvullendeInformatieActueleWaarde") Then
                    sTekst = rsTblPMReports("AanvullendeInformatieActueleWaarde_Tekst").ToString.Trim
                    sAlgemeenTekst = sAlgemeenTekst & " " & sTekst
                End If

                If rsTblPMReports("chkFoutenherstel") Then
                    sTekst = rsTblPMReports("Foutenherstel_Tekst").ToString.Trim
                    sAlgemeenTekst = sAlgemeenTekst & " " & sTekst
                End If

                If rsTblPMReports("chkLeases") Then
                    sTekst = rsTblPMReports("Leases_Tekst").ToString.Trim
                    sAlgemeenTekst = sAlgemeenTekst & " " & sTekst
                End If

                If rsTblPMReports("chkOpAandelenGebaseerdeBetalingen") Then
                    sTekst = rsTblPMReports("OpAandelenGebaseerdeBetalingen_Tekst").ToString.Trim
                    sAlgemeenTekst = sAlgemeenTekst & " " & sTekst
                End If

                If rsTblPMReports("chkPensioenregelingen") Then
                    sTekst = rsTblPMReports("Pensioenregelingen_Tekst").ToString.Trim
                    sAlgemeenTekst = sAlgemeenTekst & " " & sTekst
                End If

                If rsTblPMReports("chkFinancieleInstrumenten") Then
                    sTekst = rsTblPMReports("FinancieleInstrumenten_Tekst").ToString.Trim
                    sAlgemeenTekst = sAlgemeenTekst & " " & sTekst
                End If

                ' Removes the gaps left by empty parts, then trims. Example: Algemeen_Tekst ""
                ' with only Leases_Tekst "L" set gives " L", which becomes "L". An all-empty
                ' result leaves txtGeneralPolicies as it was instead of clearing it.
                sAlgemeenTekst = sAlgemeenTekst.Replace("  ", " ").Trim
                If sAlgemeenTekst <> "" Then
                    Me.txtGeneralPolicies.Text = sAlgemeenTekst
                End If
                ' Unlike the neighbouring fields, this one is always overwritten, even with an
                ' empty string, and has no chk gate.
                Me.txtAccountingPoliciesBalanceSheet.Text = rsTblPMReports("Tallano en passiva_Tekst").ToString.Trim

                ' The next three single-text fields follow one pattern. The box changes only when
                ' the chk column is true and the trimmed text is non-empty. Otherwise the earlier
                ' content stays.
                If rsTblPMReports("chkSchattingswijzigingen") Then
                    sTekst = rsTblPMReports("Schattingswijzigingen_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtChangeAccountingEstimates.Text = sTekst
                End If
                If rsTblPMReports("chkStelselwijzigingen") Then
                    sTekst = rsTblPMReports("Stelselwijzigingen_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtChangeAccountingPolicies.Text = sTekst
                End If
                If rsTblPMReports("chkValutaOmrekening") Then
                    sTekst = rsTblPMReports("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtForeignCurrencyTranslationPolicy.Text = sTekst
                End If
                ' Gated by the flag read before the loop, not by a column of the current row.
                If bChkOnzekerheidContinuiteit = True Then
                    sTekst = rsTblPMReports("Continuiteit_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = sTekst
                End If
                ' Picks exactly one of two texts for the commercial-to-fiscal transition box. A
                ' true chkAfwijkingFiscaal takes the "Wel Afwijking" column, and anything else
                ' that converts to False takes the "Geen Afwijking" column.
                bAfwijkingFiscaleWaarderingsgrondslag = rsTblPMReports("chkAfwijkingFiscaal")
                Dim sFiscaleWaarderingsgrondslag As String = ""
                If bAfwijkingFiscaleWaarderingsgrondslag = True Then
                    sFiscaleWaarderingsgrondslag = rsTblPMReports("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                Else
                    sFiscaleWaarderingsgrondslag = rsTblPMReports("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                End If
                If sFiscaleWaarderingsgrondslag <> "" Then
                    Me.txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sFiscaleWaarderingsgrondslag
                End If

                If rsTblPMReports("chkTallano") Then
                    sTekst = rsTblPMReports("Tallano_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtAssetsPolicy.Text = sTekst
                End If

                ' Non-current assets text: up to two chk-gated parts, joined with spaces and
                ' cleaned like the general paragraph. It is written only when non-empty.
                Dim sAssetsNoncurrentPolicy As String = ""
                If rsTblPMReports("chkVasteTallano") Then
                    sTekst = rsTblPMReports("VasteTallano_Tekst").ToString.Trim
                    sAssetsNoncurrentPolicy = sAssetsNoncurrentPolicy & " " & sTekst
                End If
                If rsTblPMReports("chkVasteTallanoWaardeverminderingen") Then
                    sTekst = rsTblPMReports("VasteTallanoWaardeverminderingen_Tekst").ToString.Trim
                    sAssetsNoncurrentPolicy = sAssetsNoncurrentPolicy & " " & sTekst
                End If
                sAssetsNoncurrentPolicy = sAssetsNoncurrentPolicy.Replace("  ", " ").Trim
                If sAssetsNoncurrentPolicy <> "" Then Me.txtAssetsNoncurrentPolicy.Text = sAssetsNoncurrentPolicy

                ' From here on, many combined texts are built from parts gated by the window's
                ' amount boxes rather than by chk columns. A part is appended when its box is
                ' non-empty, even if the column text itself is empty. In that case the part adds
                ' only a space, which the later Replace and Trim reduce.
                Dim sIntangibleAssetsPolicy = ""
                sTekst = rsTblPMReports("KostenOprichting_Tekst").ToString.Trim
                If Me.txtCostsIncorporationShareIssue.Text <> "" Then
                    sIntangibleAssetsPolicy = sIntangibleAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Goodwill_Tekst").ToString.Trim
                If Me.txtGoodwill.Text <> "" Then
                    sIntangibleAssetsPolicy = sIntangibleAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Ontwikkelingskosten_Tekst").ToString
                If Me.txtResearchAndDevelopmentCosts.Text <> "" Then
                    sIntangibleAssetsPolicy = sIntangibleAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Consessies/vergunningen/octrooien_Tekst").ToString
                If Me.txtPatentsTrademarksOtherRights.Text <> "" Then
                    sIntangibleAssetsPolicy = sIntangibleAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("VooruitbetaalImm_Tekst").ToString
                If Me.txtPrepaymentsIntangibleAssets.Text <> "" Then
                    sIntangibleAssetsPolicy = sIntangibleAssetsPolicy & " " & sTekst
                End If
                sIntangibleAssetsPolicy = sIntangibleAssetsPolicy.Replace("  ", " ")
                ' Hands the combined intangible-assets text to the helper along with the
                ' intangible amount box, the policy box and the clear flag. The text is trimmed
                ' here because it starts with a leading space.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtIntangibleAssets, Me.txtIntangibleAssetsPolicy, sIntangibleAssetsPolicy.Trim, bLeegmakenBijGeenBedrag)

                Dim sPropertyPlantEquipmentPolicy = ""
                sTekst = rsTblPMReports("Gebouwen en terreinen_Tekst").ToString.Trim
                If Me.txtLandAndBuildings.Text <> "" Then
                    sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy & " " & sTekst
                End If
                ' This column is read inside its own Try. A record without it, or a failing read,
                ' yields an empty part instead of aborting the whole import.
                Try
                    sTekst = rsTblPMReports("Vastgoedbeleggingen_Tekst").ToString.Trim
                Catch ex As Exception
                    sTekst = ""
                End Try
                ' Either of two amount boxes being filled is enough to include the
                ' investment-property part.
                If Me.txtInvestmentProperty.Text <> "" Or Me.txtLesseesInvestments.Text <> "" Then
                    sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Machines en installaties_Tekst").ToString.Trim
                If Me.txtMachinery.Text <> "" Then
                    sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Inventaris_Tekst").ToString.Trim
                If Me.txtFixturesAndFittings.Text <> "" Then
                    sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Transportmiddelen_Tekst").ToString.Trim
                If Me.txtCarsAndOtherTransportMeans.Text <> "" Then
                    sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Niet bedrijfsgebonden tallano_Tekst").ToString.Trim
                If Me.txtAssetsNotUsedInOperations.Text <> "" Then
                    sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy & " " & sTekst
                End If
                sPropertyPlantEquipmentPolicy = sPropertyPlantEquipmentPolicy.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtPropertyPlantEquipment, Me.txtPropertyPlantEquipmentPolicy, sPropertyPlantEquipmentPolicy.Trim, bLeegmakenBijGeenBedrag)

                ' Financial fixed assets: six amount-gated parts, collected the same way as the
                ' intangible and property texts.
                Dim sFinancialAssetsPolicy As String
                sFinancialAssetsPolicy = ""
                sTekst = rsTblPMReports("Te consolideren deelnemingen _Tekst").ToString.Trim
                If Me.txtInvestmentsGroupCompanies.Text <> "" Then
                    sFinancialAssetsPolicy = sFinancialAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Niet te consolideren deelnemingen_Tekst").ToString.Trim
                If Me.txtInvestmentsOther.Text <> "" Then
                    sFinancialAssetsPolicy = sFinancialAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Vorderingen op groepsmaatschappijen _Tekst").ToString.Trim
                If Me.txtReceivablesGroupCompaniesNoncurrent.Text <> "" Then
                    sFinancialAssetsPolicy = sFinancialAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Vorderingen op overige deelnemingen_Tekst").ToString.Trim
                ' The receivables-on-participations part is included when either related amount
                ' box is filled.
                If Me.txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text <> "" Or Me.txtReceivablesOtherRelatedPartiesNoncurrent.Text <> "" Then
                    sFinancialAssetsPolicy = sFinancialAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Overige effecten_Tekst").ToString.Trim
                If Me.txtSecuritiesOtherNoncurrent.Text <> "" Then
                    sFinancialAssetsPolicy = sFinancialAssetsPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Overige vorderingen fva_Tekst").ToString.Trim
                If Me.txtFinancialFixedAssetsOther.Text <> "" Then
                    sFinancialAssetsPolicy = sFinancialAssetsPolicy & " " & sTekst
                End If
                sFinancialAssetsPolicy = sFinancialAssetsPolicy.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsPolicy, sFinancialAssetsPolicy.Trim, bLeegmakenBijGeenBedrag)

                ' Single chk-gated text, following the same keep-unless-non-empty rule as the
                ' estimate and policy-change fields.
                If rsTblPMReports("chkVlottendeTallano") Then
                    sTekst = rsTblPMReports("VlottendeTallano_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtAssetsCurrentPolicy.Text = sTekst
                End If

                ' Inventories: some parts are themselves three columns joined with spaces. Empty
                ' columns can leave inner runs of spaces, which the two Replace calls below
                ' reduce.
                Dim sInventoriesPolicy As String
                sInventoriesPolicy = ""
                sTekst = rsTblPMReports("Grond- en hulpstoffen_Tekst").ToString.Trim
                If Me.txtInventoryRawMaterialsConsumables.Text <> "" Then
                    sInventoriesPolicy = sInventoriesPolicy & " " & sTekst
                End If
                ' Three texts joined into one part. Example: "A", "" and "C" give "A  C". Trim
                ' only removes spaces at the ends.
                sTekst = (rsTblPMReports("Onderhanden werk_Tekst").ToString.Trim & " " & rsTblPMReports("Onderhanden werk_Tekst2").ToString.Trim & " " & rsTblPMReports("Halffabrikaten_Tekst").ToString.Trim).Trim
                If Me.txtWorkInProgress.Text <> "" Then
                    sInventoriesPolicy = sInventoriesPolicy & " " & sTekst
                End If
                sTekst = (rsTblPMReports("Gereed product_Tekst").ToString.Trim & " " & rsTblPMReports("Handelsgoederen_Tekst").ToString.Trim & " " & rsTblPMReports("Emballage_Tekst").ToString.Trim).Trim
                If Me.txtInventoryFinishedTradeGoods.Text <> "" Then
                    sInventoriesPolicy = sInventoriesPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Vooruitbetalingen_Tekst").ToString.Trim
                If Me.txtPrepaymentsInventories.Text <> "" Then
                    sInventoriesPolicy = sInventoriesPolicy & " " & sTekst
                End If
                ' Three spaces are replaced before two. Example: "   " becomes " ", whereas
                ' replacing two spaces first would turn "   " into "  ". Doing both in this order
                ' reduces runs of three or four spaces to one.
                sInventoriesPolicy = sInventoriesPolicy.Replace("   ", " ")
                sInventoriesPolicy = sInventoriesPolicy.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtInventories, Me.txtInventoriesPolicy, sInventoriesPolicy.Trim, bLeegmakenBijGeenBedrag)

                ' Construction contracts are handled inline rather than through the helper. The
                ' column read is wrapped in Try, so a missing column leaves the text empty.
                Dim sConstructionContractsPolicy As String
                sConstructionContractsPolicy = ""
                Try
                    sConstructionContractsPolicy = rsTblPMReports("Onderhanden projecten_Tekst").ToString.Trim
                Catch ex As Exception

                End Try
                ' The text is written when at least one amount box is filled and the text is
                ' non-empty. It is cleared only when both amount boxes are empty and the clear
                ' flag is set. Every other case, such as filled amounts with an empty text, leaves
                ' the policy box unchanged.
                If (Me.txtConstructionContractsAssets.Text <> "" Or Me.txtConstructionContractsLiabilities.Text <> "") And sConstructionContractsPolicy <> "" Then
                    Me.txtConstructionContractsPolicy.Text = sConstructionContractsPolicy
                ElseIf Me.txtConstructionContractsAssets.Text = "" And Me.txtConstructionContractsLiabilities.Text = "" And bLeegmakenBijGeenBedrag = True Then
                    Me.txtConstructionContractsPolicy.Text = ""
                End If

                ' Single-column texts from here are passed to the helper without Trim.
                sTekst = rsTblPMReports("Vorderingen korte termijn_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtReceivables, Me.txtReceivablesPolicy, sTekst, bLeegmakenBijGeenBedrag)

                ' Accrued income always receives an empty text, so its policy box depends only on
                ' what the helper does with an empty text and the flag.
                sTekst = ""
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccruedIncome, Me.txtAccruedIncomePolicy, sTekst, bLeegmakenBijGeenBedrag)

                sTekst = rsTblPMReports("Effecten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtSecurities, Me.txtSecuritiesPolicy, sTekst, bLeegmakenBijGeenBedrag)

                sTekst = rsTblPMReports("Liquide middelen_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtCashAndCashEquivalents, Me.txtCashAndCashEquivalentsPolicy, sTekst, bLeegmakenBijGeenBedrag)

                ' Single chk-gated text for the equity-and-liabilities heading, with the same
                ' keep-unless-non-empty rule.
                If rsTblPMReports("chkPassiva") Then
                    sTekst = rsTblPMReports("Passiva_Tekst").ToString.Trim
                    If sTekst <> "" Then Me.txtEquityAndLiabilitiesPolicy.Text = sTekst
                End If

                ' Equity: up to five parts, the revaluation part being two columns joined, gated
                ' by the reserve amount boxes.
                Dim sEquityPolicy As String
                sEquityPolicy = ""
                sTekst = rsTblPMReports("Agio reserve_Tekst").ToString.Trim
                If Me.txtSharePremium.Text <> "" Then
                    sEquityPolicy = sEquityPolicy & " " & sTekst
                End If
                sTekst = (rsTblPMReports("Herwaarderingsreserve_Tekst").ToString & " " & rsTblPMReports("Herwaarderingsreserve_Tekst2").ToString).Trim
                If Me.txtRevaluationReserve.Text <> "" Then
                    sEquityPolicy = sEquityPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Wettelijke reserve_Tekst").ToString.Trim
                If Me.txtLegalReserves.Text <> "" Then
                    sEquityPolicy = sEquityPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Statutaire reserves_Tekst").ToString.Trim
                If Me.txtStatutoryReserves.Text <> "" Then
                    sEquityPolicy = sEquityPolicy & " " & sTekst
                End If
                ' The retained-earnings part is chosen by the sign of the amount box. It is
                ' skipped when the box is empty or IsNumeric rejects it.
                Dim sRetainedEarnings As String = Me.txtRetainedEarnings.Text
                If sRetainedEarnings <> "" And IsNumeric(sRetainedEarnings) = True Then
                    ' Example: "-1500" converts to -1500, below zero, so the negative-reserve text
                    ' is taken. "0" and "2500" take the normal text.
                    If CDbl(sRetainedEarnings) < 0 Then
                        sTekst = rsTblPMReports("Algemene reserve Negatief_Tekst").ToString.Trim
                    Else
                        sTekst = rsTblPMReports("Algemene reserve_Tekst").ToString.Trim
                    End If
                    sEquityPolicy = sEquityPolicy & " " & sTekst
                End If
                sEquityPolicy = sEquityPolicy.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityPolicy, sEquityPolicy.Trim, bLeegmakenBijGeenBedrag)

                sTekst = rsTblPMReports("Langlopende schulden_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesNoncurrent, Me.txtLiabilitiesNoncurrentPolicy, sTekst, bLeegmakenBijGeenBedrag)

                sTekst = rsTblPMReports("Kortlopende schulden_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentPolicy, sTekst, bLeegmakenBijGeenBedrag)

                ' Income-statement policies: two chk-gated parts, joined and cleaned like the
                ' general paragraph, written only when non-empty.
                Dim sAccountingPoliciesIncomeStatement As String
                sAccountingPoliciesIncomeStatement = ""
                If rsTblPMReports("chkResultaatbepalingAlgemeen") Then
                    sTekst = rsTblPMReports("ResultaatbepalingAlgemeen_Tekst").ToString.Trim
                    sAccountingPoliciesIncomeStatement = sAccountingPoliciesIncomeStatement & " " & sTekst
                End If
                If rsTblPMReports("chkOmzetverantwoording") Then
                    sTekst = rsTblPMReports("Omzetverantwoording_Tekst").ToString.Trim
                    sAccountingPoliciesIncomeStatement = sAccountingPoliciesIncomeStatement & " " & sTekst
                End If
                sAccountingPoliciesIncomeStatement = sAccountingPoliciesIncomeStatement.Replace("  ", " ").Trim
                If sAccountingPoliciesIncomeStatement <> "" Then Me.txtAccountingPoliciesIncomeStatement.Text = sAccountingPoliciesIncomeStatement

                ' Operating income: three amount-gated parts, each included when its amount box is
                ' non-empty.
                Dim sOperatingIncomePolicy As String
                sOperatingIncomePolicy = ""
                sTekst = rsTblPMReports("Netto omzet_Tekst").ToString.Trim
                If Me.txtNetRevenue.Text <> "" Then
                    sOperatingIncomePolicy = sOperatingIncomePolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Mutatie onderhanden werk_Tekst").ToString.Trim
                If Me.txtChangesInventoriesWorkInProgress.Text <> "" Then
                    sOperatingIncomePolicy = sOperatingIncomePolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Overige bedrijfsopbrengsten_Tekst").ToString.Trim
                If Me.txtOperatingIncomeOther.Text <> "" Then
                    sOperatingIncomePolicy = sOperatingIncomePolicy & " " & sTekst
                End If
                sOperatingIncomePolicy = sOperatingIncomePolicy.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomePolicy, sOperatingIncomePolicy.Trim, bLeegmakenBijGeenBedrag)

                ' Operating expenses: five amount-gated parts. The cost-of-sales part is two
                ' columns joined, and the impairment part is included when either of its two
                ' amount boxes is filled.
                Dim sOperatingExpensesPolicy As String
                sOperatingExpensesPolicy = ""
                sTekst = (rsTblPMReports("Kostprijs van de omzet_Tekst").ToString & " " & rsTblPMReports("Kostprijs van de omzet_Tekst2").ToString).Trim
                If Me.txtCostsRawMaterialsConsumables.Text <> "" Then
                    sOperatingExpensesPolicy = sOperatingExpensesPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("SalarissenSocialeLasten_Tekst").ToString.Trim
                If Me.txtEmployeeBenefitsExpenses.Text <> "" Then
                    sOperatingExpensesPolicy = sOperatingExpensesPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Afschrijvingskosten_Tekst").ToString.Trim
                If Me.txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                    sOperatingExpensesPolicy = sOperatingExpensesPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("Bijzondere waardeveranderingen_Tekst").ToString.Trim
                If Me.txtChangesInValueIntangibleTangibleAssets.Text <> "" Or Me.txtImpairmentCurrentAssets.Text <> "" Then
                    sOperatingExpensesPolicy = sOperatingExpensesPolicy & " " & sTekst
                End If
                sTekst = rsTblPMReports("OverigeBedrijfskosten_Tekst").ToString.Trim
                If Me.txtOperatingExpensesOther.Text <> "" Then
                    sOperatingExpensesPolicy = sOperatingExpensesPolicy & " " & sTekst
                End If
                ' Same three-then-two space reduction as for inventories, since the two-column
                ' part can add an extra inner space.
                sOperatingExpensesPolicy = sOperatingExpensesPolicy.Replace("   ", " ")
                sOperatingExpensesPolicy = sOperatingExpensesPolicy.Replace("  ", " ")

                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesPolicy, sOperatingExpensesPolicy.Trim, bLeegmakenBijGeenBedrag)

                ' This reads the same column as the group-companies part of the financial assets
                ' text, now for the share-in-results policy.
                sTekst = rsTblPMReports("Te consolideren deelnemingen _Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtShareInResultsParticipatingInterests, Me.txtShareInResultsParticipatingInterestsPolicy, sTekst, bLeegmakenBijGeenBedrag)

                ' One column feeds both the extraordinary income and the extraordinary expenses
                ' policy. Each call gets its own amount box, so the two boxes can end up in
                ' different states.
                sTekst = rsTblPMReports("Buitengewone baten en buitengewone lasten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryIncome, Me.txtExtraordinaryIncomePolicy, sTekst, bLeegmakenBijGeenBedrag)
                sTekst = rsTblPMReports("Buitengewone baten en buitengewone lasten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryExpenses, Me.txtExtraordinaryExpensesPolicy, sTekst, bLeegmakenBijGeenBedrag)
            Loop
        Catch ex As Exception
            ' Shows the exception message and ends the row loop. Boxes set before the failure keep
            ' their new values.
            System.Windows.MessageBox.Show("Fout bij het importeren van de grondslagen: " & ex.Message)
        End Try

        ' Runs after both normal completion and a caught failure, so the reader from the query
        ' loop is closed either way.
        rsTblPMReports.Close()
    End Sub

End Class
End Namespace
