' Handles user events for the note sections of a balance-sheet notes window: balance sheet notes,
' profit-and-loss notes, and other notes with guarantees and commitments. Each section follows the
' same pattern. A button copies one or more totals from the main form's fields into the section's
' popup and opens that popup at the mouse pointer. Each edit box hands its sender to
' CheckDataIndividueleTextBox on LostFocus, together with the data table and container it belongs
' to, and some boxes open a zoom window on double-click. The handlers reach the rest of the class
' through shared fields such as currentTextBox, currentID, currentDataTable and currentListView,
' which are set before the helper that reads them is called. When the other-notes popup closes on
' the business partners entry, the partner list is mirrored into the equity partner rows of the
' multi-row balance notes table for both periods.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup
Imports BAL
Imports BRANODEX.CompositeControls.Pages
Imports FenriRaKrediet

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged
    Implements IComponentConnector
    Implements IStyleConnector


#Region "Eventhandlers Toelichtingen Balans"

#Region "Bankverplichtingen"
    ''' <summary>
    ''' Bank obligations use their own multi-row table, unlike most balance notes in this file,
    ''' which share virtualPMdtToelichtingBalans.
    ''' </summary>
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)

        ' Every LostFocus handler in this file stores the sender in the shared currentTextBox
        ' field before the check runs. It then passes the table, grid, popup and list view
        ' context, with the unused slots left as Nothing.
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)

    End Sub

    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' No shared fields are set here, so the context menu helper works with whatever currentID,
        ' currentDataTable and currentListView last received.
        ContextMenuOpen()
    End Sub

#End Region

#Region "Vaste bedrijfsmiddelen"
    ''' <summary>
    ''' Before opening the fixed-assets popup, copies the main form's under-construction and
    ''' prepayments amount into the popup's total box.
    ''' </summary>
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)

        ' Any exception while copying is swallowed so the popup still opens, and the total box
        ' then keeps its previous text.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception
        End Try

        ' MousePoint places the popup at the cursor, and StaysOpen False lets WPF close it when
        ' the user clicks outside. IsOpen is set last so both settings are already in effect when
        ' it shows.
        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True

    End Sub
    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        ' Uses the same shared single-row balance notes table as most sections here; only the
        ' hosting popup differs.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansVasteBedrijfsmiddelen, Nothing)

    End Sub
#End Region

#Region "Investeringen mva"

    Private Sub cmdToelichtingBalansInvesteringenMva_Click(sender As Object, e As RoutedEventArgs)

        ' Unlike the other section buttons, this one copies no total before opening its popup.
        PopupToelichtingBalansInvesteringenMva.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansInvesteringenMva.StaysOpen = False
        PopupToelichtingBalansInvesteringenMva.IsOpen = True

    End Sub
    Private Sub txtReplacementPurchasePropertyPlantAndEquipment_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansInvesteringenMva, Nothing)

    End Sub
    ''' <summary>
    ''' Writes the result of AlgemeneOpTelling over the replacement and expansion purchase fields
    ''' into the purchases field; the remaining parameter slots are filled with empty strings.
    ''' </summary>
    Private Sub TellingInvesteringenMva()

        txtPurchasePropertyPlantAndEquipment.Text = AlgemeneOpTelling(txtReplacementPurchasePropertyPlantAndEquipment.Text, txtExpansionPurchasePropertyPlantAndEquipment.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

    End Sub
#End Region

#Region "Overige effecten"
    ''' <summary>
    ''' The other-securities popup total mirrors the main form's other non-current securities
    ''' amount.
    ''' </summary>
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansOverigeEffecten.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True

    End Sub

    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)

    End Sub

    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ' Hands the double-clicked box and its owning popup to ToonZoomVenster. Every double-click
        ' handler in this file pairs a box with the same popup its LostFocus handler passes.
        ToonZoomVenster(oTextBox, PopupToelichtingBalansOverigeEffecten)

    End Sub
#End Region

