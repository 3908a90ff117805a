' Lets the user jump from a balance sheet or income statement figure to the matching accounting
' policy or disclosure text box, switch between the current and previous period, and fill both
' statements from stored PM-Report XML. The three jump handlers share one pattern: they identify
' the clicked button by name, collapse the expanders on the target tab, open the chosen one,
' scroll, and put the caret at the start of the text box. The bVorigePeriode field links the
' period switch and the import: it decides which data tables are shown and whether Bedrag or
' Bedrag_VJ is read. Two helpers do arithmetic on text-box strings so that a blank total stays
' blank rather than becoming zero.
Option Strict Off
Imports System
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Xml

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

    ''' <summary>
    ''' Handles every button that jumps to the policies tab. The sender's Name is compared with each
    ''' known button in turn, and the first match picks the expander, the text box and the scroll
    ''' offset. A button with no match leaves all three unset, so every expander is collapsed, the
    ''' view scrolls to the end and nothing gets focus.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Focusing the tab item first selects the policies tab, so the expanders and the scroll
        ' viewer below are the ones being shown.
        tabGrondslagen.Focus()
        ' The cast throws if the handler is attached to anything other than a Button.
        Dim cmd As Button = CType(sender, Button)
        Dim txtTextBox As TextBox = Nothing
        Dim expExpander As Expander = Nothing
        ' -1 marks that no fixed offset was chosen, and the branch at the scroll step then scrolls
        ' to the end instead.
        Dim iHoogte As Double = -1
        If cmd.Name = cmdBalansNaarGrondslagenIva.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtIntangibleAssetsPolicy
            ' Each fixed offset scrolls to a set vertical position within the open expander.
            ' Branches that leave the offset at -1, such as the receivables one, scroll to the
            ' bottom instead.
            iHoogte = 160
        ElseIf cmd.Name = cmdBalansNaarGrondslagenMva.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtPropertyPlantAndEquipmentPolicy
            iHoogte = 375
        ElseIf cmd.Name = cmdBalansNaarGrondslagenFva.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtFinancialFixedAssetsPolicy
            iHoogte = 590
        ElseIf cmd.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtReceivablesPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtInventoriesPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtSecuritiesPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtCashAndCashEquivalentsPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenTallano.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtAssetsPolicies
            ' An offset of 0 scrolls to the top, where the general assets policy box sits.
            iHoogte = 0
        ElseIf cmd.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            expExpander = expGrondslagenPassiva
            txtTextBox = txtEquityAndLiabilitiesPolicies
        ElseIf cmd.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            expExpander = expGrondslagenPassiva
            txtTextBox = txtProvisionsPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            expExpander = expGrondslagenPassiva
            txtTextBox = txtLiabilitiesNonCurrentPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            expExpander = expGrondslagenPassiva
            txtTextBox = txtAccrualsDeferredIncomeCurrentPolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenBepalingResultaat.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtIncomeStatementPolicies
            iHoogte = 113
        ElseIf cmd.Name = cmdWenvNaarGrondslagenOpbrengsten.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtRevenueRecognitionPolicy
            iHoogte = 113
        ElseIf cmd.Name = cmdWenvNaarGrondslagenSubsidies.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtOperatingSubsidiesPolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenBrutomarge.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtGrossMarginPolicy
            iHoogte = 113
        ElseIf cmd.Name = cmdWenvNaarGrondslagenLonenEnSalarissen.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtSalariesWagesByNaturePolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenBelastingen.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtIncomeTaxesPolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtShareResultsSubsidiariesPolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenBuitengewoneBatenEnLasten.Name Then
            expExpander = expGrondslagenResultaat
            txtTextBox = txtExtraordinaryIncomeExpensePolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenAfschrijvingenIva.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtAmortisationMethodsForIdentifiableIntangibleAssets
            iHoogte = 160
        ElseIf cmd.Name = cmdWenvNaarGrondslagenAfschrijvingenMva.Name Then
            expExpander = expGrondslagenTallano
            txtTextBox = txtDepreciationMethodsForPropertyPlantAndEquipment
            iHoogte = 375
        End If
        ' Only direct Expander children of the panel are collapsed, which leaves just the target
        ' section open once it is expanded below.
        For Each element In stpGrondslagen.Children
            If TypeOf element Is Expander Then
                Dim exp As Expander = CType(element, Expander)
                exp.IsExpanded = False
            End If
        Next
        If expExpander IsNot Nothing Then
            expExpander.IsExpanded = True
        End If
        ' Scrolling runs after the expand, so the offsets are measured against the layout with
        ' only the chosen section open.
        If iHoogte <> -1 Then
            scrGrondslagen.ScrollToVerticalOffset(iHoogte)
        Else
            scrGrondslagen.ScrollToEnd()
        End If
        ' Called after the expand and scroll have been issued and before the text box takes focus,
        ' so focusing follows those changes.
        PMmisc.DoEvents()

        ' Exceptions from focusing or selecting are caught and ignored, so a failed focus does not
        ' stop the jump, which has already switched the tab and scrolled.
        If txtTextBox IsNot Nothing Then
            Try
                txtTextBox.Focus()
                ' Select(0, 0) puts the caret at the start of the text with nothing selected.
                txtTextBox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles the jumps to the balance sheet disclosures tab, which nests its expanders two levels
    ''' deep. Each branch names an outer section (expParent) and an inner expander inside it, plus a
    ''' text box and an optional scroll offset.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        tabToelichtingBalans.Focus()
        Dim cmd As Button = CType(sender, Button)
        Dim txtTextBox As TextBox = Nothing
        Dim expParent As Expander = Nothing
        Dim expExpander As Expander = Nothing
        Dim iHoogte As Double = -1
        If cmd.Name = cmdBalansNaarToelichtingIva.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansIva
            txtTextBox = txtIntangibleAssetsDisclosures
            iHoogte = 0
        ElseIf cmd.Name = cmdBalansNaarToelichtingMva.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansMva
            txtTextBox = txtPropertyPlantAndEquipmentDisclosures
            iHoogte = 0
        ElseIf cmd.Name = cmdBalansNaarToelichtingFva.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansFva
            txtTextBox = txtFinancialFixedAssetsDisclosures
            iHoogte = 112
        ElseIf cmd.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansVorderingen
            txtTextBox = txtReceivablesDisclosures
        ElseIf cmd.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansVoorraden
            txtTextBox = txtInventoriesDisclosures
        ElseIf cmd.Name = cmdBalansNaarToelichtingEffecten.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansEffecten
            txtTextBox = txtSecuritiesDisclosures
        ElseIf cmd.Name = cmdBalansNaarToelichtingDeelnemingen.Name Then
            expParent = expToelichtingBalansTallano
            expExpander = expToelichtingBalansFva
            txtTextBox = txtParticipatingInterestDisclosures
            iHoogte = 112
        ElseIf cmd.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            expParent = expToelichtingBalansPassiva
            expExpander = expToelichtingBalansEigenVermogen
            txtTextBox = txtEquityDisclosures
            iHoogte = 74
        ElseIf cmd.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            expParent = expToelichtingBalansPassiva
            expExpander = expToelichtingBalansVoorzieningen
            txtTextBox = txtProvisionsDisclosures
        ElseIf cmd.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            expParent = expToelichtingBalansPassiva
            expExpander = expToelichtingBalansLanglopendeSchulden
            txtTextBox = txtLiabilitiesNonCurrentDisclosures
            iHoogte = 151
        ElseIf cmd.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            expParent = expToelichtingBalansPassiva
            expExpander = expToelichtingBalansKortlopendeSchulden
            txtTextBox = txtLiabilitiesCurrentDisclosures
        ElseIf cmd.Name = cmdBalansNaarToelichtingHandelsVorderingen.Name Then
            expParent = expToelichtingBalansBancaireToelichting
            expExpander = expToelichtingBalansUitsplitsingVorderingen
            txtTextBox = txtTradeReceivablesThirtyDays
        ElseIf cmd.Name = cmdBalansNaarToelichtingCrediteuren.Name Then
            expParent = expToelichtingBalansBancaireToelichting
            expExpander = expToelichtingBalansUitsplitsingVerplichtingen
            txtTextBox = txtTradePayablesThirtyDays
        End If
        ' First the outer sections on the tab are collapsed. The nested ones are handled below,
        ' only inside the chosen parent.
        For Each element In stpToelichtingBalans.Children
            If TypeOf element Is Expander Then
                Dim exp As Expander = CType(element, Expander)
                exp.IsExpanded = False
            End If
        Next
        If expParent IsNot Nothing Then
            expParent.IsExpanded = True
            ' The parent's logical children are searched for a StackPanel. Only that panel's
            ' direct Expander children are collapsed, one level deep, before the target child is
            ' opened.
            For Each element In LogicalTreeHelper.GetChildren(expParent)
                If TypeOf element Is StackPanel Then
                    Dim stp As StackPanel = CType(element, StackPanel)
                    For Each element2 In stp.Children
                        If TypeOf element2 Is Expander Then
                            Dim exp As Expander = CType(element2, Expander)
                            exp.IsExpanded = False
                        End If
                    Next
                End If
            Next
            ' The inner expander is opened only when a parent was set. In the branches shown,
            ' every match sets both.
            If expExpander IsNot Nothing Then
                expExpander.IsExpanded = True
            End If
        End If
        ' When no branch set an offset, for example for provisions or current liabilities, the
        ' view scrolls to the end.
        If iHoogte <> -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(iHoogte)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        If txtTextBox IsNot Nothing Then
            Try
                txtTextBox.Focus()
                txtTextBox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles the jumps to the income statement disclosures tab. It has a single level of
    ''' expanders and follows the same name match, collapse, expand, scroll and focus sequence as
    ''' the policies handler.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        tabToelichtingWenv.Focus()
        Dim cmd As Button = CType(sender, Button)
        Dim txtTextBox As TextBox = Nothing
        Dim expExpander As Expander = Nothing
        Dim iHoogte As Double = -1
        ' Several buttons share one expander and differ only in offset. For example, wages and
        ' salaries scroll to 0 and social security costs to 231, both inside
        ' expToelichtingWenvSomDerKosten.
        If cmd.Name = cmdWenvNaarToelichtingNettoOmzet.Name Then
            expExpander = expToelichtingWenvBrutobedrijfsresultaat
            txtTextBox = txtRevenueRelatedPreviousYearRatio
            iHoogte = 0
        ElseIf cmd.Name = cmdWenvNaarToelichtingBrutomarge.Name Then
            expExpander = expToelichtingWenvBrutobedrijfsresultaat
            txtTextBox = txtGrossMarginDisclosures
            iHoogte = 0
        ElseIf cmd.Name = cmdWenvNaarToelichtingSomDerKosten.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtTotalBusinessCostsDisclosures
            iHoogte = 0
        ElseIf cmd.Name = cmdWenvNaarToelichtingLonenEnSalarissen.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtWagesAndSalariesDisclosures
            iHoogte = 0
        ElseIf cmd.Name = cmdWenvNaarToelichtingSocialeLasten.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtSocialSecurityCostsDisclosures
            iHoogte = 231
        ElseIf cmd.Name = cmdWenvNaarToelichtingAfschrijvingenIvaMva.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtTotalDepreciationsDisclosures
            iHoogte = 395
        ElseIf cmd.Name = cmdWenvNaarToelichtingOverigeWaardeveranderingIvaMva.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtValuationChangeTangibleAndIntangibleFixedAssetsDisclosures
            iHoogte = 466
        ElseIf cmd.Name = cmdWenvNaarToelichtingBijzondereWaardeverminderingVlottendeTallano.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtSpecialValuationCurrentAssetsDisclosures
        ElseIf cmd.Name = cmdWenvNaarToelichtingOverigeBedrijfskosten.Name Then
            expExpander = expToelichtingWenvSomDerKosten
            txtTextBox = txtOtherBusinessCostsDisclosures
        ElseIf cmd.Name = cmdWenvNaarToelichtingWaardeveranderingenVorderingen.Name Then
            expExpander = expToelichtingWenvWijzigingenWaarde
            txtTextBox = txtValuationReceivablesDisclosures
        ElseIf cmd.Name = cmdWenvNaarToelichtingOpbrengstenVorderingen.Name Then
            expExpander = expToelichtingWenvOpbrengstenVorderingen
            txtTextBox = txtRevenuesReceivablesDisclosures
            iHoogte = 77
        ElseIf cmd.Name = cmdWenvNaarToelichtingAndereRentebaten.Name Then
            expExpander = expToelichtingWenvAndereRentebaten
            txtTextBox = txtTotalInterestSimilarIncomeDisclosures
        ElseIf cmd.Name = cmdWenvNaarToelichtingAndereRentelasten.Name Then
            expExpander = expToelichtingWenvRentelasten
            txtTextBox = txtTotalInterestSimilarExpenseDisclosures
            iHoogte = 184
        ElseIf cmd.Name = cmdWenvNaarToelichtingAandeelResultaatDeelnemingen.Name Then
            expExpander = expToelichtingWenvAandeelResultaat
            txtTextBox = txtShareResultSubsidiariesDisclosures
        ElseIf cmd.Name = cmdWenvNaarToelichtingBelastingen.Name Then
            expExpander = expToelichtingWenvBelastingen
            txtTextBox = txtIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures
        ElseIf cmd.Name = cmdWenvNaarToelichtingBuitengewoneBatenEnLasten.Name Then
            expExpander = expToelichtingWenvBuitengewoonResultaat
            txtTextBox = txtExtraordinaryResultAfterTaxDisclosures
        End If
        For Each element In stpToelichtingWenv.Children
            If TypeOf element Is Expander Then
                Dim exp As Expander = CType(element, Expander)
                exp.IsExpanded = False
            End If
        Next
        If expExpander IsNot Nothing Then
            expExpander.IsExpanded = True
        End If
        ' A branch that leaves the offset at -1, such as other business costs, scrolls to the
        ' bottom of the tab.
        If iHoogte <> -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(iHoogte)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If
        PMmisc.DoEvents()

        If txtTextBox IsNot Nothing Then
            Try
                txtTextBox.Focus()
                txtTextBox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles the four period radio buttons, two on the balance sheet and two on the income
    ''' statement. It mirrors the choice to the other statement and then swaps the loaded tables
    ''' only when the selected period differs from the one shown.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' The sender is cast to RadioButton even though the names start with chk, so the handler
        ' must only be attached to radio buttons.
        Dim rdo As RadioButton = CType(sender, RadioButton)
        If rdo.Name = chkBalansHuidige.Name Then
            ' IsChecked set from code raises Checked, not Click, so the mirroring does not run
            ' this handler again.
            chkWenvHuidige.IsChecked = True
        ElseIf rdo.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf rdo.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf rdo.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If
        ' Returns early when nothing changes. For example, if the current period is checked and
        ' bVorigePeriode is False, the current data is already loaded. The same holds for previous
        ' and True.
        If chkBalansHuidige.IsChecked AndAlso bVorigePeriode = False Or chkBalansVorige.IsChecked AndAlso bVorigePeriode Then
            Exit Sub
        End If
        Dim dtBalansBron As DataTable = Nothing
        Dim dtBalansDoel As DataTable = Nothing
        Dim dtWenvBron As DataTable = Nothing
        Dim dtWenvDoel As DataTable = Nothing
        ' bVorigePeriode is updated before the data calls below, because the last two calls pass
        ' it on for the period being entered.
        If chkBalansHuidige.IsChecked Then
            'Swichen naar huidige periode
            bVorigePeriode = False
            dtBalansBron = virtualPMdtBalansVorigePeriode
            dtBalansDoel = virtualPMdtBalans
            dtWenvBron = virtualPMdtWenvVorigePeriode
            dtWenvDoel = virtualPMdtWenv
        ElseIf chkBalansVorige.IsChecked Then
            'Swichen naar vorige periode
            bVorigePeriode = True
            dtBalansBron = virtualPMdtBalans
            dtBalansDoel = virtualPMdtBalansVorigePeriode
            dtWenvBron = virtualPMdtWenv
            dtWenvDoel = virtualPMdtWenvVorigePeriode
        End If
        ' The wait cursor stays on for all four table calls and the tab visibility update.
        Mouse.OverrideCursor = Input.Cursors.Wait
        ' The tables of the period being left are handled first, with True, for both grids. Then
        ' the tables of the period being entered are handled, with False. Reversing the order
        ' would change which table each grid works with first.
        DataAfhandelingEnkelvoudigeTabBladen(True, dtBalansBron, grdBalans, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, dtWenvBron, grdWenv, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, dtBalansDoel, grdBalans, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, dtWenvDoel, grdWenv, False, bVorigePeriode)
        ' Runs after both grids are switched, so tab visibility reflects the new value of
        ' bVorigePeriode.
        ZichtbaarheidTabbladenVorigePeriode()
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Loads the stored PM-Report XML of the active report into the balance sheet and income
    ''' statement text boxes. It then recalculates both statements while a progress window is shown.
    ''' </summary>
    Private Sub VulBalansWenVUitReport()
        ' A report id of 0 means no report is active, so there is nothing to load.
        If iActieveRapportage = 0 Then Exit Sub
        ' The XML is read as text from the DataPMReport column of tblXbrlRapportage for the active
        ' RapportID, with a default passed as the last argument.
        Dim sPMreportXML As String = PMdb.GetValue("DataPMReport", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, "")
        ' An empty result means there is no stored report, and the method leaves before any state
        ' or cursor is changed.
        If sPMreportXML = "" Then Exit Sub
        Mouse.OverrideCursor = Cursors.Wait
        ' The progress window is shown, and the pump is run, before parsing, so the message
        ' appears while the import works.
        Dim fm As New frmMsgBox
        fm.txtMsg.Text = "Inlezen van PM-Report data..."
        fm.txtProcedureInfo.Text = "De applicatie importeert alle PM-Report data en herberekent de balans en winst-en-verliesrekening velden. Een ogenblik geduld s.v.p."
        fm.Show()
        PMmisc.DoEvents()
        ' bGecontroleerd is reset before parsing, so it stays False even when the import fails
        ' below.
        bGecontroleerd = False
        ' The option to include the previous period is enabled only when the report is not sent
        ' and the current period is shown.
        If Not bVerzonden And Not bVorigePeriode Then chkVorigePeriodeOpnemen.IsEnabled = True
        grdBalans.IsEnabled = True
        Try
            Dim objxml As New XmlDocument
            objxml.LoadXml(sPMreportXML)
            Dim root As XmlNode = objxml.DocumentElement
            ' The header is looked at only for the current period. The previous-period import goes
            ' straight to the Records.
            If bVorigePeriode = False Then
                'Willen we de huidige periode of willen we de vorige periode?
                'Huidige periode
                Dim nodeHeader As XmlNode = root.SelectSingleNode("header")
                If nodeHeader IsNot Nothing Then
                    'Was een kafkaiaanse oplossing die voor onze ogen werkt, maar niet in de component!
                    Dim nodeStartdatum As XmlNode = nodeHeader.SelectSingleNode("Startdatum")
                    Dim nodeEinddatum As XmlNode = nodeHeader.SelectSingleNode("Einddatum")
                    If nodeStartdatum IsNot Nothing And nodeEinddatum IsNot Nothing Then
                        Dim sWaarden As String = nodeStartdatum.InnerText
                        Dim sWaarden2 As String = nodeEinddatum.InnerText
                        ' Both dates are read by fixed positions: characters 6 to 9 and 3 to 4,
                        ' which fits a dd-mm-yyyy text. A value shorter than ten characters is
                        ' not read here, and the Records are still imported.
                        If sWaarden.Length >= 10 And sWaarden2.Length >= 10 Then
                            ' Each date contributes characters 6 to 9 and then 3 to 4. sBoekjaar
                            ' is built by joining those of the start and then of the end, giving a
                            ' twelve-character string.
                            Dim sDag_startboekjaar As String = sWaarden.Substring(6, 4)
                            Dim sMaand_startboekjaar As String = sWaarden.Substring(3, 2)
                            Dim sDag_einboekjaar As String = sWaarden2.Substring(6, 4)
                            Dim sMaand_einboekjaar As String = sWaarden2.Substring(3, 2)
                            Dim sBoekjaar As String = sDag_startboekjaar & sMaand_startboekjaar & sDag_einboekjaar & sMaand_einboekjaar
                        End If
                    End If
                End If
            End If
            ' Every child element named Record of the root is read. Each one needs both a Code and
            ' an amount element, and any Record missing either is skipped.
            Dim nodeRecordAttributeBalans As XmlNodeList = root.SelectNodes("Record")
            Dim sBedrag As String = "Bedrag"
            If bVorigePeriode Then sBedrag = sBedrag & "_VJ" 'Dit betekent ook dat er geen VJ is en WV_VJ bijgerekend moet worden!!
            For Each nodeBaseAttribute As XmlNode In nodeRecordAttributeBalans
                Dim nodeCode As XmlNode = nodeBaseAttribute.SelectSingleNode("Code")
                ' sBedrag is Bedrag for the current period and Bedrag_VJ for the previous period,
                ' so one XML holds both years side by side.
                Dim nodeBedrag As XmlNode = nodeBaseAttribute.SelectSingleNode(sBedrag)
                If nodeCode IsNot Nothing And nodeBedrag IsNot Nothing Then
                    Dim sCode As String = nodeCode.InnerText
                    Dim sWaarde As String = nodeBedrag.InnerText
                    ' A non-numeric amount and the exact text 0 both become blank. Text such as
                    ' 0.00 is still numeric and not equal to "0", so it is written as it stands.
                    If Not IsNumeric(sWaarde) Or sWaarde = "0" Then
                        sWaarde = ""
                    End If
                    ' The target text box is found by name: for Code X, txtX is looked up first in
                    ' the balance grid and then in the income statement grid.
                    currentTextBox = CType(GetObjectFromName(grdBalans, "txt" & sCode), TextBox)
                    If currentTextBox Is Nothing Then currentTextBox = CType(GetObjectFromName(grdWenv, "txt" & sCode), TextBox)
                    ' A code with no matching text box in either grid is ignored without error.
                    If currentTextBox IsNot Nothing Then currentTextBox.Text = sWaarde
                End If
            Next
        Catch ex1 As XmlException
            ' Both catch blocks close the progress window, reset the cursor, report the message
            ' and return without recalculating. Text boxes already filled before the failure keep
            ' their new values.
            fm.Close()
            Mouse.OverrideCursor = Nothing
            MessageBox.Show("Inlezen van PM-Report data is mislukt: " & ex1.Message, "PM-Report", MessageBoxButton.OK, MessageBoxImage.Error)
            Exit Sub
        Catch ex2 As Exception
            fm.Close()
            Mouse.OverrideCursor = Nothing
            MessageBox.Show("Inlezen van PM-Report data is mislukt: " & ex2.Message, "PM-Report", MessageBoxButton.OK, MessageBoxImage.Error)
            Exit Sub
        End Try
        ' This is reached only when the import completed; a failure is reported and leaves the
        ' method above.
        fm.txtMsg.Text = "Herberekenen van gegevens..."
        ' After the import the balance sheet and income statement totals are recalculated, both
        ' with True, while the progress window shows the recalculation message.
        PMmisc.DoEvents()
        TotaalTellingBalans(True)
        ResultaatTellingWenV(True)
        PMmisc.DoEvents()
        fm.Close()
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Converts a text-box string to a number, with blank counting as 0. Any other text goes
    ''' through CDbl, so it uses the current culture and throws on text that is not numeric.
    ''' </summary>
    Private Function HaalWaarde(sWaarde As String) As Double
        If sWaarde = "" Then
            Return 0
        Else
            Return CDbl(sWaarde)
        End If
    End Function

    ''' <summary>
    ''' Sums up to fifteen string values and returns the result as a string. Blank arguments are
    ''' skipped, so "100", "" and "25" give "125". Values that sum to zero, such as "5" and "-5",
    ''' give "0".
    ''' </summary>
    Private Function AlgemeneOpTelling(sWaarde1 As String, sWaarde2 As String, Optional sWaarde3 As String = "", Optional sWaarde4 As String = "", Optional sWaarde5 As String = "", Optional sWaarde6 As String = "", Optional sWaarde7 As String = "", Optional sWaarde8 As String = "", Optional sWaarde9 As String = "", Optional sWaarde10 As String = "", Optional sWaarde11 As String = "", Optional sWaarde12 As String = "", Optional sWaarde13 As String = "", Optional sWaarde14 As String = "", Optional sWaarde15 As String = "") As String
        ' Joining with | and then removing the separators tests in one step whether every argument
        ' is blank.
        Dim sWaarden As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15
        ' When all values are blank the result is blank rather than "0", so an empty section keeps
        ' an empty total.
        If sWaarden.Replace("|", "") = "" Then
            Return ""
        Else
            Dim arrWaarden() As String = sWaarden.Split("|"c)
            Dim dTotaal As Double = 0
            For i As Integer = 0 To arrWaarden.Length - 1
                Dim sWaarde As String = arrWaarden(i).ToString
                If sWaarde <> "" Then
                    dTotaal += HaalWaarde(sWaarde)
                End If
            Next
            ' The total is formatted with the current culture, matching the CDbl parsing in
            ' HaalWaarde.
            Return dTotaal.ToString
        End If
    End Function

    ''' <summary>
    ''' Subtracts up to four values from the first and returns the result as a string. For example,
    ''' "100", "30" and "20" give "50". All blank gives "".
    ''' </summary>
    Private Function AlgemeneAfTrekking(sWaarde1 As String, sWaarde2 As String, Optional sWaarde3 As String = "", Optional sWaarde4 As String = "", Optional sWaarde5 As String = "") As String
        Dim sWaarden As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        If sWaarden.Replace("|", "") = "" Then
            Return ""
        Else
            Dim arrWaarden() As String = sWaarden.Split("|"c)
            ' The first value is taken through HaalWaarde even when blank, so "" and "40" give
            ' "-40". It is never skipped, unlike the others.
            Dim dTotaal As Double = HaalWaarde(arrWaarden(0).ToString)
            ' The loop starts at index 1 because index 0 is the starting amount, not an amount to
            ' subtract.
            For i As Integer = 1 To arrWaarden.Length - 1
                Dim sWaarde As String = arrWaarden(i).ToString
                If sWaarde <> "" Then
                    dTotaal -= HaalWaarde(sWaarde)
                End If
            Next
            Return dTotaal.ToString
        End If
    End Function

End Class
End Namespace
