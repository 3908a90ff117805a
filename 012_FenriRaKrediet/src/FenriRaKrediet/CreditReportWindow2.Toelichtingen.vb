' Manages the explanatory texts (toelichtingen) on the balance sheet, the profit-and-loss account
' and the other disclosures of the credit report window. Single-value sections work in two steps.
' A button click copies the matching figure from the main form into a read-only total box on a
' popup and opens that popup at the mouse. Later, a LostFocus handler stores the edited text box
' in the shared field currentTextBox and passes the section's virtual data table and its container
' (grid, popup or list view) to CheckDataIndividueleTextBox. Multi-row sections go through
' ShowJuistePopup with the clicked button's name, and list views go through ContextMenuOpen; both
' depend on shared fields such as currentID, which the handlers here sometimes set just before the
' call. VerversImportRecordToelichtingen asks the user up to two questions and then calls
' ImportRecordToelichtingenBalansWenv.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged



#Region "Verversen toelichtingen"
    ''' <summary>
    ''' Asks the user how to refresh the texts and then starts the import. For example, called with
    ''' (True, False) while both disclosure grids are enabled, it first asks whether to include the
    ''' profit-and-loss texts too. A Yes sets both flags and uses the label "balans en
    ''' winst-en-verliesrekening". The second question then decides whether texts whose figure is
    ''' empty are also cleared.
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean)
        ' Despite its b prefix this is a string holding the Dutch label used in the prompts. It is
        ' "balans" unless the profit-and-loss flag is set, so when both flags come in True the
        ' label is only "winst-en-verliesrekening".
        Dim bTekstImportBalansWenv As String = "balans"
        If bImportWenvvelden = True Then
            bTekstImportBalansWenv = "winst-en-verliesrekening"
        End If

        ' Inlezen van toelichtingen for both balance and wenv if available. 
        ' NB convention if one is imported so is the other.
        If grdToelichtingBalans.IsEnabled = True And grdToelichtingWenv.IsEnabled = True Then
            ' The IIf names the part the caller did not request: a balance import asks about the
            ' profit-and-loss account, and otherwise about the balance. IIf returns Object, which
            ' is why it is joined with &.
            If PMmisc.Question("Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                bImportBalansvelden = True
                bImportWenvvelden = True
                bTekstImportBalansWenv = "balans en winst-en-verliesrekening"
            End If
        End If

        'Vraag of toelichtingen op waardes die daar niet meer op ingevuld zijn leeggemaakt moeten worden
        Dim vraag = PMmisc.Question("U staat op het punt de tekstuele toelichtingen op de " + bTekstImportBalansWenv + " te actualiseren op basis van de huidige cijfermatige waarden in de " + bTekstImportBalansWenv + "." + System.Environment.NewLine _
            + System.Environment.NewLine + "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" + System.Environment.NewLine _
            + System.Environment.NewLine + "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." + System.Environment.NewLine _
            + System.Environment.NewLine + System.Environment.NewLine + System.Environment.NewLine + System.Environment.NewLine + System.Environment.NewLine + System.Environment.NewLine _
            + System.Environment.NewLine + "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in PM-Record.", MessageBoxButton.YesNoCancel, Me)

        ' The question offers Yes, No and Cancel. Cancel, or closing the box, matches neither
        ' branch below, so nothing is imported.
        If vraag = MessageBoxResult.No Then
            ' No: refresh the texts but keep existing ones whose figure is empty (third argument
            ' False).
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, False)
        ElseIf vraag = MessageBoxResult.Yes Then
            ' Yes: refresh and also clear texts whose corresponding figure is empty (third
            ' argument True).
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, True)
        End If
    End Sub
#End Region

