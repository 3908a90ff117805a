' Three click handlers form a jump from lines of the balance sheet and the income statement to the
' text box for the matching policy or note on another tab of the annual report window. Each
' handler is shared by many buttons and tells them apart by comparing the sender's Name with each
' known button's Name. A match picks a target expander, a text box and, in some cases, a fixed
' scroll offset. The handler then activates the tab, collapses the sibling expanders and opens the
' target. It scrolls, lets pending UI work run through PMmisc.DoEvents, and finally puts the caret
' at the start of the text box.
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Handles the jump from a balance-sheet or income-statement line to the policy text boxes on
    ''' the Grondslagen tab, where every target sits under one of three expanders (Tallano, Passiva,
    ''' Resultaat).
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)

        ' Focusing a WPF TabItem selects it, so the policy page becomes the visible tab before its
        ' expanders and scroll position are changed.
        tabGrondslagen.Focus()

        ' Sender is converted to a Button without a type check, so this handler must only be wired
        ' to Button clicks.
        Dim cmdCurrentButton As Controls.Button = sender
        ' Stays Nothing when no branch matches, and then the focus step at the end is skipped.
        Dim txtCurrentControl As Controls.TextBox = Nothing
        Dim expControlToExpand As Controls.Expander = Nothing
        ' -1 means no fixed offset for this target; the scroll step then goes to the end of the
        ' page instead. For example, the Vorderingen button sets no offset, so the page scrolls to
        ' the end.
        Dim sngScrollOffset As Double = -1

        ' Each branch compares names rather than object references, so a button only matches if
        ' its Name equals that of the named field. The first matching branch wins. Example: the
        ' Goodwill button opens expGrondslagenTallano, scrolls to 300 and focuses
        ' txtGoodwillAmortisationMethods.
        If cmdCurrentButton.Name = cmdBalansNaarGrondslagenIva.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtIntangibleAssetsPolicy
            sngScrollOffset = 160
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenGoodwill.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtGoodwillAmortisationMethods
            sngScrollOffset = 300
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenMva.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtPropertyPlantEquipmentPolicy
            sngScrollOffset = 375
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenFva.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtFinancialAssetsPolicy
            sngScrollOffset = 500
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtInventoriesPolicy
            sngScrollOffset = 625
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtReceivablesPolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtAccruedIncomePolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtSecuritiesPolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtCashAndCashEquivalentsPolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenTallano.Name Then
            expControlToExpand = expGrondslagenTallano
            txtCurrentControl = txtAssetsPolicy
            sngScrollOffset = 0
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            expControlToExpand = expGrondslagenPassiva
            txtCurrentControl = txtEquityAndLiabilitiesPolicy
            sngScrollOffset = 110
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            expControlToExpand = expGrondslagenPassiva
            txtCurrentControl = txtProvisionsPolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            expControlToExpand = expGrondslagenPassiva
            txtCurrentControl = txtLiabilitiesNonCurrentPolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            expControlToExpand = expGrondslagenPassiva
            txtCurrentControl = txtLiabilitiesCurrentPolicy
        ElseIf cmdCurrentButton.Name = cmdBalansNaarGrondslagenOverlopendePassiva.Name Then
            expControlToExpand = expGrondslagenPassiva
            txtCurrentControl = txtAccrualsCurrentPolicy
        ElseIf cmdCurrentButton.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            expControlToExpand = expGrondslagenResultaat
            txtCurrentControl = txtAccountingPoliciesIncomeStatement
            sngScrollOffset = 150
        ElseIf cmdCurrentButton.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            expControlToExpand = expGrondslagenResultaat
            txtCurrentControl = txtRevenueRecognitionPolicy
            sngScrollOffset = 150
        ElseIf cmdCurrentButton.Name = cmdWenvNaarGrondslagenBedrijfsresultaat.Name Then
            expControlToExpand = expGrondslagenResultaat
            txtCurrentControl = txtGrossMarginPolicy
            sngScrollOffset = 150
        ElseIf cmdCurrentButton.Name = cmdWenvNaarGrondslagenLonenEnSalarissen.Name Then
            expControlToExpand = expGrondslagenResultaat
            txtCurrentControl = txtWagesSalariesPolicy
        ElseIf cmdCurrentButton.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            expControlToExpand = expGrondslagenResultaat
            txtCurrentControl = txtShareInResultsSubsidiariesParticipatingInterestsPolicy
        ElseIf cmdCurrentButton.Name = cmdWenvNaarGrondslagenBuitengewoneBatenEnLasten.Name Then
            expControlToExpand = expGrondslagenResultaat
            txtCurrentControl = txtExtraordinaryItemsPolicy
        End If

        ' Collapses every top-level expander in the Grondslagen stack panel, so only the target
        ' section is open. The scroll offsets assume this layout, where the earlier sections are
        ' closed.
        For Each ctlChild In stpGrondslagen.Children
            If TypeOf ctlChild Is Controls.Expander Then
                CType(ctlChild, Controls.Expander).IsExpanded = False
            End If
        Next

        ' With no matching button, everything stays collapsed and nothing is opened.
        If Not expControlToExpand Is Nothing Then
            expControlToExpand.IsExpanded = True
        End If
        ' The hard-coded offsets are vertical positions in device-independent pixels within the
        ' scroll viewer's content. They hold only while the layout of the sections stays as it is.
        If Not sngScrollOffset = -1 Then
            scrGrondslagen.ScrollToVerticalOffset(sngScrollOffset)
        Else
            scrGrondslagen.ScrollToEnd()
        End If
        ' Lets queued UI work, such as the layout change from expanding and scrolling, run before
        ' focus is set, so the focused box is already realised in its final position.
        PMmisc.DoEvents()
        If Not txtCurrentControl Is Nothing Then
            ' Focus and Select failures are swallowed, so a failed jump leaves the tab and section
            ' open without a focused box rather than raising an error.
            Try
                txtCurrentControl.Focus()
                ' Select(0, 0) puts the caret at the start of the text with nothing selected, so
                ' typing does not overwrite the existing text.
                txtCurrentControl.Select(0, 0)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same jump for the notes on the Toelichting balans tab, but with two levels: a top-level
    ''' expander (Tallano or Passiva) and a sub-expander inside it for the single item.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingBalans.Focus()

        Dim cmdCurrentButton As Controls.Button = sender
        Dim txtCurrentControl As Controls.TextBox = Nothing
        Dim expControlToExpand As Controls.Expander = Nothing
        ' Only used when the top-level expander is set; the sub-expander is opened inside that
        ' parent after its siblings are collapsed.
        Dim expSubControlToExpand As Controls.Expander = Nothing
        Dim sngScrollOffset As Double = -1

        ' Example: the Fva button opens expToelichtingBalansTallano, then its sub-expander
        ' expToelichtingBalansFva, scrolls to 112 and focuses txtFinancialAssetsDisclosure. The
        ' Voorraden button leaves the offset at -1, so the page scrolls to the end.
        If cmdCurrentButton.Name = cmdBalansNaarToelichtingIva.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansIva
            txtCurrentControl = txtIntangibleAssetsDisclosure
            sngScrollOffset = 0
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingMva.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansMva
            txtCurrentControl = txtPropertyPlantEquipmentDisclosure
            sngScrollOffset = 0
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingFva.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansFva
            txtCurrentControl = txtFinancialAssetsDisclosure
            sngScrollOffset = 112
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansVoorraden
            txtCurrentControl = txtInventoriesDisclosure
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansVorderingen
            txtCurrentControl = txtReceivablesDisclosure
            sngScrollOffset = 185
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansVorderingen
            txtCurrentControl = txtAccruedIncomeDisclosure
            sngScrollOffset = 185
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingEffecten.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansEffecten
            txtCurrentControl = txtSecuritiesDisclosure
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            expControlToExpand = expToelichtingBalansTallano
            expSubControlToExpand = expToelichtingBalansLiquideMiddelen
            txtCurrentControl = txtCashAndCashEquivalentsDisclosure
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtEquityDisclosure
            sngScrollOffset = 40
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingAgio.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtSharePremiumDisclosure
            sngScrollOffset = 240
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingHerwaarderingsreserve.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtRevaluationReserveDisclosure
            sngScrollOffset = 315
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingStatutaireReserves.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtStatutoryReservesDisclosure
            sngScrollOffset = 390
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingAndereWettelijkeReserves.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtOtherLegalReservesDisclosure
            sngScrollOffset = 460
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingHerinvesteringsreserve.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtReinvestmentReserveDisclosure
            sngScrollOffset = 530
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingOverigeFiscaleReserves.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtOtherFiscalReservesDisclosure
            sngScrollOffset = 605
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingOverigeReserves.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtOtherReservesDisclosure
            sngScrollOffset = 675
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingResultaatBoekjaar.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansEigenVermogen
            txtCurrentControl = txtResultForTheYearDisclosure
            sngScrollOffset = 745
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansVoorzieningen
            txtCurrentControl = txtProvisionsDisclosure
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansLanglopendeSchulden
            txtCurrentControl = txtLiabilitiesNonCurrentDisclosure
            sngScrollOffset = 151
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansKortlopendeSchulden
            txtCurrentControl = txtLiabilitiesCurrentDisclosure
            sngScrollOffset = 185
        ElseIf cmdCurrentButton.Name = cmdBalansNaarToelichtingOverlopendePassiva.Name Then
            expControlToExpand = expToelichtingBalansPassiva
            expSubControlToExpand = expToelichtingBalansKortlopendeSchulden
            txtCurrentControl = txtAccrualsCurrentDisclosure
            sngScrollOffset = 185
        End If

        ' First pass: collapses only the top-level expanders that are direct children of the notes
        ' stack panel.
        For Each ctlChild In stpToelichtingBalans.Children
            If TypeOf ctlChild Is Controls.Expander Then
                CType(ctlChild, Controls.Expander).IsExpanded = False
            End If
        Next

        If Not expControlToExpand Is Nothing Then
            expControlToExpand.IsExpanded = True
            ' Second pass: looks at the logical children of the opened expander, which is its
            ' content. Only a StackPanel directly inside it is searched, and only the expanders
            ' directly in that panel are collapsed. More deeply nested expanders keep their state.
            For Each ctlChild In LogicalTreeHelper.GetChildren(expControlToExpand)
                If TypeOf ctlChild Is Controls.StackPanel Then
                    For Each ctlSubChild In CType(ctlChild, Controls.StackPanel).Children
                        If TypeOf ctlSubChild Is Controls.Expander Then
                            CType(ctlSubChild, Controls.Expander).IsExpanded = False
                        End If
                    Next
                End If
            Next
            ' Opened last, so this one sub-expander stays open after its siblings have been
            ' collapsed.
            If Not expSubControlToExpand Is Nothing Then
                expSubControlToExpand.IsExpanded = True
            End If
        End If
        ' Same rule as on the policy tab: a real offset scrolls to that position, and -1 scrolls
        ' to the bottom of the notes page.
        If Not sngScrollOffset = -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(sngScrollOffset)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If
        ' Gives the nested expanders a chance to lay out before the text box is focused.
        PMmisc.DoEvents()
        If Not txtCurrentControl Is Nothing Then
            Try
                txtCurrentControl.Focus()
                txtCurrentControl.Select(0, 0)
            Catch ex As Exception
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Jump for the income-statement notes on the Toelichting W&amp;V tab. It has one expander
    ''' level, but for three result lines the target box depends on the active legal form.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingWenv.Focus()

        Dim cmdCurrentButton As Controls.Button = sender
        Dim txtCurrentControl As Controls.TextBox = Nothing
        Dim expControlToExpand As Controls.Expander = Nothing
        Dim sngScrollOffset As Double = -1

        ' Example: the WijzigingVoorraad button opens the Bedrijfsopbrengsten section, scrolls to
        ' 205 and focuses the inventory-change note. Buttons that leave the offset at -1, such as
        ' Pensioenlasten, scroll to the end instead.
        If cmdCurrentButton.Name = cmdWenvNaarToelichtingNettoOmzet.Name Then
            expControlToExpand = expToelichtingWenvBedrijfsopbrengsten
            txtCurrentControl = txtNetRevenueDisclosure
            sngScrollOffset = 0
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingWijzigingVoorraad.Name Then
            expControlToExpand = expToelichtingWenvBedrijfsopbrengsten
            txtCurrentControl = txtChangesInventoriesFinishedGoodsWorkProgressDisclosure
            sngScrollOffset = 205
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingGeactiveerdeProductie.Name Then
            expControlToExpand = expToelichtingWenvBedrijfsopbrengsten
            txtCurrentControl = txtCapitalisedProductionCostsDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            expControlToExpand = expToelichtingWenvBedrijfsopbrengsten
            txtCurrentControl = txtPrivateUseOwnBusinessDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            expControlToExpand = expToelichtingWenvBedrijfskosten
            txtCurrentControl = txtOperatingExpensesDisclosure
            sngScrollOffset = 40
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingKostenGrondstoffen.Name Then
            expControlToExpand = expToelichtingWenvBedrijfskosten
            txtCurrentControl = txtCostsRawMaterialsDisclosure
            sngScrollOffset = 40
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingSocialeLasten.Name Then
            expControlToExpand = expToelichtingWenvBedrijfskosten
            txtCurrentControl = txtSocialSecurityContributionsDisclosure
            sngScrollOffset = 225
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingPensioenlasten.Name Then
            expControlToExpand = expToelichtingWenvBedrijfskosten
            txtCurrentControl = txtPensionCostsDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBijzondereWaardeverminderingVlottendeTallano.Name Then
            expControlToExpand = expToelichtingWenvBedrijfskosten
            txtCurrentControl = txtImpairmentCurrentAssetsDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingOpbrengstenVorderingen.Name Then
            expControlToExpand = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtCurrentControl = txtIncomeSecuritiesReceivablesNonCurrentDisclosure
            sngScrollOffset = 75
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingWaardeveranderingenFvaEnEffecten.Name Then
            expControlToExpand = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtCurrentControl = txtRevaluationFinancialAssetsSecuritiesDisclosure
            sngScrollOffset = 75
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Name Then
            expControlToExpand = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtCurrentControl = txtResultBeforeTaxOrdinaryActivitiesDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBelastingen.Name Then
            expControlToExpand = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtCurrentControl = txtIncomeTaxExpenseOrdinaryActivitiesDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            expControlToExpand = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            ' Not binds tighter than And here, so the test reads: the form is neither of the two
            ' listed values. For those other forms the pre-tax ordinary-result box is focused; for
            ' the two listed forms the after-tax box is used.
            If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                txtCurrentControl = txtResultOrdinaryActivitiesDisclosure
            Else
                txtCurrentControl = txtResultAfterTaxOrdinaryActivitiesDisclosure
            End If
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBuitengewoneBaten.Name Then
            ' The extraordinary-result section has no fixed offsets, so each of these buttons
            ' scrolls to the end of the page.
            expControlToExpand = expToelichtingWenvBuitengewoonResultaat
            txtCurrentControl = txtExtraordinaryIncomeDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBuitengewoneLasten.Name Then
            expControlToExpand = expToelichtingWenvBuitengewoonResultaat
            txtCurrentControl = txtExtraordinaryExpensesDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBuitengewoneBatenEnLastenBelastingen.Name Then
            expControlToExpand = expToelichtingWenvBuitengewoonResultaat
            txtCurrentControl = txtIncomeTaxExpenseExtraordinaryItemsDisclosure
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingBuitengewoonResultaat.Name Then
            expControlToExpand = expToelichtingWenvBuitengewoonResultaat
            ' Same legal-form split as for the ordinary result: the two listed forms get the
            ' after-tax box, and all other forms get the plain extraordinary-result box.
            If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                txtCurrentControl = txtExtraordinaryResultDisclosure
            Else
                txtCurrentControl = txtExtraordinaryResultAfterTaxDisclosures
            End If
        ElseIf cmdCurrentButton.Name = cmdWenvNaarToelichtingResultaat.Name Then
            expControlToExpand = expToelichtingWenvResultaat
            ' The total result follows the same split: the two listed forms focus the net result
            ' after tax, and other forms focus the total result box.
            If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                txtCurrentControl = txtTotalResultDisclosure
            Else
                txtCurrentControl = txtNetResultAfterTaxDisclosure
            End If
        End If

        ' Collapses every top-level expander on the income-statement notes page before the target
        ' section is opened.
        For Each ctlChild In stpToelichtingWenv.Children
            If TypeOf ctlChild Is Controls.Expander Then
                CType(ctlChild, Controls.Expander).IsExpanded = False
            End If
        Next

        If Not expControlToExpand Is Nothing Then
            expControlToExpand.IsExpanded = True
        End If
        ' Apart from offset 0 for net revenue, every target without an explicit offset in this
        ' handler scrolls to the bottom.
        If Not sngScrollOffset = -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(sngScrollOffset)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If
        ' Lets the expansion and scroll take effect before focusing, as in the other two handlers.
        PMmisc.DoEvents()
        If Not txtCurrentControl Is Nothing Then
            ' A failed focus is ignored; the tab and section are still shown.
            Try
                txtCurrentControl.Focus()
                txtCurrentControl.Select(0, 0)
            Catch ex As Exception
            End Try
        End If

    End Sub

End Class
End Namespace
