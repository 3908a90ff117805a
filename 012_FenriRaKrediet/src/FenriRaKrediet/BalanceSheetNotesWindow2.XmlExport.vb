' Builds an XML data file for the Banken requester from this window's data tables and form
' controls, and saves it in the temp folder. MaakExportXml creates one AcceptDataTransport and a
' data group with a scenario element for the current period. It passes each table to
' MaakXmlEnkelvoudig, which writes a single row, or to MaakXmlMeervoudig, which groups rows by
' their ID column; both end in MaakXmlRow, which turns non-empty columns into data elements,
' optionally inside tuples. When bVorigePeriodeOpnemen is set, a second group and scenario are
' filled with prior-period values through MaakXmlRowIndividueelElement and
' MaakXmlIndividueelTupleElement. MaakAcceptDoc runs before any group is made or any comment is
' created from AcceptDoc.
Imports BRANODEX.Domain
Imports BRANODEX.CompositeControls

Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Input
Imports System.Windows.Threading
Imports System.Data.SqlClient


Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window


#Region "Export van XBRL"

    ''' <summary>
    ''' Returns True after the document is saved to the path kept in sVolledigPadExportXML. Any
    ''' exception during the build or the save closes the message window, resets the cursor and
    ''' returns False, so callers only see success or failure and never the exception itself.
    ''' </summary>
    Private Function MaakExportXml() As Boolean

        ' The wait cursor is set for the whole application and is cleared on both exit paths, the
        ' Catch and the normal end.
        Mouse.OverrideCursor = Cursors.Wait

        Dim msg As New frmMsgBox
        msg.txtMsg.Text = "Genereren van xml databestanden..."
        msg.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."

        msg.Show()

        PMmisc.DoEvents()

        Try

            ' Only the exact text "Fiscaal" selects the fiscal basis; any other value, including
            ' an empty string, keeps the commercial basis.
            Dim eBasis As AcceptDataTransport.BasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
            If sActieveGrondslagType = "Fiscaal" Then
                eBasis = AcceptDataTransport.BasisOfPreparationMember.FiscalMember
            End If

            ' Separate is the default, and any statement type other than exactly "Enkelvoudig"
            ' (also empty) switches to consolidated.
            Dim eFinancialStatementsTypeMember As AcceptDataTransport.FinancialStatementsTypeMember
            eFinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
            If sActieveJaarrekeningType <> "Enkelvoudig" Then
                eFinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember
            End If

            ' The reporting year given here is the same iRapportageJaar that
            ' MaakXmlRowIndividueelElement and MaakXmlRow later pass to HaalJuisteTaxonomieWaarde,
            ' so values and codes follow one year throughout the document.
            Dim accept As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.Banken, iRapportageJaar, eBasis, eFinancialStatementsTypeMember)

            ' Called before KvkNummer is assigned and before any data group is made, because later
            ' steps work on accept.AcceptDoc.
            accept.MaakAcceptDoc()

            accept.KvkNummer = HaalKvknummer()

            ' SelectedDate is a nullable date; if a picker has no date, converting it to DateTime
            ' throws, which lands in the Catch and makes the export return False.
            Dim dtmStartPeriod As DateTime = txtStartDateForFinancialPeriod.SelectedDate
            Dim dtmEndPeriod As DateTime = txtEndDateForFinancialPeriod.SelectedDate

            Dim xelCommonDataGroup As System.Xml.XmlElement
            xelCommonDataGroup = accept.MaakAcceptCommonDataGroup(dtmStartPeriod, dtmEndPeriod, True)

            Dim xelScenario As System.Xml.XmlElement
            ' Every current-period element below is appended under this scenario element, so the
            ' order of the calls that follow is the order of elements in the file.
            xelScenario = accept.MaakXmlDataGroupScenario(xelCommonDataGroup, True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)

            'Algemeen
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtAlgemeen, sAlgemeen)

            'Balans
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtBalans, sBalans)

            'Winst en verliesrekening
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtWenv, sWenv)

            'Grondslagen voor waardering en resultaatbepaling
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtGrondslagen, sGrondslagen)

            'Toelichting op de balans
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtToelichtingBalans, sToelichtingBalans)
            ' No comment text and no ID filter are passed, so every current-period row
            ' (IsVorigePeriode=0) of the table is considered, grouped by ID.
            MaakXmlMeervoudig(accept, xelScenario, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(accept, xelScenario, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(accept, xelScenario, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(accept, xelScenario, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

            'Toelichting op de winst- en verliesrekening
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(accept, xelScenario, virtualPMdtToelichtingWenvMeervoudig)

            'Overige gegevens
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(accept, xelScenario, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(accept, xelScenario, virtualPMdtOverigeGegevens, sOverigeGegevens)


            'Vorige periode
            If bVorigePeriodeOpnemen Then

                ' The prior period gets its own dates, data group and scenario, so its facts never
                ' mix with the current-period scenario built above.
                dtmStartPeriod = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate
                dtmEndPeriod = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate

                Dim xelCommonDataGroupVorigePeriode As System.Xml.XmlElement
                xelCommonDataGroupVorigePeriode = accept.MaakAcceptCommonDataGroup(dtmStartPeriod, dtmEndPeriod, True)

                Dim xelScenarioVorigePeriode As System.Xml.XmlElement
                xelScenarioVorigePeriode = accept.MaakXmlDataGroupScenario(xelCommonDataGroupVorigePeriode, True, True, AcceptDataTransport.EquityComponentsMember.EquityMember)

                ' The prior-period general values are read from the first row of
                ' virtualPMdtKrediet; an empty table throws here and the export returns False.
                Dim dr As DataRow = virtualPMdtKrediet.Rows(0)

                ' The status is written as text and then used as a Boolean on the next line, so
                ' the reason and impact elements only appear when the stored status is true.
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "FinancialReportingPeriodDifferentThanAnnualStatus", dr("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode").ToString)
                If dr("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode") Then
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "FinancialReportingPeriodDifferentThanAnnualReason", txtFinancialReportingPeriodDifferentThanAnnualReason.Text)
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "FinancialReportingPeriodDifferentThanAnnualImpactComparatives", txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives.Text)
                End If
                ' Dates are formatted with the sXbrlDatum pattern; a DBNull in any of these
                ' columns makes CDate throw and the export fails.
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "StartDateForFinancialPeriod", Format(CDate(dr("StartDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "EndDateForFinancialPeriod", Format(CDate(dr("EndDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DocumentCreationDate", Format(CDate(dr("DocumentCreationDateVorigePeriode")), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DocumentAdoptionStatus", dr("DocumentAdoptionStatusVorigePeriode").ToString)
                ' The adoption date is only written when the prior-period adoption status is true.
                If CBool(dr("DocumentAdoptionStatusVorigePeriode")) Then
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DocumentAdoptionDate", Format(CDate(dr("DocumentAdoptionDateVorigePeriode")), sXbrlDatum).ToString)
                End If

                ' Besloten and naamloze vennootschap report the dividend; every other legal form
                ' reports private withdrawals and deposits of natural persons instead.
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DividendExceptParticipatingInterestDividend", dr("DividendExceptParticipatingInterestDividendVorigePeriode").ToString)
                Else
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "PrivateIntakesNaturalPersons", dr("PrivateIntakesNaturalPersonsVorigePeriode").ToString)
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "PrivateDepositesNaturalPersons", dr("PrivateDepositesNaturalPersonsVorigePeriode").ToString)
                End If

                ' The text box only decides whether the block is written; the values themselves
                ' come from the data row, with "0,00" passed as the default value argument for
                ' each element.
                If txtAverageNumberEmployeesVorigePeriode.Text <> "" And (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "AverageNumberEmployees", dr("AverageNumberEmployeesVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "AverageNumberEmployeesNetherlands", dr("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "AverageNumberEmployeesAbroad", dr("AverageNumberEmployeesAbroadVorigePeriode").ToString, "0,00")
                End If

                ' IsChecked is a nullable Boolean, so ToString yields "True", "False" or an empty
                ' string when unset; an empty string makes MaakXmlRowIndividueelElement write
                ' nothing.
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "ExclusiveVAT", chkExclusiveVAT.IsChecked.ToString)
                ' From here the general fields come from the same controls used for the current
                ' period rather than from prior-period columns.
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "LegalEntityLegalForm", sActieveRechtsvorm)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "LegalSizeCriteriaClassification", cmbLegalSizeCriteriaClassification.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "FinancialStatementType", cmbFinancialStatementType.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "BusinessNames", txtBusinessNames.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "venjbw2i_LegalEntityName", txtvenjbw2i_LegalEntityName.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "venjbw2i_ChamberOfCommerceRegistrationNumber", txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text)
                ' With no establishment date an empty string is passed, which
                ' MaakXmlRowIndividueelElement skips, so the element is left out instead of
                ' written empty.
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DateEstablishmentLegalEntity", If(txtDateEstablishmentLegalEntity.SelectedDate.HasValue, Format(txtDateEstablishmentLegalEntity.SelectedDate.Value, sXbrlDatum), ""))
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "PostalCodeLegalEntityRegisteredOffice", txtPostalCodeLegalEntityRegisteredOffice.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "LegalEntityRegisteredOffice", txtLegalEntityRegisteredOffice.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "SbiBusinessCode", txtSbiBusinessCode.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "ReasonDelivery", cmbReasonDelivery.Text)

                Dim xelTuple As System.Xml.XmlElement
                ' The e-mail element is placed inside the contact tuple rather than directly under
                ' the scenario.
                xelTuple = MaakXmlIndividueelTupleElement(accept, xelScenarioVorigePeriode, "ContactForDocumentPresentation")
                MaakXmlRowIndividueelElement(accept, xelTuple, "EmailAddressFull", txtEmailAddressFull.Text)

                xelTuple = Nothing
                ' When the PO box option is checked only the PO box number is written; otherwise
                ' street, house number, addition and location description are written instead.
                Dim IsPostPOBoxVorigePeriodeGevuld As Boolean = chkAlgemeenPostbusAdres.IsChecked

                ' The foreign-address option chooses between the abroad and the NL address tuple;
                ' both branches add postal code, place, region and country after the PO-box or
                ' street part.
                If chkAlgemeenBuitenlandsAdres.IsChecked Then
                    xelTuple = MaakXmlIndividueelTupleElement(accept, xelScenarioVorigePeriode, "LocationActualActivitiesAddressAbroadSpecification")
                    If IsPostPOBoxVorigePeriodeGevuld Then
                        MaakXmlRowIndividueelElement(accept, xelTuple, "POBoxNumberAbroad", txtPOBoxNumberAbroad.Text)
                    Else
                        MaakXmlRowIndividueelElement(accept, xelTuple, "StreetNameAbroad", txtStreetNameAbroad.Text)
                        MaakXmlRowIndividueelElement(accept, xelTuple, "HouseNumberAbroad", txtHouseNumberAbroad.Text)
                        MaakXmlRowIndividueelElement(accept, xelTuple, "HouseNumberAdditionAbroad", txtHouseNumberAdditionAbroad.Text)
                        MaakXmlRowIndividueelElement(accept, xelTuple, "DescriptionLocationAbroad", txtDescriptionLocationAbroad.Text)
                    End If
                    MaakXmlRowIndividueelElement(accept, xelTuple, "PostalCodeAbroad", txtPostalCodeAbroad.Text)
                    MaakXmlRowIndividueelElement(accept, xelTuple, "PlaceOfResidenceAbroad", txtPlaceOfResidenceAbroad.Text)
                    MaakXmlRowIndividueelElement(accept, xelTuple, "NameRegionAbroad", txtNameRegionAbroad.Text)
                    MaakXmlRowIndividueelElement(accept, xelTuple, "CountryNameAbroad", txtCountryNameAbroad.Text)

                Else
                    xelTuple = MaakXmlIndividueelTupleElement(accept, xelScenarioVorigePeriode, "LocationActualActivitiesAddressNLSpecification")
                    If IsPostPOBoxVorigePeriodeGevuld Then
                        MaakXmlRowIndividueelElement(accept, xelTuple, "POBoxNumberNL", txtPOBoxNumberNL.Text)
                    Else
                        MaakXmlRowIndividueelElement(accept, xelTuple, "StreetNameNL", txtStreetNameNL.Text)
                        MaakXmlRowIndividueelElement(accept, xelTuple, "HouseNumberNL", txtHouseNumberNL.Text)
                        MaakXmlRowIndividueelElement(accept, xelTuple, "HouseNumberAdditionNL", txtHouseNumberAdditionNL.Text)
                        MaakXmlRowIndividueelElement(accept, xelTuple, "DescriptionLocationNL", txtDescriptionLocationNL.Text)
                    End If
                    MaakXmlRowIndividueelElement(accept, xelTuple, "PostalCodeNL", txtPostalCodeNL.Text)
                    MaakXmlRowIndividueelElement(accept, xelTuple, "PlaceOfResidenceNL", txtPlaceOfResidenceNL.Text)
                    MaakXmlRowIndividueelElement(accept, xelTuple, "NameRegionNL", txtNameRegionNL.Text)
                    MaakXmlRowIndividueelElement(accept, xelTuple, "CountryNameNL", txtCountryNameNL.Text)
                End If
                xelTuple = Nothing

                ' Intermediary, compiler and destination bank are written straight under the
                ' prior-period scenario, outside any tuple.
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "NameIntermediary", txtNameIntermediary.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DomicileIntermediary", txtDomicileIntermediary.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "QualificationIntermediary", txtQualificationIntermediary.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "TelephoneNumberIntermediary", txtTelephoneNumberIntermediary.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "EmailAddressIntermediary", txtEmailAddressIntermediary.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "NameCompiler", txtNameCompiler.Text)
                MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "DestinationBank", cmbDestinationBank.Text)
                ' bBetreftVorigePeriode stays False, so current-period rows (IsVorigePeriode=0)
                ' with ID OperationSpecification are used, while the True flag reaches
                ' CheckToelichtingWenvMeervoudigCode to decide which of their columns belong in
                ' this prior-period scenario.
                MaakXmlMeervoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, " AND ID='OperationSpecification'", False, True)

                ' The filter text is appended directly to the Select expression in
                ' MaakXmlMeervoudig, so it must start with " AND ".
                Dim sExtraFilterVorULoonMag As String = ""
                ' Non-BV/NV forms report business partners in FTEs and keep only the
                ' BusinessPartnersSpecification rows; BV and NV report managing and supervisory
                ' directors and keep only ManagingSupervisoryDirectorsSpecification rows.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "NumberOfBusinessPartnersInFTEs", txtNumberOfBusinessPartnersInFTEs.Text, "0")
                    sExtraFilterVorULoonMag = " AND ID='BusinessPartnersSpecification'"
                Else
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "NumberOfManagingDirectorsInFTEs", txtNumberOfManagingDirectorsInFTEs.Text, "0")
                    MaakXmlRowIndividueelElement(accept, xelScenarioVorigePeriode, "NumberOfSupervisoryDirectorsInFTEs", txtNumberOfSupervisoryDirectorsInFTEs.Text, "0")
                    sExtraFilterVorULoonMag = " AND ID='ManagingSupervisoryDirectorsSpecification'"
                End If

                ' As on the OperationSpecification call, the period flag is left False here, so
                ' the filtered rows come from the current-period set.
                MaakXmlMeervoudig(accept, xelScenarioVorigePeriode, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sExtraFilterVorULoonMag)


                'Balans
                MaakXmlEnkelvoudig(accept, xelScenarioVorigePeriode, virtualPMdtBalans, sBalans, True)

                'Winst en verliesrekening
                MaakXmlEnkelvoudig(accept, xelScenarioVorigePeriode, virtualPMdtWenv, sWenv, True)

                'Toelichting op de balans
                MaakXmlEnkelvoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                ' The skipped optional arguments leave no comment and no ID filter, and True
                ' selects the rows marked IsVorigePeriode=1.
                MaakXmlMeervoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingBalansMeervoudig, , , True)
                MaakXmlMeervoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, , , True)
                MaakXmlMeervoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, , , True)
                MaakXmlMeervoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, , , True)

                'Toelichting op de winst- en verliesrekening
                MaakXmlEnkelvoudig(accept, xelScenarioVorigePeriode, virtualPMdtToelichtingWenv, sToelichtingWenv, True)

            End If


            ' The file name carries only hour and minute, e.g. an export at 14:05 is named
            ' PM-Krediet_1405.xml, so a second export within the same minute replaces the first
            ' file.
            Dim sTempFolderPath As String = Path.GetTempPath
            Dim sTimeStamp As String = "_" & Format(Now, "HHmm")
            Dim sBestandsnaam As String = "PM-Krediet" & sTimeStamp & ".xml"
            sVolledigPadExportXML = sTempFolderPath & "\" & sBestandsnaam

            ' Saving is the last step inside the Try, so a failure while writing the file also
            ' returns False.
            accept.AcceptDoc.Save(sVolledigPadExportXML)

        Catch ex As Exception
            msg.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try

        ' Normal path: the message window is closed and the cursor restored only after the file
        ' has been saved.
        msg.Close()

        Mouse.OverrideCursor = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Writes one row of a single-row table as flat data elements over all columns: row 0 for the
    ''' current period, row 1 when bBetreftVorigePeriode is True. An empty table writes nothing, and
    ''' so does a prior-period request on a table with only one row, which also stops the Rows(1)
    ''' lookup from failing. A non-empty sComment is added as an XML comment before the data.
    ''' MaakXmlRow gets no ID here; for virtualPMdtAlgemeen it works out tuple IDs per field itself.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef adt As AcceptDataTransport, ByRef parent As System.Xml.XmlElement, ByRef dt As DataTable,
                                   Optional ByVal sComment As String = "", Optional ByVal bBetreftVorigePeriode As Boolean = False)

        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        If bBetreftVorigePeriode = True And dt.Rows.Count = 1 Then
            Exit Sub
        End If

        If sComment <> "" Then
            Dim xcoComment As System.Xml.XmlComment
            ' The comment text is padded with two spaces on each side, so "abc" becomes the node
            ' <!--  abc  -->.
            xcoComment = adt.AcceptDoc.CreateComment("  " & sComment & "  ")
            parent.AppendChild(xcoComment)
        End If


        Dim dr As DataRow = Nothing
        If bBetreftVorigePeriode Then
            dr = dt.Rows(1)
        Else
            dr = dt.Rows(0)
        End If

        ' The range covers every column, from index 0 to Count - 1, so MaakXmlRow's own checks
        ' alone decide which columns are written.
        Dim iStartIndex As Integer = 0
        Dim iEindIndex As Integer = dt.Columns.Count - 1
        MaakXmlRow(adt, parent, dt, dr, iStartIndex, iEindIndex, , False)

    End Sub

    ''' <summary>
    ''' Writes multi-row tables that have an ID and an IsVorigePeriode column. It first collects the
    ''' distinct IDs, in first-seen order, from the rows of the chosen period that pass the optional
    ''' filter. For each ID it applies the legal-form check on two tables, asks
    ''' HaalAfwijkendeStartEnEindIndex for the column range and drops the ID when that returns
    ''' False. It then sends each matching row to MaakXmlRow. bBetreftVorigePeriodeMaarInHuidige is
    ''' only forwarded to MaakXmlRow.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef adt As AcceptDataTransport, ByRef parent As System.Xml.XmlElement, ByRef dt As DataTable,
                                  Optional ByVal sComment As String = "", Optional ByVal sZeerOptioneleIdFilter As String = "",
                                  Optional ByVal bBetreftVorigePeriode As Boolean = False, Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        If sComment <> "" Then
            Dim xcoComment As System.Xml.XmlComment
            xcoComment = adt.AcceptDoc.CreateComment("  " & sComment & "  ")
            parent.AppendChild(xcoComment)
        End If

        ' dtNieuw is a one-column helper table used only to remove duplicate IDs: rows with IDs A,
        ' B, A give the list A, B.
        Dim dtNieuw As New DataTable
        dtNieuw.Columns.Add("ID")

        'bepaal de verschillende id
        Dim oRows() As DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sZeerOptioneleIdFilter)
        Dim i As Integer
        Dim sID As String
        Dim drnew As DataRow

        For i = 0 To oRows.Length - 1
            sID = oRows(i)("ID").ToString
            If dtNieuw.Select("ID='" & sID & "'").Length = 0 Then
                drnew = dtNieuw.NewRow
                drnew("ID") = sID
                dtNieuw.Rows.Add(drnew)
            End If
        Next

        'Loop throug id
        Dim drID As DataRow()
        ' An empty filter returns all rows of the helper table, that is, each distinct ID once.
        drID = dtNieuw.Select("")

        For i = 0 To drID.Length - 1

            'toelichting meervoudig
            sID = drID(i)("ID").ToString

            ' Only the other explanatory notes table and the balance sheet notes table are checked
            ' against legal form and consolidation per ID; other tables skip this test.
            If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                'overige toelichting
                ' Of toelichting bij onderdelen van de balans
                If Not CheckRechtsvormEnConsolidatieTuple(sID) Then
                    Continue For
                End If
            End If

            Dim iStartIndex As Integer = 0
            Dim iEindIndex As Integer = 0
            ' The start and end indexes come back through the ByRef arguments and set which
            ' columns MaakXmlRow reads for this ID.
            If Not HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) Then
                Continue For
            End If

            'loop through rows
            For Each dr As DataRow In dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
                MaakXmlRow(adt, parent, dt, dr, iStartIndex, iEindIndex, sID, bBetreftVorigePeriodeMaarInHuidige)
            Next

        Next


    End Sub

    ''' <summary>
    ''' Walks the columns from iStartIndex to iEindIndex of one row and appends a data element for
    ''' each field that survives the checks. The "VorigePeriode" suffix is stripped so prior-period
    ''' columns give the same element names as current ones. Fields with an ID go into a tuple named
    ''' from that ID, which stays open while the ID stays the same. For virtualPMdtAlgemeen and
    ''' virtualPMdtToelichtingBalansMeervoudig, names and values are also mapped through the
    ''' taxonomy helpers for iRapportageJaar.
    ''' </summary>
    Private Sub MaakXmlRow(ByRef adt As AcceptDataTransport, ByRef parent As System.Xml.XmlElement, dt As DataTable, drow As DataRow,
                           iStartIndex As Integer, iEindIndex As Integer, Optional ByVal sID As String = "", Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        Dim xelTuple As System.Xml.XmlElement = Nothing
        Dim sIDorg As String = ""

        For i = iStartIndex To iEindIndex
            'skip leeg veld
            Dim sFieldValue As String = drow(i).ToString

            ' DBNull and empty strings both give "" and are skipped, while a value of 0 gives "0"
            ' and is still written.
            If sFieldValue = "" Then
                Continue For
            End If


            Dim sFieldName As String = dt.Columns(i).ColumnName

            'controle naar toelichtingen code voor vorig jaar opnemen
            If dt.TableName = virtualPMdtToelichtingWenvMeervoudig.TableName Then
                If Not CheckToelichtingWenvMeervoudigCode(sFieldName, bBetreftVorigePeriodeMaarInHuidige) Then
                    Continue For
                End If
            End If

            'eerst vorigeperiode van code afhalen
            sFieldName = sFieldName.Replace("VorigePeriode", "")

            'controle naar rechtsvorm
            If Not CheckRechtsvormEnConsolidatieEnCommFiscCode(sFieldName) Then
                Continue For
            End If

            Dim sNewFieldName As String
            If dt.TableName = virtualPMdtAlgemeen.TableName Then
                If Not CheckAdresCode(sFieldName) Then
                    Continue For
                End If

                If Not CheckVastgesteldEnAfwijkendePeriodeCode(sFieldName) Then
                    Continue For
                End If

                ' For the general table the ID is set again for every field, so neighbouring
                ' fields with the same ID share one tuple, and a field whose ID comes back empty
                ' goes straight under parent.
                sID = PMfuncties.HaalEnkelvoudigeTupleID(sFieldName)
            ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                'controle naar toelichting balans code
                If Not CheckToelichtingBalansMeervoudigCode(sFieldName) Then
                    Continue For
                End If
            End If

            'als er een id bestaat en de id is verschillend van de vorige id dan xtltupleid op nothing zetten dit
            'zorgt ervoor dat er een nieuwe tuple element wordt aangemaakt
            If Not xelTuple Is Nothing AndAlso (sID = "" Or sID <> "" And sID <> sIDorg) Then
                xelTuple = Nothing
                sIDorg = ""
            End If

            Dim sNewFieldNameTuple As String = ""
            If sID <> "" Then
                sIDorg = sID
                'nieuwe tuple element of een eerste rowitem binnen de tuple
                If xelTuple Is Nothing Then
                    ' The tuple name is the prefix for the ID, an underscore, then the ID, the
                    ' same pattern MaakXmlIndividueelTupleElement uses.
                    sNewFieldNameTuple = PMfuncties.HaalPrefixVanElement(sID) & "_" & sID
                    xelTuple = adt.MaakAcceptTupleDataElement(parent, sNewFieldNameTuple)
                End If
            End If

            'XbrlDataElementDefaultAttribute
            Dim sXbrlDataElementDefaultAttribute As String
            ' String.Format turns a DBNull default value, which is a column's usual default, into
            ' an empty string instead of failing.
            sXbrlDataElementDefaultAttribute = String.Format("{0}", dt.Columns(i).DefaultValue)


            'prefix voor rowitem
            Dim sPrefix As String
            ' The prefix is taken from the name after the suffix is removed but before
            ' HaalJuisteTaxonomieCode may change it, so it follows the column's own name.
            sPrefix = PMfuncties.HaalPrefixVanElement(sFieldName)

            'data element
            If dt.TableName = virtualPMdtAlgemeen.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                sFieldName = PMfuncties.HaalJuisteTaxonomieCode(sFieldName)

                'bepaal de juiste waarde obv de betreffende taxonomie.
                sFieldValue = PMfuncties.HaalJuisteTaxonomieWaarde(sFieldName, sFieldValue, iRapportageJaar)

            End If

            ' The element name is the prefix, an underscore and the possibly mapped field name,
            ' e.g. prefix p and field X give p_X.
            sNewFieldName = sPrefix & "_" & sFieldName

            ' The element goes into the open tuple when there is one, otherwise directly under
            ' parent.
            adt.MaakAcceptDataElement(IIf(xelTuple Is Nothing, parent, xelTuple), sNewFieldName, sFieldValue, sXbrlDataElementDefaultAttribute)

        Next

    End Sub

    ''' <summary>
    ''' Writes one stand-alone data element and does nothing when either the code or the value is an
    ''' empty string. The prefix is taken from the code as given, before HaalJuisteTaxonomieCode
    ''' maps it, and the mapped code is then used both to map the value for iRapportageJaar and to
    ''' build the element name. sDefaultValue is passed on to MaakAcceptDataElement unchanged.
    ''' </summary>
    Private Sub MaakXmlRowIndividueelElement(ByRef adt As AcceptDataTransport, parent As System.Xml.XmlElement, sCode As String, sWaarde As String, Optional sDefaultValue As String = "")
        If sCode = "" Or sWaarde = "" Then
            Exit Sub
        End If

        Dim sPrefix As String = PMfuncties.HaalPrefixVanElement(sCode)
        sCode = PMfuncties.HaalJuisteTaxonomieCode(sCode)
        sWaarde = PMfuncties.HaalJuisteTaxonomieWaarde(sCode, sWaarde, iRapportageJaar)

        adt.MaakAcceptDataElement(parent, sPrefix & "_" & sCode, sWaarde, sDefaultValue)
    End Sub

    ''' <summary>
    ''' Creates a tuple element under parent, named as MaakXmlRow names its tuples (prefix,
    ''' underscore, ID), and returns it so the caller can append child elements to it.
    ''' </summary>
    Private Function MaakXmlIndividueelTupleElement(ByRef adt As AcceptDataTransport, parent As System.Xml.XmlElement, sID As String) As System.Xml.XmlElement

        Dim sNewFieldNameTuple As String = PMfuncties.HaalPrefixVanElement(sID) & "_" & sID
        Return adt.MaakAcceptTupleDataElement(parent, sNewFieldNameTuple)
    End Function

#End Region


End Class
End Namespace
