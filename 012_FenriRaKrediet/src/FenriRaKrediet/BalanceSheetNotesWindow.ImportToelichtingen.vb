' Fills the disclosure text boxes of the balance-sheet notes window from text records read through
' PMdb for the relation in pub_iRelatieID; each import method returns at once when that ID is 0.
' ImportRecordToelichtingenBalansWenv reads one record per line item. It either writes a record's
' text next to a single amount box or gathers the texts of several records into one combined
' specification, and it sends every write through VullenOfLeegmakenToelichtingOfGrondslag. That
' helper fills a disclosure only when its amount box holds text, and it can clear the disclosure
' when the amount is empty. ImportRecordToelichtingenAlgemeen copies general note texts straight
' into their boxes, while ImportRecordToelichtingBalans sets the contingent-liabilities text and
' then calls ImportDeelnemingen, which appends participating-interest rows to
' virtualPMdtToelichtingBalansMeervoudig.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls

Imports BRANODEX
Imports PM_DataBuildingBlocks
Imports PM_TextProcessing
Imports PM_CreateTaxonomyXBRL
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

#Region " Class members and declarations "


    ''' <summary>
    ''' Reads one record per line item (iTBV group, SubID, txtTekstvak) and applies the texts in two
    ''' ways. Items with one amount box of their own are written per row by setting tboxInput and
    ''' tboxToelichting. Items that share one disclosure are joined into the specification strings
    ''' declared below, which are written once after the reader is closed. The two Boolean flags
    ''' choose which groups are processed. bLeegmakenBijGeenBedrag lets rows with empty text through
    ''' as well, so disclosures whose amount box is empty get cleared.
    ''' </summary>
    Private Sub ImportRecordToelichtingenBalansWenv(bImportBalansvelden As Boolean, bImportWenvvelden As Boolean, Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' Without a relation ID nothing is read and no box changes.
        If pub_iRelatieID = 0 Then Exit Sub

        Dim sSql As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(CInt(pub_iRelatieID))

        Dim tempReader As OdbcDataReader = PMdb.GetReader(sSql)

        Dim tboxInput As TextBox = Nothing
        Dim tboxToelichting As TextBox = Nothing
        Dim sPM_Tekst As String = ""
        '-------------------------------------------------
        Dim sFinancialAssetsNoncurrentSpecification As String = "" 'iTBV = 8 / SubID = 3, 11, 13
        Dim sEquitySpecification As String = "" 'iTBV = 9 / SubID = 1-10
        Dim sLiabilitiesCurrentSpecification As String = "" 'iTBV = 9 / SubID = 13, 14
        '-------------------------------------------------
        Dim sOperatingIncomeSpecification As String = ""                 'iTBV = 10 / SubID = 1, 2, 4
        Dim sOperatingExpensesSpecification As String = ""               'iTBV = 10 / SubID = 3, 5-10, 65
        Dim sResultBeforeTaxSpecification As String = ""                 'iTBV = 10 / SubID = 13, 14, 16, 66, 69
        Dim sResultAfterTaxSpecification As String = ""                  'iTBV = 10 / SubID = 15, 17, 18, 23, 67

        ' An exception inside the loop is caught below, so reading stops at that row. Boxes
        ' already written keep their text, and the combined specifications are still written from
        ' whatever was gathered up to that point.
        Try
            While tempReader.Read()
                '(een record per balanspost)
                tboxInput = Nothing
                tboxToelichting = Nothing
                sPM_Tekst = ""

                Dim iTBV As Integer = CInt(tempReader("iTBV"))
                Dim iSubID As Integer = CInt(tempReader("SubID"))
                ' The trimmed text decides whether the row counts as empty, so text made only of
                ' whitespace is treated as no text.
                sPM_Tekst = tempReader("txtTekstvak").ToString.Trim

                'Lege tekst alleen verwerken als er leeggemaakt moet worden:
                If sPM_Tekst = "" And bLeegmakenBijGeenBedrag = False Then
                    Continue While
                End If


                ' Each iTBV test is combined with its import flag, so rows of a group whose flag
                ' is False fall through every branch and are ignored.
                If iTBV = 8 And bImportBalansvelden Then   'Financiele vaste Tallano
                    If iSubID = 1 Then
                        tboxInput = txtIntangibleAssets
                        tboxToelichting = txtIntangibleAssetsDisclosure

                    ElseIf iSubID = 2 Then
                        tboxInput = txtPropertyPlantEquipment
                        tboxToelichting = txtPropertyPlantEquipmentDisclosure

                    ElseIf iSubID = 4 Then
                        'skip

                    ElseIf iSubID = 5 Then
                        tboxInput = txtInventories
                        tboxToelichting = txtInventoriesDisclosure

                    ElseIf iSubID = 6 Then
                        ' Construction contracts have two amount boxes, so the disclosure is
                        ' written here directly instead of through the common helper. It gets the
                        ' text when either box holds an amount and the text is not empty. It is
                        ' cleared only when both boxes are empty and clearing is requested.
                        If (txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "") And sPM_Tekst <> "" Then
                            txtConstructionContractsDisclosure.Text = sPM_Tekst
                        ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" Then
                            If bLeegmakenBijGeenBedrag Then
                                'Check of textbox(en) leeggemaakt moeten worden als hier geen bedrag door de Gebruiker is ingevuld
                                txtConstructionContractsDisclosure.Text = ""
                            End If
                        End If

                    ElseIf iSubID = 7 Then
                        tboxInput = txtReceivables
                        tboxToelichting = txtReceivablesDisclosure

                    ElseIf iSubID = 8 Then
                        tboxInput = txtAccruedIncome
                        tboxToelichting = txtAccruedIncomeDisclosure

                    ElseIf iSubID = 9 Then
                        tboxInput = txtSecurities
                        tboxToelichting = txtSecuritiesDisclosure

                    ElseIf iSubID = 10 Then
                        tboxInput = txtCashAndCashEquivalents
                        tboxToelichting = txtCashAndCashEquivalentsDisclosure

                    ElseIf iSubID = 3 Then
                        ' SubID 3 is handled both ways: its own text goes to
                        ' txtFinancialAssetsDisclosure through the per-row call below, and it also
                        ' joins the combined financial-assets specification, which replaces that
                        ' disclosure after the loop whenever the specification is not empty.
                        If txtFinancialAssets.Text <> "" Then
                            sFinancialAssetsNoncurrentSpecification &= " " & sPM_Tekst
                        End If
                        tboxInput = txtFinancialAssets
                        tboxToelichting = txtFinancialAssetsDisclosure

                    ElseIf iSubID = 11 Then
                        ' Parts of the financial-assets specification are collected only when
                        ' their own amount box has text, while the combined text is gated by
                        ' txtFinancialAssets when it is written.
                        If txtInvestmentsInParticipatingInterestsInGroupCompanies.Text <> "" Then
                            sFinancialAssetsNoncurrentSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 13 Then
                        If txtInvestmentsOther.Text <> "" Then
                            sFinancialAssetsNoncurrentSpecification &= " " & sPM_Tekst
                        End If
                    End If

                ElseIf iTBV = 9 And bImportBalansvelden Then   'Eigen vermogen en Schulden
                    ' SubIDs 1 to 10 all feed sEquitySpecification, each only when its own equity
                    ' amount box holds text; the joined text ends up in txtEquityDisclosure after
                    ' the loop.
                    If iSubID = 1 Then        'cmbEquity Eigen vermogen
                        If txtEquity.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If
                    ElseIf iSubID = 2 Then     'cmbShareCapital Geplaatst aandelenkapitaal
                        If txtShareCapital.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 3 Then     '"Aandelenkapitaal" bij Eenmanszaak
                        If txtEquityBusinessNaturalPersons.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 4 Then     'cmbSharePremium Agio
                        If txtSharePremium.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 5 Then     'cmbRevaluationReserve) Herwaarderingsreserve
                        If txtRevaluationReserve.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 6 Then     'cmbLegalReserves Wettelijke reserve
                        If txtLegalReserves.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 7 Then     'cmbStatutoryReserves Statutaire reserves
                        If txtStatutoryReserves.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 8 Then     'cmbRetainedEarnings Overige reserves
                        If txtRetainedEarnings.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 9 Then     '"Resultaat na belasting" bij Equity
                        If txtResultForTheYear.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 10 Then     'cmbReservesOther Overige reserves
                        If txtReservesOther.Text <> "" Then
                            sEquitySpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 11 Then
                        tboxInput = txtProvisions
                        tboxToelichting = txtProvisionsDisclosure

                    ElseIf iSubID = 12 Then
                        tboxInput = txtLiabilitiesNoncurrent
                        tboxToelichting = txtLiabilitiesNoncurrentDisclosure

                    ElseIf iSubID = 13 Then
                        ' SubIDs 13 and 14 feed the current-liabilities specification, each gated
                        ' by its own amount box rather than by txtLiabilitiesCurrent.
                        If txtLiabilitiesCurrent.Text <> "" Then
                            sLiabilitiesCurrentSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 14 Then
                        If txtAccrualsAndDeferredIncomeCurrent.Text <> "" Then
                            sLiabilitiesCurrentSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 69 Then
                        tboxInput = txtNoncontrollingInterest
                        tboxToelichting = txtNoncontrollingInterestDisclosure

                    ElseIf iSubID = 70 Then
                        tboxInput = txtEquityGroup
                        tboxToelichting = txtEquityGroupDisclosure

                    ElseIf iSubID = 81 Then ' Eigen vermogen: "Resultaatbestemmingsvoorstel"
                        ' The proposal text is imported only for legal forms other than the two
                        ' named here, and for those two the row is ignored. Because it is paired
                        ' with txtEquity, the text is written only when an equity amount exists.
                        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                            tboxInput = txtEquity
                            tboxToelichting = txtResultsAppropriationProposal
                        End If
                    End If


                ElseIf iTBV = 10 And bImportWenvvelden Then   'Winst- en Verliesrekening velden
                    ' Each profit-and-loss row is gated by the amount box of its own item, not by
                    ' the total box that later receives the combined text.
                    If iSubID = 1 Then
                        If Me.txtNetRevenue.Text <> "" Then
                            sOperatingIncomeSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 2 Then
                        If Me.txtChangesInventoriesWorkInProgress.Text <> "" Then
                            sOperatingIncomeSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 4 Then
                        If Me.txtOperatingIncomeOther.Text <> "" Then
                            sOperatingIncomeSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 3 Then
                        If Me.txtCostsRawMaterialsConsumables.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 5 Then
                        If Me.txtWagesSalaries.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 6 Then
                        If Me.txtSocialSecurityContributions.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 7 Then
                        If Me.txtPensionCosts.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 8 Then
                        If Me.txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 9 Then
                        If Me.txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 10 Then
                        If Me.txtOperatingExpensesOther.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 65 Then
                        If Me.txtWagesSalariesSocialSecurityCharges.Text <> "" Then
                            sOperatingExpensesSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 11 Then
                        tboxInput = txtInterestIncomeRelatedIncome
                        tboxToelichting = txtInterestIncomeRelatedIncomeDisclosure
                    ElseIf iSubID = 12 Then
                        tboxInput = txtInterestExpensesRelatedExpenses
                        tboxToelichting = txtInterestExpensesRelatedExpensesDisclosure

                    ElseIf iSubID = 13 Then
                        If Me.txtIncomeReceivablesNoncurrentSecurities.Text <> "" Then
                            sResultBeforeTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 14 Then
                        If Me.txtChangesValueFinancialAssetsSecurities.Text <> "" Then
                            sResultBeforeTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 16 Then
                        If Me.txtResultBeforeTaxOrdinaryActivities.Text <> "" Then
                            sResultBeforeTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 66 Then
                        ' SubID 66 is collected when any one of the five financial income and
                        ' expense boxes has an amount.
                        If Me.txtInterestIncomeRelatedIncome.Text <> "" Or
                           Me.txtInterestExpensesRelatedExpenses.Text <> "" Or Me.txtIncomeReceivablesNoncurrentSecurities.Text <> "" Or
                           Me.txtChangesValueFinancialAssetsSecurities.Text <> "" Or Me.txtForeignCurrencyExchangeDifferences.Text <> "" Then
                            sResultBeforeTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 69 Then
                        If Me.txtForeignCurrencyExchangeDifferences.Text <> "" Then
                            sResultBeforeTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 15 Then
                        If Me.txtShareInResultsParticipatingInterests.Text <> "" Then
                            sResultAfterTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 17 Then
                        If Me.txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then
                            sResultAfterTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 18 Then
                        ' SubID 18 is added without checking any amount box, so its text always
                        ' joins the after-tax specification; it still appears only if the
                        ' receiving amount box has text when the specification is written.
                        sResultAfterTaxSpecification &= " " & sPM_Tekst

                    ElseIf iSubID = 67 Then
                        If Me.txtShareInResultsParticipatingInterests.Text <> "" Then
                            sResultAfterTaxSpecification &= " " & sPM_Tekst
                        End If

                    ElseIf iSubID = 68 Then
                        tboxInput = txtResultAttributableNoncontrollingInterest
                        tboxToelichting = txtResultAttributableNoncontrollingInterestDisclosure

                    ElseIf iSubID = 23 Then
                        'NetResultAfterTax Toelichting "Totaalresultaat"
                        tboxInput = txtNetResultAfterTax
                        ' SubID 23 writes its own text next to txtNetResultAfterTax, and it also
                        ' joins the after-tax specification when txtTotalResult has an amount.
                        tboxToelichting = txtNetResultAfterTaxDisclosure
                        If Me.txtTotalResult.Text <> "" Then
                            sResultAfterTaxSpecification &= " " & sPM_Tekst
                        End If
                    End If
                End If

                ' Rows that only feed a specification leave both targets Nothing and are skipped
                ' here.
                If tboxInput IsNot Nothing And tboxToelichting IsNot Nothing Then
                    VullenOfLeegmakenToelichtingOfGrondslag(tboxInput, tboxToelichting, sPM_Tekst, bLeegmakenBijGeenBedrag)
                End If
            End While
        Catch ex As Exception
        End Try
        ' Closing after the Try block runs whether the loop finished or was stopped by an
        ' exception.
        tempReader.Close()

        ' The combined specifications are written only after every row has been gathered. The same
        ' clearing rule applies, so a disclosure fed by a specification is cleared when its total
        ' amount box is empty and clearing is requested.
        If bImportBalansvelden = True Then
            'Balansvelden:

            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsDisclosure, sFinancialAssetsNoncurrentSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityDisclosure, sEquitySpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentDisclosure, sLiabilitiesCurrentSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)
        End If

        If bImportWenvvelden = True Then
            'Winst-en verliesvelden:

            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomeDisclosure, sOperatingIncomeSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesDisclosure, sOperatingExpensesSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultBeforeTaxOrdinaryActivities, Me.txtResultBeforeTaxOrdinaryActivitiesDisclosure, sResultBeforeTaxSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)

            ' The before-tax specification is written a second time here, gated by txtTotalResult
            ' instead of the before-tax amount box.
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtTotalResult, Me.txtResultOrdinaryActivitiesDisclosure, sResultBeforeTaxSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultAfterTax, Me.txtResultAfterTaxOrdinaryActivitiesDisclosure, sResultAfterTaxSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)

            ' The after-tax specification is likewise written twice, and this second write is
            ' gated by txtTotalResult.
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtTotalResult, Me.txtTotalResultDisclosure, sResultAfterTaxSpecification.Trim, bLeegmakenBijGeenBedrag:=bLeegmakenBijGeenBedrag)

        End If

    End Sub

    ''' <summary>
    ''' Writes or clears one disclosure according to its amount box. The trimmed text is written
    ''' when both the amount box and the text are non-empty. The disclosure is cleared when the
    ''' amount box is empty and clearing is requested; otherwise it is left unchanged. Example:
    ''' amount "1500" with text " Toelichting " writes "Toelichting"; amount "" with clearing off
    ''' keeps the old text; amount "1500" with empty text also keeps it. Nothing happens if either
    ''' box is Nothing.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalansOfWenv As TextBox, myTextBoxToelichtingOfGrondslag As TextBox, sTekst As String, bLeegmakenBijGeenBedrag As Boolean)
        If myTextBoxBalansOfWenv IsNot Nothing And myTextBoxToelichtingOfGrondslag IsNot Nothing Then
            sTekst = sTekst.Trim
            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            Else
                If myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag Then
                    myTextBoxToelichtingOfGrondslag.Text = ""
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies general note texts into their boxes by SubID. Rows with empty text are skipped, so
    ''' this method only ever fills boxes and never clears them.
    ''' </summary>
    Private Sub ImportRecordToelichtingenAlgemeen()
        If pub_iRelatieID = 0 Then Exit Sub
        Dim bOnzekerheidContinuiteitIsJa As Boolean = False 'Wordt gecontroleerd op ingevulde condities van de te vullen toelichtingswaarden (Alleen bij chkOnzekerheidContinuiteit = True)
        Try
            ' If the lookup throws, the flag stays False and the going-concern rows are not
            ' imported.
            bOnzekerheidContinuiteitIsJa = CBool(PMdb.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & pub_iRelatieID, False))
        Catch ex As Exception
        End Try
        Dim sSql As String = PMfuncties.HaalSqlImportRecordToelichtingenAlgemeen(CInt(pub_iRelatieID))
        Dim tempReader As OdbcDataReader = PMdb.GetReader(sSql)
        '-------------------------------------------------


        Dim sPM_Tekst As String = ""
        Try
            While tempReader.Read()
                '(een record per posible toelichting)
                sPM_Tekst = tempReader("txtTekstvak").ToString.Trim
                If sPM_Tekst <> "" Then
                    Dim iSubID As Integer = CInt(tempReader("SubID"))
                    ' The going-concern boxes are filled only when the report has the uncertainty
                    ' flag set, while the SubIDs handled below are imported regardless of it.
                    ' SubID 3 matches here but writes nothing.
                    If bOnzekerheidContinuiteitIsJa = True Then
                        If iSubID = 1 Then
                            Me.txtGoingConcernDisclosure.Text = sPM_Tekst

                        ElseIf iSubID = 2 Then
                            Me.txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern.Text = sPM_Tekst

                        ElseIf iSubID = 3 Then

                        ElseIf iSubID = 4 Then
                            Me.txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults.Text = sPM_Tekst
                        End If
                    End If

                    If iSubID = 5 Then
                        Me.txtDeviationsRegulationsBasedTrueAndFairViewDisclosure.Text = sPM_Tekst 'Afwijkingen van de wettelijke voorschriften

                    ElseIf iSubID = 11 Then
                        Me.txtDiscontinuedOperationsDisclosure.Text = sPM_Tekst 'Toelichting Stopgezette Bedrijfsonderdelen) 

                    ElseIf iSubID = 12 Then
                        Me.txtMergersAcquisitionsDisclosure.Text = sPM_Tekst 'Toelichting op Fusies / overnamen

                    ElseIf iSubID = 17 Then
                        Me.txtAverageNumberEmployeesDisclosure.Text = sPM_Tekst 'Toelichting op Gemiddeld aantal werknemers

                    ElseIf iSubID = 20 Then
                        Me.txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Text = sPM_Tekst 'Toelichting op Kleine onderneming ontheffing

                    ElseIf iSubID = 21 Then
                        Me.txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Text = sPM_Tekst 'Toelichting op Leningen en voorschotten

                    ElseIf iSubID = 26 Then
                        Me.txtSubsequentEvents.Text = sPM_Tekst 'Toelichting op Verslaggevingsdatum en volgende gebeurtenissen
                    End If
                End If
            End While
        Catch ex As Exception
        End Try

        ' Closed after the Try block, so the reader is released even when a row raised an
        ' exception.
        tempReader.Close()
    End Sub

    ''' <summary>
    ''' Replaces the contingent-liabilities disclosure with a text composed by PMfuncties for this
    ''' relation, then appends the participating-interest rows.
    ''' </summary>
    Private Sub ImportRecordToelichtingBalans()

        If pub_iRelatieID = 0 Then Exit Sub

        Me.txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, CInt(pub_iRelatieID), False)

        ImportDeelnemingen()
    End Sub
    ''' <summary>
    ''' Builds one row per qualifying participating interest for the participating-interests
    ''' overview table. Each call adds new rows with new GUIDs, and nothing in this method removes
    ''' rows added by an earlier call.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If pub_iRelatieID = 0 Then Exit Sub

        Dim sSql As String = PMfuncties.HaalSqlImportDeelnemingen(CInt(pub_iRelatieID))
        Dim dt As New DataTable
        PMdb.GetData(sSql, dt)

        ' With no participating interests the overview table is left as it is.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' An empty filter returns every row of the table.
        Dim drows() As DataRow = dt.Select("")
        For Each drow As DataRow In drows
            Dim dPercentage As Double = 0
            Try
                ' A missing or non-numeric percentage stays 0, so the threshold below skips that
                ' interest.
                dPercentage = CDbl(drow("Percentage"))
            Catch ex As Exception
            End Try
            ' Interests below 20 percent are skipped and exactly 20 is kept. Example: 19.9 is
            ' skipped, while 20 and 35 are imported.
            If dPercentage < 20 Then Continue For

            Dim sLegalEntityName As String = ""
            Dim sLegalEntityLocation As String = ""
            Dim sChamberOfCommerceRegistrationNumber As String = ""

            ' For a linked subsidiary relation, the name, registration number and place are looked
            ' up from that relation's records, with the place taken from its address with
            ' AdresTypeID 1. Otherwise the values typed on the row itself are used. A lookup that
            ' throws leaves the values after it empty.
            If CBool(drow("chkDeelnemingRecord")) Then
                Try
                    Dim lDochterRelatieID As Long = CLng(drow("Dochter"))
                    sLegalEntityName = CStr(PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & lDochterRelatieID, ""))
                    sChamberOfCommerceRegistrationNumber = CStr(PMdb.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & lDochterRelatieID, ""))
                    Dim iAdresID As Integer = CInt(PMdb.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & lDochterRelatieID & " AND AdresTypeID=1", 0))
                    sLegalEntityLocation = CStr(PMdb.GetValue("Plaats", "tblAdressen", "ID=" & iAdresID, ""))

                Catch ex As Exception
                End Try
            Else
                sLegalEntityName = drow("txtDeelnemingNaam").ToString
                sLegalEntityLocation = drow("txtDeelnemingVestPlaats").ToString
                sChamberOfCommerceRegistrationNumber = drow("KvkNummer").ToString
            End If

            ' Without a name the interest is not added at all.
            If sLegalEntityName = "" Then Continue For
            Dim bTeConsolideren As Boolean = CBool(drow("TeCons"))
            Dim sLegalEntityEquityLastFinancialStatements As String = "0"
            Dim sLegalEntityResultsLastFinancialStatements As String = "0"
            ' Without a tordelix year and period, equity and result stay "0".
            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                Dim iSubID As Integer = 0
                Try
                    iSubID = CInt(drow("iSubID"))
                    Dim iTbv As Integer = 2 'Vaste Tallano
                    ' The subcode table is consulted under iTBV 2 for interests to be consolidated
                    ' and under 3 otherwise, keyed by the row's iSubID.
                    If bTeConsolideren = False Then iTbv = 3 'Langlopende Vorderingen
                    Dim iStartSubcode As Integer = CInt(PMdb.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTbv & " AND SubID=" & iSubID, "0"))
                    ' A stored subcode of 0 leaves equity and result at "0".
                    If iStartSubcode <> 0 Then
                        Dim sSubcodes As String = ""
                        ' Equity sums the balances of four consecutive subcodes starting at the
                        ' stored one, and the result uses only the fourth. Example: start subcode
                        ' 100 gives equity over "100;101;102;103" and result over "103".
                        sSubcodes = iStartSubcode.ToString & ";" & (iStartSubcode + 1).ToString & ";" & (iStartSubcode + 2).ToString & ";" & (iStartSubcode + 3).ToString

                        sLegalEntityEquityLastFinancialStatements = HaalSaldoUitTordeLixSubcodes(sSubcodes)

                        ' An empty balance is stored as "0" so the column always holds a number
                        ' string.
                        If sLegalEntityEquityLastFinancialStatements = "" Then
                            sLegalEntityEquityLastFinancialStatements = "0"
                        End If

                        sSubcodes = (iStartSubcode + 3).ToString
                        sLegalEntityResultsLastFinancialStatements = HaalSaldoUitTordeLixSubcodes(sSubcodes)

                        If sLegalEntityResultsLastFinancialStatements = "" Then
                            sLegalEntityResultsLastFinancialStatements = "0"
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            'Gegevens voor trapeziumknop "Overzicht Deelnemingen".
            '#####################################################################################################################################################
            Dim drowCopy As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
            ' Each row gets a fresh GUID and is marked as current-period data.
            Dim sImportID As String = System.Guid.NewGuid.ToString
            drowCopy.Item("GUID") = sImportID
            drowCopy.Item("IsVorigePeriode") = False

            ' The row ID is the overview button's Name with its first three characters removed.
            drowCopy.Item("ID") = cmdParticipatingInterestsSpecification.Name.Substring(3)
            drowCopy.Item("LegalEntityName") = sLegalEntityName
            drowCopy.Item("LegalEntityLocation") = sLegalEntityLocation
            drowCopy.Item("ChamberOfCommerceRegistrationNumber") = sChamberOfCommerceRegistrationNumber
            ' The percentage is stored as a fraction with two decimals: 35 becomes 0.35, formatted
            ' as "0.35", and 33.333 becomes "0.33"; the decimal separator follows the current
            ' culture.
            drowCopy.Item("LegalEntityInterestInShareCapital") = Format(dPercentage / 100, "0.00")
            drowCopy.Item("LegalEntityEquityLastFinancialStatements") = sLegalEntityEquityLastFinancialStatements
            drowCopy.Item("LegalEntityResultsLastFinancialStatements") = sLegalEntityResultsLastFinancialStatements

            If bTeConsolideren = False Then
                ' Only non-consolidated interests get a reason, and an empty reason is replaced by
                ' the fixed default text.
                Dim sLegalEntityReasonNonConsolidation As String = drow("RedenNietConsolideren").ToString.Trim  'Redenen Niet consolideren
                If sLegalEntityReasonNonConsolidation = "" Then
                    sLegalEntityReasonNonConsolidation = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                End If
                drowCopy.Item("LegalEntityReasonNonConsolidation") = sLegalEntityReasonNonConsolidation
            End If
            'Gaat (nog) niet automatisch vullen:
            drowCopy.Item("LegalEntityAccumulatedLosses") = ""
            drowCopy.Item("LegalEntityInterestInVotingRights") = ""
            drowCopy.Item("LegalEntityDateLastFinancialStatements") = DBNull.Value ' if date is empty it is handled correctly
            virtualPMdtToelichtingBalansMeervoudig.Rows.Add(drowCopy)
            '#######################################################################################################################################################

        Next

    End Sub

#End Region
End Class
End Namespace
