' Fills the notes window's disclosure text boxes and in-memory multi-row tables from database
' records of the relation held in pub_iRelatieID, and every importer does nothing when that ID is
' 0. ImportRecordToelichtingen reads text records and routes each iTBV/SubID pair either straight
' to an amount/disclosure text box pair or into accumulators that are written once the reader is
' closed. VullenOfLeegmakenToelichtingOfGrondslag decides, for each pair, whether to set, clear or
' keep the disclosure. ImportRecordToelichtingBalans fills the contingent-liabilities text and
' then calls ImportDeelnemingen, which appends participating-interest rows to
' virtualPMdtToelichtingBalansMeervoudig. ImportRecordOverigeToelichtingen adds employee counts
' and director or partner rows, and ImportRecordOverigeGegevens fills appropriation and
' subsequent-events text. Text is only written beside amount boxes that are non-empty at call
' time, so the amounts have to be loaded first for any disclosure to appear.
Imports System.Data.Odbc
Imports System.Windows.Controls
Imports BRANODEX
Imports PM.PMClasses

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' bImportBalansvelden enables iTBV 8 and 9 and the equity and current-liabilities writes after
    ''' the loop. bImportWenvvelden enables iTBV 10 and the profit-and-loss writes.
    ''' bLeegmakenBijGeenBedrag lets empty texts through the filter and clears disclosures whose
    ''' amount box is empty.
    ''' </summary>
    Private Sub ImportRecordToelichtingen(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean, Optional ByVal bLeegmakenBijGeenBedrag As Boolean = False)
        If pub_iRelatieID <> 0 Then
            Dim sSql As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(pub_iRelatieID)
            ' The reader stays open for the whole loop and is closed only after the Try block, so
            ' it is also closed when an exception ends the loop early.
            Dim dr As OdbcDataReader = _dataBase.GetReader(sSql)
            Dim tbToelichtingField As TextBox = Nothing
            Dim tbGrondslagenField As TextBox = Nothing
            ' Texts from several subcodes that share one disclosure field are collected in the
            ' accumulators below. Each append puts a space first, and the later Trim removes the
            ' leading one: equity texts "A" and "B" with both amount boxes filled give " A B",
            ' which is written as "A B".
            Dim sTekst As String = ""
            'Alle toelichtingen slaan we direct bij elkaar voor de equity, omdat deze in FK slechts 1 veld toelichting hebben.
            Dim sVeldToelichtingEquity As String = ""
            'Op 13-06-2024 is de toelichting op de kortlopende schulden samengevoegd in één veld.
            Dim sVeldToelichtingKortlopendeSchulden As String = ""
            ' The profit-and-loss accumulators cover revenue, operating costs, financial items
            ' (also used for the result before tax), tax, and extraordinary items.
            Dim sVeldToelichtingWenvOpbrengsten As String = ""
            Dim sVeldToelichtingWenvBedrijfskosten As String = ""
            Dim sVeldToelichtingWenvFinancieleBaten As String = ""
            Dim sVeldToelichtingWenvBelasting As String = ""
            Dim sVeldToelichtingWenvResultaatNaBelastingen As String = ""

            Dim iTBV As Integer
            Dim iSubID As Integer

            Try
                Do While dr.Read()
                    ' Both target boxes are reset for every record. Without this reset, a subcode
                    ' with no mapping would reuse the previous record's pair and overwrite it with
                    ' the new text.
                    tbToelichtingField = Nothing
                    tbGrondslagenField = Nothing
                    sTekst = ""
                    ' The column values are converted implicitly to Integer. A DBNull or
                    ' non-numeric value throws, and the empty Catch then ends the loop while
                    ' keeping whatever was accumulated so far.
                    iTBV = dr("iTBV")
                    iSubID = dr("SubID")
                    sTekst = dr("txtTekstvak").ToString.Trim
                    ' This condition amounts to "text not empty or clearing allowed". When the
                    ' flag is off, records with an empty text are skipped entirely, so existing
                    ' disclosures stay as they are.
                    If sTekst <> "" Or (sTekst = "" And bLeegmakenBijGeenBedrag = True) Then
                        ' Under iTBV 8, subcodes 1-3, 5 and 7-10 each map to one amount/disclosure
                        ' pair. Subcode 4 and any unlisted subcode leave both boxes Nothing, so
                        ' nothing is written.
                        If iTBV = 8 And bImportBalansvelden = True Then
                            'Vaste tallano
                            If iSubID = 1 Then
                                tbToelichtingField = txtIntangibleAssets
                                tbGrondslagenField = txtIntangibleAssetsDisclosure
                            ElseIf iSubID = 2 Then
                                tbToelichtingField = txtPropertyPlantEquipment
                                tbGrondslagenField = txtPropertyPlantEquipmentDisclosure
                            ElseIf iSubID = 3 Then
                                tbToelichtingField = txtFinancialAssets
                                tbGrondslagenField = txtFinancialAssetsDisclosure
                            ElseIf iSubID = 4 Then
                                'Let op. Binnen TB 'Vaste tallano' heeft subcode 4 geen vraagtekst
                            ElseIf iSubID = 5 Then
                                tbToelichtingField = txtInventories
                                tbGrondslagenField = txtInventoriesDisclosure
                            ElseIf iSubID = 6 Then
                                ' Construction contracts are handled inline because they have two
                                ' amount boxes. If assets is "100", the text is written even when
                                ' it is empty. If assets is empty, liabilities is "50" and the
                                ' text is "X", the disclosure becomes "X". If both are empty and
                                ' the flag is on, the disclosure is cleared.
                                If txtConstructionContractsAssets.Text <> "" Or (txtConstructionContractsLiabilities.Text <> "" And sTekst <> "") Then
                                    txtConstructionContractsDisclosure.Text = sTekst
                                ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" And bLeegmakenBijGeenBedrag = True Then
                                    txtConstructionContractsDisclosure.Text = ""
                                End If
                                'Vlottende tallano
                            ElseIf iSubID = 7 Then
                                tbToelichtingField = txtReceivables
                                tbGrondslagenField = txtReceivablesDisclosure
                            ElseIf iSubID = 8 Then
                                tbToelichtingField = txtAccruedIncome
                                tbGrondslagenField = txtAccruedIncomeDisclosure
                            ElseIf iSubID = 9 Then
                                tbToelichtingField = txtSecurities
                                tbGrondslagenField = txtSecuritiesDisclosure
                            ElseIf iSubID = 10 Then
                                tbToelichtingField = txtCashAndCashEquivalents
                                tbGrondslagenField = txtCashAndCashEquivalentsDisclosure
                            End If
                        ElseIf iTBV = 9 And bImportBalansvelden = True Then
                            'Een gedeelte van de toelichtingtekst op het eigen vermogen
                            If iSubID = 1 Then
                                ' Equity has a single disclosure field. Each of subcodes 1-10
                                ' therefore contributes its text only when its own component
                                ' amount box has a value, and the joined result is written after
                                ' the loop.
                                If txtEquity.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 2 Then
                                If txtShareCapital.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 3 Then
                                If txtEquityBusinessNaturalPersons.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 4 Then
                                If txtSharePremium.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 5 Then
                                If txtRevaluationReserve.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 6 Then
                                If txtLegalReserves.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 7 Then
                                If txtStatutoryReserves.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 8 Then
                                If txtRetainedEarnings.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 9 Then
                                If txtResultForTheYear.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 10 Then
                                If txtReservesOther.Text <> "" Then
                                    sVeldToelichtingEquity &= " " & sTekst
                                End If
                            ElseIf iSubID = 11 Then
                                ' Provisions and non-current liabilities have their own disclosure
                                ' pairs, so subcodes 11 and 12 go straight to the shared write at
                                ' the end of the record.
                                tbToelichtingField = txtProvisions
                                tbGrondslagenField = txtProvisionsDisclosure
                            ElseIf iSubID = 12 Then
                                tbToelichtingField = txtLiabilitiesNoncurrent
                                tbGrondslagenField = txtLiabilitiesNoncurrentDisclosure
                                'Kortlopende schulden
                            ElseIf iSubID = 13 Then
                                ' Subcodes 13 and 14 only contribute when their own amount box is
                                ' filled. The combined text is written to the current-liabilities
                                ' pair after the loop.
                                If txtLiabilitiesCurrent.Text <> "" Then
                                    sVeldToelichtingKortlopendeSchulden &= " " & sTekst
                                End If
                            ElseIf iSubID = 14 Then
                                If txtAccrualsCurrent.Text <> "" Then
                                    sVeldToelichtingKortlopendeSchulden &= " " & sTekst
                                End If
                            End If
                        ElseIf iTBV = 10 And bImportWenvvelden = True Then
                            'Toelichting op winst- en verliesrekening (alleen de tekstuele delen).
                            'Bedrijfsopbrengsten
                            If iSubID = 1 Then
                                ' Under iTBV 10, subcodes are not grouped in numeric order: 1, 2
                                ' and 4 feed revenue, while 3 and 5-10 feed operating costs.
                                ' Subcodes 11 and 23 are direct pairs, 12-16 are financial, 17-18
                                ' are tax and 19-22 are extraordinary.
                                If txtNetRevenue.Text <> "" Then
                                    sVeldToelichtingWenvOpbrengsten &= " " & sTekst
                                End If
                            ElseIf iSubID = 2 Then
                                If txtChangesInventoriesWorkInProgress.Text <> "" Then
                                    sVeldToelichtingWenvOpbrengsten &= " " & sTekst
                                End If
                            ElseIf iSubID = 4 Then
                                If txtOperatingIncomeOther.Text <> "" Then
                                    sVeldToelichtingWenvOpbrengsten &= " " & sTekst
                                End If
                                'Bedrijfskosten
                            ElseIf iSubID = 3 Then
                                If txtCostsRawMaterialsConsumables.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                            ElseIf iSubID = 5 Then
                                If txtWagesSalaries.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                            ElseIf iSubID = 6 Then
                                If txtSocialSecurityContributions.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                            ElseIf iSubID = 7 Then
                                If txtPensionCosts.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                            ElseIf iSubID = 8 Then
                                If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                            ElseIf iSubID = 9 Then
                                If txtChangesInValueIntangibleTangibleAssets.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                            ElseIf iSubID = 10 Then
                                If txtOperatingExpensesOther.Text <> "" Then
                                    sVeldToelichtingWenvBedrijfskosten &= " " & sTekst
                                End If
                                'Financiele baten en lasten
                            ElseIf iSubID = 11 Then
                                tbToelichtingField = txtInterestIncomeRelatedIncome
                                tbGrondslagenField = txtInterestIncomeRelatedIncomeDisclosure
                            ElseIf iSubID = 12 Then
                                If txtInterestExpensesRelatedExpenses.Text <> "" Then
                                    sVeldToelichtingWenvFinancieleBaten &= " " & sTekst
                                End If
                            ElseIf iSubID = 13 Then
                                If txtIncomeReceivablesNoncurrentSecurities.Text <> "" Then
                                    sVeldToelichtingWenvFinancieleBaten &= " " & sTekst
                                End If
                            ElseIf iSubID = 14 Then
                                If txtChangesValueReceivablesNoncurrentSecurities.Text <> "" Then
                                    sVeldToelichtingWenvFinancieleBaten &= " " & sTekst
                                End If
                            ElseIf iSubID = 15 Then
                                If txtShareInResultsParticipatingInterests.Text <> "" Then
                                    sVeldToelichtingWenvFinancieleBaten &= " " & sTekst
                                End If
                                'Resultaat voor belastingen
                            ElseIf iSubID = 16 Then
                                ' Subcode 16 is accepted when either result box has a value,
                                ' because the collected text is written later to both
                                ' result-before-tax pairs.
                                If txtResultBeforeTaxOrdinaryActivities.Text <> "" Or txtResultOrdinaryActivities.Text <> "" Then
                                    sVeldToelichtingWenvFinancieleBaten &= " " & sTekst
                                End If
                                'Belasting
                            ElseIf iSubID = 17 Then
                                If txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then
                                    sVeldToelichtingWenvBelasting &= " " & sTekst
                                End If
                            ElseIf iSubID = 18 Then
                                If txtResultAfterTaxOrdinaryActivities.Text <> "" Then
                                    sVeldToelichtingWenvBelasting &= " " & sTekst
                                End If
                            ElseIf iSubID = 19 Then
                                If txtExtraordinaryIncome.Text <> "" Then
                                    sVeldToelichtingWenvResultaatNaBelastingen &= " " & sTekst
                                End If
                            ElseIf iSubID = 20 Then
                                If txtExtraordinaryExpenses.Text <> "" Then
                                    sVeldToelichtingWenvResultaatNaBelastingen &= " " & sTekst
                                End If
                            ElseIf iSubID = 21 Then
                                If txtIncomeTaxExpenseExtraordinaryItems.Text <> "" Then
                                    sVeldToelichtingWenvResultaatNaBelastingen &= " " & sTekst
                                End If
                            ElseIf iSubID = 22 Then
                                If txtResultAfterTaxExtraordinaryItems.Text <> "" Then
                                    sVeldToelichtingWenvResultaatNaBelastingen &= " " & sTekst
                                End If
                                'Netto resultaat na belastingen
                            ElseIf iSubID = 23 Then
                                tbToelichtingField = txtNetResultAfterTax
                                tbGrondslagenField = txtNetResultAfterTaxDisclosure
                                ' The subcode 23 text is also offered to the total-result pair.
                                ' There, the total-result amount box decides on its own whether
                                ' the text is set or cleared.
                                VullenOfLeegmakenToelichtingOfGrondslag(txtTotalResult, txtTotalResultDisclosure, sTekst, bLeegmakenBijGeenBedrag)
                            End If
                        End If
                        ' A write happens only when a direct mapping set both boxes. Records that
                        ' were accumulated or handled inline leave them Nothing.
                        If tbToelichtingField IsNot Nothing And tbGrondslagenField IsNot Nothing Then
                            VullenOfLeegmakenToelichtingOfGrondslag(tbToelichtingField, tbGrondslagenField, sTekst, bLeegmakenBijGeenBedrag)
                        End If
                    End If
                Loop
            Catch ex As Exception
            End Try
            ' The reader is released before the accumulated texts are written, which is why the
            ' combined disclosures are filled outside the loop.
            dr.Close()

            ' These writes happen even when no record matched. With an empty accumulator and a
            ' filled amount box, the existing disclosure is kept. With an empty amount box and the
            ' flag on, it is cleared.
            If bImportBalansvelden = True Then
                'Toelichting gedeelte van EQUITY vullen.
                VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityDisclosure, sVeldToelichtingEquity.Trim, bLeegmakenBijGeenBedrag)
                'Toelichting gedeelte van kortlopende schulden vullen.
                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentDisclosure, sVeldToelichtingKortlopendeSchulden.Trim, bLeegmakenBijGeenBedrag)
            End If

            If bImportWenvvelden = True Then
                '------------------------Winst- en verliesrekening----------------------------------
                'Bedrijfsopbrengsten
                VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomeDisclosure, sVeldToelichtingWenvOpbrengsten.Trim, bLeegmakenBijGeenBedrag)
                'Bedrijfskosten
                VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesDisclosure, sVeldToelichtingWenvBedrijfskosten.Trim, bLeegmakenBijGeenBedrag)
                'Resultaat voor belastingen
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultBeforeTaxOrdinaryActivities, txtResultBeforeTaxOrdinaryActivitiesDisclosure, sVeldToelichtingWenvFinancieleBaten.Trim, bLeegmakenBijGeenBedrag)
                ' The same financial-items text goes to both result-before-tax pairs, and each
                ' pair checks its own amount box.
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultOrdinaryActivities, txtResultOrdinaryActivitiesDisclosure, sVeldToelichtingWenvFinancieleBaten.Trim, bLeegmakenBijGeenBedrag)
                'Belastingen
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTaxOrdinaryActivities, txtResultAfterTaxOrdinaryActivitiesDisclosure, sVeldToelichtingWenvBelasting.Trim, bLeegmakenBijGeenBedrag)
                'Netto resultaat
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTaxExtraordinaryItems, txtResultAfterTaxExtraordinaryItemsDisclosure, sVeldToelichtingWenvResultaatNaBelastingen.Trim, bLeegmakenBijGeenBedrag)
            End If
        End If
    End Sub
    ''' <summary>
    ''' There are three outcomes. If the amount is non-empty and the text is non-empty, the text is
    ''' set. If the amount is empty and clearing is allowed, the disclosure is emptied. Otherwise
    ''' the disclosure is left untouched: an amount of "1000" with an empty text keeps the old
    ''' disclosure even when the flag is on.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(ByVal myTextBoxBalansOfWenv As TextBox, ByVal myTextBoxToelichtingOfGrondslag As TextBox, ByVal sTekst As String, ByVal bLeegmakenBijGeenBedrag As Boolean)
        If myTextBoxBalansOfWenv IsNot Nothing And myTextBoxToelichtingOfGrondslag IsNot Nothing Then
            ' Trimming makes whitespace-only text count as empty, so it can never overwrite a
            ' disclosure.
            sTekst = sTekst.Trim
            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            ElseIf myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag = True Then
                myTextBoxToelichtingOfGrondslag.Text = ""
            End If
        End If
    End Sub
    Private Sub ImportRecordToelichtingBalans()
        If pub_iRelatieID <> 0 Then
            ' This uses the same helper as ImportRecordOverigeGegevens, but with False instead of
            ' True as the last argument. The participating interests are imported after this text
            ' is set.
            txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_dataBase, pub_iRelatieID, False)
            ImportDeelnemingen()
        End If
    End Sub
    ''' <summary>
    ''' Appends one row to virtualPMdtToelichtingBalansMeervoudig for each named participating
    ''' interest of at least 20 percent. Existing rows are never removed, so each call adds a full
    ''' set of rows again.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If pub_iRelatieID <> 0 Then
            Dim ssql As String = PMfuncties.HaalSqlImportDeelnemingen(pub_iRelatieID)
            Dim dt As New DataTable
            Dim DataRows() As DataRow
            Dim dRow As DataRow
            _dataBase.GetData(ssql, dt)
            If dt.Rows.Count <> 0 Then
                ' Select with an empty filter returns every row of the table.
                DataRows = dt.Select("")
                For Each dRow In DataRows
                    Dim dPercentage As Double
                    Dim sNaam As String
                    Dim sWoonplaats As String
                    Dim bTeConsolideren As Boolean
                    Dim sRedenNietConsolideren As String
                    Dim iSubID As Integer
                    Dim sSaldo As String
                    Dim sResultaat As String
                    Dim dr As DataRow
                    Dim sGUID As String
                    Dim sVermeldingAansprakelijkheidsstelling As String
                    Dim sRedenAfwijkingVermogenstmutatiemethode As String
                    Dim sKvKNummer As String

                    ' If the percentage is missing or cannot be converted, it stays 0.0, so that
                    ' row falls below the threshold and is skipped.
                    dPercentage = 0.0
                    Try
                        dPercentage = dRow("Percentage")
                    Catch ex As Exception
                    End Try

                    ' The threshold is inclusive: 20 is imported and 19.99 is not.
                    If dPercentage >= 20 Then
                        sNaam = ""
                        sWoonplaats = ""
                        sKvKNummer = ""
                        ' When the row points to a linked record, the name, KvK number and place
                        ' come from that relation's own tables. Otherwise they come from the row's
                        ' text fields.
                        If CBool(dRow("chkDeelnemingRecord")) = True Then
                            Try
                                Dim iDochterID As Long = dRow("Dochter")
                                'Indien chkBinnenConsolidatie verwijst naar een record dan worden de NAW gegevens uit tblNaw gehaald.
                                sNaam = _dataBase.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iDochterID, "")
                                sKvKNummer = _dataBase.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iDochterID, "")

                                ' The address ID defaults to 0, and the place lookup then runs
                                ' against ID 0. An exception part-way leaves the later values
                                ' empty.
                                Dim iAdresID As Integer = _dataBase.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iDochterID & " AND AdresTypeID=1", 0)

                                sWoonplaats = _dataBase.GetValue("Plaats", "tblAdressen", "ID=" & iAdresID, "")
                            Catch ex As Exception
                            End Try
                        Else
                            sNaam = dRow("txtDeelnemingNaam").ToString
                            sWoonplaats = dRow("txtDeelnemingVestPlaats").ToString
                            sKvKNummer = dRow("KvkNummer").ToString
                        End If
                        ' A row whose name is empty, for example because the linked lookup failed
                        ' before the name was read, produces no output row.
                        If sNaam <> "" Then
                            ' TeCons decides both the iTBV used for the subcode lookup (2 or 3)
                            ' and whether a non-consolidation reason is written.
                            bTeConsolideren = dRow("TeCons")
                            sSaldo = "0"
                            sResultaat = "0"
                            ' Equity and result stay "0" when no TordeLix year and period are
                            ' set, when the first subcode is 0, or when any lookup throws.
                            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                                iSubID = 0
                                Try
                                    iSubID = dRow("iSubID")
                                    Dim iTBV As Integer = 2  'Te consolideren deelnemingen.
                                    If bTeConsolideren = False Then iTBV = 3  'Niet te consolideren deelnemingen.
                                    'We halen de eerste subcode op. Omdat bij deelnemingen het vermogen een uniek veldaantal heeft van 4 wordt alleen de eerste subcode opgehaald.
                                    Dim iBeginSubCode As Integer = _dataBase.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTBV & " AND SubID=" & iSubID, "0")
                                    If iBeginSubCode <> 0 Then
                                        Dim sSubcodes As String = ""

                                        ' Equity sums four consecutive subcodes, separated by
                                        ' semicolons, and the result takes only the fourth. A
                                        ' first subcode of 4100 gives "4100;4101;4102;4103" for
                                        ' equity and "4103" for the result.
                                        sSubcodes = iBeginSubCode.ToString & ";" & (iBeginSubCode + 1).ToString & ";" & (iBeginSubCode + 2).ToString & ";" & (iBeginSubCode + 3).ToString
                                        sSaldo = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                                        ' An empty balance string is replaced by "0", so the row
                                        ' never holds an empty amount.
                                        If sSaldo = "" Then sSaldo = "0"

                                        sSubcodes = (iBeginSubCode + 3).ToString
                                        sResultaat = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                                        If sResultaat = "" Then sResultaat = "0"
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            '*********************************************************************
                            'Nu gaan we het toelichting balans meervoudig veld vullen met een nieuw record
                            dr = virtualPMdtToelichtingBalansMeervoudig.NewRow
                            'Zet de key van een nieuw record.
                            sGUID = System.Guid.NewGuid.ToString()
                            dr("GUID") = sGUID
                            dr("IsVorigePeriode") = False
                            ' The ID is the button name without its first three characters:
                            ' "cmdParticipatingInterestsSpecification" becomes
                            ' "ParticipatingInterestsSpecification".
                            dr("ID") = cmdParticipatingInterestsSpecification.Name.Substring(3)
                            dr("EntityName") = sNaam
                            dr("EntityLocation") = sWoonplaats
                            dr("RegistrationChamberOfCommerce") = sKvKNummer
                            ' The percentage is stored as a fraction with two decimals, formatted
                            ' in the current culture: 35 becomes 0.35 and 33.333 becomes 0.33.
                            dr("EntityInterestInShareCapital") = Format(dPercentage / 100, "0.00")

                            dr("EntityEquityLastFinancialStatements") = sSaldo
                            dr("EntityResultsLastFinancialStatements") = sResultaat

                            If bTeConsolideren = False Then
                                sRedenNietConsolideren = dRow("RedenNietConsolideren").ToString.Trim
                                ' When no reason is stored, a fixed Dutch default text is used.
                                ' Consolidated interests leave this column unset.
                                If sRedenNietConsolideren = "" Then sRedenNietConsolideren = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                                dr("EntityReasonNonConsolidation") = sRedenNietConsolideren
                            End If

                            sVermeldingAansprakelijkheidsstelling = dRow("VermeldingAansprakelijkheidsstelling").ToString.Trim
                            dr("EntityLiabilityDisclosure") = sVermeldingAansprakelijkheidsstelling

                            sRedenAfwijkingVermogenstmutatiemethode = dRow("RedenAfwijkingVermogensmutatiemethode").ToString.Trim
                            dr("EntityReasonDeviationNetAssetValue") = sRedenAfwijkingVermogenstmutatiemethode

                            '***************************************************************
                            'voeg de CBS-velden toe op een virtueel veld zodat deze achteraf weer uitgelezen kunnen worden.
                            dr("EntityAccumulatedLosses") = ""
                            ' Placeholder values make sure these columns exist with empty content
                            ' on every imported row.
                            dr("EntityInterestInVotingRights") = ""
                            dr("EntityDateLastFinancialStatements") = DBNull.Value

                            ' The row is added only to the in-memory table. Nothing is written to
                            ' the database here.
                            virtualPMdtToelichtingBalansMeervoudig.Rows.Add(dr)
                        End If
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the average employee counts and then adds either director rows (for a BV or NV) or
    ''' partner rows (for any other legal form) to virtualPMdtOverigeToelichtingenMeervoudig. It
    ''' then updates the matching count box.
    ''' </summary>
    Private Sub ImportRecordOverigeToelichtingen()
        If pub_iRelatieID <> 0 Then
            Dim iRelatieID As Integer = pub_iRelatieID
            Dim iAantalMedewPrevYear As Integer = 0
            Dim iAantalMedewCurrentYear As Integer = 0
            Try
                ' Both counts default to 0. An exception after the first lookup leaves only the
                ' second at 0.
                iAantalMedewPrevYear = _dataBase.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iRelatieID, 0)
                iAantalMedewCurrentYear = _dataBase.GetValue("AantalMedewJaar2", "tblPMReport", "RelatieID=" & iRelatieID, 0)
            Catch ex As Exception
            End Try

            ' AantalMedewJaar1 fills the boxes without the VorigePeriode suffix, and
            ' AantalMedewJaar2 fills the ones with it. The whole count is placed under Netherlands
            ' and abroad is set to zero, so 12 gives "12.00", "12.00" and "0.00". A count of 0
            ' leaves the boxes unchanged.
            If iAantalMedewPrevYear <> 0 Then
                txtAverageNumberEmployees.Text = Format(iAantalMedewPrevYear, "0.00").ToString
                txtAverageNumberEmployeesNetherlands.Text = Format(iAantalMedewPrevYear, "0.00").ToString
                txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
            End If
            If iAantalMedewCurrentYear <> 0 Then
                txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantalMedewCurrentYear, "0.00").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantalMedewCurrentYear, "0.00").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
            End If

            ' This test and the one below are complementary, so exactly one of the two branches
            ' runs.
            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                'Besloten vennootschap of naamloze vennootschap
                Dim sSQL As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, 3)
                Dim dt As New DataTable
                Dim DataRows() As DataRow
                Dim dRow As DataRow
                _dataBase.GetData(sSQL, dt)
                '************************************ Directeuren *************************************
                Dim sFamilieNaam As String
                Dim dGeboortedatum As Date
                Dim sVoorletters As String
                Dim dr As DataRow
                Dim sGUID As String
                Dim iAantal As Integer
                DataRows = dt.Select("")
                For Each dRow In DataRows
                    ' The insertion and the surname are joined and trimmed: "van" and "Dijk" give
                    ' "van Dijk". With no insertion the leading space is trimmed, and rows that
                    ' end up with an empty name are skipped.
                    sFamilieNaam = (dRow("Tussenvoegsels") & " " & dRow("Achternaam")).ToString.Trim
                    If sFamilieNaam <> "" Then
                        sVoorletters = dRow("Voorletters").ToString
                        dr = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                        'Zet de key van een nieuw record.
                        sGUID = System.Guid.NewGuid.ToString()
                        dr("ID") = "DirectorsSupervisoryDirectorsSpecification"
                        dr("GUID") = sGUID
                        dr("IsVorigePeriode") = False
                        dr("FirstName") = sVoorletters
                        dr("FamilyName") = sFamilieNaam
                        ' The date of birth is only set when the value is recognised as a date.
                        ' Otherwise the column stays unset.
                        If Information.IsDate(dRow("Geboortedatum")) = True Then
                            dGeboortedatum = dRow("Geboortedatum")
                            dr("DateOfBirth") = dGeboortedatum
                        End If
                        ' FunctieID 3 marks a commissaris and sets IsCommissaris. Every other
                        ' function is recorded as a current bestuurder.
                        If dRow("FunctieID") = 3 Then
                            'Commissaris
                            dr("DirectorType") = "Commissaris (huidig)"
                            dr("IsCommissaris") = True
                        Else
                            'Bestuurder
                            dr("DirectorType") = "Bestuurder (huidig)"
                        End If

                        virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(dr)
                    End If
                Next
                ' The count passes an extra condition on IsCommissaris and
                ' IsVoormaligBestuurderOfCommissaris being 0. It runs over the whole table, not
                ' only the rows just added. The count is shown with no decimals, so 3 gives "3".
                iAantal = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0")
                txtNumberOfDirectorsInFTEs.Text = Format(iAantal, "0").ToString
            End If

            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                'Vof of eenmanszaak
                Dim sSQL As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, 0)
                Dim dt As New DataTable
                Dim DataRows() As DataRow
                Dim dRow As DataRow
                _dataBase.GetData(sSQL, dt)

                '************************************ Vennoten *************************************
                Dim sFamilieNaam As String
                Dim dGeboortedatum As Date
                Dim sVoorletters As String
                Dim dr As DataRow
                Dim sGUID As String
                Dim iAantal As Integer
                DataRows = dt.Select("")
                For Each dRow In DataRows
                    sFamilieNaam = (dRow("Tussenvoegsels") & " " & dRow("Achternaam")).ToString.Trim
                    If sFamilieNaam <> "" Then
                        sVoorletters = dRow("Voorletters").ToString
                        dr = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                        'Zet de key van een nieuw record.
                        sGUID = System.Guid.NewGuid.ToString()
                        dr("ID") = "PartnersSpecification"
                        dr("GUID") = sGUID
                        dr("IsVorigePeriode") = False
                        dr("FirstName") = sVoorletters
                        dr("FamilyName") = sFamilieNaam
                        If Information.IsDate(dRow("Geboortedatum")) = True Then
                            dGeboortedatum = dRow("Geboortedatum")
                            dr("DateOfBirth") = dGeboortedatum
                        End If

                        virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(dr)
                    End If
                Next
                ' The partner count has no extra condition, so every PartnersSpecification row in
                ' the table is counted.
                iAantal = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "")
                'Aantal partners invullen vennoten !!
                txtNumberOfPartnersInFTEs.Text = Format(iAantal, "0").ToString

                ' This runs only after the partner rows have been added and counted.
                GelijkTrekkenVennotenToelichtingBalans()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the articles-of-association appropriation text and then reads the remaining text
    ''' records. The appropriation proposal is taken only for forms other than BV or NV, while
    ''' subsequent events are taken for every form.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()
        If pub_iRelatieID <> 0 Then
            txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_dataBase, pub_iRelatieID, True)
            Dim ssql As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(pub_iRelatieID)
            Dim dr As OdbcDataReader
            dr = _dataBase.GetReader(ssql)
            Try
                ' Each record overwrites the same boxes, so when several records are returned the
                ' last one determines the text.
                Do While dr.Read()
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        txtResultsAppropriationProposal.Text = dr("OverigBestEenmanVof").ToString
                    End If
                    txtSubsequentEvents.Text = dr("OverigGebeurtNB").ToString
                Loop
            Catch ex As Exception
            End Try
            ' The reader is closed after the Try block, so it is also released when reading a
            ' column throws.
            dr.Close()
        End If
    End Sub
End Class
End Namespace
