Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Input
Imports BRANODEX.Configuration


Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits Window

#Region "CleanWindow"

    ''' <summary>
    ''' Puts the window back into its locked state before a line is edited, added or deleted.
    ''' ConfigureerInvoervelden and ConfigureerRapportButtons only ever switch fields and buttons
    ''' on, so this reset must run before them, or settings from the previous line stay active.
    ''' </summary>
    Private Sub CleanWindow()
        'Clean-up vooraf aan een AanpassenJN, NieuweRegelJN of verwijder van een regel

        'Afdrukken de rapport popup van de vorige regel wissen/sluiten
        PopupSubs.IsOpen = False

        'De subs-cache wissen
        PMdtSubs = Nothing

        ' Used below to give the time fields the grey "#FFC0BABA" background for the disabled
        ' look. ConfigureerInvoervelden restores "#FF1F4467" when begin and end times are
        ' recorded.
        Dim converter As New BrushConverter

        '*****************************************************************************
        'Deselecteer eventueel bestaande subitems in de rapportvelden van de vorige regel
        '*****************************************************************************

#Region "Rapportvelden: Subitems pictogram verborgen maken"

        ' Hides the subitems icon so it does not stay visible for the previous line's report
        ' fields.
        txtImage.Visibility = Visibility.Hidden

#End Region

        '*****************************************************************************
        'Het verwijderen-veld deactiveren
        '*****************************************************************************

#Region "Verwijderen deactiveren"

        'Verwijder van een regel ongedaan maken
        imgVerwijder.Opacity = 0.5
        ' The delete option stays dimmed and disabled until a line is selected again.
        txtVerwijder.Opacity = 0.5
        grdVerwijderen.IsEnabled = False

#End Region

        '*****************************************************************************
        'Het invoerveld voor uren/artikelen en tevens de radiobuttons voor registratietype deactiveren
        '*****************************************************************************

#Region "RegistratieType, Uren en Artikelen deactiveren"

        ' The type checkboxes are unchecked before they are disabled, so no type from the previous
        ' line stays selected. ConfigureerInvoervelden checks the right one again.
        chkStuks.IsChecked = False
        chkDirecteUren.IsChecked = False
        chkIndirecteUren.IsChecked = False
        chkStuks.IsEnabled = False
        chkDirecteUren.IsEnabled = False
        chkIndirecteUren.IsEnabled = False

#End Region

        '*****************************************************************************
        'De dag(nummers) onzichtbaar maken op de tijdlijn/lijst met registraties
        '*****************************************************************************

#Region "Dagnummers onzichtbaar maken op tijdlijn"

        MondayCheck.Visibility = Visibility.Hidden
        TuesdayCheck.Visibility = Visibility.Hidden
        WednesdayCheck.Visibility = Visibility.Hidden
        ThursdayCheck.Visibility = Visibility.Hidden
        FridayCheck.Visibility = Visibility.Hidden

#End Region

        '*****************************************************************************
        'Datum-veld wissen
        '*****************************************************************************

#Region "Datum-veld wissen"

        ' The handler is detached while the date is cleared, so setting SelectedDate to Nothing
        ' does not run dpDatum_SelectedDateChanged for an empty date. It is attached again right
        ' after, so user changes are still handled.
        RemoveHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged
        dpDatum.SelectedDate = Nothing
        dpDatum.IsEnabled = False
        AddHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

#End Region

        '*****************************************************************************
        'De invoervelden voor entiteitcode, entiteitNr/bedrijfsnaam/postcode wissen...
        '*****************************************************************************

#Region "Entiteit, KlantNr/Bedrijfsnaam/Postcode wissen"

        ' Both handlers are detached so that clearing the client and entity selections does not
        ' fire their SelectionChanged logic on an empty selection. They must be attached again at
        ' the end of this block.
        RemoveHandler cmbKlant.SelectionChanged, AddressOf cmbKlant_SelectionChanged
        RemoveHandler cmbEntiteit.SelectionChanged, AddressOf cmbEntiteit_SelectionChanged

        ' Index -1 means no selection. The entity combo stays disabled until
        ' ConfigureerInvoervelden sets a default.
        cmbEntiteit.SelectedIndex = -1
        cmbEntiteit.IsEnabled = False
        txtEntiteitOmschrijving.Text = ""
        cmbKlant.SelectedIndex = -1
        cmbKlant.IsEnabled = False
        txtKlantBedrijfsNaam.Text = ""
        imgKlantZoeken.IsEnabled = False
        imgKlantInfo.IsEnabled = False

        AddHandler cmbKlant.SelectionChanged, AddressOf cmbKlant_SelectionChanged
        AddHandler cmbEntiteit.SelectionChanged, AddressOf cmbEntiteit_SelectionChanged

#End Region

        '*****************************************************************************
        'De invoervelden voor jaarcode, week en dag onzichtbaar maken 
        '*****************************************************************************

#Region "Jaarcode, week en dag onzichtbaar maken"

        ' Clearing the year code leaves no year selected. For direct hours or articles,
        ' ConfigureerInvoervelden selects the default year again.
        cmbJaarcode.SelectedIndex = -1
        'Entiteit en klant moeten eerst gekozen worden; invoer is disabled!
        cmbJaarcode.IsEnabled = False
        expAfsprakenVandaag.Visibility = Visibility.Hidden

#End Region

        '*****************************************************************************
        'Afspraakgegevens deblokkeren/wissen
        '*****************************************************************************

#Region "Afspraakgegevens deblokkeren/wissen"

        'AfspraakID wissen
        priv_iAfspraakID = 0
        'Het afspraak-uitlockveld op OFF zetten
        priv_bIsUItgeslotenVanAfspraak = False
        'Het afspraak-label wissen
        lblAfspraak.Text = ""
        'Het hidden veld met de waarde van de AfspraakID wissen
        txtAfspraakID.Text = ""

#End Region

        '*****************************************************************************
        'Werkcode en bijbehorende zoekicoon verbergen (blokkeren)
        '*****************************************************************************

#Region "Werkcodes verbergen en toets blokkeren"

        ' Same pattern as the client and entity combos: the handler is detached so clearing the
        ' work code does not fire cmbWerkcode_SelectionChanged.
        RemoveHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged
        cmbWerkcode.SelectedIndex = -1
        cmbWerkcode.IsEnabled = False
        imgWerkcodeZoeken.Visibility = Visibility.Hidden
        AddHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged

#End Region

        '*****************************************************************************
        'Het SUBS-pictogram uitschakelen
        '*****************************************************************************

#Region "SUBS-afbeelding verbergen en clickEvent blokkeren"

        ConfigureerSubsKnop(False)

#End Region

        '*****************************************************************************
        'Het tarief/tarievencode-veld deactiveren
        '*****************************************************************************

#Region "Tarief/tarievencode-veld deactiveren"

        'De tarief-toelichting "Op basis van: ..." verbergen
        lblTariefCodeDefault.Opacity = 0.6
        lblTariefCodeDefault.Visibility = Visibility.Hidden

        'De keuzeknoppen voor de te hanteren tarieven uitzetten (disable)...
        chkTariefPersoneel.IsChecked = False
        ' All three tariff options are unchecked and hidden together, so none of them stays chosen
        ' from the previous line.
        chkTariefWerkcode.IsChecked = False
        chkTariefEigen.IsChecked = False
        chkTariefPersoneel.IsEnabled = False
        chkTariefWerkcode.IsEnabled = False
        chkTariefEigen.IsEnabled = False
        'en verbergen
        chkTariefPersoneel.Visibility = Visibility.Hidden
        chkTariefWerkcode.Visibility = Visibility.Hidden
        chkTariefEigen.Visibility = Visibility.Hidden

        'De tariefcode verbergen
        lblTariefcode.Visibility = Visibility.Hidden
        ' The tariff code and article price combos are cleared as well as hidden, so no value from
        ' the previous line carries over.
        cmbTariefcode.SelectedIndex = -1
        cmbTariefcode.Visibility = Visibility.Hidden

        cmbArtikelPrijs.SelectedIndex = -1
        cmbArtikelPrijs.Visibility = Visibility.Hidden


#End Region

        '*****************************************************************************
        'De invoervelden voor uren (decimaal- en analoog) deactiveren
        '*****************************************************************************

#Region "Uren-velden deactiveren"

        'Kosten/bedrag wissen
        lblBedrag.Text = ""

        'Geboekte uren analoog
        txtUrenAnaloog.Text = "0 uur, 0 minuten"

        'Geboekte uren decimaal
        txtUren.Text = "0,00"
        ' Hours are reset to zero in both the decimal and the spoken form, and their input is
        ' locked.
        txtUren.IsEnabled = False
        cmdUrenUp.IsEnabled = False
        cmdUrenDown.IsEnabled = False

        'TimeOfDay van
        txtVan.Text = "0:00"
        ' The grey background marks the field as not editable.
        txtVan.Background = CType(converter.ConvertFrom("#FFC0BABA"), Brush)
        txtVan.IsEnabled = False
        cmdUrenVanUp.IsEnabled = False
        cmdUrenVanDown.IsEnabled = False

        'TimeOfDay tot
        txtTot.Text = "0:00"
        txtTot.Background = CType(converter.ConvertFrom("#FFC0BABA"), Brush)
        txtTot.IsEnabled = False
        cmdUrenTotUp.IsEnabled = False
        cmdUrenTotDown.IsEnabled = False

        'Invoerknoppen voor tijdinvoer 'tot en met'
        cmdHeleUur.IsEnabled = False
        ' These buttons only make sense with begin and end times, so they stay disabled until
        ' ConfigureerInvoervelden enables them.
        cmdResetLaatsteEindtijd.IsEnabled = False
        cmdSetEindtijd.IsEnabled = False

#End Region

        '*****************************************************************************
        'Het omschrijving-veld deactiveren
        '*****************************************************************************

#Region "Omschrijving deactiveren"

        'De omschrijving uit het rapportveld
        txtExtraOmschrijving.Text = ""
        ' The tooltip is cleared too, so it does not keep showing the previous line's description.
        txtExtraOmschrijving.ToolTip = ""
        txtExtraOmschrijving.IsEnabled = False
        'De omschrijving uit de popup
        txtExtraOmschrijvingInPopUp.Text = ""
        'De popup sluiten
        popupToelichting.IsOpen = False

#End Region

        '*****************************************************************************
        'Geaccordeerde regel kunnen bewerken
        '*****************************************************************************

        cmdForceerBewerkenGeaccordeerdeRegel.Visibility = Visibility.Hidden

        '*****************************************************************************
        '(Wijzig-) en registreer knop deactiveren...
        '*****************************************************************************

#Region "(Wijzig-) en registreer deactiveren"

        ' Nothing can be registered until ConfigureerInvoervelden has set up the fields.
        cmdRegistreer.IsEnabled = False

#End Region

        '*****************************************************************************
        'Rapportknoppen deactiveren
        '*****************************************************************************

#Region "Rapportknoppen deactiveren"

        ' All report buttons start disabled. ConfigureerRapportButtons enables only those that
        ' have matching lines.
        cmdRapport.IsEnabled = False
        cmdRapport2.IsEnabled = False
        cmdRapport3Artikelen.IsEnabled = False
        cmdRapport4Werkcodes.IsEnabled = False
        cmdExcelStream.IsEnabled = False

#End Region

        '**********************************************************************
        'Afdelingsfunctie(cmb) verbergen
        '**********************************************************************

#Region "AfdelingsfunctieCMB verbergen"

        ' The department function field is hidden in the reset state.
        cmbAfdelingFunctie.Visibility = Visibility.Hidden
        lblAfdelingFunctie.Visibility = Visibility.Hidden

#End Region 


    End Sub

#End Region 'CleanWindow

#Region "ConfigureerInvoervelden"

    ''' <summary>
    ''' Requires priv_RegistratieTypeValue and priv_dGekozenDatum to be set, and expects CleanWindow
    ''' to have run first. Hour fields, time fields, the year code and the entity are set up
    ''' according to the registration type.
    ''' </summary>
    Private Sub ConfigureerInvoervelden()
        'Configuratie van de invoervelden zoals blijkt uit de
        'gekozen combinatie registratieSOORT en registratieTYPE

        'Het RegistratieProfiel-veld (ChkStuks-chkDirecteUren of -IndirecteUren) activeren
        chkStuks.IsEnabled = True
        ' Re-enables the type checkboxes that CleanWindow disabled. The matching one is checked
        ' further below.
        chkDirecteUren.IsEnabled = True
        chkIndirecteUren.IsEnabled = True

        'Het Instellingen-panel activeren
        expInstellingen.IsEnabled = True

        'Datum: de waarde onthouden uit het dagregistraties-scherm
        dpDatum.SelectedDate = priv_dGekozenDatum
        'Omschrijving activeren
        txtExtraOmschrijving.IsEnabled = True
        'Uren-decimaal activeren
        txtUren.IsEnabled = True
        ' The up/down buttons are shared by hours and articles. Only their tooltips change per
        ' type.
        cmdUrenUp.IsEnabled = True
        cmdUrenDown.IsEnabled = True
        'Registreer-knop activeren
        cmdRegistreer.IsEnabled = True

        '**************************************************************************** 
        'Uren OF Artikelen invoervelden activeren
        '****************************************************************************

        If priv_RegistratieTypeValue = RegistratieType.UrenIndirecteRegelBool OrElse _
           priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
            'Uren kunnen enkel bij directe en indirecte uren worden geboekt

            Dim converter As New BrushConverter

            ' The active background for the time fields, replacing CleanWindow's grey.
            Dim defaultAchtergrondKleurVan As String = "#FF1F4467"

            'Uren-veld decimaal
            txtUren.ToolTip = "Uren"
            cmdUrenUp.ToolTip = "Verhoog de gewerkte tijd met de geselecteerde standaard tijdseenheid"
            cmdUrenDown.ToolTip = "Verminder de gewerkte tijd met de geselecteerde standaard tijdseenheid"

            ' Time fields are only enabled when begin and end times are recorded. Otherwise only
            ' decimal hours can be entered.
            If priv_bBeginEnEindtijdOPnemenJN = True Then

                'TimeOfDay van-veld activeren + achtergrondkleur invullen
                txtVan.IsEnabled = True
                txtVan.Background = CType(converter.ConvertFrom(defaultAchtergrondKleurVan), Brush)
                cmdUrenVanUp.IsEnabled = True
                cmdUrenVanDown.IsEnabled = True

                'TimeOfDay tot-veld activeren + achtergrondkleur invullen
                txtTot.IsEnabled = True
                txtTot.Background = CType(converter.ConvertFrom(defaultAchtergrondKleurVan), Brush)
                cmdUrenTotUp.IsEnabled = True
                cmdUrenTotDown.IsEnabled = True

                'Begin- en eindtijd vooraf invullen met het huidige tijdstip
                txtVan.Text = Date.Now.ToShortTimeString
                txtTot.Text = Date.Now.ToShortTimeString
                GetLaatsteEindtijd()

                'Invoerknoppen voor tijdinvoer activeren
                cmdHeleUur.IsEnabled = True
                cmdSetEindtijd.IsEnabled = True
                cmdResetLaatsteEindtijd.IsEnabled = True

                'Bepaal de laatste eindtijd
                If PMdturen.Rows.Count > 0 Then
                    ' The start value is earlier than any real end time, so the first parsable end
                    ' time replaces it. Rows whose Eindtijd is empty or cannot be parsed are
                    ' skipped by the empty catch.
                    Dim laatsteEindtijd As Date = Convert.ToDateTime("1-1-1900")

                    For Each drLaatsteEindtijd As DataRow In PMdturen.Rows
                        Try
                            If laatsteEindtijd < Convert.ToDateTime(drLaatsteEindtijd("Eindtijd")) Then
                                laatsteEindtijd = Convert.ToDateTime(drLaatsteEindtijd("Eindtijd"))
                            End If
                        Catch ex As Exception 'primaire reden; eindtijd = nog niet ingevuld --> fout bij Convert.ToDateTime 
                        End Try
                    Next
                    ' If no row could be parsed, the start value still has time 0:00 and nothing
                    ' is changed. Both "0:00" and "00:00" are checked because the short time
                    ' format may or may not use a leading zero. An end time of exactly midnight is
                    ' also treated as unusable.
                    If laatsteEindtijd = Nothing OrElse laatsteEindtijd.ToShortTimeString = "0:00" OrElse laatsteEindtijd.ToShortTimeString = "00:00" Then
                        'Geen bruikbare eindtijd, dus dan geen actie

                    Else
                        'Vul de laatsteEindtijd in in het invoerveld
                        txtVan.Text = laatsteEindtijd.ToShortTimeString
                        txtTot.Text = laatsteEindtijd.ToShortTimeString
                    End If

                    'Bereken de geboekte uren
                    TussenTijdBerekenen()

                Else
                    'Defaultwaarde(s) plaatsen

                    txtVan.Text = ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "StandaardBegintijd", "00:00")

                    'Bereken de geboekte uren
                    TussenTijdBerekenen()
                End If

            End If

            'Aantal geboekte uren analoog tonen
            txtUrenAnaloog.Visibility = Visibility.Visible

            ' Labels switch between hours and articles, so the same input field serves both types.
            lblUrenOfStuks.Text = "Uren"
            lblWerkcode.Text = "Werkcode"

            'Toets werkcode selectie tonen
            imgWerkcodeZoeken.Visibility = Visibility.Visible

            'SUBS-pictogram activeren
            ConfigureerSubsKnop(True)

        Else

            '*************************************************************************************************************************
            'Artikelen-invoer configureren
            '*************************************************************************************************************************

            txtUren.ToolTip = "Artikelen (aantal)"
            cmdUrenUp.ToolTip = "Verhoog het aantal artikelen met de geselecteerde standaard eenheid"
            cmdUrenDown.ToolTip = "Verminder het aantal artikelen met de geselecteerde standaard eenheid"

            'Aantal geboekte uren analoog verbergen
            txtUrenAnaloog.Visibility = Visibility.Hidden

            lblUrenOfStuks.Text = "Aantal"

            ' For articles, the work code combo holds the article code, and its search button is
            ' hidden.
            lblWerkcode.Text = "Artikelcode"

            'Toets werkcode selectie verbergen
            imgWerkcodeZoeken.Visibility = Visibility.Hidden

            'SUBS-pictogram activeren
            ConfigureerSubsKnop(True)

        End If

        '*************************************************************************************************************************
        'Jaarcode en entiteit defaulten
        '*************************************************************************************************************************

        If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel OrElse _
           priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then

            ' The matching type checkbox is checked so the screen shows which type is being
            ' entered.
            If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                'Directe uren bij defaults MEDEWERKER van deze regel
                'Werkcode, tarieven, ... = werkcode gebaseerd
                chkDirecteUren.IsChecked = True
            ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
                'Artikelen bij defaults MEDEWERKER van deze regel
                'Artikelcode, verkoopprijs, en aantal eenheden
                chkStuks.IsChecked = True
            End If

            'De jaarcode bij de ingave van Directe uren OF Artikelen activeren
            cmbJaarcode.IsEnabled = True

            'Standaard boekjaar selecteren
            If chkStandaardBoekjaarJN.IsChecked = True Then
                ' This index depends on the order in VulVerslagJaarLijst: for current year Y the
                ' items are Y+2, Y+1, Y, Y-1 … Y-7, so index 2 holds Y. Changing that order or
                ' adding items in front breaks this default.
                cmbJaarcode.SelectedIndex = 2 'huidig jaar selecteren = index 2 !
            Else
                cmbJaarcode.SelectedIndex = -1
            End If

            '----------------------------------------------------------------------
            'Entiteit tonen -> defaultEntiteit van de geselecteerde PERSOON
            '----------------------------------------------------------------------

            If priv_bDefaultEntiteit_is_KlantJN = False Then
                'Het veld 'Entiteit' is niet klantafhankelijk
                'De entiteit opzoeken, en de waarde meegeven
                'aan het invoerveld (niet muteerbaar)
                cmbEntiteit.SelectedValue = priv_iDefaultEntiteitMedewerker
            End If

        Else
            'Bij het kiezen van het RegistratieType 'Indirecte Uren' vullen we 
            'de entiteit op, terwijl alle klantgebonden velden disabled staan...

            'Chk-veld "Indirecte uren" --> activeren, al voorafvullen
            chkIndirecteUren.IsChecked = True

            'Het invoerveld 'Jaarcode' is NIET enabled
            cmbJaarcode.SelectedIndex = -1
            ' Indirect hours have no year code, so the field is cleared and locked.
            cmbJaarcode.IsEnabled = False

            'Het invoerveld 'Entiteit' opvullen met de default entiteit...

            RemoveHandler cmbEntiteit.SelectionChanged, AddressOf Me.cmbEntiteit_SelectionChanged
            ' The default entity is set with the handler detached, so the client-dependent
            ' selection logic does not run for indirect hours.
            cmbEntiteit.SelectedValue = priv_iDefaultEntiteitMedewerker

            AddHandler cmbEntiteit.SelectionChanged, AddressOf Me.cmbEntiteit_SelectionChanged

        End If

        '*************************************************************************************************************************
        'Klantlijst defaulten
        '*************************************************************************************************************************

        GetKlanten()

        '*************************************************************************************************************************
        'Entiteit wissen bij klantgebonden entiteit
        '*************************************************************************************************************************

        If priv_bDefaultEntiteit_is_KlantJN = True AndAlso Not priv_RegistratieTypeValue = RegistratieType.UrenIndirecteRegelBool Then
            'Klant gebonden entiteit-afhankelijk: pas te bepalen NA kiezen van klant!
            cmbEntiteit.SelectedIndex = -1
        End If

        '*************************************************************************************************************************
        'Rapportageknoppen configureren
        '*************************************************************************************************************************

        ConfigureerRapportButtons()

    End Sub

    ''' <summary>
    ''' Enables report buttons only, and never disables them. CleanWindow must run first to reset
    ''' them. Only rows that pass the current DefaultView filter are counted.
    ''' </summary>
    Private Sub ConfigureerRapportButtons()
        '**********************************************************************
        'Rapportageknoppen configureren
        '**********************************************************************

        Dim aantRegExistBlMinuten As Integer = 0
        Dim aantRegExistStuks As Integer = 0
        Dim drRegel As DataRow

        'Bepaal het aantal urenregels en artikelregels
        '================================================
        For Each drRegel In PMdturen.DefaultView.ToTable.Rows
            ' Codes 1 and 3 count as hour lines, 4 and 6 as article lines. Any other value counts
            ' as neither. Every counted row must hold a number here: CInt of DBNull raises an
            ' exception, and there is no catch.
            If CInt(drRegel("MainOrSubOrRegular")) = 1 OrElse
                CInt(drRegel("MainOrSubOrRegular")) = 3 Then
                'Vermeerder teller indien minstens 1 regel bestaat
                '=================================================
                aantRegExistBlMinuten += 1
            End If
            If CInt(drRegel("MainOrSubOrRegular")) = 4 OrElse
                CInt(drRegel("MainOrSubOrRegular")) = 6 Then
                'Vermeerder teller indien minstens 1 regel bestaat
                '=================================================
                aantRegExistStuks += 1
            End If
        Next

        'Knop "Urenstaat"
        If aantRegExistBlMinuten > 0 AndAlso priv_bBeginEnEindtijdOPnemenJN = True Then
            ' The time sheet also needs begin and end times to be recorded.
            cmdRapport.IsEnabled = True
        End If
        'Knop "Dagrapport (per klant)"
        If aantRegExistBlMinuten <> 0 OrElse aantRegExistStuks <> 0 Then
            'Deze knop mag actief zijn (enabled)
            cmdRapport2.IsEnabled = True
            'Excelstream
            cmdExcelStream.IsEnabled = True
        End If
        'Knop "Werkcodes"
        If aantRegExistBlMinuten > 0 Then
            'Deze knop mag actief zijn (enabled)
            cmdRapport4Werkcodes.IsEnabled = True
        End If
        'Knop "Artikelen"
        If aantRegExistStuks > 0 Then
            'Deze knop mag actief zijn (enabled)
            cmdRapport3Artikelen.IsEnabled = True
        End If
    End Sub

