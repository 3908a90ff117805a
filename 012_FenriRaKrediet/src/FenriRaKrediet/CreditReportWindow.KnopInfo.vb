' Maps the name of a clicked specification button to a section title (sTitel1), a subtitle
' (sTitel2), a target specification identifier and a column description string (sKolommen). It
' also uses that string to size and caption the columns of a ListView's GridView. A further pair
' of helpers count and total the rows of a DataTable for the current ID and period. Everything
' passes through class fields rather than parameters, so HaalAlleKnopInfo must run before
' ZetKolommen, which only reads sKolommen. The column string is a comma-separated list of
' "property;width;header" entries, and bVorigePeriode selects previous-period titles and rows
' throughout.
#Region "Used namespaces"
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls
#End Region

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window

#Region "Haal Alle knop Info"
    ''' <summary>
    ''' Fills the shared title, identifier and column fields for the button whose Name is passed in;
    ''' the caller must pass the control's Name, because every Case compares against a .Name
    ''' property and several cases derive the identifier from that same string.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(ByVal sSender As String)

        ' Section group chosen by the Select Case and turned into sTitel1 afterwards; it stays 0
        ' when no case matches, which leaves sTitel1 without a section name.
        Dim iType As Integer = 0
        ' Set only by the receivables and payables cases that share a standard column list, so the
        ' list is written once after the Select instead of being repeated in each case.
        Dim sBancair As String = ""

        ' Cleared first so an unmatched sender ends with empty columns and titles; the identifier
        ' fields are not cleared here, so they keep whatever an earlier call assigned.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""

        Select Case sSender
            ' Two buttons, one with an English and one with a Dutch name, open the same
            ' specification, so both share one case.
            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                iType = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Each entry reads "property;width;header": "LegalEntityName;250;Naam (incl
                ' rechtsvorm)" gives the column bound to LegalEntityName a width of 250 and that
                ' header text in ZetKolommen.
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats," &
                            "ChamberOfCommerceRegistrationNumber;150;KvK-nummer," &
                            "LegalEntityInterestInShareCapital;150;Aandeel in kapitaal," &
                            "LegalEntityInterestInVotingRights;150;Aandeel in stemrecht," &
                            "LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                            "LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                            "LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                            "LegalEntityAccumulatedLosses;150;Niet verwerkte verliezen"
            ' Group 6 is the consolidated-interests section; this case and the next use identical
            ' columns and differ only in subtitle and identifier.
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                iType = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats," &
                            "ChamberOfCommerceRegistrationNumber;150;KvK-nummer," &
                            "LegalEntityInterestInShareCapital;150;Aandeel in kapitaal," &
                            "LegalEntityInterestInVotingRights;150;Aandeel in stemrecht," &
                            "LegalEntityReasonConsolidation;200;Reden consolideren," &
                            "LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies;200;Andere grondslagen"
            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                iType = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats," &
                            "ChamberOfCommerceRegistrationNumber;150;KvK-nummer," &
                            "LegalEntityInterestInShareCapital;150;Aandeel in kapitaal," &
                            "LegalEntityInterestInVotingRights;150;Aandeel in stemrecht," &
                            "LegalEntityReasonConsolidation;200;Reden consolideren," &
                            "LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies;200;Andere grondslagen"
            ' Group 7 is the non-consolidated section; the three group-7 cases share one column
            ' list that ends with the reason for not consolidating.
            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                iType = 7
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats," &
                            "ChamberOfCommerceRegistrationNumber;150;KvK-nummer," &
                            "LegalEntityInterestInShareCapital;150;Aandeel in kapitaal," &
                            "LegalEntityInterestInVotingRights;150;Aandeel in stemrecht," &
                            "LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                            "LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                            "LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                            "LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                iType = 7
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats," &
                            "ChamberOfCommerceRegistrationNumber;150;KvK-nummer," &
                            "LegalEntityInterestInShareCapital;150;Aandeel in kapitaal," &
                            "LegalEntityInterestInVotingRights;150;Aandeel in stemrecht," &
                            "LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                            "LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                            "LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                            "LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                iType = 7
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats," &
                            "ChamberOfCommerceRegistrationNumber;150;KvK-nummer," &
                            "LegalEntityInterestInShareCapital;150;Aandeel in kapitaal," &
                            "LegalEntityInterestInVotingRights;150;Aandeel in stemrecht," &
                            "LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                            "LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                            "LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                            "LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"
            ' The nlcd_ prefixed properties differ from the FirstName/FamilyName/DateOfBirth
            ' properties used for directors and partners, so the two people lists bind to
            ' different GridView columns.
            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                iType = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,nlcd_FirstName;175;Voornamen,nlcd_FamilyName;175;Achternaam,nlcd_DateOfBirth;125;Geboortedatum"
            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iType = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' Drops the first three characters of the sender name, so
                ' "cmdSecuritiesRegisterBoundGoodsSpecification" becomes
                ' "SecuritiesRegisterBoundGoodsSpecification"; this works because the case only
                ' matches when the sender equals that button's Name.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectSecurities;375;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"
            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name
                iType = 1
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumberSecurities;150;Identificatienummer,SecuritiesDescription;400;Omschrijving zekerheden"
            Case cmdRentContractsSpecification.Name
                iType = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object,RentCostsYearlyRentContracts;125;Huursom per jaar,FixedMaturityRentContracts;90;Vaste looptijd,MaturityInMonthsRentContracts;125;Looptijd in maanden,ClosingDateRentContracts;125;Einddatum"
            Case cmdContractsOperatingLeaseSpecification.Name
                iType = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumber;150;Identificatienummer,ContractsOperatingLeaseNameCompany;225;Naam maatschappij,ObligatoryLeaseContractYearly;125;Jaarverplichting,FixedMaturityLeaseContracts;90;Vaste looptijd,MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden,ClosingDateContractsOperatingLease;125;Einddatum"
            ' Group 2 cases write a separate registered-goods identifier field rather than
            ' sToelichtingBalansMeervoudigID, so each section keeps its own identifier.
            Case cmdLandAndBuildingsSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                iType = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "LandAndBuildingsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,BuildingIndicator;75;Gebouw?," &
                             "PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                             "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde," &
                             "BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"
            ' Aircraft and ships share the same five columns, which are the land-and-buildings
            ' list without the building indicator and the WOZ value and date.
            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iType = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                    "PurchaseValueRegisterBoundGood;125;Aanschafwaarde," &
                    "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                    "BalanceSheetValueRegisterBoundGood;125;Boekwaarde," &
                    "AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iType = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                    "PurchaseValueRegisterBoundGood;125;Aanschafwaarde," &
                    "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                    "BalanceSheetValueRegisterBoundGood;125;Boekwaarde," &
                    "AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            ' Four buttons map to one specification, the non-current and current variant under
            ' both naming schemes, so both maturities are shown together as the subtitle states.
            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name,
                 cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                ' Group 3 sets no columns here; sBancair makes the block after the Select apply
                ' the shared receivables list.
                iType = 3
                sTitel2 = "Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsSpecification"
                sBancair = "BancairVorderingen"
            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name,
                 cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iType = 3
                sTitel2 = "Vorderingen op groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesSpecification"
                sBancair = "BancairVorderingen"
            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name,
                 cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                iType = 3
                sTitel2 = "Vorderingen op overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesSpecification"
                sBancair = "BancairVorderingen"
            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name,
                 cmdReceivablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iType = 3
                sTitel2 = "Overige vorderingen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherSpecification"
                sBancair = "BancairVorderingen"
            ' Subordinated loans set their own list instead of using sBancair: the bank-overdraft
            ' columns plus the family/friends indicator after the book value.
            Case cmdSubordinatedLoansNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name,
                 cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                ' Because sBancair stays empty in this case, the later shared-list block does not
                ' replace these columns.
                iType = 4
                sTitel2 = "Achtergestelde schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer," &
                            "BalanceSheetValuePayables;100;Boekwaarde," &
                            "FamilyFriendsOthersSubordinatedLoansIndicator;115;Familie/Vrienden?," &
                            "NameCounterpartyPayables;150;Naam tegenpartij," &
                            "CapitalSumBorrowingArrangements;100;Hoofdsom," &
                            "NominalCreditLimit;100;Kredietlimiet," &
                            "AdditionalCreditLimit;100;Aanvulling," &
                            "RedemptionYearlyPayables;100;Aflossing," &
                            "InterestRatePayablesIndicator;75;Rente," &
                            "InterestRateYearlyPayablesPercentage;75;Rentevoet," &
                            "FixedMaturityPayablesIndicator;90;Vaste looptijd," &
                            "OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd," &
                            "SecurityPayables;100;Zekerheid"
            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name,
                 cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iType = 4
                sTitel2 = "Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsSpecification"
                sBancair = "BancairSchulden"
            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name,
                 cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iType = 4
                sTitel2 = "Schulden aan groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesSpecification"
                sBancair = "BancairSchulden"
            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name,
                 cmdPayablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                iType = 4
                sTitel2 = "Schulden aan overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesSpecification"
                sBancair = "BancairSchulden"
            ' Bank overdrafts use the variant payables list that includes the credit-limit
            ' columns, chosen through "BancairSchuldenAfwijkend".
            Case cmdBankOverdraftsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name,
                 cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iType = 4
                sTitel2 = "Schulden aan kredietinstellingen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsSpecification"
                sBancair = "BancairSchuldenAfwijkend"
            ' Other payables also set columns directly: the family/friends indicator is kept but
            ' the two credit-limit columns are left out.
            Case cmdPayablesOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name,
                 cmdPayablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iType = 4
                sTitel2 = "Overige schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer," &
                            "BalanceSheetValuePayables;100;Boekwaarde," &
                            "FamilyFriendsOthersSubordinatedLoansIndicator;115;Familie/Vrienden?," &
                            "NameCounterpartyPayables;150;Naam tegenpartij," &
                            "CapitalSumBorrowingArrangements;100;Hoofdsom," &
                            "RedemptionYearlyPayables;100;Aflossing," &
                            "InterestRatePayablesIndicator;75;Rente," &
                            "InterestRateYearlyPayablesPercentage;75;Rentevoet," &
                            "FixedMaturityPayablesIndicator;90;Vaste looptijd," &
                            "OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd," &
                            "SecurityPayables;100;Zekerheid"
            ' Group 5 writes the identifier into sOverigeToelichtingenMeervoudigID, again taken
            ' from the button name minus its "cmd" prefix.
            Case cmdManagingSupervisoryDirectorsSpecification.Name
                iType = 5
                sTitel2 = "Bestuurders en commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam," &
                    "DateOfBirth;125;Geboortedatum," &
                    "DirectorType;155;Type," &
                    "ManagingSupervisoryDirectorsRegistrationChamberOfCommerce;125;KvK-nummer," &
                    "HighestEducation;175;Opleiding," &
                    "SpecificationAndOtherRelevantEducation;175;Toelichting," &
                    "RelevantWorkExperience;175;Werkervaring"
            Case cmdBusinessPartnersSpecification.Name
                iType = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum"
        End Select
        ' Turns the group number into the section title; group 0 from an unmatched sender assigns
        ' nothing.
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
            sTitel1 = "Toelichting geconsolideerde belangen"
        ElseIf iType = 7 Then
            sTitel1 = "Toelichting niet-geconsolideerde belangen"
        End If
        ' Appended whatever the group, so an unmatched sender during the previous period ends with
        ' sTitel1 = " vorige periode".
        If bVorigePeriode Then sTitel1 += " vorige periode"

        ' Runs after the Select so the shared lists overwrite sKolommen only for cases that set
        ' sBancair; cases that wrote sKolommen themselves are left as they are.
        If sBancair <> "" Then
            If sBancair = "BancairVorderingen" Then
                ' Receivables list: no principal or maturity columns, but an extra subordination
                ' indicator.
                sKolommen = "IdentificationNumberReceivables;125;Identificatienummer," &
                            "BalanceSheetValueReceivables;100;Boekwaarde," &
                            "NameCounterpartyReceivables;150;Naam tegenpartij," &
                            "RedemptionYearlyReceivables;100;Aflossing," &
                            "InterestRateReceivablesIndicator;50;Rente," &
                            "InterestRateYearlyReceivablesPercentage;75;Rentevoet," &
                            "SubordinationReceivablesIndicator;100;Achterstelling," &
                            "SecurityReceivables;100;Zekerheid"

            ElseIf sBancair = "BancairSchulden" Then
                ' Standard payables list shared by participants, group companies and other related
                ' parties, without credit-limit columns.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer," &
                            "BalanceSheetValuePayables;100;Boekwaarde," &
                            "NameCounterpartyPayables;150;Naam tegenpartij," &
                            "CapitalSumBorrowingArrangements;100;Hoofdsom," &
                            "RedemptionYearlyPayables;100;Aflossing," &
                            "InterestRatePayablesIndicator;75;Rente," &
                            "InterestRateYearlyPayablesPercentage;75;Rentevoet," &
                            "FixedMaturityPayablesIndicator;90;Vaste looptijd," &
                            "OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd," &
                            "SecurityPayables;100;Zekerheid"

            ElseIf sBancair = "BancairSchuldenAfwijkend" Then
                ' Same as the standard payables list with NominalCreditLimit and
                ' AdditionalCreditLimit inserted after the principal.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer," &
                            "BalanceSheetValuePayables;100;Boekwaarde," &
                            "NameCounterpartyPayables;150;Naam tegenpartij," &
                            "CapitalSumBorrowingArrangements;100;Hoofdsom," &
                            "NominalCreditLimit;100;Kredietlimiet," &
                            "AdditionalCreditLimit;100;Aanvulling," &
                            "RedemptionYearlyPayables;100;Aflossing," &
                            "InterestRatePayablesIndicator;75;Rente," &
                            "InterestRateYearlyPayablesPercentage;75;Rentevoet," &
                            "FixedMaturityPayablesIndicator;90;Vaste looptijd," &
                            "OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd," &
                            "SecurityPayables;100;Zekerheid"
            End If
        End If
    End Sub
