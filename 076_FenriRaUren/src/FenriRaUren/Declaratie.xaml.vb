' Handles the events of the time registration window. When the customer, entity, year code, work
' code or tariff code changes, these handlers reload work codes or article prices. They pick a
' tariff code through PMDTfiller.SelecteerJuisteTariefcode in one of three modes, "Werkcode",
' "Persoon" or "Eigen", then recompute the amount label with BerekenBedrag and call GetAfspraakID
' with the caller's name. Shared form state decides which branch runs: priv_bNieuweRegel,
' priv_RegistratieTypeValue, the three tariff checkboxes and the PMdt tables. Other handlers
' select the list row behind a focused cell, keep one appointment ticked, size the expanders and
' store user settings through ConfigService.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

#Region "Combos"

    ''' <summary>
    ''' Article rows only reload article prices. Hour rows take one of two paths. A new row takes
    ''' its tariff mode from the customer's IsWerkcodeTariefDefault flag and ticks the matching
    ''' checkbox. An existing row keeps the mode of whichever checkbox is already ticked and passes
    ''' its own stored TariefcodeID. After that, the company name is filled in, the entity may be
    ''' synced, and the appointment is looked up. The outer Try swallows any failure, so later steps
    ''' are skipped but the cursor is still reset.
    ''' </summary>
    Private Sub cmbKlant_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            Dim sEmailKlant As String

            If priv_bNieuweRegel = True Then
                'dan altijd al de default werkcodes en/of tariefcodes opzoeken
                'of de inhoud van de dataset tblArtikelen opzoeken
                If priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
                    GetGeselecteerdeArtikelPrijzen()
                Else
                    ' The order is: tick the checkbox, reload the work codes or articles, then
                    ' select the tariff. The empty last argument means a new row carries no stored
                    ' tariff code into the selection.
                    If CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "IsWerkcodeTariefDefault")) = True Then
                        chkTariefWerkcode.IsChecked = True
                        GetWerkcodesOfArtikelen()
                        'met het geselecteerde tariefcode key uit de tbl het juiste drukken
                        PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                                  cmbKlant, _
                                                  cmbWerkcode, _
                                                  cmbTariefcode, _
                                                  PMdtTariefCodes, _
                                                  PMdtArtikelenOfWerkcodes, _
                                                  priv_dGekozenDatum, _
                                                  priv_bNieuweRegel, _
                                                  lblBedrag, _
                                                  pub_iPersoonId, _
                                                  "Werkcode", _
                                                  "")
                    Else
                        ' The customer has no work-code default, so the tariff is chosen per
                        ' person.
                        chkTariefPersoneel.IsChecked = True
                        GetWerkcodesOfArtikelen()
                        'met het geselecteerde tariefcode key uit de tbl het juiste drukken
                        PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                                  cmbKlant, _
                                                  cmbWerkcode, _
                                                  cmbTariefcode, _
                                                  PMdtTariefCodes, _
                                                  PMdtArtikelenOfWerkcodes, _
                                                  priv_dGekozenDatum, _
                                                  priv_bNieuweRegel, _
                                                  lblBedrag, _
                                                  pub_iPersoonId, _
                                                  "Persoon", _
                                                  "")
                    End If
                End If
            Else
                'als er een andere klant wordt geselecteerd vooraf de bestaande tariefcode vaststellen
                'en dus die van de huidige van deze en geen andere

                'Dan altijd al de default werkcodes en/of tariefcodes opzoeken
                'of de inhoud van de dataset tblArtikelen opzoeken
                If priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
                    GetGeselecteerdeArtikelPrijzen()
                Else
                    ' The stored tariff code is found by the ID of the row selected in lvwUren.
                    ' For example, ID 42 builds the filter "ID=42" on PMdturen.
                    Dim lID As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID"))
                    Dim sTariefcodeID As String = ""
                    Dim dr As DataRow()
                    dr = PMdturen.Select("ID=" & lID)

                    ' If several rows match, the last usable TariefcodeID wins. The value "-" and
                    ' empty values are skipped, which leaves sTariefcodeID as "" for the selection
                    ' call.
                    For Each row As DataRow In dr
                        If row("TariefcodeID").ToString <> "-" Then
                            If row("TariefcodeID").ToString <> "" Then 'anders word de standaard gelezen tijdens laden
                                sTariefcodeID = row("TariefcodeID").ToString
                            End If
                        End If
                    Next
                    GetWerkcodesOfArtikelen()

                    'met het geselecteerde tariefcode key uit de tbl het juiste drukken
                    If chkTariefWerkcode.IsChecked = True Then
                        ' The mode follows the checkboxes in priority order. Werkcode wins over
                        ' Persoon, and "Eigen" applies when neither is ticked. Each call passes
                        ' the row's stored tariff code so it can be kept.
                        PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                                  cmbKlant, _
                                                  cmbWerkcode, _
                                                  cmbTariefcode, _
                                                  PMdtTariefCodes, _
                                                  PMdtArtikelenOfWerkcodes, _
                                                  priv_dGekozenDatum, _
                                                  priv_bNieuweRegel, _
                                                  lblBedrag, _
                                                  pub_iPersoonId, _
                                                  "Werkcode", _
                                                  sTariefcodeID)
                    ElseIf chkTariefPersoneel.IsChecked = True Then
                        PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                                  cmbKlant, _
                                                  cmbWerkcode, _
                                                  cmbTariefcode, _
                                                  PMdtTariefCodes, _
                                                  PMdtArtikelenOfWerkcodes, _
                                                  priv_dGekozenDatum, _
                                                  priv_bNieuweRegel, _
                                                  lblBedrag, _
                                                  pub_iPersoonId, _
                                                  "Persoon", _
                                                  sTariefcodeID)
                    Else
                        PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                                  cmbKlant, _
                                                  cmbWerkcode, _
                                                  cmbTariefcode, _
                                                  PMdtTariefCodes, _
                                                  PMdtArtikelenOfWerkcodes, _
                                                  priv_dGekozenDatum, _
                                                  priv_bNieuweRegel, _
                                                  lblBedrag, _
                                                  pub_iPersoonId, _
                                                  "Eigen", _
                                                  sTariefcodeID)
                    End If
                End If
            End If

            'Vullen van de bedrijfsnaam van de klant
            sEmailKlant = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "BedrijfsNaam")
            ' Copies the selected customer's BedrijfsNaam column into the text box. The variable
            ' name does not match the value it holds.
            If sEmailKlant <> "" Then
                txtKlantBedrijfsNaam.Text = sEmailKlant
            Else
                txtKlantBedrijfsNaam.Text = ""
            End If

            'Een koppeling naar de entiteit van deze klant
            If priv_bDefaultEntiteit_is_KlantJN = True Then
                ' Runs only when the default entity should follow the customer. The customer's
                ' RelatieID is looked up in tblNAW. For example, 17 gives the filter
                ' "RelatieID=17" and returns its Entiteit.
                Dim iRelatieId As Integer
                iRelatieId = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID"))
                Dim iEntiteitId As Integer = CInt(_database.GetValue("Entiteit", "tblNAW", "RelatieID=" & iRelatieId))
                ' A result of 0 is treated as "no linked entity", and the current entity choice is
                ' left alone.
                If iEntiteitId <> 0 Then
                    'wijzig alleen wanneer er een afwijking is met de huidige keuze
                    If CInt(cmbEntiteit.SelectedValue) <> iEntiteitId Then
                        cmbEntiteit.SelectedValue = iEntiteitId
                    End If
                End If
            End If

            Try
                'providerId uit aangevinkt setten in de registratie
                GetAfspraakID("cmbKlant_SelectionChanged")
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        ' Placed after the outer Try so the cursor is reset even when the handler failed part-way.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Shows the Entiteit column of the selected entity as its description, then refreshes the
    ''' appointment link. Failures in GetAfspraakID are swallowed, and the cursor is always reset
    ''' afterwards.
    ''' </summary>
    Private Sub cmbEntiteit_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim sEmailEntiteit As String

        'Vullen van de omschrijving van de Entiteit
        sEmailEntiteit = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "Entiteit")
        If sEmailEntiteit <> "" Then
            txtEntiteitOmschrijving.Text = sEmailEntiteit
        Else
            txtEntiteitOmschrijving.Text = ""
        End If

        Try
            'providerId uit aangevinkt setten in de registratie
            GetAfspraakID("cmbEntiteit_SelectionChanged")
        Catch ex As Exception
        End Try

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub cmbAfdelingFunctie_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub

    ''' <summary>
    ''' A year-code change only refreshes the appointment link and resets the cursor; it does not
    ''' touch tariffs or amounts.
    ''' </summary>
    Private Sub cmbJaarcode_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            'providerId uit aangevinkt setten in de registratie
            GetAfspraakID("cmbJaarcode_SelectionChanged")
        Catch ex As Exception
        End Try

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#Region "Werkcodes en tarieven"
    ''' <summary>
    ''' Opens the work-code picker as a modal dialog under a wait cursor and copies back the chosen
    ''' code. Mouse.OverrideCursor forces the wait cursor over the whole application until it is set
    ''' back to Nothing at the end.
    ''' </summary>
    Private Sub imgWerkcodeZoeken_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim KiesData As New WerkcodeSelectionWindow

        ' Gives the picker a reference to this window.
        KiesData.parentFormKiesWerkcodes = Me

        'niet geselecteerd, dus een ander formulier openen
        If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
            ' Only direct hour rows pass the chosen date as a query string, along with whether
            ' work-code validity applies. Validity applies when the Werkcode tariff checkbox is
            ' ticked. Other row types open the picker in non-direct mode.
            Dim sGeselecteerdeDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
            KiesData.pub_sGeselecteerdeDatum = sGeselecteerdeDatum
            KiesData.pub_bDirect = True
            If chkTariefWerkcode.IsChecked = True Then
                KiesData.pub_bDirectWerkcodeGeldigheid = True
            Else
                KiesData.pub_bDirectWerkcodeGeldigheid = False
            End If
        Else
            KiesData.pub_bDirect = False
        End If

        ShowInTaskbar = True
        ' ShowDialog blocks until the picker closes, so pub_sWerkcode is read only after the user
        ' has chosen or cancelled.
        KiesData.ShowDialog()

        'gekozen werkcode overnemen
        If KiesData.pub_sWerkcode <> "" Then
            cmbWerkcode.SelectedValue = KiesData.pub_sWerkcode
        End If

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the tooltip on every mouse move, so it always shows the Omschrijving of the current
    ''' selection.
    ''' </summary>
    Private Sub cmbWerkcode_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseEventArgs)
        Dim sOmschrijving As String
        sOmschrijving = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Omschrijving")

        cmbWerkcode.ToolTip = "Omschrijving: '" & sOmschrijving & "'"

    End Sub

    ''' <summary>
    ''' For direct hour rows, the tariff is reselected and the amount recomputed. Article rows
    ''' reload their prices instead. Both row types then refresh the subcode button, the description
    ''' and the appointment link.
    ''' </summary>
    Private Sub cmbWerkcode_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        'Nu bij de werkcode wijziging...
        If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
            ' GetValueOrDefault treats an undetermined checkbox as unticked. A ticked own-tariff
            ' box leaves the user's tariff code in place and only recomputes the amount.
            If Not chkTariefEigen.IsChecked.GetValueOrDefault() Then
                If chkTariefWerkcode.IsChecked = True Then
                    PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                              cmbKlant, _
                                              cmbWerkcode, _
                                              cmbTariefcode, _
                                              PMdtTariefCodes, _
                                              PMdtArtikelenOfWerkcodes, _
                                              priv_dGekozenDatum, _
                                              priv_bNieuweRegel, _
                                              lblBedrag, _
                                              pub_iPersoonId, _
                                              "Werkcode", _
                                              "")
                Else
                    PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                              cmbKlant, _
                                              cmbWerkcode, _
                                              cmbTariefcode, _
                                              PMdtTariefCodes, _
                                              PMdtArtikelenOfWerkcodes, _
                                              priv_dGekozenDatum, _
                                              priv_bNieuweRegel, _
                                              lblBedrag, _
                                              pub_iPersoonId, _
                                              "Persoon", _
                                              "")
                End If
            End If

            Try
                ' Any conversion failure blanks lblBedrag instead of showing a stale amount.
                ' Examples are an unselected tariff or a txtUren text such as "" that CDec cannot
                ' parse. CDec parses using the current culture.
                Dim decTempTariefcode As Decimal = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Uurtarief"))
                BerekenBedrag(CDec(txtUren.Text), decTempTariefcode, False)
            Catch ex As Exception
                lblBedrag.Text = ""
            End Try
        ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
            Try
                GetGeselecteerdeArtikelPrijzen()
            Catch ex As Exception
                lblBedrag.Text = ""
            End Try
        End If

        ConfigureerSubsKnop(True)
        Dim sOmschrijving As String
        sOmschrijving = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Omschrijving")
        If sOmschrijving <> "" Then
            txtWerkcodeOmschrijving.Text = sOmschrijving
        Else
            txtWerkcodeOmschrijving.Text = ""
        End If

        Try
            'providerId uit aangevinkt setten in de registratie
            GetAfspraakID("cmbWerkcode_SelectionChanged")
        Catch ex As Exception
        End Try

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#Region "SubCodes"
    ''' <summary>
    ''' The popup opens at the mouse position, and only when the selected work code has subcodes
    ''' (priv_HasSubs). StaysOpen keeps it open on clicks elsewhere. It closes on a second click or
    ''' when the mouse leaves it.
    ''' </summary>
    Private Sub imgSubs_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        If priv_HasSubs = True Then
            If PopupSubs.IsOpen = False Then
                PopupSubs.Placement = Primitives.PlacementMode.Mouse
                PopupSubs.IsOpen = True
                PopupSubs.StaysOpen = True
            Else
                PopupSubs.IsOpen = False
            End If
        End If
    End Sub

    Private Sub PopupSubs_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs)
        PopupSubs.IsOpen = False
    End Sub

