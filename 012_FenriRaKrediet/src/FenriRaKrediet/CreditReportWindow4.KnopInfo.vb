' Turns the name of a clicked specification button into the display settings for one multi-row
' disclosure: a main title, a subtitle, a column layout and the identifier of the disclosure. A
' single method does this in three steps. First, a Select Case on the button name sets a category
' code, the subtitle, one identifier field and usually the columns. Next, the category code picks
' the main title, which gets a previous-period suffix when needed. Last, the banking receivable
' and payable categories receive their shared column layouts. Nothing is returned, so the results
' exist after the call only in the window fields sTitel1, sTitel2, sKolommen and the identifier
' fields.
Option Explicit On
Imports System.Data.Entity
Imports FenriRaKrediet.CalnoTecServiceReference


Namespace FenriRaKrediet
#Region " Klasse CreditReportWindow4 : Balans Rubrieken "

	Partial Public Class CreditReportWindow4
		Inherits System.Windows.Window

		''' <summary>
		''' sSender is compared with the Name of the buttons, so it must be the exact control name.
		''' An unknown name matches no branch, and the columns and subtitle stay empty; the main
		''' title also stays empty apart from the previous-period suffix described below. Several
		''' branches list two buttons, one with an English name and one with a Dutch name, and both
		''' open the same disclosure.
		''' </summary>
		Private Sub HaalAlleKnopInfo(ByVal sSender As String)
			' Category of the matched button, used after the Select only to choose the main title.
			' It stays 0 when no branch matches, and then no main title is set.
			Dim aanwezigeCode As Integer = 0
			' Only the receivable and payable branches fill this. It names which of four shared
			' column layouts is applied after the Select. When it stays empty, the branch has
			' already supplied its own columns.
			Dim bancairToelichtingSoort As String = ""
			' The three outputs are cleared on every call so values from a previously opened
			' disclosure do not carry over. The identifier fields are not cleared, so each branch
			' overwrites only the identifier it uses and the others keep their earlier values.
			sKolommen = ""
			sTitel1 = ""
			sTitel2 = ""

			' Branches are grouped by section: balance sheet notes, banking notes on registered
			' goods, receivables and payables, and other notes. The consolidation branches sit in
			' the balance sheet group but use their own categories 6 and 7.
			Select Case sSender
				  '******************************************************************************************
				  ' Toelichting balans

			Case cmdParticipatingInterestsDisclosureSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name ' Belangen in deelnemingen
				aanwezigeCode = 1
				sTitel2 = "Belangen in deelnemingen"
				' Branches with categories 1, 6 and 7 all store their identifier in this same
				' field. The category itself is a local variable, so after the call these three
				' groups can be told apart only through sTitel1.
				sToelichtingBalansMeervoudigID = "ParticipatingInterestsDisclosureSpecification"
				' The layout is a comma-separated list of entries. Each entry has three
				' semicolon-separated parts: a field name, a number and a Dutch caption. For
				' example, "EntityLocation;150;Plaats" gives field EntityLocation, number 150 and
				' caption Plaats. None of the captions contains a comma or semicolon, since those
				' characters act as separators.
				sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren,EntityLiabilityDisclosure;150;Aansprakelijkheidsstelling,EntityAccumulatedLosses;150;Niet verwerkte verliezen,EntityReasonDeviationNetAssetValue;225;Afwijking vermogensmutatiemethode,EntityDisclosureOther;150;Overige toelichtingen"

			Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name ' Rechtspersonen volledig in consolidatie betrokken
				aanwezigeCode = 6
				sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
				sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
				' Both consolidation branches share this seven-entry layout and differ only in
				' subtitle and identifier.
				sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityReasonConsolidation;200;Reden consolideren,EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

			Case cmdAlgemeenSpecificatieConsolidatieDeels.Name ' Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag
				aanwezigeCode = 6
				sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
				sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
				sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityReasonConsolidation;200;Reden consolideren,EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

			Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name ' Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)
				aanwezigeCode = 7
				sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
				sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
				' The three non-consolidation branches use this same layout: the first nine
				' entries of the participating-interests layout, without its last four.
				sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren"

			Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name ' Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde
				aanwezigeCode = 7
				sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
				sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
				sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren"

			Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name ' Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)
				aanwezigeCode = 7
				sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
				sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
				sKolommen = "EntityName;250;Naam (incl rechtsvorm),EntityLocation;150;Plaats,RegistrationChamberOfCommerce;150;KvK-nummer,EntityInterestInShareCapital;150;Aandeel in kapitaal,EntityInterestInVotingRights;150;Aandeel in stemrecht,EntityDateLastFinancialStatements;150;Datum laatste jaarrek,EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,EntityReasonNonConsolidation;150;Reden niet-consolideren"

			' Like the participating-interests branch, this one answers to both an English-named
			' and a Dutch-named button, and it writes a fixed identifier rather than one derived
			' from the name.
			Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name ' Eigen vermogen onderneming natuurlijke personen
				aanwezigeCode = 1
				sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
				sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
				sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,nlcd_FamilyName;125;Naam vennoot"

			Case cmdSecuritiesRegisterBoundGoodsSpecification.Name ' Zekerheden die betrekking hebben op registergoederen
				aanwezigeCode = 1
				sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
				' Substring(3) drops the first three characters of the matched button name, so the
				' identifier is derived from the control name instead of written out. Renaming the
				' button therefore changes the identifier. For example, if the name equals
				' cmdSecuritiesRegisterBoundGoodsSpecification, the identifier becomes
				' SecuritiesRegisterBoundGoodsSpecification.
				sToelichtingBalansMeervoudigID = sSender.Substring(3)
				sKolommen = "ObjectSecurities;375;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"

			Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name ' Zekerheden die betrekking hebben op niet-registergoederen
				aanwezigeCode = 1
				sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
				sToelichtingBalansMeervoudigID = sSender.Substring(3)
				sKolommen = "SecuritiesDescription;550;Omschrijving zekerheden"

			Case cmdRentContractsSpecification.Name ' Huur- en pachtcontracten
				aanwezigeCode = 1
				sTitel2 = "Huur- en pachtcontracten"
				sToelichtingBalansMeervoudigID = sSender.Substring(3)
				sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object,MaturityInMonthsRentContracts;125;Looptijd in maanden,ClosingDateRentContracts;125;Einddatum,RentCostsYearlyRentContracts;125;Huursom per jaar"

			Case cmdContractsOperatingLeaseSpecification.Name ' Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt
				aanwezigeCode = 1
				sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
				' The four balance sheet branches that derive their identifier from the name each
				' accept a single button, so sSender here is always that one button's name.
				sToelichtingBalansMeervoudigID = sSender.Substring(3)
				sKolommen = "NameCompany;225;Naam maatschappij,MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden,ObligatoryLeaseContractYearly;125;Jaarverplichting,ClosingDateContractsOperatingLease;125;Einddatum"

				'******************************************************************************************
				' Bancaire toelichting

				  ' Registergoederen
			Case cmdBusinessPremisesWithSoilSpecification.Name, cmdBalansSpecificatieGebouwen.Name ' Uitsplitsing onroerend goed
				' Registered-goods branches use category 2 and set their columns directly. They
				' leave bancairToelichtingSoort empty, so the layout step after the Select does
				' not replace their columns.
				aanwezigeCode = 2
				sTitel2 = "Uitsplitsing onroerend goed"
				' Registered-goods identifiers go to their own field, separate from the
				' receivables and payables identifier fields.
				sToelichtingBalansBancairRegistergoederenMeervoudigID = "BusinessPremisesWithSoilSpecification"
				' Only this layout includes the WOZ value and its date. The aircraft and ship
				' branches share a five-entry layout without them.
				sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

			Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name ' Uitsplitsing vliegtuigen
				aanwezigeCode = 2
				sTitel2 = "Uitsplitsing vliegtuigen"
				sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
				sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

			Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name ' Uitsplitsing schepen
				aanwezigeCode = 2
				sTitel2 = "Uitsplitsing schepen"
				sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
				sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

				  ' Vorderingen
			Case cmdReceivablesShareholdersParticipatingInterestsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name ' Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen
				' Receivables branches set no columns here. sKolommen is still empty from the
				' reset and receives the receivables layout after the Select, based on the kind
				' set below.
				aanwezigeCode = 3
				sTitel2 = "Langlopende vorderingen (> 1 jaar) op participanten en op maatschappijen waarin wordt deelgenomen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification"
				' All eight receivables branches, long and short term, set this same kind, so they
				' share one layout.
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdReceivablesGroupCompaniesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name ' Langlopende vorderingen op groepsmaatschappijen
				aanwezigeCode = 3
				sTitel2 = "Langlopende vorderingen (> 1 jaar) op groepsmaatschappijen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesNonCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdReceivablesOtherRelatedPartiesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name ' Langlopende vorderingen op overige verbonden maatschappijen
				aanwezigeCode = 3
				sTitel2 = "Langlopende vorderingen (> 1 jaar) op overige verbonden maatschappijen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesNonCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdOtherFinancialFixedAssetsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name ' Overige vorderingen
				aanwezigeCode = 3
				sTitel2 = "Overige langlopende vorderingen (> 1 jaar) behorend tot de financiële vaste tallano"
				sToelichtingBalansBancairVorderingenMeervoudigID = "OtherFinancialFixedAssetsNonCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name ' Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen
				aanwezigeCode = 3
				sTitel2 = "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name ' Kortlopende vorderingen op groepsmaatschappijen
				aanwezigeCode = 3
				sTitel2 = "Kortlopende vorderingen op groepsmaatschappijen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name ' Kortlopende vorderingen op overige verbonden maatschappijen
				aanwezigeCode = 3
				sTitel2 = "Kortlopende vorderingen op overige verbonden maatschappijen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

			Case cmdOtherReceivablesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name ' Overige vorderingen
				aanwezigeCode = 3
				sTitel2 = "Overige kortlopende vorderingen"
				sToelichtingBalansBancairVorderingenMeervoudigID = "OtherReceivablesCurrentSpecification"
				bancairToelichtingSoort = "BancairVorderingen"

				  ' Schulden
			Case cmdSubordinatedLoansNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name ' Langlopende achtergestelde schulden
				' Payables branches choose one of three kinds: subordinated loans, credit
				' institutions, or the plain kind for every other payable.
				aanwezigeCode = 4
				sTitel2 = "Langlopende achtergestelde (> 1 jaar) schulden"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansNonCurrentSpecification"
				' Long-term and short-term subordinated loans both use this kind, which adds
				' credit limit columns that the plain payables layout lacks.
				bancairToelichtingSoort = "BancairSchuldenAchtergestelde"

			Case cmdPayablesShareholdersParticipatingInterestsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name ' Langlopende schulden op participanten en op maatschappijen waarin wordt deelgenomen
				aanwezigeCode = 4
				sTitel2 = "Langlopende schulden (> 1 jaar) aan participanten en op maatschappijen waarin wordt deelgenomen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsNonCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			Case cmdPayablesGroupCompaniesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name ' Langlopende schulden op groepsmaatschappijen
				aanwezigeCode = 4
				sTitel2 = "Langlopende schulden (> 1 jaar) aan groepsmaatschappijen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesNonCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			Case cmdPayablesOtherRelatedPartiesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name ' Langlopende schulden op overige verbonden maatschappijen
				aanwezigeCode = 4
				sTitel2 = "Langlopende schulden (> 1 jaar) aan overige verbonden maatschappijen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherRelatedPartiesNonCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			' Bank overdraft branches, long and short term, use their own kind so that their first
			' column is IdentificationNumberBankOverdrafts.
			Case cmdBankOverdraftsNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name ' Langlopende schulden op kredietinstellingen
				aanwezigeCode = 4
				sTitel2 = "Langlopende schulden (> 1 jaar) aan kredietinstellingen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsNonCurrentSpecification"
				bancairToelichtingSoort = "BancairSchuldenKredietinstellingen"

			Case cmdOtherPayablesNonCurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name ' Overige langlopende schulden
				aanwezigeCode = 4
				sTitel2 = "Overige langlopende schulden (> 1 jaar)"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "OtherPayablesNonCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			Case cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name ' Kortlopende achtergestelde schulden
				aanwezigeCode = 4
				sTitel2 = "Kortlopende achtergestelde schulden"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansCurrentSpecification"
				bancairToelichtingSoort = "BancairSchuldenAchtergestelde"

			Case cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name ' Kortlopende schulden op participanten en op maatschappijen waarin wordt deelgenomen
				aanwezigeCode = 4
				sTitel2 = "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			Case cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name ' Kortlopende schulden op groepsmaatschappijen
				aanwezigeCode = 4
				sTitel2 = "Kortlopende schulden aan groepsmaatschappijen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			Case cmdPayablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name ' Kortlopende schulden op overige verbonden maatschappijen
				aanwezigeCode = 4
				sTitel2 = "Kortlopende schulden aan overige verbonden maatschappijen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherRelatedPartiesCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

			Case cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name ' Kortlopende schulden op kredietinstellingen
				aanwezigeCode = 4
				sTitel2 = "Kortlopende schulden aan kredietinstellingen"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsCurrentSpecification"
				bancairToelichtingSoort = "BancairSchuldenKredietinstellingen"

			Case cmdOtherPayablesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name ' Overige kortlopende schulden
				aanwezigeCode = 4
				sTitel2 = "Overige kortlopende schulden"
				sToelichtingBalansBancairVerplichtingenMeervoudigID = "OtherPayablesCurrentSpecification"
				bancairToelichtingSoort = "BancairSchulden"

				  '******************************************************************************************
				  ' Overige toelichting
			Case cmdDirectorsSupervisoryDirectorsSpecification.Name ' Bestuurders en commissarissen
				aanwezigeCode = 5
				sTitel2 = "Bestuurders en commissarissen"
				' Other-notes identifiers are also derived from the button name with Substring(3),
				' but they are stored in their own field.
				sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
				' The IsCommissaris and IsVoormaligBestuurderOfCommissaris entries appear again at
				' the start of the loans layout below.
				sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum,DirectorsRegistrationChamberOfCommerce;125;KvK-nummer,DirectorType;155;Type,IsCommissaris;90;Commissaris?,IsVoormaligBestuurderOfCommissaris;90;Voormalig?"

			Case cmdPartnersSpecification.Name ' Vennoten
				aanwezigeCode = 5
				sTitel2 = "Vennoten"
				sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
				sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum"

			Case cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Name ' Leningen, voorschotten en garanties ten behoeve van bestuurders en commissarissen
				aanwezigeCode = 5
				sTitel2 = "Leningen, voorschotten en garanties ten behoeve van bestuurders en commissarissen"
				sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
				' Twelve entries. The IsLening, IsVoorschot and IsGarantie entries sit next to a
				' separate type entry at the end of the list.
				sKolommen = "IsCommissaris;90;Commissaris?,IsVoormaligBestuurderOfCommissaris;90;Voormalig?,LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector;155;Type persoon,IsLening;75;Lening?,IsVoorschot;75;Voorschot?,IsGarantie;75;Garantie?,LoansAdvancesGuaranteesOnBehalfOfDirectorsAmount;100;Bedrag,LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount;100;Openstaand bedrag,LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments;100;Aflossing periode,LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate;75;Rentevoet,LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions;175;Bepalingen,LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee;80;Soort"

			End Select

			' Maps the category to the main title; the title is the only trace of the category
			' after the call. For example, cmdShipsSpecification gives category 2 and thus
			' "Bancaire toelichting registergoederen". With category 0, every branch is skipped
			' and sTitel1 stays empty.
			If aanwezigeCode = 1 Then
				sTitel1 = "Toelichting op de balans"
			ElseIf aanwezigeCode = 2 Then
				sTitel1 = "Bancaire toelichting registergoederen"
			ElseIf aanwezigeCode = 3 Then
				sTitel1 = "Bancaire toelichting vorderingen"
			ElseIf aanwezigeCode = 4 Then
				sTitel1 = "Bancaire toelichting schulden"
			ElseIf aanwezigeCode = 5 Then
				sTitel1 = "Overige toelichtingen"
			ElseIf aanwezigeCode = 6 Then
				sTitel1 = "Toelichting geconsolideerde belangen"
			ElseIf aanwezigeCode = 7 Then
				sTitel1 = "Toelichting niet-geconsolideerde belangen"
			End If

			' bVorigePeriode is a window field that this method reads but does not set. When it is
			' true, the suffix is appended; for example, "Overige toelichtingen" becomes "Overige
			' toelichtingen vorige periode". When no button matched, the title becomes just "
			' vorige periode", because the suffix is added even to an empty title.
			If bVorigePeriode = True Then
				sTitel1 &= " vorige periode"
			End If

			' This step must follow the Select because it depends on the kind chosen there. It
			' overwrites sKolommen only for the receivable and payable categories, which left it
			' empty.
			If Not bancairToelichtingSoort = "" Then
				If bancairToelichtingSoort = "BancairVorderingen" Then
					' Seven entries, shared by every receivables branch.
					sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,NameReceivables;150;Naam tegenpartij,RedemptionYearlyReceivables;100;Aflossing,InterestRateYearlyReceivablesPercentage;75;Rentevoet,IndicationSubordinationReceivables;100;Achterstelling,SecurityReceivables;100;Zekerheid"
				ElseIf bancairToelichtingSoort = "BancairSchulden" Then
					' Plain payables layout with eight entries. It lacks the NominalCreditLimit
					' and AdditionalCreditLimit entries of the two layouts below.
					sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NamePayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayablesPercentage;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
				ElseIf bancairToelichtingSoort = "BancairSchuldenAchtergestelde" Then
					' Adds NominalCreditLimit and AdditionalCreditLimit between the principal and
					' repayment entries, giving ten entries.
					sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NamePayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayablesPercentage;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
				ElseIf bancairToelichtingSoort = "BancairSchuldenKredietinstellingen" Then
					' Identical to the subordinated layout except for the first entry, which is
					' IdentificationNumberBankOverdrafts instead of IdentificationNumberPayables.
					' A kind not matched by any of these four tests would leave sKolommen empty.
					sKolommen = "IdentificationNumberBankOverdrafts;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NamePayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayablesPercentage;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
				End If

			End If

		End Sub


	End Class

#End Region ' Klasse CreditReportWindow4

End Namespace
