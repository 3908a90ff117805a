Imports PM_CalnoTec
Imports BRANODEX.Domain.Services
Imports System.Windows.Controls.Primitives

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Maps the Name of the clicked button to what the notes screen shows. It fills sTitel1
    ''' (section heading), sTitel2 (table title), sKolommen (grid layout) and exactly one of the
    ''' four ...MeervoudigID data keys. The other three keys are not touched, so they keep whatever
    ''' an earlier call left in them.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(ByVal sSender As String)
        ' Stays 0 when no Case matches, which leaves sTitel1 without a heading.
        Dim iTemp As Integer = 0
        ' Local marker naming which shared grid layout to apply after the Select. Because it is
        ' local, a marker set for a receivables or debt table never carries into the next call,
        ' unlike the class-level data keys.
        Dim sTemp As String = ""
        ' Titles and layout are cleared on every call. If sSender matches no Case, sKolommen and
        ' sTitel2 stay empty and sTitel1 gets no heading.
        sKolommen = ""
        ' Clearing sTitel1 matters for the previous-period suffix. With an unmatched sSender every
        ' heading branch is skipped, and without this reset the &= would append " vorige periode"
        ' to the last call's heading, possibly doubling the suffix.
        sTitel1 = ""
        ' Every matching Case assigns sTitel2, so it stays empty only when sSender matches no Case
        ' at all.
        sTitel2 = ""

        ' The Case values are the controls' Name properties, read at each call, so matching
        ' follows the controls' current names. The first Case whose name equals sSender wins, and
        ' the string comparison follows the project's Option Compare setting.
        Select Case sSender

            ' Two buttons lead to the same table here. The key is written as a literal because
            ' stripping "cmd" from the second button's Name would give a different key.
            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                ' iTemp 1 puts this table under the balance-notes heading together with the
                ' equity, securities, rent and lease tables below. Its twelve columns add up to
                ' 250 + 10 × 150 + 225 = 1975 width units, the widest layout in this method.
                iTemp = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Each column is "FieldName;width;header", and columns are joined by commas. None
                ' of the headers here contain a comma or semicolon. The same holds for every
                ' layout in this method, since those characters separate the parts. The title in
                ' sTitel2 may contain commas because it is not part of this list.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren," &
                "EntityLiabilityDisclosure;150;Aansprakelijkheidsstelling," &
                "EntityAccumulatedLosses;150;Niet verwerkte verliezen," &
                "EntityReasonDeviationNetAssetValue;225;Afwijking vermogensmutatiemethode"

                            '*****************************Algemeen*****************************
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                ' Consolidated interests use iTemp 6. This case and the partial-consolidation case
                ' after it are the only two in that group.
                iTemp = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                ' Seven columns, 250 + 4 × 150 + 200 + 200 = 1250 wide. Where the non-consolidated
                ' tables have the last-financial-statements columns, this layout has the two
                ' consolidation reasons.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityReasonConsolidation;200;Reden consolideren," &
                "EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

            ' This has the same column layout as the fully consolidated table above. Only sTitel2
            ' and the data key tell the two apart.
            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                iTemp = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                ' The key differs from the fully consolidated one only in Partially versus Fully.
                ' It is written literally, so it does not depend on this button's Name.
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                ' This string is a copy of the layout above, so a change to the consolidated
                ' columns has to be made in both places by hand.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityReasonConsolidation;200;Reden consolideren," &
                "EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

            ' The three non-consolidated cases share iTemp 7 and an identical nine-column layout,
            ' 250 + 8 × 150 = 1450 wide. It is the participating-interests layout without its last
            ' three columns (liability, unprocessed losses, deviation).
            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                iTemp = 7
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                ' The key has to be written out here because Substring(3) on this button's Name
                ' would give a key starting with "AlgemeenSpecificatie", which is not this key.
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren"

            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                iTemp = 7
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren"

            ' This is the third table in group 7. The shared layout string is repeated rather than
            ' reused, so any column change has to be made in all three copies.
            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                iTemp = 7
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren"

                            '**************************Balans specificaties************************
            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                ' Four columns, 125 + 175 + 175 + 125 = 600 wide. The equity amount comes first,
                ' followed by the person's names and birth date.
                iTemp = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                ' This table uses the nlcd_-prefixed field names for first name, family name and
                ' birth date. The directors and partners tables use FirstName, FamilyName and
                ' DateOfBirth instead, so the two sets of names are not interchangeable.
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen," &
                "nlcd_FirstName;175;Voornamen," &
                "nlcd_FamilyName;175;Achternaam," &
                "nlcd_DateOfBirth;125;Geboortedatum"

            ' From here to the lease case each table is reached by a single button, which is what
            ' lets the key be derived with Substring(3). Adding a second button to any of these
            ' would need a literal key like the cases above.
            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iTemp = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' The data key is the button's Name with its first three characters ("cmd")
                ' removed. For example, "cmdSecuritiesRegisterBoundGoodsSpecification" becomes
                ' "SecuritiesRegisterBoundGoodsSpecification". Renaming this control therefore
                ' also changes the stored key, not just the match in this Case.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' Three columns totalling 375 + 50 + 125 = 550, the same overall width as the
                ' single column of the next case.
                sKolommen = "ObjectSecurities;375;Object," &
                "RankSecurities;50;Rang," &
                "ValueSecurities;125;Hoogte inschrijving"

            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name
                iTemp = 1
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' A single free-text column. Here the key becomes
                ' "SecuritiesNotRegisterBoundGoodsSpecification".
                sKolommen = "SecuritiesDescription;550;Omschrijving zekerheden"

            Case cmdRentContractsSpecification.Name
                iTemp = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' Five columns, 175 + 125 + 90 + 125 + 125 = 640 wide. The 90-wide fixed-maturity
                ' column matches the one in the lease and debt layouts.
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object," &
                "RentCostsYearlyRentContracts;125;Huursom per jaar," &
                "FixedMaturityRentContracts;90;Vaste looptijd," &
                "MaturityInMonthsRentContracts;125;Looptijd in maanden," &
                "ClosingDateRentContracts;125;Einddatum"

            Case cmdContractsOperatingLeaseSpecification.Name
                iTemp = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' Six columns, 150 + 225 + 125 + 90 + 125 + 125 = 840 wide. Substring(3) gives the
                ' key "ContractsOperatingLeaseSpecification".
                sKolommen = "IdentificationNumber;150;Identificatienummer," &
                "ContractsOperatingLeaseNameCompany;225;Naam maatschappij," &
                "ObligatoryLeaseContractYearly;125;Jaarverplichting," &
                "FixedMaturityLeaseContracts;90;Vaste looptijd," &
                "MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden," &
                "ClosingDateContractsOperatingLease;125;Einddatum"

                            '*****************************Balans bancair Registergoederen*****************************

            Case cmdBusinessPremisesWithSoilSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                ' Register goods use iTemp 2. The buildings, aircraft and ships cases are the
                ' three members of that group. Each can be reached from two buttons, so all three
                ' keys are literal.
                iTemp = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                ' Register goods write their key to
                ' sToelichtingBalansBancairRegistergoederenMeervoudigID rather than
                ' sToelichtingBalansMeervoudigID, even though their buttons share naming with the
                ' balance specification buttons.
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "BusinessPremisesWithSoilSpecification"
                ' Seven columns. Only the buildings table carries the WOZ value and its date, so
                ' its widths total 150 + 4 × 100 + 125 + 200 = 875.
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                "PurchaseValueRegisterBoundGood;100;Aanschafwaarde," &
                "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde," &
                "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde," &
                "BalanceSheetValueRegisterBoundGood;100;Boekwaarde," &
                "AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

            ' Aircraft and ships use the same five-column layout, 150 + 125 + 100 + 125 + 150 =
            ' 650 wide. Only sTitel2 and the key tell them apart, so a column change here has to
            ' be made in both.
            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iTemp = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                "PurchaseValueRegisterBoundGood;125;Aanschafwaarde," &
                "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                "BalanceSheetValueRegisterBoundGood;125;Boekwaarde," &
                "AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iTemp = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                "PurchaseValueRegisterBoundGood;125;Aanschafwaarde," &
                "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                "BalanceSheetValueRegisterBoundGood;125;Boekwaarde," &
                "AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

                            '**************************Balans bancair vorderingen******************************

            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name
                ' Receivables use iTemp 3 and write only to
                ' sToelichtingBalansBancairVorderingenMeervoudigID, leaving the other key fields
                ' as they were.
                iTemp = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification"
                ' Only the heading group, title and key are set here. The receivables layout is
                ' assigned after the Select from this marker.
                sTemp = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name
                iTemp = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesNoncurrentSpecification"
                ' The marker has to match the text tested after the Select character for
                ' character. Any other value falls through every branch there and leaves sKolommen
                ' empty.
                sTemp = "BancairVorderingen"

            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name
                iTemp = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op overige verbonden maatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesNoncurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenOverige.Name
                iTemp = 3
                sTitel2 = "Overige langlopende vorderingen (> 1 jaar) behorend tot de financiële vaste tallano"
                sToelichtingBalansBancairVorderingenMeervoudigID = "FinancialFixedAssetsOtherNoncurrentSpecification"
                sTemp = "BancairVorderingen"

            ' The four short-term receivables cases mirror the four long-term ones above and
            ' differ only in title and key (Current instead of Noncurrent). All eight share the
            ' one receivables layout.
            Case cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                iTemp = 3
                sTitel2 = "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsCurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iTemp = 3
                sTitel2 = "Kortlopende vorderingen op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesCurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                iTemp = 3
                sTitel2 = "Kortlopende vorderingen op overige verbonden maatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesCurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesOtherCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iTemp = 3
                sTitel2 = "Overige kortlopende vorderingen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherCurrentSpecification"
                sTemp = "BancairVorderingen"

                            '**************************Balans bancair verplichtingen*****************************

            Case cmdSubordinatedLoansNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name
                ' Debts use iTemp 4 and write to
                ' sToelichtingBalansBancairVerplichtingenMeervoudigID. Across the whole Select
                ' five different key fields can be set, and each matching case sets exactly one of
                ' them.
                iTemp = 4
                sTitel2 = "Langlopende achtergestelde (> 1 jaar) schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansNoncurrentSpecification"
                ' "BancairSchuldenAfwijkend" selects the debt layout that includes the credit
                ' limit columns.
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsNoncurrentSpecification"
                ' The plain "BancairSchulden" marker gives the ten-column debt layout, without the
                ' credit-limit columns.
                sTemp = "BancairSchulden"

            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesNoncurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan overige verbonden maatschappijen"
                ' Unlike its short-term counterpart
                ' PayablesOtherRelatedPartiesCurrentSpecification, this key has no "Related" in
                ' it. The two keys are therefore not a simple Noncurrent/Current swap of each
                ' other.
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesNoncurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdBankOverdraftsNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsNoncurrentSpecification"
                ' Bank debts take the credit-limit variant, as the subordinated loans do. The
                ' long-term and short-term bank cases are treated alike.
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesOtherNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenOverige.Name
                iTemp = 4
                sTitel2 = "Overige langlopende schulden (> 1 jaar)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherNoncurrentSpecification"
                sTemp = "BancairSchulden"

            ' The short-term debt cases repeat the long-term ones in the same order. Each uses the
            ' same marker as its long-term counterpart.
            Case cmdSubordinatedLoansCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                iTemp = 4
                sTitel2 = "Kortlopende achtergestelde schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansCurrentSpecification"
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsCurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesGroupCompaniesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesCurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesOtherRelatedPartiesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan overige verbonden maatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherRelatedPartiesCurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdBankOverdraftsCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsCurrentSpecification"
                sTemp = "BancairSchuldenAfwijkend"

            ' This is the last of the twelve debt cases. Eight of them use "BancairSchulden" and
            ' four use "BancairSchuldenAfwijkend".
            Case cmdPayablesOtherCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iTemp = 4
                sTitel2 = "Overige kortlopende schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherCurrentSpecification"
                sTemp = "BancairSchulden"

                            '**************************Overige Toelichtingen*****************************
            Case cmdDirectorsSupervisoryDirectorsSpecification.Name
                ' Other notes use iTemp 5. Directors, partners and loans to directors are its
                ' three members, each reached by a single button, so Substring(3) gives the key.
                iTemp = 5
                sTitel2 = "Bestuurders en commissarissen"
                ' The directors, partners and director loan tables write their key to
                ' sOverigeToelichtingenMeervoudigID, taken from the button Name without "cmd".
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' Seven columns, 175 + 175 + 125 + 125 + 155 + 90 + 90 = 935 wide. The key here
                ' becomes "DirectorsSupervisoryDirectorsSpecification".
                sKolommen = "FirstName;175;Voornamen," &
                "FamilyName;175;Achternaam," &
                "DateOfBirth;125;Geboortedatum," &
                "DirectorsRegistrationChamberOfCommerce;125;KvK-nummer," &
                "DirectorType;155;Type," &
                "IsCommissaris;90;Commissaris?," &
                "IsVoormaligBestuurderOfCommissaris;90;Voormalig?"

            Case cmdPartnersSpecification.Name
                iTemp = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' The partners layout is exactly the first three columns of the directors layout,
                ' with the same field names and widths.
                sKolommen = "FirstName;175;Voornamen," &
                "FamilyName;175;Achternaam," &
                "DateOfBirth;125;Geboortedatum"

            Case cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Name
                iTemp = 5
                sTitel2 = "Leningen, voorschotten en garanties ten behoeve van bestuurders en commissarissen"
                ' Here Substring(3) yields
                ' "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification". The eleven columns
                ' below total 1090 width units.
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' This table has no name columns. The person is described only through the
                ' commissaris, former and type columns.
                sKolommen = "IsCommissaris;90;Commissaris?," &
                "IsVoormaligBestuurderOfCommissaris;90;Voormalig?," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector;155;Type persoon," &
                "IsLening;75;Lening?," &
                "IsVoorschot;75;Voorschot?," &
                "IsGarantie;75;Garantie?," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount;100;Openstaand bedrag," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments;100;Aflossing periode," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate;75;Rentevoet," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions;175;Bepalingen," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee;80;Soort"

        End Select


        ' iTemp picks the section heading: 1 balance notes, 2 register goods, 3 receivables, 4
        ' debts, 5 other notes, 6 consolidated interests, 7 non-consolidated interests. Any value
        ' outside 1 to 7 leaves sTitel1 empty. A new group therefore needs both a new number and a
        ' new branch here.
        If iTemp = 1 Then
            ' Reached by six Case clauses: participating interests, equity of natural persons,
            ' both securities tables, rent contracts and operating leases.
            sTitel1 = "Toelichting op de balans"
        ElseIf iTemp = 2 Then
            ' Reached by the buildings, aircraft and ships cases.
            sTitel1 = "Bancaire toelichting registergoederen"
        ElseIf iTemp = 3 Then
            ' Reached by the eight receivables cases, four long-term and four short-term.
            sTitel1 = "Bancaire toelichting vorderingen"
        ElseIf iTemp = 4 Then
            ' Reached by all twelve debt cases, whichever of the two debt markers they set.
            sTitel1 = "Bancaire toelichting schulden"
        ElseIf iTemp = 5 Then
            ' Reached by the directors, partners and director loans cases.
            sTitel1 = "Overige toelichtingen"
        ElseIf iTemp = 6 Then
            ' Reached only by the full and partial consolidation cases.
            sTitel1 = "Toelichting geconsolideerde belangen"
        ElseIf iTemp = 7 Then
            ' Reached by the three non-consolidated cases: subsidiaries without legal personality,
            ' interests at net asset value, and interests of more than 20%.
            sTitel1 = "Toelichting niet-geconsolideerde belangen"
        End If

        ' The suffix is appended after the heading is chosen. For example, iTemp 4 gives "Bancaire
        ' toelichting schulden vorige periode". When no Case matched, sTitel1 becomes just "
        ' vorige periode", with a leading space.
        If bVorigePeriode Then
            ' bVorigePeriode is only read in this method and changes sTitel1 alone. The data keys
            ' and sKolommen are the same for both periods as far as this method goes.
            sTitel1 &= " vorige periode"

        End If

        ' An empty sTemp means the case already set sKolommen itself. The receivables and debts
        ' cases leave sKolommen empty and set only sTemp, so their shared layout is chosen here,
        ' after the Select.
        If sTemp = "" Then
        ElseIf sTemp = "BancairVorderingen" Then
            ' Eight columns, 125 + 100 + 150 + 100 + 50 + 75 + 100 + 100 = 800 wide. These fields
            ' name Receivables, while the debt layouts use Payables and BorrowingArrangements
            ' fields, so the layouts are not interchangeable.
            sKolommen = "IdentificationNumberReceivables;125;Identificatienummer," &
                                    "BalanceSheetValueReceivables;100;Boekwaarde," &
                                    "NameCounterpartyReceivables;150;Naam tegenpartij," &
                                    "RedemptionYearlyReceivables;100;Aflossing," &
                                    "InterestRateReceivablesIndicator;50;Rente," &
                                    "InterestRateYearlyReceivablesPercentage;75;Rentevoet," &
                                    "IndicationSubordinationReceivables;100;Achterstelling," &
                                    "SecurityReceivables;100;Zekerheid"
        ElseIf sTemp = "BancairSchulden" Then
            ' Ten columns, 125 + 100 + 150 + 100 + 100 + 75 + 75 + 90 + 100 + 100 = 1015 wide. The
            ' credit-limit variant below inserts two 100-wide columns, giving 1215.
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
        ElseIf sTemp = "BancairSchuldenAfwijkend" Then
            ' This variant is used for subordinated loans and for debts to credit institutions,
            ' both long and short term. It adds NominalCreditLimit and AdditionalCreditLimit
            ' between Hoofdsom and Aflossing. Every other debt table gets the ten-column
            ' "BancairSchulden" layout.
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
    End Sub

End Class
End Namespace
