' Builds the bank credit-report XML export from the window's tables and form controls and saves it
' to the temp folder. MaakExportXml drives the run: it creates one AcceptDataTransport document
' and adds a common and a scenario data group for the current period. When the previous period is
' included, it adds a second pair of groups filled from the credit row, the form controls and the
' tables' previous-period rows. Section tables become elements through MaakXmlEnkelvoudig (one row
' per table) and MaakXmlMeervoudig (rows grouped by tuple ID), and both hand each row to
' MaakXmlRow for field filtering, tuple grouping and element creation. Single control values go
' through MaakXmlRowIndividueelElement. Elements are appended in call order, so the sequence of
' calls fixes the element order in the saved file.
Imports System.ComponentModel
Imports System.IO
Imports BRANODEX
Imports PM.AccountView
Imports BRANODEX.CompositeControls
Imports PM.ContactDetails
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Xml
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports System.Windows.Controls.Primitives
Imports System.Data.OleDb
Imports System.ServiceModel


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Verwerken XBRL Kredietinstellingen "


#Region "XML export"

    ''' <summary>
    ''' Returns True after the document is saved and False after any exception, which is shown to
    ''' the user. On success the full path of the saved file is left in sVolledigPadExportXML for
    ''' other code of the class to use.
    ''' </summary>
    Private Function MaakExportXml() As Boolean
        Mouse.OverrideCursor = Cursors.Wait
        Dim myMsg As New frmMsgBox
        myMsg.txtMsg.Text = "Genereren van xml databestanden..."
        myMsg.txtProcedureInfo.Text =
            "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        myMsg.Show()
        PMmisc.DoEvents()

        Try
            'XBRL bestand samenstellen


            '1. Maak accept_doc
            Dim bokjeGrondslag = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
            ' Only the exact text "Fiscaal" selects the fiscal basis; any other value, including
            ' an empty one, keeps the commercial member.
            If sActieveGrondslagType = "Fiscaal" Then bokjeGrondslag = AcceptDataTransport.BasisOfPreparationMember.FiscalMember

            Dim bokjeConsolidatie = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
            ' This test is the inverse: only the exact text "Enkelvoudig" keeps the
            ' separate-statements member, and every other value, empty included, yields
            ' consolidated.
            If sActieveJaarrekeningType <> "Enkelvoudig" Then bokjeConsolidatie = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember

            ' The reporting party, year, basis and consolidation set here apply to the whole
            ' document. MaakAcceptDoc is called before any group is built, and everything below
            ' appends into myAdt.AcceptDoc.
            Dim myAdt As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.Banken, iRapportageJaar, bokjeGrondslag, bokjeConsolidatie)
            myAdt.MaakAcceptDoc()

            '2. Lees KvK nummer uit van Bedrijfsnaam in WBE_Stambestand
            myAdt.KvkNummer = HaalKvknummer()

            '3. Maak CommonDataGroup
            Dim leStart As Date = CType(txtStartDateForFinancialPeriod.SelectedDate, Date)
            ' Both date pickers need a value. Converting an empty nullable SelectedDate to Date
            ' throws, so the Catch shows the error and the export returns False.
            Dim leEind As Date = CType(txtEndDateForFinancialPeriod.SelectedDate, Date)
            ' The current-period scenario group is built under this common group, and every
            ' current-period section below is appended into that scenario element.
            Dim xeCommonDataGroup As XmlElement = myAdt.MaakAcceptCommonDataGroup(leStart, leEind, True)
            '4. Maak ScenarioDataGroup met <acc-bd-dt:Comparative>false</acc-bd-dt:Comparative> --> DataGroup van huidige periode
            Dim xeScenarioDataGroupHuidigePeriode As XmlElement = myAdt.MaakXmlDataGroupScenario(xeCommonDataGroup, True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)

            '5. Maak tuples en rijen
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtAlgemeen, sAlgemeen)
            ' Sections are appended in this fixed order, which becomes their order in the file.
            ' The single-row tables pass a text that becomes an XML comment before their data,
            ' while the multi-row calls pass none.
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtGrondslagen, sGrondslagen)
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingBalans, sToelichtingBalans)
            ' No filter and no period flags are passed here, so only rows with IsVorigePeriode=0
            ' are exported.
            MaakXmlMeervoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupHuidigePeriode, virtualPMdtOverigeGegevens, sOverigeGegevens)


            Dim bokjeGrondslagXML As String, stempelXML As String, bestandsnaamXML As String
            ' Previous-period data is added only when the user chose to include it. It gets its
            ' own common and scenario group with the previous dates, so none of it mixes into the
            ' current group.
            If bVorigePeriodeOpnemen Then
                ' Vorige periode
                Dim vorigeStart As Date = CType(txtStartDateForFinancialPeriodVorigePeriode.SelectedDate, Date)
                Dim vorigeEind As Date = CType(txtEndDateForFinancialPeriodVorigePeriode.SelectedDate, Date)
                ' The previous-period pickers are converted the same way, so they also need a date
                ' when this branch runs.
                Dim xeCommonDataGroupVorigePeriode As XmlElement = myAdt.MaakAcceptCommonDataGroup(vorigeStart, vorigeEind, True)
                Dim xeScenarioDataGroupVorigePeriode As XmlElement = myAdt.MaakXmlDataGroupScenario(xeCommonDataGroupVorigePeriode, True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)

                ' The credit table needs at least one row, because its VorigePeriode columns hold
                ' the previous-period general data. An empty table throws here and the export ends
                ' in the Catch.
                Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)

                ' The status is written as text and then tested with CBool, so the reason and
                ' impact fields appear only when that column converts to True.
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "FinancialReportingPeriodDifferentThanAnnualStatus", drKrediet.Item("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode").ToString)
                If CBool(drKrediet.Item("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode")) Then
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "FinancialReportingPeriodDifferentThanAnnualReason", txtFinancialReportingPeriodDifferentThanAnnualReason.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "FinancialReportingPeriodDifferentThanAnnualImpactComparatives", txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives.Text)
                End If
                ' Dates are formatted with sXbrlDatum. An empty date cell makes CDate throw, which
                ' ends the export in the Catch.
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "StartDateForFinancialPeriod", Format(CDate(drKrediet.Item("StartDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "EndDateForFinancialPeriod", Format(CDate(drKrediet.Item("EndDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DocumentCreationDate", Format(CDate(drKrediet.Item("DocumentCreationDateVorigePeriode")), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DocumentAdoptionStatus", drKrediet.Item("DocumentAdoptionStatusVorigePeriode").ToString)
                ' The adoption date is written only when the adoption status converts to True.
                If CBool(drKrediet.Item("DocumentAdoptionStatusVorigePeriode")) Then
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DocumentAdoptionDate", Format(CDate(drKrediet.Item("DocumentAdoptionDateVorigePeriode")), sXbrlDatum).ToString)
                End If
                ' BV and NV get the dividend item, and every other legal form gets the private
                ' intakes and deposits instead. The comparison is on exact text.
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DividendExceptParticipatingInterestDividend", drKrediet.Item("DividendExceptParticipatingInterestDividendVorigePeriode").ToString)
                Else
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "PrivateIntakesNaturalPersons", drKrediet.Item("PrivateIntakesNaturalPersonsVorigePeriode").ToString)
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "PrivateDepositesNaturalPersons", drKrediet.Item("PrivateDepositesNaturalPersonsVorigePeriode").ToString)
                End If

                ' Employee counts are exported only for BV or NV, and only when the
                ' previous-period employee box is not empty. The values come from the credit row,
                ' with "0,00" passed as the default value.
                If txtAverageNumberEmployeesVorigePeriode.Text <> "" And (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "AverageNumberEmployees", drKrediet.Item("AverageNumberEmployeesVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "AverageNumberEmployeesNetherlands", drKrediet.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "AverageNumberEmployeesAbroad", drKrediet.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, "0,00")
                End If

                ' In dezelfde unit (Scenario-DataGroup) worden nu na elkaar de gegevens tussen DataGroup-tags geplaatst
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "ExclusiveVAT", chkExclusiveVAT.IsChecked.ToString)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "LegalEntityLegalForm", sActieveRechtsvorm)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "LegalSizeCriteriaClassification", cmbLegalSizeCriteriaClassification.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "FinancialStatementType", cmbFinancialStatementType.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "BusinessNames", txtBusinessNames.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "venjbw2i_LegalEntityName", txtvenjbw2i_LegalEntityName.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "venjbw2i_ChamberOfCommerceRegistrationNumber", txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text)
                ' An unset establishment date becomes an empty string, so the element is left out
                ' instead of the conversion throwing.
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DateEstablishmentLegalEntity", If(txtDateEstablishmentLegalEntity.SelectedDate.HasValue, Format(txtDateEstablishmentLegalEntity.SelectedDate.Value, sXbrlDatum), ""))
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "PostalCodeLegalEntityRegisteredOffice", txtPostalCodeLegalEntityRegisteredOffice.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "LegalEntityRegisteredOffice", txtLegalEntityRegisteredOffice.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "SbiBusinessCode", txtSbiBusinessCode.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "ReasonDelivery", cmbReasonDelivery.Text)

                ' Contact voor Document-Presentatie
                Dim xeContactVoorDocumentPresentatie As XmlElement = MaakXmlIndividueelTupleElement(myAdt, xeScenarioDataGroupVorigePeriode, "ContactForDocumentPresentation")
                ' The contact tuple is created regardless of the e-mail text; when the box is
                ' empty, only its child element is skipped.
                MaakXmlRowIndividueelElement(myAdt, xeContactVoorDocumentPresentatie, "EmailAddressFull", txtEmailAddressFull.Text)
                ' Only the local reference is cleared; the tuple and its child stay in the
                ' document.
                xeContactVoorDocumentPresentatie = Nothing

                ' AdresActueleWerkzaamheden
                Dim xeAdresActueleWerkzaamheden As XmlElement
                ' Foreign versus Dutch address decides the tuple and element names. A PO box
                ' replaces street, house number, addition and location description, while postal
                ' code, place, region and country are written in both cases.
                Dim bPostbusAdres As Boolean = chkAlgemeenPostbusAdres.IsChecked
                If chkAlgemeenBuitenlandsAdres.IsChecked Then
                    xeAdresActueleWerkzaamheden = MaakXmlIndividueelTupleElement(myAdt, xeScenarioDataGroupVorigePeriode, "LocationActualActivitiesAddressAbroadSpecification")
                    If bPostbusAdres Then
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "POBoxNumberAbroad", txtPOBoxNumberAbroad.Text)
                    Else
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "StreetNameAbroad", txtStreetNameAbroad.Text)
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "HouseNumberAbroad", txtHouseNumberAbroad.Text)
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "HouseNumberAdditionAbroad", txtHouseNumberAdditionAbroad.Text)
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "DescriptionLocationAbroad", txtDescriptionLocationAbroad.Text)
                    End If
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "PostalCodeAbroad", txtPostalCodeAbroad.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "PlaceOfResidenceAbroad", txtPlaceOfResidenceAbroad.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "NameRegionAbroad", txtNameRegionAbroad.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "CountryNameAbroad", txtCountryNameAbroad.Text)
                Else
                    xeAdresActueleWerkzaamheden = MaakXmlIndividueelTupleElement(myAdt, xeScenarioDataGroupVorigePeriode, "LocationActualActivitiesAddressNLSpecification")
                    If bPostbusAdres Then
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "POBoxNumberNL", txtPOBoxNumberNL.Text)
                    Else
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "StreetNameNL", txtStreetNameNL.Text)
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "HouseNumberNL", txtHouseNumberNL.Text)
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "HouseNumberAdditionNL", txtHouseNumberAdditionNL.Text)
                        MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "DescriptionLocationNL", txtDescriptionLocationNL.Text)
                    End If
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "PostalCodeNL", txtPostalCodeNL.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "PlaceOfResidenceNL", txtPlaceOfResidenceNL.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "NameRegionNL", txtNameRegionNL.Text)
                    MaakXmlRowIndividueelElement(myAdt, xeAdresActueleWerkzaamheden, "CountryNameNL", txtCountryNameNL.Text)
                End If
                ' Releases the local reference only; the address tuple stays in the
                ' previous-period scenario group.
                xeAdresActueleWerkzaamheden = Nothing

                ' Intermediary and compiler details come straight from the form controls, and an
                ' empty box produces no element.
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "NameIntermediary", txtNameIntermediary.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DomicileIntermediary", txtDomicileIntermediary.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "QualificationIntermediary", txtQualificationIntermediary.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "TelephoneNumberIntermediary", txtTelephoneNumberIntermediary.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "EmailAddressIntermediary", txtEmailAddressIntermediary.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "NameCompiler", txtNameCompiler.Text)
                MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "DestinationBank", cmbDestinationBank.Text)

                ' Werkzaamheden
                MaakXmlMeervoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, " AND ID='OperationSpecification'", False, True)

                ' BusinessPartners
                Dim sFilterBusinessPartners = ""
                ' The operations call just above selects current-period rows (period flag False),
                ' but its last argument True writes them into this previous-period group and
                ' passes that flag to CheckToelichtingWenvMeervoudigCode. Here, non-BV/NV forms
                ' export business-partner FTEs and the BusinessPartnersSpecification tuples, while
                ' BV/NV export director counts and the ManagingSupervisoryDirectorsSpecification
                ' tuples.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "NumberOfBusinessPartnersInFTEs", txtNumberOfBusinessPartnersInFTEs.Text, "0")
                    sFilterBusinessPartners = " AND ID='BusinessPartnersSpecification'"
                Else
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "NumberOfManagingDirectorsInFTEs", txtNumberOfManagingDirectorsInFTEs.Text, "0")
                    MaakXmlRowIndividueelElement(myAdt, xeScenarioDataGroupVorigePeriode, "NumberOfSupervisoryDirectorsInFTEs", txtNumberOfSupervisoryDirectorsInFTEs.Text, "0")
                    sFilterBusinessPartners = " AND ID='ManagingSupervisoryDirectorsSpecification'"
                End If
                ' The filter string is appended directly to the IsVorigePeriode condition, so it
                ' must begin with " AND ". The period flag is left False, so current-period rows
                ' of the chosen tuple are used.
                MaakXmlMeervoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sFilterBusinessPartners)

                ' With True, each single-row table contributes its second row, and a table with
                ' only one row is skipped entirely.
                MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtBalans, sBalans, True)
                MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtWenv, sWenv, True)
                MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                ' Comment and filter are empty but the previous-period flag is True, so only rows
                ' with IsVorigePeriode=1 are written.
                MaakXmlMeervoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingBalansMeervoudig, "", "", True)
                MaakXmlMeervoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "", "", True)
                MaakXmlMeervoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "", "", True)
                MaakXmlMeervoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "", "", True)
                MaakXmlEnkelvoudig(myAdt, xeScenarioDataGroupVorigePeriode, virtualPMdtToelichtingWenv, sToelichtingWenv, True)

            End If

            '6 Uitvoer naar een xml-file
            bokjeGrondslagXML = Path.GetTempPath
            ' The file name carries only hour and minute. For example, at 14:05 it is
            ' PM-Krediet_1405.xml in the temp folder, so two exports in the same minute use one
            ' path.
            stempelXML = "_" & Format(Now, "HHmm")
            bestandsnaamXML = "PM-Krediet" & stempelXML & ".xml"
            sVolledigPadExportXML = bokjeGrondslagXML & "\" & bestandsnaamXML
            ' Saving is the last step inside the Try, so a failure while writing the file also
            ' returns False.
            myAdt.AcceptDoc.Save(sVolledigPadExportXML)


        Catch ex As Exception
            ' The failure path closes the progress box and resets the override cursor before
            ' reporting, just as the success path does below.
            myMsg.Close()
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError(ex.Message, "", Me)
            Return False
        End Try

        myMsg.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Legt Enkelvoudige DT weg als een voorstelling van de Taxonomie met alle niet-lege (&lt;&gt; "") velden.
    ''' Verwacht als parms: Het XBRL-template, het onderdeel waaruit het moet bestaan aan XBRL-werkblad, een comment
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef adt As AcceptDataTransport, ByRef parent As XmlElement, ByRef dt As DataTable, Optional sComment As String = "", Optional bBetreftVorigePeriode As Boolean = False)
        ' An empty table writes nothing, not even its comment.
        If dt.Rows.Count = 0 Then Exit Sub
        ' Row 0 holds the current period and row 1 the previous one. A previous-period request on
        ' a single-row table is skipped, so no comment is left without data.
        If bBetreftVorigePeriode And dt.Rows.Count = 1 Then Exit Sub
        ' The comment is padded with two spaces on each side and appended before the data, marking
        ' the section in the saved file.
        If sComment <> "" Then
            Dim beknopt As XmlComment = adt.AcceptDoc.CreateComment("  " & sComment & "  ")
            parent.AppendChild(beknopt)
        End If
        Dim drDataRow As DataRow = Nothing
        If bBetreftVorigePeriode Then
            drDataRow = dt.Rows(1)
        Else
            drDataRow = dt.Rows(0)
        End If
        Dim iStartIndex As Integer = 0
        ' The full column range is passed, so every non-empty column of the chosen row is a
        ' candidate for MaakXmlRow's filters.
        Dim iEindIndex As Integer = dt.Columns.Count - 1
        MaakXmlRow(adt, parent, dt, drDataRow, iStartIndex, iEindIndex)
    End Sub

    ''' <summary>
    ''' Legt Meervoudige DT weg als een voorstelling van de Taxonomie met alle niet-lege (&lt;&gt; "") velden.
    ''' Houdt rekening met tupels ... te definieren met start- en einde-index en tupleId.
    ''' Op Structure worden alle mogelijkheden/tuples gegenereerd, maar enkel aangeduid voor deze dat er iets is om weg te schrijven
    ''' Verwacht als parms: Het XBRL-template, het onderdeel waaruit het moet bestaan aan XBRL-werkblad, een comment
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef adt As AcceptDataTransport, ByRef parent As XmlElement, ByRef dt As DataTable, Optional sComment As String = "", Optional sZeerOptioneleIdFilter As String = "", Optional bBetreftVorigePeriode As Boolean = False, Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        If dt.Rows.Count = 0 Then Exit Sub

        If sComment <> "" Then
            Dim notitie As XmlComment = adt.AcceptDoc.CreateComment("  " & sComment & "  ")
            parent.AppendChild(notitie)
        End If
        ' Rows are selected with "IsVorigePeriode=1" or "=0" followed by the optional filter,
        ' concatenated as-is. For example, previous period with " AND ID='X'" gives
        ' "IsVorigePeriode=1 AND ID='X'".
        Dim dtTupleId As New DataTable
        dtTupleId.Columns.Add("ID")

        'Verkrijg DataTable (Taxonomievorm)
        Dim drRijen() As DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sZeerOptioneleIdFilter)
        ' Zet de verschillende estimates in een datatable, via tupleID identificeerbaar
        For Each drRij As DataRow In drRijen
            Dim sTupleId As String = drRij.Item("ID").ToString
            ' An ID is added only when it is not yet in dtTupleId. Detail rows with IDs A, A, B
            ' therefore yield two entries, A and B, and each is processed once.
            If dtTupleId.Select("ID='" & sTupleId & "'").Length = 0 Then
                Dim drNieuw As DataRow = dtTupleId.NewRow
                drNieuw.Item("ID") = sTupleId
                dtTupleId.Rows.Add(drNieuw)
            End If
        Next

        ' Itereer doorheen de lijst af van mogelijke 'estimates' (of tupels)
        For Each drElementID As DataRow In dtTupleId.Select("")
            ' Only the two named tables are checked with CheckRechtsvormEnConsolidatieTuple;
            ' tuples of every other table pass straight on.
            Dim sTupleId As String = drElementID.Item("ID").ToString
            If (dt.TableName <> virtualPMdtOverigeToelichtingenMeervoudig.TableName And dt.TableName <> virtualPMdtToelichtingBalansMeervoudig.TableName) OrElse CheckRechtsvormEnConsolidatieTuple(sTupleId) Then 'Is nu een meervoudige tabel eigen aan een vennootschapsvorm?
                Dim iStartIndex As Integer = 0
                Dim iEindIndex As Integer = 0
                ' A tuple is skipped when HaalAfwijkendeStartEnEindIndex returns False. Otherwise
                ' the values in iStartIndex and iEindIndex limit which columns MaakXmlRow reads.
                If HaalAfwijkendeStartEnEindIndex(sTupleId, iStartIndex, iEindIndex) Then ' bepaal start en einde van de betrokken datatable
                    'Verkrijg DataTable (Taxonomievorm)
                    Dim drDetailRijen() As DataRow = dt.Select("ID='" & sTupleId & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
                    ' Detail rows are re-selected by ID and period only. Each one goes to its own
                    ' MaakXmlRow call, which starts with no open tuple, so every row gets a
                    ' separate tuple element for that ID.
                    For Each drRij As DataRow In drDetailRijen
                        MaakXmlRow(adt, parent, dt, drRij, iStartIndex, iEindIndex, sTupleId, bBetreftVorigePeriodeMaarInHuidige)
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Bepaalt of het element moet opgenomen worden in Xbrl-doc, en als dat zo is, worden parent-dataElement door child-tupleElementen opgevuld
    ''' </summary>
    Private Sub MaakXmlRow(ByRef adt As AcceptDataTransport,
                           ByRef parent As XmlElement,
                           dt As DataTable, drow As DataRow,
                           iStartIndex As Integer, iEindIndex As Integer,
                           Optional sID As String = "",
                           Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        ' xeTuple and sPrevTupleId track the tuple currently open across columns. They start empty
        ' on each call, so a tuple never spans two rows.
        Dim xeTuple As XmlElement = Nothing
        Dim sPrevTupleId As String = ""
        For i = iStartIndex To iEindIndex
            ' Empty cells are skipped; DBNull counts as empty because its text is empty.
            Dim sVeldinhoud As String = drow.Item(i).ToString
            If sVeldinhoud <> "" Then
                Dim sTaxonomieCode As String = dt.Columns(i).ColumnName

                ' Only the operations-explanation table gets this extra per-column check, which
                ' also receives the previous-period-in-current flag. After it, "VorigePeriode" is
                ' removed from the column name, so for example XVorigePeriode maps to the same
                ' element name as X.
                If dt.TableName <> virtualPMdtToelichtingWenvMeervoudig.TableName OrElse CheckToelichtingWenvMeervoudigCode(sTaxonomieCode, bBetreftVorigePeriodeMaarInHuidige) Then

                    ' Veldinhoud mag VorigePeriode niet bevatten als tag niet juist
                    sTaxonomieCode = sTaxonomieCode.Replace("VorigePeriode", "")

                    ' Kijk of het onderwerp van dit element thuishoort in de vennootschapsspecificatie
                    If CheckRechtsvormEnConsolidatieEnCommFiscCode(sTaxonomieCode) Then
                        ' For the general table, a field survives only when both CheckAdresCode
                        ' and CheckVastgesteldEnAfwijkendePeriodeCode return True; failing either
                        ' check skips the column.
                        If dt.TableName = virtualPMdtAlgemeen.TableName Then
                            'In geval van de single-entries kijken of het gaat om een adresveld (welke in 5 aparte tabellen zitten)
                            If Not CheckAdresCode(sTaxonomieCode) Then
                                Continue For ' Skip onverwachte algemene velden
                            ElseIf CheckVastgesteldEnAfwijkendePeriodeCode(sTaxonomieCode) Then
                                ' Doe niets
                            Else
                                Continue For ' Skip onverwachte algemene velden
                            End If
                        ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                            ' In geval van de 'meervoudige toelichting bij de balans' kijken of het gaat om een L-Tup-eigen element
                            ' Per default alle bancaire elementen opnemen (aangezien ze allemaal second-class L-elementen zijn: Bv vervalDatum ervan)
                            ' De multiplicity is van 0,1 tot n, zelfs voor bancairVerplichtingen..)
                            If Not CheckToelichtingBalansMeervoudigCode(sTaxonomieCode) Then
                                Continue For
                            End If
                        End If

                        ' For the general table the tuple ID is looked up per column and
                        ' overwrites sID, so consecutive columns can belong to different tuples or
                        ' to none.
                        If dt.TableName = virtualPMdtAlgemeen.TableName Then
                            ' Voor DT algemeen: Sid ophalen in functie van taxonomie-code
                            sID = PMfuncties.HaalEnkelvoudigeTupleID(sTaxonomieCode)
                        End If
                        ' Closes the open tuple when a column has no tuple ID or a different one.
                        ' For example, with A and B in tuple X, C in Y and D without a tuple: A
                        ' opens X, B joins it, C opens Y, and D closes it and is written directly
                        ' under parent.
                        If (Not xeTuple Is Nothing AndAlso sID = "") OrElse (sID <> "" AndAlso sID <> sPrevTupleId) Then
                            xeTuple = Nothing
                            sPrevTupleId = ""
                        End If

                        Dim sTupleElement As String = ""
                        If sID <> "" Then ' Voor de tabellen in de (meervoudige) toelichting: Tuple opmaken
                            sPrevTupleId = sID
                            ' The tuple element is created lazily on the first surviving value, so
                            ' a tuple whose fields are all empty or filtered out never appears.
                            ' Its name is the ID's prefix, an underscore and the ID.
                            If xeTuple Is Nothing Then
                                sTupleElement = PMfuncties.HaalPrefixVanElement(sID) & "_" & sID
                                xeTuple = adt.MaakAcceptTupleDataElement(parent, sTupleElement)
                            End If
                        End If

                        ' The column default value is formatted as text, and Nothing or DBNull
                        ' gives an empty string.
                        Dim sDefaultValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)

                        ' The prefix is taken from the code before translation, so the element
                        ' name joins the original code's prefix with the possibly translated code.
                        Dim sPrefixElement As String = PMfuncties.HaalPrefixVanElement(sTaxonomieCode)

                        ' Only the general table and the multi-row balance-explanation table go
                        ' through code and value translation. The value is translated using the
                        ' already translated code and the reporting year.
                        If dt.TableName = virtualPMdtAlgemeen.TableName OrElse dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                            sTaxonomieCode = PMfuncties.HaalJuisteTaxonomieCode(sTaxonomieCode)
                            sVeldinhoud = PMfuncties.HaalJuisteTaxonomieWaarde(sTaxonomieCode, sVeldinhoud, iRapportageJaar)
                        End If
                        sTupleElement = sPrefixElement & "_" & sTaxonomieCode

                        ' The element is written into the open tuple when there is one, otherwise
                        ' directly under parent.
                        adt.MaakAcceptDataElement(If(xeTuple Is Nothing, parent, xeTuple), sTupleElement, sVeldinhoud, sDefaultValue)

                    Else ' Het element hoort niet thuis in de gekozen vennootschap.
                        Continue For
                    End If
                End If
            Else ' Het element is leeg.
                Continue For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maakt een dataElement aan met sCode als sleutel voor de taxonomie en sWaarde zijn veldinhoud...
    ''' zijn error-opvang, bij sCode is een andere taxonomieCode (anders)
    ''' </summary>
    Private Sub MaakXmlRowIndividueelElement(ByRef adt As AcceptDataTransport, parent As XmlElement, sCode As String, sWaarde As String, Optional sDefaultValue As String = "")
        ' Both tests are evaluated, since Or does not short-circuit. An empty code or value writes
        ' nothing, which is how unset controls drop out of the export.
        If sCode = "" Or sWaarde = "" Then Exit Sub
        ' Naming follows MaakXmlRow: the prefix comes from the untranslated code, then the code
        ' and the value are translated for the reporting year, and the parts are joined as
        ' prefix_code.
        Dim sPrefixElement As String = PMfuncties.HaalPrefixVanElement(sCode)
        sCode = PMfuncties.HaalJuisteTaxonomieCode(sCode)
        sWaarde = PMfuncties.HaalJuisteTaxonomieWaarde(sCode, sWaarde, iRapportageJaar)
        Dim sElementNaam As String = sPrefixElement & "_" & sCode
        adt.MaakAcceptDataElement(parent, sElementNaam, sWaarde, sDefaultValue)
    End Sub

    ''' <summary>
    ''' Names the tuple prefix_ID, the same way MaakXmlRow names its tuples, and returns the new
    ''' element so callers can add children to it.
    ''' </summary>
    Private Function MaakXmlIndividueelTupleElement(ByRef adt As AcceptDataTransport, parent As XmlElement, sID As String) As XmlElement
        Dim sPrefixElement As String = PMfuncties.HaalPrefixVanElement(sID)
        Dim sElementNaam As String = sPrefixElement & "_" & sID
        Return adt.MaakAcceptTupleDataElement(parent, sElementNaam)
    End Function


#End Region


#End Region

End Class
End Namespace
