' Three click handlers jump from a balance-sheet or income-statement line to the matching
' accounting-policy or disclosure text box on another tab, and a radio-button handler switches
' every statement grid between the current and previous period. Each jump handler follows the same
' order: select the target tab, pick an expander, a text box and a scroll offset from the clicked
' button's name, collapse all sibling expanders, expand the target, scroll, then focus the box.
' The period switch mirrors the choice between the balance and income tabs and runs
' DataAfhandelingEnkelvoudigeTabBladen twice over a fixed list of grids. The helper functions add
' or subtract text-box values that are kept as strings.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Threading
Imports BRANODEX
Imports BRANODEX.PI
Imports FenriRaKrediet.PI


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window

#Region "Balans/WenV auto-fill"
    ''' <summary>
    ''' Shared by every button that jumps to a policy text box on the Grondslagen tab; the button is
    ''' identified by comparing its Name with each known button's Name.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)

        ' Focusing a WPF TabItem selects it, so the Grondslagen tab is visible before its
        ' expanders and scroll position are changed.
        tabGrondslagen.Focus()

        Dim btnB As Button = CType(sender, Button)
        Dim txtSelectB As TextBox = Nothing
        Dim expExpanderB As Expander = Nothing
        ' -1 means no fixed offset: branches that leave it unset (for example Vorderingen or
        ' Voorzieningen) scroll the viewer to the end instead. The other values are vertical
        ' offsets in the viewer for the chosen box.
        Dim dScrollHoogte As Double = -1

        ' If the button matches no branch, all three locals keep their defaults: every expander is
        ' collapsed, the viewer scrolls to the end and no box gets focus.
        If btnB.Name = cmdBalansNaarGrondslagenIva.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtIntangibleAssetsPolicy
            dScrollHoogte = 160

        ElseIf btnB.Name = cmdBalansNaarGrondslagenMva.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtPropertyPlantEquipmentPolicy
            dScrollHoogte = 250

        ElseIf btnB.Name = cmdBalansNaarGrondslagenFva.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtFinancialAssetsPolicy
            dScrollHoogte = 325

        ElseIf btnB.Name = cmdBalansNaarGrondslagenVoorraden.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtInventoriesPolicy
            dScrollHoogte = 400

        ElseIf btnB.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtConstructionContractsPolicy
            dScrollHoogte = 475

        ElseIf btnB.Name = cmdBalansNaarGrondslagenVorderingen.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtReceivablesPolicy

        ElseIf btnB.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtAccruedIncomePolicy

        ElseIf btnB.Name = cmdBalansNaarGrondslagenEffecten.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtSecuritiesPolicy

        ElseIf btnB.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtCashAndCashEquivalentsPolicy

        ElseIf btnB.Name = cmdBalansNaarGrondslagenTallano.Name Then

            expExpanderB = expGrondslagenTallano
            txtSelectB = txtAssetsPolicy
            dScrollHoogte = 0

        ElseIf btnB.Name = cmdBalansNaarGrondslagenPassiva.Name Then

            expExpanderB = expGrondslagenPassiva
            txtSelectB = txtEquityAndLiabilitiesPolicy
            dScrollHoogte = 80

        ElseIf btnB.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then

            expExpanderB = expGrondslagenPassiva
            txtSelectB = txtEquityPolicy
            dScrollHoogte = 80

        ElseIf btnB.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then

            expExpanderB = expGrondslagenPassiva
            txtSelectB = txtProvisionsPolicy

        ElseIf btnB.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then

            expExpanderB = expGrondslagenPassiva
            txtSelectB = txtLiabilitiesNoncurrentPolicy

        ElseIf btnB.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then

            expExpanderB = expGrondslagenPassiva
            txtSelectB = txtLiabilitiesCurrentPolicy

        ElseIf btnB.Name = cmdWenvNaarGrondslagenResultaat.Name Then

            expExpanderB = expGrondslagenResultaat
            txtSelectB = txtAccountingPoliciesIncomeStatement
            dScrollHoogte = 150

        ElseIf btnB.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then

            expExpanderB = expGrondslagenResultaat
            txtSelectB = txtOperatingIncomePolicy
            dScrollHoogte = 150

        ElseIf btnB.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then

            expExpanderB = expGrondslagenResultaat
            txtSelectB = txtOperatingExpensesPolicy
            dScrollHoogte = 150

        ElseIf btnB.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then

            expExpanderB = expGrondslagenResultaat
            txtSelectB = txtShareInResultsParticipatingInterestsPolicy

        ElseIf btnB.Name = cmdWenvNaarGrondslagenBuitengewoneBaten.Name Then

            expExpanderB = expGrondslagenResultaat
            txtSelectB = txtExtraordinaryIncomePolicy

        ElseIf btnB.Name = cmdWenvNaarGrondslagenBuitengewoneLasten.Name Then

            expExpanderB = expGrondslagenResultaat
            txtSelectB = txtExtraordinaryExpensesPolicy

        End If

        ' Collapse every expander that is a direct child of the policy stack panel, so that only
        ' the target section is open afterwards. Other child types are skipped.
        For Each expB In stpGrondslagen.Children
            If TypeOf (expB) Is Expander Then
                CType(expB, Expander).IsExpanded = False
            End If
        Next

        ' Expanding only after the collapse loop keeps the target open even though it is also one
        ' of the children collapsed above.
        If expExpanderB IsNot Nothing Then expExpanderB.IsExpanded = True

        ' A set offset (0, 80, 160 and so on) scrolls to that position. The -1 sentinel leaves the
        ' policy section's own end to the viewer.
        If dScrollHoogte <> -1 Then
            scrGrondslagen.ScrollToVerticalOffset(dScrollHoogte)
        Else
            scrGrondslagen.ScrollToEnd()
        End If

        ' Runs after the expander and scroll changes and before the text box is focused.
        PMmisc.DoEvents()

        ' The caret goes to position 0 with nothing selected. Any exception from focusing or
        ' selecting is swallowed, so a failed jump only leaves focus where it was.
        If txtSelectB IsNot Nothing Then
            Try
                txtSelectB.Focus()
                txtSelectB.Select(0, 0)
            Catch exB As Exception

            End Try
        End If

    End Sub


    ''' <summary>
    ''' Same pattern as the policy jump, but the disclosure tab nests expanders: an outer one
    ''' (assets or liabilities side) holds a StackPanel of inner ones, and eqExpanderB names the
    ''' inner one to open.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingBalans.Focus()

        Dim btnB As Button = CType(sender, Button)
        Dim txtSelectB As TextBox = Nothing
        Dim expExpanderB As Expander = Nothing
        ' Inner expander to open inside the outer one. Several buttons share one inner expander,
        ' for example OverlopendeTallano with Vorderingen, and EigenVermogen, Groepsvermogen and
        ' AandeelDerden with EigenVermogen.
        Dim eqExpanderB As Expander = Nothing
        Dim dScrollHoogte As Double = -1

        If btnB.Name = cmdBalansNaarToelichtingIva.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansIva
            txtSelectB = txtIntangibleAssetsDisclosure
            dScrollHoogte = 0

        ElseIf btnB.Name = cmdBalansNaarToelichtingMva.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansMva
            txtSelectB = txtPropertyPlantEquipmentDisclosure
            dScrollHoogte = 0

        ElseIf btnB.Name = cmdBalansNaarToelichtingFva.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansFva
            txtSelectB = txtFinancialAssetsDisclosure
            dScrollHoogte = 112

        ElseIf btnB.Name = cmdBalansNaarToelichtingVoorraden.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansVoorraden
            txtSelectB = txtInventoriesDisclosure
            dScrollHoogte = 150

        ElseIf btnB.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansOnderhandenProjecten
            txtSelectB = txtConstructionContractsDisclosure

        ElseIf btnB.Name = cmdBalansNaarToelichtingVorderingen.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansVorderingen
            txtSelectB = txtReceivablesDisclosure
            dScrollHoogte = 185

        ElseIf btnB.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansVorderingen
            txtSelectB = txtAccruedIncomeDisclosure
            dScrollHoogte = 185

        ElseIf btnB.Name = cmdBalansNaarToelichtingEffecten.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansEffecten
            txtSelectB = txtSecuritiesDisclosure

        ElseIf btnB.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then

            expExpanderB = expToelichtingBalansTallano
            eqExpanderB = expToelichtingBalansLiquideMiddelen
            txtSelectB = txtCashAndCashEquivalentsDisclosure

        ElseIf btnB.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then

            expExpanderB = expToelichtingBalansPassiva
            eqExpanderB = expToelichtingBalansEigenVermogen
            txtSelectB = txtEquityDisclosure
            dScrollHoogte = 40

        ElseIf btnB.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then

            expExpanderB = expToelichtingBalansPassiva
            eqExpanderB = expToelichtingBalansEigenVermogen
            txtSelectB = txtEquityGroupDisclosure

        ElseIf btnB.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then

            expExpanderB = expToelichtingBalansPassiva
            eqExpanderB = expToelichtingBalansEigenVermogen
            txtSelectB = txtNoncontrollingInterestDisclosure

        ElseIf btnB.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then

            expExpanderB = expToelichtingBalansPassiva
            eqExpanderB = expToelichtingBalansVoorzieningen
            txtSelectB = txtProvisionsDisclosure

        ElseIf btnB.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then

            expExpanderB = expToelichtingBalansPassiva
            eqExpanderB = expToelichtingBalansLanglopendeSchulden
            txtSelectB = txtLiabilitiesNoncurrentDisclosure
            dScrollHoogte = 151

        ElseIf btnB.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then

            expExpanderB = expToelichtingBalansPassiva
            eqExpanderB = expToelichtingBalansKortlopendeSchulden
            txtSelectB = txtLiabilitiesCurrentDisclosure
            dScrollHoogte = 185

        End If

        ' First collapse the outer expanders on the disclosure tab.
        For Each expB In stpToelichtingBalans.Children
            If TypeOf (expB) Is Expander Then
                CType(expB, Expander).IsExpanded = False
            End If
        Next

        If expExpanderB IsNot Nothing Then
            expExpanderB.IsExpanded = True
            ' Walks the logical children of the outer expander. Only StackPanel children are
            ' searched, and only their direct Expander children are collapsed, so inner sections
            ' left open by an earlier jump are closed before the target one is opened.
            For Each objB In LogicalTreeHelper.GetChildren(expExpanderB)
                If TypeOf (objB) Is StackPanel Then
                    For Each eqB In CType(objB, StackPanel).Children
                        If TypeOf (eqB) Is Expander Then
                            CType(eqB, Expander).IsExpanded = False
                        End If
                    Next
                End If
            Next
            ' The inner expander is opened only when an outer expander was chosen, because the
            ' whole block depends on expExpanderB.
            If eqExpanderB IsNot Nothing Then eqExpanderB.IsExpanded = True
        End If

        If dScrollHoogte <> -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(dScrollHoogte)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If

        PMmisc.DoEvents()

        If txtSelectB IsNot Nothing Then
            Try
                txtSelectB.Focus()
                txtSelectB.Select(0, 0)
            Catch exB As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Jump handler for income-statement disclosure buttons. It has a single level of expanders,
    ''' like the policy jump, and a button named in no branch gives the same collapse-all,
    ''' scroll-to-end result with no focus.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingWenv.Focus()

        Dim btnW As Button = CType(sender, Button)
        Dim txtSelectW As TextBox = Nothing
        Dim expExpanderW As Expander = Nothing
        Dim dScrollHoogte As Double = -1

        If btnW.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then

            expExpanderW = expToelichtingWenvBedrijfsopbrengsten
            txtSelectW = txtOperatingIncomeDisclosure
            dScrollHoogte = 0

        ElseIf btnW.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then

            expExpanderW = expToelichtingWenvBedrijfsopbrengsten
            txtSelectW = txtPrivateUseOwnBusinessDisclosure

        ElseIf btnW.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then

            expExpanderW = expToelichtingWenvBedrijfskosten
            txtSelectW = txtOperatingExpensesDisclosure
            dScrollHoogte = 40

        ElseIf btnW.Name = cmdWenvNaarToelichtingRentebaten.Name Then

            expExpanderW = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtSelectW = txtInterestIncomeRelatedIncomeDisclosure

        ElseIf btnW.Name = cmdWenvNaarToelichtingRentelasten.Name Then

            expExpanderW = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtSelectW = txtInterestExpensesRelatedExpensesDisclosure

        ElseIf btnW.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Name Then

            expExpanderW = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtSelectW = txtResultBeforeTaxOrdinaryActivitiesDisclosure

        ElseIf btnW.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then

            expExpanderW = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            ' The target box depends on the legal form in sActieveRechtsvorm: for "Besloten
            ' vennootschap" or "Naamloze vennootschap" the after-tax disclosure box is chosen, for
            ' any other value (including empty) the ordinary-activities box. VB's And evaluates
            ' both comparisons.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtSelectW = txtResultOrdinaryActivitiesDisclosure
            Else
                txtSelectW = txtResultAfterTaxOrdinaryActivitiesDisclosure
            End If

        ElseIf btnW.Name = cmdWenvNaarToelichtingBuitengewoonResultaat.Name Then

            expExpanderW = expToelichtingWenvBuitengewoonResultaat
            txtSelectW = txtResultAfterTaxExtraordinaryItemsDisclosure

        ElseIf btnW.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then

            expExpanderW = expToelichtingWenvResultaat
            txtSelectW = txtResultAttributableNoncontrollingInterestDisclosure

        ElseIf btnW.Name = cmdWenvNaarToelichtingResultaat.Name Then

            expExpanderW = expToelichtingWenvResultaat
            ' Same legal-form rule as above, choosing between the net-after-tax box and the
            ' total-result box.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtSelectW = txtTotalResultDisclosure
            Else
                txtSelectW = txtNetResultAfterTaxDisclosure
            End If

        End If

        ' Collapse all top-level income disclosure expanders before opening the target, as in the
        ' other jump handlers.
        For Each expW In stpToelichtingWenv.Children
            If TypeOf (expW) Is Expander Then
                CType(expW, Expander).IsExpanded = False
            End If
        Next

        If expExpanderW IsNot Nothing Then expExpanderW.IsExpanded = True

        If dScrollHoogte <> -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(dScrollHoogte)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If

        PMmisc.DoEvents()

        If txtSelectW IsNot Nothing Then
            Try
                txtSelectW.Focus()
                txtSelectW.Select(0, 0)
            Catch exW As Exception

            End Try
        End If


    End Sub

#End Region

#Region "Data afhandeling - Tabblad gegevens"

#Region "Tabblad Balans"

    ''' <summary>
    ''' Handles all four period radio buttons. Checking one on the balance tab checks the matching
    ''' one on the income tab and the reverse, so both tabs always show the same period.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)

        Dim optB As RadioButton = CType(sender, RadioButton)
        If optB.Name = chkBalansHuidige.Name Then
            chkWenvHuidige.IsChecked = True
        ElseIf optB.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf optB.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf optB.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If

        ' IsChecked is a nullable Boolean, so each And yields a nullable result and
        ' GetValueOrDefault treats a null as False. The block runs only when the checked period
        ' differs from bVorigePeriode. For example, with bVorigePeriode False, clicking Huidige
        ' again gives True for the first test and nothing is reloaded.
        If Not (chkBalansHuidige.IsChecked And Not bVorigePeriode).GetValueOrDefault() AndAlso Not (chkBalansVorige.IsChecked And bVorigePeriode).GetValueOrDefault() Then

            ' If neither balance radio button is checked, both flags stay False and bVorigePeriode
            ' keeps its value.
            Dim bNaarVorigePeriode As Boolean = False
            Dim bVorigeT1 As Boolean = False
            If chkBalansHuidige.IsChecked Then
                ' Switching to the current period: the first pass below gets True and the second
                ' pass gets False. The previous-period branch gives the reverse, so the first pass
                ' always receives the period being left and the second the period being entered.
                bVorigePeriode = False
                bNaarVorigePeriode = True
                bVorigeT1 = False
            ElseIf chkBalansVorige.IsChecked Then
                bVorigePeriode = True
                bNaarVorigePeriode = False
                bVorigeT1 = True
            End If

            ' Wait cursor for the duration of the reload; it is cleared again at the end of this
            ' block.
            Mouse.OverrideCursor = Cursors.Wait

            ' First pass (first argument True) over all grids, starting with the balance and
            ' income grids, then the disclosure popup grids. Each popup grid is paired with the
            ' balance or income disclosure table it belongs to.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, bNaarVorigePeriode, False, False)

            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bNaarVorigePeriode, False, False)

            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bNaarVorigePeriode, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bNaarVorigePeriode, False, False)

            ' Second pass (first argument False) over the same popup grids with the new period
            ' flags. Here the main balance and income grids come last, the reverse of the first
            ' pass.
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bVorigeT1, False, bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bVorigeT1, False, bVorigePeriode)

            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, bVorigeT1, False, bVorigePeriode)
            DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, bVorigeT1, False, bVorigePeriode)

            ' Tab visibility is updated only after both passes have run for the new period.
            ZichtbaarheidTabbladenVorigePeriode()

            ' When the previous period is entered and the flag records earlier choice changes not
            ' yet applied to it, the legal-form, statement-type and policy-type visibility
            ' routines are rerun once and the flag is cleared.
            If bVorigePeriode And bKeuzesGewijzigdMaarVorigePeriodeNogNiet Then
                ZichtbaarheidRechtsvorm()
                ZichtbaarheidJaarrekeningType()
                ZichtbaarheidGrondslagType()
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
            End If

            Mouse.OverrideCursor = Nothing
        End If

    End Sub

