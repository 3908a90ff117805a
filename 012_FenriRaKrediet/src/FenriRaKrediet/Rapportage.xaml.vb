' Event handlers for a credit report window, in three areas. First, the address block: two check
' boxes decide which Dutch or foreign address fields are shown. A country-code picker dialog fills
' the chosen country field, and click handlers open popups for the previous period and for a
' deviating reporting period. Second, LostFocus handlers store the sender in the shared
' currentTextBox field and only then call CheckDataIndividueleTextBox with the matching data table
' and grid or popup. Third, navigation buttons collapse every expander in a target panel, open the
' wanted one, scroll to a fixed offset (or to the end when the offset stays -1) and then focus a
' text box. Several class fields set outside these methods steer the behaviour:
' iActieveRapportage, sActieveRechtsvorm and currentTextBox.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.CompositeControls
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged

#Region "PLACEHOLDER - Methodes Rapportage: Forms - Algemeen"

#Region "Builder - Methodes afhandeling UI - Algemeen"

    ''' <summary>
    ''' Works out visibility from two check boxes. chkAlgemeenBuitenlandsAdres picks the foreign set
    ''' or the Dutch set of fields, and chkAlgemeenPostbusAdres picks the PO box field or the street
    ''' fields within that set. Example: foreign checked and PO box checked shows only
    ''' txtPOBoxNumberAbroad plus the shared Abroad postal, place, region and country fields, with
    ''' every NL field hidden. Hidden rather than Collapsed is used throughout, so hidden fields
    ''' keep their layout space in the grid.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()

        ' Both start values are overwritten by the If/Else below, so only that branch decides the
        ' result.
        Dim visHuidigPostbusAbroad As Visibility = Windows.Visibility.Hidden
        Dim visHuidigGewoonAbroad As Visibility = Windows.Visibility.Hidden

        'Bepaal de eigenschap Visible van specifieke elementen adhv check in checkbox
        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault() = True Then
            ' In this method visHuidigGewoonAbroad carries the visibility of the Dutch fields,
            ' despite its name, and visHuidigPostbusAbroad carries that of the foreign fields; the
            ' two are always opposite.
            visHuidigPostbusAbroad = Windows.Visibility.Visible
            visHuidigGewoonAbroad = Windows.Visibility.Hidden
        Else
            visHuidigPostbusAbroad = Windows.Visibility.Hidden
            visHuidigGewoonAbroad = Windows.Visibility.Visible
        End If

        'nl

        'Bij nl postbus adres
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault() = True Then

            ' The Dutch PO box field appears only when the address is not foreign.
            txtPOBoxNumberNL.Visibility = visHuidigGewoonAbroad

            'en voor de rest alle andere velden in grid (de voor post ook onzichtbaar)

            'NL elementen
            txtDescriptionLocationNL.Visibility = Windows.Visibility.Hidden
            ' With a PO box address the street-level fields are hidden whatever the country.
            txtStreetNameNL.Visibility = Windows.Visibility.Hidden
            txtHouseNumberNL.Visibility = Windows.Visibility.Hidden
            txtHouseNumberAdditionNL.Visibility = Windows.Visibility.Hidden

        Else

            ' Street address: the PO box field is hidden and the street fields follow the country
            ' choice.
            txtPOBoxNumberNL.Visibility = Windows.Visibility.Hidden

            'NL elementen
            txtDescriptionLocationNL.Visibility = visHuidigGewoonAbroad
            txtStreetNameNL.Visibility = visHuidigGewoonAbroad
            txtHouseNumberNL.Visibility = visHuidigGewoonAbroad
            txtHouseNumberAdditionNL.Visibility = visHuidigGewoonAbroad

        End If

        ' Postal code, place, region and country show for a Dutch address whether it is a PO box
        ' or a street address.
        txtPostalCodeNL.Visibility = visHuidigGewoonAbroad
        txtPlaceOfResidenceNL.Visibility = visHuidigGewoonAbroad
        txtNameRegionNL.Visibility = visHuidigGewoonAbroad
        txtCountryName_NL.Visibility = visHuidigGewoonAbroad


        'Abroad

        'Bij postbus adres
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault() = True Then

            ' Same pattern as the Dutch block, now driven by the foreign visibility value.
            txtPOBoxNumberAbroad.Visibility = visHuidigPostbusAbroad

            'en voor de rest alle andere velden in grid (de voor post ook onzichtbaar)

            'Abroad elementen
            txtDescriptionLocationAbroad.Visibility = Windows.Visibility.Hidden
            txtStreetNameAbroad.Visibility = Windows.Visibility.Hidden
            txtHouseNumberAbroad.Visibility = Windows.Visibility.Hidden
            txtHouseNumberAdditionAbroad.Visibility = Windows.Visibility.Hidden
        Else

            ' Street address abroad: the PO box field is hidden and the foreign street fields
            ' follow the country choice.
            txtPOBoxNumberAbroad.Visibility = Windows.Visibility.Hidden

            'Abroad elementen
            txtDescriptionLocationAbroad.Visibility = visHuidigPostbusAbroad
            txtStreetNameAbroad.Visibility = visHuidigPostbusAbroad
            txtHouseNumberAbroad.Visibility = visHuidigPostbusAbroad
            txtHouseNumberAdditionAbroad.Visibility = visHuidigPostbusAbroad

        End If
        ' The shared foreign fields follow only the country choice, mirroring the Dutch shared
        ' fields above.
        txtPostalCodeAbroad.Visibility = visHuidigPostbusAbroad
        txtPlaceOfResidenceAbroad.Visibility = visHuidigPostbusAbroad
        txtNameRegionAbroad.Visibility = visHuidigPostbusAbroad
        txtCountryName_Abroad.Visibility = visHuidigPostbusAbroad

        ' The info texts depend only on the PO box check box, not on the country.
        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault() = True Then
            txtInfoAlgemeenPostbusAdres.Visibility = Windows.Visibility.Visible
            txtInfoAlgemeenGewoonAdres.Visibility = Windows.Visibility.Hidden
            txtInfoAlgemeenLocatieomschrijving.Visibility = Windows.Visibility.Hidden
        Else
            txtInfoAlgemeenPostbusAdres.Visibility = Windows.Visibility.Hidden
            txtInfoAlgemeenGewoonAdres.Visibility = Windows.Visibility.Visible
            txtInfoAlgemeenLocatieomschrijving.Visibility = Windows.Visibility.Visible
        End If


    End Sub

    ''' <summary>
    ''' Takes the country name from the Dutch or foreign country text box, looks up its Alpha3 code
    ''' so the picker can start on it, and opens LandcodePicker as a modal dialog near the mouse. It
    ''' then maps the returned code back to a name and writes that name into the same text box.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim landTextBox As TextBox

        ' The target text box is chosen once here and reused for both reading and writing, so the
        ' foreign check box state at click time decides which field changes.
        If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault() = True Then
            landTextBox = txtCountryName_Abroad
        Else
            landTextBox = txtCountryName_NL
        End If
        Dim sLand As String = landTextBox.Text
        ' Stays empty when the name is empty or not found, and the picker is then constructed with
        ' an empty code.
        Dim sLandcode As String = ""
        Dim Locatie As Point

        If Not sLand = "" Then
            ' Single quotes are doubled to keep the DataTable.Select filter literal intact; a name
            ' containing one apostrophe ends up with two inside the quoted value. Select compares
            ' strings case-insensitively by default, so the exact string test on the next line is
            ' what makes a match count.
            For Each r As DataRow In PMfuncties.PMdtLandCodes.Select("Naam='" & sLand.Replace("'", "''") & "'")
                If r("Naam").ToString = sLand Then
                    sLandcode = r("Alpha3").ToString
                    Exit For
                End If
            Next
        End If

        ' The mouse position relative to the window is converted to screen coordinates. For a
        ' cursor at screen point (500, 400) the picker opens at Left 520, Top 220.
        Locatie = Me.PointToScreen(Mouse.GetPosition(Me))

        Dim LandcodesView As New LandcodePicker(sLandcode)
        With LandcodesView
            .Left = Locatie.X + 20
            .Top = Locatie.Y - 180
            ' The Type=1 row filter is set on the shared table's DefaultView, so it stays in force
            ' on PMdtLandCodes after this dialog closes.
            PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1" 'NL landen
            .lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
        End With

        ' The window is dimmed while ShowDialog blocks and restored once the picker closes.
        Me.Opacity = 0.8
        LandcodesView.ShowDialog()
        Me.Opacity = 1
        ' The picker's sLandcode field is read after the dialog closes. It holds "Annuleren" on
        ' cancel, an Alpha3 code on selection, or an empty string.
        sLandcode = LandcodesView.sLandcode
        ' Reset so that a code not found among the Type=1 rows, or an empty code, writes an empty
        ' country name.
        sLand = ""

        'Indien geannuleerd, sluit onmiddellijk (vandaar segment met enkel Then)
        If sLandcode = "Annuleren" Then
        Else
            'Indien code geselecteerd, zal sLandcode een landcode bevatten, anders leeg zijn
            If Not sLandcode = "" Then

                'Trage maar zekere methode
                For Each r As DataRow In PMfuncties.PMdtLandCodes.Select("Type=1") 'NL landen
                    ' Reverse lookup limited to Type=1 rows; the first row whose Alpha3 equals the
                    ' code supplies the name.
                    If r("Alpha3").ToString = sLandcode Then
                        sLand = r("Naam").ToString
                        Exit For
                    End If
                Next
            End If

            ' Reached for every non-cancel result, so an empty selection clears the country text
            ' box.
            landTextBox.Text = sLand
        End If


    End Sub

    ''' <summary>
    ''' Copies the check box state into bVorigePeriodeOpnemen only while a report is active
    ''' (iActieveRapportage not 0). With no active report, clicking changes nothing in the stored
    ''' flag.
    ''' </summary>
    Private Sub chkVorigePeriodeOpnemen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)


        'Rapportage is actief.
        If Not iActieveRapportage = 0 Then

            'Dit heeft geen nut bij opvragen/tonen gegevens, pas bij afdruk (waar ook meteen opgevraagd wordt)

            bVorigePeriodeOpnemen = CBool(chkVorigePeriodeOpnemen.IsChecked)

        End If

    End Sub

    ''' <summary>
    ''' Opens the previous-period popup at the mouse pointer. With StaysOpen False, a click outside
    ''' the popup closes it again.
    ''' </summary>
    Private Sub cmdAlgemeenVorigePeriode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        PopupVorigePeriode.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupVorigePeriode.StaysOpen = False
        PopupVorigePeriode.IsOpen = True

    End Sub

    ''' <summary>
    ''' Like every LostFocus handler here, this stores the sender in currentTextBox before calling
    ''' CheckDataIndividueleTextBox. The previous-period field is checked against
    ''' virtualPMdtKrediet, with the popup passed in place of a grid.
    ''' </summary>
    Private Sub txtAverageNumberEmployeesVorigePeriode_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        ' The grid and the last argument are Nothing because this field lives in
        ' PopupVorigePeriode, not in a grid.
        CheckDataIndividueleTextBox(virtualPMdtKrediet, Nothing, PopupVorigePeriode, Nothing)

    End Sub

    ''' <summary>
    ''' Same popup pattern as the previous-period button, for the deviating reporting period reason.
    ''' </summary>
    Private Sub cmdAlgemeenRapportageperiodeAfwijkend_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        PopupAlgemeenRapportageperiodeAfwijkend.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True

    End Sub

    ''' <summary>
    ''' The reason field is checked against virtualPMdtAlgemeen, with its popup as the container.
    ''' </summary>
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)

    End Sub

    ''' <summary>
    ''' Opens the zoom window for the reason text, passing the popup that hosts the text box.
    ''' </summary>
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, TextBox), PopupAlgemeenRapportageperiodeAfwijkend)
    End Sub