#Region "Toelichtingen Balans"
    '--------------------------------------------------------------------------------------------------------------
    ' DEELNEMING MET VOLLEDIGE AANSPRAKELIJKHEID
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        ' DirectCast throws if the handler is attached to anything other than a Button. The
        ' button's Name is what ShowJuistePopup receives to pick the section.
        Dim btnClicked As Button = DirectCast(sender, Button)
        ' The same balance popup serves this multi-row section; the button name tells
        ' ShowJuistePopup which specification to show in it.
        ShowJuistePopup(btnClicked.Name, PopupToelichtingBalans)
    End Sub

    ''' <summary>
    ''' Handles value edits inside the multi-row balance popup.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        ' CheckDataIndividueleTextBox receives no text box argument, so the field that just lost
        ' focus is handed over through the shared currentTextBox, which must be set first.
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        ' Multi-row balance values belong to the Meervoudig table, and the popup is the container;
        ' the grid and list view slots are Nothing.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' Shows a hint only when the open specification is the natural-person equity one.
    ''' </summary>
    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ' Substring(3) drops the first three characters of the button name (the "cmd" prefix),
        ' giving the plain ID that currentID is compared against. A name shorter than three
        ' characters would throw. When the IDs differ, the tooltip is left as it was.
        Dim naam = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = naam Then
            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub

    ''' <summary>
    ''' For the natural-person equity specification, rows are managed on the other disclosures tab,
    ''' so the list view's own context menu is suppressed.
    ''' </summary>
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim naam = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = naam Then
            ' Marking the event handled stops WPF from showing the context menu for this list
            ' view.
            e.Handled = True
        End If

        ' Runs whether or not the menu was suppressed above.
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Recomputes the derived total on the main form each time the balance popup closes, so edits
    ''' made in the popup show up there.
    ''' </summary>
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)
        ZetTotalenToelichtingBalans()
    End Sub

    ''' <summary>
    ''' Writes a total from the multi-row table back to a main-form field. Only the rent contracts
    ''' specification has a total; any other ID matches no Case and leaves every field untouched.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        ' sToelichtingBalansMeervoudigID holds the ID of the specification last shown in the
        ' balance popup.
        Dim multiLijnsID = sToelichtingBalansMeervoudigID
        Select Case multiLijnsID
            Case "RentContractsSpecification"
                Dim totaal = ""
                ' With no rows the field is cleared rather than set to 0, because totaal stays an
                ' empty string.
                If HaalAantalUitDataTable(Nothing, "", "") <> 0 Then
                    ' The "0" format drops decimals and group separators, so a total such as
                    ' 1234.56 appears as "1235".
                    totaal = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
                End If

                txtRentContracts.Text = totaal
        End Select
    End Sub
    '--------------------------------------------------------------------------------------------------------------
    ' Bancair - Registergoederen
    '--------------------------------------------------------------------------------------------------------------

    Private Sub cmdLandAndBuildingsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' Land and buildings (registered property) specification for bank reporting, shown in its
        ' own popup.
        Dim btnClicked As Button = DirectCast(sender, Button)
        ShowJuistePopup(btnClicked.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub

    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Same shared-field handoff as the other LostFocus handlers, here for the
        ' registered-property table and popup.
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' No currentID, table or list view is set here, so ContextMenuOpen works with whatever
        ' those shared fields already hold.
        ContextMenuOpen()
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Bancair - Vorderingen
    '--------------------------------------------------------------------------------------------------------------

    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' Long-term receivables from shareholders and participants, shown in the bank-reporting
        ' receivables popup.
        Dim btnClicked As Button = DirectCast(sender, Button)
        ShowJuistePopup(btnClicked.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub

    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The identification number field of a receivables row triggers the check against the
        ' receivables table.
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' Relies on the shared state left by earlier handlers, as in the other balance list views.
        ContextMenuOpen()
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Bancair - Verplichtingen
    '--------------------------------------------------------------------------------------------------------------

    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' Long-term payables to shareholders and participants, shown in the bank-reporting
        ' payables popup.
        Dim btnClicked As Button = DirectCast(sender, Button)
        ShowJuistePopup(btnClicked.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub

    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Stores the edited field before the check so the helper sees the payables row that
        ' changed.
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)

    End Sub

    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' Context menu for the payables list view, with no extra state set here.
        ContextMenuOpen()
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Vaste bedrijfsmiddelen
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)
        ' Copies the main-form figure into the popup's total box. Any exception is swallowed so
        ' the popup still opens, with the total possibly stale.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception
        End Try
        ' MousePoint opens the popup at the cursor, and StaysOpen False closes it as soon as the
        ' user clicks outside it.
        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True
    End Sub

    ''' <summary>
    ''' The single-value balance texts all share virtualPMdtToelichtingBalans; only the popup passed
    ''' as container differs per section.
    ''' </summary>
    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansVasteBedrijfsmiddelen, Nothing)
    End Sub

    ''' <summary>
    ''' This popup has no total box to fill, so it opens directly.
    ''' </summary>
    Private Sub cmdToelichtingBalansInvesteringenMva_Click(sender As Object, e As RoutedEventArgs)
        PopupToelichtingBalansInvesteringenMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansInvesteringenMva.StaysOpen = False
        PopupToelichtingBalansInvesteringenMva.IsOpen = True
    End Sub

    Private Sub txtReplacementPurchasePropertyPlantAndEquipment_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Replacement investment edits are checked against the shared balance table with this
        ' popup as the container.
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansInvesteringenMva, Nothing)
    End Sub

    ''' <summary>
    ''' Sets the total investment in tangible fixed assets to the sum of replacement and expansion
    ''' purchases. The calls in this file always pass seventeen text arguments to AlgemeneOpTelling,
    ''' filling unused ones with empty strings.
    ''' </summary>
    Private Sub TellingInvesteringenMva()
        Me.txtPurchasePropertyPlantAndEquipment.Text = AlgemeneOpTelling(Me.txtReplacementPurchasePropertyPlantAndEquipment.Text, Me.txtExpansionPurchasePropertyPlantAndEquipment.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Overige effecten
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)
        ' Any failure while copying is swallowed so the popup still opens.
        Try
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansOverigeEffecten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True
    End Sub

    ''' <summary>
    ''' Other securities text uses the shared balance table, with this popup as the container.
    ''' </summary>
    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)
    End Sub

    ''' <summary>
    ''' Double-clicking the long text opens a zoomed editor; the popup is passed along with the text
    ''' box.
    ''' </summary>
    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingBalansOverigeEffecten)
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Handelsvorderingen
    '--------------------------------------------------------------------------------------------------------------

    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As RoutedEventArgs)
        ' Both totals share one Try, so if the first assignment fails the second is skipped.
        Try
            ' The first total mirrors the trade receivables figure on the balance sheet.
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
            ' The second total sums the four ageing buckets (thirty, sixty, ninety and over ninety
            ' days), shown next to the first total in the same popup.
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(Me.txtTradeReceivablesThirtyDays.Text, Me.txtTradeReceivablesSixtyDays.Text, Me.txtTradeReceivablesNinetyDays.Text, Me.txtTradeReceivablesAboveNinetyDays.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception
        End Try
        PopupToelichtingBalansHandelsvorderingen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True
    End Sub

    ''' <summary>
    ''' Nominal trade receivables are checked against the shared balance table with this popup.
    ''' </summary>
    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Maatschappelijk
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As RoutedEventArgs)
        ' Copies share capital from the main form; failures are ignored.
        Try
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception
        End Try
        ' The tooltip is refreshed before opening so it reflects the current relation and period.
        ZetToolTipAandelenkapitaal()
        PopupToelichtingBalansAandelenkapitaal.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True
    End Sub

    ''' <summary>
    ''' Share capital text edits go to the shared balance table.
    ''' </summary>
    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the zoom editor for the share capital text.
    ''' </summary>
    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingBalansAandelenkapitaal)
    End Sub


    ''' <summary>
    ''' Fills the share capital popup's tooltip with the figures read from the database for the
    ''' current relation.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()
        ' Without a relation (ID 0) it returns early and leaves any earlier tooltip in place.
        If pub_iRelatieID = 0 Then Exit Sub

        ' bVorigePeriode selects whether the previous or the current period is read, and the same
        ' flag picks the label below.
        Dim tiptekst = PMfuncties.HaalToopTipAandelenkapitaal(_database, CInt(pub_iRelatieID), bVorigePeriode)
        ' A non-empty result is prefixed with a label naming the period. An empty result removes
        ' the tooltip, so no label appears without figures.
        If tiptekst <> "" Then
            tiptekst = "Aandelenkapitaal (" + IIf(bVorigePeriode, "vorige periode", "huidige periode") + ") in PM-Record:" + tiptekst
            grdPopupToelichtingBalansAandelenkapitaal.ToolTip = tiptekst
        Else
            grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Voorzieningen (Overige)
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As RoutedEventArgs)
        ' Copies the other provisions figure into the popup total; errors are ignored.
        Try
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansOverigeVoorzieningen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True
    End Sub

    ''' <summary>
    ''' Other operational provisions text goes to the shared balance table.
    ''' </summary>
    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeVoorzieningen, Nothing)
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Handelscrediteuren
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As RoutedEventArgs)
        ' Copies current trade payables into the popup total.
        Try
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansHandelscrediteuren.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True
    End Sub

    ''' <summary>
    ''' The thirty-day payables field triggers the check for this popup.
    ''' </summary>
    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    ' Kortlopende schulden
    '--------------------------------------------------------------------------------------------------------------
    Private Sub cmdToelichtingBalansKortlopendeSchulden_Click(sender As Object, e As RoutedEventArgs)
        ' All four assignments share one Try: if one fails, the remaining totals keep their old
        ' values.
        Try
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
    ''' The short-term part of long-term payables is checked with the current liabilities popup as
    ''' the container.
    ''' </summary>
    Private Sub txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansKortlopendeSchulden, Nothing)
    End Sub

