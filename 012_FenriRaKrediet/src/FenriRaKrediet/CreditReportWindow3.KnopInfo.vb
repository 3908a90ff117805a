' Turns the name of a clicked specification button into the settings for a table view of that
' specification. The one method, HaalAlleKnopInfo, matches the sender name against pairs of button
' names and writes its results into variables outside the method: two title strings, a column
' specification string, and a key in one of five ID variables chosen by category. A per-category
' number picks the main title afterwards, and for receivable and payable specifications a shared
' column set is filled in after the match. Whatever reads these variables must run after this
' method has finished.
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window

#Region "Old code"

#Region "Toelichtingen"
#End Region

#Region "Deelnemingen"
#End Region

#Region "Balans"
#End Region

#Region "BancaireToelichting"
#End Region

#Region "Overige toelichtingen"
#End Region


    ''' <summary>
    ''' Fills sTitel1, sTitel2, sKolommen and one category ID from the sender name, which is
    ''' compared with the Name of buttons in this window. Most cases list two buttons, an
    ''' English-named one and a Dutch-named one, and both get identical settings. Each matched case
    ''' sets iTab and sTitel2. It also gives sKolommen a non-empty value, either directly or through
    ''' the shared column sets after the Select. A name that matches nothing leaves iTab at 0, so
    ''' both titles and sKolommen stay empty strings.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(sSender As String)
        '---------------------------------------------
        'Dit is een erg lompe oplossing, maar ...
        'De indeling, volgorde, benaming, etc van de filters ... is momenteel ...
        'dermate complex, dat dit de enige/beste mogelijkheid is om dit nog ...
        'enigszins overzichtelijk te houden.
        'Dit betekent wel, dat de titels en kolommen nog altijd (dus) handmatig ...
        'ingevoerd dienen te worden!
        'NB NB NB
        'Om het aantal regels nog aanstonds overzichtelijk te houden, <CR> ...
        'aan het eind van elke regel ipv voor de start van de volgende!
        '---------------------------------------------
        Dim iTab As Integer = 0
        ' Picks one of three shared column sets for receivables and payables, which are applied
        ' after the Select. An empty value means the case has already set sKolommen itself and
        ' that value must be kept.
        Dim sSoortBancairUitsplitsing As String = ""

        ' Only these three outputs are cleared at the start of each call. The five ID variables
        ' are not cleared, so each keeps whatever an earlier call left in it unless the matched
        ' case overwrites it.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""

        ' String match on the sender name against control names. Putting a button name in two Case
        ' lists would make only the first list ever apply. A new button needs its own Case here,
        ' with iTab, sTitel2, an ID and columns, or the caller gets empty titles.
        Select Case sSender

                '####### CONSOLIDATIE <START> #########################

            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                ' iTab 1 later gives sTitel1 "Toelichting op de balans". The key goes into
                ' sToelichtingBalansMeervoudigID, the ID variable that iTab 1 cases use.
                iTab = 1 '1 = deelnemingen
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Column specification: entries separated by commas, each with three
                ' semicolon-separated parts, a field name, a number and a Dutch caption. For
                ' example, "EntityLocation;150;Plaats" gives field EntityLocation, number 150 and
                ' caption Plaats. Captions must not contain commas or semicolons, because those
                ' characters split the string. This case lists twelve entries.
                sKolommen _
                    = "EntityName;250;Naam (incl rechtsvorm)," _
                    & "EntityLocation;150;Plaats," _
                    & "RegistrationChamberOfCommerce;150;KvK-nummer," _
                    & "EntityInterestInShareCapital;150;Aandeel in kapitaal," _
                    & "EntityInterestInVotingRights;150;Aandeel in stemrecht," _
                    & "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," _
                    & "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," _
                    & "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," _
                    & "EntityReasonNonConsolidation;150;Reden niet-consolideren," _
                    & "EntityLiabilityDisclosure;150;Aansprakelijkheidsstelling," _
                    & "EntityAccumulatedLosses;150;Niet verwerkte verliezen," _
                    & "EntityReasonDeviationNetAssetValue;225;Afwijking vermogensmutatiemethode"

            ' iTab 6 gives the consolidated-interests title. The key goes into
            ' sToelichtingBalansMeervoudigID, the same variable the balance-sheet cases use, so
            ' the key string alone tells the specifications apart.
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                iTab = 6 '6 = consolidatie belangen
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                ' Seven columns. They include the reason for consolidating and the use of
                ' different accounting policies, which the non-consolidation cases below leave
                ' out.
                sKolommen _
                    = "EntityName;250;Naam (incl rechtsvorm)," _
                    & "EntityLocation;150;Plaats," _
                    & "RegistrationChamberOfCommerce;150;KvK-nummer," _
                    & "EntityInterestInShareCapital;150;Aandeel in kapitaal," _
                    & "EntityInterestInVotingRights;150;Aandeel in stemrecht," _
                    & "EntityReasonConsolidation;200;Reden consolideren," _
                    & "EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

            ' Same iTab, same ID variable and same column list as the fully-included case above.
            ' Only the subtitle and the key differ.
            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                iTab = 6 '6 = consolidatie belangen
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                sKolommen _
                    = "EntityName;250;Naam (incl rechtsvorm)," _
                    & "EntityLocation;150;Plaats," _
                    & "RegistrationChamberOfCommerce;150;KvK-nummer," _
                    & "EntityInterestInShareCapital;150;Aandeel in kapitaal," _
                    & "EntityInterestInVotingRights;150;Aandeel in stemrecht," _
                    & "EntityReasonConsolidation;200;Reden consolideren," _
                    & "EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

            ' iTab 7 gives the non-consolidated-interests title. This case and the next two share
            ' the same nine columns and differ only in subtitle and key.
            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                iTab = 7 '7 = niet-consolidatie belangen
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                ' Nine columns, the same as the first nine of the participating-interests list.
                ' The liability, accumulated-loss and net-asset-value deviation columns are left
                ' out.
                sKolommen _
                    = "EntityName;250;Naam (incl rechtsvorm)," _
                    & "EntityLocation;150;Plaats," _
                    & "RegistrationChamberOfCommerce;150;KvK-nummer," _
                    & "EntityInterestInShareCapital;150;Aandeel in kapitaal," _
                    & "EntityInterestInVotingRights;150;Aandeel in stemrecht," _
                    & "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," _
                    & "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," _
                    & "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," _
                    & "EntityReasonNonConsolidation;150;Reden niet-consolideren"

            ' Same iTab 7, ID variable and columns as the subsidiaries case above, with its own
            ' subtitle and key.
            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                iTab = 7 '7 = niet-consolidatie belangen
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen _
                    = "EntityName;250;Naam (incl rechtsvorm)," _
                    & "EntityLocation;150;Plaats," _
                    & "RegistrationChamberOfCommerce;150;KvK-nummer," _
                    & "EntityInterestInShareCapital;150;Aandeel in kapitaal," _
                    & "EntityInterestInVotingRights;150;Aandeel in stemrecht," _
                    & "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," _
                    & "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," _
                    & "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," _
                    & "EntityReasonNonConsolidation;150;Reden niet-consolideren"

            ' Third iTab 7 case with the same nine columns. Only the subtitle and key are its own.
            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                iTab = 7 '7 = niet-consolidatie belangen
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen _
                    = "EntityName;250;Naam (incl rechtsvorm)," _
                    & "EntityLocation;150;Plaats," _
                    & "RegistrationChamberOfCommerce;150;KvK-nummer," _
                    & "EntityInterestInShareCapital;150;Aandeel in kapitaal," _
                    & "EntityInterestInVotingRights;150;Aandeel in stemrecht," _
                    & "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," _
                    & "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," _
                    & "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," _
                    & "EntityReasonNonConsolidation;150;Reden niet-consolideren"

                '####### CONSOLIDATIE <EINDE> #########################

            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                ' Balance-sheet specification (iTab 1). It combines the equity amount with the
                ' first names, family name and date of birth of the natural persons involved.
                iTab = 1 '1 = Balans
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                ' Four columns. Three of the field names carry the nlcd_ prefix, so they must be
                ' kept exactly as written for the data lookup.
                sKolommen _
                    = "EquityBusinessNaturalPerson;125;Eigen vermogen," _
                    & "nlcd_FirstName;175;Voornamen," _
                    & "nlcd_FamilyName;175;Achternaam," _
                    & "nlcd_DateOfBirth;125;Geboortedatum"

            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name '20220512
                iTab = 1 '1 = Balans 
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' Substring(3) removes the first three characters of the button name, the "cmd"
                ' prefix, to form the key. For example,
                ' "cmdSecuritiesRegisterBoundGoodsSpecification" becomes
                ' "SecuritiesRegisterBoundGoodsSpecification". A button whose name does not start
                ' with a three-character prefix would give a wrong key.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' Three columns written on one line: object, rank and registration amount.
                sKolommen = "ObjectSecurities;375;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"

            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name '20220512
                iTab = 1 '1 = Balans 
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                ' Key taken from the button name in the same way:
                ' "cmdSecuritiesNotRegisterBoundGoodsSpecification" becomes
                ' "SecuritiesNotRegisterBoundGoodsSpecification".
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' A single wide description column, unlike the three-column case above.
                sKolommen = "SecuritiesDescription;550;Omschrijving zekerheden"

            Case cmdRentContractsSpecification.Name
                iTab = 1 '1 = Balans
                sTitel2 = "Huur- en pachtcontracten"
                ' Key derived from the button name: "cmdRentContractsSpecification" becomes
                ' "RentContractsSpecification".
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' Five columns: object, yearly rent, a fixed-term flag, term in months and end
                ' date.
                sKolommen _
                    = "ObjectIdentificationRentContracts;175;Identificatie object," _
                    & "RentCostsYearlyRentContracts;125;Huursom per jaar," _
                    & "FixedMaturityRentContracts;90;Vaste looptijd," _
                    & "MaturityInMonthsRentContracts;125;Looptijd in maanden," _
                    & "ClosingDateRentContracts;125;Einddatum"

            Case cmdContractsOperatingLeaseSpecification.Name
                iTab = 1 '1 = Balans 
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                ' Key derived from the button name: "cmdContractsOperatingLeaseSpecification"
                ' becomes "ContractsOperatingLeaseSpecification".
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' Six columns. The contract-holder name gets the widest entry, 225.
                sKolommen _
                    = "IdentificationNumber;150;Identificatienummer," _
                    & "ContractsOperatingLeaseNameCompany;225;Naam maatschappij," _
                    & "ObligatoryLeaseContractYearly;125;Jaarverplichting," _
                    & "FixedMaturityLeaseContracts;90;Vaste looptijd," _
                    & "MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden," _
                    & "ClosingDateContractsOperatingLease;125;Einddatum"

            Case cmdLandAndBuildingsSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                ' iTab 2 gives the register-goods title. The key goes into
                ' sToelichtingBalansBancairRegistergoederenMeervoudigID, a separate variable from
                ' the balance-sheet one.
                iTab = 2 '2 = bancaire toelichting
                sTitel2 = "Uitsplitsing onroerend goed"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "LandAndBuildingsSpecification"
                ' Eight columns. Land and buildings add a building flag and two property-value
                ' columns, one value and one date, which the aircraft and ship lists below do not
                ' have.
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,BuildingIndicator;75;Gebouw?,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iTab = 2 '2 = bancaire toelichting
                sTitel2 = "Uitsplitsing vliegtuigen"
                ' The aircraft and ships cases use the same five-column list and differ only in
                ' subtitle and key.
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iTab = 2 '2 = bancaire toelichting
                sTitel2 = "Uitsplitsing schepen"
                ' Key for ships in the register-goods ID variable. The columns are identical to
                ' the aircraft case above.
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op participanten en op maatschappijen waarin wordt deelgenomen"
                ' Receivable cases (iTab 3) write only the key into
                ' sToelichtingBalansBancairVorderingenMeervoudigID. They do not set sKolommen
                ' here.
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification"
                ' Marks this case for the shared eight-column receivables set applied after the
                ' Select. Any sKolommen set in this case would be overwritten there.
                sSoortBancairUitsplitsing = "BancairVorderingen"
            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"
            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op overige verbonden maatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"
            ' Uses the same shared receivables column set as the other iTab 3 cases, here for
            ' other long-term financial fixed assets.
            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Overige langlopende vorderingen (> 1 jaar) behorend tot de financiële vaste tallano"
                sToelichtingBalansBancairVorderingenMeervoudigID = "FinancialFixedAssetsOtherNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"

            ' First of the four current-receivable cases. Like the non-current ones, each sets a
            ' key and the BancairVorderingen marker.
            Case cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"
            Case cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Kortlopende vorderingen op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"
            Case cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Kortlopende vorderingen op overige verbonden maatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"
            ' Last receivable case. The eight cases differ only in subtitle and key.
            Case cmdReceivablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iTab = 3 '3 = bancaire vorderingen
                sTitel2 = "Overige kortlopende vorderingen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairVorderingen"

            ' Subordinated long-term payables set their own thirteen columns and no marker.
            ' sSoortBancairUitsplitsing stays empty, so this sKolommen survives past the Select.
            Case cmdSubordinatedLoansNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Langlopende achtergestelde (> 1 jaar) schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansNoncurrentSpecification"
                ' Thirteen columns. This is the shared payables set plus the family/friends flag
                ' and the two credit-limit columns.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"

            ' Payable cases (iTab 4) write their key into
            ' sToelichtingBalansBancairVerplichtingenMeervoudigID. This one takes its columns from
            ' the shared BancairSchulden set.
            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Langlopende schulden (> 1 jaar) aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchulden"
            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Langlopende schulden (> 1 jaar) aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchulden"
            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Langlopende schulden (> 1 jaar) aan overige verbonden maatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchulden"
            ' Debts to credit institutions use the BancairSchuldenAfwijkend set. That set is the
            ' standard payables set plus the two credit-limit columns.
            Case cmdBankOverdraftsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Langlopende schulden (> 1 jaar) aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsNoncurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchuldenAfwijkend"
            ' Other long-term payables set their own eleven columns: the standard payables set
            ' plus the family/friends flag, without credit limits.
            Case cmdPayablesOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Overige langlopende schulden (> 1 jaar)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherNoncurrentSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsSubordinatedLoansIndicator;110;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"

            ' Current subordinated payables set their own thirteen columns, like the long-term
            ' case.
            Case cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Kortlopende achtergestelde schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansCurrentSpecification"
                ' Same entries as the long-term subordinated list, except the family/friends
                ' column number is 110 instead of 115.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsSubordinatedLoansIndicator;110;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"

            Case cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchulden"
            Case cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Kortlopende schulden aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchulden"
            Case cmdPayablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Kortlopende schulden aan overige verbonden maatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherRelatedPartiesCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchulden"
            ' Current debts to credit institutions also use the BancairSchuldenAfwijkend set with
            ' credit-limit columns.
            Case cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Kortlopende schulden aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsCurrentSpecification"
                sSoortBancairUitsplitsing = "BancairSchuldenAfwijkend"
            ' Other current payables set their own eleven-column list, matching the long-term
            ' other payables case.
            Case cmdPayablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iTab = 4 '4 = bancaire schulden
                sTitel2 = "Overige kortlopende schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherCurrentSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsSubordinatedLoansIndicator;110;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"

            Case cmdManagingSupervisoryDirectorsSpecification.Name '08juli
                ' iTab 5 gives the title "Overige toelichtingen". The key goes into
                ' sOverigeToelichtingenMeervoudigID, the fifth ID variable.
                iTab = 5 '5 - Overige toelichtingen
                sTitel2 = "Bestuurders en commissarissen"
                ' "cmdManagingSupervisoryDirectorsSpecification" becomes
                ' "ManagingSupervisoryDirectorsSpecification" after Substring(3).
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' Seven columns: person details, registration number, director type and two flags
                ' for supervisory and former status.
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum,ManagingSupervisoryDirectorsRegistrationChamberOfCommerce;125;KvK-nummer,DirectorType;155;Type,IsCommissaris;90;Commissaris?,IsVoormaligBestuurderOfCommissaris;90;Voormalig?"
            Case cmdBusinessPartnersSpecification.Name '08juli
                iTab = 5 '5 - Overige toelichtingen
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' Three person columns, the first three of the directors list without the
                ' registration and type columns.
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum"
            Case cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Name '08juli
                iTab = 5 '5 - Overige toelichtingen
                sTitel2 = "Leningen, voorschotten en garanties ten behoeve van bestuurders en commissarissen"
                ' Key derived from the button name:
                ' "cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" minus its
                ' three-character prefix.
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' Twelve columns. There are no name columns; they describe the person type, the
                ' kind of arrangement (loan, advance, guarantee), amounts, rate and conditions.
                sKolommen = "IsCommissaris;90;Commissaris?,IsVoormaligBestuurderOfCommissaris;90;Voormalig?,LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector;155;Type persoon,IsLening;75;Lening?,IsVoorschot;75;Voorschot?,IsGarantie;75;Garantie?,LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount;100;Openstaand bedrag,LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments;100;Aflossing periode,LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate;75;Rentevoet,LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions;175;Bepalingen,LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee;80;Soort"

        End Select

        'algemene titel 1
        If iTab = 1 Then
            ' Maps iTab to the main title, from 1 to 7. An unmatched sender leaves iTab at 0, so
            ' no branch applies and sTitel1 stays empty.
            sTitel1 = "Toelichting op de balans"
        ElseIf iTab = 2 Then
            sTitel1 = "Bancaire toelichting registergoederen"
        ElseIf iTab = 3 Then
            sTitel1 = "Bancaire toelichting vorderingen"
        ElseIf iTab = 4 Then
            sTitel1 = "Bancaire toelichting schulden"
        ElseIf iTab = 5 Then
            sTitel1 = "Overige toelichtingen"
        ElseIf iTab = 6 Then
            sTitel1 = "Toelichting geconsolideerde belangen"
        ElseIf iTab = 7 Then
            sTitel1 = "Toelichting niet-geconsolideerde belangen"
        End If
        ' Appends a suffix for the previous period. For example, iTab 4 with bVorigePeriode True
        ' gives "Bancaire toelichting schulden vorige periode". With iTab 0 the result is just "
        ' vorige periode", with a leading space.
        If bVorigePeriode = True Then sTitel1 &= " vorige periode"

        ' Runs after the Select, so the shared column sets replace whatever sKolommen held. Only
        ' the receivable cases and six of the payable cases set this marker.
        If sSoortBancairUitsplitsing <> "" Then
            If sSoortBancairUitsplitsing = "BancairVorderingen" Then
                ' Eight columns for every receivable case, including a subordination flag and
                ' security.
                sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,NameCounterpartyReceivables;150;Naam tegenpartij,RedemptionYearlyReceivables;100;Aflossing,InterestRateReceivablesIndicator;50;Rente,InterestRateYearlyReceivablesPercentage;75;Rentevoet,SubordinationReceivablesIndicator;100;Achterstelling,SecurityReceivables;100;Zekerheid"
            ElseIf sSoortBancairUitsplitsing = "BancairSchulden" Then
                ' Ten columns for the payable cases marked BancairSchulden. It has no credit-limit
                ' or family/friends columns.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ElseIf sSoortBancairUitsplitsing = "BancairSchuldenAfwijkend" Then
                ' Twelve columns for debts to credit institutions: the BancairSchulden list with
                ' NominalCreditLimit and AdditionalCreditLimit added after the principal.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
