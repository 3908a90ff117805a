Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.AlgemeneModule
Imports BRANODEX.ModuleControls
Imports BRANODEX.ModuleWindows
Imports BRANODEX.Domain
Imports FenriRaKrediet.ModuleWindows
Imports BRANODEX.CompositeControls
Imports System.Data.Entity
Imports BRANODEX.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)

        ' CheckDataIndividueleTextBox gets no textbox argument, so the edited box is handed over
        ' through currentTextBox. That field must be set before the call.
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansVasteBedrijfsmiddelen 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' The popup's total field is filled from the balance sheet field before the popup opens,
        ' so the user sees the amount the notes belong to. An exception here is swallowed and the
        ' popup still opens.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception

        End Try

        ' MousePoint opens the popup at the mouse pointer. With StaysOpen False it closes as soon
        ' as the user clicks outside it.
        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True

    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansVasteBedrijfsmiddelen, Nothing)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansInvesteringenMva 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansInvesteringenMva_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        PopupToelichtingBalansInvesteringenMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansInvesteringenMva.StaysOpen = False
        PopupToelichtingBalansInvesteringenMva.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtReplacementPurchasePropertyPlantAndEquipment_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansInvesteringenMva, Nothing)
    End Sub

    Private Sub TellingInvesteringenMva()
        ' gegevens in de balans bijwerken (t.b.v. presentatie en berekening)
        txtPurchasePropertyPlantAndEquipment.Text = AlgemeneOpTelling(txtReplacementPurchasePropertyPlantAndEquipment.Text, txtExpansionPurchasePropertyPlantAndEquipment.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansOverigeEffecten 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansOverigeEffecten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)

    End Sub

    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ' A double click opens the zoom window for this textbox. The popup is passed along with
        ' it.
        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingBalansOverigeEffecten)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansHandelsvorderingen 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
            ' Totaal1 is a copy of the trade receivables field. Totaal2 is computed from the four
            ' ageing buckets (30, 60, 90 and over 90 days), and the remaining thirteen parameters
            ' get empty strings.
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = _
                AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")

        Catch ex As Exception

        End Try

        PopupToelichtingBalansHandelsvorderingen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansAandelenkapitaal 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception

        End Try
        ' The tooltip is refreshed before the popup opens, so it reflects the current relation and
        ' period.
        ZetToolTipAandelenkapitaal()

        PopupToelichtingBalansAandelenkapitaal.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)

    End Sub

    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingBalansAandelenkapitaal)
    End Sub

    Private Sub ZetToolTipAandelenkapitaal()
        ' For a numeric relation ID, comparing with Nothing means comparing with zero. With no
        ' relation the tooltip keeps whatever it held before.
        If Not pub_iRelatieID = Nothing Then
            Dim sToolTip As String = PMfuncties.HaalToopTipAandelenkapitaal(PMdb, pub_iRelatieID, bVorigePeriode)
            If Not sToolTip = "" Then
                ' The label names the period chosen by bVorigePeriode, so the tooltip shows which
                ' period's share capital the text belongs to.
                sToolTip = "Aandelenkapitaal (" + IIf(bVorigePeriode, "vorige periode", "huidige periode") + ") in BRANODEX-Record:" + sToolTip

                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sToolTip
            Else
                ' An empty result clears the tooltip, so a value from an earlier relation or
                ' period is not left showing.
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
            End If
        End If
    End Sub

    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansOverigeVoorzieningen 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansOverigeVoorzieningen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeVoorzieningen, Nothing)
    End Sub

    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansHandelscrediteuren
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As System.Windows.RoutedEventArgs)


        Try
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text

        Catch ex As Exception

        End Try

        PopupToelichtingBalansHandelscrediteuren.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingBalansKortlopendeSchulden 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingBalansKortlopendeSchulden_Click(sender As Object, e As System.Windows.RoutedEventArgs)


        Try
            ' Each of the four totals mirrors its own current-liabilities field from the balance
            ' sheet. One failing assignment skips the ones after it.
            txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansKortlopendeSchulden.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansKortlopendeSchulden.StaysOpen = False
        PopupToelichtingBalansKortlopendeSchulden.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansKortlopendeSchulden, Nothing)

    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        ' The general income statement notes are checked against the grid grdToelichtingWenv
        ' instead of a popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)
    End Sub

    ' Met de volgende Handlers wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)

        ' For multi-row entries currentID must also be set before the check, next to
        ' currentTextBox.
        currentID = sToelichtingWenvMeervoudigID

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)

    End Sub

    ' Met de volgende Handlers wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtTurnoverOperationVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)

        ' Same as the current period, but the check is tied to PopupVorigePeriode and the
        ' previous-period list view.
        currentID = sToelichtingWenvMeervoudigID

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, PopupVorigePeriode, lvwToelichtingWenvActiviteitenVorigePeriode)

    End Sub


    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        ' The context menu works on currentID, currentDataTable and currentListView. All three
        ' point to the activities list before ContextMenuOpen runs.
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = DirectCast(sender, ListView)
        ContextMenuOpen()
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingWenVOverigeBedrijfsopbrengsten 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text

        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)
    End Sub

    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub

    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingWenVKostenUitbesteedWerk
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVKostenUitbesteedWerk.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingListView aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)
    End Sub

    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingWenVPersoneelskosten 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text
            ' Totaal1 mirrors the wages field. Totaal2 is computed from the directors' and the
            ' employees' salaries, so the two can be shown side by side.
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception

        End Try

        PopupToelichtingWenVPersoneelskosten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVPersoneelskosten.StaysOpen = False
        PopupToelichtingWenVPersoneelskosten.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVPersoneelskosten, Nothing)
    End Sub

    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingWenVPersoneelskosten)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingWenVAfschrijvingenIvaMva 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Try
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)
    End Sub

    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingWenVOverigeWaardeveranderingIvaMva 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)
    End Sub

    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub


    ' Met de volgende Handler wordt 'browse-scherm' PopupToelichtingWenVOverigeBedrijfskosten 
    ' zichtbaar gemaakt en kan de gebruiker informatie invullen resp. muteren
    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeBedrijfskosten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren van Toevoegen/Verwijderen regels e.d.
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)
    End Sub

    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        ' The other notes are checked against the grid grdOverigeToelichtingen instead of a popup.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)
    End Sub

    ' t.b.v. detailgedeelte
    Private Sub cmdManagingSupervisoryDirectorsSpecification_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim btn As Button = DirectCast(sender, Button)
        ' The pressed button's name is passed along, so one handler can serve several
        ' specification buttons that share PopupOverigeToelichtingen.
        ShowJuistePopup(btn.Name, PopupOverigeToelichtingen)

    End Sub

    ' Met de volgende Handler wordt de algemene routine m.b.t. aanpassen inhoud ToelichtingVeld aangeroepen
    ' t.b.v. al dan niet activeren handmatig wijzigen velden / Tellingen e.d.
    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub

    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub


    ' Samengevoegde validatie direct na 'browse-scherm' PopupOverigeToelichtingen afsluiten
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)

        ' totaal aantal overige toelichtingen bepalen (t.b.v. de score en expander-header)
        ZetTotaalAantalOverigeToelichtingen()

        ' The partner sync only runs when the popup was closed for the business partners
        ' specification. currentID is compared with the button name minus its first three
        ' characters.
        If currentID = cmdBusinessPartnersSpecification.Name.Substring(3) Then
            GelijkTrekkenVennotenToelichtingBalans()
        End If

    End Sub

    ' Beide toelichtingen, worden gelijkgeschreven
    Private Sub GelijkTrekkenVennotenToelichtingBalans()
        ' Both IDs are the button names minus their first three characters, e.g.
        ' "cmdBusinessPartnersSpecification" gives "BusinessPartnersSpecification". Renaming
        ' either button changes the ID under which its rows are stored and found.
        Dim id1 = cmdBusinessPartnersSpecification.Name.Substring(3)
        Dim id2 = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)


        Dim sVoorNaam1 As String = ""
        Dim sVoorNaam2 As String = ""
        Dim sAchterNaam1 As String = ""
        Dim sAchterNaam2 As String = ""

        Dim sGeboorteDatum1 As String = ""
        Dim sGeboorteDatum2 As String = ""

        Dim bGevonden As Boolean = False

        ' Pass 1 handles the current period and pass 2 the previous period. Each pass first
        ' removes rows and then adds rows, so the equity notes for that period end up with exactly
        ' the partners in the other notes.
        For t = 1 To 2

            Dim bIsVorigePeriode As Boolean = False
            If t = 2 Then
                bIsVorigePeriode = True
            End If

            ' ====================================
            ' Als naam/geboorteDatum niet voorkomt dan deze verwijderen uit vennootschap ToelichtingBalansMeervoudig
            ' ====================================	
            Dim drs = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & id2 & "'" & " AND IsVorigePeriode=" & IIf(bIsVorigePeriode, "1", "0"))
            For x = 0 To drs.Length - 1
                Dim dr = drs(x)
                Dim bNaamGevonden = False
                ' The trimmed names are written back into the row, so the stored values change
                ' too, not just the comparison.
                dr.Item("nlcd_FirstName") = dr.Item("nlcd_FirstName").ToString.Trim
                dr.Item("nlcd_FamilyName") = dr.Item("nlcd_FamilyName").ToString.Trim

                sVoorNaam1 = dr.Item("nlcd_FirstName").ToString
                sAchterNaam1 = dr.Item("nlcd_FamilyName").ToString

                ' Birth dates are compared as "dd-MM-yyyy" text, so any time part is ignored. A
                ' missing date only matches another missing date, never a filled one.
                If Not dr.Item("nlcd_DateOfBirth") Is DBNull.Value Then
                    sGeboorteDatum1 = Format$(CDate(dr.Item("nlcd_DateOfBirth")), "dd-MM-yyyy")
                Else
                    sGeboorteDatum1 = ""
                End If

                ' eerst ToelichtingOverigeMeervoudig
                Dim drs1 = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & id1 & "'")
                For x1 = 0 To drs1.Length - 1
                    Dim dr1 = drs1(x1)
                    dr1.Item("FirstName") = dr1.Item("FirstName").ToString.Trim
                    dr1.Item("FamilyName") = dr1.Item("FamilyName").ToString.Trim

                    sVoorNaam2 = dr1.Item("FirstName").ToString
                    sAchterNaam2 = dr1.Item("FamilyName").ToString

                    If Not dr1.Item("DateOfBirth") Is DBNull.Value Then
                        sGeboorteDatum2 = Format$(CDate(dr1.Item("DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sGeboorteDatum2 = ""
                    End If


                    ' All three parts must match. A partner whose birth date is filled on one side
                    ' and empty on the other counts as absent, so that row is deleted here and, in
                    ' the next step, added again with the partner notes' values.
                    If (sVoorNaam2 = sVoorNaam1) And (sAchterNaam2 = sAchterNaam1) And (sGeboorteDatum2 = sGeboorteDatum1) Then
                        bNaamGevonden = True
                        Exit For
                    End If
                Next

                If bNaamGevonden = False Then
                    ' Delete only marks the row. DataTable.Select returns current rows by default,
                    ' so the deleted row is skipped by the lookups below.
                    dr.Delete()
                End If
            Next

            ' ====================================
            ' Als naam/geboorteDatum niet voorkomt dan toevoegen aan Vennootschap
            ' ====================================
            Dim drs2 = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & id1 & "'")
            For x1 = 0 To drs2.Length - 1
                Dim dr1 = drs2(x1)
                Dim bNaamGevonden = False
                dr1.Item("FirstName") = dr1.Item("FirstName").ToString.Trim
                dr1.Item("FamilyName") = dr1.Item("FamilyName").ToString.Trim

                sVoorNaam2 = dr1.Item("FirstName").ToString
                sAchterNaam2 = dr1.Item("FamilyName").ToString

                If Not dr1.Item("DateOfBirth") Is DBNull.Value Then
                    sGeboorteDatum2 = Format$(CDate(dr1.Item("DateOfBirth")), "dd-MM-yyyy")
                Else
                    sGeboorteDatum2 = ""
                End If

                ' This Select runs again for every partner row, so rows added earlier in this pass
                ' are found. A partner listed twice in the partner notes is added only once per
                ' period.
                Dim drs3 = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & id2 & "'" & " AND IsVorigePeriode=" & IIf(bIsVorigePeriode, "1", "0"))
                For x3 = 0 To drs3.Length - 1

                    Dim dr = drs3(x3)
                    dr.Item("nlcd_FirstName") = dr.Item("nlcd_FirstName").ToString.Trim
                    dr.Item("nlcd_FamilyName") = dr.Item("nlcd_FamilyName").ToString.Trim

                    sVoorNaam1 = dr.Item("nlcd_FirstName").ToString
                    sAchterNaam1 = dr.Item("nlcd_FamilyName").ToString

                    If Not dr.Item("nlcd_DateOfBirth") Is DBNull.Value Then
                        sGeboorteDatum1 = Format$(CDate(dr.Item("nlcd_DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sGeboorteDatum1 = ""
                    End If

                    If (sVoorNaam1 = sVoorNaam2) And (sAchterNaam1 = sAchterNaam2) And (sGeboorteDatum1 = sGeboorteDatum2) Then
                        bNaamGevonden = True
                        Exit For
                    End If
                Next


                ' Partner rows without a family name are never copied over. A row with only a
                ' first name or birth date stays out of the equity notes.
                If bNaamGevonden = False And Not sAchterNaam2 = "" Then
                    Dim drVen As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
                    ' Each added row gets its own new GUID. Two periods with the same partner
                    ' therefore hold two distinct rows.
                    Dim sGuid As String = Guid.NewGuid.ToString
                    drVen("ID") = id2
                    drVen("GUID") = sGuid

                    ' The row is tied to the period of this pass. Without it the row would not
                    ' match the IsVorigePeriode filter above and would be added again on every
                    ' run.
                    drVen("IsVorigePeriode") = bIsVorigePeriode

                    drVen("nlcd_FirstName") = sVoorNaam2
                    drVen("nlcd_FamilyName") = sAchterNaam2

                    ' The original column value is copied, not the formatted text. When the date
                    ' is empty, nlcd_DateOfBirth keeps the column's default.
                    If Not sGeboorteDatum2 = "" Then
                        drVen("nlcd_DateOfBirth") = dr1.Item("DateOfBirth")
                    End If

                    ' The row only joins the in-memory table here. Saving it is left to whatever
                    ' persists virtualPMdtToelichtingBalansMeervoudig.
                    virtualPMdtToelichtingBalansMeervoudig.Rows.Add(drVen)
                End If
            Next
        Next
    End Sub

End Class
End Namespace