#End Region

#Region "Individuele hulp functies"

    ''' <summary>
    ''' Blank text counts as 0. Any other text is converted with CDbl, which uses the current
    ''' culture and throws InvalidCastException on non-numeric input.
    ''' </summary>
    Private Function HaalWaarde(sWaarde As String) As Double
        If sWaarde = "" Then
            HaalWaarde = 0
        Else
            HaalWaarde = CDbl(sWaarde)
        End If
    End Function

    ''' <summary>
    ''' Adds up to 17 values held as text and returns the sum as text. If all inputs are blank the
    ''' result is blank rather than "0", so an untouched total field stays empty.
    ''' </summary>
    Private Function AlgemeneOpTelling(sWaarde1 As String, sWaarde2 As String, Optional sWaarde3 As String = "",
                      Optional sWaarde4 As String = "", Optional sWaarde5 As String = "", Optional sWaarde6 As String = "", Optional sWaarde7 As String = "",
                      Optional sWaarde8 As String = "", Optional sWaarde9 As String = "", Optional sWaarde10 As String = "",
                      Optional sWaarde11 As String = "", Optional sWaarde12 As String = "", Optional sWaarde13 As String = "", Optional sWaarde14 As String = "",
                      Optional sWaarde15 As String = "", Optional sWaarde16 As String = "", Optional sWaarde17 As String = "") As String

        ' The values are joined with "|" and split again further down. An input that itself
        ' contains "|" is therefore split into several values, each of which is added.
        Dim sWaardeT As String = sWaarde1 + "|" + sWaarde2 + "|" + sWaarde3 + "|" + sWaarde4 + "|" + sWaarde5 + "|" + sWaarde6 + "|" + sWaarde7 + "|" + sWaarde8 + "|" + sWaarde9 + "|" + sWaarde10 + "|" + sWaarde11 + "|" + sWaarde12 + "|" + sWaarde13 + "|" + sWaarde14 + "|" + sWaarde15 + "|" + sWaarde16 + "|" + sWaarde17

        ' Removing the separators leaves an empty string only when every input is blank.
        If sWaardeT.Replace("|", "") = "" Then
            AlgemeneOpTelling = ""
        Else
            Dim aWaarden() As String = sWaardeT.Split("|"c)
            Dim dTotaal As Double = 0
            Dim iWaarde As Integer
            Dim sWaarde As String
            For iWaarde = 0 To aWaarden.Length - 1
                sWaarde = aWaarden(iWaarde).ToString()
                ' Blank entries are skipped. For example, "10", "" and "5" give 15, returned as
                ' "15" by Double.ToString in the current culture.
                If sWaarde <> "" Then _
                dTotaal += HaalWaarde(sWaarde)
            Next
            AlgemeneOpTelling = dTotaal.ToString()
        End If
    End Function

    ''' <summary>
    ''' Subtracts the second to fifth values from the first, all held as text. As with the addition,
    ''' the result is blank only when every input is blank.
    ''' </summary>
    Private Function AlgemeneAfTrekking(sWaarde1 As String, sWaarde2 As String, Optional sWaarde3 As String = "",
                          Optional sWaarde4 As String = "", Optional sWaarde5 As String = "") As String

        Dim sWaardeT As String = sWaarde1 + "|" + sWaarde2 + "|" + sWaarde3 + "|" + sWaarde4 + "|" + sWaarde5

        If sWaardeT.Replace("|", "") = "" Then
            AlgemeneAfTrekking = ""
        Else
            Dim aWaarden() As String = sWaardeT.Split("|"c)
            ' A blank first value starts the total at 0: "" and "30" give "-30".
            Dim dTotaal As Double = HaalWaarde(aWaarden(0).ToString())
            Dim iWaarde As Integer
            Dim sWaarde As String
            ' Each remaining non-blank value is subtracted. For example, "100", "30", "" and "20"
            ' give 100 - 30 - 20 = 50, returned as "50".
            For iWaarde = 1 To aWaarden.Length - 1
                sWaarde = aWaarden(iWaarde).ToString()
                If sWaarde <> "" Then _
                dTotaal -= HaalWaarde(sWaarde)
            Next
            AlgemeneAfTrekking = dTotaal.ToString()
        End If
    End Function

#Region "IVA"

    ''' <summary>
    ''' The intangible-assets total is the sum of the six component boxes. If all six are blank the
    ''' total box is set to blank, not to "0".
    ''' </summary>
    Private Sub IvaTellingBalans()
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text,
                                                     txtPrepaymentsIntangibleAssets.Text, txtIntangibleFixedAssetsOther.Text)
    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
