' Pulls stored explanatory texts and related records for the current relation (pub_iRelatieID)
' into this window's text boxes and in-memory tables. ImportRecordToelichtingen reads text rows
' and routes each one, by iTBV and SubID, either straight to an amount/disclosure box pair or into
' a grouped string that is written only after the reader is exhausted. Every box write goes
' through VullenOfLeegmakenToelichtingOfGrondslag, which reads the amount boxes as they are at
' call time, so amounts must already be in place for disclosures to appear.
' ImportRecordToelichtingBalans and ImportDeelnemingen add a contingent-liabilities text and
' participating-interest rows to virtualPMdtToelichtingBalansMeervoudig.
' ImportRecordOverigeToelichtingen fills employee counts and director or partner rows, and
' ImportRecordOverigeGegevens fills the profit-appropriation and subsequent-events texts; each
' importer returns at once when pub_iRelatieID is 0.
Imports System.Windows.Controls
Imports System.Windows.Threading

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' bImportBalansvelden gates the iTBV 8 and 9 rows and the equity and current-liabilities
    ''' writes at the end; bImportWenvvelden gates the iTBV 10 rows and the five income-statement
    ''' writes. When bLeegmakenBijGeenBedrag is True, empty texts are processed too, and a
    ''' disclosure whose amount box is empty is cleared.
    ''' </summary>
    Private Sub ImportRecordToelichtingen(bImportBalansvelden As Boolean, bImportWenvvelden As Boolean, Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' Without a relation there is nothing to import, and every box is left as it was.
        If pub_iRelatieID = 0 Then Exit Sub
        'Import balansvelden uit tblBoekjaarkenmerk
        Dim sSQL As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(pub_iRelatieID)
        Dim rd As Odbc.OdbcDataReader
        ' The reader stays open until one of the two Close calls, in the Catch block or after the
        ' loop.
        rd = _pmDatabase.GetReader(sSQL)
        ' Only directly mapped SubIDs set this pair; grouped SubIDs leave it Nothing, so the
        ' direct write after the branches is skipped for them.
        Dim myTextBoxBalansPostOrYear As TextBox = Nothing
        Dim myTextBoxToelichtingOrGrondslag As TextBox = Nothing
        Dim sTekst As String = ""
        ' Each accumulator gathers the texts of several sub-items into the one disclosure of a
        ' grouped box. Texts are appended with a leading space and trimmed when written; e.g.
        ' SubID 1 "A" and SubID 8 "B", with txtEquity and txtRetainedEarnings filled, give " A B",
        ' written as "A B".
        Dim sVermogen As String = ""
        Dim sKorttermijn As String = ""
        Dim sWenv As String = ""
        Dim sOvrdBedrNV As String = ""
        Dim sBwnovov As String = ""
        Dim sInkbelast As String = ""
        Dim sBuitengew As String = ""
        Try
            Do While rd.Read
                myTextBoxBalansPostOrYear = Nothing
                myTextBoxToelichtingOrGrondslag = Nothing
                sTekst = ""
                ' CInt fails on a non-numeric or null column and jumps to the Catch, which also
                ' skips all grouped writes after the loop.
                Dim iTBV As Integer = CInt(rd.Item("iTBV"))
                Dim iSubID As Integer = CInt(rd.Item("SubID"))
                sTekst = rd.Item("txtTekstvak").ToString.Trim
                ' Empty texts are dropped unless clearing is requested; when it is, they still
                ' reach the writer, where they can only clear, never overwrite, a disclosure.
                If sTekst = "" And bLeegmakenBijGeenBedrag = False Then GoTo VolgendeRecord
                ' Within each iTBV branch a SubID without a mapping, such as SubID 4 here, leaves
                ' both boxes Nothing, so the row changes nothing.
                If iTBV = 8 And bImportBalansvelden Then    'Tallano
                    If iSubID = 1 Then
                        myTextBoxBalansPostOrYear = Me.txtIntangibleAssets
                        myTextBoxToelichtingOrGrondslag = Me.txtIntangibleAssetsDisclosure
                    ElseIf iSubID = 2 Then
                        myTextBoxBalansPostOrYear = Me.txtPropertyPlantEquipment
                        myTextBoxToelichtingOrGrondslag = Me.txtPropertyPlantEquipmentDisclosure
                    ElseIf iSubID = 3 Then
                        myTextBoxBalansPostOrYear = Me.txtFinancialAssets
                        myTextBoxToelichtingOrGrondslag = Me.txtFinancialAssetsDisclosure
                    ElseIf iSubID = 4 Then  'nvt
                    ElseIf iSubID = 5 Then
                        myTextBoxBalansPostOrYear = Me.txtInventories
                        myTextBoxToelichtingOrGrondslag = Me.txtInventoriesDisclosure
                    ElseIf iSubID = 6 Then  'special
                        ' SubID 6 is handled inline because its one disclosure belongs to two
                        ' amount boxes: it is filled when either has text and cleared only when
                        ' both are empty and clearing is on.
                        If (txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "") And sTekst <> "" Then
                            txtConstructionContractsDisclosure.Text = sTekst
                        ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" And bLeegmakenBijGeenBedrag Then
                            txtConstructionContractsDisclosure.Text = ""
                        End If
                    ElseIf iSubID = 7 Then
                        myTextBoxBalansPostOrYear = Me.txtReceivables
                        myTextBoxToelichtingOrGrondslag = Me.txtReceivablesDisclosure
                    ElseIf iSubID = 8 Then
                        myTextBoxBalansPostOrYear = Me.txtAccruedIncome
                        myTextBoxToelichtingOrGrondslag = Me.txtAccruedIncomeDisclosure
                    ElseIf iSubID = 9 Then
                        myTextBoxBalansPostOrYear = Me.txtSecurities
                        myTextBoxToelichtingOrGrondslag = Me.txtSecuritiesDisclosure
                    ElseIf iSubID = 10 Then
                        myTextBoxBalansPostOrYear = Me.txtCashAndCashEquivalents
                        myTextBoxToelichtingOrGrondslag = Me.txtCashAndCashEquivalentsDisclosure
                    End If
                ElseIf iTBV = 9 And bImportBalansvelden Then    'Passiva
                    ' SubIDs 1 to 10 go into the equity text only when their own amount box has
                    ' text, so items without an amount drop out of txtEquityDisclosure.
                    If iSubID = 1 Then  'Vermogen, niet als Ptrs. Nie.
                        If txtEquity.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 2 Then  'Geplaatst kapitaal, niet als Ptrs. Nie.
                        If txtShareCapital.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 3 Then  'Eigen vermogen netto-vermogen ondernemers EN/OF natuurlijke personen
                        If txtEquityBusinessNaturalPersons.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 4 Then  'Agio
                        If txtSharePremium.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 5 Then  'Herwaarderingsreserves, niet als Ptrs. Nie.
                        If txtRevaluationReserve.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 6 Then  'Wettelijke reserves, niet als Ptrs. Nie.
                        If txtLegalReserves.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 7 Then  'Statutaire reserves
                        If txtStatutoryReserves.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 8 Then  'Overige reserves
                        If txtRetainedEarnings.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 9 Then  'Resultaat boekjaar
                        If txtResultForTheYear.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 10 Then    'Overige reserves
                        If txtReservesOther.Text <> "" Then sVermogen = sVermogen & " " & sTekst
                    ElseIf iSubID = 11 Then     'Voorzieningen
                        myTextBoxBalansPostOrYear = Me.txtProvisions
                        myTextBoxToelichtingOrGrondslag = Me.txtProvisionsDisclosure
                    ElseIf iSubID = 12 Then
                        myTextBoxBalansPostOrYear = Me.txtLiabilitiesNoncurrent
                        myTextBoxToelichtingOrGrondslag = Me.txtLiabilitiesNoncurrentDisclosure
                    ElseIf iSubID = 13 Then     'Kortlopende schulden
                        ' SubIDs 13 and 14 together make up txtLiabilitiesCurrentDisclosure.
                        If txtLiabilitiesCurrent.Text <> "" Then sKorttermijn = sKorttermijn & " " & sTekst
                    ElseIf iSubID = 14 Then
                        If txtAccrualsCurrent.Text <> "" Then sKorttermijn = sKorttermijn & " " & sTekst
                    End If
                ElseIf iTBV = 10 And bImportWenvvelden Then   'Winst- en verliesrekening
                    ' Groups for iTBV 10: SubIDs 1, 2 and 4 feed sWenv; 3 and 5 to 10 feed
                    ' sOvrdBedrNV; 12 to 16 feed sBwnovov; 17 and 18 feed sInkbelast; 19 to 22
                    ' feed sBuitengew; 11 and 23 are written directly. Branch order does not
                    ' matter, since each row matches a single SubID.
                    If iSubID = 1 Then  'Netto-omzet
                        If txtNetRevenue.Text <> "" Then sWenv = sWenv & " " & sTekst
                    ElseIf iSubID = 2 Then
                        If txtChangesInventoriesWorkInProgress.Text <> "" Then sWenv = sWenv & " " & sTekst
                    ElseIf iSubID = 4 Then     'Overige bedrijfsopbrengsten
                        If txtOperatingIncomeOther.Text <> "" Then sWenv = sWenv & " " & sTekst
                    ElseIf iSubID = 3 Then     'Kosten van grond- en hulpstoffen
                        If txtCostsRawMaterialsConsumables.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 5 Then    'Lonen en salarissen
                        If txtWagesSalaries.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 6 Then     'Sociale premies
                        If txtSocialSecurityContributions.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 7 Then     'Pensioenlasten
                        If txtPensionCosts.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 8 Then     'Afschrijvingen
                        If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 9 Then
                        If txtChangesInValueIntangibleTangibleAssets.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 10 Then     'Overige bedrijfskosten
                        If txtOperatingExpensesOther.Text <> "" Then sOvrdBedrNV = sOvrdBedrNV & " " & sTekst
                    ElseIf iSubID = 11 Then     'Financieringsbaten
                        myTextBoxBalansPostOrYear = Me.txtInterestIncomeRelatedIncome
                        myTextBoxToelichtingOrGrondslag = Me.txtInterestIncomeRelatedIncomeDisclosure
                    ElseIf iSubID = 12 Then     'Financieringslasten
                        If txtInterestExpensesRelatedExpenses.Text <> "" Then sBwnovov = sBwnovov & " " & sTekst
                    ElseIf iSubID = 13 Then      'Opbrengstt effecten
                        If txtIncomeReceivablesNoncurrentSecurities.Text <> "" Then sBwnovov = sBwnovov & " " & sTekst
                    ElseIf iSubID = 14 Then     'Waardeveranderingen effecten
                        If txtChangesValueReceivablesNoncurrentSecurities.Text <> "" Then sBwnovov = sBwnovov & " " & sTekst
                    ElseIf iSubID = 15 Then     'Deelneming
                        If txtShareInResultsParticipatingInterests.Text <> "" Then sBwnovov = sBwnovov & " " & sTekst
                    ElseIf iSubID = 16 Then     'Resultaat vóór belasting
                        ' Either result box suffices here because sBwnovov is later written to
                        ' both result disclosures.
                        If txtResultBeforeTaxOrdinaryActivities.Text <> "" Or txtResultOrdinaryActivities.Text <> "" Then sBwnovov = sBwnovov & " " & sTekst
                    ElseIf iSubID = 17 Then     'Belastingen
                        If txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then sInkbelast = sInkbelast & " " & sTekst
                    ElseIf iSubID = 18 Then     'Resultaat na belastingen
                        If txtResultAfterTaxOrdinaryActivities.Text <> "" Then sInkbelast = sInkbelast & " " & sTekst
                    ElseIf iSubID = 19 Then     'Opbrengsten buitengewone posten
                        If txtExtraordinaryIncome.Text <> "" Then sBuitengew = sBuitengew & " " & sTekst
                    ElseIf iSubID = 20 Then     'Lasten buitengewone posten
                        If txtExtraordinaryExpenses.Text <> "" Then sBuitengew = sBuitengew & " " & sTekst
                    ElseIf iSubID = 21 Then     'Belastingen buitengewone posten
                        If txtIncomeTaxExpenseExtraordinaryItems.Text <> "" Then sBuitengew = sBuitengew & " " & sTekst
                    ElseIf iSubID = 22 Then     'Resultaat uit buitengewone posten
                        If txtResultAfterTaxExtraordinaryItems.Text <> "" Then sBuitengew = sBuitengew & " " & sTekst
                    ElseIf iSubID = 23 Then     'Nettoresultaat
                        myTextBoxBalansPostOrYear = Me.txtNetResultAfterTax
                        myTextBoxToelichtingOrGrondslag = Me.txtNetResultAfterTaxDisclosure
                        ' The net-result text is also offered to txtTotalResultDisclosure, gated
                        ' by txtTotalResult's own amount, next to the net-result pair set just
                        ' above.
                        VullenOfLeegmakenToelichtingOfGrondslag(Me.txtTotalResult, Me.txtTotalResultDisclosure, sTekst, bLeegmakenBijGeenBedrag)
                    End If
                End If
                ' Only directly mapped rows get here with both boxes set.
                If myTextBoxBalansPostOrYear Is Nothing = False And myTextBoxToelichtingOrGrondslag Is Nothing = False Then
                    VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalansPostOrYear, myTextBoxToelichtingOrGrondslag, sTekst, bLeegmakenBijGeenBedrag)
                End If
