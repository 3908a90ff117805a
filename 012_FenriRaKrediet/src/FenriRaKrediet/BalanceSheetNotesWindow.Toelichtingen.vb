' Event handlers behind the notes popups of the balance sheet, the profit and loss account and the
' other notes. Most button handlers follow one pattern: they copy the matching main-form amount
' into the popup's total box (some also add up component fields), then open the popup at the
' mouse. LostFocus handlers store the sender in the shared currentTextBox field, and sometimes
' currentID, before calling CheckDataIndividueleTextBox, so these fields must be set first. That
' call takes a data table and then a grid, a popup or a list view, with Nothing for the ones that
' do not apply. When the other-notes popup closes after the partners list was edited,
' GelijkTrekkenVennotenToelichtingBalans brings the person rows of the balance-sheet notes into
' line with that list for both periods.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Stores the sender as currentTextBox, then passes the multi-row bank liabilities table and
    ''' its popup to the shared check. There is no grid and no list view, so those arguments are
    ''' Nothing.
    ''' </summary>
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)

    End Sub
    ''' <summary>
    ''' Calls ContextMenuOpen without setting currentID, currentDataTable or currentListView, unlike
    ''' lvwToelichtingWenvActiviteiten_ContextMenuOpening. The menu therefore works with whatever
    ''' those shared fields hold at this moment.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()

    End Sub
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)
        ' The copy is wrapped so that an exception while reading or writing the text is swallowed
        ' and the popup still opens.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception

        End Try

        ' MousePoint opens the popup at the cursor. With StaysOpen False, WPF closes it again when
        ' the user clicks outside it.
        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True

    End Sub

    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        ' Uses the single-row balance notes table, not the multi-row one used by the bank
        ' liabilities field.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansVasteBedrijfsmiddelen, Nothing)

    End Sub

    ''' <summary>
    ''' Unlike the other popup buttons, this one copies no total before opening.
    ''' </summary>
    Private Sub cmdToelichtingBalansInvesteringenMva_Click(sender As Object, e As RoutedEventArgs)

        PopupToelichtingBalansInvesteringenMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansInvesteringenMva.StaysOpen = False
        PopupToelichtingBalansInvesteringenMva.IsOpen = True

    End Sub

    Private Sub txtReplacementPurchasePropertyPlantAndEquipment_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansInvesteringenMva, Nothing)

    End Sub

    ''' <summary>
    ''' Adds the replacement and expansion purchase fields into the total purchase field.
    ''' AlgemeneOpTelling takes a fixed list of text arguments, so the unused slots are padded with
    ''' empty strings.
    ''' </summary>
    Private Sub TellingInvesteringenMva()
        txtPurchasePropertyPlantAndEquipment.Text = AlgemeneOpTelling(txtReplacementPurchasePropertyPlantAndEquipment.Text, txtExpansionPurchasePropertyPlantAndEquipment.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Shows the main-form amount for other securities in the popup so the user can see the
            ' figure the notes explain.
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansOverigeEffecten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True

    End Sub

    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)

    End Sub

    ''' <summary>
    ''' Double-clicking a notes text box passes that box and the popup it sits in to
    ''' ToonZoomVenster.
    ''' </summary>
    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingBalansOverigeEffecten)

    End Sub
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' The first total mirrors the balance-sheet trade receivables amount.
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text

            ' The second total adds the four ageing buckets (30, 60, 90 and over 90 days) through
            ' AlgemeneOpTelling, so both figures can be compared side by side.
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, _
                                                                                   txtTradeReceivablesSixtyDays.Text, _
                                                                                   txtTradeReceivablesNinetyDays.Text, _
                                                                                   txtTradeReceivablesAboveNinetyDays.Text, _
                                                                                   "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception

        End Try

        PopupToelichtingBalansHandelsvorderingen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True

    End Sub
    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        ' Same check pattern as the other balance notes fields, tied to the trade receivables
        ' popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)


    End Sub
    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the share capital amount into the popup total.
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception

        End Try

        ' The tooltip is refreshed before the popup opens so that it reflects the current relation
        ' and period at the moment of opening.
        ZetToolTipAandelenkapitaal()

        PopupToelichtingBalansAandelenkapitaal.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True

    End Sub

    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)

    End Sub

    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingBalansAandelenkapitaal)
    End Sub
    ''' <summary>
    ''' Builds the tooltip on the share capital popup grid from the share capital data held for the
    ''' current relation.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()

        ' With no relation id set, the method returns before touching the grid, so any tooltip set
        ' earlier stays in place.
        If pub_iRelatieID = Nothing Then Exit Sub

        ' The period flag is passed along, so the lookup returns the text for either the current
        ' or the previous period.
        Dim sToolTipText As String = PMfuncties.HaalToopTipAandelenkapitaal(PMdb, CInt(pub_iRelatieID), bVorigePeriode)

        If sToolTipText <> "" Then

            ' Prefixes the returned text with a label that names the period, so the user can tell
            ' which period the figure comes from.
            sToolTipText = "Aandelenkapitaal (" + IIf(bVorigePeriode, "vorige periode", "huidige periode") + ") in PM-Record:" + sToolTipText
            grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sToolTipText
        Else
            ' An empty lookup result clears the tooltip instead of showing a bare label.
            grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
        End If

    End Sub

    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the other provisions amount into the popup total.
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansOverigeVoorzieningen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True

    End Sub
    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeVoorzieningen, Nothing)

    End Sub
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the current trade payables amount into the popup total.
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text

        Catch ex As Exception

        End Try

        PopupToelichtingBalansHandelscrediteuren.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True

    End Sub

    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)


    End Sub

    Private Sub cmdToelichtingBalansKortlopendeSchulden_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Four separate totals are copied here, one per payable group
            ' (shareholders/participations, group companies, other related parties, credit
            ' institutions). None of them is summed.
            txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text

        Catch ex As Exception

        End Try

        PopupToelichtingBalansKortlopendeSchulden.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansKortlopendeSchulden.StaysOpen = False
        PopupToelichtingBalansKortlopendeSchulden.IsOpen = True

    End Sub
    ''' <summary>
    ''' Despite the long-term name in the handler, this field reports to the current-liabilities
    ''' popup.
    ''' </summary>
    Private Sub txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansKortlopendeSchulden, Nothing)

    End Sub
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        ' Passes the profit and loss notes grid in place of a popup, because this field sits
        ' directly on the grid.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)

    End Sub
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)

        ' currentID must point at the multi-row activity ID before the check, because the value
        ' belongs to a row of the activities list view.
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)

    End Sub

    ''' <summary>
    ''' Previous-period variant of the handler above. It passes both the previous-period popup and
    ''' the previous-period activities list view.
    ''' </summary>
    Private Sub txtTurnoverOperationVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, PopupVorigePeriode, lvwToelichtingWenvActiviteitenVorigePeriode)

    End Sub
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        ' Sets all three shared fields (ID, table, list view) before opening the menu, so the menu
        ' acts on this list's rows.
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = CType(sender, ListView)

        ContextMenuOpen()

    End Sub

    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the other operating income amount into the popup total.
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True

    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)

    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the outsourced work amount into the popup total.
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVKostenUitbesteedWerk.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True

    End Sub

    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)


    End Sub

    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' The first total mirrors the main-form wages, salaries and social security amount.
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text


            ' The second total adds the directors' pay and the employees' wages, so the split can
            ' be checked against the first total.
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception

        End Try

        PopupToelichtingWenVPersoneelskosten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVPersoneelskosten.StaysOpen = False
        PopupToelichtingWenVPersoneelskosten.IsOpen = True

    End Sub
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVPersoneelskosten, Nothing)

    End Sub
    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVPersoneelskosten)

    End Sub
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the depreciation and amortisation amount into the popup total.
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text

        Catch ex As Exception

        End Try

        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True

    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)

    End Sub

    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub

    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the other value changes amount into the popup total.
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True

    End Sub

    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)

    End Sub

    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub

    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Mirrors the other operating expenses amount into the popup total.
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeBedrijfskosten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True

    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)

    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        ' Fields placed directly on the other notes grid pass that grid and no popup.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)

    End Sub
    Private Sub cmdManagingSupervisoryDirectorsSpecification_Click(sender As Object, e As RoutedEventArgs)

        ' The button's name is handed to ShowJuistePopup, which receives the shared other-notes
        ' popup along with it.
        Dim cmdButton As Button = CType(sender, Button)
        ShowJuistePopup(cmdButton.Name, PopupOverigeToelichtingen)
    End Sub

    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        ' Values typed in the other-notes popup are checked against the multi-row other-notes
        ' table.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)

    End Sub

    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()

    End Sub

    ''' <summary>
    ''' After the popup closes, the count is refreshed first. The balance-sheet person list is then
    ''' synced only when the popup was showing the business partners list.
    ''' </summary>
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)
        ZetTotaalAantalOverigeToelichtingen()

        ' IDs here are button names minus their first three characters (the "cmd" prefix). So
        ' currentID equals "BusinessPartnersSpecification" when the partners list was edited.
        If currentID = cmdBusinessPartnersSpecification.Name.Substring(3) Then
            GelijkTrekkenVennotenToelichtingBalans()
        End If

    End Sub
    ''' <summary>
    ''' Makes the balance-sheet notes rows under the natural-person equity ID match the partner
    ''' rows, first removing rows without a match, then adding rows for partners that are missing.
    ''' </summary>
    Private Sub GelijkTrekkenVennotenToelichtingBalans()
        Dim sMuteerID As String = cmdBusinessPartnersSpecification.Name.Substring(3)
        Dim sBestuurderID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        Dim sOVvoornamen As String = ""
        Dim sOVachternaam As String = ""
        Dim sOVgeboortedatum As String = ""
        Dim sTBvoornamen As String = ""
        Dim sTBachternaam As String = ""
        Dim sTBgeboortedatum As String = ""
        ' Declared locally, so this method leaves the window-level period flag used elsewhere
        ' unchanged.
        Dim bVorigePeriode As Boolean = False
        Dim bTrefFound As Boolean
        Dim dtr() As DataRow
        ' Runs twice: pass 1 for the current period and pass 2 for the previous period. The same
        ' partner rows, which carry no period filter, are matched against each period.
        For p As Integer = 1 To 2
            'voor iedere periode 2 keer doen (p=1 huidigeperiode p=2 vorigeperiode
            If p = 2 Then bVorigePeriode = True

            'toelichtingbalans
            dtr = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sBestuurderID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))

            ' Removal step: each balance row of this period is compared with every partner row.
            For i As Integer = 0 To dtr.Length - 1
                'haal persoongegevens op
                Dim dr As DataRow = dtr(i)
                bTrefFound = False

                'maak voornaam en achternaam uit balans
                dr.Item("nlcd_FirstName") = dr.Item("nlcd_FirstName").ToString.Trim
                dr.Item("nlcd_FamilyName") = dr.Item("nlcd_FamilyName").ToString.Trim
                sTBvoornamen = dr.Item("nlcd_FirstName").ToString
                sTBachternaam = dr.Item("nlcd_FamilyName").ToString
                ' A null birth date becomes an empty string, so two people without a birth date
                ' still match when their names are equal.
                If Not IsDBNull(dr.Item("nlcd_DateOfBirth")) Then
                    sTBgeboortedatum = Format(CDate(dr.Item("nlcd_DateOfBirth")), "dd-MM-yyyy")
                Else
                    sTBgeboortedatum = ""
                End If
                Dim drOV() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sMuteerID & "'")
                'vergelijk met naam uit de vennotenlijst
                For p2 As Integer = 0 To drOV.Length - 1
                    Dim dr2 As DataRow = drOV(p2)
                    dr2.Item("FirstName") = dr2.Item("FirstName").ToString.Trim
                    dr2.Item("FamilyName") = dr2.Item("FamilyName").ToString.Trim
                    sOVvoornamen = dr2.Item("FirstName").ToString
                    sOVachternaam = dr2.Item("FamilyName").ToString
                    If Not IsDBNull(dr2.Item("DateOfBirth")) Then
                        sOVgeboortedatum = Format(CDate(dr2.Item("DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sOVgeboortedatum = ""
                    End If
                    ' A match needs first name, family name and dd-MM-yyyy birth date to be
                    ' exactly equal. For example, "A"/"B" with no birth date matches "A "/"B"
                    ' after trimming, but not "A"/"B" with a birth date.
                    If sOVvoornamen = sTBvoornamen And sOVachternaam = sTBachternaam And sOVgeboortedatum = sTBgeboortedatum Then
                        'naam gevonden
                        bTrefFound = True
                        Exit For
                    End If
                Next
                ' Delete removes a newly added row outright and marks an existing row as deleted.
                ' DataTable.Select returns current rows by default, so the later lookup no longer
                ' sees deleted rows.
                If Not bTrefFound Then
                    'naam niet gevonden, verwijderen
                    dr.Delete()
                End If

            Next

            ' Adding step: partner rows are fetched again and each is looked up among the balance
            ' rows that remain for this period.
            Dim drOV2() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sMuteerID & "'")
            For p2 As Integer = 0 To drOV2.Length - 1
                'haal persoongegevens op
                Dim dr2 As DataRow = drOV2(p2)
                bTrefFound = False

                dr2.Item("FirstName") = dr2.Item("FirstName").ToString.Trim
                dr2.Item("FamilyName") = dr2.Item("FamilyName").ToString.Trim
                sOVvoornamen = dr2.Item("FirstName").ToString
                sOVachternaam = dr2.Item("FamilyName").ToString

                If Not IsDBNull(dr2.Item("DateOfBirth")) Then
                    sOVgeboortedatum = Format(CDate(dr2.Item("DateOfBirth")), "dd-MM-yyyy")
                Else
                    sOVgeboortedatum = ""
                End If
                ' Re-selected for every partner, so rows added for earlier partners in this loop
                ' are included in the lookup.
                dtr = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sBestuurderID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))
                'vergelijk met naam uit de bestuurderslijst
                For i As Integer = 0 To dtr.Length - 1
                    Dim dr As DataRow = dtr(i)
                    'maak voornaam en achternaam uit balans
                    dr.Item("nlcd_FirstName") = dr.Item("nlcd_FirstName").ToString.Trim
                    dr.Item("nlcd_FamilyName") = dr.Item("nlcd_FamilyName").ToString.Trim
                    sTBvoornamen = dr.Item("nlcd_FirstName").ToString
                    sTBachternaam = dr.Item("nlcd_FamilyName").ToString
                    If Not IsDBNull(dr.Item("nlcd_DateOfBirth")) Then
                        sTBgeboortedatum = Format(CDate(dr.Item("nlcd_DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sTBgeboortedatum = ""
                    End If

                    If sTBvoornamen = sOVvoornamen And sTBachternaam = sOVachternaam And sTBgeboortedatum = sOVgeboortedatum Then
                        bTrefFound = True
                        Exit For
                    End If
                Next
                ' Partners with an empty family name are never copied, even when a first name is
                ' filled in.
                If bTrefFound = False And sOVachternaam <> "" Then
                    Dim dr As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
                    ' Each new row gets a fresh GUID, while ID groups it under the natural-person
                    ' equity list.
                    Dim sUniekeID As String = System.Guid.NewGuid.ToString
                    dr.Item("ID") = sBestuurderID
                    dr.Item("GUID") = sUniekeID
                    dr.Item("IsVorigePeriode") = bVorigePeriode

                    dr.Item("nlcd_FirstName") = sOVvoornamen
                    dr.Item("nlcd_FamilyName") = sOVachternaam
                    ' The birth date is copied from the partner row only when one exists.
                    ' Otherwise the column keeps its default value.
                    If sOVgeboortedatum <> "" Then dr.Item("nlcd_DateOfBirth") = dr2.Item("DateOfBirth")
                    virtualPMdtToelichtingBalansMeervoudig.Rows.Add(dr)
                End If

            Next

        Next

    End Sub

End Class
End Namespace
