Imports System.Data.SqlClient
Imports PM.Files
Imports BRANODEX.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Microsoft.Reporting.WinForms
Imports BRANODEX.Services

Partial Public Class PersonnelCardWindow
    Inherits Window

    Private Sub chkInactief_Click(sender As Object, e As RoutedEventArgs)

        If CheckWijzigingenJN("") = False Then

            ' When the user keeps the unsaved changes, the checkboxes are put back to the active
            ' state and the click is swallowed, so the list is not refilled.
            chkActief.IsChecked = True
            chkInactief.IsChecked = False
            e.Handled = True
            Exit Sub

        End If

        ''' Vulling personeelslijst
        Call VulPersoneelLijst()

        ' The list is refilled in both directions; the card is reloaded only when switching to
        ' inactive.
        If chkInactief.IsChecked = True Then
            txtInactief.Visibility = Windows.Visibility.Visible
            AddHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged
            Call VulPersoneelsKaart()
        End If
    End Sub

    ''' <summary>
    ''' Uitvoering na tab order events op de tab controls
    ''' </summary>
    Private Sub tbCtrl_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)

        ''' wat te doen wanneer de tab ID wordt geopend
        If tbCtrl.SelectedIndex = 2 Then
            ' The branches depend on tab position: ID is index 2, Verlof 5, Dossier 6. Reordering
            ' or inserting tabs changes which setup runs. Index 0, which the error paths switch
            ' back to, matches no branch.
            tabIDGotFocus()

        ''' wat te doen wanneer de tab Verlof wordt geopend
        ''' Hierbij is deze routine opgesplitst is tweeen: 1) te handelen bij eerste keer openen tab, 2) alle andere keren
        ElseIf tbCtrl.SelectedIndex = 5 Then
            tabVerlofGotFocus()

        ''' wat te doen wanneer de tab Dossier wordt geopend
        ElseIf tbCtrl.SelectedIndex = 6 Then
            tabDossierGotFocus()
        End If

    End Sub


    ''' <summary>
    ''' Initialisatie van de ID-tab, dit zijn alleen acties die tijdens het gotfocus event moeten gebeuren vanwege problemen tijdens initialisatie
    ''' </summary>
    Private Sub tabIDGotFocus()

        ' The flag is cleared only after a successful setup. When the path is missing, the method
        ' leaves early with the flag still True, so the check and message repeat on every visit.
        If pub_bTabIDEersteKeerGotFocus = True Then

            ''' •• Test of het personeelsdossier pad is geconfigureerd (is configureerbaar in het Management Startscherm)
            '''    Als het niet is geconfigureerd/geinstalleerd, kan dit tabblad niet worden geopend
            If pub_sPersDos = "" Then

                Call PMmisc.msgBoxError(
                    "Er is geen of een onjuist pad in de database geregistreerd voor het personeelsdossier!" & _
                    Environment.NewLine & Environment.NewLine & _
                    "Het instellen van de locatie voor het personeelsdossier doet u als volgt: start PM-UpdateManager (met de juiste gebruikersrechten) op en druk op de knop Configuratie. Vervolgens kiest u het gewenste pad." & _
                    Environment.NewLine & Environment.NewLine & _
                    "Het tabblad kan thans niet worden geopend.", "", Nothing)

                tbCtrl.SelectedIndex = 0
                txtNaamPersoneel.Focus()

                Exit Sub
            End If

            ''' •• Actualiseren document-knop-tekst
            Call ActualiserenPDF_v804()

            ''' •• Actualiseren pdf as-scan-knop + be-/ontgrendelen personeelskaart
            Call ConfigureerPDFbutton("")

            ''' •• Focus eerste input-element
            dpDatumInDienst.Focus()

            '''••• Wissel van instatus na initialisaite van ID-tab
            pub_bTabIDEersteKeerGotFocus = False
        End If
    End Sub


    ''' <summary>
    ''' Initialisatie van de verlof-tab, dit zijn acties die bij het openen van de tab en de afzonderlijke andere items worden gevalideerd/gecontroleerd
    ''' </summary>
    Private Sub tabVerlofGotFocus()

        ''' Eerste Keer gevuld sequentie, dit wil zeggen wanneer acties zijn gemoeid bij het openen van de tab vanwege pre-initialisaite en sequentie-eisen
        If pub_bTabVerlofEersteKeerGotFocus = True Then

            '''•••• Handling verlofoverzicht optie instellingen
            If optPlanning.IsChecked Then
                ' The planning view does not allow ZV. A checked ZV is moved to all leave types
                ' before it is disabled, so no disabled option stays selected.
                If optZV.IsChecked Then
                    optAlleVerlofTypen.IsChecked = True
                    optZV.IsChecked = False
                End If
                optZV.IsEnabled = False
            Else
                optZV.IsEnabled = True
            End If

            '''•••• Handling rechten/print optie instellingen van listview
            ''' Vul de publieke var pub_iTabVerlofVerlofVerantwoordelijke met het ID van de verlofverantwoordelijke
            pub_iTabVerlofVerlofVerantwoordelijke = CInt(cmbVerlofVerantw.SelectedValue)

            ''' Wanneer de gebruiker niet de verlofveratwoordelijke is ....
            ''' - disableren knop Verlof Plannen
            If Not pub_iTabVerlofVerlofVerantwoordelijke = App.PersoonID Then
                ' Only the person chosen as leave responsible may plan leave on this card.
                cmdVerlofPlannen.IsEnabled = False
            Else
                cmdVerlofPlannen.IsEnabled = True
            End If

            ''' •••• Handling aanvragen verlof
            ''' - disable Nieuw Verlof Aanvragen als personeelslid is niet gelijk met PersoneelsID, dit komt door de bewerkstelligen dat aanvragen alleen kan vanuit eigen dossier.
            ''' - dit is tevens het moment van disableren knop  Verlof Aanvragen als er niet een verlof verantwoordelijke is gekozen in de combobox
            If Not App.PersoneelsID.ToString = sPersoneelsID OrElse pub_iTabVerlofVerlofVerantwoordelijke = Nothing Then
                ' For an Integer, comparing with Nothing means comparing with 0. CInt of an empty
                ' SelectedValue also gives 0, so with no responsible person chosen the request
                ' button is disabled, and it is disabled as well on any card other than the user's
                ' own.
                cmdVerlofAanvragen.IsEnabled = False
            Else
                cmdVerlofAanvragen.IsEnabled = True
            End If

            '''•••• Vul Verlof (tab)
            Call GetVerlofGegevens()
            'Vul listview verlofaanvragen
            Call VulVerlofAanvraagLijst()

            'Vul Verlof Schema
            Call VulVerlofSchema()

            ''' Reset state first time gotfocus
            pub_bTabVerlofEersteKeerGotFocus = False
        End If

        ''' Dit is de 'van alles tegelijk' routine die bij elke op de tab-gotfocus, wordt uitgevoerd
        '''- Functieknoppen disablen/enablen
        ConfigureerFunctieknoppenVerlofAanvragenLijst()

    End Sub


    ''' <summary>
    ''' Initialisatie van de Dossier-tab, dit zijn acties die bij het openen van de tab moeten worden gevalideerd/gecontroleerd
    ''' </summary>
    Private Sub tabDossierGotFocus()

        ' Both early exits below leave the flag True, so each later visit checks the path and
        ' permission again.
        If pub_bTabDossierEersteKeerGotFocus = True Then
            '''•••• Test of het dossier wel is geconfigureerd/geinstalleerd, als het niet is geconfigureerd/geinstalleerd kan dit tabblad niet worden geopend
            If pub_sPersDos = "" Then
                ' The tab is disabled, not just left, while no dossier path is configured.
                tabDossier.IsEnabled = False

                Call PMmisc.msgBoxError(
                    "Er is geen of een onjuist pad in de database geregistreerd voor het personeelsdossier!" & _
                    Environment.NewLine & Environment.NewLine & _
                    "Het instellen van de locatie voor het personeelsdossier doet u als volgt: start PM-UpdateManager (met de juiste gebruikersrechten) op en druk op de knop Configuratie. Vervolgens kiest u het gewenste pad." & _
                    Environment.NewLine & Environment.NewLine & _
                    "De dossier-tab kan niet worden geopend.", "", Nothing)

                tbCtrl.SelectedIndex = 0
                txtNaamPersoneel.Focus()

                Exit Sub
            End If

            ''' •• Alleen de Beheerder mag het personeelsdossier van anderen openen

            If pub_bBeheerder = False Then

                ' A non-manager may open only their own dossier. For anyone else the tab is
                ' disabled and the card returns to the first tab without a message.
                If Not App.PersoneelsID = txtPersoneelsId.Text Then
                    tbCtrl.SelectedIndex = 0
                    txtNaamPersoneel.Focus()
                    tabDossier.IsEnabled = False
                    Exit Sub
                End If
            End If

            ''' •• Actualiseren document-knop-tekst
            Call ActualiserenPDF_v804()

            ''' •••• Vul personeelsdossier treeview
            Call Vul_tvPersDossier()

            ''' Reset state first time gotfocus
            pub_bTabDossierEersteKeerGotFocus = False
        End If

    End Sub


    ''' <summary>
    ''' Dit is de Gotfocus handler van cmbPersoneel hiermee wordt getoetst of iets is gewijzigd/veranderd op/in de personeelskaart
    ''' </summary>
    Private Sub cmbPersoneel_GotFocus(sender As Object, e As RoutedEventArgs)

        ' Checked only when focus arrives with the list open. When the check returns True the list
        ' is opened again so the user can still pick.
        If cmbPersoneel.IsDropDownOpen = True Then
            If CheckWijzigingenJN("combo") = True Then
                cmbPersoneel.IsDropDownOpen = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wisselt van personeelslid nadat is gekozen in een combobox
    ''' </summary>
    Private Sub cmbPersoneel_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ''' Vulling personeelskaart
        Call VulPersoneelsKaart()
    End Sub

    ''' <summary>
    ''' Selecter open volgende personeelslid in de personeelsselectielijst
    ''' </summary>
    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)

        ''' Bij aanwezigheid van wijzigingen, vraag eerst naar opslaan wijzigingen
        If CheckWijzigingenJN("") = False Then
            e.Handled = True
            Exit Sub
        End If

        Dim iIndex As Integer = cmbPersoneel.SelectedIndex
        ' The change check runs here because the SelectionChanged handler loads the new card
        ' without checking.
        cmbPersoneel.SelectedIndex = iIndex + 1
    End Sub

    ''' <summary>
    ''' Selecter open vorige personeelslid in de personeelsselectielijst
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)

        ''' Bij aanwezigheid van wijzigingen, vraag eerst naar opslaan wijzigingen
        If CheckWijzigingenJN("") = False Then
            e.Handled = True
            Exit Sub
        End If

        Dim iIndex As Integer = cmbPersoneel.SelectedIndex
        ' At the first entry, or with nothing selected (-1), the selection stays as it is.
        If iIndex <= 0 Then
            Exit Sub
        Else
            ''' Wanneer dit blok wordt bereikt is een andere personeelslid uit de combobox geselecteerd
            cmbPersoneel.SelectedIndex = iIndex - 1
        End If
    End Sub

    ''' <summary>
    ''' Dit event handelt het zoomen van foto's
    ''' </summary>
    Private Sub imgPersoneel_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)

        '''   Ander soort popup die afhankelijk of muiswaarden muisrand niet overlapt door popup
        PopupFoto.Placement = Primitives.PlacementMode.Mouse
        ' Opens at the mouse position and shows the same image source larger.
        PopupFoto.IsOpen = True
        imgPhotoLarge.Source = imgPersoneel.Source
    End Sub

    Private Sub imgPersoneel_MouseWheel(sender As Object, e As MouseWheelEventArgs)
    End Sub


    ''' <summary>
    ''' Dit is het Lostfocus event van de veldloze voornaam en achternaam
    ''' </summary>
    Private Sub txtNaamPersoneel_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)

        ' The salutation and label are rebuilt whenever a name field loses focus.
        Call NaamConcatenatie()

    End Sub

    Private Sub chkMan_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        '''  Wijzig de geslacht radiobutton met de M van man via het event met clickkeuze
        Call Edit_PMdtMedewerker_From_RadioButtons()

    End Sub

    Private Sub txtNaamPartner_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)

        Call NaamConcatenatie()

    End Sub

    Private Sub cmdNaamBijwerken_Click(sender As Object, e As RoutedEventArgs)

        Call NaamveldBijwerken()

    End Sub

    Private Sub cmdNaamBijwerken_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)

        cmbVoorvoegsels.Focus()

    End Sub


    ''' <summary>
    ''' Routine die de naam van het personeelslid en van de partner opbouwt uit de naamvelden en de naamvelden op het formulier bijwerkt.
    ''' </summary>
    Private Sub NaamveldBijwerken()

        ''' Naamconstructie van het Personeelslid
        Dim FullName As String = ""


        '''••• RoepNaam
        If txtRoepnaam.Text <> "" Then FullName = txtRoepnaam.Text


        '''••• TusSen-
        If txtTussenvoegsels.Text <> "" Then

            '''  Geen roepnaam dan begint naam met hoofdletter anders gebruikelijk kleine letter
            If FullName = "" Then
                ' The If guarantees at least one character, so Substring(0, 1) cannot fail: "VAN
                ' DEN" becomes "Van den" at the start and "van den" after a first name.
                FullName = txtTussenvoegsels.Text.Substring(0, 1).ToUpper & txtTussenvoegsels.Text.Substring(1).ToLower
            Else
                FullName = FullName & " " & txtTussenvoegsels.Text.ToLower
            End If
        End If


        '''• Achternaam
        If txtAchternaam.Text <> "" Then
            If FullName = "" Then
                FullName = txtAchternaam.Text
            Else
                FullName = FullName & " " & txtAchternaam.Text
            End If
        End If


        If txtGeboorteNaam.Text <> "" Then


            ' Contains is a case-sensitive substring test: surname "Jansen-Vries" with birth name
            ' "Vries" adds nothing. A birth name "Jans" also counts as contained in "Jansen".
            If txtAchternaam.Text = txtGeboorteNaam.Text OrElse txtAchternaam.Text.Contains(txtGeboorteNaam.Text) Then
            ElseIf Not cmbBurgelijkeStaat.SelectedValue Is Nothing Then
                ' Only the exact text "Gehuwd" adds the birth name: "Jan Jansen" with birth name
                ' "Vries" and its prefix "De" becomes "Jan Jansen-de Vries".
                If cmbBurgelijkeStaat.SelectedValue.ToString = "Gehuwd" Then
                    '''  Geboortenaam met een koppelteken achter de naam, eventueel met tussenvoegsels
                    If txtTussenvoegselsGeboortenaam.Text <> "" Then
                        FullName = FullName & "-" & txtTussenvoegselsGeboortenaam.Text.ToLower & " " & txtGeboorteNaam.Text
                    Else
                        FullName = FullName & "-" & txtGeboorteNaam.Text
                    End If
                End If
            End If


        End If

        '''  Naamveld bijwerken
        If FullName <> "" And (txtAchternaam.Text <> "" OrElse txtGeboorteNaam.Text <> "") Then
            txtNaamPersoneel.Text = FullName
            frmHeader.SubTitle = FullName
        End If
        ''' ----------------- END NAAVELD VELD BIJWERKEN

        '''  ----------------------------- PARTNER VELD BIJWERKEN

        FullName = ""


        '''••• RoepNaam Partner
        If txtRoepNaamPartner.Text <> "" Then FullName = txtRoepNaamPartner.Text


        '''••• TusSenPartner
        If txtTussenvoegselsPartner.Text <> "" Then

            '''• Geen roepnaam dan begint naam met hoofdletter anders gebruikelijk kleine letter
            If FullName = "" Then
                FullName = txtTussenvoegselsPartner.Text.Substring(0, 1).ToUpper & txtTussenvoegselsPartner.Text.Substring(1).ToLower
            Else
                FullName = FullName & " " & txtTussenvoegselsPartner.Text.ToLower
            End If
        End If


        '''• Achternaam Partner
        If txtAchternaamPartner.Text <> "" Then
            If FullName = "" Then
                FullName = txtAchternaamPartner.Text
            Else
                FullName = FullName & " " & txtAchternaamPartner.Text
            End If
        End If


        '''• Geboortenaam Partner
        If txtGeboorteNaamPartner.Text <> "" Then

            If txtAchternaamPartner.Text = txtGeboorteNaamPartner.Text OrElse txtAchternaamPartner.Text.Contains(txtGeboorteNaamPartner.Text) Then
            ElseIf Not cmbBurgelijkeStaat.SelectedValue Is Nothing Then
                ' The partner's birth name also depends on the employee's cmbBurgelijkeStaat;
                ' there is no separate marital status for the partner.
                If cmbBurgelijkeStaat.SelectedValue.ToString = "Gehuwd" Then
                    If txtTussenvoegselsGeboortenaamPartner.Text <> "" Then
                        FullName = FullName & "-" & txtTussenvoegselsGeboortenaamPartner.Text.ToLower & " " & txtGeboorteNaamPartner.Text
                    Else
                        FullName = FullName & "-" & txtGeboorteNaamPartner.Text
                    End If
                End If
            End If

        End If

        ''' Naamveldbijwerken en NaamConcatenatie
        If FullName <> "" And txtAchternaamPartner.Text <> "" Then
            txtNaamPartner.Text = FullName
        End If

        Call NaamConcatenatie()

    End Sub


    ''' <summary>
    ''' Aanleveren aanhef naamveld.
    ''' De naam van het personeelslid is opgebouwd uit bestanddelen zoals roepnaam, voorvoegsels, tussenvoegsels, voorletters, achternaam en geboortenaam
    ''' Er wordt ook rekening gehouden met een geboortenaam wanneer een Burgelijke Staat is gekozen op "Gehuwd". In dit geval worden Achternaam en Geboortenaam met een koppelteken in een rij geconcateneerd
    ''' </summary>
    Private Function NaamConcatenatie() As String

        ''' Constructie van voluit naamconcatenatie van 2 personen en opbouw van een postadres naam-concatenatie
        Dim FullName, PartnersNaam, FullAddressName As String

        ' The function result is always ""; its output goes to txtAanhef (formal mode only) and
        ' txtVolledigeNaam.
        NaamConcatenatie = ""
        FullName = ""
        PartnersNaam = ""
        FullAddressName = ""

        '''  ----------------------------- PERSONEELSLID
        '''  Aanhefnaam constructie zijnde formeel of informeel optie
        If optFormeel.IsChecked = True Then

            ''' Formeel Personeelslid
            ''' - optie geslacht aanknopen naam-aanhef
            If chkMan.IsChecked = True Then
                FullName = "De heer"
            ElseIf chkVrouw.IsChecked = True Then

                FullName = "Mevrouw"
            Else
                FullName = "De heer of mevrouw"
            End If


            ''' Ingeval Achternaam en Geboortenaam velden zijn lege velden
            If txtAchternaam.Text = "" AndAlso txtGeboorteNaam.Text = "" Then
                If txtNaamPersoneel.Text <> "" Then
                    FullName = FullName & " " & txtNaamPersoneel.Text
                Else
                    FullName = "Naam: ???"
                End If
                ' This jump skips the surname, suffix and txtAanhef steps, so in this case
                ' txtAanhef keeps its previous text.
                GoTo NaamConcatenatieEnPostAdres
            End If


            ''' fullname
            If cmbVoorvoegsels.SelectedIndex > -1 Then FullName = FullName & " " & cmbVoorvoegsels.Text
            ' Initials take precedence over the first name in formal mode, e.g. "De heer J.P. van
            ' Dijk".
            If txtVoorletters.Text <> "" Then
                FullName = FullName & " " & txtVoorletters.Text.ToUpper
            Else
                If txtRoepnaam.Text <> "" Then FullName = FullName & " " & txtRoepnaam.Text
            End If

        Else

            ''' Ingeval Achternaam en Geboortenaam velden zijn lege velden
            If txtAchternaam.Text = "" AndAlso txtGeboorteNaam.Text = "" Then
                If txtNaamPersoneel.Text <> "" Then
                    FullName = txtNaamPersoneel.Text
                Else
                    FullName = "Naam: ???"
                End If
                GoTo NaamConcatenatieEnPostAdres
            End If


            ''' Informeel personeelslid
            If txtRoepnaam.Text <> "" Then FullName = txtRoepnaam.Text

        End If

        ''' Achternaammanipulaties
        If txtTussenvoegsels.Text <> "" Then

            ''' Tussenvoegselconcatenatie op basis van roepnaam aan- of afwezigheid
            If txtVoorletters.Text <> "" OrElse txtRoepnaam.Text <> "" Then
                ''' Bijv. FullName = Marjolein van den..."
                FullName = FullName & " " & txtTussenvoegsels.Text.ToLower
            Else
                ''' Bijv. FullName = "Van den...een achternaam"
                FullName = FullName & " " & txtTussenvoegsels.Text.Substring(0, 1).ToUpper & txtTussenvoegsels.Text.Substring(1).ToLower
            End If
        End If

        ' An empty birth name, or one equal to or contained in the surname, gives just the
        ' surname.
        If txtGeboorteNaam.Text = "" OrElse txtAchternaam.Text = txtGeboorteNaam.Text OrElse txtAchternaam.Text.Contains(txtGeboorteNaam.Text) Then
            FullName = FullName & " " & txtAchternaam.Text


        ElseIf Not cmbBurgelijkeStaat.SelectedValue Is Nothing Then

            If cmbBurgelijkeStaat.SelectedValue.ToString = "Gehuwd" Then

                '''  Geboortenaam wordt geconcateneerd ingeval van een gehuwd persoon
                If txtTussenvoegselsGeboortenaam.Text <> "" Then
                    FullName = FullName & " " & txtAchternaam.Text & "-" & txtTussenvoegselsGeboortenaam.Text.ToLower & " " & txtGeboorteNaam.Text
                Else
                    FullName = FullName & " " & txtAchternaam.Text & "-" & txtGeboorteNaam.Text
                End If
            Else
                FullName = FullName & " " & txtAchternaam.Text
            End If
        Else
            ''' Bij twijfel is achternaam gelijk geboortenaam anders is het gezien niet gezien gehuwd
            FullName = FullName & " " & txtAchternaam.Text
        End If

        If optFormeel.IsChecked = True Then
            ' Suffixes appear only in formal mode.
            If cmbAchtervoegsels.SelectedIndex > -1 Then FullName = FullName & " " & cmbAchtervoegsels.Text


        End If

        ''' Bijwerken Aanhef
        If optFormeel.IsChecked = True Then
            ' In informal mode txtAanhef is left unchanged; only the label uses the informal name.
            txtAanhef.Text = FullName
        End If


NaamConcatenatieEnPostAdres:

        ''' ----------------------------- PARTNER
        ''' Uitvoering alleen toestaan wanneer partnerknop is geselecteerd/gekozen door personeelsdeskundige
        If (optPlusPartner.IsChecked = True OrElse optPlusPartner.IsChecked = Nothing) AndAlso _
            (chkPartner.IsChecked = True AndAlso optPlusPartner.IsChecked = True AndAlso Not txtNaamPartner.Text = "") Then

            If optFormeel.IsChecked = True Then

                ''' Stap 1. Formeel partner
                ''' - optie geslacht aanknopen naam-aanhef
                If chkManPartner.IsChecked = True Then
                    ' Lowercase, because the partner follows " en/of " in the label.
                    PartnersNaam = "de heer"
                ElseIf chkVrouwPartner.IsChecked = True Then
                    PartnersNaam = "mevrouw"
                Else
                    PartnersNaam = "de heer of mevrouw"
                End If

                ' Ingeval Achternaam en Geboortenaam velden leeg zijn
                If txtAchternaamPartner.Text = "" AndAlso txtGeboorteNaamPartner.Text = "" Then
                    If txtNaamPartner.Text <> "" Then
                        PartnersNaam = PartnersNaam & " " & txtNaamPartner.Text
                    Else
                        PartnersNaam = ""

                    End If
                    GoTo PartnerPostAdres
                End If

                ''' Stap 2. fullname
                If cmbVoorvoegselsPartner.SelectedIndex > -1 Then PartnersNaam = PartnersNaam & " " & cmbVoorvoegselsPartner.Text
                If txtVoorlettersPartner.Text <> "" Then
                    PartnersNaam = PartnersNaam & " " & txtVoorlettersPartner.Text.ToUpper
                Else
                    If txtRoepNaamPartner.Text <> "" Then PartnersNaam = PartnersNaam & " " & txtRoepNaamPartner.Text
                End If
            Else

                ''' Stap 1. Informeel partner, hier is geen geslacht van belang

                '''Ingeval Achternaam en Geboortenaam velden leeg zijn ...
                If txtAchternaamPartner.Text = "" AndAlso txtGeboorteNaamPartner.Text = "" Then
                    If txtNaamPartner.Text <> "" Then
                        PartnersNaam = txtNaamPartner.Text
                    Else
                        PartnersNaam = ""
                    End If
                    GoTo PartnerPostAdres
                End If

                ''' Stap 2. Informeel partner
                If txtRoepNaamPartner.Text <> "" Then PartnersNaam = txtRoepNaamPartner.Text
            End If

            ''' Achternaammanipulaties
            If txtTussenvoegselsPartner.Text <> "" Then

                ''' Tussenvoegselconcatenatie op basis van roepnaam aan of afwezigheid
                If txtVoorlettersPartner.Text <> "" OrElse txtRoepNaamPartner.Text <> "" Then
                    PartnersNaam = PartnersNaam & " " & txtTussenvoegselsPartner.Text.ToLower
                Else
                    PartnersNaam = PartnersNaam & " " & txtTussenvoegselsPartner.Text.Substring(0, 1).ToUpper & txtTussenvoegselsPartner.Text.Substring(1).ToLower
                End If
            End If

            If txtGeboorteNaamPartner.Text = "" OrElse txtAchternaamPartner.Text = txtGeboorteNaamPartner.Text OrElse txtAchternaamPartner.Text.Contains(txtGeboorteNaamPartner.Text) Then
                PartnersNaam = PartnersNaam & " " & txtAchternaamPartner.Text


            ElseIf Not cmbBurgelijkeStaat.SelectedValue Is Nothing Then

                If cmbBurgelijkeStaat.SelectedValue.ToString = "Gehuwd" Then
                    ''' Geboortenaam wordt geconcateneerd ingeval van een gehuwd partner
                    If txtTussenvoegselsGeboortenaamPartner.Text <> "" Then
                        PartnersNaam = PartnersNaam & " " & txtAchternaamPartner.Text & "-" & txtTussenvoegselsGeboortenaamPartner.Text.ToLower & " " & txtGeboorteNaamPartner.Text
                    Else
                        PartnersNaam = PartnersNaam & " " & txtAchternaamPartner.Text & "-" & txtGeboorteNaamPartner.Text
                    End If


                Else
                    PartnersNaam = PartnersNaam & " " & txtAchternaamPartner.Text
                End If

            Else
                ''' Bij twijfel is achternaam gelijk geboortenaam, de persoon is niet gehuwd
                PartnersNaam = PartnersNaam & " " & txtAchternaamPartner.Text
            End If

            If optFormeel.IsChecked = True Then
                If cmbAchtervoegselsPartner.SelectedIndex > -1 Then PartnersNaam = PartnersNaam & " " & cmbAchtervoegselsPartner.Text


            End If
        End If


PartnerPostAdres:

        ''' ----------------------------- ADRES
        ''' Postadres naamopbouw
        If txtPostAdres.Text <> "" Then


            ' The house-number suffix joins the number without a space ("12" and "a" give "12a").
            ' TrimEnd drops the trailing space when both are empty.
            FullAddressName = txtPostAdres.Text & " " & txtPostHuisnummer.Text & txtPostHuisnummerToevoeging.Text
            FullAddressName = FullAddressName.TrimEnd
            FullAddressName = FullAddressName & System.Environment.NewLine


            ' Gives a second line such as "1234 AB Plaats". Without a street the whole address is
            ' empty and the label ends with a bare line break.
            If txtPostPostcode.Text <> "" Then FullAddressName = FullAddressName & txtPostPostcode.Text & " "
            FullAddressName = FullAddressName & txtPostPlaats.Text
        End If


        '''  Adressering van Persoon en Partner - Construct 4 scenarios
        If (optPlusPartner.IsChecked = True OrElse optPlusPartner.IsChecked = Nothing) AndAlso _
            (chkPartner.IsChecked = True AndAlso optPlusPartner.IsChecked = True) OrElse optPlusPartner.IsChecked = True Then

            If PartnersNaam <> "" AndAlso optPlusPartner.IsChecked = True Then

                txtVolledigeNaam.Text = FullName & " en/of " & PartnersNaam & System.Environment.NewLine & FullAddressName

            Else
                txtVolledigeNaam.Text = FullName & System.Environment.NewLine & FullAddressName
            End If

        Else
            txtVolledigeNaam.Text = FullName & System.Environment.NewLine & FullAddressName
        End If

    End Function

    ''' <summary>
    ''' Hulp functie om postcode aan te passen naar pc-standaard aantal cijfers en een spatie tot 2 letters
    ''' </summary>
    Private Function PostCodeConcatenatie(sTxt As String) As String

        ' The uncleaned input is kept so the failure paths can return what the user typed.
        Dim sTxtStart As String = sTxt
        If sTxt = "" Then

            PostCodeConcatenatie = sTxt
            Exit Function
        End If


        '''••• Opschonen Postcode
        sTxt = sTxt.Replace(" ", "").Trim
        sTxt = sTxt.Replace("-", "")
        sTxt = sTxt.Replace("/", "")
        sTxt = sTxt.Replace("\", "")
        sTxt = sTxt.Replace("_", "")
        sTxt = sTxt.Replace(":", "")
        sTxt = sTxt.Replace(".", "")
        sTxt = sTxt.Replace("~", "")

        '''••• Wanneer de postcode niet zes tekens is, geef de oorspronkelijke tekst terug (maximaal 50 tekens)
        If sTxt.Length <> 6 Then
            PostCodeConcatenatie = PMfuncties.LimitString(sTxtStart, 50)
            Exit Function
        End If


        '''  Postcode levert goede postcode op (vier spatie twee), terwijl er maar 6 tekens zijn s=6
        '''• Nummer test
        Dim sNum As String = sTxt.Substring(0, 4)
        Try
            ' Only the first four characters must convert to an Integer. On failure the original
            ' text returns, here without the 50-character limit.
            Dim iNum As Integer = CInt(sNum)
        Catch ex As Exception
            PostCodeConcatenatie = sTxtStart
            Exit Function
        End Try

        '''• Letters
        Dim sAlfa As String = (sTxt.Substring(4, 2)).ToUpper

        '''  Return waarde
        PostCodeConcatenatie = sNum & " " & sAlfa

    End Function

    Private Sub chkPartner_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' ConfigureerPartnerGegevens runs first; NaamConcatenatie then reads the new chkPartner
        ' state for the label.
        Call ConfigureerPartnerGegevens()
        Call NaamConcatenatie()

    End Sub
End Class
