' Opens detail popups for the annual report window and keeps a few of its fields in step.
' ShowJuistePopup first calls HaalAlleKnopInfo with the clicked control's name. That call fills
' the shared fields sTitel1, sTitel2 and sKolommen, plus one of six row-ID fields. ShowJuistePopup
' then picks the list view, data table and ID field belonging to the given popup, filters the
' table to that ID, binds it and opens the popup at the mouse. Both methods read bVorigePeriode,
' which switches the balance popups to previous-period tables and adds a suffix to the first
' title; the other handlers mirror the auditor's report type into two text blocks, check or zoom a
' report text box, and select a row on focus.
#Region " Imports "

Imports System.Windows
Imports System.Windows.Controls

#End Region

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

#Region " initialiseRisicoProfiel "

    ''' <summary>
    ''' Copies the chosen report type into two text blocks; when nothing usable is selected, the
    ''' fallback text "Verklaring" is shown instead.
    ''' </summary>
    Private Sub cmbAuditorsReportType_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        ' Starts empty so that any failure in the Try block falls through to the "Verklaring"
        ' default below.
        Dim sRapportType As String = ""

        Try
            ' SelectedItem is converted to ComboBoxItem; if the item is of another type, the
            ' conversion throws and the empty Catch leaves sRapportType empty.
            Dim cmbi As ComboBoxItem = cmbAuditorsReportType.SelectedItem
            ' With no selection SelectedItem is Nothing, so the text stays empty and the default
            ' applies.
            If Not cmbi Is Nothing Then
                sRapportType = cmbi.Content.ToString
            End If
        Catch ex As Exception
        End Try

        ' Example: selecting "Overigen", or nothing at all, shows "Verklaring"; any other item
        ' shows its own content text unchanged.
        If sRapportType = "Overigen" Or sRapportType = "" Then sRapportType = "Verklaring"
        txtInfoPopupOverigeGegevensVerklaringTitel2.Text = sRapportType
        txtInfoAuditorsReport_R.Text = sRapportType

    End Sub

#End Region

#Region " txtAuditorsReport "

    Private Sub txtAuditorsReport_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The sender is stored in the shared currentTextBox before the check, so any code run by
        ' CheckDataIndividueleTextBox sees this box there. The check gets the
        ' virtualPMdtOverigeGegevens table and PopupOverigeGegevensVerklaring, the popup the
        ' double-click handler also uses.
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, Nothing, PopupOverigeGegevensVerklaring, Nothing)
    End Sub

    Private Sub txtAuditorsReport_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Double-clicking opens the zoom view for the same text box, tied to the same popup that
        ' the focus-loss check receives.
        ToonZoomVenster(sender, PopupOverigeGegevensVerklaring)
    End Sub

#End Region

#Region " Focus "

    Private Sub txtColOmschrijving_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Passes the focused control to SelecteerActieveRij, so putting focus in a description
        ' cell also makes its row the active one.
        SelecteerActieveRij(sender)
    End Sub

#End Region