#End Region

#Region "Balans - Methodes afhandeling UI"

    ''' <summary>
    ''' Balance fields are checked against virtualPMdtBalans, with grdBalans as the container.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Sets the tooltip of the hovered balance text box through the shared current/previous period
    ''' helper.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ZetToolTipTextBoxHuidigeOfVorigePeriode(DirectCast(sender, TextBox))
    End Sub
    ''' <summary>
    ''' A double click opens ToonZoomTordeLixVenster for this text box rather than the popup-based
    ''' ToonZoomVenster used above.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomTordeLixVenster(DirectCast(sender, TextBox))
    End Sub

#End Region

#Region "WenV - Methodes afhandeling UI"

    ''' <summary>
    ''' Income statement fields follow the same order as the balance handler, against
    ''' virtualPMdtWenv and grdWenv.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)

    End Sub

#End Region

#End Region

#Region "PLACEHOLDER - Click Event Methodes Arbeidspapieren: Cirkelgegeven"


#Region "Balans - Click Event Methodes (navigatie)"

    ''' <summary>
    ''' Shared by the four Tallano and Passiva buttons. Going to Passiva scrolls to the fixed offset
    ''' 1815, and going to Tallano scrolls to 0. Focus moves to the button that leads back. A sender
    ''' matching no name scrolls to the top without moving focus.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' DirectCast throws InvalidCastException when the sender is not a Button, so this handler
        ' can only be wired to buttons.
        Dim sender_button As Button = DirectCast(sender, Button)

        'Scrollpositie bepalen
        Dim dHoogtePositie As Double = 0
        ' 1815 is the fixed vertical offset used for the Passiva part of scrBalans.
        Dim dHoogteMaxFoto As Double = 1815


        ' Either Passiva button scrolls down and moves focus to the button that leads back up;
        ' either Tallano button leaves dHoogtePositie at 0.
        If sender_button.Name = cmdBalansTallanoNaarPassiva.Name Or sender_button.Name = cmdBalansTerugNaarPassiva.Name Then
            dHoogtePositie = dHoogteMaxFoto

            cmdBalansPassivaTerugNaarTallano.Focus()

        ElseIf sender_button.Name = cmdBalansPassivaTerugNaarTallano.Name Or sender_button.Name = cmdBalansTerugNaarTallano.Name Then

            cmdBalansTallanoNaarPassiva.Focus()

        End If

        ' Any exception from scrolling is caught and ignored, so a failed scroll leaves the view
        ' where it was.
        Try
            scrBalans.ScrollToVerticalOffset(dHoogtePositie)
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Shared by all Grondslagen navigation buttons, including the Wenv buttons for the result
    ''' section. Each sender name maps to a top-level expander, a text box to focus and an optional
    ''' scroll offset. A sender that matches no name still collapses every expander and scrolls to
    ''' the end.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'INLEIDING
        'Balansonderdeel topicgewijs evenals expander in scroller van Grondslagen bij sluiten andere expanders alvast min of meer
        '   naar juiste scroll height duwen om focus in Grondslagen toe te laten
        tabGrondslagen.Focus()

        ' Here too a non-Button sender throws.
        Dim sender_button As Button = DirectCast(sender, Button)

        Dim voorkeurwaarde As TextBox = Nothing
        Dim expanderwaarde As Expander = Nothing
        ' -1 means no fixed offset, which makes the method scroll to the end; branches without an
        ' offset, such as Vorderingen, rely on this.
        Dim dHoogtePositie As Double = -1

        If sender_button.Name = cmdBalansNaarGrondslagenIva.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtIntangibleAssetsPolicy
            dHoogtePositie = 160

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenMva.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtPropertyPlantEquipmentPolicy
            dHoogtePositie = 250

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenFva.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtFinancialAssetsPolicy
            dHoogtePositie = 325

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtInventoriesPolicy
            dHoogtePositie = 400

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtConstructionContractsPolicy
            dHoogtePositie = 475

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtReceivablesPolicy

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtAccruedIncomePolicy

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtSecuritiesPolicy

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtCashAndCashEquivalentsPolicy

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenTallano.Name Then
            expanderwaarde = expGrondslagenTallano
            voorkeurwaarde = txtAssetsPolicy
            ' Tallano uses offset 0, so the page scrolls to the top.
            dHoogtePositie = 0

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            expanderwaarde = expGrondslagenPassiva
            voorkeurwaarde = txtEquityAndLiabilitiesPolicy
            ' EigenVermogen below uses the same offset 80 as this Passiva branch.
            dHoogtePositie = 80

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then
            expanderwaarde = expGrondslagenPassiva
            voorkeurwaarde = txtEquityPolicy
            dHoogtePositie = 80

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            expanderwaarde = expGrondslagenPassiva
            voorkeurwaarde = txtProvisionsPolicy

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            expanderwaarde = expGrondslagenPassiva
            voorkeurwaarde = txtLiabilitiesNoncurrentPolicy

        ElseIf sender_button.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            expanderwaarde = expGrondslagenPassiva
            voorkeurwaarde = txtLiabilitiesCurrentPolicy


        ElseIf sender_button.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            expanderwaarde = expGrondslagenResultaat
            voorkeurwaarde = txtAccountingPoliciesIncomeStatement
            ' All three result branches with an offset use 150.
            dHoogtePositie = 150

        ElseIf sender_button.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            expanderwaarde = expGrondslagenResultaat
            voorkeurwaarde = txtOperatingIncomePolicy
            dHoogtePositie = 150

        ElseIf sender_button.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then
            expanderwaarde = expGrondslagenResultaat
            voorkeurwaarde = txtOperatingExpensesPolicy
            dHoogtePositie = 150

        ElseIf sender_button.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            expanderwaarde = expGrondslagenResultaat
            voorkeurwaarde = txtShareInResultsParticipatingInterestsPolicy

        ElseIf sender_button.Name = cmdWenvNaarGrondslagenBuitengewoneBaten.Name Then
            expanderwaarde = expGrondslagenResultaat
            voorkeurwaarde = txtExtraordinaryIncomePolicy

        ElseIf sender_button.Name = cmdWenvNaarGrondslagenBuitengewoneLasten.Name Then
            expanderwaarde = expGrondslagenResultaat
            voorkeurwaarde = txtExtraordinaryExpensesPolicy

        End If

        'Alles mag dicht
        'De Expander-kinderen moeten van element stpGrondslagen, zie XAML!
        Dim oChildren As Object

        ' Only direct Expander children of stpGrondslagen are collapsed; expanders nested deeper
        ' keep their state.
        For Each oChildren In stpGrondslagen.Children
            If TypeOf oChildren Is Expander Then
                DirectCast(oChildren, Expander).IsExpanded = False
            End If
        Next

        'Zet volgens commando op true
        If Not expanderwaarde Is Nothing Then
            ' Opened after all the others are collapsed, so exactly one top-level expander ends up
            ' open when a name matched.
            expanderwaarde.IsExpanded = True
        End If


        'Naargelang het pagina-offset, verplaats indien vereist
        If dHoogtePositie <> -1 Then
            ' The offset is applied after the expanders have changed. Example: the Mva button
            ' opens expGrondslagenTallano and scrolls to 250, while Effecten has no offset and
            ' scrolls to the end.
            scrGrondslagen.ScrollToVerticalOffset(dHoogtePositie)
        Else
            scrGrondslagen.ScrollToEnd()
        End If

        'UI
        PMmisc.DoEvents()


        'SHOW PLACE
        If Not voorkeurwaarde Is Nothing Then
            ' Any exception from focusing or selecting is swallowed; Select(0, 0) leaves the caret
            ' at the start with no text selected.
            Try
                voorkeurwaarde.Focus()
                'Oorspronkelijk nodig wegens geselecteerde tekst uit vorige pagina...
                voorkeurwaarde.Select(0, 0)
            Catch ex As Exception

            End Try
        End If


    End Sub
    ''' <summary>
    ''' Works on two levels: a general expander among the children of stpToelichtingBalans, and a
    ''' specific expander inside it. Several buttons share a specific expander: OverlopendeTallano
    ''' opens Vorderingen, while Groepsvermogen and AandeelDerden open EigenVermogen. Offsets work
    ''' as in cmdBalansNaarGrondslagenIva_Click, with -1 scrolling to the end.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        'Grotendeels gekopieerd van cmdBalansNaarGrondslagenIva_Click
        'INLEIDING
        'Balansonderdeel topicgewijs evenals expander in scroller van Toelichting bij sluiten andere expanders alvast min of meer
        '   naar juiste scroll height duwen om focus in Toelichting toe te laten
        tabToelichtingBalans.Focus()

        ' A non-Button sender throws here as well.
        Dim sender_button As Button = DirectCast(sender, Button)

        Dim voorkeurwaarde As TextBox = Nothing
        Dim expanderwaardeAlgemeen As Expander = Nothing
        Dim expanderwaardeSpecifiek As Expander = Nothing
        ' As in the Grondslagen method, -1 leads to ScrollToEnd; this applies to
        ' OnderhandenProjecten, Effecten, LiquideMiddelen, Groepsvermogen, AandeelDerden and
        ' Voorzieningen.
        Dim dHoogtePositie As Double = -1

        If sender_button.Name = cmdBalansNaarToelichtingIva.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansIva
            voorkeurwaarde = txtIntangibleAssetsDisclosure
            dHoogtePositie = 0

        ElseIf sender_button.Name = cmdBalansNaarToelichtingMva.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansMva
            voorkeurwaarde = txtPropertyPlantEquipmentDisclosure
            dHoogtePositie = 0

        ElseIf sender_button.Name = cmdBalansNaarToelichtingFva.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansFva
            voorkeurwaarde = txtFinancialAssetsDisclosure
            dHoogtePositie = 112

        ElseIf sender_button.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansVoorraden
            voorkeurwaarde = txtInventoriesDisclosure
            dHoogtePositie = 150

        ElseIf sender_button.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansOnderhandenProjecten
            voorkeurwaarde = txtConstructionContractsDisclosure

        ElseIf sender_button.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansVorderingen
            voorkeurwaarde = txtReceivablesDisclosure
            dHoogtePositie = 185

        ElseIf sender_button.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansVorderingen
            voorkeurwaarde = txtAccruedIncomeDisclosure
            ' Shares the Vorderingen expander and offset 185 with the previous branch but focuses
            ' a different text box.
            dHoogtePositie = 185

        ElseIf sender_button.Name = cmdBalansNaarToelichtingEffecten.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansEffecten
            voorkeurwaarde = txtSecuritiesDisclosure

        ElseIf sender_button.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansTallano
            expanderwaardeSpecifiek = expToelichtingBalansLiquideMiddelen
            voorkeurwaarde = txtCashAndCashEquivalentsDisclosure

        ElseIf sender_button.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansPassiva
            expanderwaardeSpecifiek = expToelichtingBalansEigenVermogen
            voorkeurwaarde = txtEquityDisclosure
            dHoogtePositie = 40

        ElseIf sender_button.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansPassiva
            expanderwaardeSpecifiek = expToelichtingBalansEigenVermogen
            voorkeurwaarde = txtEquityGroupDisclosure

        ElseIf sender_button.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansPassiva
            expanderwaardeSpecifiek = expToelichtingBalansEigenVermogen
            voorkeurwaarde = txtNoncontrollingInterestDisclosure

        ElseIf sender_button.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansPassiva
            expanderwaardeSpecifiek = expToelichtingBalansVoorzieningen
            voorkeurwaarde = txtProvisionsDisclosure

        ElseIf sender_button.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansPassiva
            expanderwaardeSpecifiek = expToelichtingBalansLanglopendeSchulden
            voorkeurwaarde = txtLiabilitiesNoncurrentDisclosure
            dHoogtePositie = 151

        ElseIf sender_button.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            expanderwaardeAlgemeen = expToelichtingBalansPassiva
            expanderwaardeSpecifiek = expToelichtingBalansKortlopendeSchulden
            voorkeurwaarde = txtLiabilitiesCurrentDisclosure
            dHoogtePositie = 185

        End If

        'Alles mag dicht
        'De Expander-kinderen moeten van element stpToelichtingBalans, zie XAML!
        Dim oChildren As Object

        ' First level: every direct Expander child of stpToelichtingBalans is collapsed.
        For Each oChildren In stpToelichtingBalans.Children
            If TypeOf oChildren Is Expander Then
                DirectCast(oChildren, Expander).IsExpanded = False
            End If
        Next

        Dim objectChildren As Object
        Dim objectChildrenofChildren As Object

        'Zet volgens commando op true
        If Not expanderwaardeAlgemeen Is Nothing Then
            expanderwaardeAlgemeen.IsExpanded = True


            ' Second level: the logical children of the general expander are searched for a
            ' StackPanel, and that panel's direct Expander children are collapsed. If the expander
            ' content is not a StackPanel, its nested expanders are left as they were.
            For Each objectChildren In LogicalTreeHelper.GetChildren(expanderwaardeAlgemeen)
                If TypeOf objectChildren Is StackPanel Then
                    For Each objectChildrenofChildren In DirectCast(objectChildren, StackPanel).Children
                        If TypeOf objectChildrenofChildren Is Expander Then
                            DirectCast(objectChildrenofChildren, Expander).IsExpanded = False
                        End If
                    Next
                End If
            Next

            'Zet volgens commando op true
            If Not expanderwaardeSpecifiek Is Nothing Then
                ' The specific expander is opened only inside the general branch; every matched
                ' sender sets both expanders, so both open together.
                expanderwaardeSpecifiek.IsExpanded = True
            End If
        End If


        'Naargelang het pagina-offset, verplaats indien vereist
        If dHoogtePositie <> -1 Then
            ' Example: the LanglopendeSchulden button opens expToelichtingBalansPassiva and
            ' expToelichtingBalansLanglopendeSchulden, then scrolls to 151.
            scrToelichtingBalans.ScrollToVerticalOffset(dHoogtePositie)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If

        'UI
        PMmisc.DoEvents()


        'SHOW PLACE
        If Not voorkeurwaarde Is Nothing Then
            ' Focus and caret reset as in the Grondslagen method, with exceptions ignored.
            Try
                voorkeurwaarde.Focus()
                'Oorspronkelijk nodig wegens geselecteerde tekst uit vorige pagina...
                voorkeurwaarde.Select(0, 0)
            Catch ex As Exception

            End Try
        End If


    End Sub

#End Region

#Region "W&V - Click Event Methodes (navigatie)"
    ''' <summary>
    ''' Single-level version of the Toelichting navigation for the income statement: one expander in
    ''' stpToelichtingWenv is opened, scrolled to and focused. Only Bedrijfsopbrengsten (0) and
    ''' Bedrijfskosten (40) set an offset; every other button scrolls to the end.
    ''' </summary>
    Private Sub cmdWenvNaarToelichtingNettoOmzet_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' The tab gets focus first, before any expander changes.
        tabToelichtingWenv.Focus()

        'Verdeling verschillende soorten commando's
        Dim sender_button As Button = DirectCast(sender, Button)

        Dim expanderwaardeAlgemeen As Expander = Nothing
        Dim focusControl As TextBox = Nothing
        ' -1 again means scroll to the end.
        Dim dHoogtePositie As Double = -1

        'TITEL & TOELICHTING GEDEELTE BEDRIJFSOPBRENGSTEN

        If sender_button.Name = cmdWenvNaarToelichtingBedrijfsopbrengsten.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvBedrijfsopbrengsten
            focusControl = txtOperatingIncomeDisclosure
            dHoogtePositie = 0

        ElseIf sender_button.Name = cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvBedrijfsopbrengsten
            focusControl = txtPrivateUseOwnBusinessDisclosure

            'TITEL & TOELICHTING GEDEELTE BEDRIJFSKOSTEN
        ElseIf sender_button.Name = cmdWenvNaarToelichtingBedrijfskosten.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvBedrijfskosten
            focusControl = txtOperatingExpensesDisclosure
            dHoogtePositie = 40

            'GEDEELTE RESULTAAT GEWONE BEDRIJFSUITOEFENING

        ElseIf sender_button.Name = cmdWenvNaarToelichtingRentebaten.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            focusControl = txtInterestIncomeRelatedIncomeDisclosure

        ElseIf sender_button.Name = cmdWenvNaarToelichtingRentelasten.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            focusControl = txtInterestExpensesRelatedExpensesDisclosure

        ElseIf sender_button.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening
            focusControl = txtResultBeforeTaxOrdinaryActivitiesDisclosure

            'Naargelang de rechtsvorm een ander element
        ElseIf sender_button.Name = cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening

            ' The text box chosen depends on the legal form. Any value other than these two exact
            ' strings, including an empty one, picks the ordinary-result field. Example: "Naamloze
            ' vennootschap" focuses txtResultAfterTaxOrdinaryActivitiesDisclosure.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                focusControl = txtResultOrdinaryActivitiesDisclosure
            Else
                focusControl = txtResultAfterTaxOrdinaryActivitiesDisclosure
            End If

            'GEDEELTE BUITENGEWOON RESULTAAT
        ElseIf sender_button.Name = cmdWenvNaarToelichtingBuitengewoonResultaat.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvBuitengewoonResultaat
            focusControl = txtResultAfterTaxExtraordinaryItemsDisclosure

            'GEDEELTE TOTAAL RESULTAAT
        ElseIf sender_button.Name = cmdWenvNaarToelichtingResultaatAandeelDerden.Name Then
            'Aandeel derden
            expanderwaardeAlgemeen = expToelichtingWenvResultaat
            ' Shares expToelichtingWenvResultaat with the overview button below and has no offset,
            ' so it scrolls to the end.
            focusControl = txtResultAttributableNoncontrollingInterestDisclosure

            'LAATSTE COMMANDO = OVERZICHT
        ElseIf sender_button.Name = cmdWenvNaarToelichtingResultaat.Name Then
            expanderwaardeAlgemeen = expToelichtingWenvResultaat

            ' Same legal-form rule as above, choosing between the total result and the net result
            ' after tax.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                focusControl = txtTotalResultDisclosure
            Else
                focusControl = txtNetResultAfterTaxDisclosure
            End If

        End If

        'Alles mag dicht
        'De Expander-kinderen moeten van element stpToelichtingWenv, zie XAML!
        Dim oChildren As Object

        ' Only direct Expander children of stpToelichtingWenv are collapsed.
        For Each oChildren In stpToelichtingWenv.Children
            If TypeOf oChildren Is Expander Then
                DirectCast(oChildren, Expander).IsExpanded = False
            End If
        Next


        ' An unmatched sender leaves every expander collapsed.
        If Not expanderwaardeAlgemeen Is Nothing Then
            'Zet volgens commando op true
            expanderwaardeAlgemeen.IsExpanded = True

        End If


        'Naargelang het pagina-offset, verplaats indien vereist
        If dHoogtePositie <> -1 Then
            ' Offset scrolling happens after the expander change, as in the balance methods.
            scrToelichtingWenv.ScrollToVerticalOffset(dHoogtePositie)

        Else
            scrToelichtingWenv.ScrollToEnd()

        End If

        'UI
        PMmisc.DoEvents()


        'SHOW PLACE
        If Not focusControl Is Nothing Then
            ' Focus then clear the selection; exceptions are swallowed as in the other navigation
            ' handlers.
            Try
                focusControl.Focus()
                'Oorspronkelijk nodig wegens geselecteerde tekst uit vorige pagina...
                focusControl.Select(0, 0)
            Catch ex As Exception

            End Try
        End If


    End Sub

#End Region

#End Region

End Class
End Namespace
