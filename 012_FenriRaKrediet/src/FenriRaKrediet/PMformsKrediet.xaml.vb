' Code-behind for part of the credit report window: it shows and hides address fields, picks a
' country code, opens help popups, runs field checks when text boxes lose focus, and jumps from
' balance-sheet and income-statement buttons to matching policy and disclosure text boxes on other
' tabs. The jump handlers work the same way: they map the sender's Name to a target expander, text
' box and scroll offset, collapse the sibling expanders, expand the target, scroll, call
' PMmisc.DoEvents and then put the caret at the start of the target box. The country picker shares
' PMfuncties.PMdtLandCodes with other code and leaves a RowFilter on that table's DefaultView.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Domain.Services
Imports BRANODEX.Services

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window

    ''' <summary>
    ''' Sets address field visibility from the two checkboxes. The foreign-address box chooses the
    ''' group: when it is checked, only the Abroad fields can show, and when it is not, only the NL
    ''' fields can show. The PO box checkbox then chooses, within that group, between the PO box
    ''' number and the street fields. Example: with both boxes checked, txtPOBoxNumberAbroad and the
    ''' abroad postal code, place, region and country are Visible, while every NL field and the
    ''' abroad street fields are Hidden. Hidden rather than Collapsed keeps each field's layout
    ''' space.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()

        ' These starting values are always overwritten by the If/Else below. Despite its name,
        ' VisibilityGewoonAdres drives the Abroad fields and VisibilityPostbusAdres drives the NL
        ' fields.
        Dim VisibilityGewoonAdres As Visibility = Visibility.Hidden
        Dim VisibilityPostbusAdres As Visibility = Visibility.Hidden

        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault = True Then
            VisibilityGewoonAdres = Visibility.Visible
            VisibilityPostbusAdres = Visibility.Hidden
        Else
            VisibilityGewoonAdres = Visibility.Hidden
            VisibilityPostbusAdres = Visibility.Visible
        End If


        ' Inside the NL group, the PO box number and the street-based fields exclude each other.
        ' Postal code, place, region and country below follow the group in both cases.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault = True Then
            txtPOBoxNumberNL.Visibility = VisibilityPostbusAdres
            txtDescriptionLocationNL.Visibility = Visibility.Hidden
            txtStreetNameNL.Visibility = Visibility.Hidden
            txtHouseNumberNL.Visibility = Visibility.Hidden
            txtHouseNumberAdditionNL.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberNL.Visibility = Visibility.Hidden
            txtDescriptionLocationNL.Visibility = VisibilityPostbusAdres
            txtStreetNameNL.Visibility = VisibilityPostbusAdres
            txtHouseNumberNL.Visibility = VisibilityPostbusAdres
            txtHouseNumberAdditionNL.Visibility = VisibilityPostbusAdres
        End If
        txtPostalCodeNL.Visibility = VisibilityPostbusAdres
        txtPlaceOfResidenceNL.Visibility = VisibilityPostbusAdres
        txtNameRegionNL.Visibility = VisibilityPostbusAdres
        txtCountryNameNL.Visibility = VisibilityPostbusAdres

        ' This repeats the NL logic for the Abroad group, keyed to VisibilityGewoonAdres.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault = True Then
            txtPOBoxNumberAbroad.Visibility = VisibilityGewoonAdres
            txtDescriptionLocationAbroad.Visibility = Visibility.Hidden
            txtStreetNameAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAdditionAbroad.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberAbroad.Visibility = Visibility.Hidden
            txtDescriptionLocationAbroad.Visibility = VisibilityGewoonAdres
            txtStreetNameAbroad.Visibility = VisibilityGewoonAdres
            txtHouseNumberAbroad.Visibility = VisibilityGewoonAdres
            txtHouseNumberAdditionAbroad.Visibility = VisibilityGewoonAdres
        End If
        txtPostalCodeAbroad.Visibility = VisibilityGewoonAdres
        txtPlaceOfResidenceAbroad.Visibility = VisibilityGewoonAdres
        txtNameRegionAbroad.Visibility = VisibilityGewoonAdres
        txtCountryNameAbroad.Visibility = VisibilityGewoonAdres

        ' The info texts depend only on the PO box checkbox, not on the foreign-address checkbox.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault = True Then
            txtInfoAlgemeenPostbusAdres.Visibility = Visibility.Visible
            txtInfoAlgemeenGewoonAdres.Visibility = Visibility.Hidden
            txtInfoAlgemeenLocatieomschrijving.Visibility = Visibility.Hidden
        Else
            txtInfoAlgemeenPostbusAdres.Visibility = Visibility.Hidden
            txtInfoAlgemeenGewoonAdres.Visibility = Visibility.Visible
            txtInfoAlgemeenLocatieomschrijving.Visibility = Visibility.Visible
        End If

    End Sub


    ''' <summary>
    ''' Opens a modal country-code picker preset to the code that matches the current country name,
    ''' then writes the chosen code's name back into the same text box. A cancel leaves the text
    ''' unchanged. An empty or unknown code clears it.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)
        Dim txtCountryName As TextBox = Nothing
        ' The country box is chosen by the same foreign-address checkbox that controls which
        ' address group is visible.
        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault = True Then
            txtCountryName = txtCountryNameAbroad
        Else
            txtCountryName = txtCountryNameNL
        End If

        Dim sCountryName As String = txtCountryName.Text
        Dim sCountryCode As String = ""
        If sCountryName <> "" Then
            ' Single quotes are doubled so that a name containing an apostrophe stays a valid
            ' filter literal. DataTable.Select compares case-insensitively unless CaseSensitive is
            ' set, so the loop below keeps only an exact match. If none matches, the picker opens
            ' with an empty code.
            Dim aDRLandCode As DataRow() = PMfuncties.PMdtLandCodes.Select("Naam='" & sCountryName.Replace("'", "''") & "'")
            For Each DRcode In aDRLandCode
                If DRcode("Naam").ToString = sCountryName Then
                    sCountryCode = DRcode("Alpha3").ToString
                    Exit For
                End If
            Next
        End If

        ' The mouse point is converted to screen coordinates, and the picker is placed 20 to the
        ' right of it and 180 above it.
        Dim ScreenPos = Me.PointToScreen(Mouse.GetPosition(Me))
        'in een window popup oproepen "selecteer landcode"
        Dim wLandcodes As New LandcodePicker(sCountryCode) With {.Left = ScreenPos.X + 20, .Top = ScreenPos.Y - 180}
        ' The RowFilter on the shared DefaultView limits the list to Type=1 rows. It is not reset
        ' afterwards, so other users of that view see the filter too.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        wLandcodes.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
        ' The window is dimmed while the modal picker is open, and its opacity is restored once
        ' ShowDialog returns.
        Me.Opacity = 0.8
        wLandcodes.ShowDialog()
        Me.Opacity = 1

        ' The picker reports a cancel with the literal "Annuleren" in sLandcode, and only that
        ' value leaves the text box untouched.
        sCountryCode = wLandcodes.sLandcode
        sCountryName = "" 'nu Name landnaam leggen bij geselecteerde code, Nothing als geannuleerd wordt
        If sCountryCode <> "Annuleren" Then
            If sCountryCode <> "" Then
                ' The reverse lookup searches only Type=1 rows, matching what the picker listed. A
                ' code with no matching row leaves sCountryName empty, which clears the box.
                Dim aDRLandCode As DataRow() = PMfuncties.PMdtLandCodes.Select("Type=1")
                For Each DRcode In aDRLandCode
                    If DRcode("Alpha3").ToString = sCountryCode Then
                        sCountryName = DRcode("Naam").ToString
                        Exit For
                    End If
                Next
            End If
            txtCountryName.Text = sCountryName
        End If

    End Sub

    Private Sub chkVorigePeriodeOpnemen_Click(sender As Object, e As RoutedEventArgs)
        'vorige periode juist wel of niet opnemen terwijl we al in de vorige periode aan het werken zijn?
        If iActieveRapportage <> 0 Then
            ' IsChecked.Value assumes the box is never indeterminate. While no report is active the
            ' flag is left unchanged.
            bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked.Value
        End If
    End Sub

    ''' <summary>
    ''' Opens the previous-period popup at the mouse pointer. StaysOpen is not set here, so the
    ''' popup keeps its own StaysOpen setting, unlike the reporting-period popup below.
    ''' </summary>
    Private Sub cmdAlgemeenVorigePeriode_Click(sender As Object, e As RoutedEventArgs)

        PopupVorigePeriode.Placement = Primitives.PlacementMode.MousePoint
        PopupVorigePeriode.IsOpen = True
    End Sub

    Private Sub txtAverageNumberEmployeesVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The sender is stored in currentTextBox before CheckDataIndividueleTextBox runs, so that
        ' field points at the box just left when the check is made. The popup is passed here
        ' instead of a grid because this box sits inside PopupVorigePeriode.
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtKrediet, Nothing, PopupVorigePeriode, Nothing)
    End Sub

    ''' <summary>
    ''' This has the same body as the handler below. Both open the deviating-reporting-period popup
    ''' at the mouse, and StaysOpen = False makes it close on an outside click.
    ''' </summary>
    Private Sub cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode_Click(sender As Object, e As RoutedEventArgs)
        PopupAlgemeenRapportageperiodeAfwijkend.Placement = Primitives.PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True
    End Sub

    Private Sub cmdAlgemeenRapportageperiodeAfwijkend_Click(sender As Object, e As RoutedEventArgs)
        PopupAlgemeenRapportageperiodeAfwijkend.Placement = Primitives.PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True
    End Sub

    Private Sub txtFinancialReportingPeriodDifferentThanAnnualReason_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        ' This checks against virtualPMdtAlgemeen and passes the popup that holds the reason box,
        ' following the same currentTextBox-first order as the other LostFocus handlers.
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)
    End Sub

    Private Sub txtFinancialReportingPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' A double-click opens the zoom window for this box, with the popup that contains it
        ' passed along.
        ToonZoomVenster(CType(sender, TextBox), PopupAlgemeenRapportageperiodeAfwijkend)
    End Sub


    ''' <summary>
    ''' Balance-sheet box: the check runs against virtualPMdtBalans with grdBalans as the container,
    ''' and no popup is passed.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)
        ' The tooltip is set on each mouse enter through ZetToolTipTextBoxHuidigeOfVorigePeriode,
        ' with this box as the target.
        ZetToolTipTextBoxHuidigeOfVorigePeriode(CType(sender, TextBox))
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' This double-click uses ToonZoomTordeLixVenster, which takes only the box, unlike
        ' ToonZoomVenster above, which also takes a popup.
        ToonZoomTordeLixVenster(CType(sender, TextBox))
    End Sub


    ''' <summary>
    ''' Income-statement box: the check runs against virtualPMdtWenv with grdWenv as the container.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shared by four buttons that jump between the two parts of the balance sheet in scrBalans.
    ''' The two "NaarPassiva" buttons scroll to the fixed offset 1885 and focus the button that
    ''' jumps back. The two "NaarTallano" buttons scroll to 0 and focus the forward button. Any
    ''' other sender scrolls to 0 without moving focus.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)
        Dim cmd As Button = CType(sender, Button)
        Dim WaardeNaarBovenscrollen As Double = 0
        ' This is a fixed pixel offset. If the balance layout changes height above the second
        ' part, this number must be changed to match.
        Dim iStart As Double = 1885

        If cmd.Name = cmdBalansTallanoNaarPassiva.Name Or cmd.Name = cmdBalansTerugNaarPassiva.Name Then
            WaardeNaarBovenscrollen = iStart
            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf cmd.Name = cmdBalansPassivaTerugNaarTallano.Name Or cmd.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If

        ' A failed scroll is ignored, so the click simply does nothing.
        Try
            scrBalans.ScrollToVerticalOffset(WaardeNaarBovenscrollen)
        Catch e1 As Exception
            'nop
        End Try

    End Sub

    ''' <summary>
    ''' Shared by every "NaarGrondslagen" button. It maps the sender to the policy expander, the
    ''' policy text box and an optional scroll offset, then opens only that expander and puts the
    ''' caret in the box. Example: cmdBalansNaarGrondslagenFva gives expGrondslagenTallano,
    ''' txtFinancialAssetsPolicy and offset 325.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)

        ' The policies tab is focused first, which brings its page forward before its expanders
        ' and scroll position are changed.
        tabGrondslagen.Focus()

        Dim cmd As Button = CType(sender, Button)

        Dim txtGrondslagen As TextBox = Nothing
        Dim expGrondslagen As Expander = Nothing
        ' An offset of -1 means no fixed offset was given, and the code then scrolls to the end.
        ' Branches that never set an offset, such as Vorderingen, end at the bottom of
        ' scrGrondslagen.
        Dim dScrollNaarboven As Double = -1

        If cmd.Name = cmdBalansNaarGrondslagenIva.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtIntangibleAssetsPolicy
            dScrollNaarboven = 160
        ElseIf cmd.Name = cmdBalansNaarGrondslagenMva.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtPropertyPlantEquipmentPolicy
            dScrollNaarboven = 250
        ElseIf cmd.Name = cmdBalansNaarGrondslagenFva.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtFinancialAssetsPolicy
            dScrollNaarboven = 325
        ElseIf cmd.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtInventoriesPolicy
            dScrollNaarboven = 400
        ElseIf cmd.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtConstructionContractsPolicy
            dScrollNaarboven = 475
        ElseIf cmd.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtReceivablesPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtAccruedIncomePolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtSecuritiesPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtCashAndCashEquivalentsPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenTallano.Name Then
            expGrondslagen = expGrondslagenTallano
            txtGrondslagen = txtAssetsPolicy
            dScrollNaarboven = 0
        ElseIf cmd.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            expGrondslagen = expGrondslagenPassiva
            txtGrondslagen = txtEquityAndLiabilitiesPolicy
            dScrollNaarboven = 80
        ElseIf cmd.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then
            expGrondslagen = expGrondslagenPassiva
            txtGrondslagen = txtEquityPolicy
            dScrollNaarboven = 80
        ElseIf cmd.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            expGrondslagen = expGrondslagenPassiva
            txtGrondslagen = txtProvisionsPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            expGrondslagen = expGrondslagenPassiva
            txtGrondslagen = txtLiabilitiesNoncurrentPolicy
        ElseIf cmd.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            expGrondslagen = expGrondslagenPassiva
            txtGrondslagen = txtLiabilitiesCurrentPolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            expGrondslagen = expGrondslagenResultaat
            txtGrondslagen = txtAccountingPrinciplesForDeterminingTheResult
            dScrollNaarboven = 0
        ElseIf cmd.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            expGrondslagen = expGrondslagenResultaat
            txtGrondslagen = txtOperatingIncomePolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then
            expGrondslagen = expGrondslagenResultaat
            txtGrondslagen = txtOperatingExpensesPolicy
        ElseIf cmd.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            expGrondslagen = expGrondslagenResultaat
            txtGrondslagen = txtShareInResultsParticipatingInterestsPolicy
        End If

        'eerst alle expanders inklappen
        For Each oChild In stpGrondslagen.Children
            If TypeOf oChild Is Expander Then
                CType(oChild, Expander).IsExpanded = False
            End If
        Next

        If expGrondslagen IsNot Nothing Then
            expGrondslagen.IsExpanded = True
        End If


        ' The offsets are fixed pixel values that assume the chosen expander is the only one open,
        ' which the collapse above ensures.
        If dScrollNaarboven <> -1 Then
            scrGrondslagen.ScrollToVerticalOffset(dScrollNaarboven)
        Else
            scrGrondslagen.ScrollToEnd()
        End If

        ' This runs after the expand and scroll and before Focus. Keep that order when changing
        ' the steps.
        PMmisc.DoEvents()

        If txtGrondslagen IsNot Nothing Then
            ' Select(0, 0) places the caret at the start of the text with nothing selected. Focus
            ' errors are swallowed.
            Try
                txtGrondslagen.Focus()
                txtGrondslagen.Select(0, 0)
            Catch ex As Exception
                'nop
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Shared by every balance-sheet "NaarToelichting" button. Disclosures are nested in two
    ''' levels: a sub expander (Tallano or Passiva) holds StackPanels of main expanders. The target
    ''' path is opened and the rest is collapsed, then the view scrolls and the caret goes into the
    ''' disclosure box. Example: cmdBalansNaarToelichtingLanglopendeSchulden opens
    ''' expToelichtingBalansPassiva, then expToelichtingBalansLanglopendeSchulden, then scrolls to
    ''' 151.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingBalans.Focus()

        Dim cmd As Button = CType(sender, Button)

        Dim txtToelichting As TextBox = Nothing
        Dim expToelichtingSub As Expander = Nothing
        Dim expToelichtingMain As Expander = Nothing
        Dim dScrollNaarboven As Double = -1

        If cmd.Name = cmdBalansNaarToelichtingIva.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansIva
            txtToelichting = txtIntangibleAssetsDisclosure
            dScrollNaarboven = 0
        ElseIf cmd.Name = cmdBalansNaarToelichtingMva.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansMva
            txtToelichting = txtPropertyPlantEquipmentDisclosure
            dScrollNaarboven = 0
        ElseIf cmd.Name = cmdBalansNaarToelichtingFva.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansFva
            txtToelichting = txtFinancialAssetsDisclosure
            dScrollNaarboven = 112
        ElseIf cmd.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansVoorraden
            txtToelichting = txtInventoriesDisclosure
            dScrollNaarboven = 150
        ElseIf cmd.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansOnderhandenProjecten
            txtToelichting = txtConstructionContractsDisclosure
        ElseIf cmd.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansVorderingen
            txtToelichting = txtReceivablesDisclosure
            dScrollNaarboven = 185
        ElseIf cmd.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansVorderingen
            txtToelichting = txtAccruedIncomeDisclosure
            dScrollNaarboven = 185
        ElseIf cmd.Name = cmdBalansNaarToelichtingEffecten.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansEffecten
            txtToelichting = txtSecuritiesDisclosure
        ElseIf cmd.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            expToelichtingSub = expToelichtingBalansTallano
            expToelichtingMain = expToelichtingBalansLiquideMiddelen
            txtToelichting = txtCashAndCashEquivalentsDisclosure
        ElseIf cmd.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            expToelichtingSub = expToelichtingBalansPassiva
            expToelichtingMain = expToelichtingBalansEigenVermogen
            txtToelichting = txtEquityDisclosure
            dScrollNaarboven = 40
        ElseIf cmd.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then
            expToelichtingSub = expToelichtingBalansPassiva
            expToelichtingMain = expToelichtingBalansEigenVermogen
            txtToelichting = txtEquityGroupDisclosure
        ElseIf cmd.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then
            expToelichtingSub = expToelichtingBalansPassiva
            expToelichtingMain = expToelichtingBalansEigenVermogen
            txtToelichting = txtNoncontrollingInterestDisclosure
        ElseIf cmd.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            expToelichtingSub = expToelichtingBalansPassiva
            expToelichtingMain = expToelichtingBalansVoorzieningen
            txtToelichting = txtProvisionsDisclosure
        ElseIf cmd.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            expToelichtingSub = expToelichtingBalansPassiva
            expToelichtingMain = expToelichtingBalansLanglopendeSchulden
            txtToelichting = txtLiabilitiesNoncurrentDisclosure
            dScrollNaarboven = 151
        ElseIf cmd.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            expToelichtingSub = expToelichtingBalansPassiva
            expToelichtingMain = expToelichtingBalansKortlopendeSchulden
            txtToelichting = txtLiabilitiesCurrentDisclosure
            dScrollNaarboven = 185
        End If

        'eerst alle expanders inklappen
        For Each oChild In stpToelichtingBalans.Children
            If TypeOf oChild Is Expander Then
                CType(oChild, Expander).IsExpanded = False
            End If
        Next

        If expToelichtingSub IsNot Nothing Then
            expToelichtingSub.IsExpanded = True

            'alle mains ingeklapt
            For Each oChild In LogicalTreeHelper.GetChildren(expToelichtingSub)
                If TypeOf oChild Is StackPanel Then
                    For Each oChildChild In CType(oChild, StackPanel).Children
                        If TypeOf oChildChild Is Expander Then
                            CType(oChildChild, Expander).IsExpanded = False
                        End If
                    Next
                End If
            Next
            If expToelichtingMain IsNot Nothing Then
                expToelichtingMain.IsExpanded = True
            End If

        End If

        ' As on the policies tab, -1 means scroll to the end. The offsets assume only the target
        ' sub and main expanders are open.
        If dScrollNaarboven <> -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(dScrollNaarboven)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If

        PMmisc.DoEvents()

        If txtToelichting IsNot Nothing Then
            Try
                txtToelichting.Focus()
                txtToelichting.Select(0, 0)
            Catch ex As Exception
                'nop
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Shared by every income-statement "NaarToelichting" button. The expanders here have one
    ''' level. For the two result buttons, the target box also depends on sActieveRechtsvorm.
    ''' Example: with "Naamloze vennootschap", cmdWenvNaarToelichtingResultaat focuses
    ''' txtNetResultAfterTaxDisclosure, and any other value of sActieveRechtsvorm focuses
    ''' txtTotalResultDisclosure.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingWenv.Focus()

        Dim cmd As Button = CType(sender, Button)

        Dim txtToelichting As TextBox = Nothing
        Dim expToelichting As Expander = Nothing
        Dim dScrollNaarboven As Double = -1

        If cmd.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then
            expToelichting = expToelichtingWenvBedrijfsopbrengsten
            txtToelichting = txtOperatingIncomeDisclosure
            dScrollNaarboven = 0
        ElseIf cmd.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            expToelichting = expToelichtingWenvBedrijfsopbrengsten
            txtToelichting = txtPrivateUseOwnBusinessDisclosure
        ElseIf cmd.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            expToelichting = expToelichtingWenvBedrijfskosten
            txtToelichting = txtOperatingExpensesDisclosure
            dScrollNaarboven = 40
        ElseIf cmd.Name = cmdWenvNaarToelichtingRentebaten.Name Then
            expToelichting = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtToelichting = txtInterestIncomeRelatedIncomeDisclosure
        ElseIf cmd.Name = cmdWenvNaarToelichtingRentelasten.Name Then
            expToelichting = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtToelichting = txtInterestExpensesRelatedExpensesDisclosure
        ElseIf cmd.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            expToelichting = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            ' The condition holds only when sActieveRechtsvorm equals neither listed string, which
            ' routes to the box without the before-tax split. The comparison is exact and
            ' case-sensitive.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtToelichting = txtResultOrdinaryActivitiesDisclosure
            Else
                txtToelichting = txtResultBeforeTaxOrdinaryActivitiesDisclosure
            End If
        ElseIf cmd.Name = cmdWenvNaarToelichtingResultaatNaBelastingen.Name Then
            expToelichting = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            txtToelichting = txtResultAfterTaxOrdinaryActivitiesDisclosure
        ElseIf cmd.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then
            expToelichting = expToelichtingWenvResultaat
            txtToelichting = txtResultAttributableNoncontrollingInterestDisclosure
        ElseIf cmd.Name = cmdWenvNaarToelichtingResultaat.Name Then
            expToelichting = expToelichtingWenvResultaat
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtToelichting = txtTotalResultDisclosure
            Else
                txtToelichting = txtNetResultAfterTaxDisclosure
            End If
        End If

        'eerst alle expanders inklappen
        For Each oChild In stpToelichtingWenv.Children
            If TypeOf oChild Is Expander Then
                CType(oChild, Expander).IsExpanded = False
            End If
        Next

        If expToelichting IsNot Nothing Then
            expToelichting.IsExpanded = True
        End If

        If dScrollNaarboven <> -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(dScrollNaarboven)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If

        PMmisc.DoEvents()

        If txtToelichting IsNot Nothing Then
            Try
                txtToelichting.Focus()
                txtToelichting.Select(0, 0)
            Catch ex As Exception
                'nop
            End Try
        End If

    End Sub

End Class
End Namespace
