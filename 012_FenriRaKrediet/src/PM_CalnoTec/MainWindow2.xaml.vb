' Navigates the notes window to a chosen accounting policy or disclosure text box, keeps the
' period radio buttons of the balance sheet and income statement in step, and adds or subtracts
' amounts held as text. Each navigation handler is shared by many buttons. It picks a target
' expander, text box and scroll offset from the sender's name, collapses the expanders of the
' tab's stack panel, opens the target, scrolls, and then focuses the text box. The period handler
' reloads all grids through DataAfhandelingEnkelvoudigeTabBladen only when the checked period
' differs from bVorigePeriode. The text arithmetic helpers count an empty string as zero but
' return an empty string when every input is empty, which IvaTellingBalans relies on to leave a
' total blank.
Imports System.Data
Imports System.Data.OleDb
Imports BRANODEX
Imports System.Linq
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Windows.Markup
Imports BRANODEX.CompositeControls
Imports System.Xml.XPath
Imports System.ServiceModel
Imports System.Windows.Threading

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Automation.Peers
Imports System.Windows.Input
Imports PM.cPM
Imports PM.PMmisc
Imports fc = PM.cFormControls
Imports BRANODEX.Controls
Imports System.Xaml
Imports System.Security.Cryptography
Imports PM.cPM.kant
Imports PM.cPM.taak
Imports BRANODEX.CompositeControls.ReviewtekstFunctions.ReviewDB.Review

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits Window

    ''' <summary>
    ''' One handler serves every button that jumps to the accounting policies tab. A button is
    ''' recognised by matching its Name against each known button's Name, so a new button needs both
    ''' its Click wiring and a branch here. Every branch uses one of three expanders: assets, equity
    ''' and liabilities, or result. A sender matching no branch leaves everything Nothing, so only
    ''' the collapsing and the scroll to the end happen.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)
        'altijd al eerst
        tabGrondslagen.Focus()
        ' CType throws an InvalidCastException if this handler is wired to anything that is not a
        ' Button.
        Dim onderwerp As Button = CType(sender, Button)
        Dim tekstbox As TextBox = Nothing
        Dim expander As Expander = Nothing
        ' -1 marks that no fixed offset was chosen. Branches that leave it, such as receivables,
        ' securities or cash, make the scroller go to the end instead of to a position.
        Dim scrollerVerticalOffset As Double = -1
        If onderwerp.Name = cmdBalansNaarGrondslagenIva.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtIntangibleAssetsPolicy
            ' The numbers are vertical offsets in device-independent units within scrGrondslagen.
            ' They depend on the current layout, so moving or resizing text boxes above a target
            ' changes where that target lands.
            scrollerVerticalOffset = 160
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenMva.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtPropertyPlantEquipmentPolicy
            scrollerVerticalOffset = 250
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenFva.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtFinancialAssetsPolicy
            scrollerVerticalOffset = 325
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtInventoriesPolicy
            scrollerVerticalOffset = 400
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtConstructionContractsPolicy
            scrollerVerticalOffset = 475
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtReceivablesPolicy
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtAccruedIncomePolicy
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtSecuritiesPolicy
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtCashAndCashEquivalentsPolicy
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenTallano.Name Then
            expander = expGrondslagenTallano
            tekstbox = txtAssetsPolicy
            scrollerVerticalOffset = 0
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            expander = expGrondslagenPassiva
            tekstbox = txtEquityAndLiabilitiesPolicy
            scrollerVerticalOffset = 80
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then
            expander = expGrondslagenPassiva
            tekstbox = txtEquityPolicy
            scrollerVerticalOffset = 80
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            expander = expGrondslagenPassiva
            tekstbox = txtProvisionsPolicy
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            expander = expGrondslagenPassiva
            tekstbox = txtLiabilitiesNoncurrentPolicy
        ElseIf onderwerp.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            expander = expGrondslagenPassiva
            tekstbox = txtLiabilitiesCurrentPolicy
        ElseIf onderwerp.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            expander = expGrondslagenResultaat
            tekstbox = txtAccountingPoliciesIncomeStatement
            scrollerVerticalOffset = 150
        ElseIf onderwerp.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            expander = expGrondslagenResultaat
            tekstbox = txtOperatingIncomePolicy
            scrollerVerticalOffset = 150
        ElseIf onderwerp.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then
            expander = expGrondslagenResultaat
            tekstbox = txtOperatingExpensesPolicy
            scrollerVerticalOffset = 150
        ElseIf onderwerp.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            expander = expGrondslagenResultaat
            tekstbox = txtShareInResultsParticipatingInterestsPolicy
        ElseIf onderwerp.Name = cmdWenvNaarGrondslagenBuitengewoneBaten.Name Then
            expander = expGrondslagenResultaat
            tekstbox = txtExtraordinaryIncomePolicy
        ElseIf onderwerp.Name = cmdWenvNaarGrondslagenBuitengewoneLasten.Name Then
            expander = expGrondslagenResultaat
            tekstbox = txtExtraordinaryExpensesPolicy
        End If
        ' All top-level expanders are collapsed first, so only the target section is open when
        ' scrolling. The fixed offsets are therefore measured against a layout with a single
        ' expanded section.
        For Each vaste_lasten As Object In stpGrondslagen.Children
            If TypeOf vaste_lasten Is Expander Then
                Dim huidige_expander As Expander = CType(vaste_lasten, Expander)
                huidige_expander.IsExpanded = False
            End If
        Next
        If expander IsNot Nothing Then
            expander.IsExpanded = True
        End If
        ' For example, the Mva button sets 250 and scrolls to that offset, while the Vorderingen
        ' button leaves -1 and scrolls to the end.
        If Not scrollerVerticalOffset = -1 Then
            scrGrondslagen.ScrollToVerticalOffset(scrollerVerticalOffset)
        Else
            scrGrondslagen.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        ' Focusing and caret placement come last, after the expander is open and the scroll is
        ' set. Select(0, 0) puts the caret at the start with nothing selected. Any exception from
        ' these two calls is caught and ignored, so the navigation still completes.
        If Not tekstbox Is Nothing Then
            Try
                tekstbox.Focus()
                tekstbox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the policies handler but two levels deep: expanderHoofd is the assets or
    ''' equity-and-liabilities section, and expander is a sub-section inside it. Several buttons
    ''' share one sub-section and differ only in the text box. For example, equity, group equity and
    ''' non-controlling interest all open expToelichtingBalansEigenVermogen, and accrued income
    ''' opens expToelichtingBalansVorderingen with the same offset of 185 as receivables.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)
        'altijd al eerst
        tabToelichtingBalans.Focus()
        Dim onderwerp As Button = CType(sender, Button)
        Dim tekstbox As TextBox = Nothing
        Dim expanderHoofd As Expander = Nothing
        Dim expander As Expander = Nothing
        Dim scrollerVerticalOffset As Double = -1
        If onderwerp.Name = cmdBalansNaarToelichtingIva.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansIva
            tekstbox = txtIntangibleAssetsDisclosure
            scrollerVerticalOffset = 0
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingMva.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansMva
            tekstbox = txtPropertyPlantEquipmentDisclosure
            scrollerVerticalOffset = 0
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingFva.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansFva
            tekstbox = txtFinancialAssetsDisclosure
            scrollerVerticalOffset = 112
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansVoorraden
            tekstbox = txtInventoriesDisclosure
            scrollerVerticalOffset = 150
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansOnderhandenProjecten
            tekstbox = txtConstructionContractsDisclosure
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansVorderingen
            tekstbox = txtReceivablesDisclosure
            scrollerVerticalOffset = 185
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansVorderingen
            tekstbox = txtAccruedIncomeDisclosure
            scrollerVerticalOffset = 185
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingEffecten.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansEffecten
            tekstbox = txtSecuritiesDisclosure
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            expanderHoofd = expToelichtingBalansTallano
            expander = expToelichtingBalansLiquideMiddelen
            tekstbox = txtCashAndCashEquivalentsDisclosure
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            expanderHoofd = expToelichtingBalansPassiva
            expander = expToelichtingBalansEigenVermogen
            tekstbox = txtEquityDisclosure
            scrollerVerticalOffset = 40
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then
            expanderHoofd = expToelichtingBalansPassiva
            expander = expToelichtingBalansEigenVermogen
            tekstbox = txtEquityGroupDisclosure
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then
            expanderHoofd = expToelichtingBalansPassiva
            expander = expToelichtingBalansEigenVermogen
            tekstbox = txtNoncontrollingInterestDisclosure
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            expanderHoofd = expToelichtingBalansPassiva
            expander = expToelichtingBalansVoorzieningen
            tekstbox = txtProvisionsDisclosure
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            expanderHoofd = expToelichtingBalansPassiva
            expander = expToelichtingBalansLanglopendeSchulden
            tekstbox = txtLiabilitiesNoncurrentDisclosure
            scrollerVerticalOffset = 151
        ElseIf onderwerp.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            expanderHoofd = expToelichtingBalansPassiva
            expander = expToelichtingBalansKortlopendeSchulden
            tekstbox = txtLiabilitiesCurrentDisclosure
            scrollerVerticalOffset = 185
        End If
        ' This loop collapses only the top-level sections of the balance sheet disclosure tab; the
        ' sub-sections are handled below.
        For Each vaste_lasten As Object In stpToelichtingBalans.Children
            If TypeOf vaste_lasten Is Expander Then
                Dim huidige_expander As Expander = CType(vaste_lasten, Expander)
                huidige_expander.IsExpanded = False
            End If
        Next
        If expanderHoofd IsNot Nothing Then
            expanderHoofd.IsExpanded = True
            ' Sub-sections are found as Expanders inside StackPanels that are logical children of
            ' the head expander. Expanders nested any other way are not collapsed here, so they
            ' keep their previous state.
            For Each item As Object In LogicalTreeHelper.GetChildren(expanderHoofd)
                If TypeOf item Is StackPanel Then
                    For Each vaste_lasten As Object In CType(item, StackPanel).Children
                        If TypeOf vaste_lasten Is Expander Then
                            Dim huidige_expander As Expander = CType(vaste_lasten, Expander)
                            huidige_expander.IsExpanded = False
                        End If
                    Next
                End If
            Next
            ' The sub-section is opened only inside this head-expander branch, so a sub-expander
            ' set without a head expander is never expanded.
            If expander IsNot Nothing Then
                expander.IsExpanded = True
            End If
        End If
        ' For example, the current liabilities button scrolls to 185, while the securities button
        ' sets no offset and scrolls to the end.
        If Not scrollerVerticalOffset = -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(scrollerVerticalOffset)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        If Not tekstbox Is Nothing Then
            Try
                tekstbox.Focus()
                tekstbox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Navigates into the income statement disclosure tab with a single level of expanders, like
    ''' the policies handler. Only operating income (offset 0) and operating expenses (offset 40)
    ''' set an offset, so every other target scrolls to the end.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As RoutedEventArgs)
        'altijd al eerst
        tabToelichtingWenv.Focus()
        Dim onderwerp As Button = CType(sender, Button)
        Dim tekstbox As TextBox = Nothing
        Dim expander As Expander = Nothing
        Dim scrollerVerticalOffset As Double = -1
        If onderwerp.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then
            expander = expToelichtingWenvBedrijfsopbrengsten
            tekstbox = txtOperatingIncomeDisclosure
            scrollerVerticalOffset = 0
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            expander = expToelichtingWenvBedrijfsopbrengsten
            tekstbox = txtPrivateUseOwnBusinessDisclosure
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            expander = expToelichtingWenvBedrijfskosten
            tekstbox = txtOperatingExpensesDisclosure
            scrollerVerticalOffset = 40
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingRentebaten.Name Then
            expander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            tekstbox = txtInterestIncomeRelatedIncomeDisclosure
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingRentelasten.Name Then
            expander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            tekstbox = txtInterestExpensesRelatedExpensesDisclosure
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Name Then
            expander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            tekstbox = txtResultBeforeTaxOrdinaryActivitiesDisclosure
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            ' The text box chosen here depends on sActieveRechtsvorm. For exactly the two listed
            ' legal form strings, the after-tax box is focused; for any other value, the plain
            ' ordinary-activities result box is focused. The comparison is an exact string match,
            ' so a differently spelled legal form falls into the first case.
            expander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            'Besloten vennootschap, Naamloze vennootschap
            If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                tekstbox = txtResultOrdinaryActivitiesDisclosure
            Else
                tekstbox = txtResultAfterTaxOrdinaryActivitiesDisclosure
            End If
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingBuitengewoonResultaat.Name Then
            expander = expToelichtingWenvBuitengewoonResultaat
            tekstbox = txtResultAfterTaxExtraordinaryItemsDisclosure
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then
            expander = expToelichtingWenvResultaat
            tekstbox = txtResultAttributableNoncontrollingInterestDisclosure
        ElseIf onderwerp.Name = cmdWenvNaarToelichtingResultaat.Name Then
            ' This uses the same legal-form switch as above, choosing between the total result box
            ' and the net result after tax box.
            expander = expToelichtingWenvResultaat
            'Besloten vennootschap, Naamloze vennootschap
            If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                tekstbox = txtTotalResultDisclosure
            Else
                tekstbox = txtNetResultAfterTaxDisclosure
            End If
        End If
        ' Collapses every top-level expander of the income statement disclosure tab before opening
        ' the target, as the other two handlers do.
        For Each vaste_lasten As Object In stpToelichtingWenv.Children
            If TypeOf vaste_lasten Is Expander Then
                Dim huidige_expander As Expander = CType(vaste_lasten, Expander)
                huidige_expander.IsExpanded = False
            End If
        Next
        If expander IsNot Nothing Then
            expander.IsExpanded = True
        End If
        If Not scrollerVerticalOffset = -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(scrollerVerticalOffset)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        If Not tekstbox Is Nothing Then
            Try
                tekstbox.Focus()
                tekstbox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One handler is shared by the four period radio buttons on the balance sheet and income
    ''' statement tabs. After mirroring the choice to the other tab, it reloads only when the
    ''' checked period differs from the stored bVorigePeriode. Current checked with bVorigePeriode
    ''' False, or previous checked with it True, falls through without any work.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)
        'Depends on whether you clicked on vorige or huidige in Balans or wenv, set the opposite radiobutton
        Dim radiobutton_clicked As RadioButton = CType(sender, RadioButton)
        ' Each branch sets the same period on the other tab's radio button, so both tabs show the
        ' same period after a click.
        If radiobutton_clicked.Name = chkBalansHuidige.Name Then
            chkWenvHuidige.IsChecked = True
        ElseIf radiobutton_clicked.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf radiobutton_clicked.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf radiobutton_clicked.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If

        'this prevents us from wasting loading time as we start executing when the condition is NOT satisfied
        If Not (chkBalansHuidige.IsChecked.GetValueOrDefault() And Not bVorigePeriode) Then
            If Not (chkBalansVorige.IsChecked.GetValueOrDefault() And bVorigePeriode) Then
                ' If neither balance radio button is checked, both guards pass, both flags stay
                ' False and bVorigePeriode keeps its value. In that case the grids are reloaded
                ' with neither period editable.
                Dim bHuidigeInvulbaar, bVorigeInvulbaar As Boolean
                bHuidigeInvulbaar = False
                bVorigeInvulbaar = False
                'andere waarde zetten voor bVorigePeriode
                If chkBalansHuidige.IsChecked = True Then
                    bVorigePeriode = False
                    bHuidigeInvulbaar = True
                    bVorigeInvulbaar = False
                ElseIf chkBalansVorige.IsChecked = True Then
                    bVorigePeriode = True
                    bHuidigeInvulbaar = False
                    bVorigeInvulbaar = True
                End If
                ' The wait cursor covers the whole reload below and is cleared at the end of this
                ' block.
                Mouse.OverrideCursor = Cursors.Wait

                'Enkelvoudig
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bHuidigeInvulbaar, False, False)
                DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bHuidigeInvulbaar, False, False)

                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bVorigeInvulbaar, False, bVorigePeriode)
                ' In this block the main balance sheet and income statement grids come last, the
                ' reverse of the first block where they come first.
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, bVorigeInvulbaar, False, bVorigePeriode)
                DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, bVorigeInvulbaar, False, bVorigePeriode)

                ' This runs only after both blocks have reloaded the grids with the new value of
                ' bVorigePeriode.
                ZichtbaarheidTabbladenVorigePeriode()

                ' The legal form, statement type and policy type visibility refreshes run only on
                ' a switch to the previous period while the flag says choices have changed.
                ' Clearing the flag afterwards limits this to once until the flag is set again
                ' elsewhere.
                If bVorigePeriode = True And bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True Then
                    ZichtbaarheidRechtsvorm()
                    ZichtbaarheidJaarrekeningType()
                    ZichtbaarheidGrondslagType()
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
                End If


                Mouse.OverrideCursor = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts one text value to a Double, returning zero for an empty string; Nothing also
    ''' compares equal to "" in VB, so it gives 0 too. CDbl parses using the current culture and
    ''' throws InvalidCastException for non-numeric text, and that exception propagates to the
    ''' caller.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double
        If sWaarde = "" Then
            HaalWaarde = 0
        Else
            HaalWaarde = CDbl(sWaarde)
        End If
    End Function

    ''' <summary>
    ''' Adds up to seventeen text amounts. The values are joined with "|" and split again so that
    ''' empty slots can be skipped. If every value is empty the result is an empty string rather
    ''' than "0", which lets a total stay blank. For example, ("5", "", "3") yields "8", and ("",
    ''' "") yields "".
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "", Optional ByVal sWaarde6 As String = "", Optional ByVal sWaarde7 As String = "", Optional ByVal sWaarde8 As String = "", Optional ByVal sWaarde9 As String = "", Optional ByVal sWaarde10 As String = "", Optional ByVal sWaarde11 As String = "", Optional ByVal sWaarde12 As String = "", Optional ByVal sWaarde13 As String = "", Optional ByVal sWaarde14 As String = "", Optional ByVal sWaarde15 As String = "", Optional ByVal sWaarde16 As String = "", Optional ByVal sWaarde17 As String = "") As String
        Dim sAlleCijfers As String
        sAlleCijfers = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" & sWaarde16 & "|" & sWaarde17
        If sAlleCijfers.Replace("|", "") = "" Then
            AlgemeneOpTelling = ""
        Else
            Dim array_sKolommen() As String
            Dim dOptelling As Double = 0
            array_sKolommen = sAlleCijfers.Split(CChar("|"))
            For Each sOpTelling As String In array_sKolommen
                If sOpTelling <> "" Then
                    dOptelling += HaalWaarde(sOpTelling)
                End If
            Next
            ' ToString formats with the current culture, which matches the culture HaalWaarde
            ' parses with when this result is fed into another sum.
            AlgemeneOpTelling = dOptelling.ToString
        End If
    End Function

    ''' <summary>
    ''' Subtracts the second to fifth text amounts from the first and returns an empty string when
    ''' all of them are empty. For example, ("10", "3", "", "2") gives "5", and ("", "4") gives "-4"
    ''' because an empty first value counts as 0.
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String
        'Nu wordt alles afgetrokken van 1e waarde, naderhand kunnen we ook intelligent het 1e bruikbare waarde afhalen van de volgende.
        Dim sAlleCijfers As String
        sAlleCijfers = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        If sAlleCijfers.Replace("|", "") = "" Then
            AlgemeneAfTrekking = ""
        Else
            Dim array_sKolommen() As String
            Dim dAftrekking As Double
            array_sKolommen = sAlleCijfers.Split(CChar("|"))
            ' The first element is the starting value and is read even when empty. The loop from
            ' index 1 then subtracts only the non-empty parts.
            dAftrekking = HaalWaarde(array_sKolommen(0).ToString)
            For i As Integer = 1 To array_sKolommen.Length - 1
                Dim sAftrek As String = array_sKolommen(i).ToString
                If sAftrek <> "" Then
                    dAftrekking -= HaalWaarde(sAftrek)
                End If
            Next
            AlgemeneAfTrekking = dAftrekking.ToString
        End If
    End Function


    'IMMATERIELE VASTE TALLANO
    Private Sub IvaTellingBalans()
        ' Sums the six intangible asset component boxes into the total box. With all six empty the
        ' total becomes an empty string; otherwise empty components count as zero. For example,
        ' goodwill 1000 and patents 250 with the rest empty give 1250. A non-numeric component
        ' makes HaalWaarde throw, in which case the total is left unchanged.
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtIntangibleFixedAssetsOther.Text)
    End Sub
End Class
End Namespace