#Region "Functies voor het vullen van verschillende structuren"


    '*******************************************************************************
    '*******************************************************************************
    'JAARCODES VANAF TWEE JAAR VOORUIT TOT ZEVEN JAAR TERUG
    '*******************************************************************************
    '*******************************************************************************

    Private Sub VulVerslagJaarLijst()
        ' Adds ten years from Y+2 down to Y-7, in that order. Items are added without clearing
        ' first, so the list must be filled only once. Any error is swallowed and leaves a partial
        ' list.
        Try
            Dim listItem As New ComboBoxItem
            listItem.Content = Date.Now.Year + 2
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year + 1
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year.ToString
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 1
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 2
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 3
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 4
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 5
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 6
            cmbJaarcode.Items.Add(listItem)

            listItem = New ComboBoxItem
            listItem.Content = Date.Now.Year - 7
            cmbJaarcode.Items.Add(listItem)

        Catch exc As Exception
        End Try

    End Sub

    Private Sub VulEntiteitenLijst()
        '*******************************************************************************
        '*******************************************************************************
        'SINDS 17 JUL 2012: TABEL TBLENTITEITEN OVERNEMEN!
        '*******************************************************************************
        '*******************************************************************************

        Try
            Dim dt As New DataTable
            Dim sSQL As String
            sSQL = " SELECT ID, Entiteit " & _
                   "FROM tblEntiteiten " & _
                   "ORDER BY Entiteit"

            ' If the query fails, the error is shown and the entity combo stays empty.
            _database.GetData(sSQL, dt)

            cmbEntiteit.DataContext = dt
            ' Display shows the entity name, while SelectedValue returns the ID. The defaults set
            ' in ConfigureerInvoervelden rely on this.
            cmbEntiteit.DisplayMemberPath = dt.Columns("Entiteit").ToString
            cmbEntiteit.SelectedValuePath = dt.Columns("ID").ToString
            cmbEntiteit.SelectedIndex = -1

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de entiteiten (Sub VulEntiteitenLijst)!" _
                                & System.Environment.NewLine & System.Environment.NewLine _
                                & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' priv_dDagDatumMa must be a Monday. The other six days are derived from it; for example, if
    ''' Monday is the 3rd, Sunday is the 9th.
    ''' </summary>
    Private Sub GetWeekDatums()
        Try
            'De eerste dag is ALTIJD maandag dus de onderlinge verschillen binnen week berekenen:
            priv_dDagDatumDi = priv_dDagDatumMa.AddDays(1)   'verschilt 1 dag
            priv_dDagDatumWo = priv_dDagDatumMa.AddDays(2)   'verschilt 2 dagen
            priv_dDagDatumDo = priv_dDagDatumMa.AddDays(3)
            priv_dDagDatumVr = priv_dDagDatumMa.AddDays(4)
            priv_dDagDatumZa = priv_dDagDatumMa.AddDays(5)   'verschilt 5 dagen
            priv_dDagDatumZo = priv_dDagDatumMa.AddDays(6)   'verschilt 6 dagen

            'Enkel "dd/MM/yy" schrijven in de velden
            txtMaDatum.Text = priv_dDagDatumMa.ToString("dd/MM/yy")
            txtDiDatum.Text = priv_dDagDatumDi.ToString("dd/MM/yy")
            txtWoDatum.Text = priv_dDagDatumWo.ToString("dd/MM/yy")
            txtDoDatum.Text = priv_dDagDatumDo.ToString("dd/MM/yy")
            txtVrDatum.Text = priv_dDagDatumVr.ToString("dd/MM/yy")
            txtZaDatum.Text = priv_dDagDatumZa.ToString("dd/MM/yy")
            txtZoDatum.Text = priv_dDagDatumZo.ToString("dd/MM/yy")

        Catch exc As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de weekdatums (Sub GetWeekDatums)!" _
                                & System.Environment.NewLine & System.Environment.NewLine _
                                & ".NET foutmelding: " & exc.Message, exc.Message, Me)
        End Try

    End Sub