#Region "HandelsvorderingenTelling"
    ''' <summary>
    ''' Fills two totals. The first mirrors the balance-sheet trade receivables amount, and the
    ''' second is AlgemeneOpTelling over the four ageing buckets (30, 60, 90 and over 90 days).
    ''' </summary>
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As RoutedEventArgs)

        ' Totaal1 is assigned first, so if building Totaal2 throws, Totaal1 is already updated
        ' while Totaal2 keeps its old text.
        Try
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception
        End Try

        PopupToelichtingBalansHandelsvorderingen.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True

    End Sub
    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)

    End Sub
#End Region

#Region "Aandelenkapitaal"

    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception
        End Try

        ' The tooltip is refreshed before the popup opens, so it reflects the current relation and
        ' period.
        ZetToolTipAandelenkapitaal()

        PopupToelichtingBalansAandelenkapitaal.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True

    End Sub
    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)

    End Sub
    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ToonZoomVenster(oTextBox, PopupToelichtingBalansAandelenkapitaal)

    End Sub
    ''' <summary>
    ''' Builds the tooltip of the share-capital popup grid from
    ''' PMfuncties.HaalToopTipAandelenkapitaal for the current relation and the period selected by
    ''' bVorigePeriode.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()

        Dim sTooltip As String

        ' When pub_iRelatieID equals its type's default, nothing is fetched and the grid keeps
        ' whatever tooltip it already had.
        If Not pub_iRelatieID = Nothing Then

            sTooltip = PMfuncties.HaalToopTipAandelenkapitaal(_database, pub_iRelatieID, bVorigePeriode)

            If Not sTooltip = "" Then
                ' Prefixes the fetched text with a label naming the period. With bVorigePeriode
                ' False, for example, the result reads "Aandelenkapitaal (huidige periode) in
                ' PM-Record:" followed by the fetched text.
                sTooltip = "Aandelenkapitaal (" + IIf(bVorigePeriode, "vorige periode", "huidige periode") + ") in PM-Record:" + sTooltip
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sTooltip
            Else
                ' An empty result removes the tooltip instead of showing a label with nothing
                ' after it.
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
            End If

        End If

    End Sub

#End Region

#Region "Overige voorzieningen"
    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansOverigeVoorzieningen.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True

    End Sub
    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeVoorzieningen, Nothing)

    End Sub
#End Region

#Region "Handelscrediteuren"
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansHandelscrediteuren.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True

    End Sub
    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)

    End Sub
#End Region

#Region "Overige schulden"
    ''' <summary>
    ''' Copies four current payables amounts into the popup's four total boxes in this order:
    ''' shareholders and participating interests, group companies, other related parties, and credit
    ''' institutions.
    ''' </summary>
    Private Sub cmdToelichtingBalansKortlopendeSchulden_Click(sender As Object, e As RoutedEventArgs)

        ' If one assignment throws, the boxes before it are already updated and the later ones
        ' keep their old text.
        Try
            txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansKortlopendeSchulden.Placement = PlacementMode.MousePoint
        PopupToelichtingBalansKortlopendeSchulden.StaysOpen = False
        PopupToelichtingBalansKortlopendeSchulden.IsOpen = True

    End Sub
    Private Sub txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansKortlopendeSchulden, Nothing)

    End Sub
#End Region

#End Region

#Region "Eventhandlers toelichtingen W&V"

#Region "Brutomarge"
    ''' <summary>
    ''' The gross-margin box sits directly in the profit-and-loss notes grid, so the grid slot is
    ''' filled and the popup slot is Nothing.
    ''' </summary>
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        Dim result As Integer

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)

    End Sub
#End Region

#Region "Toelichtingen uit meervoudig"

    ''' <summary>
    ''' Rows of the multi-row profit-and-loss notes are tied to sToelichtingWenvMeervoudigID. That
    ''' ID is copied into currentID before the check, with the activities list view as the
    ''' container.
    ''' </summary>
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        Dim result As Integer
        Dim pID = sToelichtingWenvMeervoudigID

        currentID = pID
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)

    End Sub
    ''' <summary>
    ''' Previous-period variant: it uses the same ID and table, but passes the previous-period popup
    ''' and its own list view.
    ''' </summary>
    Private Sub txtTurnoverOperationVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        Dim result As Integer
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, PopupVorigePeriode, lvwToelichtingWenvActiviteitenVorigePeriode)

    End Sub

    ''' <summary>
    ''' Unlike the balance and other-notes list views, this handler primes currentID,
    ''' currentDataTable and currentListView before the context menu helper runs. It uses the
    ''' profit-and-loss multi-row table and the list view that raised the event.
    ''' </summary>
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = DirectCast(sender, ListView)

        ContextMenuOpen()

    End Sub

#End Region

#Region "Overige bedrijfsopbrengsten"
    ''' <summary>
    ''' The popup total mirrors the main form's other operating income amount.
    ''' </summary>
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True

    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)

    End Sub

    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ToonZoomVenster(oTextBox, PopupToelichtingWenVOverigeBedrijfsopbrengsten)

    End Sub
