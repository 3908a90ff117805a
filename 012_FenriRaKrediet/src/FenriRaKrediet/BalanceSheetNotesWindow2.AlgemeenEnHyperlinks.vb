' Manages part of a balance-sheet notes window: it switches the general tab between domestic and
' foreign address fields, lets the user pick a country from a modal country-code list, and handles
' the buttons that jump from balance sheet and income statement rows to their accounting-policy or
' disclosure text. The LostFocus handlers put the box losing focus in the shared currentTextBox
' field and then call CheckDataIndividueleTextBox with the data table and grid or popup for that
' field. Each navigation handler works out its targets from the sender's Name, collapses all
' expanders in its panel, expands the target, scrolls, calls PMmisc.DoEvents and then focuses the
' target textbox.
Imports System.Windows.Markup

Imports System.Data.Sql
Imports System.Xml.Serialization
Imports System.Data.SqlClient

Imports FenriRaKrediet.PMCommon
Imports FenriRaKrediet.PMCommonData
Imports FenriRaKrediet.PMCommonDatabase
Imports Microsoft.Win32

Imports BRANODEX.DomainModel.Classes

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Imports BRANODEX.ServiceLibrary
Imports BRANODEX.DomainModel.Enums
Imports FenriRaKrediet.PMCommonExcel

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

    ''' <summary>
    ''' Sets the visibility of both address field sets from the two checkboxes. Only one set (NL or
    ''' Abroad) is ever shown, and within it either the PO box field or the street fields. A null
    ''' (indeterminate) checkbox counts as unchecked through GetValueOrDefault.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()
        Dim eNLVisibility As Visibility = Visibility.Hidden
        Dim eAbroadVisibility As Visibility = Visibility.Hidden

        ' Despite the variable names, eNLVisibility drives the ...Abroad boxes and
        ' eAbroadVisibility drives the ...NL boxes. So a checked foreign-address box makes the
        ' Abroad fields visible and hides the NL fields.
        If (chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault()) Then
            eNLVisibility = Visibility.Visible
            eAbroadVisibility = Visibility.Hidden
        Else
            eNLVisibility = Visibility.Hidden
            eAbroadVisibility = Visibility.Visible
        End If

        ' A PO-box address shows the PO box number within the active group and always hides
        ' location description, street, house number and addition. Otherwise the PO box is hidden
        ' and those four follow the group.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault() Then

            txtPOBoxNumberNL.Visibility = eAbroadVisibility

            txtDescriptionLocationNL.Visibility = Visibility.Hidden
            txtStreetNameNL.Visibility = Visibility.Hidden
            txtHouseNumberNL.Visibility = Visibility.Hidden
            txtHouseNumberAdditionNL.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberNL.Visibility = Visibility.Hidden

            txtDescriptionLocationNL.Visibility = eAbroadVisibility
            txtStreetNameNL.Visibility = eAbroadVisibility
            txtHouseNumberNL.Visibility = eAbroadVisibility
            txtHouseNumberAdditionNL.Visibility = eAbroadVisibility
        End If
        ' Postal code, place of residence, region and country follow the NL group visibility
        ' whatever the PO-box choice, because both address kinds need them.
        txtPostalCodeNL.Visibility = eAbroadVisibility
        txtPlaceOfResidenceNL.Visibility = eAbroadVisibility

        txtNameRegionNL.Visibility = eAbroadVisibility
        txtCountryNameNL.Visibility = eAbroadVisibility

        If (chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault() = True) Then
            txtPOBoxNumberAbroad.Visibility = eNLVisibility

            txtDescriptionLocationAbroad.Visibility = Visibility.Hidden
            txtStreetNameAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAdditionAbroad.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberAbroad.Visibility = Visibility.Hidden

            txtDescriptionLocationAbroad.Visibility = eNLVisibility
            txtStreetNameAbroad.Visibility = eNLVisibility
            txtHouseNumberAbroad.Visibility = eNLVisibility
            txtHouseNumberAdditionAbroad.Visibility = eNLVisibility
        End If

        ' Same four shared fields for the Abroad group, driven by eNLVisibility.
        txtPostalCodeAbroad.Visibility = eNLVisibility
        txtPlaceOfResidenceAbroad.Visibility = eNLVisibility
        txtNameRegionAbroad.Visibility = eNLVisibility
        txtCountryNameAbroad.Visibility = eNLVisibility

        ' The help texts depend only on the PO-box checkbox, not on domestic or foreign. One
        ' PO-box hint, or the normal-address and location-description hints together.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault() = True Then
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
    ''' Opens the country picker pre-selected with the Alpha3 code of the country name now in the
    ''' active country box, then writes the chosen country's name back. Cancelling leaves the box
    ''' unchanged.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' This local shadows the class-level currentTextBox field, so this handler leaves the
        ' field used by the LostFocus validation handlers untouched.
        Dim currentTextBox As TextBox

        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault() Then
            currentTextBox = txtCountryNameAbroad
        Else
            currentTextBox = txtCountryNameNL
        End If
        Dim sCountryName As String = currentTextBox.Text
        Dim sAlpha3 As String = ""

        If sCountryName <> "" Then
            Dim dataRow As DataRow
            Dim dataRows() As DataRow

            ' Single quotes are doubled so a name such as O'Land stays a valid DataTable.Select
            ' literal. The loop then compares with plain string equality, so only a row whose Naam
            ' is exactly the typed text, including case, supplies the Alpha3 code. With no match
            ' the picker opens with an empty code.
            dataRows = PMfuncties.PMdtLandCodes.Select("Naam='" + sCountryName.Replace("'", "''") + "'")
            For Each dataRow In dataRows
                If dataRow.Item("Naam").ToString() = sCountryName Then
                    sAlpha3 = dataRow.Item("Alpha3").ToString()
                    Exit For
                End If
            Next
        End If

        ' Mouse.GetPosition is relative to this window; PointToScreen turns it into screen
        ' coordinates. With the mouse at screen (500, 400) the picker opens at Left 520, Top 220,
        ' just right of and above the cursor.
        Dim mousePosition As Windows.Point = Me.PointToScreen(Mouse.GetPosition(Me))

        Dim landcodePopup = New LandcodePicker(sAlpha3)
        landcodePopup.Left = mousePosition.X + 20.0
        landcodePopup.Top = mousePosition.Y - 180.0

        ' The Type=1 filter is set on the shared table's DefaultView and is not reset afterwards.
        ' Binding the list after setting the filter means it shows only Type=1 rows.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        landcodePopup.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes 'hier pas de datacontext zetten, wegens de filter.

        'Als we iets doen in een popup, dan nemen we de volgende stappen:
        Me.Opacity = 0.8
        landcodePopup.ShowDialog()
        Me.Opacity = 1

        ' The picker reports its result in sLandcode. The literal "Annuleren" marks cancel and
        ' skips any change; an empty code clears the country box.
        Dim sLandcode As String = landcodePopup.sLandcode
        sCountryName = ""

        If sLandcode <> "Annuleren" Then
            If sLandcode <> "" Then
                Dim dataRow As DataRow
                Dim dataRows() As DataRow

                ' The name lookup searches only Type=1 rows, the same set the picker listed, and
                ' takes the first row whose Alpha3 equals the returned code.
                dataRows = PMfuncties.PMdtLandCodes.Select("Type=1")

                For Each dataRow In dataRows
                    If dataRow.Item("Alpha3").ToString() = sLandcode Then
                        sCountryName = dataRow.Item("Naam").ToString()
                        Exit For
                    End If
                Next
            End If
            ' Reached for a real selection or an empty code. If no Type=1 row matches,
            ' sCountryName is still "" and the box is cleared.
            currentTextBox.Text = sCountryName
        End If
    End Sub

    ''' <summary>
    ''' The include-previous-period flag is stored only while iActieveRapportage is nonzero. With
    ''' value 0 the checkbox can change but bVorigePeriodeOpnemen keeps its old value.
    ''' </summary>
    Private Sub chkVorigePeriodeOpnemen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If iActieveRapportage <> 0 Then
            bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked.Value
        End If
    End Sub

    Private Sub cmdAlgemeenVorigePeriode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' MousePoint placement opens the previous-period popup at the cursor. StaysOpen is not set
        ' here, unlike the reporting-period popup handlers below.
        PopupVorigePeriode.Placement = Primitives.PlacementMode.MousePoint
        PopupVorigePeriode.IsOpen = True
    End Sub

    Private Sub txtAverageNumberEmployeesVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The shared currentTextBox field is set to the box losing focus before the check call,
        ' which receives no textbox argument. The krediet data table and the previous-period popup
        ' are passed in.
        currentTextBox = CType(sender, TextBox)
        Me.CheckDataIndividueleTextBox(virtualPMdtKrediet, Nothing, PopupVorigePeriode, Nothing)
    End Sub

    ''' <summary>
    ''' This handler and the next are identical. StaysOpen = False makes the
    ''' deviating-reporting-period popup close when the user clicks outside it.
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
        ' Validates the reason for a deviating reporting period against the general (algemeen)
        ' data table. The popup is passed because the box lives inside it.
        currentTextBox = CType(sender, TextBox)
        Me.CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)
    End Sub

    Private Sub txtFinancialReportingPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Double-click opens a zoom window for the reason text. The popup is passed along since
        ' the box sits inside it.
        Me.ToonZoomVenster(CType(sender, TextBox), PopupAlgemeenRapportageperiodeAfwijkend)
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Balance-sheet fields are checked against the balans table with grdBalans as container
        ' and no popup.
        currentTextBox = CType(sender, TextBox)
        Me.CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)
        ' Hover sets the tooltip through ZetToolTipTextBoxHuidigeOfVorigePeriode for the box under
        ' the mouse.
        Me.ZetToolTipTextBoxHuidigeOfVorigePeriode(CType(sender, TextBox))
    End Sub
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Me.ToonZoomTordeLixVenster(CType(sender, TextBox))
    End Sub
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Income-statement fields use the wenv table and grid instead of the balans ones.
        currentTextBox = CType(sender, TextBox)
        Me.CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shared by four buttons that jump between the assets part and the liabilities part of the
    ''' balance sheet. Each moves focus to the button for the way back.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)

        Dim vertPos As Double = 0
        Dim oldVerticalPosition As Double = 1885
        Dim myButton As Button = CType(sender, Button)
        ' Either "to liabilities" button scrolls to offset 1885 and focuses the back button.
        ' Either "back" button, or any other sender, leaves vertPos at 0 and scrolls to the top.
        If myButton.Name = cmdBalansTallanoNaarPassiva.Name Or myButton.Name = cmdBalansTerugNaarPassiva.Name Then
            vertPos = oldVerticalPosition
            cmdBalansPassivaTerugNaarTallano.Focus()

        ElseIf myButton.Name = cmdBalansPassivaTerugNaarTallano.Name Or myButton.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If
        ' Any exception thrown by the scroll is caught and ignored, so the button click never
        ' raises an error here.
        Try

            scrBalans.ScrollToVerticalOffset(vertPos)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shared by every balance-sheet and income-statement button that jumps to an accounting-policy
    ''' text. The sender's Name selects the expander to open, the policy textbox to focus and, for
    ''' some buttons, a fixed scroll offset in pixels.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)

        tabGrondslagen.Focus()

        Dim myButton As Button = CType(sender, Button)
        Dim activeTextBox As TextBox = Nothing
        Dim activeExpander As Expander = Nothing
        ' -1 means no fixed offset was chosen and the panel is scrolled to the end. For example,
        ' the receivables button sets no vertPos, so the policies panel scrolls to the bottom.
        Dim vertPos As Double = -1

        If myButton.Name = cmdBalansNaarGrondslagenIva.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtIntangibleAssetsPolicy
            vertPos = 160

        ElseIf myButton.Name = cmdBalansNaarGrondslagenMva.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtPropertyPlantEquipmentPolicy
            vertPos = 250

        ElseIf myButton.Name = cmdBalansNaarGrondslagenFva.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtFinancialAssetsPolicy
            vertPos = 325

        ElseIf myButton.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtInventoriesPolicy
            vertPos = 400

        ElseIf myButton.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtConstructionContractsPolicy
            vertPos = 475

        ElseIf myButton.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtReceivablesPolicy

        ElseIf myButton.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtAccruedIncomePolicy

        ElseIf myButton.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtSecuritiesPolicy

        ElseIf myButton.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtCashAndCashEquivalentsPolicy

        ElseIf myButton.Name = cmdBalansNaarGrondslagenTallano.Name Then
            activeExpander = expGrondslagenTallano
            activeTextBox = txtAssetsPolicy
            vertPos = 0

        ElseIf myButton.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            activeExpander = expGrondslagenPassiva
            activeTextBox = txtEquityAndLiabilitiesPolicy
            vertPos = 80

        ElseIf myButton.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then
            activeExpander = expGrondslagenPassiva
            activeTextBox = txtEquityPolicy
            vertPos = 80

        ElseIf myButton.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            activeExpander = expGrondslagenPassiva
            activeTextBox = txtProvisionsPolicy

        ElseIf myButton.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            activeExpander = expGrondslagenPassiva
            activeTextBox = txtLiabilitiesNoncurrentPolicy

        ElseIf myButton.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            activeExpander = expGrondslagenPassiva
            activeTextBox = txtLiabilitiesCurrentPolicy

        ElseIf myButton.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            activeExpander = expGrondslagenResultaat
            activeTextBox = txtAccountingPrinciplesForDeterminingTheResult
            vertPos = 0

        ElseIf myButton.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            activeExpander = expGrondslagenResultaat
            activeTextBox = txtOperatingIncomePolicy

        ElseIf myButton.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then
            activeExpander = expGrondslagenResultaat
            activeTextBox = txtOperatingExpensesPolicy

        ElseIf myButton.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            activeExpander = expGrondslagenResultaat
            activeTextBox = txtShareInResultsParticipatingInterestsPolicy

        End If

        'alle onder grondslagen minimaliseren
        Dim child As Object
        ' Only the direct Expander children of stpGrondslagen are collapsed, so after this at most
        ' the target expander is open. Other child types are skipped.
        For Each child In stpGrondslagen.Children
            If TypeOf child Is Expander Then
                DirectCast(child, Expander).IsExpanded = False
            End If
        Next child

        ' A sender that matches no branch leaves everything collapsed, scrolls to the end and
        ' focuses nothing.
        If activeExpander IsNot Nothing Then
            activeExpander.IsExpanded = True
        End If

        If vertPos <> -1.0 Then
            scrGrondslagen.ScrollToVerticalOffset(vertPos)
        Else
            scrGrondslagen.ScrollToEnd()
        End If

        ' Called after expanding and scrolling, before the textbox gets focus.
        PMmisc.DoEvents()

        If activeTextBox IsNot Nothing Then
            Try
                activeTextBox.Focus()
                ' Select(0, 0) puts the caret at the start with nothing selected. Errors from
                ' focusing are swallowed so navigation still completes.
                activeTextBox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Like the policy navigation, but disclosures nest two levels deep: an outer expander in
    ''' stpToelichtingBalans holding a StackPanel of inner expanders. Both levels must be opened to
    ''' reveal the target textbox.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)

        tabToelichtingBalans.Focus()
        Dim myButton As Button = CType(sender, Button)
        Dim activeTextBox As TextBox = Nothing
        Dim activeExpander As Expander = Nothing 'deze van het main item
        Dim activeInnerExpander As Expander = Nothing 'deze van het stackpanel
        Dim vertPos As Double = -1

        If myButton.Name = cmdBalansNaarToelichtingIva.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansIva
            activeTextBox = txtIntangibleAssetsDisclosure
            vertPos = 0

        ElseIf myButton.Name = cmdBalansNaarToelichtingMva.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansMva
            activeTextBox = txtPropertyPlantEquipmentDisclosure
            vertPos = 0

        ElseIf myButton.Name = cmdBalansNaarToelichtingFva.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansFva
            activeTextBox = txtFinancialAssetsDisclosure
            vertPos = 112

        ElseIf myButton.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansVoorraden
            activeTextBox = txtInventoriesDisclosure
            vertPos = 150

        ElseIf myButton.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansOnderhandenProjecten
            activeTextBox = txtConstructionContractsDisclosure

        ElseIf myButton.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansVorderingen
            activeTextBox = txtReceivablesDisclosure
            vertPos = 185

        ElseIf myButton.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            activeExpander = expToelichtingBalansTallano
            ' Accrued income shares the receivables inner expander and offset 185, so both buttons
            ' open the same section and focus different boxes.
            activeInnerExpander = expToelichtingBalansVorderingen
            activeTextBox = txtAccruedIncomeDisclosure
            vertPos = 185

        ElseIf myButton.Name = cmdBalansNaarToelichtingEffecten.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansEffecten
            activeTextBox = txtSecuritiesDisclosure

        ElseIf myButton.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            activeExpander = expToelichtingBalansTallano
            activeInnerExpander = expToelichtingBalansLiquideMiddelen
            activeTextBox = txtCashAndCashEquivalentsDisclosure

        ElseIf myButton.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            activeExpander = expToelichtingBalansPassiva
            activeInnerExpander = expToelichtingBalansEigenVermogen
            activeTextBox = txtEquityDisclosure
            vertPos = 40

        ElseIf myButton.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then
            ' Group equity and non-controlling interest both open the equity inner expander and
            ' set no offset, so the panel scrolls to the end.
            activeExpander = expToelichtingBalansPassiva
            activeInnerExpander = expToelichtingBalansEigenVermogen
            activeTextBox = txtEquityGroupDisclosure

        ElseIf myButton.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then
            activeExpander = expToelichtingBalansPassiva
            activeInnerExpander = expToelichtingBalansEigenVermogen
            activeTextBox = txtNoncontrollingInterestDisclosure

        ElseIf myButton.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            activeExpander = expToelichtingBalansPassiva
            activeInnerExpander = expToelichtingBalansVoorzieningen
            activeTextBox = txtProvisionsDisclosure

        ElseIf myButton.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            activeExpander = expToelichtingBalansPassiva
            activeInnerExpander = expToelichtingBalansLanglopendeSchulden
            activeTextBox = txtLiabilitiesNoncurrentDisclosure
            vertPos = 151

        ElseIf myButton.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            activeExpander = expToelichtingBalansPassiva
            activeInnerExpander = expToelichtingBalansKortlopendeSchulden
            activeTextBox = txtLiabilitiesCurrentDisclosure
            vertPos = 185

        End If

        'alle onder toelichting minimaliseren
        Dim child, subChild As Object
        ' Collapses only the outer expanders. Inner expanders are reset below and only inside the
        ' expander being opened.
        For Each child In stpToelichtingBalans.Children
            If TypeOf child Is Expander Then
                DirectCast(child, Expander).IsExpanded = False
            End If
        Next child

        If activeExpander IsNot Nothing Then
            activeExpander.IsExpanded = True

            'vanwege stackpanel
            For Each child In System.Windows.LogicalTreeHelper.GetChildren(activeExpander)
                If TypeOf child Is StackPanel Then
                    For Each subChild In DirectCast(child, StackPanel).Children
                        If TypeOf subChild Is Expander Then
                            DirectCast(subChild, Expander).IsExpanded = False
                        End If
                    Next subChild
                End If
            Next child
            ' An inner expander is opened only when its outer one is also set; every branch above
            ' sets both.
            If activeInnerExpander IsNot Nothing Then
                activeInnerExpander.IsExpanded = True
            End If

        End If

        If vertPos <> -1.0 Then
            scrToelichtingBalans.ScrollToVerticalOffset(vertPos)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If

        ' Runs after both expander levels have changed and the scroll has been issued, before
        ' focus moves to the disclosure textbox.
        PMmisc.DoEvents()

        If activeTextBox IsNot Nothing Then
            Try
                activeTextBox.Focus()
                activeTextBox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Jumps from an income-statement button to its disclosure text. There is one level of
    ''' expanders in stpToelichtingWenv, and the textbox can depend on the active legal form.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As RoutedEventArgs)
        tabToelichtingWenv.Focus()

        Dim myButton As Button = CType(sender, Button)
        Dim activeTextBox As TextBox = Nothing
        Dim activeExpander As Expander = Nothing 'deze van het main item

        ' As in the other navigation handlers, -1 means scroll to the end. Only the operating
        ' income and operating expenses buttons set offsets (0 and 40).
        Dim vertPos As Double = -1

        If myButton.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then
            activeExpander = expToelichtingWenvBedrijfsopbrengsten
            activeTextBox = txtOperatingIncomeDisclosure
            vertPos = 0

        ElseIf myButton.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            activeExpander = expToelichtingWenvBedrijfsopbrengsten
            activeTextBox = txtPrivateUseOwnBusinessDisclosure

        ElseIf myButton.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            activeExpander = expToelichtingWenvBedrijfskosten
            activeTextBox = txtOperatingExpensesDisclosure
            vertPos = 40

        ElseIf myButton.Name = cmdWenvNaarToelichtingRentebaten.Name Then
            activeExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            activeTextBox = txtInterestIncomeRelatedIncomeDisclosure

        ElseIf myButton.Name = cmdWenvNaarToelichtingRentelasten.Name Then
            activeExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            activeTextBox = txtInterestExpensesRelatedExpensesDisclosure

        ElseIf myButton.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            activeExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            ' Both comparisons are evaluated. A legal form that is neither "Besloten vennootschap"
            ' nor "Naamloze vennootschap" gets the ordinary-activities result box; either of those
            ' two gets the before-tax box instead.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                activeTextBox = txtResultOrdinaryActivitiesDisclosure 'results result from ordinary activities
            Else
                activeTextBox = txtResultBeforeTaxOrdinaryActivitiesDisclosure 'results result from ordinary activities
            End If

        ElseIf myButton.Name = cmdWenvNaarToelichtingResultaatNaBelastingen.Name Then
            activeExpander = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            activeTextBox = txtResultAfterTaxOrdinaryActivitiesDisclosure 'results after taxes

        ElseIf myButton.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then
            activeExpander = expToelichtingWenvResultaat
            activeTextBox = txtResultAttributableNoncontrollingInterestDisclosure 'results net result

        ElseIf myButton.Name = cmdWenvNaarToelichtingResultaat.Name Then
            activeExpander = expToelichtingWenvResultaat
            ' The same legal-form test picks between the total-result box and the
            ' net-result-after-tax box for the net result button.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                activeTextBox = txtTotalResultDisclosure 'results net result
            Else
                activeTextBox = txtNetResultAfterTaxDisclosure 'results net result
            End If
        End If

        'First collapse everything
        Dim child As Object
        ' Collapses all direct Expander children first. A sender matching none of the branches,
        ' including a button by this handler's own name, ends with all collapsed, the panel
        ' scrolled to the end and no textbox focused.
        For Each child In stpToelichtingWenv.Children
            If TypeOf child Is Expander Then
                DirectCast(child, Expander).IsExpanded = False
            End If
        Next child

        If activeExpander IsNot Nothing Then
            activeExpander.IsExpanded = True
        End If

        If vertPos <> -1.0 Then
            scrToelichtingWenv.ScrollToVerticalOffset(vertPos)
        Else
            scrToelichtingWenv.ScrollToEnd()
        End If

        ' Called between the scroll and the focus call, in the same order as the other navigation
        ' handlers.
        PMmisc.DoEvents()

        If activeTextBox IsNot Nothing Then
            Try
                activeTextBox.Focus()
                ' Leaves the caret at the start of the disclosure text; a failure to focus is
                ' caught and ignored.
                activeTextBox.Select(0, 0)
            Catch ex As Exception
            End Try
        End If

    End Sub

End Class
End Namespace
