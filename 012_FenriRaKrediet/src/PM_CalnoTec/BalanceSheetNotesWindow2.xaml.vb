' Prefills a WPF window with company, address, contact, bank and reporting-period details for
' financial statement notes, and copies multi-row note data from an earlier year into current
' tables. ImportRecordAlgemeen does work only when pub_iRelatieID is nonzero. It reads the general
' record through an ODBC reader, pulling each column by name through LeesKolom so that absent
' columns come back empty. It then asks PMfuncties for two addresses, falls back to the personnel
' table for the contact name, derives period dates from iRapportageJaar and may append one
' activity row to virtualPMdtToelichtingWenvMeervoudig. KopieerMeervoudigeRijenVorigJaar works
' only on the DataTables passed to it.
Imports BRANODEX
Imports System.ComponentModel

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Source of the general-record reader and of the personnel fallback lookups in
    ''' ImportRecordAlgemeen; it must be set before that method is called.
    ''' </summary>
    Private _database As BRANODEX.DataBase
    ''' <summary>
    ''' Supplies the import SQL text, the address lookups, the destination-bank combo index and the
    ''' legal-form text that ImportRecordAlgemeen writes into the controls.
    ''' </summary>
    Private PMfuncties As clsFuncties

    ''' <summary>
    ''' Relation whose record is imported; 0 makes ImportRecordAlgemeen do nothing. It is narrowed
    ''' to Integer there, so a value outside the Integer range raises OverflowException.
    ''' </summary>
    Private pub_iRelatieID As Long
    ''' <summary>
    ''' Read only when the general record gives no NaamPersoneel; it selects the tblPersoneelEigen
    ''' row from which all four name parts are then taken.
    ''' </summary>
    Private pub_iPersoonID As Long
    ''' <summary>
    ''' Reporting year for the period dates and the bank-combo lookup. A year below 2 or above 9999
    ''' makes the Date constructor or AddYears(-1) throw.
    ''' </summary>
    Private iRapportageJaar As Integer

    ''' <summary>
    ''' Receives the activity row built in ImportRecordAlgemeen; it must already contain every
    ''' column that method writes, or the Item assignment throws.
    ''' </summary>
    Private virtualPMdtToelichtingWenvMeervoudig As Data.DataTable

    ''' <summary>
    ''' Written into the ID column of the activity row so that the row belongs to this multiple-row
    ''' note.
    ''' </summary>
    Private sToelichtingWenvMeervoudigID As String

    Friend WithEvents txtBusinessNames As System.Windows.Controls.TextBox
    Friend WithEvents txtvenjbw2i_LegalEntityName As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeLegalEntityRegisteredOffice As System.Windows.Controls.TextBox
    Friend WithEvents txtLegalEntityRegisteredOffice As System.Windows.Controls.TextBox
    Friend WithEvents txtDateEstablishmentLegalEntity As BRANODEX.DatePicker
    Friend WithEvents cmbLegalEntityLegalForm As System.Windows.Controls.ComboBox
    Friend WithEvents cmbLegalSizeCriteriaClassification As System.Windows.Controls.ComboBox
    Friend WithEvents txtvenjbw2i_ChamberOfCommerceRegistrationNumber As System.Windows.Controls.TextBox
    Friend WithEvents chkAlgemeenPostbusAdres As System.Windows.Controls.CheckBox
    Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The NL and Abroad controls form parallel address sets; ImportRecordAlgemeen fills only one
    ''' set, chosen by whether the current address is foreign.
    ''' </summary>
    Friend WithEvents txtStreetNameNL As System.Windows.Controls.TextBox
    Friend WithEvents txtStreetNameAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryNameNL As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryNameAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox
    Friend WithEvents cmbContactType As System.Windows.Controls.ComboBox
    Friend WithEvents txtnlcd2_FirstName As System.Windows.Controls.TextBox
    Friend WithEvents txtnlcd2_FamilyName As System.Windows.Controls.TextBox
    Friend WithEvents txtOrganisationName As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumber As System.Windows.Controls.TextBox
    Friend WithEvents txtEmailAddressFull As System.Windows.Controls.TextBox
    Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtEmailAddressIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents cmbDestinationBank As System.Windows.Controls.ComboBox
    Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox
    Friend WithEvents txtBankName As System.Windows.Controls.TextBox
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
    Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox
    Friend WithEvents cmbFinancialStatementType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker

    ''' <summary>
    ''' For each ID, copies the current-period rows of dtVorig into up to two target tables:
    ''' dtHuidig gets a current-period copy and dtHuidigVorigePeriode a previous-period copy. Either
    ''' target may be Nothing, and is then skipped; with both Nothing the loops still run but
    ''' nothing is written.
    ''' </summary>
    Private Sub KopieerMeervoudigeRijenVorigJaar(ByVal sIdArray As String(), ByVal dtVorig As System.Data.DataTable, Optional ByVal dtHuidig As System.Data.DataTable = Nothing, Optional ByVal dtHuidigVorigePeriode As System.Data.DataTable = Nothing)
        For intIdx As Integer = 0 To sIdArray.Length - 1
            Dim sId As String = sIdArray(intIdx).ToString
            ' Only rows flagged as current period (IsVorigePeriode=0) in the source are copied. If
            ' an ID matches no rows, nothing is added for it.
            Dim dataRows As DataRow() = dtVorig.Select("ID='" & sId & "' AND IsVorigePeriode=0")
            For Each row As DataRow In dataRows

                '****************************************************************************
                '**** eerst nieuwe datatable vullen met vullingen uit de bestaande data record
                '****************************************************************************

                Dim dtRowHuidig As DataRow = Nothing
                ' Each target row gets its own new GUID, so the two copies of one source row never
                ' share a GUID.
                Dim sGUIDHuidig As String = ""
                If dtHuidig IsNot Nothing Then
                    dtRowHuidig = dtHuidig.NewRow()
                    sGUIDHuidig = Guid.NewGuid.ToString
                End If

                Dim dtRowHuidigVorigePeriode As DataRow = Nothing
                Dim sGUIDHuidigVorigePeriode As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtRowHuidigVorigePeriode = dtHuidigVorigePeriode.NewRow()
                    sGUIDHuidigVorigePeriode = Guid.NewGuid.ToString
                End If

                If sId = "" Then
                    sId = ""
                End If

                If dtHuidig IsNot Nothing Then
                    ' The key columns are set here, and the copy loop below skips them, so the
                    ' source's ID, GUID and period flag never overwrite these values.
                    dtRowHuidig.Item("ID") = sId
                    dtRowHuidig.Item("GUID") = sGUIDHuidig
                    dtRowHuidig.Item("IsVorigePeriode") = False
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtRowHuidigVorigePeriode.Item("ID") = sId
                    dtRowHuidigVorigePeriode.Item("GUID") = sGUIDHuidigVorigePeriode
                    dtRowHuidigVorigePeriode.Item("IsVorigePeriode") = True
                End If

                For intColVorigIdx As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sColVorig As String = dtVorig.Columns(intColVorigIdx).ColumnName

                    If sColVorig = "ID" Or sColVorig = "GUID" Or sColVorig = "IsVorigePeriode" Then
                        'ID wordt gevuld bij initialiseren; geen gegevens overschrijven !!
                    Else
                        ' For the ParticipatingInterestsSpecification ID this source column is
                        ' left out entirely. The check runs before the Legal prefix is added, so
                        ' it compares the unprefixed name.
                        If sColVorig = "EntityReasonNonConsolidation" And sId = "ParticipatingInterestsSpecification" Then
                            'tabel heeft toch andere kolomnaam gekregen
                        Else
                            ' Renames source columns to the target names. For example, EntityName
                            ' becomes LegalEntityName and RegistrationChamberOfCommerce becomes
                            ' ChamberOfCommerceRegistrationNumber; every other name passes through
                            ' unchanged.
                            If sColVorig = "EntityReasonConsolidation" Or
                               sColVorig = "EntityReasonConsolidation" Or
                               sColVorig = "EntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies" Or
                               sColVorig = "EntityName" Or
                               sColVorig = "EntityLocation" Or
                               sColVorig = "EntityInterestInShareCapital" Or
                               sColVorig = "EntityInterestInVotingRights" Or
                               sColVorig = "EntityDateLastFinancialStatements" Or
                               sColVorig = "EntityEquityLastFinancialStatements" Or
                               sColVorig = "EntityResultsLastFinancialStatements" Or
                               sColVorig = "EntityReasonNonConsolidation" Or
                               sColVorig = "EntityAccumulatedLosses" Then
                                'Legal
                                sColVorig = "Legal" & sColVorig
                            ElseIf sColVorig = "RegistrationChamberOfCommerce" Then
                                sColVorig = "ChamberOfCommerceRegistrationNumber"
                            ElseIf sColVorig = "FamilyFriendsSubordinatedLoansIndicator" Then
                                sColVorig = "FamilyFriendsOthersSubordinatedLoansIndicator"
                            End If

                            Dim objWaarde As Object
                            ' The value is read by column index, so renaming sColVorig only
                            ' changes where it is written, not which source cell is read.
                            objWaarde = row.Item(intColVorigIdx)

                            If dtHuidig IsNot Nothing Then
                                ' A column the target lacks, even after renaming, is dropped
                                ' without error; for example, LegalEntityName is copied only if
                                ' dtHuidig has that column.
                                If dtHuidig.Columns.Contains(sColVorig) Then
                                    dtRowHuidig.Item(sColVorig) = objWaarde
                                End If
                            End If

                            If dtHuidigVorigePeriode IsNot Nothing Then
                                If dtHuidigVorigePeriode.Columns.Contains(sColVorig) Then
                                    dtRowHuidigVorigePeriode.Item(sColVorig) = objWaarde
                                End If
                            End If
                        End If
                    End If
                Next

                If dtHuidig IsNot Nothing Then
                    ' Rows are added only after every column is filled, so each target gets
                    ' exactly one new row per matching source row.
                    dtHuidig.Rows.Add(dtRowHuidig)
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtHuidigVorigePeriode.Rows.Add(dtRowHuidigVorigePeriode)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills the general, address, contact, period and bank controls from one relation's record.
    ''' Later reader rows overwrite earlier ones, so with several rows the last one wins. The name,
    ''' compiler, period, activity and bank steps after the reader use locals the loop may have left
    ''' empty.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()

        ' With no relation set, no control is touched and no query is run.
        If pub_iRelatieID <> 0 Then
            Dim iRelID As Integer = pub_iRelatieID
            Dim inp As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelID)
            Dim drAlgemeen As Odbc.OdbcDataReader = _database.GetReader(inp)
            Dim sFamilieRechtsvorm As String = ""
            Dim sSamensteller As String = ""
            Dim sBankNaam As String = ""

            Dim sNaamPersoneel As String = ""
            Dim sVoorletters As String = ""
            Dim sTussenvoegsels As String = ""
            Dim sAchternaam As String = ""

            Dim sActiviteiten As String = ""

            Dim bRappSubAVA As Boolean = False
            ' A column missing from the query is read as an empty value. Other failures still end
            ' the loop silently.
            Try
                ' Any exception inside this loop, such as CBool failing on text it cannot parse,
                ' ends reading silently. Controls set before that point keep their values, and the
                ' later steps still run.
                While drAlgemeen.Read
                    txtBusinessNames.Text = LeesKolom(drAlgemeen, "BedrijfsNaam").Trim
                    txtvenjbw2i_LegalEntityName.Text = LeesKolom(drAlgemeen, "BedrijfsNaam").Trim

                    Try
                        ' An empty or DBNull column gives "", which Convert.ToDateTime rejects, so
                        ' the catch clears the date instead of leaving a stale one.
                        Dim dt As Date = Convert.ToDateTime(LeesKolom(drAlgemeen, "DatumOpgericht"))
                        txtDateEstablishmentLegalEntity.SelectedDate = dt
                    Catch ex As Exception
                        txtDateEstablishmentLegalEntity.SelectedDate = Nothing
                    End Try

                    txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text = LeesKolom(drAlgemeen, "Kvknummer").Trim

                    ' Spaces and dots are stripped, so "12 34.56" becomes "123456"; this cleaned
                    ' text is what the destination-bank lookup below receives.
                    txtAccountNumberBank.Text = LeesKolom(drAlgemeen, "Bankrekeningnummer").Trim.Replace(" ", "").Replace(".", "")
                    sBankNaam = LeesKolom(drAlgemeen, "Banknaam").Trim

                    ' The text is converted to Boolean. An empty value counts as False.
                    Dim sKeuzeWinstverdeling As String = LeesKolom(drAlgemeen, "KeuzeWinstverdelingVoor").Trim
                    ' CBool accepts Boolean text as well as numeric text, so "True" or "1" gives
                    ' True and "0" gives False. Other text throws and ends the loop.
                    Dim bKeuzeWinstverdeling As Boolean = (sKeuzeWinstverdeling <> "" AndAlso CBool(sKeuzeWinstverdeling))
                    If bKeuzeWinstverdeling = False Then
                        ' False selects "Na" and True selects "Voor", so a missing value defaults
                        ' to "Na".
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If

                    sActiviteiten = LeesKolom(drAlgemeen, "Bedrijfsactiviteit").Trim
                    '**************** tussentijdse oplossing *******************
                    txtNameIntermediary.Text = LeesKolom(drAlgemeen, "Entiteit").Trim
                    ' The same Entiteit columns also fill the organisation name, telephone and
                    ' e-mail fields further down.
                    txtDomicileIntermediary.Text = LeesKolom(drAlgemeen, "EntiteitPlaats").Trim
                    txtTelephoneNumberIntermediary.Text = LeesKolom(drAlgemeen, "EntiteitTelefoonNummer").Trim
                    txtEmailAddressIntermediary.Text = LeesKolom(drAlgemeen, "EntiteitEmail").Trim

                    sSamensteller = LeesKolom(drAlgemeen, "Samensteller").Trim

                    Try
                        ' Same empty-value rule as the founding date: an unparsable value clears
                        ' the picker.
                        Dim dt As Date = Convert.ToDateTime(LeesKolom(drAlgemeen, "DatumRapport"))
                        txtDocumentCreationDate.SelectedDate = dt
                    Catch ex As Exception
                        txtDocumentCreationDate.SelectedDate = Nothing
                    End Try

                    sNaamPersoneel = LeesKolom(drAlgemeen, "NaamPersoneel").Trim
                    sVoorletters = LeesKolom(drAlgemeen, "Voorletters").Trim
                    sTussenvoegsels = LeesKolom(drAlgemeen, "Tussenvoegsels").Trim
                    sAchternaam = LeesKolom(drAlgemeen, "Achternaam").Trim

                    txtOrganisationName.Text = LeesKolom(drAlgemeen, "Entiteit").Trim
                    txtTelephoneNumber.Text = LeesKolom(drAlgemeen, "EntiteitTelefoonNummer").Trim
                    txtEmailAddressFull.Text = LeesKolom(drAlgemeen, "EntiteitEmail").Trim

                    txtGroupStructureUltimateParentName.Text = LeesKolom(drAlgemeen, "Groepsnaam").Trim

                    sFamilieRechtsvorm = LeesKolom(drAlgemeen, "Rechtsvorm").Trim
                    ' Same rule as above: an empty value counts as False.
                    Dim sRappSubAVA As String = LeesKolom(drAlgemeen, "chkRappSubAVA").Trim
                    ' Kept in a local and applied to chkDocumentAdoptionStatus only after the
                    ' reader closes.
                    bRappSubAVA = (sRappSubAVA <> "" AndAlso CBool(sRappSubAVA))

                    Try
                        Dim dtDocumentAdoptionDate As Date = Convert.ToDateTime(LeesKolom(drAlgemeen, "txtRappSubDatumVerg"))
                        txtDocumentAdoptionDate.SelectedDate = dtDocumentAdoptionDate
                    Catch ex As Exception
                        txtDocumentAdoptionDate.SelectedDate = Nothing
                    End Try

                    ' These three values are copied untrimmed, unlike the other text fields.
                    txtSbiBusinessCode.Text = LeesKolom(drAlgemeen, "SbiCode")

                    txtSquareMeterSalesSurface.Text = LeesKolom(drAlgemeen, "Verkoopoppervlakte")

                    txtNumberLocations.Text = LeesKolom(drAlgemeen, "AantalVerkooplocaties")
                End While
            Catch ex As Exception
                'bepaalde velden zijn niet ingevuld dan wel bestaan niet
                'nooit vanwege tijdsdruk goede query's gemaakt
            End Try
            ' The reader is closed before the address and personnel lookups reuse _database.
            drAlgemeen.Close()

            Dim sStraatnaamNederland As String = ""
            Dim sHuisnummerNederland As String = ""
            Dim sHuisnummerToevoegingNederland As String = ""
            Dim sPostcodeNederland As String = ""
            Dim sWoonplaatsNederland As String = ""
            Dim sOmschrijvingLocatieNederland As String = ""
            Dim sPTTTekstNederland As String = ""
            Dim sLandNaamBuitenland As String = ""
            Dim bPostbusAdresNederland As Boolean = False
            Dim bAdresIsBuitenland As Boolean = False

            'huidige situatie
            If PMfuncties.HaalAdres(_database, iRelID, 1, sStraatnaamNederland, sHuisnummerNederland,
                                    sHuisnummerToevoegingNederland, sPostcodeNederland, sWoonplaatsNederland,
                                    sOmschrijvingLocatieNederland, sPTTTekstNederland, sLandNaamBuitenland,
                                    bAdresIsBuitenland, "", bPostbusAdresNederland) Then
                ' Only the control set that matches the address is filled. The checkboxes are set
                ' to True here but never cleared, so an earlier True state stays.
                If bAdresIsBuitenland = True Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True

                    If bPostbusAdresNederland = True Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        ' For a PO box, HaalAdres puts the box number in the house-number
                        ' variable, so that value goes into the PO box field.
                        txtPOBoxNumberAbroad.Text = sHuisnummerNederland
                    Else
                        txtStreetNameAbroad.Text = sStraatnaamNederland
                        txtHouseNumberAbroad.Text = sHuisnummerNederland
                        txtHouseNumberAdditionAbroad.Text = sHuisnummerToevoegingNederland
                        txtDescriptionLocationAbroad.Text = sOmschrijvingLocatieNederland
                    End If

                    txtPostalCodeAbroad.Text = sPostcodeNederland
                    txtPlaceOfResidenceAbroad.Text = sWoonplaatsNederland

                    txtCountryNameAbroad.Text = sLandNaamBuitenland
                Else
                    If bPostbusAdresNederland = True Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberNL.Text = sHuisnummerNederland
                    Else
                        txtStreetNameNL.Text = sStraatnaamNederland
                        txtHouseNumberNL.Text = sHuisnummerNederland
                        txtHouseNumberAdditionNL.Text = sHuisnummerToevoegingNederland
                        txtDescriptionLocationNL.Text = sOmschrijvingLocatieNederland
                    End If
                    txtPostalCodeNL.Text = sPostcodeNederland
                    txtPlaceOfResidenceNL.Text = sWoonplaatsNederland
                    ' Only the Dutch set gets a region, and its country is fixed to "Nederland"
                    ' instead of taken from the lookup.
                    txtNameRegionNL.Text = sPTTTekstNederland
                    txtCountryNameNL.Text = "Nederland"
                End If
            End If

            'statutair vestigingsadres
            If PMfuncties.HaalAdres(_database, iRelID, 4, sStraatnaamNederland, sHuisnummerNederland,
                                    sHuisnummerToevoegingNederland, sPostcodeNederland, sWoonplaatsNederland,
                                    sOmschrijvingLocatieNederland, sPTTTekstNederland, sLandNaamBuitenland,
                                    bAdresIsBuitenland, "", bPostbusAdresNederland) Then
                ' The registered-office lookup fills only postal code and place. It reuses the
                ' locals from the first call, and its result is applied only when it returns True.
                txtPostalCodeLegalEntityRegisteredOffice.Text = sPostcodeNederland
                txtLegalEntityRegisteredOffice.Text = sWoonplaatsNederland
            End If

            '**************** tussentijdse oplossing *******************
            cmbContactType.SelectedIndex = 0 ' 'werknemer'
            '**************** tussentijdse oplossing *******************

            If sNaamPersoneel = "" Then
                ' The fallback runs only when the record gave no NaamPersoneel, and it replaces
                ' all four name parts, including any initials the record did provide.
                sNaamPersoneel = _database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sVoorletters = _database.GetValue("Voorletters", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sTussenvoegsels = _database.GetValue("Tussenvoegsels", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sAchternaam = _database.GetValue("Achternaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            End If

            ' Without a surname, the whole NaamPersoneel goes into the family name and the first
            ' name is left as it was. Otherwise, tussenvoegsel "van" with surname "B" gives "van
            ' B", and an empty tussenvoegsel gives just "B" after Trim.
            If sAchternaam = "" Then
                txtnlcd2_FamilyName.Text = sNaamPersoneel
            Else
                txtnlcd2_FirstName.Text = sVoorletters
                txtnlcd2_FamilyName.Text = (sTussenvoegsels & " " & sAchternaam).Trim
            End If

            ' With no Samensteller, the compiler name is built from the two name fields; with an
            ' empty first name and family name "B", the result is "B".
            If sSamensteller = "" Then
                txtNameCompiler.Text = (txtnlcd2_FirstName.Text & " " & txtnlcd2_FamilyName.Text).Trim
            Else
                txtNameCompiler.Text = sSamensteller.Trim
            End If

            ' For reporting year Y, the current period runs from 1 January to 31 December of Y,
            ' and the previous period covers the same days in Y-1.
            Dim dtStartDateForFinancialPeriod As Date = New Date(iRapportageJaar, 1, 1)
            Dim dtEndDateForFinancialPeriod As Date = New Date(iRapportageJaar, 12, 31)
            txtStartDateForFinancialPeriod.SelectedDate = dtStartDateForFinancialPeriod
            txtEndDateForFinancialPeriod.SelectedDate = dtEndDateForFinancialPeriod

            txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dtStartDateForFinancialPeriod.AddYears(-1)
            txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dtEndDateForFinancialPeriod.AddYears(-1)
            ' Applies the adoption flag read from chkRappSubAVA; it stays False if the record
            ' lacked that column or the loop ended before reaching it.
            chkDocumentAdoptionStatus.IsChecked = bRappSubAVA

            '**************** tussentijdse oplossing *******************
            cmbFinancialStatementType.SelectedIndex = 0  'Geconsolideerde jaarstukken
            '**************** tussentijdse oplossing *******************

            cmbLegalSizeCriteriaClassification.SelectedIndex = 0 ' GroteRechtspersoon

            ' The activity row is added only when the record named an activity; it is a
            ' current-period row with a new GUID.
            If sActiviteiten <> "" Then
                Dim rowToelichtingWenvMeervoudig As Data.DataRow
                rowToelichtingWenvMeervoudig = virtualPMdtToelichtingWenvMeervoudig.NewRow

                Dim sGUID As String
                sGUID = System.Guid.NewGuid.ToString

                rowToelichtingWenvMeervoudig.Item("GUID") = sGUID

                rowToelichtingWenvMeervoudig.Item("IsVorigePeriode") = False
                rowToelichtingWenvMeervoudig.Item("ID") = sToelichtingWenvMeervoudigID

                rowToelichtingWenvMeervoudig.Item("NameOperation") = sActiviteiten

                Dim sSaldo As String = ""
                sSaldo = HaalSaldoUitTordeLixElement("NetRevenue", False) 'omzet
                ' An empty balance is stored as "0", so every amount cell holds text and the CStr
                ' reads below never see an empty value.
                If sSaldo = "" Then sSaldo = "0"
                rowToelichtingWenvMeervoudig.Item("TurnoverOperation") = sSaldo

                sSaldo = HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables", False) 'kostprijs omzet
                If sSaldo = "" Then sSaldo = "0"
                rowToelichtingWenvMeervoudig.Item("PurchaseCostsOperation") = sSaldo

                sSaldo = HaalSaldoUitTordeLixElement("WagesSalariesSocialSecurityCharges", False) 'personeelskosten
                If sSaldo = "" Then sSaldo = "0"
                rowToelichtingWenvMeervoudig.Item("WagesSalariesSocialSecurityChargesOperation") = sSaldo

                sSaldo = HaalSaldoUitTordeLixElement("OperatingExpensesOther", False) 'andere operationele kosten
                If sSaldo = "" Then sSaldo = "0"
                rowToelichtingWenvMeervoudig.Item("OtherOperatingExpensesOperation") = sSaldo

                ' Combines the three cost amounts just stored through AlgemeneOpTelling, with the
                ' remaining argument slots passed as empty strings.
                rowToelichtingWenvMeervoudig.Item("CostPriceTurnoverOperation") =
                    AlgemeneOpTelling(CStr(rowToelichtingWenvMeervoudig.Item("PurchaseCostsOperation")),
                                      CStr(rowToelichtingWenvMeervoudig.Item("WagesSalariesSocialSecurityChargesOperation")),
                                      CStr(rowToelichtingWenvMeervoudig.Item("OtherOperatingExpensesOperation")),
                                      "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                virtualPMdtToelichtingWenvMeervoudig.Rows.Add(rowToelichtingWenvMeervoudig)
            End If

            ' Gets the combo index for the cleaned account number and reporting year; -1 means
            ' there is no match.
            Dim iCmbIdx As Integer = PMfuncties.HaalIndexVoorComboDestinationBank(txtAccountNumberBank.Text, iRapportageJaar)
            If iCmbIdx <> -1 Then
                cmbDestinationBank.SelectedIndex = iCmbIdx
                txtBankName.Text = CStr(cmbDestinationBank.SelectedValue)
                ' The combo is selected only long enough to read its SelectedValue into the bank
                ' name, then reset to -1 so it shows no selection.
                cmbDestinationBank.SelectedIndex = -1
            Else
                ' With no combo match, the bank name read from the general record is used instead.
                txtBankName.Text = sBankNaam
            End If

            '*************** nieuwe lijn kader ****************

            cmbLegalEntityLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sFamilieRechtsvorm)

            '*************** nieuwe lijn kader ****************
        End If

    End Sub

    ''' <summary>
    ''' Scans the reader's columns with a case-insensitive name match and returns the first hit as
    ''' text, so DBNull becomes "". A name that is not found returns "" instead of making the reader
    ''' throw, as dr.Item with a column name would.
    ''' </summary>
    Private Function LeesKolom(ByVal dr As Odbc.OdbcDataReader, ByVal sKolom As String) As String
        For i As Integer = 0 To dr.FieldCount - 1
            If String.Equals(dr.GetName(i), sKolom, StringComparison.OrdinalIgnoreCase) Then
                Return dr.Item(i).ToString
            End If
        Next
        ' Reached when no column has this name; callers treat it the same as an empty value.
        Return ""
    End Function

End Class
End Namespace