#End Region

#Region "Kosten uitbesteed werk" 

    ''' <summary>
    ''' The popup total mirrors the main form's outsourced work and other external expenses amount.
    ''' </summary>
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVKostenUitbesteedWerk.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True

    End Sub
    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)
    End Sub
#End Region

#Region "Lonen en Salarissen"
    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As RoutedEventArgs)
        'lege popup met totaal personeelskosten
        Try
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text
            ' The second total is AlgemeneOpTelling over directors' remuneration and employees'
            ' wages. It sits beside the first total, which is taken from the main form's wages,
            ' salaries and social charges field.
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception
        End Try

        PopupToelichtingWenVPersoneelskosten.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVPersoneelskosten.StaysOpen = False
        PopupToelichtingWenVPersoneelskosten.IsOpen = True

    End Sub
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVPersoneelskosten, Nothing)

    End Sub
    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ToonZoomVenster(oTextBox, PopupToelichtingWenVPersoneelskosten)

    End Sub

#End Region

#Region "Afschrijvingen ivm mva"

    ''' <summary>
    ''' The popup total mirrors the main form's depreciation and amortisation amount.
    ''' </summary>
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True

    End Sub

    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)
    End Sub

    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ToonZoomVenster(oTextBox, PopupToelichtingWenVAfschrijvingenIvaMva)

    End Sub

#End Region

#Region "Overige waardeveranderingen van iva/mva"

    ''' <summary>
    ''' The popup total mirrors the main form's changes in value of intangible and tangible assets.
    ''' </summary>
    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True

    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)

    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ToonZoomVenster(oTextBox, PopupToelichtingWenVOverigeWaardeveranderingIvaMva)

    End Sub

#End Region

#Region "Overige Bedrijfskosten"

    ''' <summary>
    ''' The popup total mirrors the main form's other operating expenses amount.
    ''' </summary>
    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        Catch ex As Exception
        End Try

        PopupToelichtingWenVOverigeBedrijfskosten.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True

    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)

    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim oTextBox As TextBox

        oTextBox = DirectCast(sender, TextBox)

        ToonZoomVenster(oTextBox, PopupToelichtingWenVOverigeBedrijfskosten)

    End Sub
#End Region

#End Region

#Region "Eventhandlers Overige Toelichtingen en Garanties en Verbintenissen"

#Region "Overige toelichtingen"
    ''' <summary>
    ''' Single-row other notes: the box lives in grdOverigeToelichtingen, so the grid slot is
    ''' filled.
    ''' </summary>
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        Dim result As Integer

        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)
    End Sub
    Private Sub cmdManagingSupervisoryDirectorsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim oButton As Button

        oButton = DirectCast(sender, Button)
        ' ShowJuistePopup receives the clicked button's Name and the shared other-notes popup; the
        ' name is the only argument that differs between specification buttons.
        ShowJuistePopup(oButton.Name, Me.PopupOverigeToelichtingen)

    End Sub

#End Region

