' Event handlers for the window's accounting-policy and disclosure sections, covering both
' balance-sheet and profit-and-loss items. Text boxes react to LostFocus by storing themselves in
' the shared field currentTextBox and then passing CheckDataIndividueleTextBox the data table they
' belong to, together with the grid, popup or list view that holds them. Specification buttons
' copy the matching figure from the statements into the popup's total box and then open that popup
' at the mouse pointer. When the rent-contracts popup closes, a total is written back to the main
' screen. The refresh buttons ask Yes/No/Cancel questions and pass the answers on to the import
' methods.
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Imports PM.PMCommon
Imports PM.PMConst
Imports PM.PMDataTypes

Imports PM.PMfuncties

Imports FenriRaKrediet.mFilterUI.FilterManager

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

    ''' <summary>
    ''' The text box has just lost focus. It is stored in currentTextBox before the check runs, so
    ''' the field points at this box during the call. The policies table and the grid that contains
    ''' the box are passed, and the popup and list-view arguments stay Nothing.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The button only starts the confirmation flow. Importing happens in
    ''' VerversImportRecordGrondslagen after the user has answered.
    ''' </summary>
    Private Sub cmdGrondslagenVervers_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        VerversImportRecordGrondslagen()
    End Sub

    ''' <summary>
    ''' The user is asked whether policies should also be cleared when their numeric value is empty.
    ''' Yes calls ImportRecordGrondslagen(True) and No calls ImportRecordGrondslagen(False). Cancel,
    ''' or closing the dialog, matches no Case, so nothing is imported.
    ''' </summary>
    Private Sub VerversImportRecordGrondslagen()
        Dim sMessageBoxText As String = "U staat op het punt de grondslagen te actualiseren op basis van de huidige cijfermatige waarden op de balans en de winst-en-verliesrekening." & Environment.NewLine & Environment.NewLine & _
                                "Wenst u tevens de grondslagen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine & _
                                "Indien u voor 'Nee' kiest blijven alle reeds aanwezige grondslagen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & Environment.NewLine & Environment.NewLine & Environment.NewLine & _
                                Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & _
                                Environment.NewLine & "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk grondslagen heeft vastgelegd in PM-Record."
        ' The result of the three-button question maps straight onto the clear flag. Any result
        ' other than Yes or No falls through the Select Case unhandled.
        Select Case PMmisc.Question(sMessageBoxText, MessageBoxButton.YesNoCancel, Me)

            Case MessageBoxResult.No
                ImportRecordGrondslagen(False)
            Case MessageBoxResult.Yes
                ImportRecordGrondslagen(True)
        End Select
    End Sub

    Private Sub cmdGrondslagenStelselwijzigingCommercieelFiscaal_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' The popup opens at the mouse pointer. Because StaysOpen is False, a click outside the
        ' popup closes it.
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.Placement = Primitives.PlacementMode.MousePoint
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupGrondslagenStelselwijzigingCommercieelFiscaal.IsOpen = True

    End Sub
    ''' <summary>
    ''' This box sits inside the change-of-policies popup and not in the grid, so the popup is
    ''' passed as the container and the grid argument is Nothing. The data table is still the
    ''' policies table.
    ''' </summary>
    Private Sub txtChangeAccountingPoliciesTransitionCommercialFiscal_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, Nothing, PopupGrondslagenStelselwijzigingCommercieelFiscaal, Nothing)
    End Sub

    ''' <summary>
    ''' A double-click opens the zoom window for this text, tied to the popup that contains the box.
    ''' </summary>
    Private Sub txtChangeAccountingPoliciesTransitionCommercialFiscal_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        ToonZoomVenster(sender, PopupGrondslagenStelselwijzigingCommercieelFiscaal)

    End Sub

    ''' <summary>
    ''' This works like the policies LostFocus handler, but uses the balance-sheet disclosure table
    ''' and its grid.
    ''' </summary>
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The arguments are (balance, P&amp;L). This button asks for the balance-sheet disclosures
    ''' only. The other set may still be added by the question inside
    ''' VerversImportRecordToelichtingen.
    ''' </summary>
    Private Sub cmdToelichtingBalansVervers_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        VerversImportRecordToelichtingen(True, False)
    End Sub

    ''' <summary>
    ''' This is the mirror of the balance button: it starts with P&amp;L disclosures only.
    ''' </summary>
    Private Sub cmdToelichtingWenvVervers_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        VerversImportRecordToelichtingen(False, True)
    End Sub
    ''' <summary>
    ''' The two flags say which disclosure sets will be imported. The flags and the label used in
    ''' the messages can both be widened to cover both statements before the final Yes/No/Cancel
    ''' question decides about clearing.
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean)
        ' The label starts as the balance sheet and switches to the P&L only when the P&L flag is
        ' set. With (True, True) passed directly it would read as P&L, but the handlers here pass
        ' only one flag.
        Dim sBalansOfWinstRekening As String = "balans"
        If bImportWenvvelden Then
            sBalansOfWinstRekening = "winst-en-verliesrekening"
        End If

        ' The extra question about the other statement is asked only when both disclosure grids
        ' are enabled. If either grid is disabled, only the requested set is refreshed.
        If grdToelichtingBalans.IsEnabled And grdToelichtingWenv.IsEnabled Then

            ' IIf names the statement that was not requested. Example: the balance button passes
            ' (True, False), so the question mentions the P&L. Answering Yes turns both flags on.
            If PMmisc.Question("Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                bImportBalansvelden = True
                bImportWenvvelden = True
                ' From here on the message text names both statements, so the next dialog matches
                ' what will be imported.
                sBalansOfWinstRekening = "balans en winst-en-verliesrekening"
            End If
        End If

        ' The message is built from the final label. For the balance-only case, with No on the
        ' first question, it reads "balans" in both places.
        Dim sMessageBoxText As String = "U staat op het punt de tekstuele toelichtingen op de " & sBalansOfWinstRekening & " te actualiseren " & _
                                "op basis van de huidige cijfermatige waarden in de " & sBalansOfWinstRekening & "." & Environment.NewLine & Environment.NewLine & _
                                "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine & _
                                "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & Environment.NewLine & Environment.NewLine & Environment.NewLine & _
                                Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & _
                                Environment.NewLine & "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in PM-Record."

        ' No imports without clearing and Yes imports with clearing. Cancel matches no Case, so
        ' neither set is imported even if the first question widened the flags.
        Select Case PMmisc.Question(sMessageBoxText, MessageBoxButton.YesNoCancel, Me)

            Case MessageBoxResult.No
                ImportRecordToelichtingen(bImportBalansvelden, bImportWenvvelden, False)
            Case MessageBoxResult.Yes
                ImportRecordToelichtingen(bImportBalansvelden, bImportWenvvelden, True)
        End Select
    End Sub

    ''' <summary>
    ''' The button's own name is passed to ShowJuistePopup together with the shared balance popup,
    ''' so one popup can serve more than one specification button.
    ''' </summary>
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        Dim cmdButton As Button = sender
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalans)
    End Sub
    ''' <summary>
    ''' Value boxes inside the shared balance popup check against the multi-row balance table, with
    ''' the popup as their container.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' Before the check, the text is normalised to the date format in sFormaatDatum. Text that does
    ''' not parse as a date, including empty text, throws inside Convert.ToDateTime. The empty Catch
    ''' swallows that error and leaves the text as typed, and the check below still runs.
    ''' </summary>
    Private Sub txtClosingDateRentContracts_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            ' Format de datum zodra deze wordt verlaten.
            Dim dat = CType(sender, TextBox)
            dat.Text = Convert.ToDateTime(dat.Text).ToString(sFormaatDatum)
        Catch ex As Exception

        End Try

        ' currentTextBox is set after the formatting step, so the check sees the formatted text
        ' when parsing succeeded.
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' Substring(3) removes the first three characters of the button name to get the specification
    ''' ID. For example, "cmdEquityBusinessNaturalPersonSpecification" becomes
    ''' "EquityBusinessNaturalPersonSpecification". The tooltip is set only when currentID equals
    ''' that ID.
    ''' </summary>
    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As MouseEventArgs)
        Dim sEquityBusinessNaturalPerson = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sEquityBusinessNaturalPerson Then
            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub

    ''' <summary>
    ''' The tooltip is cleared first, so a name with no matching partner row shows no tooltip at
    ''' all.
    ''' </summary>
    Private Sub txtnlcd_FamilyName_MouseEnter(sender As Object, e As MouseEventArgs)
        Dim txtbox As TextBox = sender
        Dim sFamilyName As String = txtbox.Text
        txtbox.ToolTip = Nothing

        ' The partner rows are found by the partners button's name with its three-character prefix
        ' removed. That ID is also the value filtered on in the multi-row other-disclosures table.
        Dim sPartners = cmdPartnersSpecification.Name.Substring(3)
        For Each rij As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sPartners & "'")
            ' The comparison is an exact match on the whole FamilyName text. Exit For makes the
            ' first matching row win, so later rows with the same family name are never used.
            If rij("FamilyName").ToString() = sFamilyName Then
                Dim datum As String = rij("DateOfBirth").ToString.Trim
                ' The tooltip shows the trimmed birth date. If the date is blank after trimming,
                ' it shows a fixed "unknown" message instead.
                txtbox.ToolTip = IIf(datum <> "", datum, "Geboortedatum onbekend!")
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' For the equity-of-natural-persons specification, e.Handled = True stops the list view's
    ''' context menu from opening. ContextMenuOpen is still called for every ID.
    ''' </summary>
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim sEquityBusinessNaturalPerson = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sEquityBusinessNaturalPerson Then
            e.Handled = True
        End If

        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Closing the shared balance popup triggers the write-back of totals to the main screen.
    ''' </summary>
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)
        ZetTotalenToelichtingBalans()
    End Sub

    ''' <summary>
    ''' Only the rent-contracts specification writes a total back. Any other value of
    ''' sToelichtingBalansMeervoudigID leaves the main screen unchanged.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        Select Case sToelichtingBalansMeervoudigID
            Case "RentContractsSpecification"
                Dim sBedrag = ""
                ' When the count is zero, sBedrag stays empty, so the rent field is blanked rather
                ' than set to 0.
                If HaalAantalUitDataTable(Nothing, "", "") <> 0 Then
                    ' The yearly rent column is summed and formatted with no decimal places. For
                    ' example, a sum of 1234.6 is shown as "1235".
                    sBedrag = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
                End If
                txtRentContracts.Text = sBedrag
        End Select
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the other specification buttons: the button name and the
    ''' register-goods popup go to ShowJuistePopup.
    ''' </summary>
    Private Sub cmdBusinessPremisesWithSoilSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim cmdButton As Button = sender
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub

    ''' <summary>
    ''' The box lives in the register-goods popup and checks against that popup's multi-row table.
    ''' </summary>
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub

    ''' <summary>
    ''' This uses the same date normalisation as the rent-contract closing date. Unparseable or
    ''' empty text is left as typed, and the check still runs.
    ''' </summary>
    Private Sub txtDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            ' Format de datum zodra deze wordt verlaten.
            Dim dat = CType(sender, TextBox)
            dat.Text = Convert.ToDateTime(dat.Text).ToString(sFormaatDatum)
        Catch ex As Exception

        End Try

        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub

    ''' <summary>
    ''' No shared state is set before ContextMenuOpen here, unlike the P&amp;L activities list.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' This opens the receivables popup for the button that was clicked, identified by its name.
    ''' </summary>
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim cmdButton As Button = sender
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub

    ''' <summary>
    ''' The receivables popup boxes check against the receivables multi-row table.
    ''' </summary>
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' This opens the payables popup for the button that was clicked, identified by its name.
    ''' </summary>
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim cmdButton As Button = sender
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub

    ''' <summary>
    ''' The payables popup boxes check against the payables multi-row table.
    ''' </summary>
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Fixed-assets specification: the balance figure is copied into the popup's total box, then
    ''' the popup opens.
    ''' </summary>
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)

        ' Any error during the copy is swallowed, so the popup still opens.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True
    End Sub

    ''' <summary>
    ''' This box is in the fixed-assets popup but writes to the single-row balance disclosure table,
    ''' not a multi-row one.
    ''' </summary>
    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansVasteBedrijfsmiddelen, Nothing)
    End Sub

    ''' <summary>
    ''' This handler fills all four total boxes on every click, whichever button was used, before
    ''' choosing which inputs to enable.
    ''' </summary>
    Private Sub cmdToelichtingBalansParticipantenEnMaatschappijen1_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingBalansParticipantenEnMaatschappijenTotaal1.Text = txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text
            txtToelichtingBalansParticipantenEnMaatschappijenTotaal2.Text = txtReceivablesShareholdersParticipatingInterestsCurrent.Text
            txtToelichtingBalansParticipantenEnMaatschappijenTotaal3.Text = txtPayablesShareholdersParticipatingInterestsNonCurrent.Text
            txtToelichtingBalansParticipantenEnMaatschappijenTotaal4.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
        Catch ex As Exception

        End Try

        Dim btn As Button = sender
        Dim sButtonID = ""
        ' The last character of the button's name picks the section. A name ending in 1, 2, 3 or 4
        ' enables the matching pair of boxes.
        sButtonID = Right(btn.Name, 1)

        ' All eight inputs are disabled first, so only the pair for the clicked button is
        ' editable. A name ending in any other character leaves all eight disabled.
        txtReceivablesShareholdersNonCurrent.IsEnabled = False
        txtReceivablesParticipatingInterestsNonCurrent.IsEnabled = False
        txtReceivablesShareholdersCurrent.IsEnabled = False
        txtReceivablesParticipatingInterestsCurrent.IsEnabled = False
        txtPayablesToReceivablesShareholdersNonCurrent.IsEnabled = False
        txtPayablesParticipatingInterestsNonCurrent.IsEnabled = False
        txtPayablesToReceivablesShareholdersCurrent.IsEnabled = False
        txtPayablesParticipatingInterestsCurrent.IsEnabled = False

        ' 1 is receivables non-current, 2 is receivables current, 3 is payables non-current and 4
        ' is payables current. Each case enables the shareholder box and the
        ' participating-interest box of that pair.
        If sButtonID = "1" Then
            txtReceivablesShareholdersNonCurrent.IsEnabled = True
            txtReceivablesParticipatingInterestsNonCurrent.IsEnabled = True
        ElseIf sButtonID = "2" Then
            txtReceivablesShareholdersCurrent.IsEnabled = True
            txtReceivablesParticipatingInterestsCurrent.IsEnabled = True
        ElseIf sButtonID = "3" Then
            txtPayablesToReceivablesShareholdersNonCurrent.IsEnabled = True
            txtPayablesParticipatingInterestsNonCurrent.IsEnabled = True
        ElseIf sButtonID = "4" Then
            txtPayablesToReceivablesShareholdersCurrent.IsEnabled = True
            txtPayablesParticipatingInterestsCurrent.IsEnabled = True
        End If

        PopupToelichtingBalansParticipantenEnMaatschappijen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansParticipantenEnMaatschappijen.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansParticipantenEnMaatschappijen.IsOpen = True
    End Sub

    ''' <summary>
    ''' This box writes to the single-row balance disclosure table, with the participants popup as
    ''' its container.
    ''' </summary>
    Private Sub txtReceivablesShareholdersNonCurrent_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansParticipantenEnMaatschappijen, Nothing)
    End Sub
    ''' <summary>
    ''' Other securities: the non-current balance figure is shown as the total, then the popup opens
    ''' at the pointer.
    ''' </summary>
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNonCurrent.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansOverigeEffecten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansOverigeEffecten.IsOpen = True
    End Sub

    ''' <summary>
    ''' This uses the balance disclosure table with the other-securities popup as its container.
    ''' </summary>
    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)
    End Sub

    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingBalansOverigeEffecten)
    End Sub

    ''' <summary>
    ''' Trade receivables: the total box gets the balance figure before the popup opens.
    ''' </summary>
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansHandelsvorderingenTotaal.Text = txtTradeReceivables.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansHandelsvorderingen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True
    End Sub

    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)
    End Sub

    ''' <summary>
    ''' The share-capital tooltip is refreshed on every open, before the popup is shown, so it
    ''' reflects the current relation and period.
    ''' </summary>
    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception

        End Try

        'De hieronder volgende if statement vullen en de tooltip weergeven voor aandelenkapitaal
        ZetToolTipAandelenkapitaal()

        PopupToelichtingBalansAandelenkapitaal.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True
    End Sub

    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)
    End Sub

    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingBalansAandelenkapitaal)
    End Sub

    ''' <summary>
    ''' The tooltip is rebuilt only when iActieveRelatieID is not zero. With zero, the existing
    ''' tooltip is left untouched.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()

        If iActieveRelatieID <> 0 Then
            Dim sToolTip As String
            ' bVorigePeriode chooses between current-period and previous-period data, and the same
            ' flag sets the period label added below.
            sToolTip = PMfuncties.HaalToopTipAandelenkapitaal(_database, iActieveRelatieID, bVorigePeriode)

            ' An empty result removes the tooltip. A non-empty result gets the period label put in
            ' front of it.
            If sToolTip <> "" Then
                sToolTip = "Aandelenkapitaal (" & IIf(bVorigePeriode, "vorige periode", "huidige periode") & ") in PM-Record:" & sToolTip

                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sToolTip
            Else
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Other provisions: the balance figure is copied into the total box and the popup opens at the
    ''' pointer.
    ''' </summary>
    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception
        End Try

        PopupToelichtingBalansOverigeVoorzieningen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True
    End Sub

    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeVoorzieningen, Nothing)
    End Sub

    ''' <summary>
    ''' Trade payables: the current balance figure becomes the popup's total before it opens.
    ''' </summary>
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As RoutedEventArgs)

        Try
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        Catch ex As Exception

        End Try

        PopupToelichtingBalansHandelscrediteuren.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True
    End Sub

    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)
    End Sub

    ''' <summary>
    ''' P&amp;L disclosure boxes in the grid use the P&amp;L table and grid, mirroring the
    ''' balance-sheet grid handler.
    ''' </summary>
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' currentID is set to the P&amp;L multi-row ID before the check. This box passes the
    ''' activities list view as its container instead of a grid or popup.
    ''' </summary>
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)
    End Sub

    ''' <summary>
    ''' currentID, currentDataTable and currentListView are set before ContextMenuOpen, so the
    ''' shared state points at the P&amp;L activities list when the menu opens.
    ''' </summary>
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = sender
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Other operating income: the P&amp;L figure is copied into the total box, then the popup
    ''' opens.
    ''' </summary>
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOtherOperatingIncome.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True


    End Sub

    ''' <summary>
    ''' This uses the P&amp;L disclosure table with the other-income popup as its container.
    ''' </summary>
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)
    End Sub

    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub

    ''' <summary>
    ''' Outsourced work: the P&amp;L figure becomes the popup's total before it opens.
    ''' </summary>
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtOutsourcedWork.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVKostenUitbesteedWerk.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True

    End Sub

    ''' <summary>
    ''' This uses the P&amp;L disclosure table with the outsourced-work popup as its container.
    ''' </summary>
    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)
    End Sub

    ''' <summary>
    ''' Wages and salaries: the P&amp;L figure is copied into the total box, then the popup opens at
    ''' the pointer.
    ''' </summary>
    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvLonenEnSalarissenTotaal.Text = txtWagesSalaries.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVLonenEnSalarissen.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVLonenEnSalarissen.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingWenVLonenEnSalarissen.IsOpen = True
    End Sub

    ''' <summary>
    ''' This uses the P&amp;L disclosure table with the wages popup as its container.
    ''' </summary>
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVLonenEnSalarissen, Nothing)
    End Sub

    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingWenVLonenEnSalarissen)
    End Sub

    ''' <summary>
    ''' Depreciation and amortisation: the combined P&amp;L figure is copied into the total box
    ''' before the popup opens.
    ''' </summary>
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        Catch ex As Exception

        End Try

        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False       ' Hiermee gaat het popup scherm automatisch dicht bij lostfocus.
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True
    End Sub


End Class

End Namespace