#End Region

#Region "Zet Kolommen"
    ''' <summary>
    ''' Applies sKolommen to an existing GridView: each column is found by its SortPropertyName,
    ''' then gets the listed width and header; columns not listed get width 0, which hides them.
    ''' </summary>
    Private Sub ZetKolommen(ByVal lvw As ListView)

        Dim sKolom As String = ""

        ' The ListView's View is expected to be a GridView whose columns are sortable columns that
        ' expose SortPropertyName.
        Dim gv As GridView = TryCast(lvw.View, GridView)
        Dim column As SortableWPFGridView.SortableGridViewColumn

        Dim sKol() As String
        Dim sKolGegevens() As String
        Dim j As Integer = 0
        Dim dBreedte As Double = 0
        Dim sHeader As String = ""

        ' Splitting on commas gives one entry per column, so a header text in sKolommen cannot
        ' itself contain a comma.
        sKol = Split(sKolommen, ",")

        For Each column In gv.Columns
            ' Reset for each column so one column's values never carry over to the next.
            dBreedte = 0
            sHeader = ""
            sKolom = column.SortPropertyName

            ' Scans the entries in order and stops at the first one whose property name matches
            ' the column.
            For j = 0 To sKol.GetLength(0) - 1
                sKolGegevens = Split(sKol(j).ToString, ";")
                ' Only the property name is trimmed before comparing; the width and header are
                ' trimmed separately below.
                If Trim(sKolGegevens(0).ToString) = sKolom Then
                    ' With "RankSecurities;50;Rang" the column gets header "Rang" and width 50; an
                    ' entry with fewer than three parts or a non-numeric width throws and lands in
                    ' the Catch.
                    Try
                        sHeader = sKolGegevens(2).Trim
                        ' The header is read before the width, so for "X;abc;Kop" the header "Kop"
                        ' is kept while the width falls back to 120.
                        dBreedte = CDbl(sKolGegevens(1).Trim)
                        Exit For
                    Catch ex As Exception
                        ' A matched but malformed entry still shows the column at a default width
                        ' of 120 instead of hiding it.
                        dBreedte = 120
                        Exit For
                    End Try
                Else
                    ' A non-match clears the values again, so after the loop they are non-empty
                    ' only when some entry matched.
                    dBreedte = 0
                    sHeader = ""
                End If
            Next

            ' Width 0 hides every column whose property is not in sKolommen, which is how one
            ' shared GridView shows only the fields of the chosen specification.
            column.Width = dBreedte
            ' An empty header leaves the column's existing header in place, for example after the
            ' width-120 fallback when the third part was missing.
            If sHeader <> "" Then
                column.Header = sHeader
            End If
        Next
    End Sub