#Region " Toon een juiste popup "

    ''' <summary>
    ''' Precondition: sSender is the Name of the clicked control, and pPopup must be the popup of
    ''' that control's group. The ID is read from the field belonging to the popup, not to the
    ''' button. Example: "cmdRentContractsSpecification" fills sToelichtingBalansMeervoudigID, so it
    ''' must be paired with PopupToelichtingBalans.
    ''' </summary>
    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Controls.Primitives.Popup)

        ' Haal alle knop informatie op
        HaalAlleKnopInfo(sSender)

        ' Zoek de listview binnen de popup
        If pPopup.Name = PopupToelichtingBalans.Name Then
            ' Each branch copies the ID field that HaalAlleKnopInfo has just set for this group,
            ' and stores the matching list view and table in the shared current* fields.
            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            ' bVorigePeriode chooses the previous-period copy of the table for the four balance
            ' popups. The two Overige popups further down have no such copy and ignore the flag.
            If bVorigePeriode = True Then
                currentDataTable = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansMeervoudig
            End If
            ' Titles come from HaalAlleKnopInfo; sTitel1 already ends in " vorige periode" when
            ' the flag is set.
            txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then
            currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
            currentListView = lvwToelichtingBalansBancairRegistergoederen
            If bVorigePeriode = True Then
                currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
            End If
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then
            currentID = sToelichtingBalansBancairVorderingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVorderingen
            If bVorigePeriode = True Then
                currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
            End If
            txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then
            currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVerplichtingen
            If bVorigePeriode = True Then
                currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
            End If
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then
            ' No previous-period table exists here, so the same table is bound whatever
            ' bVorigePeriode is, while sTitel1 may still carry the suffix.
            currentID = sOverigeToelichtingenMeervoudigID
            currentListView = lvwOverigeToelichtingen
            currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig
            txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
            txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupOverigeGegevens.Name Then
            currentID = sOverigeGegevensMeervoudigID
            currentListView = lvwOverigeGegevens
            currentDataTable = virtualPMdtOverigeGegevensMeervoudig
            txtInfoPopupOverigeGegevensTitel1.Text = sTitel1
            txtInfoPopupOverigeGegevensTitel2.Text = sTitel2
        End If

        ' Zet de kolommen
        ZetKolommen(currentListView)

        ' Filter de juiste regels
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "'"

        ' Bind de juiste regels
        currentListView.DataContext = currentDataTable

        ' Stel de popup in
        pPopup.Placement = Controls.Primitives.PlacementMode.MousePoint
        ' By now the DefaultView row filter has been set, for example to
        ' ID='RentContractsSpecification', so only that button's rows are shown. Each call
        ' replaces the previous filter on the same table. MousePoint places the popup at the
        ' cursor, and StaysOpen False lets it close when the user clicks outside it.
        pPopup.StaysOpen = False
        ' The popup is opened last, after columns, filter and binding are in place, so it appears
        ' with its final content.
        pPopup.IsOpen = True

    End Sub

    ''' <summary>
    ''' Fills only shared fields from the clicked control's name and touches no controls itself.
    ''' iType records which of six groups the button belongs to and drives sTitel1: balance notes,
    ''' register goods, receivables, payables, other notes and other data. sType is set only in the
    ''' receivables and payables groups, to pick a shared column set.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(ByVal sSender As String)

        ' Stel het type vast
        Dim iType As Integer = 0
        ' Stays empty for groups 1, 2, 5 and 6, which assign sKolommen directly inside their Case.
        Dim sType As String = ""

        ' Cleared first, so a name matching no Case leaves empty titles and columns; the six ID
        ' fields are not cleared and keep earlier values.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""

        Select Case sSender
            ' Two buttons share this Case, so the ID is written literally. Substring(3) of the
            ' second name would give "BalansSpecificatieDeelnemingen", which differs from the ID
            ' the first button implies.
            Case cmdParticipatingInterestsDisclosureSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                iType = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsDisclosureSpecification"
                ' sKolommen is a comma-separated list of entries, each made of three
                ' semicolon-separated parts: a data column name, a number and a header text. The
                ' first entry here is EntityName, 250, "Naam (incl rechtsvorm)". ShowJuistePopup
                ' calls ZetKolommen right after this method returns.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityLiabilityDisclosure;150;Aansprakelijkheidsstelling,EntityReasonNonConsolidation;150;Reden niet-consolideren,EntityAdditionalDisclosure;150;Additionele toelichting,EntityAccumulatedLosses;150;Niet verwerkte verliezen,EntityReasonDeviationNetAssetValueMethod;225;Afwijking vermogensmutatiemethode"

            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                iType = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,bank_PartnerName;125;Naam vennoot"

            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iType = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' Substring(3) drops the first three characters of the button name:
                ' "cmdSecuritiesRegisterBoundGoodsSpecification" gives
                ' "SecuritiesRegisterBoundGoodsSpecification". This stays consistent because the
                ' Case matches a single button.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectSecurities;375;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"

            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name
                iType = 1
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "SecuritiesDescription;550;Omschrijving zekerheden"

            Case cmdRentContractsSpecification.Name
                iType = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object,MaturityInMonthsRentContracts;125;Looptijd in maanden,ClosingDateRentContracts;125;Einddatum,RentCostsYearlyRentContracts;125;Huursom per jaar"

            Case cmdContractsOperatingLeaseSpecification.Name
                iType = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "NameCompany;225;Naam maatschappij,MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden,ObligatoryLeaseContractYearly;125;Jaarverplichting,ClosingDateContractsOperatingLease;125;Einddatum"

            Case cmdContingentAssetsSpecification.Name
                iType = 1
                sTitel2 = "Niet in de balans opgenomen tallano"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ContingentAssetsNature;200;Aard,ContingentAssetsFinancialImpact;200;Schatting effect,ContingentAssetsInformationPracticallyNotFeasible;200;Informatie niet mogelijk"

            Case cmdBusinessPremisesWithSoilSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                ' Group 2 writes its own ID field, so an ID left in sToelichtingBalansMeervoudigID
                ' by group 1 is not overwritten.
                iType = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "BusinessPremisesWithSoilSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iType = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                ' Aircraft and ships use the same five columns; buildings add the two WOZ columns,
                ' making seven.
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iType = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            Case cmdReceivablesShareholdersParticipatingInterestsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name
                ' Receivables Cases set no sKolommen. The sType value "BancairVorderingen" lets
                ' the block after the Select supply one seven-column set shared by all six of
                ' them.
                iType = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification"
                sType = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name
                iType = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesNonCurrentSpecification"
                sType = "BancairVorderingen"

            Case cmdOtherFinancialFixedAssetsSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name
                iType = 3
                sTitel2 = "Overige langlopende vorderingen (> 1 jaar) behorend tot de financiële vaste tallano"
                sToelichtingBalansBancairVorderingenMeervoudigID = "OtherFinancialFixedAssetsSpecification"
                sType = "BancairVorderingen"

            Case cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                iType = 3
                sTitel2 = "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsCurrentSpecification"
                sType = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iType = 3
                sTitel2 = "Kortlopende vorderingen op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesCurrentSpecification"
                sType = "BancairVorderingen"

            Case cmdOtherReceivablesSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iType = 3
                sTitel2 = "Overige kortlopende vorderingen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "OtherReceivablesSpecification"
                sType = "BancairVorderingen"

            Case cmdSubordinatedLoansNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name
                iType = 4
                sTitel2 = "Langlopende achtergestelde (> 1 jaar) schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansNonCurrentSpecification"
                ' Subordinated loans get the sType whose column set adds NominalCreditLimit and
                ' AdditionalCreditLimit to the ordinary payables columns.
                sType = "BancairSchuldenAchtergestelde"

            Case cmdPayablesShareholdersParticipatingInterestsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name
                iType = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsNonCurrentSpecification"
                ' "BancairSchulden" selects the eight-column payables set used by most payables
                ' buttons.
                sType = "BancairSchulden"

            Case cmdPayablesGroupCompaniesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name
                iType = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesNonCurrentSpecification"
                sType = "BancairSchulden"

            Case cmdBankOverdraftsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name
                iType = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsNonCurrentSpecification"
                ' Bank overdrafts get their own sType. Its set matches the subordinated-loans set
                ' except for the first column, IdentificationNumberBankOverdrafts.
                sType = "BancairSchuldenKredietinstellingen"

            Case cmdOtherLongTermPayablesSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name
                iType = 4
                sTitel2 = "Overige langlopende schulden (> 1 jaar)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "OtherLongTermPayablesSpecification"
                sType = "BancairSchulden"

            Case cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                iType = 4
                sTitel2 = "Kortlopende achtergestelde schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansCurrentSpecification"
                sType = "BancairSchuldenAchtergestelde"

            Case cmdPayablesShareholdersParticipatingInterestsSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iType = 4
                sTitel2 = "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsSpecification"
                sType = "BancairSchulden"

            Case cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iType = 4
                sTitel2 = "Kortlopende schulden aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesCurrentSpecification"
                sType = "BancairSchulden"

            Case cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iType = 4
                sTitel2 = "Kortlopende schulden aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsCurrentSpecification"
                sType = "BancairSchuldenKredietinstellingen"

            Case cmdOtherPaybalesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iType = 4
                sTitel2 = "Overige kortlopende schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "OtherPaybalesCurrentSpecification"
                sType = "BancairSchulden"

            Case cmdManagingDirectorsSpecification.Name
                ' Group 5 IDs go to sOverigeToelichtingenMeervoudigID, which ShowJuistePopup reads
                ' only in its PopupOverigeToelichtingen branch.
                iType = 5
                sTitel2 = "Bestuurders"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "ManagingDirectorName;250;Naam bestuurder,ManagingDirectorDateOfBirth;125;Geboortedatum,ManagingDirectorRegistrationChamberOfCommerce;125;KvK-nummer"

            Case cmdPartnersSpecification.Name
                iType = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "PartnerName;250;Naam vennoot,PartnerDateOfBirth;125;Geboortedatum"

            Case cmdSupervisoryDirectorsSpecification.Name
                iType = 5
                sTitel2 = "Commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "SupervisoryDirectorName;250;Naam commissaris,SupervisoryDirectorDateOfBirth;125;Geboortedatum"

            Case cmdSubsequentEventsPresentation.Name
                ' Group 6 IDs go to sOverigeGegevensMeervoudigID, read only in the
                ' PopupOverigeGegevens branch.
                iType = 6
                sTitel2 = "Gebeurtenissen na balansdatum"
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                sKolommen = "SubsequentEventsDescription;350;Beschrijving,SubsequentEventsScope;250;Omvang"

            Case cmdProvisionsArticlesAssociationSpecialGoverningControlStructurePresentation.Name
                iType = 6
                sTitel2 = "Bijzonder statutair recht inzake zeggenschap"
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                sKolommen = "ProvisionsArticlesAssociationSpecialGoverningControlStructureName;175;Naam recht,ProvisionsArticlesAssociationSpecialGoverningControlStructureNature;175;Aard van recht,ProvisionsArticlesAssociationSpecialGoverningControlStructureShare;175;Aandeel in recht,ProvisionsArticlesAssociationSpecialGoverningControlStructureNameDirectorsEntity;175;Namen bestuurders"

            Case cmdProvisionsArticlesAssociationSpecialGoverningControlStructureNaturalPersonPresentation.Name
                iType = 6
                ' Same title and first three columns as the previous Case, but without the
                ' directors' names column.
                sTitel2 = "Bijzonder statutair recht inzake zeggenschap"
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                sKolommen = "ProvisionsArticlesAssociationSpecialGoverningControlStructureName;175;Naam recht,ProvisionsArticlesAssociationSpecialGoverningControlStructureNature;175;Aard van recht,ProvisionsArticlesAssociationSpecialGoverningControlStructureShare;175;Aandeel in recht"

            Case cmdProfitCertificatesSimilarRightsPresentation.Name
                iType = 6
                sTitel2 = "Winstbewijzen en soortgelijke rechten"
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                sKolommen = "ProfitCertificatesSimilarRightsNumber;100;Aantal,ProfitCertificatesSimilarRightsAuthority;500;Bevoegdheden"

            Case cmdBranchOfficesPresentation.Name
                iType = 6
                sTitel2 = "Nevenvestigingen"
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                sKolommen = "BranchOfficesName;175;Naam,BranchOfficesCountry;175;Land,BranchOfficesTradeName;175;Handelsnaam afwijkend"

        End Select

        ' sTitel1 follows iType; when no Case matched, iType stays 0 and sTitel1 stays empty.
        If iType = 1 Then
            sTitel1 = "Toelichting op de balans"
        ElseIf iType = 2 Then
            sTitel1 = "Bancaire toelichting registergoederen"
        ElseIf iType = 3 Then
            sTitel1 = "Bancaire toelichting vorderingen"
        ElseIf iType = 4 Then
            sTitel1 = "Bancaire toelichting schulden"
        ElseIf iType = 5 Then
            sTitel1 = "Overige toelichtingen"
        ElseIf iType = 6 Then
            sTitel1 = "Overige gegevens"
        End If

        ' The suffix is added for every group, including 5 and 6, whose popups do not switch
        ' tables on this flag. Example: "Overige gegevens vorige periode".
        If bVorigePeriode = True Then sTitel1 += " vorige periode"

        ' Only receivables and payables Cases set sType, so this block replaces sKolommen just for
        ' them; other groups keep the columns set in their Case.
        If sType <> "" Then
            If sType = "BancairVorderingen" Then
                ' Seven receivables columns, from IdentificationNumberReceivables to
                ' SecurityReceivables, shared by every receivables button.
                sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,NameReceivables;150;Naam tegenpartij,RedemptionYearlyReceivables;100;Aflossing,InterestRateYearlyReceivablesPercentage;75;Rentevoet,IndicationSubordinationReceivables;100;Achterstelling,SecurityReceivables;100;Zekerheid"
            ElseIf sType = "BancairSchulden" Then
                ' Eight payables columns: identification, book value, counterparty, principal,
                ' redemption, interest rate, original maturity and security.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NamePayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayablesPercentage;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ElseIf sType = "BancairSchuldenAchtergestelde" Then
                ' The eight payables columns plus NominalCreditLimit and AdditionalCreditLimit,
                ' ten in total, inserted before RedemptionYearlyPayables.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NamePayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayablesPercentage;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ElseIf sType = "BancairSchuldenKredietinstellingen" Then
                ' Ten columns like the subordinated set, but the first column reads
                ' IdentificationNumberBankOverdrafts instead of IdentificationNumberPayables.
                sKolommen = "IdentificationNumberBankOverdrafts;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NamePayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayablesPercentage;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
