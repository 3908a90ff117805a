' Drives part of the balance-sheet notes window. It shows or hides the general-address fields for
' domestic versus foreign addresses and for post-box versus street addresses, and lets the user
' pick a country through a modal code picker. It also routes per-field lost-focus, tooltip and
' double-click events to shared helpers of the window. Most of the code is navigation: a button
' jumps to a policy or disclosure tab, collapses every expander there, opens the matching one,
' scrolls to a fixed offset or to the end, and puts the caret at the start of the target text box.
' The lost-focus handlers store their sender in the window-level currentTextBox field before
' calling CheckDataIndividueleTextBox, so that field is always set first.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Configuration.CommonEnums
Imports BRANODEX.CompositeControls
Imports BRANODEX.Services.ServiceInterface
Imports BRANODEX.Services.ServiceConnector

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

#Region "Methodes"

    ''' <summary>
    ''' Sets the Visibility of two parallel sets of address boxes, the NL set and the Abroad set,
    ''' and of three info labels, from the foreign-address and post-box checkboxes. A null IsChecked
    ''' counts as unchecked through GetValueOrDefault. Hidden rather than Collapsed keeps each box's
    ''' layout slot, so the surrounding layout does not shift when the sets switch.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()
        Dim myVisibility As Visibility = Visibility.Hidden
        Dim myAbroadVisibility As Visibility = Visibility.Hidden
        ' myVisibility drives the Abroad boxes and myAbroadVisibility drives the NL boxes, and
        ' exactly one of the two is Visible. Example: with the foreign box checked, myVisibility
        ' is Visible, so the Abroad set shows and the NL set is Hidden.
        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault Then
            myVisibility = Visibility.Visible
            myAbroadVisibility = Visibility.Hidden
        Else
            myVisibility = Visibility.Hidden
            myAbroadVisibility = Visibility.Visible
        End If

        ' Within the NL set, post-box mode shows only the post-box number, and only if the set
        ' itself is visible, and hides the street fields. Street mode does the reverse.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault Then
            txtPOBoxNumberNL.Visibility = myAbroadVisibility
            txtDescriptionLocationNL.Visibility = Visibility.Hidden
            txtStreetNameNL.Visibility = Visibility.Hidden
            txtHouseNumberNL.Visibility = Visibility.Hidden
            txtHouseNumberAdditionNL.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberNL.Visibility = Visibility.Hidden
            txtDescriptionLocationNL.Visibility = myAbroadVisibility
            txtStreetNameNL.Visibility = myAbroadVisibility
            txtHouseNumberNL.Visibility = myAbroadVisibility
            txtHouseNumberAdditionNL.Visibility = myAbroadVisibility
        End If
        ' Postal code, place, region and country show in both post-box and street mode, so they
        ' follow only the domestic or foreign choice.
        txtPostalCodeNL.Visibility = myAbroadVisibility
        txtPlaceOfResidenceNL.Visibility = myAbroadVisibility
        txtNameRegionNL.Visibility = myAbroadVisibility
        txtCountryNameNL.Visibility = myAbroadVisibility

        ' The same post-box and street split for the Abroad set. Worked case: with foreign and
        ' post-box both checked, txtPOBoxNumberAbroad and the four shared Abroad boxes are visible
        ' and every NL box is hidden.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault Then
            txtPOBoxNumberAbroad.Visibility = myVisibility
            txtDescriptionLocationAbroad.Visibility = Visibility.Hidden
            txtStreetNameAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAdditionAbroad.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberAbroad.Visibility = Visibility.Hidden
            txtDescriptionLocationAbroad.Visibility = myVisibility
            txtStreetNameAbroad.Visibility = myVisibility
            txtHouseNumberAbroad.Visibility = myVisibility
            txtHouseNumberAdditionAbroad.Visibility = myVisibility
        End If
        txtPostalCodeAbroad.Visibility = myVisibility
        txtPlaceOfResidenceAbroad.Visibility = myVisibility
        txtNameRegionAbroad.Visibility = myVisibility
        txtCountryNameAbroad.Visibility = myVisibility

        ' The info labels depend only on post-box mode, not on domestic versus foreign.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault Then
            txtInfoAlgemeenPostbusAdres.Visibility = Visibility.Visible
            txtInfoAlgemeenGewoonAdres.Visibility = Visibility.Hidden
            txtInfoAlgemeenLocatieomschrijving.Visibility = Visibility.Hidden
        Else
            txtInfoAlgemeenPostbusAdres.Visibility = Visibility.Hidden
            txtInfoAlgemeenGewoonAdres.Visibility = Visibility.Visible
            txtInfoAlgemeenLocatieomschrijving.Visibility = Visibility.Visible
        End If
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Opens the country picker for whichever country box is active, passing in the code of the
    ''' typed country. It then writes the chosen country name back into that same box.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)
        Dim sCountryEntered As String = ""
        Dim sLandcode As String = ""

        ' This local shadows the window-level currentTextBox used by the lost-focus handlers, so
        ' this handler leaves that field untouched.
        Dim currentTextBox As TextBox = Nothing
        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault Then
            currentTextBox = txtCountryNameAbroad
        Else
            currentTextBox = txtCountryNameNL
        End If
        sCountryEntered = currentTextBox.Text
        ' Quotes are doubled so that a name containing an apostrophe does not break the filter
        ' expression. DataTable.Select compares according to the table's CaseSensitive setting,
        ' which is false by default, so the loop re-checks with exact string equality and takes
        ' the Alpha3 of the first exact match. If nothing matches, the picker receives an empty
        ' code.
        If sCountryEntered <> "" Then
            Dim rLandCodes() As DataRow = PMfuncties.PMdtLandCodes.Select("Naam='" & sCountryEntered.Replace("'", "''") & "'")
            For Each dr As DataRow In rLandCodes
                If dr.Item("Naam").ToString = sCountryEntered Then
                    sLandcode = dr.Item("Alpha3").ToString
                    Exit For
                End If
            Next
        End If

        ' Places the picker 20 units to the right of, and 180 units above, the mouse position
        ' converted to screen coordinates.
        Dim pntScherm As Point = PointToScreen(Mouse.GetPosition(Me))
        Dim iLeft As Double = pntScherm.X + 20
        Dim iTop As Double = pntScherm.Y - 180
        Dim frmLandcodes As New LandcodePicker(sLandcode) With {.Left = iLeft, .Top = iTop}

        ' The Type=1 filter is set on the table's shared DefaultView and is not reset afterwards,
        ' so anything else bound to that default view sees it too. Opacity 0.8 dims this window
        ' while ShowDialog blocks, and full opacity is restored once the dialog closes.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        frmLandcodes.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
        Opacity = 0.8

        frmLandcodes.ShowDialog()

        Opacity = 1

        ' The picker's sLandcode field is the result. The literal "Annuleren" leaves the box
        ' untouched, an empty code clears it, and any other code is looked up by Alpha3 among the
        ' Type=1 rows. A code with no matching row also clears the box, because sCountryEntered
        ' was reset to empty first.
        sLandcode = frmLandcodes.sLandcode
        sCountryEntered = ""
        If sLandcode <> "Annuleren" Then
            If sLandcode <> "" Then
                Dim rLandCodes() As DataRow = PMfuncties.PMdtLandCodes.Select("Type=1")
                For Each dr As DataRow In rLandCodes
                    If dr.Item("Alpha3").ToString = sLandcode Then
                        sCountryEntered = dr.Item("Naam").ToString
                        Exit For
                    End If
                Next
            End If
            currentTextBox.Text = sCountryEntered
        End If
    End Sub

    ''' <summary>
    ''' The checkbox state is copied into bVorigePeriodeOpnemen only when iActieveRapportage is
    ''' nonzero. When it is zero, the click changes the checkbox but not the field.
    ''' </summary>
    Private Sub chkVorigePeriodeOpnemen_Click(sender As Object, e As RoutedEventArgs)
        If iActieveRapportage <> 0 Then
            bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked.Value
        End If
    End Sub

    ''' <summary>
    ''' Opens the previous-period popup at the mouse pointer. Unlike the reporting-period popup
    ''' below, StaysOpen is not changed here.
    ''' </summary>
    Private Sub cmdAlgemeenVorigePeriode_Click(sender As Object, e As RoutedEventArgs)
        PopupVorigePeriode.Placement = PlacementMode.MousePoint
        PopupVorigePeriode.IsOpen = True
    End Sub

    ''' <summary>
    ''' The sender goes into the window-level currentTextBox first because
    ''' CheckDataIndividueleTextBox is not given the textbox. The call receives the data table and
    ''' the popup that hosts the field, with Nothing for the grid.
    ''' </summary>
    Private Sub txtAverageNumberEmployeesVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtKrediet, Nothing, PopupVorigePeriode, Nothing)
    End Sub

    ''' <summary>
    ''' Both reporting-period buttons open the same popup. With StaysOpen set to False, the WPF
    ''' popup closes when the user clicks outside it.
    ''' </summary>
    Private Sub cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode_Click(sender As Object, e As RoutedEventArgs)
        PopupAlgemeenRapportageperiodeAfwijkend.Placement = PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True

    End Sub

    Private Sub cmdAlgemeenRapportageperiodeAfwijkend_Click(sender As Object, e As RoutedEventArgs)
        PopupAlgemeenRapportageperiodeAfwijkend.Placement = PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True
    End Sub

    ''' <summary>
    ''' Follows the same store-then-check order as the other lost-focus handlers, here with the
    ''' general table and the reporting-period popup.
    ''' </summary>
    Private Sub txtFinancialReportingPeriodDifferentThanAnnualReason_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)
    End Sub

    Private Sub txtFinancialReportingPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupAlgemeenRapportageperiodeAfwijkend)
    End Sub

    ''' <summary>
    ''' Balance-sheet fields pass their grid instead of a popup, together with the balance table.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)
        ZetToolTipTextBoxHuidigeOfVorigePeriode(sender)
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomTordeLixVenster(sender)
    End Sub

    ''' <summary>
    ''' Results fields follow the same pattern with the results table and grid.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shared by four jump buttons on the balance screen. The two forward buttons scroll to the
    ''' fixed offset 1885 and move focus to the return button. The two return buttons scroll to the
    ''' top and focus the forward button. Any other sender still scrolls to the top and moves no
    ''' focus.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)
        Dim currentButton As Button = sender
        Dim DestinationVerticalOffset As Double = 0
        Dim DestinationVerticalOffsetLong As Double = 1885
        ' Buttons are matched by Name rather than by reference. Or evaluates both sides, which
        ' only reads two Name properties.
        If currentButton.Name = cmdBalansTallanoNaarPassiva.Name Or currentButton.Name = cmdBalansTerugNaarPassiva.Name Then
            DestinationVerticalOffset = DestinationVerticalOffsetLong
            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf currentButton.Name = cmdBalansPassivaTerugNaarTallano.Name Or currentButton.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If
        ' Any exception from the scroll is caught and ignored; the focus change above has already
        ' happened by then.
        Try
            scrBalans.ScrollToVerticalOffset(DestinationVerticalOffset)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Hyperlinks Balans Grondslagen"

    ''' <summary>
    ''' A single handler for every link to the policies tab, including the cmdWenv buttons from the
    ''' results screen. It picks the target expander, textbox and scroll offset from the sender's
    ''' Name, then shows that section with all others collapsed.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)
        tabGrondslagen.Focus()
        Dim currentButton As Button = sender

        Dim currentTextBox As TextBox = Nothing
        Dim currentExpander As Expander = Nothing
        ' -1 is a sentinel for no fixed offset. Branches that leave it unset scroll to the end
        ' instead: receivables, accrued income, securities, cash, provisions, both liability
        ' buttons and three of the results items.
        Dim DestinationVerticalOffset As Double = -1

        If currentButton.Name = cmdBalansNaarGrondslagenIva.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtIntangibleAssetsPolicy
            DestinationVerticalOffset = 160
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenMva.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtPropertyPlantEquipmentPolicy
            DestinationVerticalOffset = 250
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenFva.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtFinancialAssetsPolicy
            DestinationVerticalOffset = 325
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtInventoriesPolicy
            DestinationVerticalOffset = 400
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtConstructionContractsPolicy
            DestinationVerticalOffset = 475
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtReceivablesPolicy
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtAccruedIncomePolicy
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtSecuritiesPolicy
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtCashAndCashEquivalentsPolicy
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenTallano.Name Then
            currentExpander = expGrondslagenTallano
            currentTextBox = txtAssetsPolicy
            DestinationVerticalOffset = 0
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            currentExpander = expGrondslagenPassiva
            currentTextBox = txtEquityAndLiabilitiesPolicy
            DestinationVerticalOffset = 80
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then
            currentExpander = expGrondslagenPassiva
            currentTextBox = txtEquityPolicy
            DestinationVerticalOffset = 80
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            currentExpander = expGrondslagenPassiva
            currentTextBox = txtProvisionsPolicy
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            currentExpander = expGrondslagenPassiva
            currentTextBox = txtLiabilitiesNoncurrentPolicy
        ElseIf currentButton.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            currentExpander = expGrondslagenPassiva
            currentTextBox = txtLiabilitiesCurrentPolicy
        ElseIf currentButton.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            currentExpander = expGrondslagenResultaat
            currentTextBox = txtAccountingPrinciplesForDeterminingTheResult
            DestinationVerticalOffset = 0
        ElseIf currentButton.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            currentExpander = expGrondslagenResultaat
            currentTextBox = txtOperatingIncomePolicy
        ElseIf currentButton.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then
            currentExpander = expGrondslagenResultaat
            currentTextBox = txtOperatingExpensesPolicy
        ElseIf currentButton.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            currentExpander = expGrondslagenResultaat
            currentTextBox = txtShareInResultsParticipatingInterestsPolicy
        End If
        ' Every Expander among the direct children of stpGrondslagen is collapsed before the
        ' target opens, so only one section is left open. A sender matching no branch leaves all
        ' sections collapsed, scrolls to the end and focuses nothing.
        For Each child As Object In stpGrondslagen.Children
            If TypeOf child Is Expander Then
                CType(child, Expander).IsExpanded = False
            End If
        Next

        If Not currentExpander Is Nothing Then
            currentExpander.IsExpanded = True
        End If
        ' The offsets are absolute positions within the scrGrondslagen content. Changing the
        ' content above a section shifts where its target actually sits.
        If DestinationVerticalOffset <> -1 Then
            scrGrondslagen.ScrollToVerticalOffset(DestinationVerticalOffset)
        Else
            scrGrondslagen.ScrollToEnd()
        End If
        ' PMmisc.DoEvents runs after the expand and scroll and before Focus, so whatever it
        ' processes happens with the target section already opened.
        PMmisc.DoEvents()
        If Not currentTextBox Is Nothing Then
            ' Focus followed by Select(0, 0) puts the caret at the start with nothing selected.
            ' Any exception is swallowed, so a failed focus still leaves the tab navigated.
            Try
                currentTextBox.Focus()
                currentTextBox.Select(0, 0)
            Catch ex As Exception

            End Try
        End If

    End Sub

