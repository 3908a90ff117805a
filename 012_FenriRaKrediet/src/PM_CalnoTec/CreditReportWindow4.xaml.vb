' Backs a WPF credit report window: it moves the user to a chosen disclosure section, switches the
' shown data between the current and the previous period, and keeps computed total text boxes in
' step with their component boxes. The period handler keeps the balance and Wenv period radio
' buttons paired. On a real period change it passes every grid through
' DataAfhandelingEnkelvoudigeTabBladen twice, first with the tables of the period being left and
' then with those of the period being shown. The shared flag bVorigePeriode records which period
' is on screen. The Telling routines send text box values through AlgemeneOpTelling, which treats
' blank boxes as absent, and copy some subtotals into disclosure total boxes.
Imports System.ServiceModel
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

#Region " DECLARATIONS "

#End Region

#Region " EVENT PROCEDURES "

    'EVENT PROCEDURES
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Dim xOb As System.Windows.Controls.Button
        Dim xTxt As System.Windows.Controls.TextBox
        Dim xBe As Object
        Dim xExp As System.Windows.Controls.Expander
        Dim dScrollViewerOffset As Double

        ' The Wenv disclosure tab is focused before any expander, scroll or text box work, so the
        ' steps below act on that tab's content.
        tabToelichtingWenv.Focus()

        ' Option Strict is off, so this assignment converts the sender at run time. A sender that
        ' is not a Button throws InvalidCastException, so this handler must only be attached to
        ' Button clicks.
        xOb = sender
        xTxt = Nothing
        xExp = Nothing
        ' -1 is the "no fixed offset" marker. Only the Bedrijfsopbrengsten button (offset 0) and
        ' the Bedrijfskosten button (offset 40) set a real offset. Every other match, and a button
        ' that matches nothing, ends in ScrollToEnd further down.
        dScrollViewerOffset = -1

        ' Buttons are matched by Name, not by reference. Each branch picks one expander and one
        ' text box. Some buttons share an expander but target different boxes: for example
        ' Bedrijfsopbrengsten and PriveGebruikEigenBedrijf both open
        ' expToelichtingWenvBedrijfsopbrengsten.
        If xOb.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then
            xExp = expToelichtingWenvBedrijfsopbrengsten
            xTxt = txtOperatingIncomeDisclosure
            dScrollViewerOffset = 0
        ElseIf xOb.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            xExp = expToelichtingWenvBedrijfsopbrengsten
            xTxt = txtPrivateUseOwnBusinessDisclosure
        ElseIf xOb.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            xExp = expToelichtingWenvBedrijfskosten
            xTxt = txtOperatingExpensesDisclosure
            dScrollViewerOffset = 40
        ElseIf xOb.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Name Then
            xExp = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            xTxt = txtResultBeforeTaxOrdinaryActivitiesDisclosure
        ElseIf xOb.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            xExp = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            ' The target box depends on the active legal form. Any value other than these two
            ' exact strings goes to the ordinary-activities box. Either of the two strings goes to
            ' the after-tax box. Both sides of the And are always evaluated, which is harmless
            ' here because they are plain string comparisons.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                xTxt = txtResultOrdinaryActivitiesDisclosure
            Else
                xTxt = txtResultAfterTaxOrdinaryActivitiesDisclosure
            End If
        ElseIf xOb.Name = cmdWenvNaarToelichtingBuitengewoonResultaat.Name Then
            xExp = expToelichtingWenvBuitengewoonResultaat
            xTxt = txtResultAfterTaxExtraordinaryItemsDisclosure
        ElseIf xOb.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then
            xExp = expToelichtingWenvResultaat
            xTxt = txtResultAttributableNonControllingInterestDisclosure
        ElseIf xOb.Name = cmdWenvNaarToelichtingResultaat.Name Then
            xExp = expToelichtingWenvResultaat
            ' This is the same legal-form rule as above: the total-result box is used for other
            ' forms, and the net-after-tax box is used for the two named forms.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                xTxt = txtTotalResultDisclosure
            Else
                xTxt = txtNetResultAfterTaxDisclosure
            End If
        End If

        ' Every Expander that is a direct child of stpToelichtingWenv is collapsed first, so
        ' afterwards only the target expander is open. Children of other types are skipped by the
        ' TypeOf test. When no button matched, all expanders stay collapsed.
        For Each xBe In stpToelichtingWenv.Children
            If TypeOf xBe Is System.Windows.Controls.Expander Then
                DirectCast(xBe, Expander).IsExpanded = False
            End If
        Next xBe

        If Not xExp Is Nothing Then
            xExp.IsExpanded = True
        End If
        ' ScrollToVerticalOffset takes device-independent units. With the offset of 40 from the
        ' Bedrijfskosten branch, the viewer moves 40 units from the top. With the -1 marker it
        ' jumps to the bottom instead.
        If dScrollViewerOffset <> -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(dScrollViewerOffset)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If
        ' PMmisc.DoEvents runs after the expand and scroll and before the text box takes focus, so
        ' whatever it processes happens first.
        PMmisc.DoEvents()

        If Not xTxt Is Nothing Then
            ' Select(0, 0) puts the caret at the start of the box with nothing selected. Any
            ' exception from focusing or selecting is swallowed, so a failed focus never stops the
            ' navigation that has already happened.
            Try
                xTxt.Focus()
                xTxt.Select(0, 0)
            Catch ex As System.Exception
            End Try
        End If

    End Sub
    ''' <summary>
    ''' This handler is shared by the four period radio buttons. Two belong to the balance tab and
    ''' two to the Wenv tab, and a current/previous choice on one tab is copied to the other.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Dim xChk As System.Windows.Controls.RadioButton
        Dim xTbl1 As System.Data.DataTable
        Dim xTbl2 As System.Data.DataTable
        Dim xTbl3 As System.Data.DataTable
        Dim xTbl4 As System.Data.DataTable

        Dim xTblT1 As System.Data.DataTable
        Dim xTblT2 As System.Data.DataTable
        Dim xTblT3 As System.Data.DataTable
        Dim xTblT4 As System.Data.DataTable

        xChk = sender

        ' The partner radio button is checked so both tabs always show the same period. Setting
        ' IsChecked in code raises Checked, not Click, so this does not re-enter this handler.
        If xChk.Name = chkBalansHuidige.Name Then
            chkWenvHuidige.IsChecked = True
        ElseIf xChk.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf xChk.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf xChk.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If

        ' The guard only lets the work run when the checked period differs from the one recorded
        ' in bVorigePeriode. Example: bVorigePeriode is False and the user clicks Huidige, so the
        ' first term is True and nothing happens. Clicking Vorige makes both terms False, and the
        ' switch runs.
        If Not (chkBalansHuidige.IsChecked.GetValueOrDefault() And Not bVorigePeriode) AndAlso
           Not (chkBalansVorige.IsChecked.GetValueOrDefault() And bVorigePeriode) Then

            ' All eight tables start as Nothing. If neither balance radio button is checked, the
            ' calls below receive Nothing.
            xTbl1 = Nothing
            xTbl2 = Nothing
            xTbl3 = Nothing
            xTbl4 = Nothing
            xTblT1 = Nothing
            xTblT2 = Nothing
            xTblT3 = Nothing
            xTblT4 = Nothing

            ' Choosing current: the VorigePeriode tables go into xTbl1, xTbl3, xTblT1 and xTblT3
            ' (the period being left), and the plain tables go into xTbl2, xTbl4, xTblT2 and
            ' xTblT4 (the period being shown). The Vorige branch swaps these pairs. bVorigePeriode
            ' is updated before any call, so the second pass receives the new value.
            If chkBalansHuidige.IsChecked = True Then

                bVorigePeriode = False

                xTbl1 = virtualPMdtBalansVorigePeriode
                xTbl2 = virtualPMdtBalans
                xTbl3 = virtualPMdtWenvVorigePeriode
                xTbl4 = virtualPMdtWenv

                xTblT1 = virtualPMdtToelichtingBalansVorigePeriode
                xTblT2 = virtualPMdtToelichtingBalans
                xTblT3 = virtualPMdtToelichtingWenvVorigePeriode
                xTblT4 = virtualPMdtToelichtingWenv

            ElseIf chkBalansVorige.IsChecked = True Then

                bVorigePeriode = True

                xTbl1 = virtualPMdtBalans
                xTbl2 = virtualPMdtBalansVorigePeriode
                xTbl3 = virtualPMdtWenv
                xTbl4 = virtualPMdtWenvVorigePeriode

                xTblT1 = virtualPMdtToelichtingBalans
                xTblT2 = virtualPMdtToelichtingBalansVorigePeriode
                xTblT3 = virtualPMdtToelichtingWenv
                xTblT4 = virtualPMdtToelichtingWenvVorigePeriode

            End If

            ' A wait cursor covers the grid calls and is cleared again after the visibility
            ' updates.
            Mouse.OverrideCursor = Cursors.Wait

            ' First pass, with True as the first argument and the tables of the period being left.
            ' The two main grids (balance, Wenv) come first, then the seven balance popup grids
            ' and the nine Wenv popup grids. This pass runs before the second pass, which uses the
            ' same grids.
            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTbl1,
                grdBalans,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTbl3,
                grdWenv,
                False,
                False)

            ' A single disclosure table, xTblT1, is passed to each of the seven balance popup
            ' grids. The same holds for xTblT3 and the nine Wenv popup grids below.
            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansVasteBedrijfsmiddelen,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansParticipantenEnMaatschappijen,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansOverigeEffecten,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansHandelsvorderingen,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansAandelenkapitaal,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansOverigeVoorzieningen,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT1,
                grdPopupToelichtingBalansHandelscrediteuren,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVOverigeBedrijfsopbrengsten,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVKostenUitbesteedWerk,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVLonenEnSalarissen,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVAfschrijvingenIvaMva,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVOverigeBedrijfskosten,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVRentebaten,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVRentelasten,
                False,
                False)

            DataAfhandelingEnkelvoudigeTabBladen(
                True,
                xTblT3,
                grdPopupToelichtingWenVAandeelResultaatDeelnemingen,
                False,
                False)

            ' Second pass, with False as the first argument, the tables of the newly selected
            ' period, and bVorigePeriode as the last argument. Here the popup grids come first and
            ' the two main grids come last, the reverse of the first pass.
            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansVasteBedrijfsmiddelen,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansParticipantenEnMaatschappijen,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansOverigeEffecten,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansHandelsvorderingen,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansAandelenkapitaal,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansOverigeVoorzieningen,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT2,
                grdPopupToelichtingBalansHandelscrediteuren,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVOverigeBedrijfsopbrengsten,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVKostenUitbesteedWerk,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVLonenEnSalarissen,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVAfschrijvingenIvaMva,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVOverigeBedrijfskosten,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVRentebaten,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVRentelasten,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTblT4,
                grdPopupToelichtingWenVAandeelResultaatDeelnemingen,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTbl2,
                grdBalans,
                False,
                bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(
                False,
                xTbl4,
                grdWenv,
                False,
                bVorigePeriode)

            ' Tab visibility is refreshed after all grids are done. ZichtbaarheidRechtsvorm runs
            ' only on the first switch to the previous period while
            ' bRechtsvormGewijzigdVorigePeriodeNogNiet is set. Clearing the flag means later
            ' switches skip it.
            ZichtbaarheidTabbladenVorigePeriode()
            If bVorigePeriode And bRechtsvormGewijzigdVorigePeriodeNogNiet Then
                ZichtbaarheidRechtsvorm()
                bRechtsvormGewijzigdVorigePeriodeNogNiet = False
            End If

            Mouse.OverrideCursor = Nothing

        End If

    End Sub
#End Region

#Region " PRIVATE FUNCTIONS "

    ''' <summary>
    ''' Converts one box value to a number, with blank counting as 0. In VB, Nothing compares equal
    ''' to "", so Nothing also returns 0. CDbl parses with the current culture and throws on text
    ''' that is not numeric.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double

        If sWaarde = "" Then
            Return 0
        Else
            Return CDbl(sWaarde)
        End If

    End Function
    ''' <summary>
    ''' Adds up to sixteen text values and returns the sum as text. The values are joined with "|"
    ''' and split again, and blank parts are skipped. Example: "5", "", "7" gives "12". Unused
    ''' optional parameters default to "", so callers pass only the boxes they need.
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

        ' When every input is blank the result is "" rather than "0". A total box therefore stays
        ' empty until at least one component is filled in.
        If sWaardes.Replace("|", "") = "" Then
            Return ""
        Else
            aWaardes = sWaardes.Split("|"c)
            dTotaal = 0
            ' The split always yields sixteen parts, one per parameter. Blank parts are skipped
            ' here, and each remaining part goes through HaalWaarde, so one non-numeric part makes
            ' the whole call throw.
            For lTeller As Integer = 0 To aWaardes.Length - 1
                sWaarde = aWaardes(lTeller).ToString

                If sWaarde <> "" Then
                    dTotaal = dTotaal + HaalWaarde(sWaarde)
                End If
            Next
            ' The sum is formatted with the current culture. A negative result such as -3 comes
            ' back as "-3", which a later call can read again through CDbl.
            Return dTotaal.ToString
        End If

    End Function
    ''' <summary>
    ''' Subtracts the second to fifth values from the first and returns the result as text. If all
    ''' five are blank it returns "". Example: "100", "30", "20" gives "50". A blank first value
    ''' counts as 0, so "", "30" gives "-30".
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
            ' The first part always seeds the total, even when blank, so the loop starts at index
            ' 1 and only subtracts.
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

    'BALANS
    Private Sub IvaTellingBalans()

        ' The intangible assets total is the sum of its six component boxes. TotaalTellingBalans
        ' reads this total for non-current assets.
        txtIntangibleAssets.Text = AlgemeneOpTelling(
            txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtOtherIntangibleFixedAssets.Text)

    End Sub
    Private Sub MvaTellingBalans()

        ' The construction-in-progress subtotal is computed first because it is one of the inputs
        ' to txtPropertyPlantEquipment below. Reversing the order would add the old subtotal.
        txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(
            txtConstructionInProgress.Text, txtPrepaymentsOfPropertyPlantAndEquipment.Text)
        ' The disclosure popup total is a straight copy of the subtotal text, including an empty
        ' value.
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text

        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(
            txtBusinessPremises.Text, txtLand.Text, txtLesseesInvestments.Text, txtInvestmentProperty.Text, txtAircraftsBalanceSheetValue.Text, txtShipsBalanceSheetValue.Text, txtMachinery.Text, txtTangibleAssetsOther.Text, txtFixturesAndFittings.Text, txtCarsAndOtherTransportMeans.Text, txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text, txtAssetsNotUsedInOperations.Text,
            txtOtherTangibleFixedAssets.Text)

        ' Land and buildings is a separate sum of premises and land. Both are also inside
        ' txtPropertyPlantEquipment above, so this figure is not added to that total again.
        txtLandAndBuildings.Text = AlgemeneOpTelling(
            txtBusinessPremises.Text, txtLand.Text)

    End Sub
    Private Sub FvaTellingBalans()

        ' The non-current shareholder/participating subtotal and the other-securities subtotal
        ' must be filled before txtFinancialAssets, which adds both. Each subtotal is also copied
        ' to its disclosure total box.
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
    Private Sub VoorradenTellingBalans()

        ' Inventories is the sum of work in progress, raw materials, finished goods and
        ' prepayments.
        txtInventories.Text = AlgemeneOpTelling(
            txtWorkInProgress.Text, txtInventoryRawMaterialsConsumables.Text, txtInventoryFinishedTradeGoods.Text, txtPrepaymentsInventories.Text)

    End Sub
    Private Sub VorderingenTellingBalans()

        ' Nominal trade receivables is the sum of the four age buckets (30, 60, 90 and over 90
        ' days). It must be computed before txtTradeReceivables, which uses it.
        txtTradeReceivablesNominal.Text = AlgemeneOpTelling(
            txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text)

        ' The provision is added like every other input. It lowers trade receivables only when
        ' entered as a negative amount: nominal 1000, intercompany 0 and provision -50 give "950".
        txtTradeReceivables.Text = AlgemeneOpTelling(
            txtTradeReceivablesNominal.Text, txtIntercompanyTradeReceivables.Text, txtProvisionsTradeReceivables.Text)
        txtToelichtingBalansHandelsvorderingenTotaal.Text = txtTradeReceivables.Text

        txtReceivablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(
            txtReceivablesShareholdersCurrent.Text, txtReceivablesParticipatingInterestsCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal2.Text = txtReceivablesShareholdersParticipatingInterestsCurrent.Text

        ' Total receivables reads the trade receivables and current shareholder/participating
        ' subtotals just recomputed above, so those two steps must stay before this one.
        txtReceivables.Text = AlgemeneOpTelling(
            txtTradeReceivables.Text, txtReceivablesShareholdersParticipatingInterestsCurrent.Text, txtReceivablesGroupCompaniesCurrent.Text, txtReceivablesOtherRelatedPartiesCurrent.Text, txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent.Text, txtShortTermPartLongTermReceivablesGroupCompanies.Text, txtShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent.Text, txtTaxReceivables.Text,
            txtAccruedIncome.Text, txtOtherReceivables.Text)

    End Sub
    Private Sub LiquideMiddelenTellingBalans()

        ' Cash and cash equivalents is the sum of bank credits, bank account balances and other
        ' liquid assets.
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(
            txtBankCredits.Text, txtBalanceGBankAccounts.Text, txtOtherLiquidAssets.Text)

    End Sub
    Private Sub EigenVermogenTellingBalans()

        ' Share capital is the sum of the three share classes. It is computed before txtEquity,
        ' which includes it, and it is copied to the disclosure total box.
        txtShareCapital.Text = AlgemeneOpTelling(
            txtOrdinaryShares.Text, txtPriorityShares.Text, txtPreferentShares.Text)
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text

        txtEquity.Text = AlgemeneOpTelling(
            txtShareCapital.Text, txtEquityBusinessNaturalPersons.Text, txtSharePremium.Text, txtRevaluationReserve.Text, txtStatutoryReserves.Text, txtLegalReserves.Text, txtReinvestmentReserve.Text, txtProfitReserve.Text, txtFiscalReservesOther.Text, txtReservesOther.Text, txtRetainedEarnings.Text, txtResultForTheYear.Text)

    End Sub
    Private Sub VoorzieningenTellingBalans()

        ' The other-provisions subtotal feeds both its disclosure total box and txtProvisions, so
        ' it is computed first.
        txtProvisionsOther.Text = AlgemeneOpTelling(
            txtOtherOperationalProvisions.Text, txtOtherNotOperationalProvisions.Text)
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text

        txtProvisions.Text = AlgemeneOpTelling(
            txtProvisionPensionObligations.Text, txtProvisionTaxLiabilities.Text, txtProvisionsOther.Text)

    End Sub
    Private Sub LanglopendeSchuldenTellingBalans()

        ' The non-current shareholder/participating payables subtotal is computed and copied to
        ' disclosure total 3 before txtLiabilitiesNonCurrent adds it.
        txtPayablesShareholdersParticipatingInterestsNonCurrent.Text = AlgemeneOpTelling(
            txtPayablesToReceivablesShareholdersNonCurrent.Text, txtPayablesParticipatingInterestsNonCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal3.Text = txtPayablesShareholdersParticipatingInterestsNonCurrent.Text

        txtLiabilitiesNonCurrent.Text = AlgemeneOpTelling(
            txtSubordinatedLoansNonCurrent.Text, txtPayablesShareholdersParticipatingInterestsNonCurrent.Text, txtPayablesGroupCompaniesNonCurrent.Text, txtPayablesOtherRelatedPartiesNonCurrent.Text, txtPayablesCreditInstitutionsNonCurrent.Text, txtPensionPayablesNonCurrent.Text, txtTaxesSocialSecurityContributionsPayableNonCurrent.Text,
            txtOtherLongTermPayables.Text)

    End Sub
    Private Sub KortlopendeSchuldenTellingBalans()

        ' Current trade payables is the sum of the four age buckets. It is copied to the
        ' disclosure box and then used in txtLiabilitiesCurrent together with the
        ' shareholder/participating subtotal computed next.
        txtTradePayablesCurrent.Text = AlgemeneOpTelling(
            txtTradePayablesThirtyDays.Text, txtTradePayablesSixtyDays.Text, txtTradePayablesNinetyDays.Text, txtTradePayablesAboveNinetyDays.Text)
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text

        txtPayablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(
            txtPayablesToReceivablesShareholdersCurrent.Text, txtPayablesParticipatingInterestsCurrent.Text)
        txtToelichtingBalansParticipantenEnMaatschappijenTotaal4.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text

        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(
            txtTradePayablesCurrent.Text, txtSubordinatedLoansCurrent.Text, txtPayablesShareholdersParticipatingInterestsCurrent.Text, txtPayablesGroupCompaniesCurrent.Text, txtPayablesOtherRelatedPartiesCurrent.Text, txtPayablesCreditInstitutionsCurrent.Text, txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text, txtShortTermPartLongTermPayablesGroupCompanies.Text, txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Text, txtShortTermPartLongTermPayablesCreditInstitutions.Text, txtPensionPayablesCurrent.Text, txtTaxesSocialSecurityContributionsPayableCurrent.Text, txtReceivedAdvancePaymentsWorkInProgress.Text, txtDividendsPayables.Text, txtAccrualsCurrent.Text, txtPayablesOtherCurrent.Text)

    End Sub
    ''' <summary>
    ''' Fills the top-level balance totals from the current subtotal boxes. When
    ''' bTelOokAlleSubTellingen is False, whatever the subtotal boxes hold is used as is, so callers
    ''' that changed a component must first run the matching sub-routine or pass True.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)

        ' Each sub-routine writes only its own boxes and reads none written by another, so the
        ' order within this block does not change the results.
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

        ' Assets, non-current and current, are summed before txtAssets, which adds the two.
        txtAssetsNonCurrent.Text = AlgemeneOpTelling(
            txtIntangibleAssets.Text, txtPropertyPlantEquipment.Text, txtFinancialAssets.Text)

        txtAssetsCurrent.Text = AlgemeneOpTelling(
            txtInventories.Text, txtConstructionContractsAssets.Text, txtReceivables.Text, txtSecurities.Text, txtCashAndCashEquivalents.Text)

        txtAssets.Text = AlgemeneOpTelling(
            txtAssetsNonCurrent.Text, txtAssetsCurrent.Text)

        ' Equity and liabilities includes the non-controlling interest. txtEquityGroup adds equity
        ' and that interest without the other liabilities.
        txtEquityAndLiabilities.Text = AlgemeneOpTelling(
            txtEquity.Text, txtNonControllingInterest.Text, txtProvisions.Text, txtConstructionContractsLiabilities.Text, txtLiabilitiesNonCurrent.Text, txtLiabilitiesCurrent.Text)

        txtEquityGroup.Text = AlgemeneOpTelling(
            txtEquity.Text, txtNonControllingInterest.Text)

    End Sub
    'WENV
    Private Sub BedrijfsopbrengstenTellingWenV()

        ' Operating income adds the three other-income components directly, not through
        ' txtOtherOperatingIncome, so this total does not depend on the next line running first.
        txtOperatingIncome.Text = AlgemeneOpTelling(
        txtNetRevenue.Text, txtChangesInventoriesFinishedGoodsWorkProgress.Text, txtCapitalisedProductionCosts.Text, txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text, txtPrivateUseOwnBusiness.Text)

        ' The other operating income subtotal (construction contracts, rental and remaining
        ' income) is shown on its own and copied to its disclosure total box.
        txtOtherOperatingIncome.Text = AlgemeneOpTelling(
            txtRevenuesConstructionContracts.Text, txtRentalRevenues.Text, txtRemainingOperatingIncome.Text)
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOtherOperatingIncome.Text

    End Sub

#End Region

End Class
End Namespace
