' Builds the bank credit XML export file from the window's data tables and form controls, using an
' AcceptDataTransport document for the Banken requesting party. MaakExportXml creates the
' document, adds a common data group and a scenario for the current period, and then writes every
' table under that scenario. MaakXmlEnkelvoudig handles tables with one data row, and
' MaakXmlMeervoudig handles tables whose rows are grouped by ID into tuples. Both pass their work
' to MaakXmlRow, which turns each non-empty column into a data element. When the previous period
' is included, a second data group and scenario follow: general facts are written one by one from
' the form through MaakXmlRowIndividueelElement and MaakXmlIndividueelTupleElement, and the
' previous-period rows of the tables come after them. The finished document is saved to the temp
' folder, and its path is kept in sVolledigPadExportXML.
Imports System.Data.OleDb
Imports BRANODEX
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading
Imports System.IO
Imports System.Xml
Imports PM.AuditfileService
Imports PM.DomainClasses
Imports PM.ModelClassen
Imports PM.DTO
Imports PM.ExtensionMethods

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window
    Implements System.ComponentModel.INotifyPropertyChanged
#Region "Xml genereren"

#Region "Exporteren"

    ''' <summary>
    ''' Returns True once the document is saved and False on any exception, which is caught and not
    ''' passed on. Both exits close the message window and reset the cursor.
    ''' </summary>
    Private Function MaakExportXml() As Boolean
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMsg As frmMsgBox = New frmMsgBox
        frmMsg.txtMsg.Text = "Genereren van xml databestanden..."
        frmMsg.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        ' The window is created and shown before the Try, so the Catch can close it again.
        frmMsg.Show()
        PMmisc.DoEvents()

        Try
            ' Commercial is the default basis; only the exact string "Fiscaal" selects the fiscal
            ' member.
            Dim eGrondslag As AcceptDataTransport.BasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
            If sActieveGrondslagType = "Fiscaal" Then
                eGrondslag = AcceptDataTransport.BasisOfPreparationMember.FiscalMember
            End If

            ' Any value other than exactly "Enkelvoudig", including an empty one, gives a
            ' consolidated statement.
            Dim eJrkTpe As AcceptDataTransport.FinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
            If sActieveJaarrekeningType <> "Enkelvoudig" Then eJrkTpe = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember

            ' The report year, basis and statement type passed here set the context for everything
            ' written afterwards.
            Dim adt As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.Banken, iRapportageJaar, eGrondslag, eJrkTpe)
            ' Called before any element is made on adt; the later calls append to adt.AcceptDoc.
            adt.MaakAcceptDoc()

            adt.KvkNummer = HaalKvknummer()

            ' SelectedDate is a nullable Date. Converting an empty picker with CType throws, so
            ' the export ends in the Catch and returns False.
            Dim dtStart As Date = CType(txtStartDateForFinancialPeriod.SelectedDate, Date)
            Dim dtEinde As Date = CType(txtEndDateForFinancialPeriod.SelectedDate, Date)

            ' Every current-period element is appended under parentScenario, which is created
            ' inside this common data group for the equity member.
            Dim commondata As XmlElement = adt.MaakAcceptCommonDataGroup(dtStart, dtEinde, True)
            Dim parentScenario As XmlElement = adt.MaakXmlDataGroupScenario(commondata, True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)

            ' The order of these calls is the order of the sections in the saved XML. Each call
            ' writes row 0 of its table and adds the section name as an XML comment.
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtAlgemeen, sAlgemeen)
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtGrondslagen, sGrondslagen)
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtToelichtingBalans, sToelichtingBalans)
            ' With no ID filter and no period flag, every ID that has current-period rows in the
            ' general notes table is written, one tuple per row.
            MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansMeervoudig)
            'OPMERKING In MaakXmlMeervoudig worden alle rows meervoudigde tupels met een meervoudige tag 
            'geschreven in de naam van die tag. Dit betekent voor RSgoederen dat ook alle Regitsergoederen
            'in 'BankingRegisteredGoods' worden gezet en ook alle vorderingen in 'BankingLedgerAccountLoanReceivables' etc.
            'Dit was niet de bedoeling. De oplossing is dus om de bnairRSG, bancairV en bancairF met aparte
            'aanroepen naar MaakXmlMeervoudig op te roepen.
            MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            ' Like the call above, this and the next call select only rows with IsVorigePeriode=0.
            MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(adt, parentScenario, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtOverigeGegevens, sOverigeGegevens)

            ' The common data group and scenario are created again for the previous-period dates.
            ' Reassigning parentScenario sends everything below into the previous-period context,
            ' while the current-period elements stay where they were added.
            If bVorigePeriodeOpnemen Then
                dtStart = CType(txtStartDateForFinancialPeriodVorigePeriode.SelectedDate, Date)
                dtEinde = CType(txtEndDateForFinancialPeriodVorigePeriode.SelectedDate, Date)

                commondata = adt.MaakAcceptCommonDataGroup(dtStart, dtEinde, True)
                parentScenario = adt.MaakXmlDataGroupScenario(commondata, True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)

                ' Row 0 of virtualPMdtKrediet holds the previous-period columns. An empty table
                ' throws here and the export returns False.
                Dim drow As DataRow = virtualPMdtKrediet.Rows(0)

                'AfwijkendeBoekJaarVerslaggevingsperiodeVorigePeriode
                'ReasonNotFinantialReportingPeriodEqualsYear
                'ImpactReasonNotFinantialReportingPeriodEqualsYearOnComparativeFigures
                MaakXmlRowIndividueelElement(adt, parentScenario, "FinancialReportingPeriodDifferentThanAnnualStatus", drow("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode").ToString)
                ' The reason and impact are written only when the flag column converts to True.
                ' Their text comes from the current form's text boxes, not from drow.
                If CBool(drow("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode")) Then
                    MaakXmlRowIndividueelElement(adt, parentScenario, "FinancialReportingPeriodDifferentThanAnnualReason", txtFinancialReportingPeriodDifferentThanAnnualReason.Text)
                    MaakXmlRowIndividueelElement(adt, parentScenario, "FinancialReportingPeriodDifferentThanAnnualImpactComparatives", txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives.Text)
                End If

                'AanvangBoekJaarVorigePeriode
                'StartDateForFinancialPeriod
                MaakXmlRowIndividueelElement(adt, parentScenario, "StartDateForFinancialPeriod", Format(CType(drow("StartDateForFinancialPeriodVorigePeriode"), Date), sXbrlDatum).ToString())
                'EindeBoekJaarVorigePeriode
                'EndDateForFinancialPeriod
                MaakXmlRowIndividueelElement(adt, parentScenario, "EndDateForFinancialPeriod", Format(CType(drow("EndDateForFinancialPeriodVorigePeriode"), Date), sXbrlDatum).ToString())
                'PeildatumVorigePeriode
                'DocumentCreationDate
                MaakXmlRowIndividueelElement(adt, parentScenario, "DocumentCreationDate", Format(CType(drow("DocumentCreationDateVorigePeriode"), Date), sXbrlDatum).ToString())
                'Ongewijzigd Vastgesteld
                'ReportAdoptionIndication
                MaakXmlRowIndividueelElement(adt, parentScenario, "DocumentAdoptionStatus", drow("DocumentAdoptionStatusVorigePeriode").ToString())
                ' The adoption date is added only when the adoption status column is True. The
                ' status itself is always written, as "True" or "False".
                If CBool(drow("DocumentAdoptionStatusVorigePeriode")) Then
                    'PeildatumVorigePeriode
                    'DocumentAdoptionDate"
                    MaakXmlRowIndividueelElement(adt, parentScenario, "DocumentAdoptionDate", Format(CType(drow("DocumentAdoptionDateVorigePeriode"), Date), sXbrlDatum).ToString())
                End If

                'Besloten vennootschap of naamloze vennootschap
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    'Uitkering krachtens winstdelingsrecht (welk dividend?)
                    MaakXmlRowIndividueelElement(adt, parentScenario, "DividendExceptParticipatingInterestDividend", drow("DividendExceptParticipatingInterestDividendVorigePeriode").ToString)
                Else
                    ' Every legal form other than the two named above gets private intakes and
                    ' deposits instead of the dividend element.
                    MaakXmlRowIndividueelElement(adt, parentScenario, "PrivateIntakesNaturalPersons", drow("PrivateIntakesNaturalPersonsVorigePeriode").ToString)
                    MaakXmlRowIndividueelElement(adt, parentScenario, "PrivateDepositesNaturalPersons", drow("PrivateDepositesNaturalPersonsVorigePeriode").ToString)
                End If

                'Gemiddelde aantal werknemermers 
                If txtAverageNumberEmployeesVorigePeriode.Text <> "" And (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
                    'Gemiddelde aantal werknemermers
                    'ManagementandEmployeeCategories
                    MaakXmlRowIndividueelElement(adt, parentScenario, "AverageNumberEmployees", drow("AverageNumberEmployeesVorigePeriode").ToString, "0,00")
                    ' The third argument, "0,00", is passed to MaakAcceptDataElement as the
                    ' default value. These elements are written only when the text box is filled,
                    ' but their values come from drow.
                    MaakXmlRowIndividueelElement(adt, parentScenario, "AverageNumberEmployeesNetherlands", drow("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(adt, parentScenario, "AverageNumberEmployeesAbroad", drow("AverageNumberEmployeesAbroadVorigePeriode").ToString, "0,00")
                End If

                'Exclusief BTW
                'venjbw2i_ExclusiveVAT
                MaakXmlRowIndividueelElement(adt, parentScenario, "ExclusiveVAT", chkExclusiveVAT.IsChecked.ToString)
                'Rechtsvorm
                'LegalEntityLegalForm
                MaakXmlRowIndividueelElement(adt, parentScenario, "LegalEntityLegalForm", sActieveRechtsvorm)
                'Criteria voor globale indeling van rechtspersoon naar omvang
                'LegalSizeCriteriaClassification
                MaakXmlRowIndividueelElement(adt, parentScenario, "LegalSizeCriteriaClassification", cmbLegalSizeCriteriaClassification.Text)
                'Soort van jaarcijfers wordt gerapporteerd
                'FinancialStatementType
                MaakXmlRowIndividueelElement(adt, parentScenario, "FinancialStatementType", cmbFinancialStatementType.Text)
                'Balans vóór/ná resultaatvoorstel
                'BalanceSheetBeforeAfterAppropriationResults
                MaakXmlRowIndividueelElement(adt, parentScenario, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text)
                'Firmanaam
                MaakXmlRowIndividueelElement(adt, parentScenario, "BusinessNames", txtBusinessNames.Text)

                'Volledige juridische naam van de rechtspersoon
                'LegalEntityName
                MaakXmlRowIndividueelElement(adt, parentScenario, "venjbw2i_LegalEntityName", txtvenjbw2i_LegalEntityName.Text)
                'KvK nummer
                'ChamberOfCommerceRegistrationNumber
                MaakXmlRowIndividueelElement(adt, parentScenario, "venjbw2i_ChamberOfCommerceRegistrationNumber", txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text)
                'Datum oprichting rechtspersoon
                'DateEstablishmentLegalEntity
                MaakXmlRowIndividueelElement(adt, parentScenario, "DateEstablishmentLegalEntity", If(txtDateEstablishmentLegalEntity.SelectedDate.HasValue, Format(txtDateEstablishmentLegalEntity.SelectedDate.Value, sXbrlDatum), ""))
                'Postcode statutair gevestigd
                'PostalCodeLegalEntityRegisteredOffice
                MaakXmlRowIndividueelElement(adt, parentScenario, "PostalCodeLegalEntityRegisteredOffice", txtPostalCodeLegalEntityRegisteredOffice.Text)
                'Plaatsnaam statutair gevestigd
                'LegalEntityRegisteredOffice
                MaakXmlRowIndividueelElement(adt, parentScenario, "LegalEntityRegisteredOffice", txtLegalEntityRegisteredOffice.Text)
                'SBI-code
                'SbiBusinessCode
                MaakXmlRowIndividueelElement(adt, parentScenario, "SbiBusinessCode", txtSbiBusinessCode.Text)
                'Aanleiding voor aanlevering
                'ReasonDelivery
                MaakXmlRowIndividueelElement(adt, parentScenario, "ReasonDelivery", cmbReasonDelivery.Text)

                'Contactadres
                'ContactForDocumentPresentation
                Dim contactelement As XmlElement = MaakXmlIndividueelTupleElement(adt, parentScenario, "ContactForDocumentPresentation")
                'E-mailadres
                'EmailAddressFull
                MaakXmlRowIndividueelElement(adt, contactelement, "EmailAddressFull", txtEmailAddressFull.Text)
                ' The reference is cleared once the e-mail child has been added; the tuple stays
                ' under parentScenario.
                contactelement = Nothing

                'Adres aan de lopende slag
                '------------------------------------------------------------------------------------------------------------------------------------------------
                '*1. Postbusadres (binnenland) - Postbus (nummer)
                '*2. Nederlands adres - Straatnaam. 
                '                     - Huisnummer
                '                     - Huisnummer toevoeging
                '                     - Omschrijving verblijfplaats
                '                     - Postcode. 
                '                     - Woonplaats
                '                     - Naam regio (indien aanwezig)
                '                     - Landsnaam (altijd NL)
                '3. Postbusadres (buitenland) - Postbus (nummer)
                '4. Buitenlands adres - Straatnaam
                '                     - Huisnummer
                '                     - Huisnummer toevoeging
                '                     - Omschrijving verblijfplaats
                '                     - Postcode 
                '                     - Woonplaats
                '                     - Naam regio (indien aanwezig)
                '                     - Landsnaam
                'ManagementandEmployeeCategories
                '------------------------------------------------------------------------------------------------------------------------------------------------------
                '* splitsen Nederlands en buitenlands
                Dim contactelementTuple As XmlElement = Nothing
                Dim bIsPostbusAdres As Boolean = chkAlgemeenPostbusAdres.IsChecked.Value
                ' GetValueOrDefault treats an indeterminate checkbox as unchecked, so the Dutch
                ' address branch is the fallback. A PO box number replaces the street fields,
                ' while postcode, place, region and country are written in both cases.
                If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault Then
                    ' The foreign address tuple is created before its children. Fields left empty
                    ' add nothing, because MaakXmlRowIndividueelElement skips empty values.
                    contactelementTuple = MaakXmlIndividueelTupleElement(adt, parentScenario, "LocationActualActivitiesAddressAbroadSpecification")
                    'Buiten Nederland
                    If bIsPostbusAdres Then
                        'Postbusadres - Postbus (nummer)
                        'POBoxNumberAbroad
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "POBoxNumberAbroad", txtPOBoxNumberAbroad.Text)
                    Else
                        'Buitenlands adres - 
                        'Straatnaam
                        'StreeNameAbroad
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "StreetNameAbroad", txtStreetNameAbroad.Text)
                        'Huisnummer
                        'HouseNumberAbroad
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "HouseNumberAbroad", txtHouseNumberAbroad.Text)
                        'Huisnummer toevoeging
                        'HouseNumberAdditionAbroad
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "HouseNumberAdditionAbroad", txtHouseNumberAdditionAbroad.Text)
                        'Omschrijving verblijfplaats
                        'DescriptionLocationAbroad
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "DescriptionLocationAbroad", txtDescriptionLocationAbroad.Text)
                    End If
                    'Postcode
                    'PostalCodeAbroad
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "PostalCodeAbroad", txtPostalCodeAbroad.Text)
                    'Woonplaats
                    'PlaceOfResidenceAbroad
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "PlaceOfResidenceAbroad", txtPlaceOfResidenceAbroad.Text)
                    'Naam regio (indien aanwezig)
                    'NameRegionAbroad
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "NameRegionAbroad", txtNameRegionAbroad.Text)
                    'Landsnaam
                    'CountryNameAbroad
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "CountryNameAbroad", txtCountryNameAbroad.Text)
                Else
                    'In Nederland
                    contactelementTuple = MaakXmlIndividueelTupleElement(adt, parentScenario, "LocationActualActivitiesAddressNLSpecification")
                    ' Mirrors the foreign branch with the NL element names and text boxes.
                    If bIsPostbusAdres Then
                        '>'Postbusadres - Postbus (nummer)
                        'POBoxNumberNL
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "POBoxNumberNL", txtPOBoxNumberNL.Text)
                    Else
                        '..Straatnaam
                        'StreetNameNL
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "StreetNameNL", txtStreetNameNL.Text)
                        '..Huisnummer
                        'HouseNumberNL
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "HouseNumberNL", txtHouseNumberNL.Text)
                        '..Huisnummer toevoeging
                        'HouseNumberAdditionNL
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "HouseNumberAdditionNL", txtHouseNumberAdditionNL.Text)
                        '..Omschrijving verblijfplaats
                        'DescriptionLocationNL
                        MaakXmlRowIndividueelElement(adt, contactelementTuple, "DescriptionLocationNL", txtDescriptionLocationNL.Text)
                    End If
                    '..Postcode
                    'PostalCodeNL
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "PostalCodeNL", txtPostalCodeNL.Text)
                    '..Woonplaats
                    'PlaceOfResidenceNL
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "PlaceOfResidenceNL", txtPlaceOfResidenceNL.Text)
                    '..Naam regio (indien aanwezig)
                    'NameRegionNL
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "NameRegionNL", txtNameRegionNL.Text)
                    '..Landsnaam
                    'CountryNameNL
                    MaakXmlRowIndividueelElement(adt, contactelementTuple, "CountryNameNL", txtCountryNameNL.Text)
                End If
                ' The address tuple is complete here; later elements go directly under
                ' parentScenario.
                contactelementTuple = Nothing

                'Naam overlegpartner tussenpersoon
                'NameIntermediary
                MaakXmlRowIndividueelElement(adt, parentScenario, "NameIntermediary", txtNameIntermediary.Text)
                'Woonplaats tussenpersoon
                'DomicileIntermediary
                MaakXmlRowIndividueelElement(adt, parentScenario, "DomicileIntermediary", txtDomicileIntermediary.Text)
                'Hoedanigheid tussenpersoon
                'QualificationIntermediary
                MaakXmlRowIndividueelElement(adt, parentScenario, "QualificationIntermediary", txtQualificationIntermediary.Text)
                'Telefoonnummer tussenpersoon
                'TelephoneNumberIntermediary
                MaakXmlRowIndividueelElement(adt, parentScenario, "TelephoneNumberIntermediary", txtTelephoneNumberIntermediary.Text)
                'E-mailadres tussenpersoon
                'EmailAddressIntermediary
                MaakXmlRowIndividueelElement(adt, parentScenario, "EmailAddressIntermediary", txtEmailAddressIntermediary.Text)
                'Naam opsteller jaarrekening
                'NameCompiler
                MaakXmlRowIndividueelElement(adt, parentScenario, "NameCompiler", txtNameCompiler.Text)
                'Instelling
                'DestinationBank
                MaakXmlRowIndividueelElement(adt, parentScenario, "DestinationBank", cmbDestinationBank.Text)
                'Werkgebied
                'ActualActivityOperationSpecification
                MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, " AND ID='OperationSpecification'", False, True)

                'Aantal vennoten
                'NumberOfBusinessPartnersInFTEs
                'BusinessPartnersSpecification
                Dim sIDFilter As String = ""
                ' Legal forms other than BV or NV report partner FTEs and the partners tuple; BV
                ' and NV report director and supervisory FTEs and the directors tuple. The string
                ' "0" is the default value for the counts.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(adt, parentScenario, "NumberOfBusinessPartnersInFTEs", txtNumberOfBusinessPartnersInFTEs.Text, "0")
                    sIDFilter = " AND ID='BusinessPartnersSpecification'"
                Else
                    'Directeuren en commissarissen
                    'ManagedicoIndicationSpecification
                    'Aantal directa in FTE's
                    'NumberOfManagingDirectorsInFTEs
                    MaakXmlRowIndividueelElement(adt, parentScenario, "NumberOfManagingDirectorsInFTEs", txtNumberOfManagingDirectorsInFTEs.Text, "0")
                    'Aantal commissarissen in FTE's
                    'NumberOfSupervisoryDirectorsInFTEs
                    MaakXmlRowIndividueelElement(adt, parentScenario, "NumberOfSupervisoryDirectorsInFTEs", txtNumberOfSupervisoryDirectorsInFTEs.Text, "0")
                    ' The ID filter is appended as-is to the "IsVorigePeriode=0" condition in
                    ' MaakXmlMeervoudig, for example "IsVorigePeriode=0 AND
                    ' ID='ManagingSupervisoryDirectorsSpecification'".
                    sIDFilter = " AND ID='ManagingSupervisoryDirectorsSpecification'"
                End If

                ' No period flag is passed, so this writes the current-period rows for the chosen
                ' ID under the previous-period scenario.
                MaakXmlMeervoudig(adt, parentScenario, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sIDFilter)

                ' True makes MaakXmlEnkelvoudig read row 1 instead of row 0. A table with only one
                ' row contributes nothing to the previous period.
                MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtBalans, sBalans, True)
                MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtWenv, sWenv, True)
                MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                ' True selects rows with IsVorigePeriode=1. The empty comment means no XML comment
                ' is added for these repeated sections.
                MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansMeervoudig, "", "", True)
                MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "", "", True)
                MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "", "", True)
                MaakXmlMeervoudig(adt, parentScenario, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "", "", True)
                MaakXmlEnkelvoudig(adt, parentScenario, virtualPMdtToelichtingWenv, sToelichtingWenv, True)
            End If
            ' The name carries the 24-hour time, so 14:05 gives PM-Krediet_1405.xml. A second
            ' export in the same minute writes over the first.
            Dim sTempPad As String = System.IO.Path.GetTempPath
            Dim sTemp As String = "_" & Format(Now, "HHmm")
            Dim sExportXmlFileName As String = "PM-Krediet" & sTemp & ".xml"
            sVolledigPadExportXML = sTempPad & "\" & sExportXmlFileName
            ' A save failure ends in the Catch like any earlier error, and sVolledigPadExportXML
            ' has already been set by then.
            adt.AcceptDoc.Save(sVolledigPadExportXML)
        Catch ex As Exception
            frmMsg.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try

        ' Success path: the same cleanup as the Catch, then True.
        frmMsg.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Writes one row of a single-row table as flat data elements over all of its columns. Row 0 is
    ''' the current period and row 1 the previous period. The ByRef parameters are never reassigned.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef adt As AcceptDataTransport,
                                   ByRef parent As XmlElement, ByRef dt As DataTable,
                                   Optional sComment As String = "",
                                   Optional ByVal bBetreftVorigePeriode As Boolean = False)
        ' An empty table writes nothing, not even the section comment.
        If dt.Rows.Count = 0 Then Exit Sub
        If bBetreftVorigePeriode And dt.Rows.Count = 1 Then Exit Sub

        If sComment <> "" Then
            ' The comment text is padded with two spaces on each side, which gives <!--  name  -->
            ' in the output.
            Dim comment As XmlComment = adt.AcceptDoc.CreateComment("  " & sComment & "  ")
            parent.AppendChild(comment)
        End If

        Dim drow As DataRow = Nothing
        If bBetreftVorigePeriode Then
            drow = dt.Rows(1)
        Else
            drow = dt.Rows(0)
        End If

        ' The whole column range is passed with no ID. Tuples can then come only from the
        ' per-column IDs that MaakXmlRow works out for the general table.
        MaakXmlRow(adt, parent, dt, drow, 0, dt.Columns.Count - 1)
    End Sub

    ''' <summary>
    ''' Collects the distinct IDs among the rows of the chosen period, optionally narrowed by the
    ''' extra filter, in first-seen order. Each ID then gets its column range from
    ''' HaalAfwijkendeStartEnEindIndex, and every row with that ID is written through MaakXmlRow,
    ''' one tuple per row. bBetreftVorigePeriode chooses which rows are selected;
    ''' bBetreftVorigePeriodeMaarInHuidige is only passed on to the code check in MaakXmlRow.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef adt As AcceptDataTransport,
                                  ByRef parent As XmlElement, ByRef dt As DataTable,
                                  Optional sComment As String = "",
                                  Optional sZeerOptioneleIdFilter As String = "",
                                  Optional ByVal bBetreftVorigePeriode As Boolean = False,
                                  Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        If dt.Rows.Count = 0 Then Exit Sub

        If sComment <> "" Then
            Dim comment As XmlComment = adt.AcceptDoc.CreateComment("  " & sComment & "  ")
            parent.AppendChild(comment)
        End If

        'Zoeken naar unieke ID's
        Dim dtId As DataTable = New DataTable
        ' The helper table holds only IDs and is used to skip duplicates while keeping the order
        ' in which they were found.
        dtId.Columns.Add("ID")

        ' Example: a False flag with the filter " AND ID='OperationSpecification'" selects with
        ' "IsVorigePeriode=0 AND ID='OperationSpecification'".
        Dim afwijkendeDr As DataRow() = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sZeerOptioneleIdFilter)
        For i As Integer = 0 To afwijkendeDr.Length - 1
            Dim id As String = afwijkendeDr(i).Item("ID").ToString()
            ' An ID already in dtId is ignored, so rows sharing an ID are written once per ID
            ' group, not once per occurrence.
            If dtId.Select("ID='" & id & "'").Length = 0 Then
                'nog niet gevonden dus opnemen
                Dim drNew As DataRow = dtId.NewRow()
                drNew("ID") = id
                dtId.Rows.Add(drNew)
            End If
        Next

        ' An empty filter returns every collected ID.
        Dim dvArray() As DataRow = dtId.Select("")
        For Each dr As DataRow In dvArray
            Dim id As String = dr("ID").ToString()

            'Evt. rechtsvorm-specifieke ID's wegfilteren bij tag OverigeToelichtingenMeervoudig en ToelichtingBalansMeervoudig
            If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                If Not CheckRechtsvormEnConsolidatieTuple(id) Then
                    'Een rechtsvorm- of consolidatie-specifieke tuple, maar dan wel op een ander type jaarrekening of rechtsvorm: niet verwerken
                    Continue For
                End If
            End If

            Dim startIndex As Integer = 0, EindIndex As Integer = 0
            ' The two indexes are passed in and then used as the inclusive column range. When the
            ' call returns False, the ID is skipped completely.
            If HaalAfwijkendeStartEnEindIndex(id, startIndex, EindIndex) Then

                ' The period condition is repeated, but not the extra ID filter, because the ID is
                ' already fixed here.
                Dim arReefsAccountElement() As DataRow = dt.Select("ID='" & id & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
                For Each dr2 As DataRow In arReefsAccountElement
                    ' Each row goes through its own MaakXmlRow call, which starts with no open
                    ' tuple, so every row becomes a separate tuple element.
                    MaakXmlRow(adt, parent, dt, dr2, startIndex, EindIndex, id, bBetreftVorigePeriodeMaarInHuidige)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks the columns from iStartIndex to iEindIndex inclusive and turns each non-empty value
    ''' into a data element named prefix_code. Elements that share an ID are grouped in one tuple;
    ''' without an ID they go directly under parent.
    ''' </summary>
    Private Sub MaakXmlRow(ByRef adt As AcceptDataTransport,
                           ByRef parent As XmlElement, ByVal dt As DataTable,
                           ByVal drow As DataRow,
                           iStartIndex As Integer, iEindIndex As Integer,
                           Optional sID As String = "", Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        ' eParent is the open tuple and sExParentID the ID it was made for. Both live only for
        ' this row.
        Dim eParent As XmlElement = Nothing
        Dim sExParentID As String = ""

        For i As Integer = iStartIndex To iEindIndex
            ' A DBNull value gives an empty string, so null cells are skipped just like blank
            ' ones.
            Dim sWaarde As String = drow.Item(i).ToString
            ' An empty value never opens a tuple, so a row whose values in the range are all empty
            ' adds nothing to the document.
            If sWaarde = "" Then Continue For
            Dim sTaxcode As String = dt.Columns(i).ColumnName

            'De Indicatoren en Bedragen in de Toelichting/WVVAB meervoudig (incl. vorige periodes) filteren op basis van de codes in hun ID attribuut zodat ook code-dubbelen 
            '  (als die bestaan) hun id juist worden opgenomen.
            If dt.TableName = virtualPMdtToelichtingWenvMeervoudig.TableName Then
                ' This check sees the raw column name, including any VorigePeriode suffix, because
                ' the suffix is removed only afterwards.
                If Not CheckToelichtingWenvMeervoudigCode(sTaxcode, bBetreftVorigePeriodeMaarInHuidige) Then Continue For
            End If
            ' "AverageNumberEmployeesVorigePeriode" becomes "AverageNumberEmployees", so
            ' previous-period columns produce the same element names as current ones.
            sTaxcode = sTaxcode.Replace("VorigePeriode", "")

            If CheckRechtsvormEnConsolidatieEnCommFiscCode(sTaxcode) Then

                If dt.TableName = virtualPMdtAlgemeen.TableName Then
                    'Adressen ook niet verwerken. 
                    If Not CheckAdresCode(sTaxcode) Then Continue For

                    'De Vastgestelde jaarrekening en afwijkende periode niet verwerken
                    If Not CheckVastgesteldEnAfwijkendePeriodeCode(sTaxcode) Then Continue For
                ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                    'Enkel bepaalde tags verwerken
                    If Not CheckToelichtingBalansMeervoudigCode(sTaxcode) Then Continue For
                End If

                ' For the general table the parameter is replaced per column, so tuple membership
                ' follows each tax code, and an empty result leaves the element outside any tuple.
                If dt.TableName = virtualPMdtAlgemeen.TableName Then sID = PMfuncties.HaalEnkelvoudigeTupleID(sTaxcode)
                'Controleren op IDtag van tuple. 
                'Dit kan een code zijn die leeg is maar waarvan het parent wel prefix_ID bevat.
                'Dit is bv het geval bij de de bron/intermediary-tuples.
                If eParent IsNot Nothing AndAlso (sID = "" Or (sID <> "" And sID <> sExParentID)) Then
                    'Als een nieuwe ID aan het begin staat dan betekend dit dat juist element klaar is
                    'De huidge element is niet dezelfde als de voorgaande
                    'Dus eParent leeg maken en opnieuw opvullen
                    eParent = Nothing
                    sExParentID = ""
                End If

                Dim sParentID As String = ""
                'Wanneer er een nieuwe rij start met een ID dan dient er ook een nieuwe tuple aangemaakt te worden
                'Bv. LegalCompanyTypeComp
                If sID <> "" Then
                    sExParentID = sID
                    'Controleren op aangemaakte tuple
                    If eParent Is Nothing Then
                        ' The tuple name is the ID's prefix, an underscore and the ID. It is
                        ' created at the first written value, not at the start of the row.
                        sParentID = PMfuncties.HaalPrefixVanElement(sID) & "_" & sID
                        eParent = adt.MaakAcceptTupleDataElement(parent, sParentID)
                    End If
                End If

                ' String.Format turns a missing or DBNull default into an empty string.
                Dim sDefaultValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)
                ' The prefix comes from the code before any remapping, so the final name pairs the
                ' original prefix with the possibly replaced code.
                Dim sPrefix As String = PMfuncties.HaalPrefixVanElement(sTaxcode)

                'Omwisselen van de code en labels door de juiste welke conform de taxonomie is in Enkelvoudig en ToelichtingBalansMeervoudig.
                If dt.TableName = virtualPMdtAlgemeen.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                    ' The code is remapped first, and the value is then looked up with the new
                    ' code and the report year, so these two lines must stay in this order.
                    sTaxcode = PMfuncties.HaalJuisteTaxonomieCode(sTaxcode)
                    sWaarde = PMfuncties.HaalJuisteTaxonomieWaarde(sTaxcode, sWaarde, iRapportageJaar)
                End If

                ' sParentID is reused here to hold the element name, not a tuple name.
                sParentID = sPrefix & "_" & sTaxcode

                ' IIf evaluates both branches and returns Object. The element goes into the open
                ' tuple when there is one, and otherwise directly under parent.
                adt.MaakAcceptDataElement(IIf(eParent Is Nothing, parent, eParent), sParentID, sWaarde, sDefaultValue)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one named fact under the given parent. Empty input writes nothing, so blank form
    ''' fields produce no element.
    ''' </summary>
    Private Sub MaakXmlRowIndividueelElement(ByRef adt As AcceptDataTransport,
                                  parent As XmlElement,
                                  ByVal sCode As String,
                                  ByVal sWaarde As String,
                                  Optional sDefaultValue As String = "")
        ' A nullable Boolean with no value gives an empty string from ToString and is skipped,
        ' while "False" is written like any other value.
        If sCode = "" Or sWaarde = "" Then Exit Sub
        ' As in MaakXmlRow, the prefix comes from the code before HaalJuisteTaxonomieCode replaces
        ' it, and the value is translated with the replaced code.
        Dim sPrefix As String = PMfuncties.HaalPrefixVanElement(sCode)
        sCode = PMfuncties.HaalJuisteTaxonomieCode(sCode)
        sWaarde = PMfuncties.HaalJuisteTaxonomieWaarde(sCode, sWaarde, iRapportageJaar)

        adt.MaakAcceptDataElement(parent, sPrefix & "_" & sCode, sWaarde, sDefaultValue)
    End Sub
    ''' <summary>
    ''' Creates the tuple prefix_ID under parent and returns it, so callers can add child elements
    ''' to it with MaakXmlRowIndividueelElement.
    ''' </summary>
    Private Function MaakXmlIndividueelTupleElement(ByRef adt As AcceptDataTransport, parent As XmlElement, sID As String) As XmlElement
        Dim sPrefix As String = PMfuncties.HaalPrefixVanElement(sID)
        Dim sParentID As String = sPrefix & "_" & sID
        Return adt.MaakAcceptTupleDataElement(parent, sParentID)
    End Function

#End Region

#End Region

End Class
End Namespace