#End Region
#Region "Hyperlinks Balans Toelichting"

    ''' <summary>
    ''' Follows the same pattern as the policies handler but two levels deep: a top expander for one
    ''' side of the balance sheet and a sub-expander for the item inside it.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)
        tabToelichtingBalans.Focus()
        Dim currentButton As Button = sender

        Dim currentTextBox As TextBox = Nothing
        Dim currentExpander As Expander = Nothing
        Dim currentSubExpander As Expander = Nothing
        Dim DestinationVerticalOffset As Double = -1

        If currentButton.Name = cmdBalansNaarToelichtingIva.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansIva
            currentTextBox = txtIntangibleAssetsDisclosure
            DestinationVerticalOffset = 0
        ElseIf currentButton.Name = cmdBalansNaarToelichtingMva.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansMva
            currentTextBox = txtPropertyPlantEquipmentDisclosure
            DestinationVerticalOffset = 0
        ElseIf currentButton.Name = cmdBalansNaarToelichtingFva.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansFva
            currentTextBox = txtFinancialAssetsDisclosure
            DestinationVerticalOffset = 112
        ElseIf currentButton.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansVoorraden
            currentTextBox = txtInventoriesDisclosure
            DestinationVerticalOffset = 150
        ElseIf currentButton.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansOnderhandenProjecten
            currentTextBox = txtConstructionContractsDisclosure
        ElseIf currentButton.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansVorderingen
            currentTextBox = txtReceivablesDisclosure
            DestinationVerticalOffset = 185
        ElseIf currentButton.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            ' Accrued income opens the receivables sub-expander at offset 185, the same as the
            ' receivables button; only the focused textbox differs.
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansVorderingen
            currentTextBox = txtAccruedIncomeDisclosure
            DestinationVerticalOffset = 185
        ElseIf currentButton.Name = cmdBalansNaarToelichtingEffecten.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansEffecten
            currentTextBox = txtSecuritiesDisclosure
        ElseIf currentButton.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            currentExpander = expToelichtingBalansTallano
            currentSubExpander = expToelichtingBalansLiquideMiddelen
            currentTextBox = txtCashAndCashEquivalentsDisclosure
        ElseIf currentButton.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            currentExpander = expToelichtingBalansPassiva
            currentSubExpander = expToelichtingBalansEigenVermogen
            currentTextBox = txtEquityDisclosure
            DestinationVerticalOffset = 40
        ElseIf currentButton.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then
            currentExpander = expToelichtingBalansPassiva
            currentSubExpander = expToelichtingBalansEigenVermogen
            currentTextBox = txtEquityGroupDisclosure
        ElseIf currentButton.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then
            currentExpander = expToelichtingBalansPassiva
            currentSubExpander = expToelichtingBalansEigenVermogen
            currentTextBox = txtNoncontrollingInterestDisclosure
        ElseIf currentButton.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            currentExpander = expToelichtingBalansPassiva
            currentSubExpander = expToelichtingBalansVoorzieningen
            currentTextBox = txtProvisionsDisclosure
        ElseIf currentButton.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            currentExpander = expToelichtingBalansPassiva
            currentSubExpander = expToelichtingBalansLanglopendeSchulden
            currentTextBox = txtLiabilitiesNoncurrentDisclosure
            DestinationVerticalOffset = 151
        ElseIf currentButton.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            currentExpander = expToelichtingBalansPassiva
            currentSubExpander = expToelichtingBalansKortlopendeSchulden
            currentTextBox = txtLiabilitiesCurrentDisclosure
            DestinationVerticalOffset = 185
        End If
        ' Only the direct children of stpToelichtingBalans are collapsed here. Nested expanders
        ' are collapsed below, and only inside the chosen top expander, so the sub-expanders of
        ' the other top section keep their state.
        For Each child As Object In stpToelichtingBalans.Children
            If TypeOf child Is Expander Then
                CType(child, Expander).IsExpanded = False
            End If
        Next

        If Not currentExpander Is Nothing Then
            currentExpander.IsExpanded = True
            ' LogicalTreeHelper.GetChildren on the Expander yields its logical content. Only
            ' StackPanel children are scanned, and only their direct Expander children are
            ' collapsed before currentSubExpander opens. Example: the equity button opens
            ' expToelichtingBalansPassiva, collapses its sub-expanders, opens
            ' expToelichtingBalansEigenVermogen and scrolls to 40.
            For Each child As Object In LogicalTreeHelper.GetChildren(currentExpander)
                If TypeOf child Is StackPanel Then
                    For Each subChild As Object In CType(child, StackPanel).Children
                        If TypeOf subChild Is Expander Then
                            CType(subChild, Expander).IsExpanded = False
                        End If
                    Next
                End If
            Next

            If Not currentSubExpander Is Nothing Then
                currentSubExpander.IsExpanded = True
            End If

        End If
        ' The same -1 sentinel applies here: with no fixed offset the view scrolls to the end.
        If DestinationVerticalOffset <> -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(DestinationVerticalOffset)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        ' As in the policies handler, the caret goes to the start of the target box and focus
        ' errors are ignored.
        If Not currentTextBox Is Nothing Then
            Try
                currentTextBox.Focus()
                currentTextBox.Select(0, 0)
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

#Region "Hyperlinks WENV Toelichting"

    ''' <summary>
    ''' Handles the disclosure links on the results screen, choosing one of three result expanders.
    ''' For two of the buttons, the focused textbox also depends on the active legal form.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As RoutedEventArgs)
        tabToelichtingWenv.Focus()
        Dim currentButton As Button = sender

        Dim currentTextBox As TextBox = Nothing
        Dim currentExpander As Expander = Nothing
        Dim DestinationVerticalOffset As Double = -1

        If currentButton.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then
            currentExpander = expToelichtingWenvBedrijfsopbrengsten
            currentTextBox = txtOperatingIncomeDisclosure
            DestinationVerticalOffset = 0
        ElseIf currentButton.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            currentExpander = expToelichtingWenvBedrijfsopbrengsten
            currentTextBox = txtPrivateUseOwnBusinessDisclosure
        ElseIf currentButton.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            currentExpander = expToelichtingWenvBedrijfskosten
            currentTextBox = txtOperatingExpensesDisclosure
            DestinationVerticalOffset = 40
        ElseIf currentButton.Name = cmdWenvNaarToelichtingRentebaten.Name Then
            currentExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            currentTextBox = txtInterestIncomeRelatedIncomeDisclosure
        ElseIf currentButton.Name = cmdWenvNaarToelichtingRentelasten.Name Then
            currentExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            currentTextBox = txtInterestExpensesRelatedExpensesDisclosure
        ElseIf currentButton.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            currentExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening

            ' The legal-form test is an exact string comparison against two values joined with
            ' And. Only those two exact values select the before-tax textbox; every other value
            ' selects txtResultOrdinaryActivitiesDisclosure. Example: "Naamloze vennootschap"
            ' fails the second test and selects txtResultBeforeTaxOrdinaryActivitiesDisclosure.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                currentTextBox = txtResultOrdinaryActivitiesDisclosure
            Else
                currentTextBox = txtResultBeforeTaxOrdinaryActivitiesDisclosure
            End If
        ElseIf currentButton.Name = cmdWenvNaarToelichtingResultaatNaBelastingen.Name Then
            currentExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            currentTextBox = txtResultAfterTaxOrdinaryActivitiesDisclosure
        ElseIf currentButton.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then
            currentExpander = expToelichtingWenvResultaat
            currentTextBox = txtResultAttributableNoncontrollingInterestDisclosure
        ElseIf currentButton.Name = cmdWenvNaarToelichtingResultaat.Name Then
            currentExpander = expToelichtingWenvResultaat
            ' The same legal-form split chooses between the total-result textbox and the
            ' net-result-after-tax textbox.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                currentTextBox = txtTotalResultDisclosure
            Else
                currentTextBox = txtNetResultAfterTaxDisclosure
            End If
        End If
        ' Collapses the direct expanders of stpToelichtingWenv and then opens the target. Only
        ' Bedrijfsopbrengsten (0) and Bedrijfskosten (40) have fixed offsets; every other button
        ' scrolls to the end.
        For Each child As Object In stpToelichtingWenv.Children
            If TypeOf child Is Expander Then
                CType(child, Expander).IsExpanded = False
            End If
        Next

        If Not currentExpander Is Nothing Then
            currentExpander.IsExpanded = True
        End If
        If DestinationVerticalOffset <> -1 Then
            scrToelichtingWenv.ScrollToVerticalOffset(DestinationVerticalOffset)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        ' The target box gets focus with the caret at its start, and an exception from focusing is
        ' ignored.
        If Not currentTextBox Is Nothing Then
            Try
                currentTextBox.Focus()
                currentTextBox.Select(0, 0)
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
