' Supplies the display settings for a window that lists multi-row balance sheet explanations in a
' grid. HaalAlleKnopInfo turns the name of a sending control into two titles, a specification ID
' in one of several ID fields, and a column spec in sKolommen. ZetKolommen then reads sKolommen to
' size and label a ListView's columns, so it only gives the right layout after HaalAlleKnopInfo
' has run for the same selection. HaalAantalUitDataTable counts the rows of a data table for an
' ID. It uses the same bVorigePeriode flag that HaalAlleKnopInfo uses for its title, so titles and
' counts follow the chosen period together.
Imports BRANODEX.PMFramework.General
Imports BRANODEX.PMFramework.ViewModels
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports PMC
Imports System.Windows.Controls.Primitives
Imports BRANODEX.PMFramework.View.Windows
Imports pm.pmframework
Imports BRANODEX.PMFramework.Toelichtingen
Imports Microsoft.Win32

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window

#Region "Methods"
    ''' <summary>
    ''' Maps a control name to titles, a specification ID and a column layout. Several controls
    ''' share one case; for example, the noncurrent and current receivables controls for group
    ''' companies both give the ID "ReceivablesGroupCompaniesSpecification", so either one opens the
    ''' same combined short- and long-term list. Only the ID field written by the matched case
    ''' changes. The other ID fields keep the values they had before, and none of them is reset when
    ''' no case matches.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(sSender As String)

        ' iType groups the cases and later selects sTitel1. It stays 0 when no case matches, which
        ' leaves sTitel1 without a section title.
        Dim iType = 0
        ' sBanklijntje names a shared column template that is applied after the Select. Left
        ' empty, it means the matched case supplied its own sKolommen.
        Dim sBanklijntje = ""
        ' The shared fields are cleared first, so an unmatched sender ends with empty titles and
        ' an empty column spec instead of the previous selection's values.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""
        ' Each case compares against the Name of one or more controls, so a case lists every
        ' control, English- or Dutch-named, that opens the same specification.
        Select Case sSender
            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                iType = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Each comma-separated entry has the form "property;width;header". ZetKolommen
                ' matches the property against a grid column's sort property; for example,
                ' "EntityLocation;150;Plaats" gives that column width 150 and the header "Plaats".
                ' Headers cannot contain a comma or a semicolon, because those characters are the
                ' separators.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren,EntityLiabilityDisclosure;150;Aansprakelijkheidsstelling,EntityAccumulatedLosses;150;Niet verwerkte verliezen,EntityReasonDeviationNetAssetValue;225;Afwijking vermogensmutatiemethode"
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                iType = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                ' The two "fully included" consolidation cases use identical column lists under
                ' iType 6 and differ only in title and ID.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityReasonConsolidation;200;Reden consolideren,EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"
            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                iType = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityReasonConsolidation;200;Reden consolideren,EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"
            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                iType = 7
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                ' The three non-consolidation cases (iType 7) share one column list, which is the
                ' participating interests list without its last three entries.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                iType = 7
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                iType = 7
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren"
            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                iType = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,nlcd_FirstName;175;Voornamen,nlcd_FamilyName;175;Achternaam,nlcd_DateOfBirth;125;Geboortedatum"
            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iType = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' Substring(3) drops the first three characters of the control name, so
                ' "cmdSecuritiesRegisterBoundGoodsSpecification" gives the ID
                ' "SecuritiesRegisterBoundGoodsSpecification".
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
            Case cmdLandAndBuildingsSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                iType = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                ' Register-bound goods write to their own ID field, so an earlier balance sheet ID
                ' set through sToelichtingBalansMeervoudigID is left untouched.
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "LandAndBuildingsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,BuildingIndicator;75;Gebouw?,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"
            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iType = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iType = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"
            ' There is no sKolommen here; setting sBanklijntje to "BancairVorderingen" fills the
            ' columns after the Select, and the same holds for the three receivables cases below.
            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name, cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                iType = 3
                sTitel2 = "Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsSpecification"
                sBanklijntje = "BancairVorderingen"
            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name, cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iType = 3
                sTitel2 = "Vorderingen op groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesSpecification"
                sBanklijntje = "BancairVorderingen"
            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name, cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                iType = 3
                sTitel2 = "Vorderingen op overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesSpecification"
                sBanklijntje = "BancairVorderingen"
            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name, cmdReceivablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iType = 3
                sTitel2 = "Overige vorderingen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherSpecification"
                sBanklijntje = "BancairVorderingen"
            ' Subordinated loans set their own columns instead of a template. Their list is the
            ' bank-overdraft layout plus a FamilyFriendsSubordinatedLoansIndicator column.
            Case cmdSubordinatedLoansNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name, cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                iType = 4
                sTitel2 = "Achtergestelde schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name, cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iType = 4
                sTitel2 = "Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsSpecification"
                ' "BancairSchulden" gives the plain payables layout, without credit limit or
                ' family/friends columns.
                sBanklijntje = "BancairSchulden"
            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name, cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iType = 4
                sTitel2 = "Schulden aan groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesSpecification"
                sBanklijntje = "BancairSchulden"
            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name, cmdPayablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                iType = 4
                sTitel2 = "Schulden aan overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesSpecification"
                sBanklijntje = "BancairSchulden"
            Case cmdBankOverdraftsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name, cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iType = 4
                sTitel2 = "Schulden aan kredietinstellingen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsSpecification"
                ' Bank overdrafts use "BancairSchuldenAfwijkend", which is the payables layout
                ' with NominalCreditLimit and AdditionalCreditLimit added after the principal.
                sBanklijntje = "BancairSchuldenAfwijkend"
            Case cmdPayablesOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name, cmdPayablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iType = 4
                sTitel2 = "Overige schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherSpecification"
                ' Other payables keep the family/friends indicator but leave out both credit limit
                ' columns, so this case also sets sKolommen directly.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            Case cmdManagingSupervisoryDirectorsSpecification.Name
                iType = 5
                sTitel2 = "Bestuurders en commissarissen"
                ' The iType 5 cases store their ID in sOverigeToelichtingenMeervoudigID, again
                ' taken from the control name minus its first three characters.
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum,DirectorType;155;Type,ManagingSupervisoryDirectorsRegistrationChamberOfCommerce;125;KvK-nummer,HighestEducation;175;Opleiding,SpecificationAndOtherRelevantEducation;175;Toelichting,RelevantWorkExperience;175;Werkervaring"
            Case cmdBusinessPartnersSpecification.Name
                iType = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum"
            Case cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Name
                iType = 5
                sTitel2 = "Leningen, voorschotten en garanties ten behoeve van bestuurders en commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee;100;Soort,LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector;155;Type persoon,LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount;100;Openstaand bedrag,LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments;100;Aflossing periode,LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate;75;Rentevoet,LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions;175;Bepalingen"
        End Select

        ' Each iType maps to one section title; for example, iType 3 gives "Bancaire toelichting
        ' vorderingen". iType 0 matches no branch and keeps the empty title.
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

        ' The suffix is added after the section title, so a previous-period receivables view reads
        ' "Bancaire toelichting vorderingen vorige periode". An unmatched sender becomes just "
        ' vorige periode".
        If bVorigePeriode Then sTitel1 += " vorige periode"

        ' The templates are applied after the Select so that each group of controls sharing
        ' sBanklijntje uses one column list instead of repeating it in every case.
        If Not sBanklijntje = "" Then
            If sBanklijntje = "BancairVorderingen" Then
                ' This receivables layout differs from the payables layouts, for example by having
                ' SubordinationReceivablesIndicator and no principal or maturity columns.
                sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,NameCounterpartyReceivables;150;Naam tegenpartij,RedemptionYearlyReceivables;100;Aflossing,InterestRateReceivablesIndicator;50;Rente,InterestRateYearlyReceivablesPercentage;75;Rentevoet,SubordinationReceivablesIndicator;100;Achterstelling,SecurityReceivables;100;Zekerheid"
            ElseIf sBanklijntje = "BancairSchulden" Then
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ElseIf sBanklijntje = "BancairSchuldenAfwijkend" Then
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sizes and labels the columns of the given ListView from sKolommen. Any column whose sort
    ''' property is not in the spec gets width 0, which hides it, so one grid definition can serve
    ''' every specification type, with only the listed columns visible.
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)
        ' The view has to be a GridView whose columns are SortableGridViewColumn, because the
        ' typed For Each below casts each column to that type.
        Dim gvw = TryCast(lvw.View, GridView)
        Dim iTeller = 0
        Dim dWidth As Double = 0.0
        Dim sTitel = ""
        Dim sHeader = ""
        Dim sKolommenArray() As String

        ' Splitting an empty sKolommen gives one empty entry, which matches no column with a
        ' non-empty sort property, so every such column is hidden.
        sKolommenArray = Split(sKolommen, ",")

        Dim sKolomInfoArray() As String

        For Each column As SortableWPFGridView.SortableGridViewColumn In gvw.Columns

            dWidth = 0.0
            sHeader = ""
            ' The lookup key is SortPropertyName, not the header text, so renaming a header
            ' through the spec does not change later matching.
            sTitel = column.SortPropertyName
            ' The spec is scanned from the start for each column and the first match wins, so if a
            ' property appears twice only its first entry counts.
            For iTeller = 0 To sKolommenArray.GetLength(0) - 1
                sKolomInfoArray = Split(sKolommenArray(iTeller).ToString, ";")
                If Trim(sKolomInfoArray(0).ToString) = sTitel Then
                    ' The header is read before the width. If an entry has no third part, the read
                    ' throws before the width is parsed, giving width 120 and leaving the header
                    ' unchanged. If the width is not numeric, the parsed header is kept and the
                    ' width falls back to 120. CDbl parses using the current culture.
                    Try
                        sHeader = sKolomInfoArray(2).Trim
                        dWidth = CDbl(sKolomInfoArray(1).Trim)
                    Catch ex As Exception
                        dWidth = 120.0
                    End Try
                    ' The scan stops at the match so that the Else branch cannot clear the width
                    ' and header just found.
                    Exit For
                Else
                    ' These are cleared for every entry that does not match, so a column with no
                    ' matching entry ends with width 0 and its header unchanged.
                    dWidth = 0.0
                    sHeader = ""
                End If
            Next
            column.Width = dWidth
            ' An empty header leaves the column's existing header text as it was.
            If Not sHeader = "" Then
                column.Header = sHeader
            End If
        Next
    End Sub

    ' counts the rows of a data table for an ID and the chosen period
    Private Function HaalAantalUitDataTable(Optional dt As DataTable = Nothing, Optional sID As String = "", Optional sConditie As String = "") As Integer
        ' Called with no arguments, the count uses the window's currentDataTable and currentID.
        If dt Is Nothing Then
            dt = currentDataTable
        End If

        If sID = "" Then
            sID = currentID
        End If

        Dim iResult = 0

        ' The table must have ID and IsVorigePeriode columns for this filter expression.
        ' IsVorigePeriode is tested against 1 when bVorigePeriode is set and against 0 otherwise;
        ' for example, sID "A" in the current period gives "ID='A' AND IsVorigePeriode=0".
        ' sConditie is appended straight after that test, so it must start with its own operator,
        ' as in " AND X=1".
        Dim foundRows() As DataRow = dt.[Select]("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0") & sConditie)
        ' One is added per found row, so the result equals foundRows.Length, and no matching rows
        ' gives 0.
        For i As Integer = 0 To foundRows.Length - 1
            Dim r As DataRow = foundRows(i)
            iResult += 1
        Next

        Return iResult
    End Function
#End Region 'Methods

End Class
End Namespace
