' Supports a balance sheet notes window that shows one specification grid at a time.
' HaalAlleKnopInfo turns the name of the clicked button into two heading texts, a specification ID
' stored in one of several ID fields, and a column specification string in sKolommen. ZetKolommen
' reads sKolommen, so it must run after HaalAlleKnopInfo. It uses that string to set the width and
' header of each column in a ListView. The two DataTable helpers count rows and total an amount
' column, using currentDataTable, currentID and bVorigePeriode to choose the rows.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports PM.ASData.ServiceReferenceDelegate
Imports PM.Classes.wpfControls
Imports BRANODEX.CompositeControls.wpfControls.XtraGridControl
Imports PM.ServiceReferenceLosProduct

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Methods"

#Region "Procedures"

    ''' <summary>
    ''' Maps a button name to its grid settings. A Select Case sets a level number, the subtitle
    ''' sTitel2, one specification ID and either sKolommen or a key in sData. After the Select, the
    ''' level picks the heading sTitel1. Any sData key is then turned into one of three shared
    ''' column sets. Each case writes only one of the ID fields, so the other ID fields keep the
    ''' values they had before.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(sSender As String)
        Dim iNiveau As Integer = 0
        Dim sData As String = ""
        ' Clearing these first keeps a previous button's columns and titles from carrying over.
        ' Cases that set only sData rely on sKolommen being empty until the shared column set is
        ' filled in at the end.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""
        Select Case sSender
            ' English and Dutch named buttons for the same specification share one case. Both
            ' therefore produce identical settings.
            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                iNiveau = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Entries are separated by commas, and each entry is PropertyName;width;header.
                ' For example, "LegalEntityLocation;150;Plaats" gives the column whose
                ' SortPropertyName is LegalEntityLocation a width of 150 and the header "Plaats".
                ' Headers must not contain commas or semicolons, because ZetKolommen splits on
                ' both.
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityAccumulatedLosses;150;Niet verwerkte verliezen"
            ' Levels 6 and 7 write the same ID field as level 1. They differ only in their heading
            ' and columns.
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                iNiveau = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityReasonConsolidation;200;Reden consolideren,LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies;200;Andere grondslagen"
            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                iNiveau = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityReasonConsolidation;200;Reden consolideren,LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies;200;Andere grondslagen"
            ' The three level 7 cases share one column set. That set ends with the reason for
            ' non-consolidation, where the level 6 set instead has the consolidation reason and
            ' accounting policy columns.
            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                iNiveau = 7
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                iNiveau = 7
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                iNiveau = 7
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                iNiveau = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,nlcd_FirstName;175;Voornamen,nlcd_FamilyName;175;Achternaam,nlcd_DateOfBirth;125;Geboortedatum"
            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iNiveau = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' The ID is the button name minus its first three characters. For example,
                ' "cmdSecuritiesRegisterBoundGoodsSpecification" becomes
                ' "SecuritiesRegisterBoundGoodsSpecification".
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectSecurities;375;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"
            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name
                iNiveau = 1
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumberSecurities;150;Identificatienummer,SecuritiesDescription;400;Omschrijving zekerheden"
            Case cmdRentContractsSpecification.Name
                iNiveau = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object,RentCostsYearlyRentContracts;125;Huursom per jaar,FixedMaturityRentContracts;90;Vaste looptijd,MaturityInMonthsRentContracts;125;Looptijd in maanden,ClosingDateRentContracts;125;Einddatum"
            Case cmdContractsOperatingLeaseSpecification.Name
                iNiveau = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumber;150;Identificatienummer,ContractsOperatingLeaseNameCompany;225;Naam maatschappij,ObligatoryLeaseContractYearly;125;Jaarverplichting,FixedMaturityLeaseContracts;90;Vaste looptijd,MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden,ClosingDateContractsOperatingLease;125;Einddatum"
            ' Registered goods (level 2) use their own ID field. Land and buildings add building,
            ' WOZ value and WOZ date columns that aircraft and ships lack.
            Case cmdLandAndBuildingsSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                iNiveau = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "LandAndBuildingsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,BuildingIndicator;75;Gebouw?,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"
            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iNiveau = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iNiveau = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            ' Long and short term buttons in both languages map to the same specification. The
            ' columns are not set here: sData names a shared receivables column set that is
            ' applied after the level heading is chosen.
            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name, cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                iNiveau = 3
                sTitel2 = "Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsSpecification"
                sData = "BancairVorderingen"
            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name, cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iNiveau = 3
                sTitel2 = "Vorderingen op groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesSpecification"
                sData = "BancairVorderingen"
            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name, cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                iNiveau = 3
                sTitel2 = "Vorderingen op overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesSpecification"
                sData = "BancairVorderingen"
            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name, cmdReceivablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iNiveau = 3
                sTitel2 = "Overige vorderingen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherSpecification"
                sData = "BancairVorderingen"
            ' Subordinated loans set their columns directly instead of using sData. Their set
            ' extends the shared payables columns with the family/friends indicator and both
            ' credit limit columns.
            Case cmdSubordinatedLoansNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name, cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                iNiveau = 4
                sTitel2 = "Achtergestelde schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsOthersSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name, cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iNiveau = 4
                sTitel2 = "Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsSpecification"
                sData = "BancairSchulden"
            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name, cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iNiveau = 4
                sTitel2 = "Schulden aan groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesSpecification"
                sData = "BancairSchulden"
            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name, cmdPayablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                iNiveau = 4
                sTitel2 = "Schulden aan overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesSpecification"
                sData = "BancairSchulden"
            ' Bank overdrafts use the "Afwijkend" payables variant. That variant adds the two
            ' credit limit columns to the shared payables set.
            Case cmdBankOverdraftsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name, cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iNiveau = 4
                sTitel2 = "Schulden aan kredietinstellingen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsSpecification"
                sData = "BancairSchuldenAfwijkend"
            ' Other payables keep the family/friends indicator but have no credit limit columns,
            ' so they set their own list.
            Case cmdPayablesOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name, cmdPayablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iNiveau = 4
                sTitel2 = "Overige schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsOthersSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ' Level 5 writes yet another ID field, again derived by dropping the first three
            ' characters of the button name.
            Case cmdManagingSupervisoryDirectorsSpecification.Name
                iNiveau = 5
                sTitel2 = "Bestuurders en commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum,DirectorType;155;Type,ManagingSupervisoryDirectorsRegistrationChamberOfCommerce;125;KvK-nummer,HighestEducation;175;Opleiding,SpecificationAndOtherRelevantEducation;175;Toelichting,RelevantWorkExperience;175;Werkervaring"
            Case cmdBusinessPartnersSpecification.Name
                iNiveau = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum"
        End Select

        ' Levels 1 to 7 each have a fixed heading. A sender that matched no case leaves the level
        ' at 0, so sTitel1 stays empty.
        If iNiveau = 1 Then
            sTitel1 = "Toelichting op de balans"
        ElseIf iNiveau = 2 Then
            sTitel1 = "Bancaire toelichting registergoederen"
        ElseIf iNiveau = 3 Then
            sTitel1 = "Bancaire toelichting vorderingen"
        ElseIf iNiveau = 4 Then
            sTitel1 = "Bancaire toelichting schulden"
        ElseIf iNiveau = 5 Then
            sTitel1 = "Overige toelichtingen"
        ElseIf iNiveau = 6 Then
            sTitel1 = "Toelichting geconsolideerde belangen"
        ElseIf iNiveau = 7 Then
            sTitel1 = "Toelichting niet-geconsolideerde belangen"
        End If

        ' The suffix is added to whatever heading was chosen. For an unmatched sender while
        ' bVorigePeriode is set, sTitel1 becomes just " vorige periode".
        If bVorigePeriode Then sTitel1 += " vorige periode"

        ' Cases that set sKolommen directly leave sData empty and end here, so their column string
        ' is not overwritten below.
        If sData = "" Then 'do nothing
            Exit Sub
        Else
            ' The three keys let the four receivables groups, or the three payables groups, share
            ' one column list instead of repeating it per case.
            If sData = "BancairVorderingen" Then
                sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,NameCounterpartyReceivables;150;Naam tegenpartij,RedemptionYearlyReceivables;100;Aflossing,InterestRateReceivablesIndicator;50;Rente,InterestRateYearlyReceivablesPercentage;75;Rentevoet,SubordinationReceivablesIndicator;100;Achterstelling,SecurityReceivables;100;Zekerheid"
            ElseIf sData = "BancairSchulden" Then
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ElseIf sData = "BancairSchuldenAfwijkend" Then
                ' This set equals the BancairSchulden set plus NominalCreditLimit and
                ' AdditionalCreditLimit after the principal (Hoofdsom).
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sizes and labels the ListView's grid columns from sKolommen. For each column, it searches
    ''' the spec for an entry whose name equals the column's SortPropertyName. A match sets the
    ''' width and header from that entry. A column with no entry gets width 0, which hides it, so
    ''' the same ListView can show any specification by hiding unused columns.
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)
        Dim aKolommen, aKolomParts As String()
        ' The ListView's View must be a GridView. Otherwise gv is Nothing and the loop below
        ' throws.
        Dim gv As GridView = TryCast(lvw.View, GridView)
        Dim gvc As SortableWPFGridView.SortableGridViewColumn
        Dim i As Integer = 0
        Dim dBreedte As Double = 0
        Dim sNaam As String = ""
        Dim sTitel As String = ""

        ' With an empty sKolommen, Split returns one empty entry. No named column matches it, so
        ' every column with a SortPropertyName ends up with width 0.
        aKolommen = Split(sKolommen, ",")
        ' gvc is typed as SortableGridViewColumn, so every column in the grid must be of that type
        ' for the loop to run.
        For Each gvc In gv.Columns
            sTitel = ""
            dBreedte = 0
            ' The link between a column and its spec entry is only the SortPropertyName. A
            ' property name that differs in spelling leaves the column hidden.
            sNaam = gvc.SortPropertyName
            For i = 0 To aKolommen.GetLength(0) - 1
                aKolomParts = Split(aKolommen(i).ToString, ";")
                ' Only the name part is trimmed here. A match ends the search at the first entry
                ' with that name, so later duplicates are ignored.
                If Trim(aKolomParts(0).ToString) = sNaam Then
                    ' The header is read before the width. If the width text is not numeric, the
                    ' header from the entry is still applied, with the fallback width.
                    Try
                        sTitel = aKolomParts(2).Trim
                        dBreedte = CDbl(aKolomParts(1).Trim)
                        Exit For
                    Catch ex As Exception
                        ' An entry with fewer than three parts, or a width CDbl cannot convert,
                        ' falls back to 120. If the header part was missing, the column's existing
                        ' header stays.
                        dBreedte = 120
                        Exit For
                    End Try
                Else
                    ' Resetting on each non-matching entry ensures a column without any match ends
                    ' with width 0 and no new header.
                    dBreedte = 0
                    sTitel = ""
                End If
            Next
            ' Width 0 is how unmatched columns are hidden. A matched entry with width 0 hides its
            ' column too.
            gvc.Width = dBreedte
            ' An empty title leaves the column's existing header in place, so hidden columns keep
            ' their old text.
            If sTitel <> "" Then
                gvc.Header = sTitel
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts the rows in a DataTable that belong to one ID and to the period selected by
    ''' bVorigePeriode. Left at their defaults, dt and sID fall back to currentDataTable and
    ''' currentID. sConditie is pasted onto the end of the filter, so it must start with its own
    ''' operator, such as " AND ...".
    ''' </summary>
    Private Function HaalAantalUitDataTable(Optional dt As DataTable = Nothing, Optional sID As String = "", Optional sConditie As String = "") As Integer
        If dt Is Nothing Then dt = currentDataTable
        If sID = "" Then sID = currentID
        Dim iAantal As Integer = 0
        ' With currentID "abc", bVorigePeriode False and sConditie " AND X=1", the filter is
        ' "ID='abc' AND IsVorigePeriode=0 AND X=1". The ID is quoted as text and the period flag
        ' is compared as 1 or 0.
        Dim dr() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0") & sConditie)
        ' The loop adds one per selected row, so the result equals the number of rows the filter
        ' returns.
        For Each ra In dr
            iAantal += 1
        Next
        Return iAantal
    End Function

    ''' <summary>
    ''' Sums column sKolom over the rows of currentID for the current period. Along the way it
    ''' normalises each cell in place, so after a call the table holds trimmed text, or 0 wherever
    ''' the cell was blank or not numeric.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(sKolom As String) As Double
        Dim dBedrag As Double = 0
        ' Uses the same ID and period filter as HaalAantalUitDataTable, but always on
        ' currentDataTable and currentID.
        Dim dr() As DataRow = currentDataTable.Select("ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))
        For Each ra As DataRow In dr
            ' Writing the trimmed text back changes the row itself, not only the local value used
            ' for the sum.
            ra(sKolom) = ra(sKolom).ToString.Trim
            Dim sBedrag As String = ra(sKolom).ToString
            ' A blank cell, including a DBNull whose ToString is empty, is stored as 0 so the CDbl
            ' below can convert it.
            If sBedrag = "" Then
                ra(sKolom) = 0
            Else
                ' Text that IsNumeric rejects is also replaced by 0. Such entries drop out of the
                ' total instead of raising a conversion error.
                If Not IsNumeric(sBedrag) Then
                    ra(sKolom) = 0
                End If
            End If
            ' For cells "100", " ", "x" and "50", the total is 150. The second and third cells are
            ' left as 0 in the table.
            dBedrag += CDbl(ra(sKolom))
        Next
        Return dBedrag

    End Function

#End Region

#End Region

End Class
End Namespace