#End Region 'Functies voor het vullen van verschillende structuren

#Region "BlokkeerDag"

    ''' <summary>
    ''' With bEdit True, the user is asked to confirm, and the approval is written to
    ''' tblDagaccorderingen. With bEdit False, only the screen is set to the approved state and
    ''' nothing is written.
    ''' </summary>
    Private Sub BlokkeerDag(ByVal chkBlokkadeCtrl As CheckBox, _
                            ByVal chkUrenDagCtrl As CheckBox, _
                            ByVal grd As Grid, _
                            ByVal dDate As DateTime, _
                            ByVal bEdit As Boolean, _
                            ByVal sToolTipTekst As String)
        '**********************************************************************
        'De door de gebruiker gekozen werkdag accorderen
        '**********************************************************************

        Dim sDatumVandaag As String = System.DateTime.Now.ToShortDateString.Replace("/", "-").Replace("\", "-")

        ' Because the left side is today's date, this test in practice asks for confirmation
        ' whenever bEdit is True.
        If bEdit = True AndAlso sDatumVandaag <> "1-1-1600" Then
            '"User click" van toevoeging geaccordeerde werkdag

            If PMmisc.msgBoxInfo("U staat op het punt " & dDate.ToString("dddd d MMMM yyyy") & " te accorderen. Na accordering kunt u op deze dag geen registraties meer vastleggen of bewerken (de dag is geblokkeerd)." _
                                & System.Environment.NewLine & System.Environment.NewLine & "Let op: de accordering kan eventueel ongedaan worden gemaakt door uw leidinggevende, maar niet door uzelf!" _
                                & System.Environment.NewLine & System.Environment.NewLine & "Weet u zeker, dat u door wilt gaan?", _
                                System.Windows.MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
                'Het accorderen-vinkje weer uitzetten
                chkBlokkadeCtrl.IsChecked = False
                'Verlaat de sub
                Return
            End If
        End If

        'Geaccordeerde dag:
        'Overbodige velden verbergen in de dag-regelview
        chkUrenDagCtrl.Visibility = Visibility.Hidden

        ' The day row shows the approved state: the hours checkbox is hidden and the grid is
        ' shown.
        chkBlokkadeCtrl.Content = "Geaccordeerd"
        chkBlokkadeCtrl.ToolTip = sToolTipTekst
        grd.Visibility = Visibility.Visible

        'Nieuw-knop deactiveren
        If dDate = priv_dGekozenDatum Then
            ' The New button is only dimmed when the approved day is the day currently open in the
            ' window.
            imgNieuw.Opacity = 0.5
            txtNieuw.Opacity = 0.5
            _newGrid.IsEnabled = False
        End If

        If bEdit = True Then
            'De accordering van de dag vastleggen in de tabel

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            'Updaten van de bestaande accordering ofwel een nieuwe invoegen

            Dim sCheckWeekOrDag As String = PMfuncties.sGetQueryDatumString(dDate)
            ' One approval row is kept per person and date. An existing row is updated rather than
            ' duplicated.
            Dim sCheckSQL As String = "SELECT * FROM tblDagaccorderingen WHERE PersoonID=" & pub_iPersoonId & " AND Datum='" & sCheckWeekOrDag & "'"

            Dim drGAC As DataRow = _database.GetRecord(sCheckSQL)
            Dim htColVal2 As New Hashtable

            ' The same columns are used for both update and insert. DatumPersoon records when the
            ' approval was made.
            htColVal2.Add("Datum", dDate)
            htColVal2.Add("DatumPersoon", System.DateTime.Now)
            htColVal2.Add("PersoonID", pub_iPersoonId)

            If Not drGAC Is Nothing Then
                'Al aanwezig; wijzigen!
                Dim lID As Long = CLng(drGAC("ID"))
                Dim htUpdWhere2 As New Hashtable

                htUpdWhere2.Add("ID", lID)

                _database.UpdateRecords("tblDagaccorderingen", htColVal2, htUpdWhere2)

                If _database.ErrorCount > 0 Then
                    Dim sFout As String = _database.GetErrorText(1)
                    PMmisc.msgBoxError("De accordering kon niet worden vastgelegd!" _
                                & System.Environment.NewLine & System.Environment.NewLine & sFout, sFout, Me)
                    'Fout bij het updaten!
                End If

            Else
                'Niet aanwezig; invoegen!
                ' -- PersoonsID, Datum, DatumPersoon --

                _database.InsertRecord("tblDagaccorderingen", htColVal2)

                If _database.ErrorCount > 0 Then
                    Dim sFout As String = _database.GetErrorText(1)
                    PMmisc.msgBoxError("De accordering kon niet worden vastgelegd!" _
                                & System.Environment.NewLine & System.Environment.NewLine & sFout, sFout, Me)
                    'Fout bij het invoegen!
                End If
            End If

            'Indien de gekozen dag geaccordeerd is, de dagregels opnieuw ophalen
            If dDate = priv_dGekozenDatum Then
                ' The lines of the open day are reloaded so they show the approved state.
                GetDagregelsQuery()
            End If
        End If

        'Cursor herstellen
        Me.Cursor = Cursors.Arrow
        ' Runs on both paths, including bEdit False, where the cursor was never set to Wait. The
        ' early Return after No leaves before the cursor is changed.
        Mouse.OverrideCursor = Me.Cursor

    End Sub

#End Region 'BlokkeerDag

#Region "DeBlokkeerDag"

    ''' <summary>
    ''' Only the interface is reset. Unlike BlokkeerDag, no table is changed.
    ''' </summary>
    Private Sub DeblokkeerDag(ByVal chkBlokkadeCtrl As CheckBox, _
                              ByVal chkUrenDagCtrl As CheckBox, _
                              ByVal grd As Grid, _
                              ByVal dDate As DateTime, _
                              ByVal sContentTekst As String, _
                              ByVal sToolTipTekst As String)
        '**********************************************************************
        'De door de gebruiker gekozen werkdag in de interface deblokkeren
        '**********************************************************************

        chkBlokkadeCtrl.IsChecked = False
        chkBlokkadeCtrl.Content = sContentTekst
        chkBlokkadeCtrl.ToolTip = sToolTipTekst
        grd.Visibility = Visibility.Hidden

        'Corrigeer de interface
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region 'DeBlokkeerDag

