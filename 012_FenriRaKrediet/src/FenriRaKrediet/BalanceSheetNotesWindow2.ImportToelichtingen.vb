' Copies stored disclosure texts for the current relation into this window's text boxes, and adds
' rows for participating interests to a table of multiple balance-sheet disclosures.
' ImportRecordToelichtingenBalansWenv reads one row per note line. Some rows go straight into a
' single disclosure box. Others are collected into combined texts that are written after the loop.
' Every box write goes through VullenOfLeegmakenToelichtingOfGrondslag, which only fills a
' disclosure when its amount box is not empty. Every import method returns at once when
' pub_iRelatieID is 0, and each reads the amount boxes as they are when it is called.
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' The two flags limit the import to balance rows (iTBV 8 and 9) and/or income statement rows
    ''' (iTBV 10). When bLeegmakenBijGeenBedrag is True, rows with empty text are processed as well,
    ''' and a disclosure whose amount box is empty is cleared rather than left as it was.
    ''' </summary>
    Private Sub ImportRecordToelichtingenBalansWenv(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean, Optional ByVal bLeegmakenBijGeenBedrag As Boolean = False)

        ' A relation ID of 0 means no relation is loaded, so nothing is read and no box changes.
        If pub_iRelatieID = 0 Then Exit Sub

        ' The SELECT is built in PMfuncties, and the loop below expects it to return the columns
        ' iTBV, SubID and txtTekstvak.
        Dim sImportSQL As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(pub_iRelatieID)

        'open recordset
        Dim rsImport_Balans_Wenv As Data.Odbc.OdbcDataReader = _database.GetReader(sImportSQL)

        ' These two boxes are the target pair for the current row. They stay Nothing for rows that
        ' only add text to a combined text or that map to nothing.
        Dim myTextboxBalansOfWenv As TextBox = Nothing
        Dim myTextBoxToelichtingOfGrondslag As TextBox = Nothing
        Dim sTekst As String = ""

        ' Each accumulator collects the texts of several SubIDs, each added with a leading space.
        ' After the loop they are trimmed and written to one summary disclosure. For example,
        ' texts "A" then "B" give " A B", which is written as "A B".
        Dim sPassiviaTekst As String = ""
        Dim sTallanoTekst As String = ""
        'Reserves
        Dim sReservesResultatenTekst As String = ""
        Dim sVoorzieningenSchuldenTekst As String = ""
        Dim sBedrijfslastenTekst As String = ""
        Dim sTotalResultTekst As String = ""
        Dim sNetResultAfterTaxTekst As String = ""

        Try

            While rsImport_Balans_Wenv.Read

                ' The target pair is reset on every row so that a row with no mapping cannot write
                ' into the boxes chosen for the previous row.
                myTextboxBalansOfWenv = Nothing
                myTextBoxToelichtingOfGrondslag = Nothing
                sTekst = ""

                ' A database NULL in iTBV or SubID makes this conversion throw. The Catch below
                ' then ends the whole loop, and rows not yet read are ignored.
                Dim iTblToelichtingen As Integer = rsImport_Balans_Wenv("iTBV")
                Dim iSubID As Integer = rsImport_Balans_Wenv("SubID")

                ' Calling ToString on a DBNull text gives "", so a NULL text is treated the same
                ' as an empty one.
                sTekst = rsImport_Balans_Wenv("txtTekstvak").ToString.Trim
                ' Empty texts are skipped unless clearing mode is on. In clearing mode they still
                ' reach the mappings, so that boxes whose amount is empty can be cleared.
                If sTekst = "" And bLeegmakenBijGeenBedrag = False Then
                    Continue While
                End If

                ' iTBV 8 holds the asset lines. SubIDs that appear here but not in the branches
                ' below are read and then ignored.
                If iTblToelichtingen = 8 And bImportBalansvelden Then
                    If iSubID = 1 Then
                        'Intangible assets
                        myTextboxBalansOfWenv = Me.txtIntangibleAssets
                        myTextBoxToelichtingOfGrondslag = Me.txtIntangibleAssetsDisclosure
                    ElseIf iSubID = 2 Then
                        'Property plant equipment
                        myTextboxBalansOfWenv = Me.txtPropertyPlantEquipment
                        myTextBoxToelichtingOfGrondslag = Me.txtPropertyPlantEquipmentDisclosure

                    ElseIf iSubID = 4 Then
                        'Construction contracts assets(onderhanden werk)

                    ElseIf iSubID = 5 Then
                        'Inventories
                        myTextboxBalansOfWenv = Me.txtInventories
                        myTextBoxToelichtingOfGrondslag = Me.txtInventoriesDisclosure

                    ElseIf iSubID = 6 Then
                        'Constructioncontracts ook liabilities maken
                        If (txtConstructionContractsAssets.Text <> "" And sTekst <> "") _
                        Or (txtConstructionContractsLiabilities.Text <> "" And sTekst <> "") Then
                            ' Construction contracts have two amount boxes, assets and
                            ' liabilities, that share one disclosure. For that reason this pair is
                            ' handled here directly instead of through the helper: the text is
                            ' written if either amount is filled, and cleared only when both are
                            ' empty and clearing mode is on.
                            txtConstructionContractsDisclosure.Text = sTekst
                        ElseIf txtConstructionContractsAssets.Text = "" _
                        And txtConstructionContractsLiabilities.Text = "" _
                        And bLeegmakenBijGeenBedrag = True Then
                            txtConstructionContractsDisclosure.Text = ""
                        End If

                    ElseIf iSubID = 7 Then
                        'Receivables
                        myTextboxBalansOfWenv = Me.txtReceivables
                        myTextBoxToelichtingOfGrondslag = Me.txtReceivablesDisclosure

                    ElseIf iSubID = 8 Then
                        'Accrued income
                        myTextboxBalansOfWenv = Me.txtAccruedIncome
                        myTextBoxToelichtingOfGrondslag = Me.txtAccruedIncomeDisclosure

                    ElseIf iSubID = 9 Then
                        'Securities
                        myTextboxBalansOfWenv = Me.txtSecurities
                        myTextBoxToelichtingOfGrondslag = Me.txtSecuritiesDisclosure

                    ElseIf iSubID = 10 Then
                        'Cash and cash equivalents
                        myTextboxBalansOfWenv = Me.txtCashAndCashEquivalents
                        myTextBoxToelichtingOfGrondslag = Me.txtCashAndCashEquivalentsDisclosure

                    ElseIf iSubID = 3 Then
                        ' This text is also mapped directly below. The combined sTallanoTekst is
                        ' written to the same disclosure box after the loop and replaces it
                        ' whenever that text is not empty.
                        If txtFinancialAssets.Text <> "" Then
                            'Financial assets naar Investments in participating interests
                            sTallanoTekst &= " " & sTekst
                        End If
                        ' SubID 3 also sets the direct pair, so its text is written at once. The
                        ' post-loop write of sTallanoTekst to the same disclosure comes later and
                        ' overrides it.
                        myTextboxBalansOfWenv = Me.txtFinancialAssets
                        myTextBoxToelichtingOfGrondslag = Me.txtFinancialAssetsDisclosure

                    ElseIf iSubID = 11 Then
                        ' SubIDs 11 and 13 only feed the combined financial assets text, and only
                        ' when their own amount box is filled. A row whose amount box is empty
                        ' therefore adds nothing.
                        If txtInvestmentsInParticipatingInterestsInGroupCompanies.Text <> "" Then
                            'Investments in participating interests in group companies naar Investments in participating interests
                            sTallanoTekst &= " " & sTekst
                        End If

                    ElseIf iSubID = 13 Then
                        'Investments other naar Investments in participating interests
                        If txtInvestmentsOther.Text <> "" Then sTallanoTekst &= " " & sTekst

                    End If
                ElseIf iTblToelichtingen = 9 And bImportBalansvelden Then
                    ' Under iTBV 9, SubIDs 1 to 10 (equity and its reserves) all collect into
                    ' sPassiviaTekst, which ends up in txtEquityDisclosure. SubIDs 13 and 14
                    ' collect into the current liabilities disclosure.
                    If iSubID = 1 Then
                        'Equity
                        If txtEquity.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 2 Then
                        'Share capital
                        If txtShareCapital.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 3 Then
                        'Equity business naturalpersons
                        If txtEquityBusinessNaturalPersons.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 4 Then
                        'Share premium
                        If txtSharePremium.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 5 Then
                        'Revaluation reserve
                        If txtRevaluationReserve.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 6 Then
                        'Legal reserves
                        If txtLegalReserves.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 7 Then
                        'Statutory reserves 
                        If txtStatutoryReserves.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 8 Then
                        'Retained earnings
                        If txtRetainedEarnings.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 9 Then
                        'Result for the year
                        If txtResultForTheYear.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 10 Then
                        'Reserves Other
                        If txtReservesOther.Text <> "" Then sPassiviaTekst &= " " & sTekst

                    ElseIf iSubID = 11 Then
                        'Provisions
                        myTextboxBalansOfWenv = Me.txtProvisions
                        ' Provisions, non-current liabilities, noncontrolling interest and group
                        ' equity each map one-to-one to their own disclosure box.
                        myTextBoxToelichtingOfGrondslag = Me.txtProvisionsDisclosure

                    ElseIf iSubID = 12 Then
                        'Liabilities Noncurrent
                        myTextboxBalansOfWenv = Me.txtLiabilitiesNoncurrent
                        myTextBoxToelichtingOfGrondslag = Me.txtLiabilitiesNoncurrentDisclosure

                    ElseIf iSubID = 13 Then
                        'Liabilities Current naar Liabilities
                        If txtLiabilitiesCurrent.Text <> "" Then sVoorzieningenSchuldenTekst &= " " & sTekst

                    ElseIf iSubID = 14 Then
                        'Accruals and deferred income Current naar Liabilities
                        If txtAccrualsAndDeferredIncomeCurrent.Text <> "" Then sVoorzieningenSchuldenTekst &= " " & sTekst

                    ElseIf iSubID = 69 Then
                        'NoncontrollingInterest
                        myTextboxBalansOfWenv = Me.txtNoncontrollingInterest
                        myTextBoxToelichtingOfGrondslag = Me.txtNoncontrollingInterestDisclosure

                    ElseIf iSubID = 70 Then
                        'EquityGroup
                        myTextboxBalansOfWenv = Me.txtEquityGroup
                        myTextBoxToelichtingOfGrondslag = Me.txtEquityGroupDisclosure

                    ElseIf iSubID = 81 Then
                        ' SubID 81 is used only when the active legal form is neither of the two
                        ' named forms. Its text then becomes the results appropriation proposal,
                        ' under the same condition that the equity amount is filled.
                        If Me.sActieveRechtsvorm <> "Besloten vennootschap" _
                        And Me.sActieveRechtsvorm <> "Naamloze vennootschap" Then
                            myTextboxBalansOfWenv = Me.txtEquity
                            myTextBoxToelichtingOfGrondslag = Me.txtResultsAppropriationProposal
                        End If

                    End If
                ElseIf iTblToelichtingen = 10 And bImportWenvvelden Then

                    ' Under iTBV 10, SubIDs are gathered into four groups: operating income (1, 2,
                    ' 4), operating expenses (3, 5 to 10, 65), financial result (13, 14, 16, 66,
                    ' 69) and net result after tax (15, 17, 18, 23, 67). SubIDs 11, 12 and 68 map
                    ' directly. SubID 23 maps directly and also adds to its group.
                    If iSubID = 1 Then
                        'Net revenue
                        If txtNetRevenue.Text <> "" Then sReservesResultatenTekst &= " " & sTekst

                    ElseIf iSubID = 2 Then
                        'Changes in inventories work in progress
                        If txtChangesInventoriesWorkInProgress.Text <> "" Then sReservesResultatenTekst &= " " & sTekst

                    ElseIf iSubID = 4 Then
                        'Operating income other
                        If txtOperatingIncomeOther.Text <> "" Then sReservesResultatenTekst &= " " & sTekst

                    ElseIf iSubID = 3 Then
                        'Costs of raw materials and consumables
                        If txtCostsRawMaterialsConsumables.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 5 Then
                        'Wages and salaries
                        If txtWagesSalaries.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 6 Then
                        'Social security contributions
                        If txtSocialSecurityContributions.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 7 Then
                        'Pension costs
                        If txtPensionCosts.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 8 Then
                        'Depreciation property plant equipment amortisation intangible assets
                        If txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 9 Then
                        'Changes in value intangible assets material fixed assets
                        If txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 10 Then
                        'Operating expenses other
                        If txtOperatingExpensesOther.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 65 Then
                        'Wages salaries and social security charges
                        If txtWagesSalariesSocialSecurityCharges.Text <> "" Then sBedrijfslastenTekst &= " " & sTekst

                    ElseIf iSubID = 11 Then
                        'Interest income and related income
                        myTextboxBalansOfWenv = Me.txtInterestIncomeRelatedIncome
                        myTextBoxToelichtingOfGrondslag = Me.txtInterestIncomeRelatedIncomeDisclosure

                    ElseIf iSubID = 12 Then
                        'Interest expenses and related expenses
                        myTextboxBalansOfWenv = Me.txtInterestExpensesRelatedExpenses
                        myTextBoxToelichtingOfGrondslag = Me.txtInterestExpensesRelatedExpensesDisclosure

                    ElseIf iSubID = 13 Then
                        'Income from non-current securities
                        If txtIncomeReceivablesNoncurrentSecurities.Text <> "" Then sTotalResultTekst &= " " & sTekst

                    ElseIf iSubID = 14 Then
                        'Changes in the value of financial assets and securities
                        If txtChangesValueFinancialAssetsSecurities.Text <> "" Then sTotalResultTekst &= " " & sTekst

                    ElseIf iSubID = 16 Then
                        'ResultBeforeTaxOrdinaryActivities
                        If txtResultBeforeTaxOrdinaryActivities.Text <> "" Then sTotalResultTekst &= " " & sTekst

                    ElseIf iSubID = 66 Then
                        ' SubID 66 has no amount box of its own. It is appended when any of the
                        ' five financial-result amounts is filled. For example, if only the
                        ' exchange differences box has an amount, the text is still included.
                        If txtInterestIncomeRelatedIncome.Text <> "" _
                        Or txtInterestExpensesRelatedExpenses.Text <> "" _
                        Or txtIncomeReceivablesNoncurrentSecurities.Text <> "" _
                        Or txtChangesValueFinancialAssetsSecurities.Text <> "" _
                        Or txtForeignCurrencyExchangeDifferences.Text <> "" Then _
                            sTotalResultTekst &= " " & sTekst

                    ElseIf iSubID = 69 Then
                        'Foreign Currency Exchange Differences
                        If txtForeignCurrencyExchangeDifferences.Text <> "" Then sTotalResultTekst &= " " & sTekst

                    ElseIf iSubID = 15 Then
                        'Share in results participating interests
                        If txtShareInResultsParticipatingInterests.Text <> "" Then sNetResultAfterTaxTekst &= " " & sTekst

                    ElseIf iSubID = 17 Then
                        'Income tax expense ordinary activities
                        If txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then sNetResultAfterTaxTekst &= " " & sTekst

                    ElseIf iSubID = 18 Then
                        'ResultAfterTaxOrdinaryActivities
                        sNetResultAfterTaxTekst &= " " & sTekst

                    ElseIf iSubID = 67 Then
                        'ShareInResultsParticipatingInterests
                        If txtShareInResultsParticipatingInterests.Text <> "" Then sNetResultAfterTaxTekst &= " " & sTekst

                    ElseIf iSubID = 68 Then
                        'Result attributable noncontrolling interest
                        myTextboxBalansOfWenv = Me.txtResultAttributableNoncontrollingInterest
                        ' SubID 18 is appended without checking any amount box, unlike the other
                        ' members of this group.
                        myTextBoxToelichtingOfGrondslag = Me.txtResultAttributableNoncontrollingInterestDisclosure

                    ElseIf iSubID = 23 Then
                        'Net result after tax
                        myTextboxBalansOfWenv = Me.txtNetResultAfterTax
                        ' SubID 23 writes its text directly to the net result after tax
                        ' disclosure. It also adds the text to sNetResultAfterTaxTekst when
                        ' txtTotalResult has an amount.
                        myTextBoxToelichtingOfGrondslag = Me.txtNetResultAfterTaxDisclosure

                        'Dit hoort eigenlijk niet hier maar wel importeren:
                        If txtTotalResult.Text <> "" Then sNetResultAfterTaxTekst &= " " & sTekst

                    End If

                End If

                ' A pair is written only when both boxes were set by a branch. Rows that only add
                ' to a combined text fall through here.
                If Not myTextboxBalansOfWenv Is Nothing _
                And Not myTextBoxToelichtingOfGrondslag Is Nothing Then
                    ' The helper decides between filling, clearing and leaving as is, based on the
                    ' amount box and clearing mode. It is called once per mapped row, so a later
                    ' row with the same mapping overwrites an earlier one.
                    VullenOfLeegmakenToelichtingOfGrondslag(myTextboxBalansOfWenv, myTextBoxToelichtingOfGrondslag, sTekst, bLeegmakenBijGeenBedrag)
                End If

            End While

        Catch ex As Exception

        End Try
        ' The reader is closed after the loop whether it ended normally or through the Catch.
        rsImport_Balans_Wenv.Close()

        ' These combined writes run after all rows have been read, so each summary disclosure gets
        ' the complete joined text. The financial assets write replaces any text placed in that
        ' box directly by SubID 3, as long as the joined text is not empty and the amount is
        ' filled.
        If bImportBalansvelden = True Then

            'Financial fixed assets [TextBox Financial assets naar TextBox Investments in participating interests]
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsDisclosure, sTallanoTekst.Trim, bLeegmakenBijGeenBedrag)

            'Equity naar Reserves
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityDisclosure, sPassiviaTekst.Trim, bLeegmakenBijGeenBedrag)

            'Liabilities current
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentDisclosure, sVoorzieningenSchuldenTekst.Trim, bLeegmakenBijGeenBedrag)
        End If

        ' sTotalResultTekst is written twice: to the result before tax disclosure, and, keyed on
        ' txtTotalResult, to the ordinary activities result disclosure. sNetResultAfterTaxTekst is
        ' also written twice: to the after-tax ordinary activities disclosure, and, keyed on
        ' txtTotalResult again, to the total result disclosure. Each of these writes follows the
        ' helper's rules separately.
        If bImportWenvvelden = True Then

            'Operating income naar Net revenue
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomeDisclosure, sReservesResultatenTekst.Trim, bLeegmakenBijGeenBedrag)

            'Operating income naar Operational expenses
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesDisclosure, sBedrijfslastenTekst.Trim, bLeegmakenBijGeenBedrag)

            'ResultBeforeTaxOrdinaryActivities
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultBeforeTaxOrdinaryActivities, Me.txtResultBeforeTaxOrdinaryActivitiesDisclosure, sTotalResultTekst.Trim, bLeegmakenBijGeenBedrag)

            'Tekst omschrijving  van  Totalresult overschrijven
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtTotalResult, Me.txtResultOrdinaryActivitiesDisclosure, sTotalResultTekst.Trim, bLeegmakenBijGeenBedrag)

            'Net result after tax naar NetResultAfterTaxOrdinaryActivities
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultAfterTax, Me.txtResultAfterTaxOrdinaryActivitiesDisclosure, sNetResultAfterTaxTekst.Trim, bLeegmakenBijGeenBedrag)

            'Net result after tax naar NetResultAfterTax
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtTotalResult, Me.txtTotalResultDisclosure, sNetResultAfterTaxTekst.Trim, bLeegmakenBijGeenBedrag)

        End If

    End Sub
    ''' <summary>
    ''' This method is the single rule for writing a disclosure that belongs to an amount box, and
    ''' both the row loop and the post-loop summary writes use it.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(ByVal myTextBoxBalansOfWenv As TextBox, ByVal myTextBoxToelichtingOfGrondslag As TextBox, ByVal sTekst As String, ByVal bLeegmakenBijGeenBedrag As Boolean)
        ' If either box is missing the call does nothing, so callers may pass pairs whose boxes
        ' are Nothing.
        If Not myTextBoxBalansOfWenv Is Nothing And Not myTextBoxToelichtingOfGrondslag Is Nothing Then
            sTekst = sTekst.Trim
            ' The text is written only when the amount box is filled and the trimmed text is not
            ' empty. For example, amount "100" with text "Zie bijlage" writes the text, while
            ' amount "100" with an empty text leaves the existing disclosure unchanged.
            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            ElseIf myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag = True Then
                ' Clearing happens only in clearing mode and only when the amount box is empty.
                ' With amount "" and the flag False, the old disclosure stays.
                myTextBoxToelichtingOfGrondslag.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Imports general note texts, such as going concern, subsequent events and employees. Each
    ''' SubID is written directly to a fixed box, without any amount check.
    ''' </summary>
    Private Sub ImportRecordToelichtingenAlgemeen()

        If pub_iRelatieID = 0 Then Exit Sub

        ' This flag controls whether the going concern rows (SubIDs 1, 2 and 4) are copied at all.
        Dim bOnzekerheidContinuiteit As Boolean = False

        Try
            ' If reading the flag fails, it stays False, and the going concern texts are then
            ' skipped.
            bOnzekerheidContinuiteit = _database.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & pub_iRelatieID, False)
        Catch ex As Exception

        End Try

        ' The query comes from PMfuncties and must supply the columns txtTekstvak and SubID.
        Dim sImportSQL As String = PMfuncties.HaalSqlImportRecordToelichtingenAlgemeen(pub_iRelatieID)

        'open recordset
        Dim rsImport As Data.Odbc.OdbcDataReader = _database.GetReader(sImportSQL)

        Dim sTekst As String = ""

        Try

            While rsImport.Read

                ' Empty texts are always skipped here, so this import never clears a box. It only
                ' overwrites boxes with text that is not empty.
                sTekst = rsImport("txtTekstvak").ToString.Trim
                If sTekst = "" Then
                    Continue While
                End If
                Dim iSubID As Integer = rsImport("SubID")


                'Onzekerheid bij going concern is gekoppeld aan de aanduiding in de tool
                'Kopieren alleen als dit is aangeduid
                If bOnzekerheidContinuiteit = True Then
                    ' SubID 3 is matched but deliberately does nothing. SubIDs outside the listed
                    ' ones are ignored.
                    If iSubID = 1 Then
                        'GoingConcernDisclosure
                        Me.txtGoingConcernDisclosure.Text = sTekst
                    ElseIf iSubID = 2 Then
                        'GoingConcernUncertaintiesEntityAbilityToContinueAsGoingConcern
                        Me.txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern.Text = sTekst
                    ElseIf iSubID = 3 Then
                        'Geen veld in de toelichtingside: geen actie.
                    ElseIf iSubID = 4 Then
                        'GoingConcernEffectNotGoingConcernBasisOnEquityAndResults
                        Me.txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults.Text = sTekst
                    End If
                End If
                ' These SubIDs are copied whatever the going concern flag says. Because they use a
                ' separate If, a row is checked against both lists.
                If iSubID = 5 Then
                    'Deviations regulation based on true and fair view disclosure
                    Me.txtDeviationsRegulationsBasedTrueAndFairViewDisclosure.Text = sTekst
                ElseIf iSubID = 11 Then
                    'Discontinued operations
                    Me.txtDiscontinuedOperationsDisclosure.Text = sTekst
                ElseIf iSubID = 12 Then
                    'MergersAcquisitions
                    Me.txtMergersAcquisitionsDisclosure.Text = sTekst
                ElseIf iSubID = 17 Then
                    'Average number of employees
                    Me.txtAverageNumberEmployeesDisclosure.Text = sTekst
                ElseIf iSubID = 20 Then
                    'Remuneration managing supervisory directors exemption description
                    Me.txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Text = sTekst
                ElseIf iSubID = 21 Then
                    'Loans advances and guarantees to board members
                    Me.txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Text = sTekst
                ElseIf iSubID = 26 Then
                    'Subsequent events
                    Me.txtSubsequentEvents.Text = sTekst
                End If
            End While

        Catch ex As Exception

        End Try
        ' The reader is closed after the loop, also when an exception ended it early.
        rsImport.Close()

    End Sub

    ''' <summary>
    ''' Sets the contingent liabilities disclosure from a text built by PMfuncties for this
    ''' relation. It then adds the participating interest rows, so calling it twice adds those rows
    ''' twice.
    ''' </summary>
    Private Sub ImportRecordToelichtingBalans()
        If pub_iRelatieID = 0 Then Exit Sub

        ' The returned text replaces the box content as it is, even when it is empty.
        Me.txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, pub_iRelatieID, False)

        ImportDeelnemingen()
    End Sub
    ''' <summary>
    ''' Turns each participating interest of at least 20 percent into a new row of
    ''' virtualPMdtToelichtingBalansMeervoudig, with name, location, registration number, share, and
    ''' equity and result taken from ledger subcodes. Rows already in that table are not checked for
    ''' duplicates.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If pub_iRelatieID = 0 Then Exit Sub

        Dim sSQL As String = PMfuncties.HaalSqlImportDeelnemingen(pub_iRelatieID)
        Dim dtDeelnemingen As New DataTable
        _database.GetData(sSQL, dtDeelnemingen)

        ' If there are no participations, the table is left untouched.
        If dtDeelnemingen.Rows.Count = 0 Then Exit Sub

        For Each drDeelneming As DataRow In dtDeelnemingen.Select("")
            '>=20% leidt tot "Ja"
            Dim dPercentage As Double = 0
            Try
                ' A percentage that is missing or cannot be converted leaves 0, so that row is
                ' skipped by the 20 percent check below.
                dPercentage = drDeelneming("Percentage")
            Catch ex As Exception
            End Try
            ' The threshold is inclusive: 20 is kept and 19.99 is skipped.
            If dPercentage < 20 Then Continue For

            Dim sLegalEntityName As String = ""
            Dim sLegalEntityLocation As String = ""
            Dim sKvkNummer As String = ""
            ' A flagged record points to another relation in the system through Dochter. Its name,
            ' registration number and city are then looked up in the NAW, customer and address
            ' tables. The city comes from the address with AdresTypeID 1.
            If CBool(drDeelneming("chkDeelnemingRecord")) Then
                Try
                    Dim iRelatieIDDochter As Long = drDeelneming("Dochter")
                    sLegalEntityName = _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iRelatieIDDochter, "")
                    sKvkNummer = _database.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iRelatieIDDochter, "")
                    Dim iAdresIDDochter As Integer = _database.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iRelatieIDDochter & " AND AdresTypeID=1", 0)
                    ' If any lookup throws, the values read so far are kept and the rest stay "".
                    ' If the name is still empty, the row is skipped.
                    sLegalEntityLocation = _database.GetValue("Plaats", "tblAdressen", "ID=" & iAdresIDDochter, "")
                Catch ex As Exception
                End Try
            Else
                ' Without the flag, the participation's own stored name, city and registration
                ' number are used.
                sLegalEntityName = drDeelneming("txtDeelnemingNaam").ToString
                sLegalEntityLocation = drDeelneming("txtDeelnemingVestPlaats").ToString
                sKvkNummer = drDeelneming("KvkNummer").ToString
            End If
            ' A participation without a name is never added, whichever source supplied it.
            If sLegalEntityName = "" Then Continue For

            ' TeCons decides whether the participation is consolidated. It selects the subcode
            ' table group (iTBV 2 for consolidated, 3 otherwise) and whether a reason for not
            ' consolidating is stored.
            Dim bConsolideren As Boolean = drDeelneming("TeCons")
            Dim sEquity As String = "0"
            Dim sResult As String = "0"
            ' Equity and result stay "0" unless both the year and the period are set.
            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                Dim iSubID As Integer = 0
                Try
                    iSubID = drDeelneming("iSubID")
                    Dim iTBV As Integer = 2
                    If Not bConsolideren Then iTBV = 3
                    ' This returns the first of four consecutive subcodes for the participation. A
                    ' value of 0 means none was found, and then equity and result stay "0".
                    Dim iBeginCode As Integer = _database.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTBV & " AND SubID=" & iSubID, "0")

                    If iBeginCode <> 0 Then
                        Dim sSubcodes As String = ""
                        ' For example, a begin code of 4100 gives "4100;4101;4102;4103" for
                        ' equity, and "4103" alone for the result. The last code is therefore
                        ' counted in both.
                        sSubcodes = iBeginCode.ToString & ";" & (iBeginCode + 1).ToString & ";" & (iBeginCode + 2).ToString & ";" & (iBeginCode + 3).ToString

                        ' An empty balance is turned into "0" so that the row always holds a
                        ' number text.
                        sEquity = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                        If sEquity = "" Then sEquity = "0"

                        sSubcodes = (iBeginCode + 3).ToString
                        sResult = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                        If sResult = "" Then sResult = "0"
                    End If

                Catch ex As Exception
                End Try
            End If


            ' The new row is created from the table's own schema, so the column names set below
            ' must exist in that table.
            Dim nRecord As DataRow = Me.virtualPMdtToelichtingBalansMeervoudig.NewRow
            Dim sGUID As String = System.Guid.NewGuid.ToString
            nRecord("GUID") = sGUID
            nRecord("IsVorigePeriode") = False
            ' The ID is the button name without its first three characters. For example,
            ' "cmdParticipatingInterestsSpecification" becomes
            ' "ParticipatingInterestsSpecification".
            nRecord("ID") = Me.cmdParticipatingInterestsSpecification.Name.Substring(3)

            nRecord("LegalEntityName") = sLegalEntityName
            nRecord("LegalEntityLocation") = sLegalEntityLocation
            nRecord("ChamberOfCommerceRegistrationNumber") = sKvkNummer
            ' The percentage is stored as a fraction with two decimals. For example, 25 becomes
            ' "0.25", and 33.333 becomes "0.33".
            nRecord("LegalEntityInterestInShareCapital") = Format((dPercentage / 100), "0.00")
            nRecord("LegalEntityEquityLastFinancialStatements") = sEquity
            nRecord("LegalEntityResultsLastFinancialStatements") = sResult
            ' A reason for not consolidating is filled only for participations that are not
            ' consolidated. When no reason is stored, a fixed default text is used.
            If bConsolideren = False Then
                Dim sReason As String = drDeelneming("RedenNietConsolideren").ToString.Trim
                If sReason = "" Then
                    sReason = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                End If
                nRecord("LegalEntityReasonNonConsolidation") = sReason
            End If
            ' The remaining columns are set to empty text or DBNull, so the new row has no
            ' leftover values.
            nRecord("LegalEntityAccumulatedLosses") = ""
            nRecord("LegalEntityInterestInVotingRights") = ""
            nRecord("LegalEntityDateLastFinancialStatements") = DBNull.Value
            Me.virtualPMdtToelichtingBalansMeervoudig.Rows.Add(nRecord)
        Next

    End Sub

End Class
End Namespace