#End Region

#Region "Haal Aantal Uit DataTable"
    ''' <summary>
    ''' Counts the rows of a DataTable for one ID in the current period; any argument left at its
    ''' default falls back to currentDataTable or currentID.
    ''' </summary>
    Private Function HaalAantalUitDataTable(Optional ByVal dt As DataTable = Nothing, Optional ByVal sID As String = "", Optional ByVal sConditie As String = "") As Integer

        If dt Is Nothing Then dt = currentDataTable
        If sID = "" Then sID = currentID

        Dim iAantal As Integer = 0
        Dim dsRows() As DataRow
        Dim dr As DataRow

        ' sConditie is appended with no separator, so it must begin with its own operator: sID
        ' "A1", bVorigePeriode False and " AND X=1" give "ID='A1' AND IsVorigePeriode=0 AND X=1".
        dsRows = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0") & sConditie)

        ' Counts the selected rows one by one, which gives the same number as the length of the
        ' returned array.
        For Each dr In dsRows
            iAantal += 1
        Next

        ' Zero when no row matches the filter.
        HaalAantalUitDataTable = iAantal
    End Function
#End Region

#Region "Haal Totaal Bedrag Uit DataTable"
    ''' <summary>
    ''' Sums one column over the rows of currentDataTable for currentID in the current period, and
    ''' normalises the stored values along the way.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(ByVal sKolom As String) As Double

        Dim dBedrag As Double = 0.0
        Dim dsRows() As DataRow
        Dim dr As DataRow

        ' Uses the same ID and period filter as HaalAantalUitDataTable, with no extra condition.
        dsRows = currentDataTable.Select("ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))

        For Each dr In dsRows
            ' Writes the trimmed text back into the row, so calling this method changes the
            ' table's data and not only the returned sum.
            dr(sKolom) = dr(sKolom).ToString.Trim
            Dim sValue As String = dr(sKolom).ToString
            ' Empty and non-numeric cells are stored as 0 so that CDbl below cannot fail; values
            ' "100", " 25 ", "" and "x" sum to 125, and the last two cells then hold 0.
            If sValue = "" Then
                dr(sKolom) = 0
            Else
                If Not IsNumeric(sValue) Then
                    dr(sKolom) = 0
                End If
            End If
            ' Each value is numeric at this point because of the replacement above, so CDbl always
            ' succeeds.
            dBedrag += CDbl(dr(sKolom))
        Next

        ' Returns 0.0 when no row matches.
        HaalTotaalBedragUitDataTable = dBedrag
    End Function
#End Region

End Class
End Namespace