#End Region

#Region "Tariefcode cmb"
    Private Sub cmbTariefcode_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseEventArgs)
        ' The hourly rate is shown in the tooltip only when App.IsTarievenZichtbaarAllowed permits
        ' it. Otherwise the tooltip is left as it was.
        If App.IsTarievenZichtbaarAllowed Then
            Dim sUurtarief As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "UurtariefDecimaal")

            Try
                cmbTariefcode.ToolTip = "Uurtarief = " & sUurtarief
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hours are rounded to two decimals through the "{0:#0.00}" format before the amount is
    ''' computed. For example, "1.256" becomes "1.26" and then 1.26D. Both the formatting and the
    ''' parsing use the current culture. On failure the label keeps its previous text, unlike in the
    ''' work-code handler.
    ''' </summary>
    Private Sub cmbTariefcode_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        'tariefcode gekozen, maak een bedrag met Decimalen
        Try
            Dim decTempTariefcode As Decimal = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Uurtarief"))
            Dim decUren As Decimal = CDec(String.Format("{0:#0.00}", Convert.ToDouble(txtUren.Text)))
            BerekenBedrag(decUren, decTempTariefcode, False)
        Catch ex As Exception
            'gewoonweg geen bedrag
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as the tariff-code handler, using the article's Eenheidsprijs as the
    ''' rate. The third argument is True here and False for hourly tariffs.
    ''' </summary>
    Private Sub cmbArtikelPrijs_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        'Prijs gekozen, maak een bedrag met Decimalen
        Try
            Dim decEenheidsPrijs As Decimal = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelPrijs), "Eenheidsprijs"))
            Dim decUren As Decimal = CDec(String.Format("{0:#0.00}", Convert.ToDouble(txtUren.Text)))
            BerekenBedrag(decUren, decEenheidsPrijs, True)
        Catch ex As Exception
            'gewoonweg geen bedrag
        End Try
    End Sub
    ''' <summary>
    ''' The amount and visibility are recomputed from whichever tariff checkbox is ticked, not from
    ''' this one alone. The current work code is read first because GetWerkcodesOfArtikelen reloads
    ''' the list, and it is restored afterwards if it still exists there.
    ''' </summary>
    Private Sub chkTariefWerkcode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")

        GetWerkcodesOfArtikelen()

        'nu voorafgaand bestaande werkcode terughalen
        If sWerkcode <> "" Then
            cmbWerkcode.SelectedValue = sWerkcode
        End If

        If cmbWerkcode.SelectedValue IsNot Nothing Then
            ' Only person mode selects a tariff here. If that selection finds none, it falls back
            ' to priv_sStandaardTariefCode, but only after IsPersoonTariefcodeOK approves it.
            If chkTariefPersoneel.IsChecked = True Then
                'LET OP!!!
                'Deze routine wordt ook tijdens zoeken aangeroepen, geen messagebox plaatsen!

                PMDTfiller.SelecteerJuisteTariefcode(_database, _
                                                  cmbKlant, _
                                                  cmbWerkcode, _
                                                  cmbTariefcode, _
                                                  PMdtTariefCodes, _
                                                  PMdtArtikelenOfWerkcodes, _
                                                  priv_dGekozenDatum, _
                                                  priv_bNieuweRegel, _
                                                  lblBedrag, _
                                                  pub_iPersoonId, _
                                                  "Persoon", _
                                                  "")
                'vervolg om verantwoord een uurtarief op te halen naar deze nieuwe persoonscode (niet de standaard)
                'sla een eventueel opgetreden foutmelding over: dit zou echt niet moeten kunnen optreden
                If cmbTariefcode.SelectedValue = Nothing OrElse cmbTariefcode.SelectedValue = "" Then
                    'Controle op geldigheid van standaarduurtarief
                    If IsPersoonTariefcodeOK() = True Then
                        'standaard uurtarief terughalen
                        cmbTariefcode.SelectedValue = priv_sStandaardTariefCode
                    End If
                End If

                ' In VB's late-bound comparison, Nothing equals an empty string, so an unselected
                ' combo also skips the amount calculation.
                If cmbTariefcode.SelectedValue <> "" Then
                    'tariefcode gekozen, maak een bedrag met Decimalen
                    Dim decTempTariefcode As Decimal = Nothing

                    ' decTempTariefcode starts at Nothing, which is 0 for a Decimal. If the
                    ' Uurtarief read fails, BerekenBedrag still runs with a rate of 0.
                    Try
                        decTempTariefcode = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Uurtarief"))
                    Catch ex As Exception
                    End Try

                    Try
                        BerekenBedrag(CDec(txtUren.Text), decTempTariefcode, False)
                    Catch ex As Exception
                        lblBedrag.Text = ""
                    End Try
                End If
            End If
        End If

        ' The tariff combo and its label are shown only in own-tariff mode. Hidden, unlike
        ' Collapsed, keeps their layout space, so the form does not shift.
        If chkTariefEigen.IsChecked = True Then
            cmbTariefcode.Visibility = System.Windows.Visibility.Visible
            lblTariefcode.Visibility = System.Windows.Visibility.Visible
        Else
            cmbTariefcode.Visibility = System.Windows.Visibility.Hidden
            lblTariefcode.Visibility = System.Windows.Visibility.Hidden
        End If
    End Sub

#End Region

#Region "Storyline in Listview"

#Region "Ich möchte getting Focus für listitem, of listview business oplossen"

    ''' <summary>
    ''' Walks up the visual tree from the focused text box, first to its ListViewItem and then to
    ''' the owning ListView, and selects that item's Content. This makes the edited row the current
    ''' selection, which LostFocus reads. If either walk reaches the root, the resulting Nothing
    ''' causes an exception that is swallowed.
    ''' </summary>
    Private Sub txtColExtraOmschrijving_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        'selecteer de TimeRow ook
        Try
            Dim dpObject As DependencyObject = sender
            While dpObject IsNot Nothing AndAlso TypeOf dpObject IsNot ListViewItem
                dpObject = Windows.Media.VisualTreeHelper.GetParent(dpObject)
            End While
            Dim myItem As ListViewItem = dpObject

            'nog een keer verder naar boven de view vinden
            While dpObject IsNot Nothing AndAlso TypeOf dpObject IsNot ListView
                dpObject = Windows.Media.VisualTreeHelper.GetParent(dpObject)
            End While
            Dim myView As ListView = dpObject
            myView.SelectedItem = myItem.Content
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the selected lvwUren row, which GotFocus selected, and mirrors its ExtraOmschrijving
    ''' into both the main text box and the popup text box so they stay equal.
    ''' </summary>
    Private Sub txtColExtraOmschrijving_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim sText As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ExtraOmschrijving").ToString
        txtExtraOmschrijving.Text = sText
        txtExtraOmschrijvingInPopUp.Text = sText
    End Sub

#End Region

#End Region

#Region "Afspraken van vandaag"

    ''' <summary>
    ''' The height is fixed at 24 when collapsed and 165 when expanded. The IsExpanded checks make
    ''' each handler act only in its own state.
    ''' </summary>
    Private Sub expAfsprakenVandaag_Collapsed(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If expAfsprakenVandaag.IsExpanded = False Then
            expAfsprakenVandaag.Height = 24
        End If
    End Sub
    Private Sub expAfsprakenVandaag_Expanded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If expAfsprakenVandaag.IsExpanded = True Then
            expAfsprakenVandaag.Height = 165
        End If
    End Sub


    ''' <summary>
    ''' Uses the same visual-tree walk as the description cell, here for the checkbox in the
    ''' appointments list. Focus normally arrives at mouse-down, before Click fires, so
    ''' chkAangevinkt_Click reads the row that was clicked.
    ''' </summary>
    Private Sub chkAangevinkt_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        'selecteer de TimeRow ook
        Try
            Dim dpObject As DependencyObject = sender
            While dpObject IsNot Nothing AndAlso TypeOf dpObject IsNot ListViewItem
                dpObject = Windows.Media.VisualTreeHelper.GetParent(dpObject)
            End While
            Dim myItem As ListViewItem = dpObject

            'nog een keer verder naar boven de view vinden
            While dpObject IsNot Nothing AndAlso TypeOf dpObject IsNot ListView
                dpObject = Windows.Media.VisualTreeHelper.GetParent(dpObject)
            End While
            Dim myView As ListView = dpObject
            myView.SelectedItem = myItem.Content
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Behaves like a radio button. Only rows whose AfspraakID matches the selected row are set to
    ''' Aangevinkt True; all others become False. If AfspraakIDs are duplicated, every matching row
    ''' is ticked. The variable sProviderID holds the AfspraakID.
    ''' </summary>
    Private Sub chkAangevinkt_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim sProviderID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAfsprakenVandaag), "AfspraakID").ToString

        For Each drRow As DataRow In PMdtAfsprakenMatches.Rows
            If drRow("AfspraakID").ToString = sProviderID Then
                drRow("Aangevinkt") = True
            Else
                drRow("Aangevinkt") = False
            End If
        Next
        ' AcceptChanges commits the flags, so these rows do not stay marked as modified in the
        ' table.
        PMdtAfsprakenMatches.AcceptChanges()

    End Sub
#End Region

#Region "UITKLAPPEN INSTELLINGEN"

    ''' <summary>
    ''' The expander is 126 by 24 when collapsed and 800 by 380 when expanded.
    ''' </summary>
    Private Sub expInstellingen_Collapsed(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If expInstellingen.IsExpanded = False Then
            expInstellingen.Width = 126
            expInstellingen.Height = 24
        End If
    End Sub
    Private Sub expInstellingen_Expanded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If expInstellingen.IsExpanded = True Then
            expInstellingen.Width = 800
            expInstellingen.Height = 380
        End If
    End Sub


    ''' <summary>
    ''' Both customer-type checkboxes share this handler, which tells them apart by the sender's
    ''' Name. Unticking one ticks the other, so after a click at least one of the two is ticked.
    ''' </summary>
    Private Sub chkKlantenOrganisaties_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim chkBox As CheckBox = sender
        If chkBox.Name = "chkKlantenOrganisaties" Then
            If chkBox.IsChecked = Not True Then
                chkKLantenParticulieren.IsChecked = True
            End If
        Else
            If chkBox.IsChecked = Not True Then
                chkKlantenOrganisaties.IsChecked = True
            End If
        End If

        Dim iKlantenType As Integer = 0

        ' AndAlso binds tighter than OrElse, so "both ticked" or "both unticked" maps to Beide.
        ' Only organisations maps to Organisaties, and only private persons maps to Particulieren.
        If chkKlantenOrganisaties.IsChecked = True _
        AndAlso chkKLantenParticulieren.IsChecked = True _
        OrElse (chkKlantenOrganisaties.IsChecked = False _
                AndAlso chkKLantenParticulieren.IsChecked = False) Then
            iKlantenType = KlantenType.Beide
            priv_KlantenTypeValue = KlantenType.Beide
        ElseIf chkKlantenOrganisaties.IsChecked = True _
        AndAlso chkKLantenParticulieren.IsChecked = False Then
            iKlantenType = KlantenType.Organisaties
            priv_KlantenTypeValue = KlantenType.Organisaties
        ElseIf chkKlantenOrganisaties.IsChecked = False _
        AndAlso chkKLantenParticulieren.IsChecked = True Then
            iKlantenType = KlantenType.Particulieren
            priv_KlantenTypeValue = KlantenType.Particulieren
        End If

        ' The type is stored as an Integer under "PM-Record"/"frmDagRegistratie"/"KlantenType"
        ' before the customers and day lines are reloaded with the new filter.
        BRANODEX.Configuration.ConfigService.Current.SetVariable(Of Integer)("PM-Record", "frmDagRegistratie", "KlantenType", iKlantenType)

        GetKlanten()
        GetDagregelsQuery()
    End Sub

    ''' <summary>
    ''' The time step is 15 when chk15Min is ticked, 6 when only chk6Min is ticked, and 1 otherwise.
    ''' If both are ticked, 15 wins. The value is saved under the "Minuten" key.
    ''' </summary>
    Private Sub chk15Min_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim iMinuten As Integer = 1

        If chk15Min.IsChecked = True Then
            iMinuten = 15
        ElseIf chk6Min.IsChecked = True Then
            iMinuten = 6
        End If

        BRANODEX.Configuration.ConfigService.Current.SetVariable(Of Integer)("PM-Record", "frmDagRegistratie", "Minuten", iMinuten)
    End Sub
    ''' <summary>
    ''' The piece step is 5 when chk05stuks is ticked and 1 otherwise, saved under the "Stuks" key
    ''' of the same configuration section.
    ''' </summary>
    Private Sub chk05stuks_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim iStuks As Integer = 1

        If chk05stuks.IsChecked = True Then
            iStuks = 5
        End If

        BRANODEX.Configuration.ConfigService.Current.SetVariable(Of Integer)("PM-Record", "frmDagRegistratie", "Stuks", iStuks)
    End Sub
#End Region

End Class
End Namespace