VolgendeRecord:
            Loop
        Catch ex As Exception
            ' The Exit Sub below skips the Close after the loop, so the reader is closed here
            ' before the message is shown over this window.
            rd.Close()
            PMmisc.Information(ex.Message, Me)
            Exit Sub
        End Try
        ' Reached only after a full read, so the combined texts below are never written from a
        ' partial read.
        rd.Close()
        ' Grouped writes: a trimmed empty accumulator can only clear a disclosure, and only when
        ' its amount box is empty and clearing is on.
        If bImportBalansvelden Then
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityDisclosure, sVermogen.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentDisclosure, sKorttermijn.Trim, bLeegmakenBijGeenBedrag)
        End If
        If bImportWenvvelden Then
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomeDisclosure, sWenv.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesDisclosure, sOvrdBedrNV.Trim, bLeegmakenBijGeenBedrag)
            ' The same sBwnovov text goes to both result disclosures; each is filled or cleared
            ' according to its own amount box.
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultBeforeTaxOrdinaryActivities, Me.txtResultBeforeTaxOrdinaryActivitiesDisclosure, sBwnovov.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultOrdinaryActivities, Me.txtResultOrdinaryActivitiesDisclosure, sBwnovov.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultAfterTaxOrdinaryActivities, Me.txtResultAfterTaxOrdinaryActivitiesDisclosure, sInkbelast.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(Me.txtResultAfterTaxExtraordinaryItems, Me.txtResultAfterTaxExtraordinaryItemsDisclosure, sBuitengew.Trim, bLeegmakenBijGeenBedrag)
        End If
    End Sub
    ''' <summary>
    ''' Three outcomes: amount present and non-empty text writes the text; empty amount with
    ''' clearing on clears the disclosure; any other case, including an amount with an empty text,
    ''' keeps the current disclosure. A Nothing box means nothing happens.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalansOfWenv As TextBox, myTextBoxToelichtingOfGrondslag As TextBox, sTekst As String, bLeegmakenBijGeenBedrag As Boolean)
        If (myTextBoxBalansOfWenv Is Nothing = False And myTextBoxToelichtingOfGrondslag Is Nothing = False) Then
            sTekst = sTekst.Trim
            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            ElseIf myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag Then
                myTextBoxToelichtingOfGrondslag.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passing False to HaalNibovOfStatutaireBepalingen gives the text used for contingent
    ''' liabilities; ImportRecordOverigeGegevens passes True for the profit-appropriation
    ''' provisions.
    ''' </summary>
    Private Sub ImportRecordToelichtingBalans()
        If pub_iRelatieID = 0 Then Exit Sub
        'Contingent liabilities
        txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_pmDatabase, pub_iRelatieID, False)
        'Deelnemingen on balance
        ImportDeelnemingen()
    End Sub
    ''' <summary>
    ''' Adds one row per qualifying participating interest to
    ''' virtualPMdtToelichtingBalansMeervoudig, after the rows the table already holds.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If pub_iRelatieID = 0 Then Exit Sub
        'Deelnemingen
        Dim sSQL As String = PMfuncties.HaalSqlImportDeelnemingen(pub_iRelatieID)
        Dim dtDeelnemingen As New DataTable
        _pmDatabase.GetData(sSQL, dtDeelnemingen)
        'Check of er 1 of meer deelnemingen zijn
        If dtDeelnemingen.Rows.Count = 0 Then Exit Sub
        Dim dr As Data.DataRow
        For Each myDataRow As Data.DataRow In dtDeelnemingen.Select("")
            ' A Percentage that cannot be read leaves 0, so such a row falls under the 20
            ' threshold below. E.g. 15 is skipped, and 20 is kept.
            Dim dPercentage As Double = 0
            Try
                dPercentage = myDataRow.Item("Percentage")
            Catch ex As Exception
            End Try
            If dPercentage < 20 Then GoTo volgenderec  'Nie
            Dim sName As String = ""
            Dim sPlace As String = ""
            Dim sChamberOfCommerceNumber As String = ""
            ' A linked interest takes its name, Chamber of Commerce number and place from the
            ' relation in Dochter, the place coming from its address with AdresTypeID 1. A failed
            ' lookup leaves the later values empty, and an empty name then skips the row.
            If myDataRow.Item("chkDeelnemingRecord") Then    'Deelneming op inschrijvenRecord
                Try
                    Dim iRelatieIDOpInschrijvenrecord As Long = myDataRow.Item("Dochter")
                    sName = _pmDatabase.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iRelatieIDOpInschrijvenrecord, "")
                    sChamberOfCommerceNumber = _pmDatabase.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iRelatieIDOpInschrijvenrecord, "")
                    Dim iAdresID As Integer = _pmDatabase.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iRelatieIDOpInschrijvenrecord & " AND AdresTypeID=1", 0)
                    sPlace = _pmDatabase.GetValue("Plaats", "tblAdressen", "ID=" & iAdresID, "")
                Catch ex As Exception
                End Try
            Else                                                    'Handmatig ingevulde deelneming
                sName = myDataRow.Item("txtDeelnemingNaam").ToString
                sPlace = myDataRow.Item("txtDeelnemingVestPlaats").ToString
                sChamberOfCommerceNumber = myDataRow.Item("KvkNummer").ToString
            End If
            If sName = "" Then GoTo volgenderec 'Nie ingevuld
            ' TeCons decides both the loan table type used for the amounts and whether a reason
            ' for non-consolidation is stored.
            Dim bConsolidating As Boolean = myDataRow.Item("TeCons")
            Dim sEquity As String = "0"
            Dim sUitkomst As String = "0"
            ' Equity and result are only looked up when both the tordelix year and the period
            ' are set. Otherwise both stay "0".
            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then  'Zowel jaar als periode is bekend
                Dim iKenmerk_Subrecord_iSubID As Integer = 0
                Try
                    iKenmerk_Subrecord_iSubID = myDataRow.Item("iSubID")    'Deelnemingrecord id bepalen
                    'Tbv vermogensmutatiemethode
                    Dim iTBV_Lening As Integer = 2              'niet ptrs nie
                    If bConsolidating = False Then iTBV_Lening = 3  'Ptrs nie
                    ' A missing subcode gives 0, which leaves both equity and result at "0".
                    Dim iSubcode_Lening_Sheel As Integer = _pmDatabase.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTBV_Lening & " AND SubID=" & iKenmerk_Subrecord_iSubID, "0")
                    If iSubcode_Lening_Sheel <> 0 Then  'Subcode sheel gevonden
                        Dim sSubcodeFinancialAssets As String = ""
                        ' Equity is the balance over four consecutive subcodes starting at the
                        ' found one, and the result is the balance of the fourth alone; e.g. 500
                        ' gives "500;501;502;503" for equity and "503" for the result.
                        sSubcodeFinancialAssets = iSubcode_Lening_Sheel.ToString & ";" _
                            & (iSubcode_Lening_Sheel + 1).ToString & ";" _
                            & (iSubcode_Lening_Sheel + 2).ToString & ";" _
                            & (iSubcode_Lening_Sheel + 3).ToString
                        sEquity = HaalSaldoUitTordeLixSubcodes(sSubcodeFinancialAssets)
                        ' An empty balance becomes "0", so the row never holds an empty amount.
                        If sEquity = "" Then sEquity = "0"
                        'Tbv vermogensmutatiemethode
                        sSubcodeFinancialAssets = (iSubcode_Lening_Sheel + 3).ToString
                        sUitkomst = HaalSaldoUitTordeLixSubcodes(sSubcodeFinancialAssets)
                        If sUitkomst = "" Then sUitkomst = "0"
                    End If
                Catch ex As Exception
                End Try
            End If
            dr = Me.virtualPMdtToelichtingBalansMeervoudig.NewRow
            ' Each imported row gets a fresh GUID, so importing the same interest twice yields two
            ' distinct rows.
            Dim sGUID As String = Guid.NewGuid.ToString
            dr.Item("GUID") = sGUID
            dr.Item("IsVorigePeriode") = False
            ' The ID is the button name without its first three characters, e.g.
            ' "cmdParticipatingInterestsSpecification" becomes
            ' "ParticipatingInterestsSpecification", tying the row to that specification.
            dr.Item("ID") = Me.cmdParticipatingInterestsSpecification.Name.Substring(3)
            dr.Item("EntityName") = sName
            dr.Item("EntityLocation") = sPlace
            dr.Item("RegistrationChamberOfCommerce") = sChamberOfCommerceNumber
            ' The percentage is stored as a two-decimal fraction, e.g. 35 becomes "0.35", using
            ' the current culture's decimal separator.
            dr.Item("EntityInterestInShareCapital") = Format(dPercentage / 100, "0.00")
            dr.Item("EntityEquityLastFinancialStatements") = sEquity
            dr.Item("EntityResultsLastFinancialStatements") = sUitkomst
            If bConsolidating = False Then
                Dim sTekstRedenNietConsolideren As String = myDataRow.Item("RedenNietConsolideren").ToString.Trim
                ' Non-consolidated interests always get a reason; the fixed text stands in when
                ' none was entered.
                If sTekstRedenNietConsolideren = "" Then sTekstRedenNietConsolideren = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                dr.Item("EntityReasonNonConsolidation") = sTekstRedenNietConsolideren
            End If
            dr.Item("EntityLiabilityDisclosure") = myDataRow.Item("VermeldingAansprakelijkheidsstelling").ToString.Trim
            dr.Item("EntityReasonDeviationNetAssetValue") = myDataRow.Item("RedenAfwijkingVermogensmutatiemethode").ToString.Trim
            'Kolommen toevoegen tbv BackupToelichting/Specificatie van dr regel vullen
            dr.Item("EntityAccumulatedLosses") = ""
            dr.Item("EntityInterestInVotingRights") = ""
            dr.Item("EntityDateLastFinancialStatements") = DBNull.Value
            Me.virtualPMdtToelichtingBalansMeervoudig.Rows.Add(dr)
