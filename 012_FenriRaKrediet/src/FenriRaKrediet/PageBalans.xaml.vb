' Turns the name of a pressed specification button into what one balance-sheet notes view needs:
' two title lines, a column layout string and a record ID, all stored in fields of the window.
' ZetKolommen then reads that layout string to size and label the columns of a ListView's
' GridView, so HaalAlleKnopInfo has to run first for the same button. The counting and totalling
' helpers work on currentDataTable, filtered by currentID and by bVorigePeriode. That same flag
' adds " vorige periode" to the section title, so the titles and the totals always refer to the
' same period.
Imports System.Windows
Imports System.Windows.Controls
Imports SortableWPFGridView
Imports System.Data

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

    ''' <summary>
    ''' Fills sKolommen, sTitel1, sTitel2 and one of the several ID fields from the button name. The
    ''' local i picks the section title after the Select. sDestinationTableInReportVariables picks a
    ''' shared column layout for the groups whose cases set none themselves. An unknown name leaves
    ''' i at 0 and sKolommen empty, and the ID fields keep whatever an earlier call put there, since
    ''' they are not reset here.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(sSender As String)

        ' Section number: 1 balance notes, 2 register goods, 3 receivables, 4 payables, 5 other
        ' notes, 6 consolidated interests, 7 non-consolidated interests; 0 means no button matched
        ' and no section title is set.
        Dim i As Integer = 0
        ' Non-empty only for receivables and some payables groups; it names one of three shared
        ' layouts applied after the Select, so those cases need not repeat the column string.
        Dim sDestinationTableInReportVariables = ""

        ' Cleared first so a layout or title from a previous button cannot survive an unmatched
        ' name.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""

        Select Case sSender

            ' Several cases list two or four button names (an English and a Dutch one, and for the
            ' bank groups also current and noncurrent variants), so all of them open the same
            ' specification with the same ID.
            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                i = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Each comma-separated entry is property name, column width and header text; for
                ' example "LegalEntityLocation;150;Plaats" gives the LegalEntityLocation column
                ' width 150 and the header "Plaats". Neither a property nor a header may contain a
                ' comma or semicolon, as ZetKolommen splits on both.
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityAccumulatedLosses;150;Niet verwerkte verliezen"

            ' Fully and partially consolidated entities share one layout and section 6 but store
            ' different IDs.
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                i = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityReasonConsolidation;200;Reden consolideren,LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies;200;Andere grondslagen"

            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                i = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityReasonConsolidation;200;Reden consolideren,LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies;200;Andere grondslagen"

            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                i = 7
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"

            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                i = 7
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"

            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                i = 7
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen = "LegalEntityName;250;Naam (incl rechtsvorm),LegalEntityLocation;150;Plaats,ChamberOfCommerceRegistrationNumber;150;KvK-nummer,LegalEntityInterestInShareCapital;150;Aandeel in kapitaal,LegalEntityInterestInVotingRights;150;Aandeel in stemrecht,LegalEntityDateLastFinancialStatements;150;Datum laatste jaarrek,LegalEntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening,LegalEntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening,LegalEntityReasonNonConsolidation;150;Reden niet-consolideren"

            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                i = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen,nlcd_FirstName;175;Voornamen,nlcd_FamilyName;175;Achternaam,nlcd_DateOfBirth;125;Geboortedatum"

            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                i = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' Drops the first three characters of the button name, so
                ' "cmdSecuritiesRegisterBoundGoodsSpecification" yields the ID
                ' "SecuritiesRegisterBoundGoodsSpecification"; renaming such a button changes the
                ' stored ID.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectSecurities;375;Object,RankSecurities;50;Rang,ValueSecurities;125;Hoogte inschrijving"

            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name
                i = 1
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumberSecurities;150;Identificatienummer,SecuritiesDescription;400;Omschrijving zekerheden"

            Case cmdRentContractsSpecification.Name
                i = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object,RentCostsYearlyRentContracts;125;Huursom per jaar,FixedMaturityRentContracts;90;Vaste looptijd,MaturityInMonthsRentContracts;125;Looptijd in maanden,ClosingDateRentContracts;125;Einddatum"

            Case cmdContractsOperatingLeaseSpecification.Name
                i = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumber;150;Identificatienummer,ContractsOperatingLeaseNameCompany;225;Naam maatschappij,ObligatoryLeaseContractYearly;125;Jaarverplichting,FixedMaturityLeaseContracts;90;Vaste looptijd,MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden,ClosingDateContractsOperatingLease;125;Einddatum"

            ' Register-goods cases write to their own ID field instead of
            ' sToelichtingBalansMeervoudigID and use section 2.
            Case cmdLandAndBuildingsSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                i = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "LandAndBuildingsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,BuildingIndicator;75;Gebouw?,PurchaseValueRegisterBoundGood;100;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde,DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde,BalanceSheetValueRegisterBoundGood;100;Boekwaarde,AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                i = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                i = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer,PurchaseValueRegisterBoundGood;125;Aanschafwaarde,PurchaseYearRegisterBoundGood;100;Aanschafjaar,BalanceSheetValueRegisterBoundGood;125;Boekwaarde,AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            ' Noncurrent and current variants share one ID, so both buttons show the same combined
            ' short- and long-term specification.
            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name, cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                i = 3
                sTitel2 = "Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsSpecification"
                ' No column string here; the block after the Select fills sKolommen from this
                ' value.
                sDestinationTableInReportVariables = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name, cmdReceivablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                i = 3
                sTitel2 = "Vorderingen op groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesSpecification"
                sDestinationTableInReportVariables = "BancairVorderingen"

            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name, cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                i = 3
                sTitel2 = "Vorderingen op overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesSpecification"
                sDestinationTableInReportVariables = "BancairVorderingen"

            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeVorderingenOverige.Name, cmdReceivablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                i = 3
                sTitel2 = "Overige vorderingen (kort- en langlopend)"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherSpecification"
                sDestinationTableInReportVariables = "BancairVorderingen"

            ' Subordinated loans set their own layout, which has
            ' FamilyFriendsOthersSubordinatedLoansIndicator next to the credit limit columns; no
            ' shared layout has that combination.
            Case cmdSubordinatedLoansNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name, cmdSubordinatedLoansCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                i = 4
                sTitel2 = "Achtergestelde schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansSpecification"
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsOthersSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"

            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name, cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                i = 4
                sTitel2 = "Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsSpecification"
                sDestinationTableInReportVariables = "BancairSchulden"

            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name, cmdPayablesGroupCompaniesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                i = 4
                sTitel2 = "Schulden aan groepsmaatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesSpecification"
                sDestinationTableInReportVariables = "BancairSchulden"

            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name, cmdPayablesOtherRelatedPartiesCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                i = 4
                sTitel2 = "Schulden aan overige verbonden maatschappijen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesSpecification"
                sDestinationTableInReportVariables = "BancairSchulden"

            ' Bank overdrafts use the "BancairSchuldenAfwijkend" layout, which is the plain
            ' payables layout plus NominalCreditLimit and AdditionalCreditLimit.
            Case cmdBankOverdraftsNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name, cmdBankOverdraftsCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                i = 4
                sTitel2 = "Schulden aan kredietinstellingen (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsSpecification"
                sDestinationTableInReportVariables = "BancairSchuldenAfwijkend"

            Case cmdPayablesOtherNoncurrentSpecification.Name, cmdBalansSpecificatieLanglopendeSchuldenOverige.Name, cmdPayablesOtherCurrentSpecification.Name, cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                i = 4
                sTitel2 = "Overige schulden (kort- en langlopend)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherSpecification"
                ' The plain payables layout with the family/friends indicator inserted after the
                ' book value.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,FamilyFriendsOthersSubordinatedLoansIndicator;115;Familie/Vrienden?,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"

            ' Other-notes cases store the ID in sOverigeToelichtingenMeervoudigID, again derived
            ' by dropping the three-character prefix of the button name.
            Case cmdManagingSupervisoryDirectorsSpecification.Name
                i = 5
                sTitel2 = "Bestuurders en commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum,DirectorType;155;Type,ManagingSupervisoryDirectorsRegistrationChamberOfCommerce;125;KvK-nummer,HighestEducation;175;Opleiding,SpecificationAndOtherRelevantEducation;175;Toelichting,RelevantWorkExperience;175;Werkervaring"

            Case cmdBusinessPartnersSpecification.Name
                i = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen,FamilyName;175;Achternaam,DateOfBirth;125;Geboortedatum"

        End Select

        ' Maps the section number to the first title line; with 0 nothing is assigned and sTitel1
        ' stays empty.
        If i = 1 Then
            sTitel1 = "Toelichting op de balans"
        ElseIf i = 2 Then
            sTitel1 = "Bancaire toelichting registergoederen"
        ElseIf i = 3 Then
            sTitel1 = "Bancaire toelichting vorderingen"
        ElseIf i = 4 Then
            sTitel1 = "Bancaire toelichting schulden"
        ElseIf i = 5 Then
            sTitel1 = "Overige toelichtingen"
        ElseIf i = 6 Then
            sTitel1 = "Toelichting geconsolideerde belangen"
        ElseIf i = 7 Then
            sTitel1 = "Toelichting niet-geconsolideerde belangen"
        End If

        ' Appended after the section title, so with an unmatched name and bVorigePeriode set, the
        ' title is just " vorige periode".
        If bVorigePeriode Then
            sTitel1 += " vorige periode"
        End If

        ' Runs after the Select so these cases can share one layout. Only the receivables and
        ' payables cases that set no layout of their own reach here with a non-empty value, so no
        ' case-specific string is overwritten.
        If sDestinationTableInReportVariables <> "" Then
            If sDestinationTableInReportVariables = "BancairVorderingen" Then
                ' Receivables layout, used by all four receivables groups.
                sKolommen = "IdentificationNumberReceivables;125;Identificatienummer,BalanceSheetValueReceivables;100;Boekwaarde,NameCounterpartyReceivables;150;Naam tegenpartij,RedemptionYearlyReceivables;100;Aflossing,InterestRateReceivablesIndicator;50;Rente,InterestRateYearlyReceivablesPercentage;75;Rentevoet,SubordinationReceivablesIndicator;100;Achterstelling,SecurityReceivables;100;Zekerheid"
            ElseIf sDestinationTableInReportVariables = "BancairSchulden" Then
                ' Plain payables layout, used by the shareholders, group companies and other
                ' related parties payables groups.
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            ElseIf sDestinationTableInReportVariables = "BancairSchuldenAfwijkend" Then
                sKolommen = "IdentificationNumberPayables;125;Identificatienummer,BalanceSheetValuePayables;100;Boekwaarde,NameCounterpartyPayables;150;Naam tegenpartij,CapitalSumBorrowingArrangements;100;Hoofdsom,NominalCreditLimit;100;Kredietlimiet,AdditionalCreditLimit;100;Aanvulling,RedemptionYearlyPayables;100;Aflossing,InterestRatePayablesIndicator;75;Rente,InterestRateYearlyPayablesPercentage;75;Rentevoet,FixedMaturityPayablesIndicator;90;Vaste looptijd,OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd,SecurityPayables;100;Zekerheid"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the width and header of every column in the ListView's GridView from sKolommen,
    ''' matching each column's SortPropertyName to the first part of an entry. A column with no
    ''' entry gets width 0, so it stays in the grid but is not visible; this lets one column set
    ''' serve every specification.
    ''' </summary>
    Private Sub ZetKolommen(lvw As ListView)

        ' The loop below works on the GridView's columns, so the ListView's view is expected to be
        ' a GridView.
        Dim gv As GridView = TryCast(lvw.View, GridView)

        'zet labels en breedtes
        Dim myHeaders() As String
        Dim myField() As String

        ' Gives entries such as "RankSecurities;50;Rang"; a spec without commas gives a single
        ' entry.
        myHeaders = Split(sKolommen, ",")

        Dim gvc As SortableGridViewColumn
        Dim i As Integer = 0
        Dim bw As Double = 0
        Dim sn As String = ""
        Dim sh As String = ""

        ' For Each converts each column to SortableGridViewColumn, so every column is expected to
        ' be of that type.
        For Each gvc In gv.Columns
            bw = 0
            sh = ""
            ' The sort property name is the key into the layout; it is compared untrimmed against
            ' the trimmed first part of each entry.
            sn = gvc.SortPropertyName

            ' Linear search over all entries for each column; if a property is listed twice, the
            ' first matching entry wins.
            For i = 0 To myHeaders.GetLength(0) - 1
                myField = Split(myHeaders(i).ToString(), ";")

                If Trim(myField(0).ToString()) = sn Then

                    ' The header is read before the width. If the width fails to convert, the
                    ' header is still applied, with the fallback width 120. If the entry has fewer
                    ' than three parts, the header stays unchanged and the width is 120.
                    Try
                        sh = myField(2).Trim()
                        ' The text is converted implicitly to Double, so "375" becomes 375.
                        bw = myField(1).Trim()
                        Exit For
                    Catch ex As Exception
                        'default-waarde voor breedte
                        bw = 120
                        Exit For
                    End Try

                End If

                'default-waarde voor breedte
                bw = 0
                ' Reached only when this entry did not match. After the last entry without a
                ' match, the column ends with width 0 and an empty header text, which leaves its
                ' existing header in place.
                sh = ""
            Next

            ' Width 0 hides a column the current layout does not name; with the ships layout, for
            ' example, a BuildingIndicator column gets 0 while RegistryNumberRegisterBoundGood
            ' gets 150.
            gvc.Width = bw
            ' An empty header text means no header was found, so the column keeps the header it
            ' already has.
            If sh <> "" Then gvc.Header = sh
        Next

    End Sub

    ''' <summary>
    ''' Counts rows for one ID and one period, using currentDataTable and currentID when no table or
    ''' ID is passed. sConditie is appended as-is after the period test, so it must start with its
    ''' own operator; " AND X='a'" with ID "a1" and bVorigePeriode False gives "ID='a1' AND
    ''' IsVorigePeriode=0 AND X='a'".
    ''' </summary>
    Private Function HaalAantalUitDataTable(Optional dt As DataTable = Nothing, Optional sID As String = "", Optional sConditie As String = "") As Integer

        ' An empty string stands for "not given", so an explicit empty ID cannot be asked for.
        If dt Is Nothing Then dt = currentDataTable
        If sID = "" Then sID = currentID

        Dim iTotaal As Integer = 0

        Dim rowResults() As DataRow
        Dim row As DataRow

        ' The ID is placed between single quotes in the filter, and bVorigePeriode becomes 1 or 0,
        ' so only rows of the period being shown are counted.
        rowResults = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0") & sConditie)

        ' The loop only counts; the result equals the number of rows Select returned, 0 when none
        ' match.
        For Each row In rowResults
            iTotaal += 1
        Next

        Return iTotaal

    End Function

    ''' <summary>
    ''' Sums one column over the rows of currentDataTable for currentID and the shown period. It
    ''' also changes the data: each value is trimmed and written back, and an empty or non-numeric
    ''' value is replaced by 0 in the table itself, so callers see altered rows afterwards.
    ''' </summary>
    Private Function HaalTotaalBedragUitDataTable(sKolom As String) As Double

        Dim dTotaal As Double = 0

        Dim rowResults() As DataRow
        Dim row As DataRow

        ' Same ID and period filter as HaalAantalUitDataTable, but always on the current table and
        ' ID and with no extra condition.
        rowResults = currentDataTable.Select("ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0"))

        ' Example: values " 100", "", "abc" and "50" become 100, 0, 0 and 50 in the table and give
        ' a total of 150.
        For Each row In rowResults

            'query vaak nodig om zeker te zijn dat alles goed staat
            row(sKolom) = row(sKolom).ToString.Trim()

            '------------------------------------------------------------------
            'alles dat niet numeriek of leeg is foutloos afhandelen
            'er kon alleen maar "iemand" zijn geweest die het gemanipuleerd heeft
            Dim sTest As String = row(sKolom).ToString

            ' IsNumeric and the later CDbl both follow the current culture, so a value accepted
            ' here converts without error.
            If sTest = "" Then
                row(sKolom) = 0
            ElseIf IsNumeric(sTest) = False Then
                row(sKolom) = 0
            End If

            '------------------------------------------------------------------

            dTotaal += CDbl(row(sKolom))
        Next

        ' Returns 0 when no rows match the ID and period.
        Return dTotaal

    End Function

End Class
End Namespace
