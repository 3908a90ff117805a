' Copies stored explanatory texts for the current relation into the disclosure text boxes of the
' credit report window, and adds participating-interest rows to a shared table. Each import reads
' its records through PMdb using SQL built by PMfuncties, keyed on pub_iRelatieID, and returns at
' once when that ID is 0. For amount lines, a disclosure text is only placed next to an amount box
' that already holds a value, so the amount fields must be filled before these imports run to have
' any effect. VullenOfLeegmakenToelichtingOfGrondslag is the one place that decides whether such a
' disclosure box is filled, cleared or left alone. ImportRecordToelichtingBalans sets the
' contingent-liabilities text and then runs ImportDeelnemingen.
Imports System.Data.Odbc
Imports BRANODEX.Services.Localisation
Imports System.ComponentModel
Imports System.Resources
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup
Imports System.CodeDom.Compiler
Imports System.Data.Entity

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

#Region "Importeren"
    ''' <summary>
    ''' Walks the text records for the relation and routes each one by its iTBV and SubID pair. Some
    ''' records map one-to-one onto an amount box and its disclosure box. Others are collected into
    ''' running strings that become one combined disclosure after the loop. bImportBalansvelden
    ''' enables iTBV 8 and 9, and bImportWenvvelden enables iTBV 10. With bLeegmakenBijGeenBedrag
    ''' set, disclosures whose amount box is empty are cleared; without it they are left as they
    ''' are.
    ''' </summary>
    Private Sub ImportRecordToelichtingenBalansWenv(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean, Optional ByVal bLeegmakenBijGeenBedrag As Boolean = False)
        ' Nothing is touched when no relation is selected.
        If pub_iRelatieID = 0 Then Exit Sub

        Dim sql As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(pub_iRelatieID)
        Dim dr As OdbcDataReader = PMdb.GetReader(sql)
        Dim myTextBoxBalansOfWenv As TextBox = Nothing
        Dim myTextBoxToelichtingOfGrondslag As TextBox = Nothing
        Dim sTekst As String = ""
        ' Accumulators for combined disclosures. Each matching record appends a space plus its
        ' text, and the leading space is trimmed before the text is written.
        Dim sDeelnemingen As String = ""
        Dim sEquity As String = ""
        Dim sCurrentLiabilites As String = ""
        Dim sOperatingIncome As String = ""
        Dim sOperatingExpenses As String = ""
        Dim sResultOrdinaryActivities As String = ""
        Dim sResultForTheYear As String = ""

        Try
            While dr.Read()
                ' Reset for each record, so a pair chosen for an earlier record is not reused when
                ' the current SubID matches no one-to-one branch.
                myTextBoxBalansOfWenv = Nothing
                myTextBoxToelichtingOfGrondslag = Nothing
                sTekst = ""

                Dim iTBV As Integer = dr("iTBV")
                Dim iSubID As Integer = dr("SubID")
                ' The text is trimmed here, so a value of only spaces counts as empty in the check
                ' below.
                sTekst = dr("txtTekstvak").ToString.Trim

                ' A record is handled when it has text, or when clearing mode is on. With empty
                ' text and bLeegmakenBijGeenBedrag False, the record is skipped and an existing
                ' disclosure survives. With empty text and the flag True, the record still reaches
                ' VullenOfLeegmakenToelichtingOfGrondslag, which clears the box if its amount is
                ' empty.
                If Not (sTekst = "" And Not bLeegmakenBijGeenBedrag) Then
                    ' omzetten in juiste textboxes
                    If iTBV = 8 And bImportBalansvelden Then
                        ' For balance records with iTBV 8, most SubIDs select a fixed
                        ' amount/disclosure pair, which is written after the If chain.
                        If iSubID = 1 Then
                            myTextBoxBalansOfWenv = txtIntangibleAssets
                            myTextBoxToelichtingOfGrondslag = txtIntangibleAssetsDisclosure
                        ElseIf iSubID = 2 Then
                            myTextBoxBalansOfWenv = txtPropertyPlantEquipment
                            myTextBoxToelichtingOfGrondslag = txtPropertyPlantEquipmentDisclosure
                        ElseIf iSubID = 4 Then
                        ElseIf iSubID = 5 Then
                            myTextBoxBalansOfWenv = txtInventories
                            myTextBoxToelichtingOfGrondslag = txtInventoriesDisclosure
                        ElseIf iSubID = 6 Then
                            ' Construction contracts have two amount boxes, so this pair is
                            ' handled inline and not through
                            ' VullenOfLeegmakenToelichtingOfGrondslag. Text is written when either
                            ' amount box is filled. The disclosure is cleared only when both are
                            ' empty and clearing mode is on.
                            If (txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "") And sTekst <> "" Then
                                txtConstructionContractsDisclosure.Text = sTekst
                            ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" Then
                                If bLeegmakenBijGeenBedrag = True Then
                                    txtConstructionContractsDisclosure.Text = ""
                                End If
                            End If

                        ElseIf iSubID = 7 Then
                            myTextBoxBalansOfWenv = txtReceivables
                            myTextBoxToelichtingOfGrondslag = txtReceivablesDisclosure
                        ElseIf iSubID = 8 Then
                            myTextBoxBalansOfWenv = txtAccruedIncome
                            myTextBoxToelichtingOfGrondslag = txtAccruedIncomeDisclosure
                        ElseIf iSubID = 9 Then
                            myTextBoxBalansOfWenv = txtSecurities
                            myTextBoxToelichtingOfGrondslag = txtSecuritiesDisclosure
                        ElseIf iSubID = 10 Then
                            myTextBoxBalansOfWenv = txtCashAndCashEquivalents
                            myTextBoxToelichtingOfGrondslag = txtCashAndCashEquivalentsDisclosure
                        ElseIf iSubID = 3 Then
                            ' SubID 3 both adds to the combined financial-assets text and selects
                            ' the direct pair. The combined call after the loop writes the same
                            ' disclosure box later. So when txtFinancialAssets has a value and the
                            ' combined text is not empty, the combined text is what remains.
                            If txtFinancialAssets.Text <> "" Then
                                sDeelnemingen = sDeelnemingen & " " & sTekst
                            End If
                            myTextBoxBalansOfWenv = txtFinancialAssets
                            myTextBoxToelichtingOfGrondslag = txtFinancialAssetsDisclosure
                        ElseIf iSubID = 11 Then
                            ' Participating-interest texts join the combined financial-assets
                            ' disclosure only when their own amount box holds a value.
                            If txtInvestmentsInParticipatingInterestsInGroupCompanies.Text <> "" Then
                                sDeelnemingen = sDeelnemingen & " " & sTekst
                            End If
                        ElseIf iSubID = 13 Then
                            If txtInvestmentsOther.Text <> "" Then
                                sDeelnemingen = sDeelnemingen & " " & sTekst
                            End If
                        End If
                    ElseIf iTBV = 9 And bImportBalansvelden Then
                        ' Equity sub-items with SubIDs 1 to 10 never get their own disclosure.
                        ' Each text whose amount box is filled is appended to sEquity. For
                        ' example, texts "A" for share capital and "B" for retained earnings, with
                        ' both amounts filled, give " A B". That is written as "A B" into
                        ' txtEquityDisclosure if txtEquity has a value.
                        If iSubID = 1 Then
                            If txtEquity.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 2 Then
                            If txtShareCapital.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 3 Then
                            If txtEquityBusinessNaturalPersons.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 4 Then
                            If txtSharePremium.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 5 Then
                            If txtRevaluationReserve.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 6 Then
                            If txtLegalReserves.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 7 Then
                            If txtStatutoryReserves.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 8 Then
                            If txtRetainedEarnings.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 9 Then
                            If txtResultForTheYear.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 10 Then
                            If txtReservesOther.Text <> "" Then
                                sEquity = sEquity & " " & sTekst
                            End If
                        ElseIf iSubID = 11 Then
                            myTextBoxBalansOfWenv = txtProvisions
                            myTextBoxToelichtingOfGrondslag = txtProvisionsDisclosure
                        ElseIf iSubID = 12 Then
                            myTextBoxBalansOfWenv = txtLiabilitiesNoncurrent
                            myTextBoxToelichtingOfGrondslag = txtLiabilitiesNoncurrentDisclosure
                        ElseIf iSubID = 13 Then
                            ' Current liabilities and accruals share one combined disclosure in
                            ' the same way.
                            If txtLiabilitiesCurrent.Text <> "" Then
                                sCurrentLiabilites = sCurrentLiabilites & " " & sTekst
                            End If
                        ElseIf iSubID = 14 Then
                            If txtAccrualsAndDeferredIncomeCurrent.Text <> "" Then
                                sCurrentLiabilites = sCurrentLiabilites & " " & sTekst
                            End If
                        ElseIf iSubID = 69 Then
                            myTextBoxBalansOfWenv = txtNoncontrollingInterest
                            myTextBoxToelichtingOfGrondslag = txtNoncontrollingInterestDisclosure
                        ElseIf iSubID = 70 Then
                            myTextBoxBalansOfWenv = txtEquityGroup
                            myTextBoxToelichtingOfGrondslag = txtEquityGroupDisclosure

                        ElseIf iSubID = 81 Then
                            ' The record is used only when sActieveRechtsvorm is neither of the
                            ' two named legal forms, and is ignored for those two. Its text goes
                            ' into txtResultsAppropriationProposal, gated on txtEquity.
                            If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                                myTextBoxBalansOfWenv = txtEquity
                                myTextBoxToelichtingOfGrondslag = txtResultsAppropriationProposal
                            End If
                        End If
                    ElseIf iTBV = 10 And bImportWenvvelden Then
                        ' For profit-and-loss records with iTBV 10, income sub-items feed
                        ' sOperatingIncome and expense sub-items feed sOperatingExpenses. Each is
                        ' gated on its own amount box.
                        If iSubID = 1 Then
                            If txtNetRevenue.Text <> "" Then
                                sOperatingIncome = sOperatingIncome & " " & sTekst
                            End If
                        ElseIf iSubID = 2 Then
                            If txtChangesInventoriesWorkInProgress.Text <> "" Then
                                sOperatingIncome = sOperatingIncome & " " & sTekst
                            End If
                        ElseIf iSubID = 4 Then
                            If txtOperatingIncomeOther.Text <> "" Then
                                sOperatingIncome = sOperatingIncome & " " & sTekst
                            End If
                        ElseIf iSubID = 3 Then
                            If txtCostsRawMaterialsConsumables.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 5 Then
                            If txtWagesSalaries.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 6 Then
                            If txtSocialSecurityContributions.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 7 Then
                            If txtPensionCosts.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 8 Then
                            If txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 9 Then
                            If txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 10 Then
                            If txtOperatingExpensesOther.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 65 Then
                            If txtWagesSalariesSocialSecurityCharges.Text <> "" Then
                                sOperatingExpenses = sOperatingExpenses & " " & sTekst
                            End If
                        ElseIf iSubID = 11 Then
                            myTextBoxBalansOfWenv = txtInterestIncomeRelatedIncome
                            myTextBoxToelichtingOfGrondslag = txtInterestIncomeRelatedIncomeDisclosure
                        ElseIf iSubID = 12 Then
                            myTextBoxBalansOfWenv = txtInterestExpensesRelatedExpenses
                            myTextBoxToelichtingOfGrondslag = txtInterestExpensesRelatedExpensesDisclosure
                        ElseIf iSubID = 13 Then
                            If txtIncomeReceivablesNoncurrentSecurities.Text <> "" Then
                                sResultOrdinaryActivities = sResultOrdinaryActivities & " " & sTekst
                            End If
                        ElseIf iSubID = 14 Then
                            If txtChangesValueFinancialAssetsSecurities.Text <> "" Then
                                sResultOrdinaryActivities = sResultOrdinaryActivities & " " & sTekst
                            End If
                        ElseIf iSubID = 16 Then
                            If txtResultBeforeTaxOrdinaryActivities.Text <> "" Then
                                sResultOrdinaryActivities = sResultOrdinaryActivities & " " & sTekst
                            End If
                        ElseIf iSubID = 66 Then
                            ' SubID 66 is appended when any one of these five financial result
                            ' amount boxes has a value.
                            If txtInterestIncomeRelatedIncome.Text <> "" Or txtInterestExpensesRelatedExpenses.Text <> "" Or txtIncomeReceivablesNoncurrentSecurities.Text <> "" Or txtChangesValueFinancialAssetsSecurities.Text <> "" Or txtForeignCurrencyExchangeDifferences.Text <> "" Then
                                sResultOrdinaryActivities = sResultOrdinaryActivities & " " & sTekst
                            End If
                        ElseIf iSubID = 69 Then
                            If txtForeignCurrencyExchangeDifferences.Text <> "" Then
                                sResultOrdinaryActivities = sResultOrdinaryActivities & " " & sTekst
                            End If
                        ElseIf iSubID = 15 Then
                            If txtShareInResultsParticipatingInterests.Text <> "" Then
                                sResultForTheYear = sResultForTheYear & " " & sTekst
                            End If
                        ElseIf iSubID = 17 Then
                            If txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then
                                sResultForTheYear = sResultForTheYear & " " & sTekst
                            End If
                        ElseIf iSubID = 18 Then
                            ' SubID 18 is appended without checking any amount box.
                            sResultForTheYear = sResultForTheYear & " " & sTekst
                        ElseIf iSubID = 67 Then
                            If txtShareInResultsParticipatingInterests.Text <> "" Then
                                sResultForTheYear = sResultForTheYear & " " & sTekst
                            End If
                        ElseIf iSubID = 68 Then
                            myTextBoxBalansOfWenv = txtResultAttributableNoncontrollingInterest
                            myTextBoxToelichtingOfGrondslag = txtResultAttributableNoncontrollingInterestDisclosure
                        ElseIf iSubID = 23 Then
                            ' SubID 23 selects the net-result pair. When txtTotalResult has a
                            ' value, it also adds its text to the combined result-for-the-year
                            ' disclosure.
                            myTextBoxBalansOfWenv = txtNetResultAfterTax
                            myTextBoxToelichtingOfGrondslag = txtNetResultAfterTaxDisclosure
                            If txtTotalResult.Text <> "" Then
                                sResultForTheYear = sResultForTheYear & " " & sTekst
                            End If


                        End If
                    End If
                    ' Only records whose branch selected both boxes are written directly.
                    ' Aggregated SubIDs and the construction-contracts case leave both as Nothing.
                    If Not myTextBoxBalansOfWenv Is Nothing And Not myTextBoxToelichtingOfGrondslag Is Nothing Then
                        VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalansOfWenv, myTextBoxToelichtingOfGrondslag, sTekst, bLeegmakenBijGeenBedrag)
                    End If
                End If
            End While
        Catch ex As Exception
        End Try
        ' Any exception inside the loop is caught without action, so reading stops at the failing
        ' record. Boxes filled earlier keep their text, and the combined disclosures below use
        ' whatever was collected up to that point.
        dr.Close()

        If bImportBalansvelden Then
            ' Combined disclosures are written only after all records are read, because each
            ' accumulator may receive texts from several records in any order. Each one goes
            ' through the same fill-or-clear rule, keyed on the group amount box.
            VullenOfLeegmakenToelichtingOfGrondslag(txtFinancialAssets, txtFinancialAssetsDisclosure, sDeelnemingen.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityDisclosure, sEquity.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentDisclosure, sCurrentLiabilites.Trim, bLeegmakenBijGeenBedrag)
        End If
        If bImportWenvvelden Then
            VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomeDisclosure, sOperatingIncome.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesDisclosure, sOperatingExpenses.Trim, bLeegmakenBijGeenBedrag)

            VullenOfLeegmakenToelichtingOfGrondslag(txtResultBeforeTaxOrdinaryActivities, txtResultBeforeTaxOrdinaryActivitiesDisclosure, sResultOrdinaryActivities.Trim, bLeegmakenBijGeenBedrag)
            ' txtTotalResult gates two disclosures: the ordinary-activities text here and the
            ' result-for-the-year text below. Both are filled or cleared depending on whether the
            ' total result has a value.
            VullenOfLeegmakenToelichtingOfGrondslag(txtTotalResult, txtResultOrdinaryActivitiesDisclosure, sResultOrdinaryActivities.Trim, bLeegmakenBijGeenBedrag)

            VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTax, txtResultAfterTaxOrdinaryActivitiesDisclosure, sResultForTheYear.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtTotalResult, txtTotalResultDisclosure, sResultForTheYear.Trim, bLeegmakenBijGeenBedrag)
        End If

    End Sub

    ''' <summary>
    ''' Applies the fill-or-clear rule for one amount box and its disclosure box. Amount "1000" with
    ''' text "See note" writes "See note". Amount "" with clearing on writes "". Amount "1000" with
    ''' empty text, or amount "" with clearing off, leaves the disclosure unchanged. Nothing happens
    ''' if either box is Nothing.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(ByVal myTextBoxBalansOfWenv As TextBox, ByVal myTextBoxToelichtingOfGrondslag As TextBox, ByVal sTekst As String, ByVal bLeegmakenBijGeenBedrag As Boolean)
        If Not myTextBoxBalansOfWenv Is Nothing And Not myTextBoxToelichtingOfGrondslag Is Nothing Then
            ' The text is trimmed again because callers pass both accumulators and raw record
            ' text.
            sTekst = sTekst.Trim
            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            ElseIf myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag = True Then
                myTextBoxToelichtingOfGrondslag.Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills general notes from text records. Records with empty text are skipped, so this import
    ''' never clears a box.
    ''' </summary>
    Private Sub ImportRecordToelichtingenAlgemeen()
        If pub_iRelatieID = 0 Then Exit Sub

        ' The going-concern flag stays False when the lookup throws, which keeps SubIDs 1, 2 and 4
        ' from being imported.
        Dim bGoingConcern As Boolean = False
        Try
            bGoingConcern = PMdb.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & pub_iRelatieID, False)
        Catch ex As Exception
        End Try

        Dim sql As String = PMfuncties.HaalSqlImportRecordToelichtingenAlgemeen(pub_iRelatieID)
        Dim dr As OdbcDataReader = PMdb.GetReader(sql)

        Dim sTekst As String = ""
        Try
            While dr.Read()
                sTekst = dr("txtTekstvak").ToString.Trim
                If sTekst <> "" Then
                    Dim iSubID As Integer = dr("SubID")

                    ' Going-concern texts are imported only when chkOnzekerheidContinuiteit is set
                    ' for the relation.
                    If bGoingConcern Then
                        If iSubID = 1 Then
                            txtGoingConcernDisclosure.Text = sTekst
                        ElseIf iSubID = 2 Then
                            txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern.Text = sTekst
                        ElseIf iSubID = 3 Then
                        ElseIf iSubID = 4 Then
                            txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults.Text = sTekst
                        End If
                    End If

                    ' These SubIDs are imported whatever the flag is. If several records share a
                    ' SubID, the last one read wins.
                    If iSubID = 5 Then
                        txtDeviationsRegulationsBasedTrueAndFairViewDisclosure.Text = sTekst
                    ElseIf iSubID = 11 Then
                        txtDiscontinuedOperationsDisclosure.Text = sTekst
                    ElseIf iSubID = 12 Then
                        txtMergersAcquisitionsDisclosure.Text = sTekst
                    ElseIf iSubID = 17 Then
                        txtAverageNumberEmployeesDisclosure.Text = sTekst
                    ElseIf iSubID = 20 Then
                        txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Text = sTekst
                    ElseIf iSubID = 21 Then
                        txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Text = sTekst
                    ElseIf iSubID = 26 Then
                        txtSubsequentEvents.Text = sTekst

                    End If
                End If

            End While
        Catch ex As Exception
        End Try
        ' If an exception stops the loop, records read before it keep their effect.
        dr.Close()
    End Sub

    ''' <summary>
    ''' Overwrites the contingent-liabilities disclosure unconditionally with the text from
    ''' PMfuncties, then adds the participating-interest rows.
    ''' </summary>
    Private Sub ImportRecordToelichtingBalans()

        If pub_iRelatieID = 0 Then Exit Sub

        txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, pub_iRelatieID, False)

        ImportDeelnemingen()

    End Sub

    ''' <summary>
    ''' Builds one row in virtualPMdtToelichtingBalansMeervoudig for each participating interest of
    ''' at least 20 percent that has a name. Rows are only added here; nothing in this method
    ''' removes rows from earlier calls.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If pub_iRelatieID = 0 Then Exit Sub

        Dim sql As String = PMfuncties.HaalSqlImportDeelnemingen(pub_iRelatieID)
        Dim dtDeelnemingen As New DataTable
        PMdb.GetData(sql, dtDeelnemingen)
        If dtDeelnemingen.Rows.Count = 0 Then Exit Sub

        Dim dr As DataRow
        ' Select with an empty filter returns all rows.
        For Each dr In dtDeelnemingen.Select("")
            Dim dPercentage As Double = 0
            Try
                ' A missing or unconvertible percentage leaves 0, which the next check skips.
                dPercentage = dr("Percentage")
            Catch ex As Exception
            End Try
            ' The threshold is inclusive: 20 is imported, 19.99 is not.
            If dPercentage < 20 Then Continue For

            Dim sNaam As String = ""
            Dim sPlaats As String = ""
            Dim sKvK As String = ""

            ' Linked records take the name, Chamber of Commerce number and city from the related
            ' relation's own data. The city comes from its address with AdresTypeID 1. A failure
            ' part way leaves the remaining values empty.
            If dr("chkDeelnemingRecord") Then
                Try
                    Dim iDochter As Long = dr("Dochter")

                    sNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iDochter, "")
                    sKvK = PMdb.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iDochter, "")
                    Dim iDochterAdresID As Integer = PMdb.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iDochter & " AND AdresTypeID=1", 0)
                    sPlaats = PMdb.GetValue("Plaats", "tblAdressen", "ID=" & iDochterAdresID, "")

                Catch ex As Exception
                End Try
            Else
                sNaam = dr("txtDeelnemingNaam").ToString
                sPlaats = dr("txtDeelnemingVestPlaats").ToString
                sKvK = dr("KvkNummer").ToString
            End If

            ' Without a name the row is dropped, even when the percentage qualifies.
            If sNaam = "" Then Continue For

            ' TeCons decides the iTBV used to find the subcode (2 when true, 3 when false) and
            ' whether a non-consolidation reason is stored.
            Dim bTeCons As Boolean = dr("TeCons")
            ' These start at "0" so the row has a value even when the balances are not looked up.
            Dim sDeelnemingEquity As String = "0"
            Dim sDeelnemingResults As String = "0"

            ' Equity and results stay "0" unless both iTordeLixJaar and iTordeLixPeriode are
            ' non-zero, or when any step below fails.
            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                Dim iSubID As Integer = 0
                Try
                    iSubID = dr("iSubID")
                    Dim iTBV As Integer = 2
                    If Not bTeCons Then
                        iTBV = 3
                    End If

                    ' When no subcode is found, the default "0" converts to 0 and both balances
                    ' stay "0".
                    Dim iSubcodeDeelnemingRecord As Integer = PMdb.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTBV & " AND SubID=" & iSubID, "0")
                    If iSubcodeDeelnemingRecord <> 0 Then
                        Dim sSubcodes As String = ""
                        ' Equity is taken over four consecutive subcodes starting at the one
                        ' found, and results use only the fourth. For example, subcode 400 gives
                        ' "400;401;402;403" for equity and "403" for results.
                        sSubcodes = iSubcodeDeelnemingRecord.ToString & ";" & (iSubcodeDeelnemingRecord + 1).ToString & ";" & (iSubcodeDeelnemingRecord + 2).ToString & ";" & (iSubcodeDeelnemingRecord + 3).ToString
                        sDeelnemingEquity = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                        ' An empty balance is stored as "0".
                        If sDeelnemingEquity = "" Then sDeelnemingEquity = "0"

                        sSubcodes = (iSubcodeDeelnemingRecord + 3).ToString
                        sDeelnemingResults = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                        If sDeelnemingResults = "" Then sDeelnemingResults = "0"

                    End If
                Catch ex As Exception
                End Try
            End If

            Dim newRow As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
            ' Each row gets a fresh GUID, and IsVorigePeriode is set to False.
            Dim sGUID As String = System.Guid.NewGuid.ToString
            newRow("GUID") = sGUID
            newRow("IsVorigePeriode") = False
            ' The ID is the button name without its first three characters, so
            ' "cmdParticipatingInterestsSpecification" becomes
            ' "ParticipatingInterestsSpecification".
            newRow("ID") = cmdParticipatingInterestsSpecification.Name.Substring(3)
            newRow("LegalEntityName") = sNaam
            newRow("LegalEntityLocation") = sPlaats
            newRow("ChamberOfCommerceRegistrationNumber") = sKvK

            ' The percentage is stored as a fraction with pattern "0.00": 35 becomes 0.35 and 100
            ' becomes 1.00.
            newRow("LegalEntityInterestInShareCapital") = Format(dPercentage / 100, "0.00")
            newRow("LegalEntityEquityLastFinancialStatements") = sDeelnemingEquity
            newRow("LegalEntityResultsLastFinancialStatements") = sDeelnemingResults

            If Not bTeCons Then
                ' Interests that are not consolidated always get a reason. An empty stored reason
                ' is replaced by the fixed Dutch default sentence below.
                Dim sRedenNietCons As String = dr("RedenNietConsolideren").ToString.Trim
                If sRedenNietCons = "" Then
                    sRedenNietCons = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                End If
                newRow("LegalEntityReasonNonConsolidation") = sRedenNietCons
            End If

            'lege velden
            newRow("LegalEntityAccumulatedLosses") = ""
            newRow("LegalEntityInterestInVotingRights") = ""
            ' The other empty columns get empty strings, but the date column gets DBNull.
            newRow("LegalEntityDateLastFinancialStatements") = DBNull.Value

            virtualPMdtToelichtingBalansMeervoudig.Rows.Add(newRow)
        Next
    End Sub
#End Region

End Class
End Namespace