#End Region

#Region "Toelichtingen WenV"

#Region "Toelichting Overig"

    ''' <summary>
    ''' This text sits directly on the profit-and-loss grid, so the grid is passed and the popup and
    ''' list view slots are Nothing.
    ''' </summary>
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)
    End Sub

#End Region

#Region "Toelichting Meervoudige Tekstblokkes"
    ''' <summary>
    ''' Multi-row profit-and-loss texts pass their list view, not a popup, as the container.
    ''' </summary>
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        ' currentID is set from the multi-row profit-and-loss ID here, unlike the balance
        ' handlers, so the check does not depend on an earlier click.
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)
    End Sub

    ''' <summary>
    ''' The previous-period variant passes both PopupVorigePeriode and its own list view, because
    ''' that list lives inside the popup.
    ''' </summary>
    Private Sub txtTurnoverOperationVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, PopupVorigePeriode, lvwToelichtingWenvActiviteitenVorigePeriode)
    End Sub

    ''' <summary>
    ''' Sets every shared field ContextMenuOpen may read (ID, table and list view) before calling
    ''' it, so the menu acts on this list view.
    ''' </summary>
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = DirectCast(sender, ListView)
        ContextMenuOpen()
    End Sub

#End Region

#Region "Opsplitsen Winst-en-verliesrekening"
    ''' <summary>
    ''' Copies other operating income into the popup total; failures are ignored so the popup still
    ''' opens.
    ''' </summary>
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True

    End Sub

    ''' <summary>
    ''' Profit-and-loss texts use virtualPMdtToelichtingWenv, with the section popup as the
    ''' container.
    ''' </summary>
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the zoom editor for the other operating income text.
    ''' </summary>
    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub

    ''' <summary>
    ''' Copies the outsourced work and other external expenses figure into the popup total.
    ''' </summary>
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVKostenUitbesteedWerk.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True

    End Sub

    ''' <summary>
    ''' The outsourced work text is checked against the profit-and-loss table.
    ''' </summary>
    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)
    End Sub

    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As RoutedEventArgs)

        ' Both personnel totals share one Try, so a failure in the first skips the second.
        Try
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtEmployeeBenefitsExpenses.Text
            ' The second total adds directors' remuneration to employees' wages, shown next to the
            ' overall employee benefits figure in the same popup.
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(Me.txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, Me.txtWagesAndSalariesEmployees.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception
        End Try
        PopupToelichtingWenVPersoneelskosten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVPersoneelskosten.StaysOpen = False
        PopupToelichtingWenVPersoneelskosten.IsOpen = True
    End Sub

    ''' <summary>
    ''' Wages and salaries text goes to the profit-and-loss table.
    ''' </summary>
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVPersoneelskosten, Nothing)
    End Sub

    ''' <summary>
    ''' Zoom editor for the wages and salaries text.
    ''' </summary>
    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingWenVPersoneelskosten)
    End Sub

    ''' <summary>
    ''' Copies combined depreciation and amortisation into the popup total.
    ''' </summary>
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True

    End Sub

    ''' <summary>
    ''' Depreciation text edits go to the profit-and-loss table with this popup.
    ''' </summary>
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)
    End Sub

    ''' <summary>
    ''' Zoom editor for the depreciation text.
    ''' </summary>
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub

    ''' <summary>
    ''' Copies changes in value of intangible and tangible assets into the popup total.
    ''' </summary>
    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleTangibleAssets.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True

    End Sub

    ''' <summary>
    ''' Impairment text edits go to the profit-and-loss table with this popup.
    ''' </summary>
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)
    End Sub

    ''' <summary>
    ''' Zoom editor for the impairment text.
    ''' </summary>
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub

    ''' <summary>
    ''' Copies other operating expenses into the popup total.
    ''' </summary>
    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeBedrijfskosten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True
    End Sub

    ''' <summary>
    ''' Other operating expenses text is checked against the profit-and-loss table.
    ''' </summary>
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)
    End Sub

    ''' <summary>
    ''' Zoom editor for the other operating expenses text.
    ''' </summary>
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, System.Windows.Controls.TextBox), PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub


#End Region

#End Region

#Region "Toelichtingen Overig"
    ''' <summary>
    ''' Single texts on the other-disclosures tab pass its grid as the container and the shared
    ''' table for that tab.
    ''' </summary>
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)
    End Sub

#Region "Toelichtingen Overig - Meervoudig"
    ''' <summary>
    ''' The multi-row specifications on the other-disclosures tab share one popup; the button name
    ''' selects the specification.
    ''' </summary>
    Private Sub cmdManagingSupervisoryDirectorsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim btnClicked As Button = DirectCast(sender, Button)
        ShowJuistePopup(btnClicked.Name, PopupOverigeToelichtingen)
    End Sub

    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Value edits in the shared other-disclosures popup go to its Meervoudig table.
        currentTextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub

    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' Uses the shared state left by the last ShowJuistePopup or handler.
        ContextMenuOpen()
    End Sub


    ''' <summary>
    ''' When the popup closes, the row count is refreshed. For the business partners specification,
    ''' the balance disclosure is then aligned with the edited partners, which is why the balance
    ''' list view sends users to this tab.
    ''' </summary>
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)
        ZetTotaalAantalOverigeToelichtingen()
        ' Substring(3) strips the "cmd" prefix so the button name can be compared with currentID.
        If currentID = cmdBusinessPartnersSpecification.Name.Substring(3) Then
            GelijkTrekkenVennotenToelichtingBalans()
        End If
    End Sub

#End Region

#End Region
End Class
End Namespace