#Region "Overige toelichtingen in meervoud"

    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        ' Edits in the shared other-notes popup are checked against the multi-row other-notes
        ' table.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)

    End Sub

    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' After the popup closes, the count is refreshed first. The partner sync then runs only when
    ''' the popup was last used for the business partners entry.
    ''' </summary>
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)
        ZetTotaalAantalOverigeToelichtingen()

        ' Substring(3) drops the first three characters of the button name, so
        ' cmdBusinessPartnersSpecification becomes BusinessPartnersSpecification; currentID must
        ' hold exactly that text.
        If currentID = cmdBusinessPartnersSpecification.Name.Substring(3) Then
            GelijkTrekkenVennotenToelichtingBalans()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the business partners listed in the other-notes table into the equity natural-person
    ''' rows of the multi-row balance notes table, first for the current period and then for the
    ''' previous one.
    ''' </summary>
    Private Sub GelijkTrekkenVennotenToelichtingBalans()

        Dim pIDToelichtingBalans As String
        Dim pIDOvergToelichtingen As String
        Dim pVoornaam As String
        Dim pAchternaam As String
        Dim sVoornaem As String
        Dim sAchternaam As String
        Dim pDatumVanGeboorte As String
        Dim sDatumVanGeboorte As String
        Dim bPopupValue As Boolean
        Dim iCount As Integer
        Dim currentRowValueBalans As DataRow()
        Dim currentRowValueOvrg As DataRow()
        Dim row As DataRow
        Dim rowOvrg As DataRow
        Dim rowX As DataRow
        Dim bGevonden As Boolean

        ' pIDToelichtingBalans filters the other-notes table and pIDOvergToelichtingen filters the
        ' balance notes table. Both are button names with their first three characters removed.
        pIDToelichtingBalans = cmdBusinessPartnersSpecification.Name.Substring(3)
        pIDOvergToelichtingen = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        sVoornaem = ""
        sAchternaam = ""
        pVoornaam = ""
        pAchternaam = ""
        sDatumVanGeboorte = ""
        pDatumVanGeboorte = ""
        ' iCount 1 handles IsVorigePeriode = 0 and iCount 2 handles IsVorigePeriode = 1. The
        ' other-notes rows are not filtered by period, so the same partner list is applied to both
        ' periods.
        iCount = 1

        While iCount <= 2
            If iCount = 2 Then
                bPopupValue = True
            Else
                bPopupValue = False
            End If

            ' DataTable.Select with only a filter expression returns current rows, so rows already
            ' deleted are not returned.
            currentRowValueBalans = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" + pIDOvergToelichtingen + "' AND IsVorigePeriode=" + IIf(bPopupValue, "1", "0"))

            For Each row In currentRowValueBalans
                bGevonden = False

                ' The trimming is written back into the row, which removes surrounding spaces from
                ' the stored data. A name stored with trailing spaces therefore still matches its
                ' trimmed twin.
                row.Item("nlcd_FirstName") = row.Item("nlcd_FirstName").ToString().Trim()
                row.Item("nlcd_FamilyName") = row.Item("nlcd_FamilyName").ToString().Trim()

                sVoornaem = row.Item("nlcd_FirstName").ToString()
                sAchternaam = row.Item("nlcd_FamilyName").ToString()
                ' A missing birth date becomes an empty string, so two people without a date
                ' compare equal on that part. Set dates are compared as dd-MM-yyyy text, which
                ' ignores any time component.
                If Not row.Item("nlcd_DateOfBirth") Is DBNull.Value Then
                    sDatumVanGeboorte = Format(CType(row.Item("nlcd_DateOfBirth"), Date), "dd-MM-yyyy")
                Else
                    sDatumVanGeboorte = ""
                End If

                ' The partner rows are selected again for every balance row, and their names are
                ' also trimmed in place.
                currentRowValueOvrg = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" + pIDToelichtingBalans + "'")

                For Each rowOvrg In currentRowValueOvrg
                    rowOvrg.Item("FirstName") = rowOvrg.Item("FirstName").ToString().Trim()
                    rowOvrg.Item("FamilyName") = rowOvrg.Item("FamilyName").ToString().Trim()
                    pVoornaam = rowOvrg.Item("FirstName").ToString()
                    pAchternaam = rowOvrg.Item("FamilyName").ToString()

                    If Not rowOvrg.Item("DateOfBirth") Is DBNull.Value Then
                        pDatumVanGeboorte = Format(CType(rowOvrg.Item("DateOfBirth"), Date), "dd-MM-yyyy")
                    Else
                        pDatumVanGeboorte = ""
                    End If

                    ' A person matches only when first name, family name and formatted birth date
                    ' are all exactly equal; the first match ends the search.
                    If pVoornaam = sVoornaem And pAchternaam = sAchternaam And pDatumVanGeboorte = sDatumVanGeboorte Then
                        bGevonden = True
                        Exit For
                    End If

                Next

                ' Balance rows with no matching partner are removed. Delete marks an existing row
                ' as deleted, or drops a row still in the Added state entirely.
                If Not bGevonden Then
                    row.Delete()

                End If

            Next

            'add new person after change partnername in equity notes
            currentRowValueOvrg = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" + pIDToelichtingBalans + "'")

            ' Second phase: each partner that has no equal balance row for this period gets one
            ' added.
            For Each rowOvrg In currentRowValueOvrg

                Dim bFound As Boolean

                bFound = False

                rowOvrg.Item("FirstName") = rowOvrg.Item("FirstName").ToString().Trim()
                rowOvrg.Item("FamilyName") = rowOvrg.Item("FamilyName").ToString().Trim()
                pVoornaam = rowOvrg.Item("FirstName").ToString()
                pAchternaam = rowOvrg.Item("FamilyName").ToString()

                If Not rowOvrg.Item("DateOfBirth") Is DBNull.Value Then
                    pDatumVanGeboorte = Format(CType(rowOvrg.Item("DateOfBirth"), Date), "dd-MM-yyyy")
                Else
                    pDatumVanGeboorte = ""
                End If

                ' The balance rows are re-selected for each partner, so rows deleted in the first
                ' phase are excluded. Rows added earlier in this loop count as matches, so a
                ' partner listed twice is added only once.
                currentRowValueBalans = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" + pIDOvergToelichtingen + "' AND IsVorigePeriode=" + IIf(bPopupValue, "1", "0"))

                For Each rowX In currentRowValueBalans

                    rowX.Item("nlcd_FirstName") = rowX.Item("nlcd_FirstName").ToString().Trim()
                    rowX.Item("nlcd_FamilyName") = rowX.Item("nlcd_FamilyName").ToString().Trim()
                    sVoornaem = rowX.Item("nlcd_FirstName").ToString()
                    sAchternaam = rowX.Item("nlcd_FamilyName").ToString()

                    If Not rowX.Item("nlcd_DateOfBirth") Is DBNull.Value Then
                        sDatumVanGeboorte = Format(CType(rowX.Item("nlcd_DateOfBirth"), Date), "dd-MM-yyyy")
                    Else
                        sDatumVanGeboorte = ""
                    End If

                    If sVoornaem = pVoornaam And sAchternaam = pAchternaam And sDatumVanGeboorte = pDatumVanGeboorte Then
                        bFound = True
                        Exit For
                    End If
                Next

                ' Partners with an empty family name are never added, although in the first phase
                ' they can still keep a matching balance row alive.
                If Not bFound And pAchternaam <> "" Then

                    Dim currentRowToelichtingBalansPartner As DataRow

                    'nieuwe rij toevoegen met to
                    currentRowToelichtingBalansPartner = virtualPMdtToelichtingBalansMeervoudig.NewRow()

                    ' Each added row gets a fresh GUID, while its ID is the equity specification
                    ' key that the first phase filters on.
                    Dim itemID As String = System.Guid.NewGuid().ToString()

                    currentRowToelichtingBalansPartner.Item("ID") = pIDOvergToelichtingen
                    currentRowToelichtingBalansPartner.Item("GUID") = itemID
                    ' Stores the period of the current pass: False on the first pass and True on
                    ' the second.
                    currentRowToelichtingBalansPartner.Item("IsVorigePeriode") = bPopupValue
                    currentRowToelichtingBalansPartner.Item("nlcd_FirstName") = pVoornaam
                    currentRowToelichtingBalansPartner.Item("nlcd_FamilyName") = pAchternaam

                    ' Copies the original DateOfBirth value rather than its formatted text. When
                    ' the partner has no date, the new row's date column keeps its default.
                    If pDatumVanGeboorte <> "" Then
                        currentRowToelichtingBalansPartner.Item("nlcd_DateOfBirth") = rowOvrg.Item("DateOfBirth")
                    End If

                    virtualPMdtToelichtingBalansMeervoudig.Rows.Add(currentRowToelichtingBalansPartner)

                End If

            Next

            ' Only two passes run; the loop ends after the previous-period pass.
            iCount += 1

        End While

    End Sub

#End Region
#End Region

End Class
End Namespace
