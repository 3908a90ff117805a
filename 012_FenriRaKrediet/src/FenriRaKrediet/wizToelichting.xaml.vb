' Configures and edits the multi-row note tables in this balance-sheet notes window.
' HaalAlleKnopInfo turns the name of the clicked button into two title texts, the ID of the table
' group and a column specification in sKolommen. ZetKolommen then reads sKolommen to size and
' label the GridView columns of a ListView, so HaalAlleKnopInfo must run first. The remaining
' methods work on the shared currentDataTable, currentID and currentListView: one sums a column
' over the rows of the current ID, one enables the context menu's add item, and one adds a row
' that carries the current ID and a new GUID.
Imports System.Xml.Serialization
Imports FenriRaKrediet.XMLData
Imports FenriRaKrediet.ProductieModule
Imports System.Windows.Controls
Imports Microsoft.Win32

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    'alle instellingen voor de meervoudige tabellen in de frame
    Private Sub HaalAlleKnopInfo(ByVal sSender As String)
        ' iType picks the group title in the second Select Case, and sDefaultType, when set, makes
        ' the end of the method supply a column specification shared by a whole group of buttons.
        Dim iType As Integer = 0
        Dim sDefaultType As String = ""
        ' The shared outputs are cleared first so that a sender that matches no case leaves empty
        ' titles and an empty column specification instead of the values of the previously clicked
        ' button.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""

        ' Each case is keyed on a control's Name, so the string passed in must be a button name.
        ' Where two buttons are listed in one case, both open the same table.
        Select Case sSender
            Case cmdParticipatingInterestParentCompanyFullyLiablePresentation.Name
                iType = 1
                sTitel2 = "Deelnemingen waarin moeder volledig aansprakelijk vennoot is"
                ' Substring(3) drops the first three characters of the button name, so
                ' cmdDirectors gives the ID Directors. This works because every name in these
                ' cases is longer than three characters.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                ' The specification is a comma-separated list of entries of the form
                ' property;width;header. For example, ObjectSecurities;250;Object gives the column
                ' bound to ObjectSecurities a width of 250 and the header Object.
                sKolommen = "ParticipatingInterestParentCompanyFullyLiablePartnerName;250;Naam (incl rechtsvorm),ParticipatingInterestParentCompanyFullyLiablePartnerLocation;150;Plaats,ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce;150;Inschrijfnummer KvK,ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership;100;Percentage,ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity;100;Eigen vermogen,ParticipatingInterestParentCompanyFullyLiablePartnerNetResult;100;Netto resultaat,ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures;150;Aanvullende toelichting"

            Case cmdParticipatingInterestsParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPresentation.Name
                iType = 1
                sTitel2 = "Deelnemingen waarin moeder alleen of samen met een of meer dochtermaatschappijen tenminste een vijfde van het geplaatst kapitaal verschaffen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName;250;Naam (incl rechtsvorm),ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation;150;Plaats,ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce;150;Inschrijfnummer KvK,ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership;100;Percentage,ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity;100;Eigen vermogen,ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult;100;Netto resultaat,ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures;150;Aanvullende toelichting"

            Case cmdEquityBusinessNaturalPersonSpecification.Name
                iType = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke persoon"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,bank_IdentificationNumberPartner;125;Identificatienummer vennoot"

            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iType = 1
                sTitel2 = "Zekerheden registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectSecurities;250;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"

            Case cmdRentContractsSpecification.Name
                iType = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object,MaturityInMonthsRentContracts;125;Looptijd in maanden,ClosingDateRentContracts;125;Einddatum,RentCostsYearlyRentContracts;125;Huursom per jaar"

            Case cmdContractsOperatingLeaseSpecification.Name
                iType = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 10.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "NameCompany;225;Naam maatschappij,MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden,ObligatoryLeaseContractYearly;125;Jaarverplichting,ClosingDateContractsOperatingLease;125;Einddatum"

            ' For the register-good cases the ID is a fixed string rather than derived from the
            ' sender, so both listed buttons store their rows under the same ID.
            Case cmdBusinessPremisesWithSoilSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                iType = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "BusinessPremisesWithSoilSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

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

            Case cmdLongTermReceivablesShareholdersParticipantsSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenAP.Name
                ' No sKolommen is set here: sDefaultType is filled instead, and after the title
                ' step the shared receivables specification is written into sKolommen.
                iType = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op aandeelhouders en participanten"
                sToelichtingBalansBancairVorderingenMeervoudigID = "LongTermReceivablesShareholdersParticipantsSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenDB.Name
                iType = 3
                sTitel2 = " Langlopende vorderingen (> 1 jaar) op deelnemingen en gelieerde bedrijven"
                sToelichtingBalansBancairVorderingenMeervoudigID = "LongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdLongTermReceivablesPrivateLoansSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOL.Name
                iType = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op onderhandse leningen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "LongTermReceivablesPrivateLoansSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdShortTermReceivablesShareholdersParticipantsSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenAP.Name
                iType = 3
                sTitel2 = "Kortlopende vorderingen op aandeelhouders en participanten"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ShortTermReceivablesShareholdersParticipantsSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdShortTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenDB.Name
                iType = 3
                sTitel2 = "Kortlopende vorderingen op deelnemingen en gelieerde bedrijven"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdShortTermReceivablesPrivateLoansSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOL.Name
                iType = 3
                sTitel2 = "Kortlopende vorderingen op onderhandse leningen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ShortTermReceivablesPrivateLoansSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdShortTermPartLongTermReceivablesShareholdersParticipantsSpecification.Name, cmdBalansSpecificatieKortlopendDeelLanglopendeVorderingenAP.Name
                iType = 3
                sTitel2 = "Kortlopend deel op langlopende vorderingen op aandeelhouders en participanten"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ShortTermPartLongTermReceivablesShareholdersParticipantsSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification.Name, cmdBalansSpecificatieKortlopendDeelLanglopendeVorderingenDB.Name
                iType = 3
                sTitel2 = "Kortlopend deel op langlopende vorderingen op deelnemingen en gelieerde bedrijven"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification"
                sDefaultType = "BancairVorderingen"

            Case cmdLongTermPayablesShareholdersParticipantsSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAP.Name
                ' Payables cases either set sDefaultType, which later gives the shared payables
                ' specification, or set their own sKolommen and leave sDefaultType empty, which
                ' keeps their own columns.
                iType = 4
                sTitel2 = "Langlopende verplichtingen aan aandeelhouders en participanten"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "LongTermPayablesShareholdersParticipantsSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenDB.Name
                iType = 4
                sTitel2 = "Langlopende verplichtingen aan deelnemingen en gelieerde bedrijven"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "LongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdLongTermPayablesCreditInstitutionSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKI.Name
                iType = 4
                sTitel2 = "Langlopende verplichtingen aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "LongTermPayablesCreditInstitutionSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdLongTermPayablesPrivateLoansSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOL.Name
                iType = 4
                sTitel2 = "Langlopende verplichtingen op onderhandse leningen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "LongTermPayablesPrivateLoansSpecification"
                ' This case has its own specification, including a Party column, and leaves
                ' sDefaultType empty, so the early Exit Sub below keeps these columns.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,Party;125;Partij,BalanceSheetValuePayables;100;Boekwaarde,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayables;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,IndicationSubordinationPayables;100;Achterstelling,SecurityPayables;100;Zekerheid"

            Case cmdShortTermPayablesShareholdersParticipantsSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAP.Name
                iType = 4
                sTitel2 = "Kortlopende verplichtingen aan aandeelhouders en participanten"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPayablesShareholdersParticipantsSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdShortTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenDB.Name
                iType = 4
                sTitel2 = "Kortlopende verplichtingen aan deelnemingen en gelieerde bedrijven"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdShortTermPayablesCreditInstitutionsSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKI.Name
                iType = 4
                sTitel2 = "Kortlopende verplichtingen aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPayablesCreditInstitutionsSpecification"
                ' Credit-institution short-term payables get an extra credit-limit and supplement
                ' column pair that the shared payables specification lacks.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayables;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,IndicationSubordinationPayables;100;Achterstelling,SecurityPayables;100;Zekerheid"

            Case cmdShortTermPayablesPrivateLoansSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOL.Name
                iType = 4
                sTitel2 = "Kortlopende verplichtingen op onderhandse leningen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPayablesPrivateLoansSpecification"
                ' This is a reduced payables specification without principal or original maturity,
                ' and it is kept because sDefaultType stays empty.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayables;75;Rentevoet,IndicationSubordinationPayables;100;Achterstelling,SecurityPayables;100;Zekerheid"

            Case cmdShortTermPartLongTermPayablesShareholersParticipantsSpecification.Name, cmdBalansSpecificatieKortlopendDeelLanglopendeSchuldenAP.Name
                iType = 4
                sTitel2 = "Kortlopend deel van langlopende verplichtingen aan aandeelhouders en participanten"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPartLongTermPayablesShareholersParticipantsSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification.Name, cmdBalansSpecificatieKortlopendDeelLanglopendeSchuldenDB.Name
                iType = 4
                sTitel2 = "Kortlopend deel van langlopende verplichtingen aan deelnemingen en gelieerde bedrijven"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdShortTermPartLongTermPayablesCreditInstitutionSpecification.Name, cmdBalansSpecificatieKortlopendDeelLanglopendeSchuldenKI.Name
                iType = 4
                sTitel2 = "Kortlopend deel van de langlopende verplichtingen aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "ShortTermPartLongTermPayablesCreditInstitutionSpecification"
                sDefaultType = "BancairVerplichtingen"

            Case cmdSegmentInformationNumberEmployeesAverageOverPeriod.Name
                ' Groups 5 and 6 write their ID into sOverigeToelichtingenMeervoudigID and
                ' sOverigeGegevensMeervoudigID instead of the balance-sheet ID fields.
                iType = 5
                sTitel2 = "Gesegmenteerde informatie van gemiddeld aantal werknemers over het boekjaar"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "NumberEmployeesAverageOverPeriodNameSegment;250;Naam segment,NumberEmployeesAverageOverPeriodBySegment;125;Aantal per segment"

            Case cmdDirectors.Name
                iType = 5
                sTitel2 = "Bestuurders"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "NameDirector;250;Naam bestuurder,IdentificationNumberDirector;125;Identificatienummer,DateOfBirthDirector;125;Geboortedatum"

            Case cmdPartners.Name
                iType = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "NamePartner;250;Naam vennoot,IdentificationNumberPartner;125;Identificatienummer,DateOfBirthPartner;125;Geboortedatum"

            Case cmdSupervisoryDirectors.Name
                iType = 5
                sTitel2 = "Commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "NameSupervisoryDirector;250;Naam commissaris,DateOfBirthSupervisorDirector;125;Geboortedatum"

            Case cmdSpecialArticlesAssociationControlStructure.Name
                iType = 6
                sTitel2 = "Bijzonder statutair recht inzake zeggenschap"
                ' The number of columns depends on the active legal form, which is compared as an
                ' exact text.
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                'aparte regeling voor BV en NV met meer kolommen
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    ' For the two listed legal forms four columns are shown, with directors' names
                    ' and a share percentage. Every other legal form falls to the Else branch and
                    ' gets only the name and nature columns.
                    sKolommen = "SpecialProvisionsArticlesAssociationGoverningControlStructureName;175;Naam recht,SpecialProvisionsArticlesAssociationGoverningControlStructureNature;175;Aard van recht,NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied;175;Namen bestuurders,PercentageOfShares;75;Percentage"
                Else
                    sKolommen = "SpecialProvisionsArticlesAssociationGoverningControlStructureName;175;Naam recht,SpecialProvisionsArticlesAssociationGoverningControlStructureNature;175;Aard van recht"
                End If

            Case cmdReportSubsidiaries.Name
                iType = 6
                sTitel2 = "Opgave bestaan nevenvestigingen"
                sOverigeGegevensMeervoudigID = sSender.Substring(3)
                sKolommen = "SubsidiariesTradeNameDifferent;250;Handelsnaam afwijkend,SubsidiariesCountry;250;Land"
        End Select


        ' The first title follows from iType. For a sender that matched no case, iType stays 0, no
        ' case applies and sTitel1 remains empty.
        Select Case iType
            Case 1
                sTitel1 = "Toelichting op de balans"
            Case 2
                sTitel1 = "Bancaire toelichting registergoederen"
            Case 3
                sTitel1 = "Bancaire toelichting vorderingen"
            Case 4
                sTitel1 = "Bancaire toelichting verplichtingen"
            Case 5
                sTitel1 = "Overige toelichtingen"
            Case 6
                sTitel1 = "Overige gegevens"
        End Select

        ' For the previous period, the suffix is appended to the group title, giving for example
        ' Overige gegevens vorige periode.
        If bVorigePeriode = True Then
            sTitel1 &= " vorige periode"
        End If

        ' These checks must come after the title has been set. Cases that filled sKolommen
        ' themselves leave sDefaultType empty and leave here unchanged.
        If sDefaultType = "" Then
            Exit Sub
        End If
        ' This receivables specification is shared by every case that set sDefaultType to
        ' BancairVorderingen.
        If sDefaultType = "BancairVorderingen" Then
            sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,RedemptionYearlyReceivables;100;Aflossing,InterestRateYearlyReceivables;75;Rentevoet,IndicationSubordinationReceivables;100;Achterstelling,SecurityReceivables;100;Zekerheid"
            Exit Sub
        End If
        ' This payables specification is used only for payables cases that set sDefaultType to
        ' BancairVerplichtingen.
        If sDefaultType = "BancairVerplichtingen" Then
            sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRateYearlyPayables;75;Rentevoet,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,IndicationSubordinationPayables;100;Achterstelling,SecurityPayables;100;Zekerheid"
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Applies the specification in sKolommen to the columns already defined on the ListView. The
    ''' View must be a GridView whose columns are SortableGridViewColumn, because each column is
    ''' matched through its SortPropertyName.
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)
        'de kolombreedte en de kolomkop vstellen

        Dim ColPropName As String, ColHeader As String
        Dim ListViewColumns() As String
        Dim ColumnProperties() As String
        Dim GridView As GridView
        Dim GridViewColumn As SortableWPFGridView.SortableGridViewColumn

        Dim counter As Integer = 0
        Dim dBreedte As Double = 0
        Dim sKop As String = ""

        ColPropName = ""
        ColHeader = ""
        ' Each element holds one property;width;header entry from sKolommen.
        ListViewColumns = Split(sKolommen, ",")



        GridView = TryCast(lvw.View, GridView)
        ' For each existing column the whole specification is searched. Columns are neither added
        ' nor removed here, only resized and relabelled.
        For Each GridViewColumn In GridView.Columns



            ' Both values are reset for each column, so a column that has no entry in the
            ' specification ends with width 0, which hides it.
            dBreedte = 0
            sKop = ""
            ColPropName = GridViewColumn.SortPropertyName

            ' The loop stops at the first entry whose property name equals the column's
            ' SortPropertyName. Any later entry with the same name is ignored.
            For counter = 0 To ListViewColumns.GetLength(0) - 1


                ColumnProperties = Split(ListViewColumns(counter).ToString, ";")

                ' Only the property part is trimmed before comparing, so spaces around it do not
                ' prevent a match.
                If Trim(ColumnProperties(0).ToString) = ColPropName Then

                    Try


                        ' The header is read before the width. If the header field is missing, the
                        ' index error jumps to the Catch before sKop is set, so the column gets
                        ' width 120 and keeps its existing header.
                        sKop = ColumnProperties(2).Trim

                        ' The width text is converted implicitly to Double. A non-numeric width
                        ' throws after sKop has been set, so that column gets the new header but
                        ' the fallback width of 120.
                        dBreedte = ColumnProperties(1).Trim


                        Exit For
                    Catch ex As Exception

                        dBreedte = 120

                        Exit For
                    End Try
                Else


                    ' A non-matching entry clears the values. Because a match exits the loop, only
                    ' a column with no match at all ends up with these zero values.
                    dBreedte = 0
                    sKop = ""

                End If
            Next

            'de kolomprperties moeten nog ingesteld worden
            GridViewColumn.Width = dBreedte
            ' An empty sKop leaves the header defined in XAML in place instead of blanking it.
            If sKop <> "" Then


                GridViewColumn.Header = sKop
            End If

        Next
    End Sub
    ''' <summary>
    ''' Returns the sum of column sKolom over every row of currentDataTable whose ID equals
    ''' currentID, and returns 0 when no row matches. As a side effect, each inspected cell is
    ''' written back trimmed, and empty or non-numeric cells are overwritten with 0 in the table
    ''' itself.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(ByVal sKolom As String) As Double
        'de balanswaarde ophalen van dit onderdeel
        Dim mRetourwaarde As Double = 0


        'zoeken naar de zelfde ID
        For Each row In currentDataTable.Select("ID='" & currentID & "'")

            '--------------------------------------------------------------------------------
            'het kan voorkomen dat de externe informatie nietnumerieke waarden bevat
            'aan guis gekoppelde waarden kunnen die gegevens niet bevatten ivm validaties
            'daarom aangepast op 3 okt 2017
            '--------------------------------------------------------------------------------

            row(sKolom) = row(sKolom).ToString.Trim

            ' For example, cells containing " 1500 ", an empty value and n.v.t. become 1500, 0 and
            ' 0, and the result is 1500. IsNumeric decides what counts as a number before CDbl
            ' converts it.
            Select Case row(sKolom).ToString
                Case ""

                    row(sKolom) = 0

                Case Else
                    If Not IsNumeric(row(sKolom).ToString) Then
                        row(sKolom) = 0
                    End If

            End Select


            ' The cell has been normalised by this point, so CDbl receives either a numeric text
            ' or 0.
            mRetourwaarde += CDbl(row(sKolom))


        Next

        'retour aanleveren
        Return mRetourwaarde


    End Function

    ''' <summary>
    ''' Sets whether the second context-menu item, the one held as tsmilvwToevoegen, is enabled
    ''' before the menu is shown, based on the current ListView and its selection.
    ''' </summary>
    Private Sub ContextMenuOpen()
        'contextmenus instellen

        'resource opzoeken
        Dim theContextMenu As ContextMenu = CType(Me.FindResource("lvwContextMenu"), ContextMenu)
        Dim tsmilvwToevoegen As MenuItem

        ' With an empty list the item is disabled. Otherwise it is enabled only when a selected
        ' row with a non-empty GUID can be read.
        Select Case currentListView.Items.Count
            Case 0
                tsmilvwToevoegen = theContextMenu.Items.Item(1)
                tsmilvwToevoegen.IsEnabled = False
            Case Else
                'toevoegen enablen
                tsmilvwToevoegen = theContextMenu.Items.Item(1)

                Dim puredatarow As String = ""
                Try
                    ' Any failure while reading the selected row or its GUID, such as having no
                    ' selection, is swallowed and leaves puredatarow empty, which disables the
                    ' item.
                    puredatarow = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
                Catch ex As Exception

                End Try

                If puredatarow = "" Then
                    tsmilvwToevoegen.IsEnabled = False
                Else
                    tsmilvwToevoegen.IsEnabled = True

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Adds an empty row to currentDataTable for the current section and then tries to select it in
    ''' the ListView. The row gets currentID so that the ID filters used elsewhere find it, and it
    ''' gets a new GUID so that this particular row can be located in the list.
    ''' </summary>
    Private Sub mnuToevoegen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        'bedoeling: een nieuwe rij toevoegen en de ID invullen
        Dim theDataRow As DataRow = currentDataTable.NewRow

        'nieuwe randomID voorzien
        Dim randomID As String = Guid.NewGuid.ToString


        'en toevoegen
        theDataRow("ID") = currentID
        ' The GUID is what the selection step below searches on, because the new row's other
        ' columns are still empty and ID is shared by all rows of the section.
        theDataRow("GUID") = randomID

        ' Adding the row to the table is what makes it appear in the bound ListView. This must
        ' happen before the selection step below can find it.
        currentDataTable.Rows.Add(theDataRow)


        'de nieuwe rij selecteren en in beeld brengen
        'dat impliceert dat de datatable elementgewijs moet overlopen worden
        'op zoek naar het random ID

        Try
            ' Selects the row whose GUID cell equals randomID. If selecting or scrolling throws,
            ' the exception is ignored and the row remains added without being selected or brought
            ' into view.
            PMmisc.SelectDataRowInListView(currentListView, "GUID", randomID)

            'naar deze regel scrollen/lopen
            currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
        Catch ex As Exception

        End Try


    End Sub

End Class
End Namespace