#Region "Overige SUBS"

    ''' <summary>
    ''' The decimal hours field and the begin/end time fields are never both tab stops, so Tab moves
    ''' through only one way of entering time.
    ''' </summary>
    Private Sub UrenTextBoxInTabvolgordeOpnemenJN()
        '*******************************************************************
        'Verscherpte instelling - Effect hebben op de tabulatorsequentie
        '*******************************************************************

        If chkUrenOpnemenInTabVolgordeJN.IsChecked = True Then
            'Uren-textbox opnemen in tabvolgorde

            With Me.txtUren
                .IsTabStop = True
            End With

            'Van- en TotUren niet opnemen in tabvolg
            With Me.txtVan
                .IsTabStop = False
            End With

            With Me.txtTot
                .IsTabStop = False
            End With

        Else
            'Uren-textbox niet opnemen in tabvolg
            '***************************************
            With Me.txtUren
                .IsTabStop = False
            End With

            'Van- en Toturen WEL opnemen in tabvolg!
            With Me.txtVan
                .IsTabStop = True
            End With

            With Me.txtTot
                .IsTabStop = True
            End With

        End If

    End Sub

    ''' <summary>
    ''' Moves the begin time to the latest end time among lines that have a work code, and never
    ''' sets it earlier than the end time. If there are no lines, it returns before
    ''' TussenTijdBerekenen.
    ''' </summary>
    Private Sub GetLaatsteEindtijd()
        '**********************************************************************
        'Sub om de laatste eindtijd van de aanwezige regels als begintijd
        'over te nemen, indien deze gekend is
        '**********************************************************************

        Dim dDEindtijd As Date

        Try
            'Proberen om de eindtijd om te zetten naar een datum
            Convert.ToDateTime(txtTot.Text)

            Try
                If txtTot.Text.Substring(0, 2).Contains(":") Then
                    Dim mi As String = txtTot.Text.Substring(2, 2) 'Startindex = 0 hier!
                    Dim uu As String = txtTot.Text.Substring(0, 1) 'lengte = 1 uur hier
                Else
                    Dim mi As String = txtTot.Text.Substring(3, 2)
                    Dim uu As String = txtTot.Text.Substring(0, 2) 'lengte = 2 uur, indien tweecijferig (bv. 13:06)
                End If

            Catch exc As Exception
            End Try

        Catch exc As Exception
            'Default waarde indien fout!
            Dim BIN As Date = DateTime.Now
        End Try

        'Algoritme indien regels aanwezig:
        '----------------------------------
        '1.Elke regel met een werkcode bekijken en de eindtijd bepalen.
        '2.Indien later dan de tot dan toe gevonden eindtijd, deze waarde onthouden.
        '3.Enkel bij geldige laatste eindtijd de begintijd (en TOT) bijwerken.

        If PMdturen.Rows.Count = 0 Then
            'Geen regels aanwezig; niets doen
            Return
        End If

        ' The start value is the chosen date at 0:00. If no row parses, the check below leaves the
        ' fields unchanged.
        dDEindtijd = priv_dGekozenDatum

        ' Rows whose WerkcodeID is '-' are left out of the search.
        For Each drr As DataRow In PMdturen.Select("WerkcodeID<>'-'")
            Try
                If Not dDEindtijd.TimeOfDay < Convert.ToDateTime(drr("Eindtijd")).TimeOfDay Then
                    'Niets doen, er is reeds een latere eindtijd
                Else
                    'DEindtijd = laatste eindtijd tot nu toe
                    dDEindtijd = Convert.ToDateTime(drr("Eindtijd"))
                End If

            Catch ex As Exception
                'Verder lezen
            End Try
        Next

        ' A Date equal to Nothing is Date.MinValue. Both time formats are checked, as in
        ' ConfigureerInvoervelden.
        If Not dDEindtijd = Nothing AndAlso _
            Not dDEindtijd.ToShortTimeString = "0:00" AndAlso _
            Not dDEindtijd.ToShortTimeString = "00:00" Then

            txtVan.Text = dDEindtijd.ToShortTimeString

            'Begin- en eindtijd op elkaar afstemmen
            Dim dTijdBegin As Date = Convert.ToDateTime(txtVan.Text)
            Dim dTijdEind As Date = Convert.ToDateTime(txtTot.Text)

            ' Keeps end after begin. For example, begin 14:30 and end 13:00 become 14:30 to 14:30.
            If dTijdBegin < dTijdEind Then
                'De eindtijd ligt later; de eindtijd behouden
                txtTot.Text = dTijdEind.ToShortTimeString
            Else
                'De eindtijd ligt eerder of gelijk; eindtijd gelijk aan begintijd zetten
                txtTot.Text = dTijdBegin.ToShortTimeString
            End If

        End If

        '--------------------------------------------------------------
        'De tussentijd berekenen
        '--------------------------------------------------------------

        TussenTijdBerekenen()

    End Sub

    Private Sub chkZoekcode_Click(sender As Object, e As RoutedEventArgs)
        'Selecteer de gekozen optie:

        priv_sSelectedValuePathKlanten = "Zoekcode"

        ' Zoekcode is used when neither the client number nor the company name is checked. The
        ' choice is stored in the configuration so it carries over.
        If chkKlantNr.IsChecked = True Then
            priv_sSelectedValuePathKlanten = "KlantNr"
        ElseIf _companyNameRadio.IsChecked = True Then
            priv_sSelectedValuePathKlanten = "Bedrijfsnaam"
        End If

        'Geselecteerde veldnaam wegschrijven in opties: klantenzoekveld
        ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", priv_sSelectedValuePathKlanten)

        GetKlanten()

        '********************************
        'Indien nodig instellingen bijwerken...
        '********************************
        If priv_bNieuweRegel = False Then
            ' Only when an existing line is being edited, its fields are set up again after the
            ' client list is reloaded.
            lvwUren_SelectionChanged(Nothing, Nothing) '<-- met sender, dan crash bij access
        End If

    End Sub

#End Region 'Overige subs

#End Region 'ConfigureerInvoervelden

End Class
End Namespace