volgenderec:
        Next
    End Sub
    ''' <summary>
    ''' Fills this-year and previous-year employee counts, then adds either director and
    ''' supervisory-director rows or partner rows, depending on the legal form.
    ''' </summary>
    Private Sub ImportRecordOverigeToelichtingen()
        If pub_iRelatieID = 0 Then Exit Sub
        'Import gegevens uit scherm 3 - AantalMedewJaar1 of EindeReserve
        Dim iKlantID As Integer = pub_iRelatieID
        Dim iAantalMedew As Integer = 0
        Dim iAantalMedewVorigePeriode As Integer = 0
        Try
            ' A failed lookup leaves a count at 0, and a count of 0 leaves its three boxes
            ' untouched.
            iAantalMedew = _pmDatabase.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iKlantID, 0)
            iAantalMedewVorigePeriode = _pmDatabase.GetValue("AantalMedewJaar2", "tblPMReport", "RelatieID=" & iKlantID, 0)
        Catch ex As Exception
        End Try
        If iAantalMedew <> 0 Then
            ' The whole count is attributed to the Netherlands and abroad is set to zero, e.g. 12
            ' gives "12.00", "12.00" and "0.00".
            txtAverageNumberEmployees.Text = Format(iAantalMedew, "0.00").ToString
            txtAverageNumberEmployeesNetherlands.Text = Format(iAantalMedew, "0.00").ToString
            txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
        End If
        If iAantalMedewVorigePeriode <> 0 Then
            txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantalMedewVorigePeriode, "0.00").ToString
            txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantalMedewVorigePeriode, "0.00").ToString
            txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
        End If
        'Import Bestuurders/commissarissen/vennoten
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' This branch and the next test opposite conditions on sActieveRechtsvorm, so exactly
            ' one of them runs.
            Dim sSQl As String = PMfuncties.HaalSqlContactpersonenFunctie(iKlantID, 5, 3)  'Bestuurders
            Dim dt As New DataTable
            _pmDatabase.GetData(sSQl, dt)
            Dim dr As Data.DataRow
            For Each myDataRow As Data.DataRow In dt.Select("")
                ' Rows whose combined prefix and surname trim to nothing are skipped.
                Dim sAchternaam As String = (myDataRow.Item("Tussenvoegsels") & " " & myDataRow.Item("Achternaam")).ToString.Trim
                If sAchternaam <> "" Then
                    Dim sVoorletters As String = myDataRow.Item("Voorletters").ToString
                    dr = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sGUID As String = Guid.NewGuid.ToString
                    dr.Item("ID") = "ManagingSupervisoryDirectorsSpecification"
                    dr.Item("GUID") = sGUID
                    dr.Item("IsVorigePeriode") = False
                    dr.Item("FirstName") = sVoorletters
                    dr.Item("FamilyName") = sAchternaam
                    ' A birth date is stored only when the value reads as a date; otherwise the
                    ' column keeps its default.
                    If IsDate(myDataRow.Item("Geboortedatum")) Then dr.Item("DateOfBirth") = CDate(myDataRow.Item("Geboortedatum"))
                    ' FunctieID 3 marks a supervisory director; other rows are stored as current
                    ' directors without setting IsCommissaris.
                    If myDataRow.Item("FunctieID") = 3 Then
                        dr.Item("DirectorType") = "Commissaris (huidig)"
                        dr.Item("IsCommissaris") = True
                    Else
                        dr.Item("DirectorType") = "Bestuurder (huidig)"
                    End If
                    Me.virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(dr)
                End If
            Next
            ' Counts are taken over the whole table, so rows already present before this import
            ' are counted too, filtered to current, non-former entries.
            Dim iAantalBestuurdersHuidige As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0")
            txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantalBestuurdersHuidige, "0").ToString
            Dim iAantalCommissarissenHuidige As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND IsCommissaris=1 AND IsVoormaligBestuurderOfCommissaris=0")
            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantalCommissarissenHuidige, "0").ToString
        End If
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            Dim sSQl As String = PMfuncties.HaalSqlContactpersonenFunctie(iKlantID, 8, 0)  'Vennoten
            Dim dt As New DataTable
            _pmDatabase.GetData(sSQl, dt)
            Dim dr As Data.DataRow
            For Each myDataRow As Data.DataRow In dt.Select("")
                Dim sAchternaam As String = (myDataRow.Item("Tussenvoegsels") & " " & myDataRow.Item("Achternaam")).ToString.Trim
                If sAchternaam <> "" Then
                    Dim sVoorletters As String = myDataRow.Item("Voorletters").ToString
                    dr = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sGUID As String = Guid.NewGuid.ToString
                    dr.Item("ID") = "BusinessPartnersSpecification"
                    dr.Item("GUID") = sGUID
                    dr.Item("IsVorigePeriode") = False
                    dr.Item("FirstName") = sVoorletters
                    dr.Item("FamilyName") = sAchternaam
                    If IsDate(myDataRow.Item("Geboortedatum")) Then dr.Item("DateOfBirth") = CDate(myDataRow.Item("Geboortedatum"))
                    Me.virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(dr)
                End If
            Next
            ' The partner count uses no extra filter, so every BusinessPartnersSpecification row
            ' in the table counts.
            Dim iAantalVennoten As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "")
            txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantalVennoten, "0").ToString
            ' Runs only after all partner rows are added and the count is written.
            GelijkTrekkenVennotenToelichtingBalans()
        End If
    End Sub
    ''' <summary>
    ''' The provisions text is set before the reader opens, so it is filled even when the query
    ''' returns no rows.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()
        If pub_iRelatieID = 0 Then Exit Sub
        txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_pmDatabase, pub_iRelatieID, True)
        Dim sSQL As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(pub_iRelatieID)
        Dim rd As Odbc.OdbcDataReader
        rd = _pmDatabase.GetReader(sSQL)
        Try
            ' Each row overwrites the boxes, so with several rows the last one wins; the
            ' appropriation proposal is only written for legal forms other than the two company
            ' forms.
            Do While rd.Read
                'Results appropriation proposal
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    txtResultsAppropriationProposal.Text = rd.Item("OverigBestEenmanVof").ToString
                End If
                'Subsequent events
                txtSubsequentEvents.Text = rd.Item("OverigGebeurtNB").ToString
            Loop
        Catch ex As Exception

        End Try
        ' The Catch is empty and falls through, so this Close runs after a full read and after a
        ' failed one alike.
        rd.Close()
    End Sub
End Class
End Namespace
